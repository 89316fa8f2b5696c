' Declares the duplex WCF contract for the management UI. It covers a subscription, station and
' service-status queries, and create, update and delete operations for stations and their
' antennas. Unlike ICoreService, none of these operations takes an AuthToken.
Imports System.ServiceModel
Imports RenleTro.GS1
Imports RenleTro.RFID

<ServiceContract(CallbackContract:=GetType(ICoreUIServiceEvents))>
Public Interface ICoreUIService

    <OperationContract()>
    Function GetVersion() As String

    <OperationContract()>
    Sub Subscribe()

    <OperationContract()>
    Sub Unsubscribe()

    <OperationContract>
    Function GetAllStations() As List(Of StationInfo)

    <OperationContract>
    Function UpdateStationList() As Boolean

    <OperationContract>
    Function GetServiceStatuses() As List(Of ServiceStatus)

    <OperationContract>
    Function GetStationList() As List(Of StationMaster)

    <OperationContract>
    Function UpdateStation(StnMaster As StationMaster) As Boolean

    <OperationContract>
    Function InsertStation(StnMaster As StationMaster) As Boolean

    ''' <summary>
    ''' Identifies the station by a LineNumber string. DeleteAntennaMaster, by contrast, needs both
    ''' a StationName and an antenna ID.
    ''' </summary>
    <OperationContract>
    Function DeleteStation(LineNumber As String) As Boolean

    <OperationContract>
    Function GetAntennaMasterList(StationName As String) As List(Of AntennaMaster)

    <OperationContract>
    Function UpdateAntennaMaster(AntMaster As AntennaMaster) As Boolean

    <OperationContract>
    Function InsertAntennaMaster(AntMaster As AntennaMaster) As Boolean

    <OperationContract>
    Function DeleteAntennaMaster(StationName As String, AntID As Integer) As Boolean
End Interface
