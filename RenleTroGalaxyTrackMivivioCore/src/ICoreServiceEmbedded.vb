' Declares a request-reply WCF contract with no callback, exposing a subset of the ICoreService
' operations: authentication, observation logging, status and product lookups. The last operation
' is spelled Products_GetAll here, while ICoreService spells it Products_GetALL. Because the wire
' operation name follows each contract's own spelling, the two contracts do not share that name.
Imports System.ServiceModel
Imports RenleTro.GS1
Imports RenleTro.RFID

<ServiceContract()>
Public Interface ICoreServiceEmbedded

    <OperationContract()>
    Function GetVersion() As String

    <OperationContract>
    Function GetAntennaMaster(AuthToken As String, AntennaId As Integer) As AntennaMaster

    <OperationContract>
    Function AuthenticateStation(ActivationKey As String) As CoreAuthResponse

    <OperationContract>
    Sub StationLogOff(AuthToken As String)

    <OperationContract>
    Function LogObservation(AuthToken As String, Obs As Observation) As CoreResponse

    <OperationContract>
    Function SetStationStatus(AuthToken As String, Status As StationStatus) As CoreResponse

    <OperationContract>
    Function Products_GetByGTIN(AuthToken As String, GTIN As Int64) As CoreProductResponse

    <OperationContract>
    Function Products_GetBySKU(AuthToken As String, SKU As String) As CoreProductResponse

    <OperationContract>
    Function Products_GetAll(AuthToken As String) As CoreProductResponse

End Interface
