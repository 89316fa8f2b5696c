Imports System.Runtime.Serialization


''' <summary>
''' Represents the observation log - records "inputs' from the machines used for tracking
''' any "event" i.e RFID, Pressure Mat... etc.
''' </summary>
<Serializable>
<DataContract>
Public Class ObservationLog

    ''' <summary>
    ''' Order fixes the element sequence in the data contract. Changing Order or IsRequired on
    ''' any member changes the wire format that both the service and its clients rely on.
    ''' </summary>
    <DataMember(IsRequired:=True, Order:=0)>
    Public RecordId As Long                  ' 1 - Record Id (Starting from 0)

    <DataMember(IsRequired:=True, Order:=1)>
    Public ObservationTime As DateTime  ' 2 - Date/Time, i.e. 060725202233341

    <DataMember(IsRequired:=True, Order:=2)>
    Public RFIDEPC As String                   ' 4 - RFID EPC 000000000000000000000000

    ''' <summary>
    ''' The Serialized TID ( RFTM291A-S4-O1'261372677#04d009')
    ''' </summary>
    ''' <remarks>Serialized String:  Model # ':' - Serial Number -  ''' - CRC</remarks>
    <DataMember(IsRequired:=False, Order:=3)>
    Public SerializedTID As String

    <DataMember(IsRequired:=True, Order:=4)>
    Public TagFilterValue As Short          ' TFV in decimal (usually 0)

    <DataMember(IsRequired:=True, Order:=5)>
    Public CompanyPrefix As Long    ' GS1 Company Prefix (5 digits)

    <DataMember(IsRequired:=True, Order:=6)>
    Public ItemReference As Long    ' GS1 Item Reference (4 digits)

    <DataMember(IsRequired:=True, Order:=7)>
    Public GS1SerialNumber As Long  ' GS1 Serial Number (13 digits)

    <DataMember(IsRequired:=True, Order:=8)>
    Public Plant As Short                   ' 12 Plant = "Sending dock portal"

    <DataMember(IsRequired:=True, Order:=9)>
    Public Line As Short                    ' 13 Bottle Line Destination

    <DataMember(IsRequired:=True, Order:=10)>
    Public Year As Short                    ' 14 Year..

    <DataMember(IsRequired:=True, Order:=11)>
    Public DOY As Short                     ' 15 Day of Year

    <DataMember(IsRequired:=True, Order:=12)>
    Public ReferenceNbr As Short            ' 16 Bottle Reference Number

    <DataMember(IsRequired:=True, Order:=13)>
    Public StationName As String          ' 42 Station Name (RFID Reader) [ Contains Company]

    <DataMember(IsRequired:=False, Order:=14)>
    Public Antenna As Integer                  ' 44 RFID Reader Antenna # (1-8)

    ''' <summary>
    ''' This is a plain text code, unlike Pallet.ObsType, which is an enum. Pallet.SetObsType
    ''' turns a code such as "PV" into the enum and gives Unknown for any text it does not know.
    ''' </summary>
    <DataMember(IsRequired:=True, Order:=15)>
    Public ObsType As String         ' 45 Observation Type (Table looked up - requires Company (provided) & Grp Type (2))

    <DataMember(IsRequired:=False, Order:=16)>
    Public ErrorCode As Integer     ' 48 Integer Error Code (if 'plc' station) [not enabled]

    <DataMember(IsRequired:=False, Order:=17)>
    Public Code1 As String            ' 49 Additional Code1 (if Error) [not implemented]

    <DataMember(IsRequired:=False, Order:=18)>
    Public PalletEPC As String         ' The Pallet EPC assoc.. with the bundle obs (ONLY for GB1.2 stations - at dock/portal)


#Region "Constructors"
    Public Sub New()
        'default constructors - required for serialization
    End Sub

    ''' <summary>
    ''' Sets only six fields. The GS1 numbers, Plant, Line, Year, DOY, ReferenceNbr and
    ''' ErrorCode stay 0, while SerializedTID, Code1 and PalletEPC stay Nothing.
    ''' </summary>
    Sub New(RecordId As Long, ObservationTime As DateTime, RFIDEPC As String, StationName As String,
            Antenna As Short, ObsType As String)
        Me.RecordId = RecordId
        Me.ObservationTime = ObservationTime
        Me.RFIDEPC = RFIDEPC
        Me.StationName = StationName
        ' The Short argument widens to the Integer field with no loss.
        Me.Antenna = Antenna
        Me.ObsType = ObsType
    End Sub

#End Region

End Class
