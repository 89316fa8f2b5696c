Imports System.Collections.Generic
Imports System.Runtime.Serialization

''' <summary>
''' Represents the response from a "Bundles" query
''' i.e all the data that describes a bundle
''' </summary>
<Serializable>
<DebuggerDisplay("{ToString(),nq}")>
<DataContract>
<CLSCompliant(False)>
Public Class CorePalletBundleResponse
    Inherits CoreMessage

#Region "Properties"

  ''' <summary>
  ''' Authentication Token
  ''' </summary>
  ''' <remarks></remarks>
  <DataMember(IsRequired:=True, Order:=0)>
  Public AuthToken As String

  ''' <summary>
  ''' The Pallet itself - does  not change...
  ''' </summary>
  ''' <remarks></remarks>
  <DataMember(IsRequired:=False, Order:=1)>
  Public ThePallet As Pallet

  ''' <summary>
  ''' The list of Bundles defined for this pallet...
  ''' </summary>
  ''' <remarks></remarks>
  <DataMember(IsRequired:=False, Order:=2)>
  Public BundlesList As List(Of Bundle)

#End Region



#Region "Constructors"

    Public Sub New()
        'default constructors - required for serialization
    End Sub

    ''' <summary>
    ''' Error responses carry only the base error fields. AuthToken, ThePallet and BundlesList
    ''' stay Nothing, so clients must check the error code before reading them.
    ''' </summary>
    Public Sub New(ByVal ErrCode As ErrorCode, ByVal ErrMsg As String)
        MyBase.new(ErrCode, ErrMsg)
    End Sub

    ''' <summary>
    ''' The pallet and the list are kept by reference, not copied. Later changes to pBundles by
    ''' the caller show up in this response.
    ''' </summary>
    Public Sub New(ByVal AuthToken As String, ByVal pPallet As Pallet, ByVal pBundles As List(Of Bundle))
        Me.AuthToken = AuthToken
        ThePallet = pPallet
        BundlesList = pBundles
    End Sub

#End Region

End Class
