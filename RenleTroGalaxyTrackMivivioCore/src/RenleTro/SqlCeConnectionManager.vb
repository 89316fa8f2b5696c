Imports System.Data.SqlServerCe
Imports System.Globalization
Imports RenleTro.Logger

Namespace Global.RenleTro.Data

	''' <summary>
	''' One SQL Server Compact connection. Values in the SQL text are either literals built by
	''' AsValueString or parameters @p0, @p1... given in order after the SQL.
	''' </summary>
	Public Class SqlCeConnectionManager
		Private m_Conn As SqlCeConnection

		Public ReadOnly Property IsOpen As Boolean
			Get
				Return m_Conn IsNot Nothing
			End Get
		End Property

		Public Sub OpenDatabase(ByVal ConnString As String)
			CloseDatabase()
			Try
				Dim cn As New SqlCeConnection(ConnString)
				cn.Open()
				m_Conn = cn
			Catch ex As Exception
				AppLogger.LogMsg(LogLevel.ERR, "OpenDatabase: {0}", ex.Message)
			End Try
		End Sub

		Public Sub CloseDatabase()
			If m_Conn IsNot Nothing Then m_Conn.Close()
			m_Conn = Nothing
		End Sub

		Private Function CreateCommand(ByVal Sql As String, ByVal Values() As Object) As SqlCeCommand
			Dim cmd As SqlCeCommand = m_Conn.CreateCommand()
			cmd.CommandText = Sql
			For i As Integer = 0 To Values.Length - 1
				cmd.Parameters.AddWithValue("@p" & i, Values(i))
			Next
			Return cmd
		End Function

		Public Function ExecuteNonQuery(ByVal Sql As String, ByVal ParamArray Values() As Object) As Integer
			Return CreateCommand(Sql, Values).ExecuteNonQuery()
		End Function

		''' <summary>
		''' Nothing when the query fails; the failure is logged.
		''' </summary>
		Public Function ExecuteQuery(ByVal Sql As String, ByVal ParamArray Values() As Object) As SqlCeDataReader
			Try
				Return CreateCommand(Sql, Values).ExecuteReader()
			Catch ex As Exception
				AppLogger.LogMsg(LogLevel.ERR, "ExecuteQuery [{0}]: {1}", Sql, ex.Message)
				Return Nothing
			End Try
		End Function

		''' <summary>
		''' The first column of the first row; -1 when it gives no row, 0 when the store can't be read
		''' (it holds no rows then).
		''' </summary>
		Public Function ExecuteSingleIntegerQuery(ByVal Sql As String, ByVal ParamArray Values() As Object) As Integer
			Dim rdr As SqlCeDataReader = ExecuteQuery(Sql, Values)
			If rdr Is Nothing Then Return 0
			Try
				Return If(rdr.Read(), GetIntegerValue(rdr(0), -1), -1)
			Finally
				rdr.Close()
			End Try
		End Function

		Public Function ExecuteCountQuery(ByVal Sql As String, ByVal ParamArray Values() As Object) As Integer
			Return ExecuteSingleIntegerQuery(Sql, Values)
		End Function

		''' <summary>
		''' A quoted literal cut to MaxLen; NULL, or '' when NullIfEmpty is False, for an empty value.
		''' </summary>
		Public Shared Function AsValueString(ByVal Value As String, ByVal MaxLen As Integer, ByVal NullIfEmpty As Boolean) As String
			If String.IsNullOrEmpty(Value) Then Return If(NullIfEmpty, "NULL", "''")
			If Value.Length > MaxLen Then Value = Value.Substring(0, MaxLen)
			Return "'" & Value.Replace("'", "''") & "'"
		End Function

		''' <summary>
		''' Format "" gives yyyy-MM-dd HH:mm:ss.fff. An unset date is NULL when NullIfEmpty is True.
		''' </summary>
		Public Shared Function AsValueString(ByVal Value As Date, ByVal Format As String, ByVal NullIfEmpty As Boolean) As String
			If NullIfEmpty AndAlso Value = Date.MinValue Then Return "NULL"
			Return "'" & Value.ToString(If(String.IsNullOrEmpty(Format), "yyyy-MM-dd HH:mm:ss.fff", Format), CultureInfo.InvariantCulture) & "'"
		End Function

		Public Shared Function AsValueString(ByVal Value As Long) As String
			Return Value.ToString(CultureInfo.InvariantCulture)
		End Function

		Public Shared Function GetStringValue(ByVal Value As Object, ByVal DefaultValue As String, Optional ByVal Trim As Boolean = False) As String
			If Value Is Nothing OrElse TypeOf Value Is DBNull Then Return DefaultValue
			Return If(Trim, Value.ToString().Trim(), Value.ToString())
		End Function

		Public Shared Function GetDateValue(ByVal Value As Object, ByVal DefaultValue As Date) As Date
			If Value Is Nothing OrElse TypeOf Value Is DBNull Then Return DefaultValue
			Return Convert.ToDateTime(Value, CultureInfo.InvariantCulture)
		End Function

		Public Shared Function GetIntegerValue(ByVal Value As Object, ByVal DefaultValue As Integer) As Integer
			If Value Is Nothing OrElse TypeOf Value Is DBNull Then Return DefaultValue
			Return Convert.ToInt32(Value, CultureInfo.InvariantCulture)
		End Function
	End Class

End Namespace
