''' <summary>
''' Represents records from the Portal Master table
''' </summary>
<Serializable>
<Runtime.Serialization.DataContract>
<DebuggerDisplay("{ToString(),nq}")> Public Class PortalMaster

#Region "Constructors"
    ''' <summary>
    ''' Creates a new instance of PortalMaster
    ''' </summary>
    Public Sub New()
        ' Assigning Nothing to the Integer members gives 0. A new instance therefore has
        ' Nothing strings, zero counts and the default Date.
        StationName = Nothing
        PortalName = Nothing
        Description = Nothing
        AntennaCount = Nothing
        MaximumAntennas = Nothing
    End Sub

    ''' <summary>
    ''' The source's fields are read directly, so PortalMstr must not be Nothing.
    ''' </summary>
    Public Sub New(PortalMstr As PortalMaster)
        StationName = Nothing
        PortalName = Nothing
        Description = Nothing
        AntennaCount = Nothing
        MaximumAntennas = Nothing
        With Me
            .StationName = PortalMstr.StationName
            .PortalName = PortalMstr.PortalName
            .Description = PortalMstr.Description
            .AntennaCount = PortalMstr.AntennaCount
            .MaximumAntennas = PortalMstr.MaximumAntennas
            .TimeStamp = PortalMstr.TimeStamp
        End With
    End Sub

    ''' <summary>
    ''' Description and MaximumAntennas stay Nothing and 0, and TimeStamp keeps the default
    ''' Date.
    ''' </summary>
    Public Sub New(Station As String, Portal As String, AntennaCnt As Integer)
        StationName = Nothing
        PortalName = Nothing
        Description = Nothing
        AntennaCount = Nothing
        MaximumAntennas = Nothing
        StationName = Station
        PortalName = Portal
        AntennaCount = AntennaCnt
    End Sub
#End Region

#Region "General Subs and Functions"
    ''' <summary>
    ''' Returns a string that represents the values for display purposes
    ''' </summary>
    ''' <returns></returns>
    Public Overrides Function ToString() As String
        ' Nothing strings become empty between the separators. For example, station "HH1",
        ' portal "P1" and 2 antennas give "HH1|P1||2|0|" followed by the timestamp.
        Return String.Join("|", {StationName, PortalName, Description,
                                        AntennaCount.ToString, MaximumAntennas.ToString, TimeStamp.ToString})
    End Function


    ''' <summary>
    ''' All six fields must match, including TimeStamp. Visual Basic string = treats Nothing and
    ''' "" as equal. And does not short-circuit, so every comparison is evaluated.
    ''' </summary>
    Public Function Compare(pm1 As PortalMaster, pm2 As PortalMaster) As Boolean
        Return ((pm1.StationName = pm2.StationName) And
                (pm1.PortalName = pm2.PortalName) And
                (pm1.Description = pm2.Description) And
                (pm1.AntennaCount = pm2.AntennaCount) And
                (pm1.MaximumAntennas = pm2.MaximumAntennas) And
                (pm1.TimeStamp = pm2.TimeStamp))
    End Function


    ''' <summary>
    ''' Returns True if the supplied PortalReader is the same as this one
    ''' </summary>
    ''' <param name="PortalMstr">The PortalMaster object to compare to this one</param>
    ''' <returns></returns>
    Public Function CompareTo(PortalMstr As PortalMaster) As Boolean
        Return Compare(Me, PortalMstr)
    End Function

    ''' <summary>
    ''' Both operators call CompareTo on the left operand, so that operand must not be Nothing.
    ''' Use Is Nothing for null checks on this type.
    ''' </summary>
    Public Shared Operator =(pm1 As PortalMaster, pm2 As PortalMaster) As Boolean
        Return pm1.CompareTo(pm2)
    End Operator

    Public Shared Operator <>(pm1 As PortalMaster, pm2 As PortalMaster) As Boolean
        Return Not pm1.CompareTo(pm2)
    End Operator


#End Region

#Region "Public Properties"
    ''' <summary>
    ''' The Handheld name that the Portal attaches to
    ''' </summary>
    ''' <returns></returns>
    <Runtime.Serialization.DataMember(Order:=0)>
    Public StationName As String

    ''' <summary>
    ''' The Portal name that is unique
    ''' </summary>
    ''' <returns></returns>
    <Runtime.Serialization.DataMember(Order:=1)>
    Public PortalName As String
    ''' <summary>
    ''' Free form description of the portal
    ''' </summary>
    ''' <returns></returns>
    <Runtime.Serialization.DataMember(Order:=2)>
    Public Description As String
    ''' <summary>
    ''' The number of antennas physically present
    ''' </summary>
    ''' <returns></returns>
    <Runtime.Serialization.DataMember(Order:=3)>
    Public AntennaCount As Integer
    ''' <summary>
    ''' The number of antenna which can be accommodated.  As the I25SL Handheld can only handle
    ''' 4 antennas, it is appended to the name of the Portal, when assigning it to an HH.
    ''' </summary>
    ''' <returns></returns>
    <Runtime.Serialization.DataMember(Order:=4)>
    Public MaximumAntennas As Integer
    ''' <summary>
    ''' TimeStamp takes part in equality, so two records that differ only in time compare as
    ''' unequal.
    ''' </summary>
    <Runtime.Serialization.DataMember(Order:=5)>
    Public TimeStamp As DateTime

#End Region

End Class
