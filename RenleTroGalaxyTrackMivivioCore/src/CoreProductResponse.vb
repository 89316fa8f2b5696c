Imports System.Collections.Generic
Imports System.Runtime.Serialization

''' <summary>
''' Represents the response from a "Products" query
''' i.e all the data that describes a product in GalaxyTrack
''' </summary>
<Serializable>
<DataContract>
<DebuggerDisplay("{ToString(),nq}")>
<CLSCompliant(False)>
Public Class CoreProductResponse
    Inherits CoreMessage

#Region "Properties"

  ''' <summary>
  ''' Authentication Token
  ''' </summary>
  ''' <remarks></remarks>
  <DataMember(IsRequired:=True, Order:=0)>
  Public AuthToken As String

  ''' <summary>
  ''' The list of "Products" found in the query
  ''' </summary>
  ''' <remarks></remarks>
  <DataMember(IsRequired:=False, Order:=1)>
  Public ProductList As List(Of Product)

#End Region

#Region "Constructors"

    Public Sub New()
        'default constructors - required for serialization
    End Sub

    ''' <summary>
    ''' Builds an error reply. Only the base error fields are set; AuthToken and ProductList stay
    ''' Nothing, so consumers must check the error code first.
    ''' </summary>
    Public Sub New(ByVal ErrCode As ErrorCode, ByVal ErrMsg As String)
        MyBase.new(ErrCode, ErrMsg)
    End Sub

    ''' <summary>
    ''' Creates a new response containing the products list. 
    ''' </summary>
    ''' <param name="AuthToken">Authentication token returned by the server. </param>
    ''' <param name="pProducts">The list of products (list of product data) </param>
    Public Sub New(ByVal AuthToken As String, ByVal pProducts As List(Of Product))
        ' The list is kept by reference, so edits made afterwards through pProducts change this
        ' response. A Nothing list stays Nothing rather than becoming empty.
        Me.AuthToken = AuthToken
        ProductList = pProducts
    End Sub

#End Region

End Class
