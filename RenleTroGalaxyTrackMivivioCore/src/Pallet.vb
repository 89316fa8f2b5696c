Imports System.Runtime.Serialization
Imports System.Xml.Serialization
Imports RenleTro.RFID.EPCglobal
Imports RenleTro.RFID.EPCglobal.TDS
Imports RenleTro.GS1


''' <summary>
''' Represents a pallet. Contains the logic surrounding the validation process - i.e. reading rfid - validating the
''' data of the RFID Tag correctly executing and stuff.. 
''' Meta data needed information as to how different events were detected, and if individual
''' line items passed (if so detail each ), if corrugate reads failed for a single (or more bundles) - generate alarms
''' if at the portal - show EPC found but not read, explicity - at the portal / dock
''' </summary>
''' <remarks></remarks>
<Serializable>
<DataContract>
Public Class Pallet

#Region "Properties"

    <DataMember(IsRequired:=True, Order:=0)>
    Public RecordId As Long                  ' PalletId

    <DataMember(IsRequired:=True, Order:=1)>
    Public ObservationTime As DateTime  ' PalletSendDate

    <DataMember(IsRequired:=True, Order:=2)>
    Public Type As String      ' 3 'Plant' - also can be 'pallet', 'sscc', 'pallet-bundle' - this is a transaction type.
    <DataMember(IsRequired:=True, Order:=3)>
    Public Status As String    ' Status (Success / Failure / Fix)

    ' The RFID EPC - 'real' (hex) and 'secondary' (user facing) are stored in the database.
    <DataMember(IsRequired:=True, Order:=4)>
    Public Property RFIDEPC As String
        Get
            ' Returns whatever was stored last: the text given to this setter, or the full hex
            ' string when TagId was assigned directly.
            Return mEPCData
        End Get
        Set(value As String)
            ' validate that the epc value is formed correctly ...(note - ALWAYS user facing, transports always hex (if  a value is assigned hex is overwritten)
            If Not String.IsNullOrEmpty(value) Then
                ' Clearing the tag first means an EPC that does not parse cannot leave the
                ' previous tag in place. The TagId setter also resets mEPCData here.
                Me.TagId = Nothing ' dispose of any existing tag value
                ' An EPC that does not parse is still kept as text, while TagId stays Nothing,
                ' so SGTIN96Tag is Nothing and GTINVal is 0.
                TDS.EPCEncodingFactory.TryParse(value, Me.TagId)
                ' This assignment must come after the parse. Any TagId assignment replaces
                ' mEPCData with hex, and this line puts back the text exactly as given.
                mEPCData = value
            Else
                ' Both an empty string and Nothing clear the EPC, and RFIDEPC then reads
                ' Nothing rather than "".
                mEPCData = Nothing
                mTagId = Nothing
            End If

        End Set
    End Property

<DataMember(IsRequired:=True, Order:=5)>
    Public RFIDTID As String    ' The RFID TID

    <DataMember(IsRequired:=False, Order:=6)>
    Public Portal As String

    <DataMember(IsRequired:=True, Order:=7)>
    Public StationName As String

    <DataMember(IsRequired:=False, Order:=8)>
    Public Antenna As Integer

    <DataMember(IsRequired:=True, Order:=9)>
    Public ObsType As ObservationType ' Transaction code obs. type

    <DataMember(IsRequired:=False, Order:=10)>
    Public ErrorCode As Integer     'Error if one happened, if none, should be 0 and Code1 is a blank string

    <DataMember(IsRequired:=False, Order:=11)>
    Public Code1 As String          ' added to log any PC lift track anomalies (also NC). That means that the plc station has inserted an entry 
    ' in the observation log

#End Region

#Region "Constructors"
    Public Sub New()
        'default constructors - required for serialization
    End Sub
    ''' <summary>
    ''' Arguments are assigned in order. RFIDEPC goes through its property setter, so the tag is
    ''' parsed here as well.
    ''' </summary>
    Sub New(ByVal RecordId As Long, ByVal ObservationTime As DateTime, ByVal Type As String, ByVal Status As String,
            ByVal RFIDEPC As String, ByVal RFIDTID As String, ByVal Portal As String, ByVal StnName As String,
            ByVal Antenna As Integer, ByVal ObsType As ObservationType, ByVal ErrorCode As Integer, ByVal Code1 As String)

        Me.RecordId = RecordId
        Me.ObservationTime = ObservationTime
        Me.Type = Type
        Me.Status = Status
        Me.RFIDEPC = RFIDEPC
        Me.RFIDTID = RFIDTID
        Me.Portal = Portal
        Me.StationName = StnName
        Me.Antenna = Antenna
        Me.ObsType = ObsType
        Me.ErrorCode = ErrorCode
        Me.Code1 = Code1

    End Sub

#End Region

#Region "Enumerations"

    ''' <summary>
    ''' Unknown is 0. A Pallet from the default constructor and any code that SetObsType does
    ''' not recognise both read as Unknown.
    ''' </summary>
    Public Enum ObservationType
        Unknown
        Initialize ' An initialize ping
        Visibility ' Visibility observation (portal/dock)
        Visibility_New ' First time we saw this particular tag
        Visibility_Duplicate ' If we've already "seen" this particular tag
        PalletVisibility ' pallet visibility (portal/dock) - at plant when reading pallet at dock, we see the pallet serial #  & Portal info...
        PortalVisibility ' At the portal when reading a bundle, we see the bundle & portal info
        Deactivate ' Observed for a pallet(s) leaving the dock
        InitializePallet ' First observation of a Pallet ID
        AssociateBundles ' Associate all the serialized corrugate bundles (that belong to a pallet, with a pallet)
        ReAssociateBundles
    End Enum

#End Region

#Region "Statics"

    ''' <summary>
    ''' Returns a 'type' code from a given enmeration...
    ''' </summary>
    ''' <param name="ObsType"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function ObservationTypeToCode(ByVal ObsType As Pallet.ObservationType) As String
        ' This mapping is not one-to-one. Visibility, Visibility_New and Visibility_Duplicate
        ' all give "RDR", so ObservationTypeToCode(Visibility_New) = "RDR". Unknown and any
        ' undeclared numeric value give "UNK".
        Select Case ObsType
            Case Pallet.ObservationType.PortalVisibility
                Return "PV"
            Case Pallet.ObservationType.Deactivate
                Return "DC"
            Case Pallet.ObservationType.InitializePallet
                Return "IP"
            Case Pallet.ObservationType.AssociateBundles
                Return "AB"
            Case Pallet.ObservationType.ReAssociateBundles
                Return "RA"
            Case Pallet.ObservationType.Initialize
                Return "INI"
            Case Pallet.ObservationType.Visibility
                Return "RDR"
            Case Pallet.ObservationType.Visibility_New
                Return "RDR"
            Case Pallet.ObservationType.Visibility_Duplicate
                Return "RDR"
            Case Pallet.ObservationType.PalletVisibility
                Return "PLT"
            Case Else
                Return "UNK"
        End Select
    End Function


    ' Returns ObsType code (ie BundleObs = "RDR")
    Public Readonly Property ObsTypeAsCode() As String
        Get
            ' The code is worked out from ObsType on every read and never stored, so it always
            ' matches the current enum value.
            Return ObservationTypeToCode(ObsType)
        End Get
    End Property

#End Region

    ' we need to store both values: the user readable value.. 
    ' and the transport value - hex...

#Region "Declarations"

    ''' <summary>
    ''' These two fields are kept paired by the RFIDEPC and TagId setters. Subclasses that write
    ''' them directly must keep them consistent themselves.
    ''' </summary>
    Protected mEPCData As String
    Protected mTagId As TDS.EPCEncoding

#End Region

#Region "Properties"

    ''' <summary>
    ''' Gets or sets the GS1 EPC tag for this asset
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks>Setting this to nothing disposes of any current tag data.</remarks>
    ''' <exception cref="System.ArgumentException">value is not a GS1-96 no-tid Identity Tag</exception>
    <XmlIgnore()>
    Public Property TagId As EPCEncoding
        Get
            Return mTagId
        End Get
        Set(value As EPCEncoding)
            ' Assigning a tag replaces any text EPC with the tag's full hex string, so RFIDEPC
            ' then reads hex.
            If value IsNot Nothing Then
                mTagId = value
                mEPCData = mTagId.GetHexStringFull
            Else ' explicitly dispose of any tag
                ' Clearing the tag also clears the EPC text, so both properties read Nothing
                ' together.
                mTagId = Nothing
                mEPCData = Nothing
            End If
        End Set
    End Property



    ''' <summary>
    ''' Gets the GS1 SGTIN-96 tag for this asset
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    <XmlIgnore()>
    Public ReadOnly Property SGTIN96Tag As TDS.SGTIN96
        Get
            ' Returns Nothing when no tag is held or when the tag uses another EPC scheme.
            Return TryCast(TagId, TDS.SGTIN96)
        End Get
    End Property

    ''' <summary>
    ''' Gets the GTIN value of the tag
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    <XmlIgnore()>
    Public ReadOnly Property GTINVal As ULong
        Get

            If SGTIN96Tag IsNot Nothing Then
                Return CULng(New GTIN(SGTIN96Tag.GetGTINString, SGTIN96Tag.CompanyPrefixLength).Data)
            Else
                ' In a ULong property, Nothing becomes 0. Callers therefore cannot tell "no
                ' SGTIN-96 tag" apart from a GTIN of 0.
                Return Nothing
            End If
        End Get

    End Property


#End Region

#Region "Serialization Properties"
    <XmlElement("TagId")>
    Protected Property XmlTagId() As String
        Get
            Return mTagId.ToString
        End Get
        Set(ByVal value As String)
            ' This writes mTagId directly, bypassing the TagId setter, so mEPCData keeps its
            ' earlier value.
            mTagId = Nothing
            TDS.EPCEncodingFactory.TryParse(value, mTagId)
        End Set
    End Property
#End Region

#Region "Methods"

    ''' <summary>
    ''' Given a string containing the Observation Type (In text form), set the Type property
    ''' accordingly. 
    ''' </summary>
    ''' <param name="value"></param>
    ''' <remarks></remarks>
    Sub SetObsType(value As String)
        ' Select Case takes the first clause that matches. For example, "AB" sets
        ' AssociateBundles. Any string not listed, "UNK" and Nothing included, gives Unknown.
        Select Case value
            ' Each case calls ObservationTypeToCode, so changing a code there also changes
            ' what is accepted here.
            Case ObservationTypeToCode(Pallet.ObservationType.Initialize)
                Me.ObsType = Pallet.ObservationType.Initialize
            Case ObservationTypeToCode(Pallet.ObservationType.Visibility)
                Me.ObsType = Pallet.ObservationType.Visibility
            ' "RDR" is already matched by the Visibility case above, so this clause and the
            ' Visibility_Duplicate clause are never reached. A code alone cannot bring back
            ' New or Duplicate.
            Case ObservationTypeToCode(Pallet.ObservationType.Visibility_New)
                Me.ObsType = Pallet.ObservationType.Visibility_New
            Case ObservationTypeToCode(Pallet.ObservationType.Visibility_Duplicate)
                Me.ObsType = Pallet.ObservationType.Visibility_Duplicate
            Case ObservationTypeToCode(Pallet.ObservationType.PortalVisibility)
                Me.ObsType = Pallet.ObservationType.PortalVisibility
            Case ObservationTypeToCode(Pallet.ObservationType.PalletVisibility)
                Me.ObsType = Pallet.ObservationType.PalletVisibility
            Case ObservationTypeToCode(Pallet.ObservationType.Deactivate)
                Me.ObsType = Pallet.ObservationType.Deactivate
            Case ObservationTypeToCode(Pallet.ObservationType.InitializePallet)
                Me.ObsType = Pallet.ObservationType.InitializePallet
            Case ObservationTypeToCode(Pallet.ObservationType.AssociateBundles)
                Me.ObsType = Pallet.ObservationType.AssociateBundles
            Case ObservationTypeToCode(Pallet.ObservationType.ReAssociateBundles)
                Me.ObsType = Pallet.ObservationType.ReAssociateBundles
            Case Else
                Me.ObsType = Pallet.ObservationType.Unknown
        End Select
    End Sub

#End Region

End Class
