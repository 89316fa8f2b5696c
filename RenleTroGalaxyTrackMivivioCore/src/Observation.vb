' Models one RFID tag read: when it happened, the tag's EPC, the station and antenna that saw it,
' the kind of event, and several optional text fields, all as a data contract. The tag is held
' twice: as raw EPC text in mEPCData and as a parsed EPCEncoding in mTagId. The EPCData and TagId
' setters keep the two in step, so assigning either one refreshes or clears the other. The
' read-only views SGTIN96Tag, GTINVal and TagAsString all read mTagId. Event kinds convert to and
' from short letter codes through ObservationTypeToCode and SetObsType.
Imports System.Runtime.Serialization
Imports System.Xml.Serialization
Imports RenleTro.RFID.EPCglobal.TDS
Imports RenleTro.GS1


<Serializable>
<DataContract>
Partial Public Class Observation

#Region "Hidden Constructors & Properties"

    ''' <summary>
    ''' Used by Clone's object initializer; it leaves every field at its default.
    ''' </summary>
    Public Sub New()
    End Sub
    ''' <summary>
    ''' Assigning .EPCData goes through its setter, so the parsed TagId is filled in here as a side
    ''' effect.
    ''' </summary>
    Public Sub New(Timestamp As Date, EPCData As String, TagTID As String, StnName As String, Antenna As Integer, ObsType As ObservationType, ErrorCode As Integer, Code1 As String, PalletEPC As String, Type As String, Status As String, Portal As String)
        With Me
            .ObservationTime = Timestamp
            .EPCData = EPCData
            .SerializedTID = TagTID
            .StationName = StnName
            .Antenna = Antenna
            .ObsType = ObsType
            Me.ErrorCode = ErrorCode
            .Code1 = Code1
            .PalletEPC = PalletEPC
            .Type = Type
            .Status = Status
            .Portal = Portal
        End With
    End Sub

    ''' <summary>
    ''' Same as the full constructor, except that no TID is recorded.
    ''' </summary>
    Public Sub New(Timestamp As Date, EPCData As String, StnName As String, Antenna As Integer, ObsType As ObservationType, ErrorCode As Integer, Code1 As String, PalletEPC As String, Type As String, Status As String, Portal As String)
        With Me
            .ObservationTime = Timestamp
            .EPCData = EPCData
            .SerializedTID = Nothing
            .StationName = StnName
            .Antenna = Antenna
            .ObsType = ObsType
            Me.ErrorCode = ErrorCode
            .Code1 = Code1
            .PalletEPC = PalletEPC
            .Type = Type
            .Status = Status
            .Portal = Portal
        End With
    End Sub
    Public Sub New(Timestamp As Date, EPCData As EPCEncoding, Antenna As Integer, ObsType As ObservationType)
        Me.New(Timestamp, EPCData, Nothing, Antenna, ObsType)
    End Sub
    ''' <summary>
    ''' Setting TagId through its property also fills mEPCData with the tag's full hex string.
    ''' ErrorCode stays 0, and the text fields stay Nothing.
    ''' </summary>
    Public Sub New(Timestamp As Date, EPCData As EPCEncoding, StnName As String, Antenna As Integer, ObsType As ObservationType)
        ObservationTime = Timestamp
        TagId = EPCData
        StationName = StnName
        Me.Antenna = Antenna
        Me.ObsType = ObsType
    End Sub

#End Region

#Region "Public Properties"
    <DataMember(IsRequired:=True, Order:=0)> Public ObservationTime As Date
    Protected mEPCData As String

    <DataMember(IsRequired:=True, Order:=1)> Public Property EPCData As String
        Get
            Return mEPCData
        End Get
        Set(value As String)
            ' Resets TagId first so a value left over from an earlier tag is not kept when the new
            ' text cannot be parsed.
            If Not String.IsNullOrEmpty(value) Then
                Me.TagId = Nothing
                EPCEncodingFactory.TryParse(value, Me.TagId)
                ' Must come after TryParse. If TryParse writes back through the TagId setter, that
                ' setter puts the hex form into mEPCData, and this line restores the caller's
                ' exact text.
                mEPCData = value
            Else
                ' Treats an empty string the same as Nothing, and clears both backing fields
                ' directly without going through the setters.
                mEPCData = Nothing
                mTagId = Nothing
            End If
        End Set
    End Property
    Protected mTagId As EPCEncoding
    <XmlIgnore> Public Property TagId As EPCEncoding
        Get
            Return mTagId
        End Get
        Set(value As EPCEncoding)
            ' A non-null encoding replaces the EPC text with its full hex string. For example,
            ' setting TagId after the text was assigned makes EPCData return hex even if the text
            ' was in another form.
            If value IsNot Nothing Then
                mTagId = value
                mEPCData = mTagId.GetHexStringFull
            Else
                mTagId = Nothing
                mEPCData = Nothing
            End If

        End Set
    End Property

    ''' <summary>
    ''' Nothing whenever the parsed tag is absent or is some encoding other than SGTIN96.
    ''' </summary>
    <XmlIgnore> Public ReadOnly Property SGTIN96Tag As SGTIN96
        Get
            Return TryCast(mTagId, SGTIN96)
        End Get
    End Property

    ''' <summary>
    ''' Returns 0 when there is no SGTIN96 tag. Otherwise it rebuilds a GS1 GTIN from the tag's GTIN
    ''' string and company prefix length, and converts the GTIN's Data to ULong.
    ''' </summary>
    <XmlIgnore> Public ReadOnly Property GTINVal As ULong
        Get
            If SGTIN96Tag IsNot Nothing Then
                Dim gtin = New GS1.GTIN(SGTIN96Tag.GetGTINString, SGTIN96Tag.CompanyPrefixLength)
                Return CType(gtin.Data, ULong)
            End If
            Return 0
        End Get
    End Property


    ''' <summary>
    ''' The setter writes mTagId directly, bypassing the TagId setter, so mEPCData keeps whatever
    ''' value it had before.
    ''' </summary>
    <XmlElement("TagId")> Protected Property XmlTagId As String
        Get
            Return mTagId.ToString
        End Get
        Set(value As String)
            mTagId = Nothing
            EPCEncodingFactory.TryParse(value, mTagId)
        End Set
    End Property

    ''' <summary>
    ''' The Tag value as a string (that should be a Tag URI string)
    ''' </summary>
    ''' <returns></returns>
    Public ReadOnly Property TagAsString As String
        Get
            ' Falls back to the raw EPC text when there is no parsed tag, for example after
            ' assigning text that TryParse could not parse.
            If mTagId IsNot Nothing Then
                Return mTagId.GetTagUriString
            Else
                Return mEPCData
            End If
        End Get
    End Property

    ''' <summary>
    ''' Serialized TID retrieved from the Tag
    ''' </summary>
    ''' <returns></returns>
    <DataMember(IsRequired:=False, Order:=2)> Public SerializedTID As String

    ''' <summary>
    ''' The Name of the Handheld that made this observation
    ''' </summary>
    ''' <returns></returns>
    <DataMember(IsRequired:=True, Order:=3)> Public StationName As String

    ''' <summary>
    ''' The Antenna that detected this Tag
    ''' </summary>
    ''' <returns></returns>
    <DataMember(IsRequired:=False, Order:=4)> Public Antenna As Integer

    <DataMember(IsRequired:=True, Order:=5)> Public ObsType As ObservationType

    Public Enum ObservationType
        Unknown = 0
        Initialize = 1
        Visibility = 2
        Visibility_New = 3
        Visibility_Duplicate = 4
        PalletVisibility = 5
        PortalVisibility = 6
        Deactivate = 7
        InitializePallet = 8
        AssociateBundles = 9
        ReAssociateBundles = 10
        ItemBackordered = 11
    End Enum

    ''' <summary>
    ''' For example, Visibility_New gives "VN". AssociateBundles and ReAssociateBundles both give
    ''' "", while Unknown and ItemBackordered both give "?".
    ''' </summary>
    Public Shared Function ObservationTypeToCode(ObsType As ObservationType) As String
        Select Case ObsType
            Case ObservationType.Initialize
                Return "I"
            Case ObservationType.Visibility
                Return "V"
            Case ObservationType.Visibility_New
                Return "VN"
            Case ObservationType.Visibility_Duplicate
                Return "VD"
            Case ObservationType.PalletVisibility
                Return "VP"
            Case ObservationType.PortalVisibility
                Return "VL"
            Case ObservationType.Deactivate
                Return "K"
            Case ObservationType.InitializePallet
                Return "P"
            Case ObservationType.AssociateBundles
                Return ""
            Case ObservationType.ReAssociateBundles
                Return ""
            Case Else
                Return "?"
        End Select
    End Function

    Public ReadOnly Property ObsTypeAsCode As String
        Get
            Return ObservationTypeToCode(ObsType)
        End Get
    End Property

    ''' <summary>
    ''' Select Case takes the first matching branch, so "" always yields AssociateBundles. A round
    ''' trip through ObservationTypeToCode therefore turns ReAssociateBundles into AssociateBundles,
    ''' and ItemBackordered into Unknown.
    ''' </summary>
    Public Sub SetObsType(value As String)
        Select Case value
            Case "I"
                ObsType = ObservationType.Initialize
            Case "V"
                ObsType = ObservationType.Visibility
            Case "VN"
                ObsType = ObservationType.Visibility_New
            Case "VD"
                ObsType = ObservationType.Visibility_Duplicate
            Case "VL"
                ObsType = ObservationType.PortalVisibility
            Case "VP"
                ObsType = ObservationType.PalletVisibility
            Case "K"
                ObsType = ObservationType.Deactivate
            Case "P"
                ObsType = ObservationType.InitializePallet
            Case ""
                ObsType = ObservationType.AssociateBundles
            Case ""
                ObsType = ObservationType.ReAssociateBundles
            Case Else
                ObsType = ObservationType.Unknown
        End Select
    End Sub

    <DataMember(IsRequired:=False, Order:=6)> Public ErrorCode As Integer
    <DataMember(IsRequired:=False, Order:=7)> Public Code1 As String
    <DataMember(IsRequired:=False, Order:=8)> Public PalletEPC As String
    <DataMember(IsRequired:=False, Order:=9)> Public Type As String
    <DataMember(IsRequired:=False, Order:=10)> Public Status As String
    <DataMember(IsRequired:=False, Order:=11)> Public Portal As String
#End Region

#Region "Public Functions"
    ''' <summary>
    ''' Copies the backing fields directly so nothing is re-parsed. The clone shares the same
    ''' EPCEncoding instance as the original.
    ''' </summary>
    Public Function Clone() As Observation
        Return New Observation With {
            .ObservationTime = ObservationTime,
            .mEPCData = mEPCData,
            .SerializedTID = SerializedTID,
            .Portal = Portal,
            .StationName = StationName,
            .Antenna = Antenna,
            .ObsType = ObsType,
            .ErrorCode = ErrorCode,
            .Code1 = Code1,
            .PalletEPC = PalletEPC,
            .Type = Type,
            .Status = Status,
            .mTagId = mTagId}
    End Function

    ''' <summary>
    ''' Produces text like: time, tag(TID), station[antenna], type:error, "Code1", "PalletEPC", "EPC
    ''' text". Type, Status and Portal are not included.
    ''' </summary>
    Public Overrides Function toString() As String
        Return String.Format("{0}, {1}({2}), {3}[{4}], {5}:{6}, ""{7}"", ""{8}"", ""{9}""", ObservationTime, TagAsString, SerializedTID,
                             StationName, Antenna.ToString, ObsType.ToString, ErrorCode.ToString, Code1, PalletEPC, mEPCData)
    End Function
#End Region




End Class
