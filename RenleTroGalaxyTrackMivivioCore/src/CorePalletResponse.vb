Imports System.Collections.Generic
Imports System.Runtime.Serialization

''' <summary>
''' Represents the response from a "Pallets" query
''' i.e all the data that describes a pallet
''' </summary>
<Serializable>
<CLSCompliant(False)>
<DebuggerDisplay("{ToString(),nq}")>
<DataContract>
Public Class CorePalletResponse
    Inherits CoreMessage

#Region "Properties"

  ''' <summary>
  ''' Authentication Token
  ''' </summary>
  ''' <remarks></remarks>
  <DataMember(IsRequired:=True, Order:=0)>
  Public AuthToken As String

  ''' <summary>
  ''' The list of Pallets found
  ''' </summary>
  ''' <remarks></remarks>
  <DataMember(IsRequired:=False, Order:=1)>
  Public PalletsList As List(Of Pallet)

#End Region


#Region "Constructors"


    Public Sub New()
        'default constructors - required for serialization
    End Sub

    ''' <summary>
    ''' Used for failures. AuthToken and PalletsList stay Nothing, so readers must test the error
    ''' code before using the list.
    ''' </summary>
    Public Sub New(ByVal ErrCode As ErrorCode, ByVal ErrMsg As String)
        MyBase.new(ErrCode, ErrMsg)
    End Sub

    ''' <summary>
    ''' PalletsList is the caller's own list, not a copy. Nothing is kept as given, so an empty
    ''' result may arrive as Nothing.
    ''' </summary>
    Public Sub New(ByVal AuthToken As String, ByVal pPallets As List(Of Pallet))
        Me.AuthToken = AuthToken
        PalletsList = pPallets
    End Sub

#End Region

End Class
