' A record of one tag observation: the pallet, portal, station and antenna where it was seen, and
' an observation type. RFIDEPC and TagId stay in step. Setting the hex string parses it into an
' EPCEncoding, and setting the encoding regenerates the hex string. SGTIN96Tag and GTINVal are
' worked out from the parsed tag on each read. ObservationTypeToCode and SetObsType convert
' between the enum and two-letter codes, and each non-Unknown value survives the round trip.
Imports RenleTro.GS1
Imports RenleTro.RFID.EPCglobal.TDS
Imports System.Runtime.Serialization
Imports System.Xml.Serialization

''' <summary>
''' Container class for encapsulating tag data bundles.
''' </summary>
<Serializable()>
<DataContract>
Public Class Bundle

#Region "Enumerations"

	''' <summary>
	''' The numeric values are what the data contract carries, so existing numbers must not be
	''' reordered.
	''' </summary>
	Public Enum ObservationType As Integer

		Unknown = 0

		Initialize = 1

		Visibility = 2

		''' <summary>
		''' Code: RX
		''' </summary>
		Visibility_New = 3

		Visibility_Duplicate = 4

		PalletVisibility = 5

		PortalVisibility = 6

		Deactivate = 7

		InitializePallet = 8

		AssociateBundles = 9

		ReAssociateBundles = 10

	End Enum

#End Region ' Enumerations

#Region "Data Members"

	<DataMember(IsRequired:=True, Order:=0)>
	Public RecordId As Long

	<DataMember(IsRequired:=True, Order:=1)>
	Public PalletId As Long

	<DataMember(IsRequired:=True, Order:=2)>
	Public ObservationTime As DateTime

	<DataMember(IsRequired:=True, Order:=3)>
	Public Type As String

	<DataMember(IsRequired:=True, Order:=4)>
	Public Status As String

	<DataMember(IsRequired:=True, Order:=5)>
	Public RFIDTID As String

	''' <summary>
	''' Order 6 is skipped because the RFIDEPC property further down holds that position.
	''' </summary>
	<DataMember(IsRequired:=True, Order:=7)>
	Public PalletEPC As String

	<DataMember(IsRequired:=True, Order:=8)>
	Public Portal As String

	<DataMember(IsRequired:=True, Order:=9)>
	Public StationName As String

	<DataMember(IsRequired:=False, Order:=10)>
	Public Antenna As Integer

	<DataMember(IsRequired:=True, Order:=11)>
	Public ObsType As ObservationType

	<DataMember(IsRequired:=False, Order:=12)>
	Public ErrorCode As Integer

	<DataMember(IsRequired:=False, Order:=13)>
	Public Code1 As String


#End Region ' Data Members

#Region "Constructors"

	Public Sub New()
	End Sub

	''' <summary>
	''' RFIDEPC is assigned through its property, so TagId is parsed from it during construction.
	''' </summary>
	Public Sub New(RecordId As Long, PalletId As Long, ObservationTime As DateTime, Type As String, Status As String, RFIDEPC As String, RFIDTID As String, PalletEPC As String, Portal As String, StnName As String, Antenna As Integer, ObsType As ObservationType, ErrorCode As Integer, Code1 As String)
		Me.RecordId = RecordId
		Me.PalletId = PalletId
		Me.ObservationTime = ObservationTime
		Me.Type = Type
		Me.Status = Status
		Me.RFIDEPC = RFIDEPC
		Me.RFIDTID = RFIDTID
		Me.PalletEPC = PalletEPC
		Me.Portal = Portal
		Me.StationName = StnName
		Me.Antenna = Antenna
		Me.ObsType = ObsType
		Me.ErrorCode = ErrorCode
		Me.Code1 = Code1
	End Sub

#End Region ' Constructors

	Protected mEPCData As String
	<DataMember(IsRequired:=True, Order:=6)>
	Public Property RFIDEPC As String
		Get
			Return mEPCData
		End Get
		Set(value As String)
			' Clearing TagId also clears mEPCData through its setter. Passing the TagId property
			' ByRef makes VB write the parsed result back through the TagId setter. The next
			' assignment then keeps the caller's exact string even if parsing failed and TagId
			' stays Nothing.
			If Not String.IsNullOrEmpty(value) Then
				TagId = Nothing
				EPCEncodingFactory.TryParse(value, TagId)
				mEPCData = value
			Else
				' A Nothing or empty string clears both backing fields directly.
				mEPCData = Nothing
				mTagId = Nothing
			End If
		End Set
	End Property

	Protected mTagId As EPCEncoding
	<XmlIgnore>
	Public Property TagId As EPCEncoding
		Get
			Return (mTagId)
		End Get
		Set(value As EPCEncoding)
			' A non-Nothing encoding overwrites the hex string with its full hex form, so RFIDEPC
			' then reflects the tag.
			If value IsNot Nothing Then
				mTagId = value
				mEPCData = mTagId.GetHexStringFull
			Else
				mTagId = Nothing
				mEPCData = Nothing
			End If
		End Set
	End Property

	<XmlIgnore>
	Public ReadOnly Property SGTIN96Tag As SGTIN96
		Get
			' Returns Nothing when no tag was parsed or the tag is not SGTIN-96.
			Return TryCast(TagId, SGTIN96)
		End Get
	End Property

	<XmlIgnore>
	Public ReadOnly Property GTINVal As ULong
		Get
			' Returns 0 unless the tag is SGTIN-96. Otherwise it builds a GTIN from the tag's GTIN
			' string and company prefix length.
			If SGTIN96Tag IsNot Nothing Then
				Dim gtin As New GTIN(SGTIN96Tag.GetGTINString, SGTIN96Tag.CompanyPrefixLength)
				Return (CType(gtin.Data, ULong))
			Else
				Return (0)
			End If
		End Get
	End Property

	<XmlElement("TagId")>
	Protected Property XmlTagId As String
		Get
			Return (mTagId.ToString)
		End Get
		Set(value As String)
			' Parses straight into the backing field, so mEPCData is left as it was.
			mTagId = Nothing
			EPCEncodingFactory.TryParse(value, mTagId)
		End Set
	End Property

#Region "Public Functions"

	''' <summary>
	''' Unknown and any undefined value both give "??".
	''' </summary>
	Public Shared Function ObservationTypeToCode(ObsType As ObservationType) As String
		Select Case ObsType
			Case ObservationType.PortalVisibility
				Return "DO"
			Case ObservationType.Deactivate
				Return "DU"
			Case ObservationType.InitializePallet
				Return "PI"
			Case ObservationType.AssociateBundles
				Return "PB"
			Case ObservationType.ReAssociateBundles
				Return "PS"
			Case ObservationType.Initialize
				Return "RF"
			Case ObservationType.Visibility
				Return "RO"
			Case ObservationType.Visibility_New
				Return "RX"
			Case ObservationType.Visibility_Duplicate
				Return "RD"
			Case ObservationType.PalletVisibility
				Return "PQ"
			Case Else
				Return "??"
		End Select
	End Function

	Public ReadOnly Property ObsTypeAsCode As String
		Get
			Return (ObservationTypeToCode(ObsType))
		End Get
	End Property

	Public Sub SetObsType(value As String)
		' This is the inverse of ObservationTypeToCode. A Nothing, "??" or unrecognised string
		' sets Unknown, so "RX" gives Visibility_New and "rx" gives Unknown.
		Select Case value
			Case "RF"
				ObsType = ObservationType.Initialize
			Case "RO"
				ObsType = ObservationType.Visibility
			Case "RX"
				ObsType = ObservationType.Visibility_New
			Case "RD"
				ObsType = ObservationType.Visibility_Duplicate
			Case "DO"
				ObsType = ObservationType.PortalVisibility
			Case "PQ"
				ObsType = ObservationType.PalletVisibility
			Case "DU"
				ObsType = ObservationType.Deactivate
			Case "PI"
				ObsType = ObservationType.InitializePallet
			Case "PB"
				ObsType = ObservationType.AssociateBundles
			Case "PS"
				ObsType = ObservationType.ReAssociateBundles
			Case Else
				ObsType = ObservationType.Unknown
		End Select
	End Sub

#End Region

End Class
