Imports System.Collections.Generic
Imports System.Runtime.Serialization

''' <summary>
''' Represents the response from a "TableMaster" query
''' </summary>
<Serializable>
<DebuggerDisplay("{ToString(),nq}")>
<DataContract>
<CLSCompliant(False)>
Public Class CoreTableMasterResponse
    Inherits CoreMessage

#Region "Declarations"

  ''' <summary>
  ''' Authentication Token
  ''' </summary>
  ''' <remarks></remarks>
  <DataMember(IsRequired:=True, Order:=0)>
  Public AuthToken As String

  ''' <summary>
  ''' The list of TableMasters found
  ''' </summary>
  ''' <remarks></remarks>
  <DataMember(IsRequired:=False, Order:=1)>
  Public TableMasterList As List(Of TableMaster)

#End Region

#Region "Constructors"


    Public Sub New()
        'default constructors - required for serialization
    End Sub

    ''' <summary>
    ''' Error form. Only the base error fields are set; AuthToken and TableMasterList are left
    ''' Nothing.
    ''' </summary>
    Public Sub New(ByVal ErrCode As ErrorCode, ByVal ErrMsg As String)
        MyBase.new(ErrCode, ErrMsg)
    End Sub

    ''' <summary>
    ''' Stores the caller's list itself, not a copy. Nothing is kept as Nothing, and no empty list
    ''' is substituted.
    ''' </summary>
    Public Sub New(ByVal AuthToken As String, ByVal pTableMaster As List(Of TableMaster))
        Me.AuthToken = AuthToken
        TableMasterList = pTableMaster
    End Sub

#End Region

End Class
