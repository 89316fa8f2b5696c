' Stand-in for Microsoft SQL Server Compact (System.Data.SqlServerCe), which runs only on Windows:
' the calls the Core library makes, carried out by SQLite through Mono.Data.Sqlite, with the SQL CE
' dialect it uses (TOP (n), IDENTITY columns, INFORMATION_SCHEMA.TABLES) put in SQLite's words.
Imports System.Data.Common
Imports System.IO
Imports System.Text.RegularExpressions
Imports Mono.Data.Sqlite

Public Class SqlCeEngine
	Private ReadOnly m_ConnString As String

	Public Sub New(ByVal ConnString As String)
		m_ConnString = ConnString
	End Sub

	''' <summary>
	''' Like SQL CE, fails when the file already exists.
	''' </summary>
	Public Sub CreateDatabase()
		Dim f As String = CStr(New DbConnectionStringBuilder() With {.ConnectionString = m_ConnString}("Data Source"))
		If File.Exists(f) Then Throw New IOException("File already exists: " & f)
		SqliteConnection.CreateFile(f)
	End Sub
End Class

Public Class SqlCeConnection
	Private ReadOnly m_Conn As SqliteConnection

	Public Sub New(ByVal ConnString As String)
		m_Conn = New SqliteConnection(ConnString)
	End Sub

	Public Sub Open()
		m_Conn.Open()
	End Sub

	Public Sub Close()
		m_Conn.Close()
	End Sub

	Public Function CreateCommand() As SqlCeCommand
		Return New SqlCeCommand(m_Conn.CreateCommand())
	End Function
End Class

Public Class SqlCeParameterCollection
	Private ReadOnly m_Params As SqliteParameterCollection

	Friend Sub New(ByVal Params As SqliteParameterCollection)
		m_Params = Params
	End Sub

	Public Sub AddWithValue(ByVal Name As String, ByVal Value As Object)
		m_Params.AddWithValue(Name, Value)
	End Sub
End Class

Public Class SqlCeCommand
	Private ReadOnly m_Cmd As SqliteCommand
	Public Property CommandText As String
	Public ReadOnly Property Parameters As SqlCeParameterCollection

	Friend Sub New(ByVal Cmd As SqliteCommand)
		m_Cmd = Cmd
		Parameters = New SqlCeParameterCollection(Cmd.Parameters)
	End Sub

	Public Function ExecuteNonQuery() As Integer
		m_Cmd.CommandText = ToSqlite(CommandText)
		Return m_Cmd.ExecuteNonQuery()
	End Function

	Public Function ExecuteReader() As SqlCeDataReader
		m_Cmd.CommandText = ToSqlite(CommandText)
		Return New SqlCeDataReader(m_Cmd.ExecuteReader())
	End Function

	Private Shared Function ToSqlite(ByVal Sql As String) As String
		Dim m As Match = Regex.Match(Sql, "\bTOP\s*\((\d+)\)\s*", RegexOptions.IgnoreCase)
		If m.Success Then Sql = Sql.Remove(m.Index, m.Length) & " LIMIT " & m.Groups(1).Value
		Sql = Regex.Replace(Sql, "\w*int\s+IDENTITY\s*\(\s*1\s*,\s*1\s*\)(\s+NOT NULL|\s+PRIMARY KEY)*", "INTEGER PRIMARY KEY AUTOINCREMENT", RegexOptions.IgnoreCase)
		Return Regex.Replace(Sql, "INFORMATION_SCHEMA\.TABLES", "(SELECT name AS TABLE_NAME FROM sqlite_master WHERE type = 'table')", RegexOptions.IgnoreCase)
	End Function
End Class

''' <summary>
''' Read, Close and Item are what the callers use; the rest of IDataReader passes straight through.
''' </summary>
Public Class SqlCeDataReader
	Implements IDataReader
	Private ReadOnly r As IDataReader

	Friend Sub New(ByVal Reader As IDataReader)
		r = Reader
	End Sub

	Default Public ReadOnly Property Item(ByVal Name As String) As Object Implements IDataRecord.Item
		Get
			Return r(Name)
		End Get
	End Property

	Default Public ReadOnly Property Item(ByVal i As Integer) As Object Implements IDataRecord.Item
		Get
			Return r(i)
		End Get
	End Property

	Public Function Read() As Boolean Implements IDataReader.Read
		Return r.Read()
	End Function

	Public Sub Close() Implements IDataReader.Close
		r.Close()
	End Sub

	Private ReadOnly Property Depth As Integer Implements IDataReader.Depth
		Get
			Return r.Depth
		End Get
	End Property
	Private ReadOnly Property IsClosed As Boolean Implements IDataReader.IsClosed
		Get
			Return r.IsClosed
		End Get
	End Property
	Private ReadOnly Property RecordsAffected As Integer Implements IDataReader.RecordsAffected
		Get
			Return r.RecordsAffected
		End Get
	End Property
	Private ReadOnly Property FieldCount As Integer Implements IDataRecord.FieldCount
		Get
			Return r.FieldCount
		End Get
	End Property
	Private Sub Dispose() Implements IDisposable.Dispose
		r.Dispose()
	End Sub
	Private Function GetSchemaTable() As DataTable Implements IDataReader.GetSchemaTable
		Return r.GetSchemaTable()
	End Function
	Private Function NextResult() As Boolean Implements IDataReader.NextResult
		Return r.NextResult()
	End Function
	Private Function GetName(i As Integer) As String Implements IDataRecord.GetName
		Return r.GetName(i)
	End Function
	Private Function GetDataTypeName(i As Integer) As String Implements IDataRecord.GetDataTypeName
		Return r.GetDataTypeName(i)
	End Function
	Private Function GetFieldType(i As Integer) As Type Implements IDataRecord.GetFieldType
		Return r.GetFieldType(i)
	End Function
	Private Function GetValue(i As Integer) As Object Implements IDataRecord.GetValue
		Return r.GetValue(i)
	End Function
	Private Function GetValues(values() As Object) As Integer Implements IDataRecord.GetValues
		Return r.GetValues(values)
	End Function
	Private Function GetOrdinal(name As String) As Integer Implements IDataRecord.GetOrdinal
		Return r.GetOrdinal(name)
	End Function
	Private Function GetBoolean(i As Integer) As Boolean Implements IDataRecord.GetBoolean
		Return r.GetBoolean(i)
	End Function
	Private Function GetByte(i As Integer) As Byte Implements IDataRecord.GetByte
		Return r.GetByte(i)
	End Function
	Private Function GetBytes(i As Integer, o As Long, b() As Byte, bo As Integer, n As Integer) As Long Implements IDataRecord.GetBytes
		Return r.GetBytes(i, o, b, bo, n)
	End Function
	Private Function GetChar(i As Integer) As Char Implements IDataRecord.GetChar
		Return r.GetChar(i)
	End Function
	Private Function GetChars(i As Integer, o As Long, b() As Char, bo As Integer, n As Integer) As Long Implements IDataRecord.GetChars
		Return r.GetChars(i, o, b, bo, n)
	End Function
	Private Function GetGuid(i As Integer) As Guid Implements IDataRecord.GetGuid
		Return r.GetGuid(i)
	End Function
	Private Function GetInt16(i As Integer) As Short Implements IDataRecord.GetInt16
		Return r.GetInt16(i)
	End Function
	Private Function GetInt32(i As Integer) As Integer Implements IDataRecord.GetInt32
		Return r.GetInt32(i)
	End Function
	Private Function GetInt64(i As Integer) As Long Implements IDataRecord.GetInt64
		Return r.GetInt64(i)
	End Function
	Private Function GetFloat(i As Integer) As Single Implements IDataRecord.GetFloat
		Return r.GetFloat(i)
	End Function
	Private Function GetDouble(i As Integer) As Double Implements IDataRecord.GetDouble
		Return r.GetDouble(i)
	End Function
	Private Function GetString(i As Integer) As String Implements IDataRecord.GetString
		Return r.GetString(i)
	End Function
	Private Function GetDecimal(i As Integer) As Decimal Implements IDataRecord.GetDecimal
		Return r.GetDecimal(i)
	End Function
	Private Function GetDateTime(i As Integer) As Date Implements IDataRecord.GetDateTime
		Return r.GetDateTime(i)
	End Function
	Private Function GetData(i As Integer) As IDataReader Implements IDataRecord.GetData
		Return r.GetData(i)
	End Function
	Private Function IsDBNull(i As Integer) As Boolean Implements IDataRecord.IsDBNull
		Return r.IsDBNull(i)
	End Function
End Class
