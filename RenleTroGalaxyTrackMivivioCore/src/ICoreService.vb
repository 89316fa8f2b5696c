' Declares the duplex WCF contract that stations and clients use to authenticate, report
' observations, initializations and station status, and read or maintain bundles, pallets,
' products, table masters and the observation log. Every operation except GetVersion,
' AuthenticateStation, Subscribe and Unsubscribe takes an AuthToken string as its first argument.
' AuthenticateStation takes an ActivationKey instead and returns a CoreAuthResponse. Tag-read
' notifications flow back the other way through the ICoreServiceEvents callback.
Imports System.ServiceModel
Imports RenleTro.GS1
Imports RenleTro.RFID

''' <summary>
''' CallbackContract makes this contract duplex, so it needs a binding that can carry calls from the
''' service back to the client.
''' </summary>
<ServiceContract(CallbackContract:=GetType(ICoreServiceEvents))>
Public Interface ICoreService

    ''' <summary>
    ''' Needs no token, so a client can call it before authenticating.
    ''' </summary>
    <OperationContract()>
    Function GetVersion() As String

    <OperationContract>
    Function GetAntennaMaster(AuthToken As String, AntennaId As Integer) As AntennaMaster

    ''' <summary>
    ''' The only operation here that takes an activation key instead of an AuthToken.
    ''' </summary>
    <OperationContract>
    Function AuthenticateStation(ActivationKey As String) As CoreAuthResponse

    <OperationContract>
    Sub StationLogOff(AuthToken As String)

    <OperationContract>
    Function LogObservation(AuthToken As String, Obs As Observation) As CoreResponse

    <OperationContract>
    Function LogInitialization(AuthToken As String, Init As Observation) As CoreResponse

    ''' <summary>
    ''' Bundles_UpdatePallets, Pallet_Bundles_Update and PalletBundleAssocInsert all take a
    ''' Pallet_Bundles, so callers must pick the operation by name rather than by argument type.
    ''' </summary>
    <OperationContract>
    Function Bundles_UpdatePallets(AuthToken As String, PalletBundles As Pallet_Bundles) As CoreResponse

    <OperationContract>
    Function Bundles_Delete(AuthToken As String, pRecordId As ULong) As CoreResponse

    <OperationContract>
    Function Bundles_GetByByRecordId(AuthToken As String, BundleKey As Int64) As CoreBundleResponse

    ''' <summary>
    ''' Both ends of the creation range are passed as Date values.
    ''' </summary>
    <OperationContract>
    Function Bundles_GetByCreation(AuthToken As String, StartDte As Date, EndDte As Date) As CoreBundleResponse

    <OperationContract>
    Function Bundles_GetByByPalletEPC(AuthToken As String, PalletEPC As String) As CoreBundleResponse

    <OperationContract>
    Function Pallets_GetByRecordId(AuthToken As String, PalletKey As Int64) As CorePalletResponse

    <OperationContract>
    Function Pallets_GetByEPC(AuthToken As String, EPC As String) As CorePalletResponse

    <OperationContract>
    Function Pallet_Bundles_Update(AuthToken As String, PalletBundle As Pallet_Bundles) As CoreResponse

    <OperationContract>
    Function PalletBundleAssocInsert(AuthToken As String, PalletBndles As Pallet_Bundles) As CoreResponse

    <OperationContract>
    Function Product_Insert(AuthToken As String, Prod As Product) As CoreResponse

    <OperationContract>
    Function Product_Update(AuthToken As String, Prod As Product) As CoreResponse

    <OperationContract>
    Function Products_GetByRecordId(AuthToken As String, RecordId As Integer) As CoreProductResponse

    <OperationContract>
    Function Products_GetBySKU(AuthToken As String, SKU As String) As CoreProductResponse

    <OperationContract>
    Function Products_GetByGTIN(AuthToken As String, GTIN As Int64) As CoreProductResponse

    <OperationContract>
    Function Products_GetALL(AuthToken As String) As CoreProductResponse

    <OperationContract>
    Function TableMaster_Insert(AuthToken As String, pTableMaster As TableMaster) As CoreResponse

    <OperationContract>
    Function TableMaster_Update(AuthToken As String, pTableMaster As TableMaster) As CoreResponse

    <OperationContract>
    Function TableMaster_GetByRecordId(AuthToken As String, RecordId As Integer) As CoreTableMasterResponse

    <OperationContract>
    Function TableMaster_GetByTableName(AuthToken As String, TableName As String) As CoreTableMasterResponse

    <OperationContract>
    Function ObservationLog_GetByRecordId(AuthToken As String, RecordId As Int64) As CoreObservationLogResponse

    <OperationContract>
    Function ObservationLog_GetByRFIDEPC(AuthToken As String, RFIDEPC As String) As CoreObservationLogResponse

    <OperationContract>
    Function ObservationLog_GetByDate(AuthToken As String, BeginDte As Date, EndDte As Date) As CoreObservationLogResponse

    <OperationContract>
    Function TableMaster_GetAll(AuthToken As String) As CoreTableMasterResponse

    <OperationContract>
    Function SetStationStatus(AuthToken As String, Status As StationStatus) As CoreResponse

    ''' <summary>
    ''' Unlike the other data operations, this one returns a NextRefResponse rather than one of the
    ''' Core response types.
    ''' </summary>
    <OperationContract()>
    Function NextRefResponse(Authtoken As String) As NextRefResponse

    <OperationContract()>
    Function GetStationActivity(Authtoken As String, Station As String) As RFIDTagReadInfoResponse

    ''' <summary>
    ''' Takes no arguments, so any subscriber state on the service side has to come from the calling
    ''' channel itself.
    ''' </summary>
    <OperationContract()>
    Sub Subscribe()

    <OperationContract()>
    Sub Unsubscribe()
End Interface
