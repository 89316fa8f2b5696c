' Wraps the core service in a duplex WCF client proxy and supplies the callback object the service
' calls back into. CoreClient passes each service operation unchanged to the channel that
' DuplexClientBase builds, so every call shares one session and returns or throws whatever the
' service does. CoreCallbackHandler receives the service's tag-read callbacks and re-raises each
' one as a shared event, so listeners never need a reference to the handler instance. A caller
' wraps a CoreCallbackHandler in an InstanceContext and hands it to a CoreClient constructor, and
' callbacks reach it only while that client's session is open.
Imports System.ServiceModel

#Region "Client WCF Interface Implementation"

''' <summary>
''' Apart from Close and Abort, no method here catches anything, so faults and communication errors
''' from the channel reach the caller unchanged. ClientBase opens the channel on the first call if
''' it is not already open.
''' </summary>
Public Class CoreClient
    Inherits Global.System.ServiceModel.DuplexClientBase(Of RenleTro.GalaxyTrack.Mivivio.Core.ICoreService)
    Implements RenleTro.GalaxyTrack.Mivivio.Core.ICoreService

    ''' <summary>
    ''' Every overload needs the callback InstanceContext, because a duplex channel needs an object
    ''' to dispatch the service's calls to; this one takes the endpoint from the configuration file.
    ''' </summary>
    Public Sub New(ByVal callbackInstance As ServiceModel.InstanceContext)
        MyBase.New(callbackInstance)
    End Sub

    ''' <summary>
    ''' The name selects one endpoint entry from configuration, which supplies both binding and
    ''' address.
    ''' </summary>
    Public Sub New(ByVal callbackInstance As ServiceModel.InstanceContext,
                   ByVal endpointConfigurationName As String)
        MyBase.New(callbackInstance, endpointConfigurationName)
    End Sub

    ''' <summary>
    ''' The string address replaces the address of the named configured endpoint, keeping its
    ''' binding.
    ''' </summary>
    Public Sub New(ByVal callbackInstance As ServiceModel.InstanceContext,
                   ByVal endpointConfigurationName As String,
                   ByVal remoteAddress As String)
        MyBase.New(callbackInstance, endpointConfigurationName, remoteAddress)
    End Sub

    Public Sub New(ByVal callbackInstance As ServiceModel.InstanceContext,
                   ByVal endpointConfigurationName As String,
                   ByVal remoteAddress As ServiceModel.EndpointAddress)
        MyBase.New(callbackInstance, endpointConfigurationName, remoteAddress)
    End Sub

    ''' <summary>
    ''' Binding and address come entirely from code, so no configuration entry is read.
    ''' </summary>
    Public Sub New(ByVal callbackInstance As ServiceModel.InstanceContext,
                   ByVal binding As ServiceModel.Channels.Binding,
                   ByVal remoteAddress As ServiceModel.EndpointAddress)
        MyBase.New(callbackInstance, binding, remoteAddress)
    End Sub

    ''' <summary>
    ''' Mono's ClientBase.Close ignores the binding's CloseTimeout and never completes the close of
    ''' a duplex session, and its Abort can throw. These keep the .NET behaviour: a close bounded by
    ''' the binding's CloseTimeout that aborts what is left, and an Abort that does not throw.
    ''' </summary>
    Public Shadows Sub Close()
        ' Casting to ICommunicationObject reaches the Close overload that takes a timeout, and the
        ' binding's CloseTimeout becomes the limit; when that limit is exceeded a TimeoutException
        ' is thrown and the channel is aborted instead, while any other exception still
        ' propagates.
        Try
            CType(Me, ICommunicationObject).Close(Endpoint.Binding.CloseTimeout)
        Catch ex As TimeoutException
            Abort()
        End Try
    End Sub

    ''' <summary>
    ''' Because this is Shadows rather than Overrides, the version here runs only when the call is
    ''' made through a CoreClient reference; called through ClientBase or ICommunicationObject, the
    ''' base Abort runs and can still throw.
    ''' </summary>
    Public Shadows Sub Abort()
        Try
            ' Only SocketException is swallowed, leaving the channel aborted; any other exception
            ' from the base Abort propagates.
            MyBase.Abort()
        Catch ex As Net.Sockets.SocketException
        End Try
    End Sub

    ''' <summary>
    ''' Subscribe and Unsubscribe only forward the call, so whatever callback registration they
    ''' cause is decided by the service.
    ''' </summary>
    Public Sub Subscribe() Implements ICoreService.Subscribe
        MyBase.Channel.Subscribe()
    End Sub

    Public Sub Unsubscribe() Implements ICoreService.Unsubscribe
        MyBase.Channel.Unsubscribe()
    End Sub

    ''' <summary>
    ''' GetVersion and AuthenticateStation are the operations here that take no AuthToken.
    ''' </summary>
    Public Function GetVersion() As String Implements ICoreService.GetVersion
        Return MyBase.Channel.GetVersion
    End Function

    Public Function GetAntennaMaster(AuthToken As String, AntennaId As Integer) As AntennaMaster Implements ICoreService.GetAntennaMaster
        Return MyBase.Channel.GetAntennaMaster(AuthToken, AntennaId)
    End Function

    Public Function AuthenticateStation(ActivationKey As String) As CoreAuthResponse Implements ICoreService.AuthenticateStation
        Return MyBase.Channel.AuthenticateStation(ActivationKey)
    End Function

    Public Sub StationLogOff(AuthToken As String) Implements ICoreService.StationLogOff
        MyBase.Channel.StationLogOff(AuthToken)
    End Sub

    Public Function LogObservation(AuthToken As String, Obs As Observation) As CoreResponse Implements ICoreService.LogObservation
        Return MyBase.Channel.LogObservation(AuthToken, Obs)
    End Function

    Public Function LogInitialization(AuthToken As String, Init As Observation) As CoreResponse Implements ICoreService.LogInitialization
        Return MyBase.Channel.LogInitialization(AuthToken, Init)
    End Function

    Public Function Pallet_Bundles_Update(AuthToken As String, PalletBundles As Pallet_Bundles) As CoreResponse Implements ICoreService.Pallet_Bundles_Update
        Return MyBase.Channel.Pallet_Bundles_Update(AuthToken, PalletBundles)
    End Function

    Public Function Bundles_UpdatePallets(AuthToken As String, PalletBundles As Pallet_Bundles) As CoreResponse Implements ICoreService.Bundles_UpdatePallets
        Return MyBase.Channel.Bundles_UpdatePallets(AuthToken, PalletBundles)
    End Function

    ''' <summary>
    ''' Record keys are typed per operation: ULong here, Int64 for bundle, pallet and GTIN lookups,
    ''' Integer for products and table masters, Long for observation logs. Each signature must match
    ''' ICoreService exactly or the Implements clause fails to compile.
    ''' </summary>
    Public Function Bundles_Delete(AuthToken As String, pRecordId As ULong) As CoreResponse Implements ICoreService.Bundles_Delete
        Return MyBase.Channel.Bundles_Delete(AuthToken, pRecordId)
    End Function

    Public Function Bundles_GetByByRecordId(AuthToken As String, BundleKey As System.Int64) As CoreBundleResponse Implements ICoreService.Bundles_GetByByRecordId
        Return MyBase.Channel.Bundles_GetByByRecordId(AuthToken, BundleKey)
    End Function

    ''' <summary>
    ''' Both dates pass through unchanged, so whether the range bounds are inclusive, and how time
    ''' zones are treated, is decided by the service.
    ''' </summary>
    Public Function Bundles_GetByCreation(AuthToken As String, StartDte As Date, EndDte As Date) As CoreBundleResponse Implements ICoreService.Bundles_GetByCreation
        Return MyBase.Channel.Bundles_GetByCreation(AuthToken, StartDte, EndDte)
    End Function

    Public Function Bundles_GetByByPalletEPC(AuthToken As String, PalletEPC As String) As CoreBundleResponse Implements ICoreService.Bundles_GetByByPalletEPC
        Return MyBase.Channel.Bundles_GetByByPalletEPC(AuthToken, PalletEPC)
    End Function

    Public Function Pallets_GetByRecordId(AuthToken As String, PalletKey As System.Int64) As CorePalletResponse Implements ICoreService.Pallets_GetByRecordId
        Return MyBase.Channel.Pallets_GetByRecordId(AuthToken, PalletKey)
    End Function

    Public Function Pallets_GetByEPC(AuthToken As String, EPC As String) As CorePalletResponse Implements ICoreService.Pallets_GetByEPC
        Return MyBase.Channel.Pallets_GetByEPC(AuthToken, EPC)
    End Function

    Public Function PalletBundleAssocInsert(AuthToken As String, PalletBndles As Pallet_Bundles) As CoreResponse Implements ICoreService.PalletBundleAssocInsert
        Return MyBase.Channel.PalletBundleAssocInsert(AuthToken, PalletBndles)
    End Function

    Public Function Product_Insert(AuthToken As String, Prod As Product) As CoreResponse Implements ICoreService.Product_Insert
        Return MyBase.Channel.Product_Insert(AuthToken, Prod)
    End Function

    Public Function Product_Update(AuthToken As String, Prod As Product) As CoreResponse Implements ICoreService.Product_Update
        Return MyBase.Channel.Product_Update(AuthToken, Prod)
    End Function

    Public Function Products_GetByRecordId(AuthToken As String, RecordId As Integer) As CoreProductResponse Implements ICoreService.Products_GetByRecordId
        Return MyBase.Channel.Products_GetByRecordId(AuthToken, RecordId)
    End Function

    Public Function Products_GetBySKU(AuthToken As String, SKU As String) As CoreProductResponse Implements ICoreService.Products_GetBySKU
        Return MyBase.Channel.Products_GetBySKU(AuthToken, SKU)
    End Function

    Public Function Products_GetByGTIN(AuthToken As String, GTIN As System.Int64) As CoreProductResponse Implements ICoreService.Products_GetByGTIN
        Return MyBase.Channel.Products_GetByGTIN(AuthToken, GTIN)
    End Function

    Public Function Products_GetALL(AuthToken As String) As CoreProductResponse Implements ICoreService.Products_GetALL
        Return MyBase.Channel.Products_GetALL(AuthToken)
    End Function

    Public Function TableMaster_Insert(AuthToken As String, pTableMaster As TableMaster) As CoreResponse Implements ICoreService.TableMaster_Insert
        Return MyBase.Channel.TableMaster_Insert(AuthToken, pTableMaster)
    End Function

    Public Function TableMaster_Update(AuthToken As String, pTableMaster As TableMaster) As CoreResponse Implements ICoreService.TableMaster_Update
        Return MyBase.Channel.TableMaster_Update(AuthToken, pTableMaster)
    End Function

    Public Function TableMaster_GetByRecordId(AuthToken As String, RecordId As Integer) As CoreTableMasterResponse Implements ICoreService.TableMaster_GetByRecordId
        Return MyBase.Channel.TableMaster_GetByRecordId(AuthToken, RecordId)
    End Function

    Public Function TableMaster_GetByTableName(AuthToken As String, TableName As String) As CoreTableMasterResponse Implements ICoreService.TableMaster_GetByTableName
        Return MyBase.Channel.TableMaster_GetByTableName(AuthToken, TableName)
    End Function

    Public Function TableMaster_GetAll(AuthToken As String) As CoreTableMasterResponse Implements ICoreService.TableMaster_GetAll
        Return MyBase.Channel.TableMaster_GetAll(AuthToken)
    End Function

    Public Function ObservationLog_GetByRecordId(AuthToken As String, RecordId As Long) As CoreObservationLogResponse Implements ICoreService.ObservationLog_GetByRecordId
        Return MyBase.Channel.ObservationLog_GetByRecordId(AuthToken, RecordId)
    End Function

    Public Function ObservationLog_GetByRFIDEPC(AuthToken As String, RFIDEPC As String) As CoreObservationLogResponse Implements ICoreService.ObservationLog_GetByRFIDEPC
        Return MyBase.Channel.ObservationLog_GetByRFIDEPC(AuthToken, RFIDEPC)
    End Function

    Public Function ObservationLog_GetByDate(AuthToken As String, BeginDte As Date, EndDte As Date) As CoreObservationLogResponse Implements ICoreService.ObservationLog_GetByDate
        Return MyBase.Channel.ObservationLog_GetByDate(AuthToken, BeginDte, EndDte)
    End Function

    Public Function SetStationStatus(AuthToken As String, Status As StationStatus) As CoreResponse Implements ICoreService.SetStationStatus
        Return MyBase.Channel.SetStationStatus(AuthToken, Status)
    End Function

    ''' <summary>
    ''' The method shares its name with its return type NextRefResponse; inside this class the type
    ''' name still resolves to the type in the As clause.
    ''' </summary>
    Public Function NextRefResponse(AuthToken As String) As NextRefResponse Implements ICoreService.NextRefResponse
        Return MyBase.Channel.NextRefResponse(AuthToken)
    End Function

    Public Function GetStationActivity(AuthToken As String, _Station As String) As RFIDTagReadInfoResponse Implements ICoreService.GetStationActivity
        Return MyBase.Channel.GetStationActivity(AuthToken, _Station)
    End Function
End Class

''' <summary>
''' Instances of this class are the callback objects the service invokes over the duplex channel, so
''' one must be wrapped in the InstanceContext given to CoreClient.
''' </summary>
Public Class CoreCallbackHandler
    Implements ICoreServiceEvents

    ''' <summary>
    ''' Being Shared, this one event is raised by every handler instance, so a listener attaches
    ''' once and hears reads from all clients. The shared event also keeps each attached listener
    ''' referenced until it is removed with RemoveHandler.
    ''' </summary>
    Public Shared Event RFIDTagReadEvent As RFIDTagReadDelegate

    Public Sub RFIDTagRead(RFIDTagRead_Info As RFIDTagReadInfo) Implements ICoreServiceEvents.RFIDTagRead
        ' With no listener attached, RaiseEvent does nothing. Listeners run on whichever thread
        ' WCF uses to dispatch the callback, and an exception thrown by a listener propagates back
        ' into that callback dispatch.
        RaiseEvent RFIDTagReadEvent(RFIDTagRead_Info)
    End Sub
End Class

#End Region
