Imports System.Collections.Generic
Imports System.Runtime.Serialization

''' <summary>
''' Used to contain data contained in the "TableMaster" table
''' </summary>
''' <remarks></remarks>
<Serializable>
<DataContract>
Public Class TableMaster

  ''' <summary>
  ''' Every member is required in the contract, so a record built with the four-argument
  ''' constructor sends RecordId as 0.
  ''' </summary>
  <DataMember(IsRequired:=True, Order:=0)>
  Public RecordId As Long                    ' 0: RecordId (long long)
  <DataMember(IsRequired:=True, Order:=1)>
  Public TableName As String        '1: table name (proposed - enumerated list..)
  <DataMember(IsRequired:=True, Order:=2)>
  Public TableEntry As String        ' 2: table entry (observation type..) Listview so this code shows and the description is searchable
  <DataMember(IsRequired:=True, Order:=3)>
  Public Description As String      ' 3: string length of 255
  <DataMember(IsRequired:=True, Order:=4)>
  Public Status As String            ' 4: A - Active or I -Inactive (during de-bug we flip this table on and off to reprocess information in the database. One doesn't want to delete from the table as the enties can be used for multiple entries)
  <DataMember(IsRequired:=True, Order:=5)>
  Public TimeStamp As DateTime  ' 5: datetime

#Region "Constructors"

    Public Sub New()
        'default constructors - required for serialization
    End Sub

    ''' <summary>
    ''' RecordId is left 0. Status is stored as given, with no check against the A/I values.
    ''' </summary>
    Public Sub New(ByVal TableName As String, ByVal TableEntry As String, ByVal Desc As String, ByVal Status As String)

        Me.TableName = TableName
        Me.TableEntry = TableEntry
        Me.Description = Desc
        Me.Status = Status
        ' Now is local time, not UTC, taken when the object is built. Records made on machines
        ' in different time zones therefore do not compare directly.
        Me.TimeStamp = Now

    End Sub

#End Region

End Class
