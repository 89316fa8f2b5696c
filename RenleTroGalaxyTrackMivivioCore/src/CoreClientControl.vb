' Keeps a station signed in to a remote WCF service and relays its data, using one background
' worker (ThreadMain) and many request methods called on other threads, all sharing one sign-in.
' The worker owns the long-lived proxy m_Client. It signs in with the Base64-encoded serial,
' subscribes for callbacks and sends station status. It also moves observations and pallet-bundle
' records from two in-memory queues to the server, parking them in a TagObservationStore while
' there is no connection. Each public request method opens a short-lived proxy on the shared
' InstanceContext, sends the current token, signs in again once on NotAuthorized, and calls
' Disconnect on any exception. Disconnect clears the proxy and token and sets m_ReconnectEvent;
' this is how a failure on any thread reaches the worker and makes it build a fresh proxy.
Option Strict On
Imports System.IO
Imports System.ServiceModel
Imports RenleTro.Threading
Imports RenleTro.Logger

Public Class CoreClientControl
	Inherits ThreadManager


#Region "CONSTANTS"
	''' <summary>
	''' Used only by LogObservation as its Enqueue timeout; LogInitialization and LogPalletBndlAssoc
	''' call Enqueue without one.
	''' </summary>
	Private Const ENQUEUE_TIMEOUT_MSECS As Integer = 1000
	''' <summary>
	''' Idle wait once a pass finds the station connected; when WaitAny times out while connected,
	''' status is resent, so status goes out roughly every 8 s of quiet.
	''' </summary>
	Private Const CONNECTED_WAIT_MSECS As Integer = 8000
	''' <summary>
	''' 5000 ms serves twice: as the idle wait before the first connected pass, and as the sign-in
	''' retry delay after a lost connection, DatabaseError or ServerFault.
	''' </summary>
	Private Const RETRY_WAIT_MSECS As Integer = 5000
	''' <summary>
	''' 60000 ms = 60 s before retrying a sign-in that the server answered with NotAuthorized.
	''' </summary>
	Private Const NOT_AUTHORIZED_RETRY_MSECS As Integer = 60000
	''' <summary>
	''' 60000 * 24 = 1,440,000 ms, the retry delay after InvalidActivationKey.
	''' </summary>
	Private Const INVALID_KEY_RETRY_MSECS As Integer = 60000 * 24
#End Region 'CONSTANTS

#Region " Class Memebers "

	''' <summary>
	''' Set to 1 at thread start, to 5000 after a lost connection and to the reply's retry interval
	''' after a refused sign-in.
	''' </summary>
	Private m_RetryMsecs As Integer
	''' <summary>
	''' Endpoint name handed to every CoreClient constructor, both for m_Client and for the per-call
	''' proxies; Restart replaces it.
	''' </summary>
	Private m_EndPointName As String
	''' <summary>
	''' Long-lived proxy used for sign-in, Subscribe, station status and log-off. Disconnect sets it
	''' to Nothing, and the worker's Step 2 builds the next one.
	''' </summary>
	Private m_Client As CoreClient
	''' <summary>
	''' Base64 form of the serial produced by EncodeSerialNumber and sent by Authenticate; Nothing
	''' if encoding failed.
	''' </summary>
	Private m_SerialKey As String
	''' <summary>
	''' Latest sign-in result. It is never Nothing after construction; IsConnected, IsAuthenticated
	''' and the retry-delay choice in ThreadMain all read it.
	''' </summary>
	Private m_AuthResponse As CoreAuthResponse
	''' <summary>
	''' Held by Authenticate for the whole sign-in call and by IsAuthenticated, so a request thread
	''' checking sign-in waits until an in-flight sign-in on another thread finishes.
	''' </summary>
	Private ReadOnly m_AuthLock As New Object
	''' <summary>
	''' Token passed to every service call; replaced on each sign-in and cleared by Disconnect.
	''' </summary>
	Private m_AuthToken As String
	Private m_Antennas As String
	''' <summary>
	''' Written only through SetLastError, that is by Authenticate, SendObservation and
	''' SendPalletBundles; the public request methods do not update it.
	''' </summary>
	Private m_LastErrorCode As ErrorCode
	Private m_LastErrorMessage As String
	Private m_StartTime As Date
	Private m_LastStatusTime As Date
	Private m_StationStatus As StationStatus
	''' <summary>
	''' Set by Restart and at the end of every Disconnect; the worker resets it after tearing down
	''' and rebuilding m_Client.
	''' </summary>
	Private m_ReconnectEvent As System.Threading.ManualResetEvent
	Private m_WakeEvent As System.Threading.ManualResetEvent
	''' <summary>
	''' Set by SetStationStatus and after a successful sign-in plus Subscribe; the next connected
	''' pass resets it and pushes the status.
	''' </summary>
	Private m_StatusChangedEvent As System.Threading.ManualResetEvent
	''' <summary>
	''' Receives queued observations and pallet records while there is no connection; once
	''' connected, the worker sends from it before sending anything still queued.
	''' </summary>
	Private m_Store As TagObservationStore
	''' <summary>
	''' Filled by LogObservation and LogInitialization on caller threads and emptied only by the
	''' worker.
	''' </summary>
	Private m_ObservationQueue As Utility.BlockingQueue(Of Observation)
	Private m_PalletQueue As Utility.BlockingQueue(Of Pallet_Bundles)
	Private m_StationName As String
	''' <summary>
	''' One InstanceContext wrapping a CoreCallbackHandler, shared by m_Client and every per-call
	''' proxy, so callbacks from any of them reach the same handler object.
	''' </summary>
	Private m_InstanceContext As InstanceContext
#End Region 'Class Members

#Region "Events"

	Public Delegate Sub ConnectionStatusChangedDelegate(ByVal sender As Object, ByVal IsConnected As Boolean)

	Public Delegate Sub AuthenticationChangedDelegate(ByVal sender As Object, ByVal AuthRsp As CoreAuthResponse)

	''' <summary>
	''' Raised on the worker thread: False on a forced reconnect or when a signed-in connection
	''' drops, True only after both sign-in and Subscribe succeed. Handlers run synchronously and
	''' hold up the loop.
	''' </summary>
	Public Event ConnectionStatusChanged As ConnectionStatusChangedDelegate

	''' <summary>
	''' Raised on the worker thread after each sign-in attempt the worker makes, successful or not;
	''' sign-ins that request methods trigger after NotAuthorized do not raise it.
	''' </summary>
	Public Event AuthenticationChanged As AuthenticationChangedDelegate

#End Region 'Events

	''' <summary>
	''' Builds the proxy and supporting objects but makes no network call; the first sign-in happens
	''' on the worker thread in ThreadMain.
	''' </summary>
	Public Sub New(
	ByVal EndPointName As String,
	ByVal SerialNumber As String)
		m_EndPointName = EndPointName
		m_SerialKey = EncodeSerialNumber(SerialNumber)
		m_InstanceContext = New InstanceContext(New CoreCallbackHandler)
		m_ReconnectEvent = New System.Threading.ManualResetEvent(False)
		m_WakeEvent = New System.Threading.ManualResetEvent(False)
		m_StatusChangedEvent = New System.Threading.ManualResetEvent(False)
		m_ObservationQueue = New Utility.BlockingQueue(Of Observation)(1000)
		m_PalletQueue = New Utility.BlockingQueue(Of Pallet_Bundles)(1000)
		m_Store = New TagObservationStore
		m_StationStatus = New StationStatus
		' Placeholder so that m_AuthResponse is never Nothing: IsConnected reads it before any
		' sign-in, and Authenticate's catch writes to its ErrCode.
		m_AuthResponse = New CoreAuthResponse(ErrorCode.NoResponse, Nothing)
		m_Client = New CoreClient(m_InstanceContext, m_EndPointName)
	End Sub

	''' <summary>
	''' Returns the serial as Base64 of its UTF-8 bytes; for example "AB" becomes "QUI=". If
	''' GetBytes throws, as it does for a Nothing serial, the error is logged with the serial masked
	''' and Nothing is returned.
	''' </summary>
	Private Function EncodeSerialNumber(
	ByVal s As String) As String

		Dim out As String = Nothing
		Try
			out = Convert.ToBase64String(System.Text.Encoding.UTF8.GetBytes(s))
			Dim din() As Byte = Convert.FromBase64String(Localization.Catalog.GetString(386))
			System.Text.Encoding.UTF8.GetString(din)
		Catch ex As Exception
			AppLogger.LogMsg(LogLevel.ERR, Localization.Catalog.GetString(446), "********", ex.Message)
		End Try

		Return out
	End Function

	''' <summary>
	''' Builds CommonApplicationData\CompanyName\ProductName from assembly info once and caches it
	''' in a Static local. Trim strips invalid path characters only from the ends of each name, not
	''' from the middle.
	''' </summary>
	Public Shared Function GetCommonAppDataPath() As String
		Static out As String = Nothing

		If (out Is Nothing) Then
			out = Environment.GetFolderPath(Environment.SpecialFolder.CommonApplicationData)
			out = Path.Combine(out, My.Application.Info.CompanyName.Trim(Path.GetInvalidPathChars))
			out = Path.Combine(out, My.Application.Info.ProductName.Trim(Path.GetInvalidPathChars))
		End If

		Return out
	End Function

	''' <summary>
	''' Stores the new endpoint and key, then signals the worker. On its next pass the worker's Step
	''' 2 disconnects the old proxy, builds one for the new endpoint, and signs in with the new key
	''' once the retry timer allows.
	''' </summary>
	Public Sub Restart(
	ByVal EndPointName As String,
	ByVal SerialNumber As String)
		m_EndPointName = EndPointName
		m_SerialKey = EncodeSerialNumber(SerialNumber)
		m_ReconnectEvent.Set()
	End Sub

#Region "PROPERTIES"

	'''----------------------------------------------------------------------------
	''' Property. IsConnected.
	'''----------------------------------------------------------------------------
	Public ReadOnly Property IsConnected() As Boolean
		Get
			' True needs all three: a proxy exists, its channel is Opened, and the last sign-in
			' was not an error. After Disconnect the proxy is Nothing, so this turns False even
			' though m_AuthResponse keeps its last value.
			Return (((Me.m_Client IsNot Nothing) AndAlso
			(Me.m_Client.State = ServiceModel.CommunicationState.Opened)) AndAlso
			((Me.m_AuthResponse IsNot Nothing) AndAlso
			(Not Me.m_AuthResponse.IsError)))
		End Get
	End Property

	'''----------------------------------------------------------------------------
	''' Property. UpTime
	'''----------------------------------------------------------------------------
	Public ReadOnly Property UpTime() As TimeSpan
		Get
			' Measured from the start of ThreadMain; before the worker runs, m_StartTime is the
			' default Date, so the span is very large.
			Return DateTime.Now - m_StartTime
		End Get
	End Property

	'''----------------------------------------------------------------------------
	''' Property. LastErrorCode
	''' 
	'''----------------------------------------------------------------------------
	Public ReadOnly Property LastErrorCode() As ErrorCode
		Get
			Return m_LastErrorCode
		End Get
	End Property

	'''----------------------------------------------------------------------------
	''' Property. LastErrorMessage
	''' 
	'''----------------------------------------------------------------------------
	Public ReadOnly Property LastErrorMessage() As String
		Get
			Return m_LastErrorMessage
		End Get
	End Property

#End Region 'PROPERTIES

	Public Overrides ReadOnly Property Name As String
		Get
			Return Localization.Catalog.GetString(574)
		End Get
	End Property
#Region "SYNC FUNCTIONS"

	''' <summary>
	''' Each call builds its own proxy on the shared instance context and closes it after a
	''' normal call. If the server reports NotAuthorized, it signs in again once and retries once.
	''' Any exception aborts the proxy and tears down the shared connection. A missing reply becomes ServerFault. Returns True
	''' only for a non-error reply.
	''' </summary>
	Public Function GetAntennaMaster(
	ByVal AntID As Integer,
	ByRef Reply As AntennaMaster) As Boolean

		' Each call gets its own proxy instead of using the worker's m_Client; it shares
		' m_InstanceContext so that callbacks go to the same handler.
		Dim svc As CoreClient = New CoreClient(m_InstanceContext, m_EndPointName)
		Reply = Nothing

		Try
			If (IsAuthenticated) Then
				Reply = svc.GetAntennaMaster(m_AuthToken, AntID)
				' If the service returns Nothing, reading ErrCode throws, and the catch turns that
				' into the ServerFault reply after aborting.
				If (Reply.ErrCode = ErrorCode.NotAuthorized) Then
					' Authenticate signs in on m_Client and refreshes m_AuthToken, so the retry on
					' the same svc carries the new token; a second NotAuthorized is returned as it
					' is.
					If (Authenticate()) Then
						Reply = svc.GetAntennaMaster(m_AuthToken, AntID)
					End If
				End If
				svc.Close()
			Else
				Reply = New AntennaMaster(Core.ErrorCode.NotAuthorized, Localization.Catalog.GetString(610))
			End If

		Catch ex As Exception
			' Abort rather than Close because a proxy that threw may be faulted. Disconnect also
			' drops the worker's m_Client and sets m_ReconnectEvent, so one failed request makes
			' the worker reconnect.
			svc.Abort()
			Disconnect()
		End Try

		' Reached when the call threw before any reply arrived; if only Close failed, Reply keeps
		' the real reply.
		If (Reply Is Nothing) Then
			Reply = New AntennaMaster(ErrorCode.ServerFault, Localization.Catalog.GetString(706))
		End If

		Return (Not Reply.IsError)
	End Function

	''' <summary>
	''' Hands the observation to the worker rather than sending it. When IsFull it logs the queue
	''' length and returns False without waiting; the item queued is what Obs.Clone returns.
	''' </summary>
	Public Function LogObservation(ByVal Obs As Observation) As Boolean
		Dim retOk As Boolean
		If (m_ObservationQueue.IsFull = False) Then
			m_ObservationQueue.Enqueue(Obs.Clone, CoreClientControl.ENQUEUE_TIMEOUT_MSECS)
			retOk = True
		Else
			AppLogger.LogMsgUncond(LogLevel.DBG, Localization.Catalog.GetString(764) & m_ObservationQueue.Count.ToString)
			retOk = False
		End If
		Return retOk
	End Function

	''' <summary>
	''' Unlike the other Log methods, this sends at once through SendObservation, so the caller gets
	''' the server's reply and LastErrorCode is updated.
	''' </summary>
	Public Function LogDeactivate(ByVal obs As Observation, ByRef reply As CoreResponse) As Boolean
		Return SendObservation(obs, reply)
	End Function

	''' <summary>
	''' Queues like LogObservation but with no Enqueue timeout; any exception from Clone or Enqueue
	''' is logged and reported as False.
	''' </summary>
	Public Function LogInitialization(ByVal Init As Observation, ByRef reply As CoreResponse) As Boolean

		Dim retOk As Boolean = False
		Try
			If (m_ObservationQueue.IsFull = False) Then
				m_ObservationQueue.Enqueue(Init.Clone)
				retOk = True
			Else
				AppLogger.LogMsgUncond(LogLevel.DBG, Localization.Catalog.GetString(884) & m_ObservationQueue.Count.ToString)
				retOk = False
			End If

		Catch ex As Exception
			AppLogger.LogMsgUncond(LogLevel.DBG, Localization.Catalog.GetString(1010) & ex.ToString())
			retOk = False
		End Try

		Return retOk
	End Function

	''' <summary>
	''' Queues a pallet-bundle record for the worker; returns False, with the queue length logged,
	''' when the pallet queue reports full.
	''' </summary>
	Public Function LogPalletBndlAssoc(ByVal PalletBndlAssoc As Pallet_Bundles) As Boolean

		Dim retOk As Boolean

		If (m_PalletQueue.IsFull = False) Then
			AppLogger.LogMsg(LogLevel.DBG, Localization.Catalog.GetString(1110))
			m_PalletQueue.Enqueue(PalletBndlAssoc.Clone)
			retOk = True
		Else
			AppLogger.LogMsgUncond(LogLevel.DBG, Localization.Catalog.GetString(1274) & m_PalletQueue.Count.ToString)
			retOk = False
		End If

		Return retOk
	End Function

	''' <summary>
	''' Same per-call proxy, single re-sign-in and abort-and-Disconnect handling as
	''' GetAntennaMaster, calling svc.Bundles_UpdatePallets. Unlike the worker's SendPalletBundles,
	''' it leaves LastErrorCode untouched.
	''' </summary>
	Public Function Bundles_UpdatePallets(ByVal PalletBundles As Pallet_Bundles, ByRef reply As CoreResponse) As Boolean

		Dim svc As CoreClient = New CoreClient(m_InstanceContext, m_EndPointName)
		reply = Nothing

		Try
			If (IsAuthenticated()) Then
				reply = svc.Bundles_UpdatePallets(m_AuthToken, PalletBundles)
				If (reply.ErrCode = ErrorCode.NotAuthorized) Then
					If (Authenticate()) Then
						reply = svc.Bundles_UpdatePallets(m_AuthToken, PalletBundles)
					End If
				End If
				svc.Close()
			Else
				reply = New CoreResponse(Core.ErrorCode.NotAuthorized, Localization.Catalog.GetString(610))
			End If

		Catch ex As Exception
			svc.Abort()
			Disconnect()
		End Try

		If (reply Is Nothing) Then
			reply = New CoreResponse(ErrorCode.ServerFault, Localization.Catalog.GetString(706))
		End If
		Return (Not reply.IsError)
	End Function

	''' <summary>
	''' Same handling for svc.Bundles_Delete; returns False for any error reply, including the
	''' NotAuthorized placeholder built when not signed in.
	''' </summary>
	Public Function Bundles_Delete(ByVal RecordId As ULong, ByRef reply As CoreResponse) As Boolean

		Dim svc As CoreClient = New CoreClient(m_InstanceContext, m_EndPointName)
		reply = Nothing

		Try
			If (IsAuthenticated()) Then
				reply = svc.Bundles_Delete(m_AuthToken, RecordId)
				If (reply.ErrCode = ErrorCode.NotAuthorized) Then
					If (Authenticate()) Then
						reply = svc.Bundles_Delete(m_AuthToken, RecordId)
					End If
				End If
				svc.Close()
			Else
				reply = New CoreResponse(Core.ErrorCode.NotAuthorized, Localization.Catalog.GetString(610))
			End If

		Catch ex As Exception
			svc.Abort()
			Disconnect()
		End Try

		If (reply Is Nothing) Then
			reply = New CoreResponse(ErrorCode.ServerFault, Localization.Catalog.GetString(706))
		End If
		Return (Not reply.IsError)
	End Function

	''' <summary>
	''' Looks up bundles by a Long key. On return reply is never Nothing: it holds the server's
	''' answer, the NotAuthorized placeholder or a ServerFault reply.
	''' </summary>
	Public Function Bundles_GetByByRecordId(ByVal BundleKey As Long, ByRef reply As CoreBundleResponse) As Boolean
		Dim svc As CoreClient = New CoreClient(m_InstanceContext, m_EndPointName)
		reply = Nothing
		Try
			If (IsAuthenticated()) Then
				reply = svc.Bundles_GetByByRecordId(m_AuthToken, BundleKey)
				If (reply.ErrCode = ErrorCode.NotAuthorized) Then
					If (Authenticate()) Then
						reply = svc.Bundles_GetByByRecordId(m_AuthToken, BundleKey)
					End If
				End If

				svc.Close()
			Else
				reply = New CoreBundleResponse(Core.ErrorCode.NotAuthorized, Localization.Catalog.GetString(610))
			End If

		Catch ex As Exception
			svc.Abort()
			Disconnect()
		End Try

		If (reply Is Nothing) Then
			reply = New CoreBundleResponse(ErrorCode.ServerFault, Localization.Catalog.GetString(706))
		End If

		Return (Not reply.IsError)
	End Function

	''' <summary>
	''' Passes both dates unchanged to svc.Bundles_GetByCreation; no check that StartDte comes
	''' before EndDte is made here.
	''' </summary>
	Public Function Bundles_GetByCreation(ByVal StartDte As Date, ByVal EndDte As Date, ByRef reply As CoreBundleResponse) As Boolean
		Dim svc As CoreClient = New CoreClient(m_InstanceContext, m_EndPointName)
		reply = Nothing
		Try
			If (IsAuthenticated()) Then
				reply = svc.Bundles_GetByCreation(m_AuthToken, StartDte, EndDte)
				If (reply.ErrCode = ErrorCode.NotAuthorized) Then
					If (Authenticate()) Then
						reply = svc.Bundles_GetByCreation(m_AuthToken, StartDte, EndDte)
					End If
				End If
				svc.Close()
			Else
				reply = New CoreBundleResponse(Core.ErrorCode.NotAuthorized, Localization.Catalog.GetString(610))
			End If

		Catch ex As Exception
			svc.Abort()
			Disconnect()
		End Try

		If (reply Is Nothing) Then
			reply = New CoreBundleResponse(ErrorCode.ServerFault, Localization.Catalog.GetString(706))
		End If

		Return (Not reply.IsError)
	End Function

	''' <summary>
	''' PalletEPC goes to svc.Bundles_GetByByPalletEPC exactly as given; a Nothing or empty string
	''' is not rejected locally.
	''' </summary>
	Public Function Bundles_GetByByPalletEPC(ByVal PalletEPC As String, ByRef reply As CoreBundleResponse) As Boolean
		Dim svc As CoreClient = New CoreClient(m_InstanceContext, m_EndPointName)
		reply = Nothing
		Try
			If (IsAuthenticated()) Then
				reply = svc.Bundles_GetByByPalletEPC(m_AuthToken, PalletEPC)
				If (reply.ErrCode = ErrorCode.NotAuthorized) Then
					If (Authenticate()) Then
						reply = svc.Bundles_GetByByPalletEPC(m_AuthToken, PalletEPC)
					End If
				End If
				svc.Close()
			Else
				reply = New CoreBundleResponse(Core.ErrorCode.NotAuthorized, Localization.Catalog.GetString(610))
			End If

		Catch ex As Exception
			svc.Abort()
			Disconnect()
		End Try

		If (reply Is Nothing) Then
			reply = New CoreBundleResponse(ErrorCode.ServerFault, Localization.Catalog.GetString(706))
		End If

		Return (Not reply.IsError)
	End Function

	''' <summary>
	''' The public name is Pallets_Bundles_Update, but the service operation called is
	''' Pallet_Bundles_Update.
	''' </summary>
	Public Function Pallets_Bundles_Update(ByVal PalletBundles As Pallet_Bundles, ByRef reply As CoreResponse) As Boolean

		Dim svc As CoreClient = New CoreClient(m_InstanceContext, m_EndPointName)
		reply = Nothing

		Try
			If (IsAuthenticated()) Then
				reply = svc.Pallet_Bundles_Update(m_AuthToken, PalletBundles)
				If (reply.ErrCode = ErrorCode.NotAuthorized) Then
					If (Authenticate()) Then
						reply = svc.Pallet_Bundles_Update(m_AuthToken, PalletBundles)
					End If
				End If
				svc.Close()
			Else
				reply = New CoreResponse(Core.ErrorCode.NotAuthorized, Localization.Catalog.GetString(610))
			End If

		Catch ex As Exception
			svc.Abort()
			Disconnect()
		End Try

		If (reply Is Nothing) Then
			reply = New CoreResponse(ErrorCode.ServerFault, Localization.Catalog.GetString(706))
		End If

		Return (Not reply.IsError)
	End Function

	''' <summary>
	''' Any exception aborts this proxy and disconnects the worker's m_Client, including one from
	''' Close after a good reply; in that case reply stays the good one and True is returned.
	''' </summary>
	Public Function Pallets_GetByRecordId(ByVal PalletKey As Long, ByRef reply As CorePalletResponse) As Boolean
		Dim svc As CoreClient = New CoreClient(m_InstanceContext, m_EndPointName)
		reply = Nothing
		Try
			If (IsAuthenticated()) Then
				reply = svc.Pallets_GetByRecordId(m_AuthToken, PalletKey)
				If (reply.ErrCode = ErrorCode.NotAuthorized) Then
					If (Authenticate()) Then
						reply = svc.Pallets_GetByRecordId(m_AuthToken, PalletKey)
					End If
				End If

				svc.Close()
			Else
				reply = New CorePalletResponse(Core.ErrorCode.NotAuthorized, Localization.Catalog.GetString(610))
			End If

		Catch ex As Exception
			svc.Abort()
			Disconnect()
		End Try

		If (reply Is Nothing) Then
			reply = New CorePalletResponse(ErrorCode.ServerFault, Localization.Catalog.GetString(706))
		End If

		Return (Not reply.IsError)
	End Function

	''' <summary>
	''' When not signed in, no call is made and the placeholder reply carries
	''' ErrorCode.NotAuthorized.
	''' </summary>
	Public Function Pallets_GetByEPC(ByVal EPC As String, ByRef reply As CorePalletResponse) As Boolean
		Dim svc As CoreClient = New CoreClient(m_InstanceContext, m_EndPointName)
		reply = Nothing
		Try
			If (IsAuthenticated()) Then
				reply = svc.Pallets_GetByEPC(m_AuthToken, EPC)
				If (reply.ErrCode = ErrorCode.NotAuthorized) Then
					If (Authenticate()) Then
						reply = svc.Pallets_GetByEPC(m_AuthToken, EPC)
					End If
				End If

				svc.Close()
			Else
				reply = New CorePalletResponse(Core.ErrorCode.NotAuthorized, Localization.Catalog.GetString(610))
			End If

		Catch ex As Exception
			svc.Abort()
			Disconnect()
		End Try

		If (reply Is Nothing) Then
			reply = New CorePalletResponse(ErrorCode.ServerFault, Localization.Catalog.GetString(706))
		End If

		Return (Not reply.IsError)
	End Function

	''' <summary>
	''' The NotAuthorized path sends the same Product a second time on the same proxy, so the server
	''' sees two insert calls when the first was refused.
	''' </summary>
	Public Function Product_Insert(ByVal Prod As Product, ByRef reply As CoreResponse) As Boolean
		Dim svc As CoreClient = New CoreClient(m_InstanceContext, m_EndPointName)
		reply = Nothing
		Try
			If (IsAuthenticated()) Then
				reply = svc.Product_Insert(m_AuthToken, Prod)
				If (reply.ErrCode = ErrorCode.NotAuthorized) Then
					If (Authenticate()) Then
						reply = svc.Product_Insert(m_AuthToken, Prod)
					End If
				End If

				svc.Close()
			Else
				reply = New CoreResponse(Core.ErrorCode.NotAuthorized, Localization.Catalog.GetString(610))
			End If

		Catch ex As Exception
			svc.Abort()
			Disconnect()
		End Try

		If (reply Is Nothing) Then
			reply = New CoreResponse(ErrorCode.ServerFault, Localization.Catalog.GetString(706))
		End If

		Return (Not reply.IsError)
	End Function

	''' <summary>
	''' Mirrors Product_Insert but calls svc.Product_Update, including the second send after a
	''' refused first call.
	''' </summary>
	Public Function Product_Update(ByVal Prod As Product, ByRef reply As CoreResponse) As Boolean
		Dim svc As CoreClient = New CoreClient(m_InstanceContext, m_EndPointName)
		reply = Nothing
		Try
			If (IsAuthenticated()) Then
				reply = svc.Product_Update(m_AuthToken, Prod)
				If (reply.ErrCode = ErrorCode.NotAuthorized) Then
					If (Authenticate()) Then
						reply = svc.Product_Update(m_AuthToken, Prod)
					End If
				End If

				svc.Close()
			Else
				reply = New CoreResponse(Core.ErrorCode.NotAuthorized, Localization.Catalog.GetString(610))
			End If

		Catch ex As Exception
			svc.Abort()
			Disconnect()
		End Try

		If (reply Is Nothing) Then
			reply = New CoreResponse(ErrorCode.ServerFault, Localization.Catalog.GetString(706))
		End If

		Return (Not reply.IsError)
	End Function

	''' <summary>
	''' The public name ends in RecordID; the operation called is Products_GetByRecordId, with an
	''' Integer id.
	''' </summary>
	Public Function Product_GetByRecordID(ByVal RecordId As Integer, ByRef reply As CoreProductResponse) As Boolean
		Dim svc As CoreClient = New CoreClient(m_InstanceContext, m_EndPointName)
		reply = Nothing
		Try
			If (IsAuthenticated()) Then
				reply = svc.Products_GetByRecordId(m_AuthToken, RecordId)
				If (reply.ErrCode = ErrorCode.NotAuthorized) Then
					If (Authenticate()) Then
						reply = svc.Products_GetByRecordId(m_AuthToken, RecordId)
					End If
				End If

				svc.Close()
			Else
				reply = New CoreProductResponse(Core.ErrorCode.NotAuthorized, Localization.Catalog.GetString(610))
			End If

		Catch ex As Exception
			svc.Abort()
			Disconnect()
		End Try

		If (reply Is Nothing) Then
			reply = New CoreProductResponse(ErrorCode.ServerFault, Localization.Catalog.GetString(706))
		End If

		Return (Not reply.IsError)
	End Function

	''' <summary>
	''' Sends the SKU string as given to svc.Products_GetBySKU.
	''' </summary>
	Public Function Product_GetBySKU(ByVal SKU As String, ByRef reply As CoreProductResponse) As Boolean
		Dim svc As CoreClient = New CoreClient(m_InstanceContext, m_EndPointName)
		reply = Nothing
		Try
			If (IsAuthenticated()) Then
				reply = svc.Products_GetBySKU(m_AuthToken, SKU)
				If (reply.ErrCode = ErrorCode.NotAuthorized) Then
					If (Authenticate()) Then
						reply = svc.Products_GetBySKU(m_AuthToken, SKU)
					End If
				End If

				svc.Close()
			Else
				reply = New CoreProductResponse(Core.ErrorCode.NotAuthorized, Localization.Catalog.GetString(610))
			End If

		Catch ex As Exception
			svc.Abort()
			Disconnect()
		End Try

		If (reply Is Nothing) Then
			reply = New CoreProductResponse(ErrorCode.ServerFault, Localization.Catalog.GetString(706))
		End If

		Return (Not reply.IsError)
	End Function

	''' <summary>
	''' Products_GetALL takes only the token, and the whole result comes back in one
	''' CoreProductResponse.
	''' </summary>
	Public Function Product_GetAll(ByRef reply As CoreProductResponse) As Boolean
		Dim svc As CoreClient = New CoreClient(m_InstanceContext, m_EndPointName)
		reply = Nothing
		Try
			If (IsAuthenticated()) Then
				reply = svc.Products_GetALL(m_AuthToken)
				If (reply.ErrCode = ErrorCode.NotAuthorized) Then
					If (Authenticate()) Then
						reply = svc.Products_GetALL(m_AuthToken)
					End If
				End If

				svc.Close()
			Else
				reply = New CoreProductResponse(Core.ErrorCode.NotAuthorized, Localization.Catalog.GetString(610))
			End If

		Catch ex As Exception
			svc.Abort()
			Disconnect()
		End Try

		If (reply Is Nothing) Then
			reply = New CoreProductResponse(ErrorCode.ServerFault, Localization.Catalog.GetString(706))
		End If

		Return (Not reply.IsError)
	End Function

	''' <summary>
	''' TableMaster_Insert follows the same proxy, retry and fallback pattern; a refused first call
	''' leads to a second insert call after sign-in.
	''' </summary>
	Public Function TableMaster_Insert(ByVal TblMstr As TableMaster, ByRef reply As CoreResponse) As Boolean
		Dim svc As CoreClient = New CoreClient(m_InstanceContext, m_EndPointName)
		reply = Nothing
		Try
			If (IsAuthenticated()) Then
				reply = svc.TableMaster_Insert(m_AuthToken, TblMstr)
				If (reply.ErrCode = ErrorCode.NotAuthorized) Then
					If (Authenticate()) Then
						reply = svc.TableMaster_Insert(m_AuthToken, TblMstr)
					End If
				End If

				svc.Close()
			Else
				reply = New CoreResponse(Core.ErrorCode.NotAuthorized, Localization.Catalog.GetString(610))
			End If

		Catch ex As Exception
			svc.Abort()
			Disconnect()
		End Try

		If (reply Is Nothing) Then
			reply = New CoreResponse(ErrorCode.ServerFault, Localization.Catalog.GetString(706))
		End If

		Return (Not reply.IsError)
	End Function

	''' <summary>
	''' Same pattern for svc.TableMaster_Update.
	''' </summary>
	Public Function TableMaster_Update(ByVal TblMstr As TableMaster, ByRef reply As CoreResponse) As Boolean
		Dim svc As CoreClient = New CoreClient(m_InstanceContext, m_EndPointName)
		reply = Nothing
		Try
			If (IsAuthenticated()) Then
				reply = svc.TableMaster_Update(m_AuthToken, TblMstr)
				If (reply.ErrCode = ErrorCode.NotAuthorized) Then
					If (Authenticate()) Then
						reply = svc.TableMaster_Update(m_AuthToken, TblMstr)
					End If
				End If

				svc.Close()
			Else
				reply = New CoreResponse(Core.ErrorCode.NotAuthorized, Localization.Catalog.GetString(610))
			End If

		Catch ex As Exception
			svc.Abort()
			Disconnect()
		End Try

		If (reply Is Nothing) Then
			reply = New CoreResponse(ErrorCode.ServerFault, Localization.Catalog.GetString(706))
		End If

		Return (Not reply.IsError)
	End Function

	''' <summary>
	''' Integer record id lookup through svc.TableMaster_GetByRecordId.
	''' </summary>
	Public Function TableMaster_GetByRecordId(ByVal RecordId As Integer, ByRef reply As CoreTableMasterResponse) As Boolean
		Dim svc As CoreClient = New CoreClient(m_InstanceContext, m_EndPointName)
		reply = Nothing
		Try
			If (IsAuthenticated()) Then
				reply = svc.TableMaster_GetByRecordId(m_AuthToken, RecordId)
				If (reply.ErrCode = ErrorCode.NotAuthorized) Then
					If (Authenticate()) Then
						reply = svc.TableMaster_GetByRecordId(m_AuthToken, RecordId)
					End If
				End If

				svc.Close()
			Else
				reply = New CoreTableMasterResponse(Core.ErrorCode.NotAuthorized, Localization.Catalog.GetString(610))
			End If

		Catch ex As Exception
			svc.Abort()
			Disconnect()
		End Try

		If (reply Is Nothing) Then
			reply = New CoreTableMasterResponse(ErrorCode.ServerFault, Localization.Catalog.GetString(706))
		End If

		Return (Not reply.IsError)
	End Function

	Public Function TableMaster_GetByTableName(ByVal TableName As String, ByRef reply As CoreTableMasterResponse) As Boolean
		Dim svc As CoreClient = New CoreClient(m_InstanceContext, m_EndPointName)
		reply = Nothing

		Try
			If (IsAuthenticated()) Then
				AppLogger.LogMsg(LogLevel.DBG, Localization.Catalog.GetString(1422))
				reply = svc.TableMaster_GetByTableName(m_AuthToken, TableName)
				' This log reads reply.ErrMsg before the NotAuthorized check, so a Nothing reply
				' fails here and ends in the ServerFault reply after abort and Disconnect.
				AppLogger.LogMsg(LogLevel.DBG, Localization.Catalog.GetString(1526), reply.ErrMsg)
				If (reply.ErrCode = ErrorCode.NotAuthorized) Then
					If (Authenticate()) Then
						reply = svc.TableMaster_GetByTableName(m_AuthToken, TableName)
					End If
				End If

				svc.Close()
			Else
				reply = New CoreTableMasterResponse(Core.ErrorCode.NotAuthorized, Localization.Catalog.GetString(610))
			End If

		Catch ex As Exception
			svc.Abort()
			Disconnect()
		End Try

		If (reply Is Nothing) Then
			reply = New CoreTableMasterResponse(ErrorCode.ServerFault, Localization.Catalog.GetString(706))
		End If

		Return (Not reply.IsError)
	End Function

	''' <summary>
	''' Token-only call returning every table-master entry in one response.
	''' </summary>
	Public Function TableMaster_GetAll(ByRef reply As CoreTableMasterResponse) As Boolean
		Dim svc As CoreClient = New CoreClient(m_InstanceContext, m_EndPointName)
		reply = Nothing
		Try
			If (IsAuthenticated()) Then
				reply = svc.TableMaster_GetAll(m_AuthToken)
				If (reply.ErrCode = ErrorCode.NotAuthorized) Then
					If (Authenticate()) Then
						reply = svc.TableMaster_GetAll(m_AuthToken)
					End If
				End If

				svc.Close()
			Else
				reply = New CoreTableMasterResponse(Core.ErrorCode.NotAuthorized, Localization.Catalog.GetString(610))
			End If

		Catch ex As Exception
			svc.Abort()
			Disconnect()
		End Try

		If (reply Is Nothing) Then
			reply = New CoreTableMasterResponse(ErrorCode.ServerFault, Localization.Catalog.GetString(706))
		End If

		Return (Not reply.IsError)
	End Function

	''' <summary>
	''' Integer record id lookup of observation-log entries.
	''' </summary>
	Public Function ObservationLog_GetByRecordId(ByVal RecordId As Integer, ByRef reply As CoreObservationLogResponse) As Boolean
		Dim svc As CoreClient = New CoreClient(m_InstanceContext, m_EndPointName)
		reply = Nothing
		Try
			If (IsAuthenticated()) Then
				reply = svc.ObservationLog_GetByRecordId(m_AuthToken, RecordId)
				If (reply.ErrCode = ErrorCode.NotAuthorized) Then
					If (Authenticate()) Then
						reply = svc.ObservationLog_GetByRecordId(m_AuthToken, RecordId)
					End If
				End If

				svc.Close()
			Else
				reply = New CoreObservationLogResponse(Core.ErrorCode.NotAuthorized, Localization.Catalog.GetString(610))
			End If

		Catch ex As Exception
			svc.Abort()
			Disconnect()
		End Try

		If (reply Is Nothing) Then
			reply = New CoreObservationLogResponse(ErrorCode.ServerFault, Localization.Catalog.GetString(706))
		End If

		Return (Not reply.IsError)
	End Function

	''' <summary>
	''' The EPC string is passed as given; there is no local validation.
	''' </summary>
	Public Function ObservationLog_GetByRFIDEPC(ByVal RFIDEPC As String, ByRef reply As CoreObservationLogResponse) As Boolean
		Dim svc As CoreClient = New CoreClient(m_InstanceContext, m_EndPointName)
		reply = Nothing
		Try
			If (IsAuthenticated()) Then
				reply = svc.ObservationLog_GetByRFIDEPC(m_AuthToken, RFIDEPC)
				If (reply.ErrCode = ErrorCode.NotAuthorized) Then
					If (Authenticate()) Then
						reply = svc.ObservationLog_GetByRFIDEPC(m_AuthToken, RFIDEPC)
					End If
				End If

				svc.Close()
			Else
				reply = New CoreObservationLogResponse(Core.ErrorCode.NotAuthorized, Localization.Catalog.GetString(610))
			End If

		Catch ex As Exception
			svc.Abort()
			Disconnect()
		End Try

		If (reply Is Nothing) Then
			reply = New CoreObservationLogResponse(ErrorCode.ServerFault, Localization.Catalog.GetString(706))
		End If

		Return (Not reply.IsError)
	End Function

	''' <summary>
	''' Both dates are passed unchanged to the service, with no ordering check here.
	''' </summary>
	Public Function ObservationLog_GetByDate(ByVal BeginDte As Date, ByVal EndDte As Date, ByRef reply As CoreObservationLogResponse) As Boolean
		Dim svc As CoreClient = New CoreClient(m_InstanceContext, m_EndPointName)
		reply = Nothing
		Try
			If (IsAuthenticated()) Then
				reply = svc.ObservationLog_GetByDate(m_AuthToken, BeginDte, EndDte)
				If (reply.ErrCode = ErrorCode.NotAuthorized) Then
					If (Authenticate()) Then
						reply = svc.ObservationLog_GetByDate(m_AuthToken, BeginDte, EndDte)
					End If
				End If

				svc.Close()
			Else
				reply = New CoreObservationLogResponse(Core.ErrorCode.NotAuthorized, Localization.Catalog.GetString(610))
			End If

		Catch ex As Exception
			svc.Abort()
			Disconnect()
		End Try

		If (reply Is Nothing) Then
			reply = New CoreObservationLogResponse(ErrorCode.ServerFault, Localization.Catalog.GetString(706))
		End If

		Return (Not reply.IsError)
	End Function

	''' <summary>
	''' Calls svc.GetStationActivity with the station name and returns its RFIDTagReadInfoResponse.
	''' </summary>
	Public Function GetStationActivity_Top200(ByVal Station As String, ByRef Reply As RFIDTagReadInfoResponse) As Boolean
		Dim svc As CoreClient = New CoreClient(m_InstanceContext, m_EndPointName)
		Reply = Nothing
		Try

			If (IsAuthenticated()) Then
				Reply = svc.GetStationActivity(m_AuthToken, Station)
				If Reply.ErrCode = ErrorCode.NotAuthorized Then
					If (Authenticate()) Then
						Reply = svc.GetStationActivity(m_AuthToken, Station)
					End If
				End If
				svc.Close()
			Else
				Reply = New RFIDTagReadInfoResponse(Core.ErrorCode.NotAuthorized, Localization.Catalog.GetString(610))
			End If

		Catch ex As Exception
			svc.Abort()
			Disconnect()
		End Try

		If (Reply Is Nothing) Then
			Reply = New RFIDTagReadInfoResponse(ErrorCode.ServerFault, Localization.Catalog.GetString(706))
		End If

		Return (Not Reply.IsError)
	End Function

	''' <summary>
	''' Calls svc.NextRefResponse with only the token; the fallback replies are NextRefResponse
	''' objects.
	''' </summary>
	Public Function GetNextRef(ByRef reply As NextRefResponse) As Boolean
		Dim svc As CoreClient = New CoreClient(m_InstanceContext, m_EndPointName)
		reply = Nothing
		Try
			If (IsAuthenticated()) Then
				reply = svc.NextRefResponse(m_AuthToken)
				If (reply.ErrCode = ErrorCode.NotAuthorized) Then
					If (Authenticate()) Then
						reply = svc.NextRefResponse(m_AuthToken)
					End If
				End If

				svc.Close()
			Else
				reply = New NextRefResponse(ErrorCode.NotAuthorized, Localization.Catalog.GetString(610))
			End If

		Catch ex As Exception
			svc.Abort()
			Disconnect()
		End Try

		If (reply Is Nothing) Then
			reply = New NextRefResponse(ErrorCode.ServerFault, Localization.Catalog.GetString(706))
		End If
		Return (Not reply.IsError)
	End Function

	''' <summary>
	''' Updates the shared StationStatus and signals the worker, which sends it on its next
	''' connected pass; calls made while offline are delivered after sign-in. Each call overwrites
	''' the same object, so only the latest values are sent.
	''' </summary>
	Public Sub SetStationStatus(ByVal IsEnabled As Boolean, ByVal IsRunning As Boolean)
		Me.m_StationStatus.IsEnabled = IsEnabled
		Me.m_StationStatus.IsRunning = IsRunning
		m_StatusChangedEvent.Set()
	End Sub

#End Region 'SYNC FUNCTIONS

	''' <summary>
	''' Worker loop. Each pass either tries to sign in and moves one queued item of each kind into
	''' m_Store, or, when connected, pushes status and sends up to 8 stored items of each kind plus
	''' at most one queued item.
	''' </summary>
	Protected Overrides Sub ThreadMain()
		Me.m_StartTime = DateTime.Now
		Me.m_LastStatusTime = DateTime.Now.Subtract(New TimeSpan(0, 0, 10))

		' Opened before the loop because offline passes write into it.
		Me.m_Store.OpenStore()

		' WaitAny returns when any of these is signalled or after waitTime; only a timeout is
		' acted on below, and any other signal just starts the next pass sooner.
		Dim w As System.Threading.WaitHandle() = {Me.m_StatusChangedEvent, Me.m_ObservationQueue.WaitDequeue, Me.m_PalletQueue.WaitDequeue,
		Me.m_WakeEvent, Me.m_ReconnectEvent, MyBase.ShutdownEvent}

		Dim stopping As Boolean = False
		Dim bAuthenticated As Boolean = False
		' Idle wait between passes: 5000 ms until the first connected pass sets it to 8000, and
		' nothing sets it back.
		Dim waitTime As Integer = CoreClientControl.RETRY_WAIT_MSECS

		' Timed funcs - Connected to server
		Dim connectTmr As New Stopwatch

		' ----- WORKER LOOP -----
		m_RetryMsecs = 1

		' With m_RetryMsecs at 1, the first pass's elapsed time, at least the 10 ms shutdown wait,
		' already exceeds it, so sign-in is attempted at once.
		connectTmr.Start()
		Do

			Try
				' Step 1 - Check for shutdown
				If (MyBase.ShutdownEvent.WaitOne(10, False)) Then
					stopping = True
					Exit Do
				End If

				' Step 2 - Check for forced reconnect.	
				If Me.m_ReconnectEvent.WaitOne(0, False) Then
					' Dispose old connection...
					Disconnect()
					' Reset comes after Disconnect because Disconnect itself sets this event; in
					' the other order the proxy would be rebuilt on every pass.
					Me.m_ReconnectEvent.Reset()
					RaiseEvent ConnectionStatusChanged(Me, False)
					' Create new connection object. Reset failed connect timers.
					m_Client = New CoreClient(m_InstanceContext, m_EndPointName)
					' Restarts the retry timer so the new proxy waits the current m_RetryMsecs,
					' for example 5000 ms after a drop, before its sign-in attempt.
					connectTmr = Stopwatch.StartNew
				End If

				' Step 3 - Check connection to server
				If (IsConnected = False) Then
					AppLogger.LogMsg(LogLevel.DBG, Localization.Catalog.GetString(1640))
					' bAuthenticated tells a connection that was up and dropped from one never
					' made; only a drop resets the delay to 5000 ms and raises
					' ConnectionStatusChanged(False).
					If bAuthenticated Then
						' disconnected.
						bAuthenticated = False
						m_RetryMsecs = CoreClientControl.RETRY_WAIT_MSECS
						connectTmr = Stopwatch.StartNew
						RaiseEvent ConnectionStatusChanged(Me, False)
					End If

					' Example: after a drop m_RetryMsecs is 5000, so sign-in is retried once the
					' timer passes 5 s. Reset stops the timer at zero before the attempt, and
					' failure restarts it.
					If (connectTmr.ElapsedMilliseconds > m_RetryMsecs) Then
						AppLogger.LogMsg(LogLevel.DBG, Localization.Catalog.GetString(1732),
						m_RetryMsecs.ToString)
						connectTmr.Reset()

						If Not Authenticate() Then
							' retry timer expired or sever rejection.
							AppLogger.LogMsg(LogLevel.DBG, Localization.Catalog.GetString(1924), Me.m_AuthResponse.ErrMsg)
							connectTmr = Stopwatch.StartNew
							RaiseEvent AuthenticationChanged(Me, m_AuthResponse)
							If (m_AuthResponse.IsError) Then
								' InvalidStationNumber and any unlisted code, such as the
								' NoResponse that Authenticate sets when the call throws, leave
								' m_RetryMsecs unchanged.
								Select Case m_AuthResponse.ErrCode
									Case Core.ErrorCode.NotAuthorized
										' Try to reconnect again after 60 secs
										m_RetryMsecs = CoreClientControl.NOT_AUTHORIZED_RETRY_MSECS

									Case Core.ErrorCode.InvalidActivationKey
										' Retry every 24 minutes. Perhaps the key was changed.
										m_RetryMsecs = CoreClientControl.INVALID_KEY_RETRY_MSECS

									Case Core.ErrorCode.DatabaseError
										' Retry BD after 5 sec
										m_RetryMsecs = CoreClientControl.RETRY_WAIT_MSECS

									Case Core.ErrorCode.ServerFault
										' Retry at SD after 5 sec
										m_RetryMsecs = CoreClientControl.RETRY_WAIT_MSECS

									Case Core.ErrorCode.InvalidStationNumber
								End Select
								connectTmr = Stopwatch.StartNew
							End If
						Else
							AppLogger.LogMsg(LogLevel.DBG, Localization.Catalog.GetString(2134))
							RaiseEvent AuthenticationChanged(Me, m_AuthResponse)

							' Sign-in alone does not count as connected; bAuthenticated and the
							' True event wait for Subscribe. If Subscribe fails it has already
							' called Disconnect, so a later pass rebuilds the proxy.
							If Subscribe() Then
								bAuthenticated = True
								' Just logged on successfully
								Me.m_StatusChangedEvent.Set()
								RaiseEvent ConnectionStatusChanged(Me, True)

							Else
								connectTmr = Stopwatch.StartNew
							End If
						End If
					End If


					' drain the queues into the local store
					If Not m_PalletQueue.IsEmpty Then
						' Each offline pass moves at most one pallet record and one observation
						' from the size-limited queues into m_Store.
						m_Store.AddPallet_Bundles(m_PalletQueue.Dequeue)
					End If

					If (m_ObservationQueue.IsEmpty = False) Then
						AppLogger.LogMsg(LogLevel.DBG, Localization.Catalog.GetString(2296))
						m_Store.RecordObservation(m_ObservationQueue.Dequeue)
					End If

				Else
					AppLogger.LogMsg(LogLevel.DBG, Localization.Catalog.GetString(2476))

					' Connected and authenticated
					If m_StatusChangedEvent.WaitOne(0, False) Then
						' Reset before sending so that a SetStationStatus call made during the
						' send sets the event again and is not lost.
						m_StatusChangedEvent.Reset()
						Me.SendStationStatus()
					End If

					waitTime = CoreClientControl.CONNECTED_WAIT_MSECS

					AppLogger.LogMsg(LogLevel.DBG, Localization.Catalog.GetString(2576))

					'handle the pallet table
					If Not m_Store.NoPallets Then
						'At Least 1 pallet association is ready, send some to the server								
						For j As Integer = 0 To 7
							Dim uid As String = String.Empty
							Dim Obj As Pallet_Bundles = Nothing
							Dim r As CoreResponse = Nothing

							' A pallet leaves m_Store only after a non-error reply, so a failed
							' send keeps it for a later pass; the loop makes 8 attempts whether or
							' not TryGetPallet finds one.
							If m_Store.TryGetPallet(uid, Obj) Then
								SendPalletBundles(Obj, r)
								If (r IsNot Nothing AndAlso Not r.IsError) Then
									m_Store.RemovePallet(uid)
								End If
							End If
						Next
					End If

					' Queued records go straight to the server only once m_Store has no pallets,
					' so records parked while offline are sent before later arrivals. Peek, then
					' Dequeue on success, keeps a failed record at the head.
					If m_Store.NoPallets AndAlso (m_PalletQueue.IsEmpty = False) Then
						Dim r As CoreResponse = Nothing
						Dim PalletBundles As Pallet_Bundles = m_PalletQueue.Peek
						SendPalletBundles(PalletBundles, r)
						' r is never Nothing here, because SendPalletBundles substitutes a
						' ServerFault reply.
						AppLogger.LogMsg(LogLevel.DBG, Localization.Catalog.GetString(2746), r.IsError.ToString, r.ErrMsg)
						If (r IsNot Nothing AndAlso Not r.IsError) Then
							m_PalletQueue.Dequeue()
						End If
					End If

					'handle the obervation table
					If Not m_Store.NoTags Then
						'At Least 1 Observation is ready, send some to the server								
						For j As Integer = 0 To 7
							AppLogger.LogMsg(LogLevel.DBG, Localization.Catalog.GetString(2908))
							Dim id As Integer = 0
							Dim Obj As Observation = Nothing

							Dim r As CoreResponse = Nothing
							' An observation is removed from m_Store only after a non-error reply;
							' as with pallets, the loop makes 8 attempts per pass.
							If m_Store.GetNextInObs(id, Obj) Then
								SendObservation(Obj, r)
								'send to core server!
								If (r IsNot Nothing AndAlso Not r.IsError) Then
									m_Store.RemoveObservation(id)
								End If
							End If
						Next
					End If

					' Same ordering rule as for pallets: the queue is sent from only when m_Store
					' holds no observations, and the head stays queued until a send succeeds.
					If m_Store.NoTags AndAlso (m_ObservationQueue.IsEmpty = False) Then
						Dim r As CoreResponse = Nothing
						Dim Obs As Observation = m_ObservationQueue.Peek
						SendObservation(Obs, r)
						If (r IsNot Nothing AndAlso Not r.IsError) Then
							m_ObservationQueue.Dequeue()
						End If
					End If
				End If


				' Wait for one of the events..
				Dim idx As Integer = System.Threading.WaitHandle.WaitAny(w, waitTime, False)
				' A timeout means nothing was signalled for waitTime; while connected, status is
				' resent as a periodic refresh.
				If idx = System.Threading.WaitHandle.WaitTimeout Then
					' Timed out: refresh the station status
					If Me.IsConnected Then
						Me.SendStationStatus()
					End If
				End If

			Catch ex As Exception
				' An exception in any pass is logged and the loop continues; only the shutdown
				' event ends it.
				AppLogger.LogMsg(LogLevel.WARN, Localization.Catalog.GetString(3038), ex)

			End Try
		Loop Until stopping = True

		' ----- EXIT THREAD CLEAN UP -----
		Me.Disconnect()

	End Sub

#Region " Helper Methods "

	''' <summary>
	''' Reads the sign-in result under m_AuthLock, so it blocks while another thread is inside
	''' Authenticate and then sees that thread's result. Unlike IsConnected, it does not look at the
	''' proxy.
	''' </summary>
	Private Function IsAuthenticated() As Boolean

		Dim result As Boolean

		SyncLock Me.m_AuthLock
			result = ((
			Me.m_AuthResponse IsNot Nothing) AndAlso
			(Not Me.m_AuthResponse.IsError))
		End SyncLock

		Return result
	End Function

	''' <summary>
	''' Copies a reply's code and message into the LastErrorCode and LastErrorMessage properties.
	''' </summary>
	Private Sub SetLastError(ByVal m As CoreMessage)
		Me.m_LastErrorCode = m.ErrCode
		Me.m_LastErrorMessage = m.ErrMsg
	End Sub

	''' <summary>
	''' Registers m_Client for server callbacks; any exception leads to Disconnect and False.
	''' </summary>
	Private Function Subscribe() As Boolean
		Try
			Me.m_Client.Subscribe()
			Return True
		Catch ex As Exception
			Disconnect()
		End Try
		Return False
	End Function

	''' <summary>
	''' Tears down the shared proxy and asks the worker to rebuild it. Log-off is tried only on a
	''' channel that is not faulted and still counts as connected; a faulted channel is aborted,
	''' since WCF Close throws on one. m_Client becomes Nothing either way.
	''' </summary>
	Private Sub Disconnect()

		Try
			If Me.m_Client IsNot Nothing Then
				If Me.m_Client.State <> ServiceModel.CommunicationState.Faulted Then
					If (IsConnected = True) Then
						Me.m_Client.Unsubscribe()
						Me.m_Client.StationLogOff(Me.m_AuthToken)
					End If
					Me.m_Client.Close()
				Else
					Me.m_Client.Abort()
				End If
			End If

		Catch ex As Exception
			Me.m_Client.Abort()
		Finally
			Me.m_Client = Nothing
		End Try

		' Clear out values in case we loose/regain connection with new server object.
		Me.m_AuthToken = Nothing
		' Setting this event is how a failure on any thread reaches the worker: its Step 2 builds
		' a new m_Client and restarts the retry timer. m_AuthResponse is left as it is.
		Me.m_ReconnectEvent.Set()
	End Sub

	''' <summary>
	''' Signs in on the shared m_Client and stores the response, token, antenna list and last error
	''' under m_AuthLock, so sign-ins from the worker and request threads run one at a time. If the
	''' call throws, the lock is released before the catch runs, so Disconnect runs outside it.
	''' </summary>
	Private Function Authenticate() As Boolean

		Dim retVal As Boolean = False

		Try
			' this is the key to fix stations logon problem
			SyncLock Me.m_AuthLock
				Me.m_AuthResponse = Me.m_Client.AuthenticateStation(Me.m_SerialKey)
				retVal = (Not Me.m_AuthResponse.IsError)
				' The token is taken even from an error response, so after a refused sign-in
				' m_AuthToken holds whatever that response carried.
				Me.m_AuthToken = Me.m_AuthResponse.AuthToken
				Me.m_Antennas = Me.m_AuthResponse.Antennas
				Me.SetLastError(m_AuthResponse)
				AppLogger.LogMsg(LogLevel.DBG, Localization.Catalog.GetString(3136), Me.m_AuthResponse.IsError.ToString, Me.m_AuthResponse.ErrMsg)

			End SyncLock
		Catch ex As Exception
			AppLogger.LogMsg(LogLevel.ERR, Localization.Catalog.GetString(3282), ex.ToString)
			Me.m_AuthResponse.ErrCode = ErrorCode.NoResponse
			Disconnect()
		End Try

		Return retVal

	End Function

	''' <summary>
	''' Sends status on m_Client only when signed in. On NotAuthorized it signs in and resends once,
	''' ignoring that second reply; a Nothing reply makes the ErrCode read throw and ends in
	''' Disconnect.
	''' </summary>
	Private Sub SendStationStatus()
		Try
			If ((Me.IsAuthenticated()) AndAlso
			Me.m_Client.SetStationStatus(Me.m_AuthToken, Me.m_StationStatus).ErrCode =
			ErrorCode.NotAuthorized) Then
				If (Authenticate()) Then
					Me.m_Client.SetStationStatus(Me.m_AuthToken, Me.m_StationStatus)
				End If
			End If

		Catch ex As Exception
			AppLogger.LogMsg(LogLevel.ERR, Localization.Catalog.GetString(3382))
			Disconnect()
		End Try
	End Sub

#Region "CoreCLient Wrapper Functions"

	''' <summary>
	''' Sends one observation for the worker and for LogDeactivate, with the same proxy and retry
	''' handling as the public requests plus SetLastError, so LastErrorCode reflects the latest
	''' send.
	''' </summary>
	Private Function SendObservation(ByVal ObsLog As Observation, ByRef reply As CoreResponse) As Boolean

		reply = Nothing
		Dim svc As CoreClient = New CoreClient(m_InstanceContext, m_EndPointName)

		Try
			If (IsAuthenticated) Then
				' Service returned something for us.
				reply = svc.LogObservation(m_AuthToken, ObsLog)

				If (reply.ErrCode = ErrorCode.NotAuthorized) Then
					If (Authenticate()) Then
						reply = svc.LogObservation(m_AuthToken, ObsLog)
					End If
				End If

				svc.Close()
			Else
				' not authenticated
				reply = New CoreResponse(Core.ErrorCode.NotAuthorized, Localization.Catalog.GetString(610))
			End If
		Catch ex As Exception
			svc.Abort()
			Disconnect()
		End Try

		' couldn't reach server or server threw an exception.
		If (reply Is Nothing) Then
			reply = New CoreResponse(ErrorCode.ServerFault, Localization.Catalog.GetString(706))
		End If

		SetLastError(reply)

		Return (Not reply.IsError)
	End Function

	''' <summary>
	''' Pallet counterpart of SendObservation, calling svc.PalletBundleAssocInsert; the worker drops
	''' a record only when this gives a non-error reply.
	''' </summary>
	Private Function SendPalletBundles(ByVal PalBndlAssoc As Pallet_Bundles, ByRef reply As CoreResponse) As Boolean

		reply = Nothing
		Dim svc As CoreClient = New CoreClient(m_InstanceContext, m_EndPointName)

		Try
			If (IsAuthenticated) Then
				' Service returned something for us.
				reply = svc.PalletBundleAssocInsert(m_AuthToken, PalBndlAssoc)

				If (reply.ErrCode = ErrorCode.NotAuthorized) Then
					If (Authenticate()) Then
						reply = svc.PalletBundleAssocInsert(m_AuthToken, PalBndlAssoc)
					End If
				End If

				svc.Close()
			Else
				' not authenticated
				reply = New CoreResponse(Core.ErrorCode.NotAuthorized, Localization.Catalog.GetString(610))
			End If
		Catch ex As Exception
			svc.Abort()
			Disconnect()
		End Try

		' couldn't reach server or server threw an exception.
		If (reply Is Nothing) Then
			reply = New CoreResponse(ErrorCode.ServerFault, Localization.Catalog.GetString(706))
		End If

		SetLastError(reply)

		Return (Not reply.IsError)
	End Function
#End Region


#End Region 'HELPER METHODS

End Class		' CoreClientControl
