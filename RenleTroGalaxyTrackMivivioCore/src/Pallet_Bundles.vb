Imports System.Collections.Generic
Imports System.Runtime.Serialization

''' <summary>
''' Represents a "joined query" for the Pallets.. 
''' </summary>
''' <remarks>This record is used primarily in the AlarmCenter (and other display areas) for -
''' 1) Displaying a list of pallets with the details of the pallet (i.e. initial sample)
''' 2) Display the list of Corrugate bundles assoc.. with the pallet (second half of display)
''' </remarks>
<Serializable>
<DataContract>
Public Class Pallet_Bundles

#Region "Properties"


    ' The pallet itself
    <DataMember(IsRequired:=True, Order:=0)>
    Public ThePallet As Pallet


    ' The bundles associated with the pallet
    <DataMember(IsRequired:=True, Order:=1)>
        Public BundleList As List(Of Bundle)

#End Region

#Region "Constructors"
    Sub New()
        'default constructors - required for serialization
    End Sub

    ''' <summary>
    ''' Both arguments are stored as given, with no copy and no Nothing check.
    ''' </summary>
    Sub New(ByVal pPallet As Pallet, ByVal pBundles As List(Of Bundle))
        ThePallet = pPallet
        BundleList = pBundles
    End Sub

    ''' <summary>
    ''' This is a shallow copy: the clone shares the same Pallet object and the same bundle
    ''' List. Adding a bundle or editing the pallet through either copy shows in both.
    ''' </summary>
    Function Clone() As Pallet_Bundles
        Return New Pallet_Bundles With {.ThePallet = Me.ThePallet, .BundleList = Me.BundleList}
    End Function

#End Region

End Class
