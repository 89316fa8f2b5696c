' Runs a label print-and-apply station as a state machine on one worker thread. Callbacks from the
' IO board, the printer and the core client record what changed and queue a SysEvent; ThreadMain
' drains the queue and ProcessEvent dispatches each event on m_CurState. Handlers request a new
' state with ChangeState, and the request is applied only after the event's handling ends, through
' ExitState, EnterState and the StateChanged event. Bundle-sensor and tamp inputs drive each label
' cycle: print a tag built by CreateSGTIN96Value, wait the tamp delay, then report the applied tag
' to the core when the tamp returns home. Setup must run first because it creates the queue, the
' device clients and the timers the rest of the class uses.
Imports RenleTro.GalaxyTrack.Mivivio.Core
Imports RenleTro.MicroIO
Imports RenleTro.Logger

''' <summary>
''' ThreadMain and ShutdownEvent come from the base thread manager. Most fields are written on that
''' worker thread, but device, core and timer callbacks also write some of them (connection flags,
''' authentication flags, the tamp timer flag) from their own threads.
''' </summary>
Public Class clsSystemManager
    Inherits RenleTro.Threading.ThreadManager

#Region "Private Vars"
    '---------------- Event Handling ---------------
    Private Const THREAD_WAIT_MS As Integer = 100
    Private Const StubThreadName As String = "R5158-003|210380B997"

    ''' <summary>
    ''' The state whose branch in ProcessEvent handles each event. It starts as Startup, the enum's
    ''' zero value, so the Startup request made by Setup leaves Startup and enters it again.
    ''' </summary>
    Private m_CurState As SysState
    ''' <summary>
    ''' Written only in ApplyStateChange, so after a Paused-to-Paused re-entry it holds Paused.
    ''' </summary>
    Private m_PrevState As SysState
    ''' <summary>
    ''' The pending state request from ChangeState. At most one exists; a later ChangeState while
    ''' handling the same event replaces it, and ProcessEvent applies and clears it after dispatch.
    ''' </summary>
    Private m_StateChangeReq As StateChangeRequest
    ''' <summary>
    ''' Error text set by SetEventError. ProcessEvent clears it at the start of each event handled
    ''' without a pending state request, so it carries only errors raised while handling the current
    ''' event.
    ''' </summary>
    Private m_EventError As EventError

    ''' <summary>
    ''' Becomes True the first time CheckForReadyState finds every device and the core ready. Until
    ''' then CheckForReadyState leaves the current state as it is, rather than requesting Fault,
    ''' when the IO board, printer or applicator is missing.
    ''' </summary>
    Private mSystemIsCompletelyPreped As Boolean
    ''' <summary>
    ''' Set by the PauseSystem property. Besides the PauseChanged handling, PrintLabel reads it to
    ''' hold off printing and CheckForReadyState reads it to choose Paused.
    ''' </summary>
    Private mPauseIsEngaged As Boolean
    ''' <summary>
    ''' The state saved when pause is engaged from a state other than Paused; releasing the pause
    ''' requests it again.
    ''' </summary>
    Private m_PauseStatePrevState As SysState
    Private mResetRequested As Boolean
    ''' <summary>
    ''' Label eject sequence: 0 none, 1 eject output turned on through EjectLabel, 2 the tamp has
    ''' since left home and UpdateTampHome has turned the output off. CheckForReadyState ejects at
    ''' startup only while it is 0, and PerformLabelEject resets it to 0 before deciding.
    ''' </summary>
    Private mLabelEject_AuthHold As Integer
    Private mAppliedCnt As Integer

    ''' <summary>
    ''' Created disarmed in Setup, armed by EnableTampDelayTimer and disarmed by its own callback,
    ''' which runs on a thread-pool thread.
    ''' </summary>
    Protected tmr_TampDelay As System.Threading.Timer
    ''' <summary>
    ''' True from arming until the callback fires; the PauseChanged handlers re-arm the timer on
    ''' release while it is still True.
    ''' </summary>
    Protected TampDelayTmrIsRunning As Boolean

    ''' <summary>
    ''' Written by the core connection callback and, with the authentication result, by
    ''' UpdateCoreConfig; RobConfigData fetches nothing unless it is True.
    ''' </summary>
    Private m_mCoreIsVisible As Boolean
    Private m_mCoreIsAuthenticated As Boolean
    ''' <summary>
    ''' The authentication value held before the latest core response.
    ''' </summary>
    Private m_mCoreCurAuthStat As Boolean
    ''' <summary>
    ''' True once RobConfigData has loaded all four data sets; CheckForReadyState requires it. A
    ''' loss of authentication does not reset it, so a later authentication reports at once without
    ''' reloading.
    ''' </summary>
    Private m_DataUpdated As Boolean
    ''' <summary>
    ''' The last core response, with a substituted error response when the core sends none.
    ''' </summary>
    Private m_mCoreAuthResponse As CoreAuthResponse

    ''' <summary>
    ''' Shared by every instance of this class, so StartCoreControl shuts down any client left from
    ''' an earlier Setup before creating a new one.
    ''' </summary>
    Protected Shared mCoreCtrl As CoreClientControl

    ''' <summary>
    ''' IO board client, created in Setup from the configured address and port and released in
    ''' Cleanup.
    ''' </summary>
    Protected mIOCtrl As G400_IO
    ''' <summary>
    ''' The last value reported by the IO ConnectionStatusChanged callback; CheckForReadyState
    ''' requires both this flag and the live IsConnected property.
    ''' </summary>
    Protected mIOCtrl_isConnected As Boolean
    Protected mPrinterCtrl As PrinterControl
    Protected mPrinter_isConnected As Boolean
    ''' <summary>
    ''' The previous and current printer controller states, kept by Update_PrinterState from the
    ''' printer's StateChange callback.
    ''' </summary>
    Private mPrevPrinterState As PrinterControl.CtrlState
    Private mCurPrinterState As PrinterControl.CtrlState
    ''' <summary>
    ''' The applicator power input (input 0) as a Boolean. False fails CheckForReadyState, and in
    ''' Idle, PrintLabels, ApplyingLabel and Paused an ApplicatorStatusChanged event with it False
    ''' requests Fault.
    ''' </summary>
    Private mApplicatorStatus As Boolean


    '------------------ State Machine Vars -------------
    Protected mPrevConnStat_IO As Boolean
    Protected mPrevConnStat_Host As Boolean

    Protected ReadyToTamp As Boolean
    ''' <summary>
    ''' A label is sensed on the tamp pad now (input 4 energized).
    ''' </summary>
    Protected mLabelOnTamp As Boolean
    ''' <summary>
    ''' Latched True whenever a label is seen on the tamp and cleared only by LabelFailed, the
    ''' Paused exit and the eject sequence, so it records a label that was on the pad during the
    ''' current tamp cycle.
    ''' </summary>
    Protected mLabelWasOnTamp As Boolean
    ''' <summary>
    ''' The tamp is at home (input 3 energized).
    ''' </summary>
    Protected mTampHome As Boolean
    ''' <summary>
    ''' Set when the tamp leaves home; a return home with this set completes a tamp cycle in
    ''' UpdateTampHome.
    ''' </summary>
    Protected mTampWasExtended As Boolean

    ''' <summary>
    ''' Created in Setup; every callback reaches the state machine only through this queue.
    ''' </summary>
    Private m_EventQueue As RenleTro.Utility.BlockingQueue(Of SysEvent)
    ''' <summary>
    ''' Running count of bundles seen by the bundle sensor, restored from configuration in Setup and
    ''' saved on each counted bundle.
    ''' </summary>
    Private mBundleProducedCount As Integer
    ''' <summary>
    ''' Count of bundles on which the tamp delay was started with a label on the tamp.
    ''' </summary>
    Private mPlacedTagsCounter As Integer
    ''' <summary>
    ''' Bundles counted since the last label cycle ended: 1 triggers printing, and reaching the
    ''' configured TagOnBundle starts the tamp delay (see UpdateInBundleSensor).
    ''' </summary>
    Private mTagsOnBundleCounter As Integer
    ''' <summary>
    ''' The tag built for the label in the current cycle; reported to the core and cleared when the
    ''' tamp completes a cycle.
    ''' </summary>
    Private mCurProdVal As Tag96SGTIN

    '------------------ Input states (0 = energized) -------------
    Private mInput0_Applicator As Boolean
    Private mInput1_ApplicatorWarning As Boolean
    Private mInput2 As Boolean
    Private mInput3_TampHome As Boolean
    Private mInput4_LabelOnTamp As Boolean
    Private mInput5_BundleSensor As Boolean
    Private mInput6 As Boolean
    Private mInput7 As Boolean
    Private mInput8 As Boolean
    Private mInput9 As Boolean

    ''' <summary>
    ''' One-shot 10 s timer that retries RobConfigData while the core is authenticated and its data
    ''' has not loaded.
    ''' </summary>
    Private mCoreAuthTimer As System.Timers.Timer

#End Region

#Region "EVENT DELEGATES"
    ''' <summary>
    ''' Raised once, in Setup, with the configured verbose logging setting.
    ''' </summary>
    Public Delegate Sub VerboseLoggingEnabledDelegate(IsEnabled As Boolean)
    Public Event VerboseLoggingEnabled As VerboseLoggingEnabledDelegate

    ''' <summary>
    ''' Provide a delegate to be used for processing logic level events originating from the 
    ''' micro-processing board.
    ''' </summary>
    ''' <param name="SysMgr"></param>
    ''' <param name="IChg"></param>
    Public Delegate Sub InputChangedDelegate(SysMgr As clsSystemManager, IChg As InputChange)
    ''' <summary>
    ''' Raised on the IO board's callback thread before the change is queued, so subscribers see an
    ''' input before the state machine handles it.
    ''' </summary>
    Public Event InputChanged As InputChangedDelegate

    ''' <summary>
    ''' A delegate to be used for handling general state change events
    ''' </summary>
    ''' <param name="SysMgr">A reference to the SystemManager (the class including this delegate)</param>
    ''' <param name="OldState">The state the system was in previously</param>
    ''' <param name="NewState">The state the system is entering</param>
    Public Delegate Sub StateChangedDelegate(SysMgr As clsSystemManager, OldState As SysState, NewState As SysState)
    ''' <summary>
    ''' Raised on the worker thread after EnterState for the new state has run.
    ''' </summary>
    Public Event StateChanged As StateChangedDelegate

    ''' <summary>
    ''' Provide a delegate to be used for handling successful event processing with no state change
    ''' </summary>
    ''' <param name="SysMgr">A reference to the SystemManager (the class including this delegate)</param>
    ''' <param name="CurState">The currently active/unchanged state</param>
    ''' <param name="Ev">The event which was processed</param>
    Public Delegate Sub EventProcessedDelegate(SysMgr As clsSystemManager, CurState As SysState, Ev As SysEvent)
    ''' <summary>
    ''' Also raised by CheckForReadyState with events it builds itself to report device status, not
    ''' only for events taken from the queue.
    ''' </summary>
    Public Event EventProcessed As EventProcessedDelegate

    ''' <summary>
    ''' Provide a delegate for handling event processing errors (that stay in the current state)
    ''' </summary>
    ''' <param name="SysMgr">A reference to the SystemManager (the class including this delegate)</param>
    ''' <param name="CurState">The currently active/unchanged state</param>
    ''' <param name="Ev">The event which was processed</param>
    ''' <param name="ErrMsg">A string indicating what went wrong during processing</param>
    Public Delegate Sub EventFailedDelegate(SysMgr As clsSystemManager, CurState As SysState, Ev As SysEvent, ErrMsg As String)
    Public Event EventFailed As EventFailedDelegate

    ''' <summary>
    ''' Provide a delegate to be used for response to core authentication state changes
    ''' </summary>
    ''' <param name="SysMgr">A reference to the SystemManager (the class including this delegate)</param>
    ''' <param name="CoreIsAuthenticated">Value indicates whether or not the core was authenticated</param>
    Public Delegate Sub CoreAuthenticationChangedDelegate(SysMgr As clsSystemManager, CoreIsAuthenticated As Boolean)
    ''' <summary>
    ''' Raised on the core client's callback thread or the retry timer's thread; a True value is
    ''' raised only after the core data has loaded.
    ''' </summary>
    Public Event CoreAuthenticationChanged As CoreAuthenticationChangedDelegate

    Public Delegate Sub mIOCtrlConnectionStatusChangedDelegate(SysMgr As clsSystemManager, mIOCtrlConnectionStatus As Boolean)
    ''' <summary>
    ''' Raised from ProcessEvent with the live IsConnected value of the IO client, not the flag
    ''' stored by the callback.
    ''' </summary>
    Public Event mIOCtrlConnectionStatusChanged As mIOCtrlConnectionStatusChangedDelegate

    Public Delegate Sub mPrinterConnectionStatusChangedDelegate(SysMgr As clsSystemManager, mPrinterStatus As Boolean)
    ''' <summary>
    ''' Raised from ProcessEvent with the live IsConnected value of the printer controller.
    ''' </summary>
    Public Event mPrinterConnectionStatusChanged As mPrinterConnectionStatusChangedDelegate

    Public Delegate Sub mApplicatorConnectionStatusChangedDelegate(SysMgr As clsSystemManager, mApplicatorStatus As Boolean)
    ''' <summary>
    ''' Raised with mApplicatorStatus, the Boolean form of input 0.
    ''' </summary>
    Public Event mApplicatorConnectionStatusChanged As mApplicatorConnectionStatusChangedDelegate

    Public Delegate Sub mIncrementCountsDelegate(SysMgr As clsSystemManager, ProductCnt As Integer, BundleCnt As Integer, TagBundleCnt As Integer)
    ''' <summary>
    ''' UpdateInBundleSensor passes, in this order, bundles produced, placed tags and tags on the
    ''' current bundle.
    ''' </summary>
    Public Event mIncrementCounts As mIncrementCountsDelegate

    ''' <summary>
    ''' Provides a delegate to be used for responding to a print reuqest
    ''' </summary>
    ''' <param name="SysMgr">A reference to the SystemManager (the class including this delegate)</param>
    ''' <param name="TagCreateSuccess">Value indicate whether or not the print request was successful</param>
    ''' <param name="theLabel">The Label value (if the print request is successful)</param>
    Public Delegate Sub TagPrintResultDelegate(SysMgr As clsSystemManager, TagCreateSuccess As Boolean, theLabel As String)
    ''' <summary>
    ''' Raised from CreateSGTIN96Value with the tag URI of each new tag, before its label reaches
    ''' the printer.
    ''' </summary>
    Public Event TagPrintResult As TagPrintResultDelegate


    Public Delegate Sub TagOnTampDelegate(SysMgr As clsSystemManager, TagOnTamp As Boolean)
    ''' <summary>
    ''' Raised whenever input 4 is processed, including during full input register refreshes.
    ''' </summary>
    Public Event TagOnTamp As TagOnTampDelegate

#End Region


#Region "Public Properties"
    ''' <summary>
    ''' Returns the common application data folder of this product.
    ''' </summary>
    Public Shared ReadOnly Property AppDataPath As String
        Get
            ' Computed on the first call and cached in this Static local; later calls return the
            ' same string.
            Static sPath As String = Nothing
            If sPath Is Nothing Then
                sPath = Environment.GetFolderPath(Environment.SpecialFolder.CommonApplicationData)
                ' Trim removes invalid path characters only from the ends of the names, not from
                ' inside them.
                sPath = System.IO.Path.Combine(sPath, My.Application.Info.CompanyName.Trim(System.IO.Path.GetInvalidPathChars()))
                sPath = System.IO.Path.Combine(sPath, My.Application.Info.ProductName.Trim(System.IO.Path.GetInvalidPathChars()))
            End If
            Return sPath
        End Get
    End Property

    ''' <summary>
    ''' Provides the user with the ability to get/set the IP address of the G400(IO) board.
    ''' </summary>
    Public Property DigitalIOIPAddress As String
        Get
            ' The IO client is built from this setting only in Setup, so a new address takes
            ' effect the next time Setup runs.
            Return App.Configuration.G400IPAddress
        End Get
        Set(value As String)
            App.Configuration.G400IPAddress = value
        End Set
    End Property

    ''' <summary>
    ''' Returns a boolean value which indicates whether or not the system is currently
    ''' active (not Idle, Fault or Startup).
    ''' </summary>
    Public ReadOnly Property IsActive As Boolean
        Get
            ' Paused and Failed count as active, as do the labelling states.
            Return (m_CurState <> SysState.Idle AndAlso _
                    m_CurState <> SysState.Fault AndAlso _
                    m_CurState <> SysState.Startup)
        End Get
    End Property

    ''' <summary>
    ''' Tells the caller if the system is ready to process (start the next event).
    ''' </summary>
    Public ReadOnly Property IsReady As Boolean
        Get
            ' Only Idle counts as ready; Paused, Fault and the labelling states do not.
            Return m_CurState = SysState.Idle
        End Get
    End Property

    ''' <summary>
    ''' Returns a boolean value which indicates the "Connected" state of the DigitalIO board.
    ''' </summary>
    Public ReadOnly Property DigitalIOIsOnLine As Boolean
        Get
            Return mIOCtrl IsNot Nothing AndAlso mIOCtrl.IsConnected
        End Get
    End Property

    Public ReadOnly Property PrinterIsOnline As Boolean
        Get
            Return mPrinterCtrl IsNot Nothing AndAlso mPrinterCtrl.IsConnected
        End Get
    End Property

    Public Overrides ReadOnly Property Name As String
        Get
            Return "clsSystemManager"
        End Get
    End Property

    ''' <summary>
    ''' Allows the user to pause the processing of labels
    ''' </summary>
    Public Property PauseSystem As Boolean
        Get
            Return mPauseIsEngaged
        End Get
        Set(value As Boolean)
            ' PauseChanged is queued even when the value does not change; in the Paused state a
            ' repeated True re-enters Paused.
            mPauseIsEngaged = value
            QueueEvent(SysEventCode.PauseChanged)
        End Set
    End Property

    Public Property ResetSystem As Boolean
        Get
            Return mResetRequested
        End Get
        Set(value As Boolean)
            mResetRequested = value
        End Set
    End Property

    ''' <summary>
    ''' Runs on the caller's thread, not through the event queue. Resetting the hold to 0 first
    ''' allows a manual eject even after the startup eject has run, and it ejects only when a label
    ''' is, or was, on the tamp.
    ''' </summary>
    Public Sub PerformLabelEject()
        mLabelEject_AuthHold = 0

        If Me.mLabelOnTamp = True _
            Or Me.mLabelWasOnTamp = True Then
            mLabelEject_AuthHold = 1
            ' EjectLabel blocks this thread for about a second; UpdateTampHome turns the eject
            ' output off when the tamp next leaves home.
            EjectLabel()
        End If
    End Sub
#End Region

#Region "Thread Handling"
    ''' <summary>
    ''' Setup has to finish before the wait array is built, because it creates m_EventQueue; Cleanup
    ''' runs after the loop sees ShutdownEvent.
    ''' </summary>
    Protected Overrides Sub ThreadMain()
        'System's DNA
        Setup()

        'System's Brain
        Dim aWaitForSystemHandles() As System.Threading.WaitHandle = {ShutdownEvent, m_EventQueue.WaitDequeue}
        Dim bShutdown As Boolean = False

        While bShutdown = False
            Try
                ' The queue is emptied before each shutdown check.
                While m_EventQueue.IsEmpty = False
                    ProcessEvent(m_EventQueue.Dequeue)
                End While

                If ShutdownEvent.WaitOne(0, False) = True Then
                    bShutdown = True
                Else
                    ' Sleeps until an event is queued, shutdown is signalled or 100 ms pass; the
                    ' timeout makes the loop re-check the queue even without a signal.
                    System.Threading.WaitHandle.WaitAny(aWaitForSystemHandles, THREAD_WAIT_MS, False)
                End If
            Catch ex As Exception
                ' Exceptions are logged and the loop goes on, so one failed pass does not stop the
                ' worker.
                AppLogger.LogMsg(LogLevel.Critical, _
                                 "clsSystemManager.ThreadMain - Unhandled ERROR - Error = {0}", _
                                 ex)
            End Try
        End While

        'Clean up after system.
        Cleanup()

    End Sub

    ''' <summary>
    ''' Builds everything the state machine uses: the event queue, the IO client, the core client,
    ''' the printer controller and both timers, in that order, on the worker thread.
    ''' </summary>
    Private Sub Setup()
        Try

            ' Only records a request; ProcessEvent applies it after the first dispatched event.
            ChangeState(SysState.Startup)
            mLabelEject_AuthHold = 0
            AppLogger.LogMsg(LogLevel.Debug, _
                             "clsSystemManager.Setup - STARTING, default active tag count (m_ActiveTags) = {0}", _
                             mLabelEject_AuthHold.ToString)

            'Save the current event log level
            RaiseEvent VerboseLoggingEnabled(App.Configuration.VerboseLoggingEnabled)

            'Setup and perform the system state machine instantiation
            m_EventQueue = New RenleTro.Utility.BlockingQueue(Of SysEvent)(50)
            ' Setup runs on the worker thread, so no queued event is processed during this sleep
            ' or the 3 s one after the IO board starts.
            System.Threading.Thread.Sleep(500)

            m_DataUpdated = False

            ' Handlers are attached before Start so the first connection and input reports from
            ' the board are queued.
            mIOCtrl = New G400_IO(App.Configuration.G400IPAddress, App.Configuration.G400IPPort)
            AddHandler mIOCtrl.ConnectionStatusChanged, AddressOf mIOCtrl_ConnectionStatusChanged
            AddHandler mIOCtrl.InputChanged, AddressOf mIOCtrl_G400InputChanged

            mIOCtrl.Start()
            System.Threading.Thread.Sleep(3000)

            ' The core client is started with the first installed resource code from
            ' configuration.
            StartCoreControl(App.Configuration.InstalledResourceCode1)

            'Now we need to initialize the Print LAbel function.....
            InitializePrinter()

            ' Infinite due time and period create the timer disarmed.
            tmr_TampDelay = New System.Threading.Timer(AddressOf TamperDelayTmr_Elapsed, Nothing, System.Threading.Timeout.Infinite, System.Threading.Timeout.Infinite)
            TampDelayTmrIsRunning = False

            'Setup Core Auth timer
            mCoreAuthTimer = New System.Timers.Timer(10000)
            mCoreAuthTimer.Enabled = False
            ' AutoReset False makes each arming fire once; RobConfigData and the elapsed handler
            ' arm it again while data is missing.
            mCoreAuthTimer.AutoReset = False
            AddHandler mCoreAuthTimer.Elapsed, AddressOf On_CoreAuthTimerElapsed
            mBundleProducedCount = App.Configuration.BundleProducedCnt

        Catch ex As Exception
            ' A failure here is logged and ThreadMain still enters its loop with whatever Setup
            ' managed to create.
            AppLogger.LogMsg(LogLevel.Critical, _
                             "clsSystemManger.Setup - Unexpected Exception, Error = {0}, Detail = {1}", _
                             ex.Message, ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Releases what Setup created, after the loop ends: the tamp timer, the shared core client,
    ''' the IO outputs and board, then the printer.
    ''' </summary>
    Private Sub Cleanup()
        tmr_TampDelay.Dispose()

        If mCoreCtrl IsNot Nothing Then
            RemoveHandler mCoreCtrl.ConnectionStatusChanged, AddressOf CoreApi_mCoreConnectionStatusChanged
            RemoveHandler mCoreCtrl.AuthenticationChanged, AddressOf CoreApi_mAuthenticationChanged
            ' The shared client is cleared only when it was still running.
            If mCoreCtrl.IsRunning = True Then
                mCoreCtrl.Shutdown()
                System.Threading.Thread.Sleep(300)
                mCoreCtrl = Nothing
            End If
        End If

        ' Every output is driven off before the IO handlers are removed and the board is shut
        ' down.
        mIOCtrl.SetSystemReadyState(False)
        mIOCtrl.SetSLGreen(False)
        mIOCtrl.SetSLAmber(False)
        mIOCtrl.SetSLRed(False)
        mIOCtrl.SetAudibleState(False)

        mIOCtrl.Process_PassFail(False)


        If mIOCtrl IsNot Nothing Then
            '---------------------------------------------------------------------------------------
            RemoveHandler mIOCtrl.ConnectionStatusChanged, AddressOf mIOCtrl_ConnectionStatusChanged
            RemoveHandler mIOCtrl.InputChanged, AddressOf mIOCtrl_G400InputChanged
            '---------------------------------------------------------------------------------------
        End If

        mIOCtrl.ShutdownWithWait(500)
        mIOCtrl.Shutdown()
        mIOCtrl = Nothing
        ' Blocks until the printer controller reports shutdown.
        ShutdownAndCleanPrinter()
    End Sub

    ''' <summary>
    ''' Dispatches one event on the current state. With no pending request the event goes through
    ''' the branch for m_CurState; with a request already pending only IO, printer and core
    ''' authentication events are reported. Either way the pending request is applied at the end, so
    ''' every handler sees the state as it was when the event was dequeued.
    ''' </summary>
    Private Sub ProcessEvent(ByVal EvInfo As SysEvent)

        ' A Static local in an instance method, so there is one lock object per instance, held
        ' during dispatch.
        Static Sync As New Object

        Try
            If m_StateChangeReq Is Nothing Then
                'We currently do not have a pending state change request, so 
                'no state changes need to be finalized this loop.
                m_EventError = Nothing

                'Lock the state change request container while we deal with the request....
                SyncLock Sync

                    'Process as a state machine.  Process the event based on the current state
                    Select Case m_CurState
                        ' Startup: status events report device status and retry readiness, and
                        ' labelling events run as in the other states. Events without a case here,
                        ' such as PauseChanged, are dropped, but CheckForReadyState still reads
                        ' the pause flag and requests Paused.
                        Case SysState.Startup
                            'Here we have the system starting up and we are waiting for the System inputs to 'settle'
                            Select Case EvInfo.EventCode
                                Case SysEventCode.IOStatusChanged, _
                                     SysEventCode.PrinterStatusChanged, _
                                     SysEventCode.ApplicatorStatusChanged, _
                                     SysEventCode.CoreConnectionChanged, _
                                     SysEventCode.CoreAuthenticationChanged

                                    If m_EventError IsNot Nothing Then
                                        RaiseEvent EventFailed(Me, m_CurState, EvInfo, m_EventError.ErrorString)
                                    End If

                                    If EvInfo.EventCode = SysEventCode.CoreAuthenticationChanged Then
                                        ' UpdateCoreConfig copies the authentication result into
                                        ' the core visibility flag that RobConfigData checks.
                                        UpdateCoreConfig(m_mCoreIsAuthenticated)
                                    End If

                                    If EvInfo.EventCode = SysEventCode.IOStatusChanged Then
                                        RaiseEvent mIOCtrlConnectionStatusChanged(Me, mIOCtrl.IsConnected)
                                    End If

                                    If EvInfo.EventCode = SysEventCode.PrinterStatusChanged Then
                                        RaiseEvent mPrinterConnectionStatusChanged(Me, mPrinterCtrl.IsConnected)
                                    End If

                                    If EvInfo.EventCode = SysEventCode.ApplicatorStatusChanged Then
                                        RaiseEvent mApplicatorConnectionStatusChanged(Me, mApplicatorStatus)
                                    End If

                                    ' When every device is ready this requests Idle or Paused;
                                    ' otherwise the state stays Startup, since
                                    ' mSystemIsCompletelyPreped is still False, except that zero
                                    ' tag settings request Fault at once.
                                    CheckForReadyState()

                                Case SysEventCode.InputChanged
                                    ' TryCast gives Nothing for data that is not an InputChange.
                                    UpdateInputStatus(TryCast(EvInfo.Data, InputChange))

                                Case SysEventCode.TampPositionChanged
                                    UpdateBackAirCylContact(CBool(EvInfo.Data))

                                Case SysEventCode.ProductPresent
                                    'This input is used to tell us when the beacon light is lit.
                                    BeaconLit()

                                    'The printer has printed a label and it needs to be applied....
                                Case SysEventCode.LabelPrinted
                                    ' A printed label moves the system to ApplyingLabel from
                                    ' Startup, as it does from the other handled states.
                                    ChangeState(SysState.ApplyingLabel)

                                Case SysEventCode.LabelApply_StartDelay
                                    EnableTampDelayTimer()

                                Case SysEventCode.LabelApply_DelayElapsed
                                    ApplyLabel()

                                Case SysEventCode.LabelApplied
                                    LabelApplied()

                                Case SysEventCode.SystemReady
                                    RaiseEvent EventProcessed(Me, m_CurState, EvInfo)

                            End Select

                        ' Idle: besides status events, handles the applicator warning, pause and
                        ' label events.
                        Case SysState.Idle
                            'Here we have the system idle and we are waiting for the next button to begin a new label printing
                            Select Case EvInfo.EventCode

                                Case SysEventCode.InputChanged
                                    UpdateInputStatus(TryCast(EvInfo.Data, InputChange))

                                Case SysEventCode.IOStatusChanged,
                                     SysEventCode.PrinterStatusChanged,
                                     SysEventCode.ApplicatorStatusChanged,
                                     SysEventCode.CoreConnectionChanged,
                                     SysEventCode.CoreAuthenticationChanged
                                    If m_EventError IsNot Nothing Then
                                        RaiseEvent EventFailed(Me, m_CurState, EvInfo, m_EventError.ErrorString)
                                    End If

                                    If EvInfo.EventCode = SysEventCode.CoreAuthenticationChanged Then
                                        ' While idle, the amber light shows that the core is not
                                        ' authenticated.
                                        If m_mCoreIsAuthenticated = True Then
                                            mIOCtrl.SetSLAmber(False)
                                        Else
                                            mIOCtrl.SetSLAmber(True)
                                        End If
                                        UpdateCoreConfig(m_mCoreIsAuthenticated)
                                    End If

                                    If EvInfo.EventCode = SysEventCode.IOStatusChanged Then
                                        RaiseEvent mIOCtrlConnectionStatusChanged(Me, mIOCtrl.IsConnected)
                                    End If

                                    If EvInfo.EventCode = SysEventCode.PrinterStatusChanged Then
                                        RaiseEvent mPrinterConnectionStatusChanged(Me, mPrinterCtrl.IsConnected)
                                    End If

                                    If EvInfo.EventCode = SysEventCode.ApplicatorStatusChanged Then
                                        If mApplicatorStatus = False Then
                                            ' CheckForReadyState runs next, but its final test
                                            ' needs the applicator on, so it cannot replace this
                                            ' Fault request.
                                            ChangeState(SysState.Fault)
                                        End If
                                        RaiseEvent mApplicatorConnectionStatusChanged(Me, mApplicatorStatus)
                                    End If

                                    CheckForReadyState()

                                Case SysEventCode.ApplicatorWarningChanged
                                    ' EventProcessed is raised before the amber light changes.
                                    RaiseEvent EventProcessed(Me, m_CurState, EvInfo)

                                    ' The Boolean queued by UpdatePrinterWarningStatus, True when
                                    ' input 1 is energized.
                                    Dim bWarning As Boolean = CBool(EvInfo.Data)

                                    'Adjust the amber light accordingly..
                                    mIOCtrl.SetSLAmber(bWarning)

                                Case SysEventCode.TampPositionChanged
                                    UpdateBackAirCylContact(CBool(EvInfo.Data))

                                Case SysEventCode.ProductPresent
                                    'This input is used to tell us when the beacon light is lit.
                                    BeaconLit()

                                    'The printer has printed a label and it needs to be applied....
                                Case SysEventCode.LabelPrinted
                                    ChangeState(SysState.ApplyingLabel)

                                Case SysEventCode.LabelApply_StartDelay
                                    EnableTampDelayTimer()

                                Case SysEventCode.LabelApply_DelayElapsed
                                    ApplyLabel()

                                Case SysEventCode.LabelApplied
                                    LabelApplied()


                                Case SysEventCode.PauseChanged
                                    If mPauseIsEngaged = True Then
                                        ' Saves the state to return to when the pause is released.
                                        m_PauseStatePrevState = m_CurState
                                        ChangeState(SysState.Paused)
                                    Else
                                        ' Requests the saved state; if pause was never engaged
                                        ' since start, the saved value is Startup, the enum's zero
                                        ' value.
                                        ChangeState(m_PauseStatePrevState)
                                        If TampDelayTmrIsRunning = True Then
                                            ' Re-arms with the full configured delay, since
                                            ' EnableTampDelayTimer resets both due time and
                                            ' period.
                                            EnableTampDelayTimer()
                                        End If
                                    End If


                                Case SysEventCode.SystemReady
                                    RaiseEvent EventProcessed(Me, m_CurState, EvInfo)
                            End Select

                        ' PrintLabels: handled as Idle, plus LabelFailed, which returns to Idle.
                        Case SysState.PrintLabels

                            Select Case EvInfo.EventCode

                                Case SysEventCode.InputChanged
                                    UpdateInputStatus(TryCast(EvInfo.Data, InputChange))

                                Case SysEventCode.IOStatusChanged,
                                     SysEventCode.PrinterStatusChanged,
                                     SysEventCode.ApplicatorStatusChanged,
                                     SysEventCode.CoreConnectionChanged,
                                     SysEventCode.CoreAuthenticationChanged
                                    If m_EventError IsNot Nothing Then
                                        RaiseEvent EventFailed(Me, m_CurState, EvInfo, m_EventError.ErrorString)
                                    End If

                                    If EvInfo.EventCode = SysEventCode.CoreAuthenticationChanged Then
                                        UpdateCoreConfig(m_mCoreIsAuthenticated)
                                    End If

                                    If EvInfo.EventCode = SysEventCode.IOStatusChanged Then
                                        RaiseEvent mIOCtrlConnectionStatusChanged(Me, mIOCtrl.IsConnected)
                                    End If

                                    If EvInfo.EventCode = SysEventCode.PrinterStatusChanged Then
                                        RaiseEvent mPrinterConnectionStatusChanged(Me, mPrinterCtrl.IsConnected)
                                    End If

                                    If EvInfo.EventCode = SysEventCode.ApplicatorStatusChanged Then
                                        If mApplicatorStatus = False Then
                                            ChangeState(SysState.Fault)
                                        End If
                                        RaiseEvent mApplicatorConnectionStatusChanged(Me, mApplicatorStatus)
                                    End If

                                    CheckForReadyState()

                                Case SysEventCode.ApplicatorWarningChanged
                                    RaiseEvent EventProcessed(Me, m_CurState, EvInfo)

                                    Dim bWarning As Boolean = CBool(EvInfo.Data)

                                    'Adjust the amber light accordingly..
                                    mIOCtrl.SetSLAmber(bWarning)

                                Case SysEventCode.TampPositionChanged
                                    UpdateBackAirCylContact(CBool(EvInfo.Data))

                                Case SysEventCode.ProductPresent
                                    'This input is used to tell us when the beacon light is lit.
                                    BeaconLit()

                                    'The printer has printed a label and it needs to be applied....
                                Case SysEventCode.LabelPrinted
                                    ChangeState(SysState.ApplyingLabel)

                                Case SysEventCode.LabelApply_StartDelay
                                    EnableTampDelayTimer()

                                Case SysEventCode.LabelApply_DelayElapsed
                                    ApplyLabel()

                                Case SysEventCode.LabelApplied
                                    LabelApplied()

                                Case SysEventCode.LabelFailed
                                    ' LabelFailed already requests Idle; the request below asks
                                    ' for the same state.
                                    LabelFailed()
                                    ChangeState(SysState.Idle)

                                Case SysEventCode.PauseChanged
                                    If mPauseIsEngaged = True Then
                                        m_PauseStatePrevState = m_CurState
                                        ChangeState(SysState.Paused)
                                    Else
                                        ChangeState(m_PauseStatePrevState)
                                        If TampDelayTmrIsRunning = True Then
                                            EnableTampDelayTimer()
                                        End If
                                    End If

                                Case SysEventCode.SystemReady
                                    RaiseEvent EventProcessed(Me, m_CurState, EvInfo)
                            End Select

                        ' ApplyingLabel: there is no case for LabelFailed or SystemReady, so those
                        ' events are dropped here.
                        Case SysState.ApplyingLabel
                            Select Case EvInfo.EventCode

                                Case SysEventCode.InputChanged
                                    UpdateInputStatus(TryCast(EvInfo.Data, InputChange))

                                Case SysEventCode.IOStatusChanged,
                                     SysEventCode.PrinterStatusChanged,
                                     SysEventCode.ApplicatorStatusChanged,
                                     SysEventCode.CoreConnectionChanged,
                                     SysEventCode.CoreAuthenticationChanged
                                    If m_EventError IsNot Nothing Then
                                        RaiseEvent EventFailed(Me, m_CurState, EvInfo, m_EventError.ErrorString)
                                    End If

                                    If EvInfo.EventCode = SysEventCode.CoreAuthenticationChanged Then
                                        If m_mCoreIsAuthenticated = True Then
                                            mIOCtrl.SetSLAmber(False)
                                        Else
                                            mIOCtrl.SetSLAmber(True)
                                        End If
                                        UpdateCoreConfig(m_mCoreIsAuthenticated)
                                    End If

                                    If EvInfo.EventCode = SysEventCode.IOStatusChanged Then
                                        RaiseEvent mIOCtrlConnectionStatusChanged(Me, mIOCtrl.IsConnected)
                                    End If

                                    If EvInfo.EventCode = SysEventCode.PrinterStatusChanged Then
                                        RaiseEvent mPrinterConnectionStatusChanged(Me, mPrinterCtrl.IsConnected)
                                    End If

                                    If EvInfo.EventCode = SysEventCode.ApplicatorStatusChanged Then
                                        If mApplicatorStatus = False Then
                                            ChangeState(SysState.Fault)
                                        End If
                                        RaiseEvent mApplicatorConnectionStatusChanged(Me, mApplicatorStatus)
                                    End If

                                    CheckForReadyState()

                                Case SysEventCode.ApplicatorWarningChanged
                                    RaiseEvent EventProcessed(Me, m_CurState, EvInfo)

                                    Dim bWarning As Boolean = CBool(EvInfo.Data)

                                    'Adjust the amber light accordingly..
                                    mIOCtrl.SetSLAmber(bWarning)

                                Case SysEventCode.TampPositionChanged
                                    UpdateBackAirCylContact(CBool(EvInfo.Data))

                                Case SysEventCode.ProductPresent
                                    'This input is used to tell us when the beacon light is lit.
                                    BeaconLit()

                                    'The printer has printed a label and it needs to be applied....
                                Case SysEventCode.LabelPrinted
                                    ' Re-requests ApplyingLabel, which runs ExitState and
                                    ' EnterState for it again.
                                    ChangeState(SysState.ApplyingLabel)

                                Case SysEventCode.LabelApply_StartDelay
                                    EnableTampDelayTimer()

                                Case SysEventCode.LabelApply_DelayElapsed
                                    ApplyLabel()

                                Case SysEventCode.PauseChanged
                                    If mPauseIsEngaged = True Then
                                        m_PauseStatePrevState = m_CurState
                                        ChangeState(SysState.Paused)
                                    Else
                                        ChangeState(m_PauseStatePrevState)
                                        If TampDelayTmrIsRunning = True Then
                                            EnableTampDelayTimer()
                                        End If
                                    End If

                                Case SysEventCode.LabelApplied
                                    LabelApplied()
                            End Select

                        ' Paused: a single input change only updates the input mirrors in
                        ' UpdateInputStatus; ExitState rebuilds the tamp and label flags from them
                        ' when the pause ends.
                        Case SysState.Paused
                            Select Case EvInfo.EventCode

                                Case SysEventCode.InputChanged
                                    UpdateInputStatus(TryCast(EvInfo.Data, InputChange))

                                Case SysEventCode.IOStatusChanged,
                                     SysEventCode.PrinterStatusChanged,
                                     SysEventCode.ApplicatorStatusChanged,
                                     SysEventCode.CoreConnectionChanged,
                                     SysEventCode.CoreAuthenticationChanged
                                    If m_EventError IsNot Nothing Then
                                        RaiseEvent EventFailed(Me, m_CurState, EvInfo, m_EventError.ErrorString)
                                    End If

                                    If EvInfo.EventCode = SysEventCode.CoreAuthenticationChanged Then
                                        UpdateCoreConfig(m_mCoreIsAuthenticated)
                                    End If

                                    If EvInfo.EventCode = SysEventCode.IOStatusChanged Then
                                        RaiseEvent mIOCtrlConnectionStatusChanged(Me, mIOCtrl.IsConnected)
                                    End If

                                    If EvInfo.EventCode = SysEventCode.PrinterStatusChanged Then
                                        RaiseEvent mPrinterConnectionStatusChanged(Me, mPrinterCtrl.IsConnected)
                                    End If

                                    If EvInfo.EventCode = SysEventCode.ApplicatorStatusChanged Then
                                        If mApplicatorStatus = False Then
                                            ChangeState(SysState.Fault)
                                        End If
                                        RaiseEvent mApplicatorConnectionStatusChanged(Me, mApplicatorStatus)
                                    End If

                                    CheckForReadyState()

                                Case SysEventCode.ApplicatorWarningChanged
                                    RaiseEvent EventProcessed(Me, m_CurState, EvInfo)

                                    Dim bWarning As Boolean = CBool(EvInfo.Data)

                                    'Adjust the amber light accordingly..
                                    mIOCtrl.SetSLAmber(bWarning)

                                Case SysEventCode.TampPositionChanged
                                    UpdateBackAirCylContact(CBool(EvInfo.Data))

                                Case SysEventCode.ProductPresent
                                    'This input is used to tell us when the beacon light is lit.
                                    BeaconLit()

                                    'The printer has printed a label and it needs to be applied....
                                Case SysEventCode.LabelPrinted
                                    ChangeState(SysState.ApplyingLabel)

                                Case SysEventCode.LabelApply_StartDelay
                                    EnableTampDelayTimer()

                                Case SysEventCode.LabelApply_DelayElapsed
                                    ApplyLabel()

                                Case SysEventCode.PauseChanged
                                    ' Already paused: m_PauseStatePrevState keeps the state held
                                    ' before the pause.
                                    If mPauseIsEngaged = True Then
                                        ' Re-entering Paused makes m_PrevState Paused, while
                                        ' m_PauseStatePrevState still holds the state to resume.
                                        ChangeState(SysState.Paused)
                                    Else
                                        ChangeState(m_PauseStatePrevState)
                                        If TampDelayTmrIsRunning = True Then
                                            EnableTampDelayTimer()
                                        End If
                                    End If

                                Case SysEventCode.LabelApplied
                                    LabelApplied()

                            End Select

                        ' Failed: a lost applicator does not request Fault here.
                        Case SysState.Failed
                            Select Case EvInfo.EventCode

                                Case SysEventCode.InputChanged

                                    UpdateInputStatus(TryCast(EvInfo.Data, InputChange))

                                Case SysEventCode.IOStatusChanged,
                                     SysEventCode.PrinterStatusChanged,
                                     SysEventCode.ApplicatorStatusChanged,
                                     SysEventCode.CoreConnectionChanged,
                                     SysEventCode.CoreAuthenticationChanged
                                    If m_EventError IsNot Nothing Then
                                        RaiseEvent EventFailed(Me, m_CurState, EvInfo, m_EventError.ErrorString)
                                    End If

                                    If EvInfo.EventCode = SysEventCode.CoreAuthenticationChanged Then
                                        UpdateCoreConfig(m_mCoreIsAuthenticated)
                                    End If

                                    If EvInfo.EventCode = SysEventCode.IOStatusChanged Then
                                        RaiseEvent mIOCtrlConnectionStatusChanged(Me, mIOCtrl.IsConnected)
                                    End If

                                    If EvInfo.EventCode = SysEventCode.PrinterStatusChanged Then
                                        RaiseEvent mPrinterConnectionStatusChanged(Me, mPrinterCtrl.IsConnected)
                                    End If

                                    If EvInfo.EventCode = SysEventCode.ApplicatorStatusChanged Then
                                        RaiseEvent mApplicatorConnectionStatusChanged(Me, mApplicatorStatus)
                                    End If

                                    CheckForReadyState()

                                Case SysEventCode.ApplicatorWarningChanged
                                    RaiseEvent EventProcessed(Me, m_CurState, EvInfo)

                                    Dim bWarning As Boolean = CBool(EvInfo.Data)

                                    'Adjust the amber light accordingly..
                                    mIOCtrl.SetSLAmber(bWarning)

                                Case SysEventCode.TampPositionChanged
                                    UpdateBackAirCylContact(CBool(EvInfo.Data))

                                Case SysEventCode.ProductPresent
                                    'This input is used to tell us when the beacon light is lit.
                                    BeaconLit()

                                    'The printer has printed a label and it needs to be applied....
                                Case SysEventCode.LabelPrinted
                                    ChangeState(SysState.ApplyingLabel)

                                Case SysEventCode.LabelApply_StartDelay
                                    EnableTampDelayTimer()

                                Case SysEventCode.LabelApply_DelayElapsed
                                    ApplyLabel()

                                Case SysEventCode.LabelApplied
                                    LabelApplied()

                                Case SysEventCode.LabelFailed
                                    ' TryCast gives Nothing, not an exception, when the event data
                                    ' is not a String.
                                    RaiseEvent EventFailed(Me, m_CurState, EvInfo, TryCast(EvInfo.Data, String))


                                Case SysEventCode.PauseChanged
                                    If mPauseIsEngaged = True Then
                                        m_PauseStatePrevState = m_CurState
                                        ChangeState(SysState.Paused)
                                    Else
                                        ChangeState(m_PauseStatePrevState)
                                        If TampDelayTmrIsRunning = True Then
                                            EnableTampDelayTimer()
                                        End If
                                    End If

                                Case SysEventCode.SystemReady
                                    RaiseEvent EventProcessed(Me, m_CurState, EvInfo)

                            End Select

                        ' Fault: the only state that handles ReprintLabel and ResetFault;
                        ' ApplicatorWarningChanged has no case here, so the amber light is left as
                        ' it is.
                        Case SysState.Fault
                            Select Case EvInfo.EventCode

                                Case SysEventCode.InputChanged
                                    UpdateInputStatus(TryCast(EvInfo.Data, InputChange))

                                Case SysEventCode.IOStatusChanged,
                                     SysEventCode.PrinterStatusChanged,
                                     SysEventCode.ApplicatorStatusChanged,
                                     SysEventCode.CoreConnectionChanged,
                                     SysEventCode.CoreAuthenticationChanged
                                    If m_EventError IsNot Nothing Then
                                        RaiseEvent EventFailed(Me, m_CurState, EvInfo, m_EventError.ErrorString)
                                    End If

                                    If EvInfo.EventCode = SysEventCode.CoreAuthenticationChanged Then
                                        UpdateCoreConfig(m_mCoreIsAuthenticated)
                                    End If

                                    If EvInfo.EventCode = SysEventCode.IOStatusChanged Then
                                        RaiseEvent mIOCtrlConnectionStatusChanged(Me, mIOCtrl.IsConnected)
                                    End If

                                    If EvInfo.EventCode = SysEventCode.PrinterStatusChanged Then
                                        RaiseEvent mPrinterConnectionStatusChanged(Me, mPrinterCtrl.IsConnected)
                                    End If

                                    If EvInfo.EventCode = SysEventCode.ApplicatorStatusChanged Then
                                        RaiseEvent mApplicatorConnectionStatusChanged(Me, mApplicatorStatus)
                                    End If

                                    CheckForReadyState()

                                Case SysEventCode.TampPositionChanged
                                    UpdateBackAirCylContact(CBool(EvInfo.Data))

                                Case SysEventCode.ProductPresent
                                    'This input is used to tell us when the beacon light is lit.
                                    BeaconLit()

                                    'The printer has printed a label and it needs to be applied....
                                Case SysEventCode.LabelPrinted
                                    ChangeState(SysState.ApplyingLabel)

                                Case SysEventCode.LabelApply_StartDelay
                                    EnableTampDelayTimer()

                                Case SysEventCode.LabelApply_DelayElapsed
                                    ApplyLabel()

                                Case SysEventCode.LabelApplied
                                    LabelApplied()

                                Case SysEventCode.ReprintLabel
                                    ' PrintLabel still prints only when pause is off and no label
                                    ' is, or was, on the tamp.
                                    PrintLabel()

                                Case SysEventCode.ResetFault
                                    ' Recovery from Fault goes through CheckForReadyState, which
                                    ' requests Idle when every check passes.
                                    ResetOperatorFault()

                                Case SysEventCode.PauseChanged
                                    If mPauseIsEngaged = True Then
                                        m_PauseStatePrevState = m_CurState
                                        ChangeState(SysState.Paused)
                                    Else
                                        ChangeState(m_PauseStatePrevState)
                                        If TampDelayTmrIsRunning = True Then
                                            EnableTampDelayTimer()
                                        End If
                                    End If

                                Case SysEventCode.SystemReady
                                    RaiseEvent EventProcessed(Me, m_CurState, EvInfo)

                            End Select

                        ' WaitForProduct, Finished and Reset have no branch, so every event in
                        ' them is reported as failed.
                        Case Else
                            'Unknown
                            ProcessUnhandledEvent(EvInfo)

                    End Select

                End SyncLock

            ElseIf EvInfo IsNot Nothing Then
                ' Reached when a request was pending before this event, such as the Startup
                ' request Setup makes before the loop starts. Events other than these codes are
                ' dropped.
                Select Case EvInfo.EventCode
                    Case SysEventCode.IOStatusChanged,
                         SysEventCode.PrinterStatusChanged,
                         SysEventCode.CoreAuthenticationChanged

                        If EvInfo.EventCode = SysEventCode.CoreAuthenticationChanged Then
                            UpdateCoreConfig(m_mCoreIsAuthenticated)
                        End If

                        If EvInfo.EventCode = SysEventCode.IOStatusChanged Then
                            RaiseEvent mIOCtrlConnectionStatusChanged(Me, mIOCtrl.IsConnected)
                        End If

                        If EvInfo.EventCode = SysEventCode.PrinterStatusChanged Then
                            RaiseEvent mPrinterConnectionStatusChanged(Me, mPrinterCtrl.IsConnected)
                        End If

                        If EvInfo.EventCode = SysEventCode.ApplicatorStatusChanged Then
                            If mApplicatorStatus = False Then
                                ChangeState(SysState.Fault)
                            End If
                            RaiseEvent mApplicatorConnectionStatusChanged(Me, mApplicatorStatus)
                        End If
                        ' EventProcessed carries the state about to be left, since the pending
                        ' request is applied just below.
                        RaiseEvent EventProcessed(Me, m_CurState, EvInfo)

                End Select

            End If

            ' Applied after the lock is released and the branch has finished, so the whole
            ' dispatch saw one state and the request takes effect before the next event.
            If m_StateChangeReq IsNot Nothing Then
                ApplyStateChange(m_StateChangeReq.CurrentState)
                m_StateChangeReq = Nothing
            End If

        Catch ex As Exception
            AppLogger.LogMsg(LogLevel.Critical,
                             "clsSystemManager.ProcessEvent - Exception [{0}], Detail = {1}",
                             ex.Message,
                             ex.ToString)
        End Try
    End Sub

#End Region

#Region "Private system methods"
    ''' <summary>
    ''' Requests a state change.  The request is applied at the end of the current event processing.
    ''' </summary>
    Private Sub ChangeState(ByVal State As SysState)
        ' Only one request is kept: a second call while the same event is handled replaces the
        ' first, so the last call wins.
        m_StateChangeReq = New StateChangeRequest(State)
    End Sub

    Private Sub SetEventError(Format As String, ParamArray Params As Object())
        ' String.Format runs here, so a format string with unbalanced braces throws from this
        ' call.
        m_EventError = New EventError(Format, Params)
    End Sub

    ''' <summary>
    ''' Runs even when the new state equals the current one, so EnterState's outputs and queued
    ''' events repeat; for Idle that queues another SystemReady.
    ''' </summary>
    Private Sub ApplyStateChange(ByVal NewState As SysState)
        Try
            ' ExitState runs while m_CurState still holds the state being left.
            ExitState()
            ' m_PrevState keeps the state being left. CheckForReadyState returns to it when the
            ' system recovers, pause released, in a state other than Startup, Failed, Fault or Idle.
            m_PrevState = m_CurState
            m_CurState = NewState
            EnterState()
            ' Raised after EnterState, on the worker thread; ExitState and EnterState catch their
            ' own exceptions, so it is raised even when they fail.
            RaiseEvent StateChanged(Me, m_PrevState, m_CurState)
        Catch ex As Exception
            AppLogger.LogMsg(LogLevel.Critical,
                             "clsSystemManager.ApplyStateChange - Unexpected Exception, Error = {0}",
                             ex)
        End Try
    End Sub

    ''' <summary>
    ''' Sets the stack lights (and starts work where required) on entering the current state.
    ''' </summary>
    Private Sub EnterState()
        Try
            Select Case m_CurState
                ' Startup shows green and amber with red and the buzzer off.
                Case SysState.Startup
                    AppLogger.LogMsg(LogLevel.Debug, "clsSystemManager.EnterState - Entering state [{0}]", "Startup")
                    mIOCtrl.SetSLRed(False)
                    mIOCtrl.SetAudibleState(False)
                    mIOCtrl.SetSLAmber(True)
                    mIOCtrl.SetSLGreen(True)

                Case SysState.Idle
                    mIOCtrl.SetSLRed(False)
                    mIOCtrl.SetAudibleState(False)
                    ' In Idle and ApplyingLabel, amber marks a core that is not authenticated.
                    If m_mCoreIsAuthenticated Then
                        mIOCtrl.SetSLAmber(False)
                    Else
                        mIOCtrl.SetSLAmber(True)
                    End If
                    mIOCtrl.SetSLGreen(True)
                    ' SystemReady is handled in Idle by raising EventProcessed, unless the state
                    ' changes first.
                    QueueEvent(New SysEvent(SysEventCode.SystemReady, Nothing))

                Case SysState.Failed
                    mIOCtrl.SetSLRed(True)
                    mIOCtrl.SetAudibleState(True)
                    mIOCtrl.SetSLAmber(False)
                    mIOCtrl.SetSLGreen(False)
                    ' Failed also turns the system-ready output off; Fault leaves it as it is.
                    mIOCtrl.SetSystemReadyState(False)

                Case SysState.Fault
                    mIOCtrl.SetSLRed(True)
                    mIOCtrl.SetAudibleState(True)
                    mIOCtrl.SetSLAmber(False)
                    mIOCtrl.SetSLGreen(False)

                Case SysState.PrintLabels
                    mIOCtrl.SetSLRed(False)
                    mIOCtrl.SetAudibleState(False)
                    mIOCtrl.SetSLAmber(False)
                    mIOCtrl.SetSLGreen(True)
                    ' Printing is skipped while a label is already on the tamp.
                    If Not mLabelOnTamp Then
                        PrintLabel()
                    End If

                Case SysState.ApplyingLabel
                    mIOCtrl.SetSLRed(False)
                    mIOCtrl.SetAudibleState(False)
                    If m_mCoreIsAuthenticated Then
                        mIOCtrl.SetSLAmber(False)
                    Else
                        mIOCtrl.SetSLAmber(True)
                    End If
                    mIOCtrl.SetSLGreen(True)

                Case SysState.Paused
                    ' Paused shows red with the buzzer on.
                    mIOCtrl.SetSLRed(True)
                    mIOCtrl.SetAudibleState(True)
                    mIOCtrl.SetSLAmber(False)
                    mIOCtrl.SetSLGreen(False)

                Case SysState.Finished
                    ChangeState(SysState.Idle)
                    mIOCtrl.SetSLRed(False)
                    mIOCtrl.SetAudibleState(False)
                    mIOCtrl.SetSLAmber(False)
                    mIOCtrl.SetSLGreen(True)
            End Select
        Catch ex As Exception
            AppLogger.LogMsg(LogLevel.Critical,
                             "clsSystemManager.EnterState - Unexpected Exception, Error = {0}",
                             ex)
        End Try
    End Sub

    ''' <summary>
    ''' Cleans up the current state before leaving it.
    ''' </summary>
    Private Sub ExitState()
        Try
            Select Case m_CurState
                Case SysState.Paused
                    ' Leaving Paused rebuilds the tamp flags from the input 4 mirror, because
                    ' single input changes only update the mirrors while paused: the tamp counts
                    ' as home with no partial cycle, and both label flags follow the sensor.
                    If mInput4_LabelOnTamp Then
                        mLabelOnTamp = True
                        mLabelWasOnTamp = True
                        mTampHome = True
                        mTampWasExtended = False
                    Else
                        mLabelOnTamp = False
                        mLabelWasOnTamp = False
                        mTampHome = True
                        mTampWasExtended = False
                    End If
                ' The other states need no exit work.
                Case SysState.Startup
                Case SysState.Idle
                Case SysState.PrintLabels
                Case SysState.WaitForProduct
                Case SysState.ApplyingLabel
                Case SysState.Finished
                Case SysState.Reset
                Case SysState.Failed
                Case SysState.Fault
            End Select
        Catch ex As Exception
            AppLogger.LogMsg(LogLevel.Critical,
                             "clsSystemManager.ExitState - Unexpected Exception, Error = {0}",
                             ex)
        End Try
    End Sub

#End Region

#Region "Private Messaging / Processing"
    ''' <summary>
    ''' Wraps the code and data in a SysEvent; callers on any thread use this to reach the worker
    ''' thread.
    ''' </summary>
    Private Sub QueueEvent(EventCode As SysEventCode, Optional Data As Object = Nothing)
        m_EventQueue.TryEnqueue(New SysEvent(EventCode, Data))
    End Sub

    Private Sub QueueEvent(Ev As SysEvent)
        m_EventQueue.TryEnqueue(Ev)
    End Sub

    Private Sub ProcessUnhandledEvent(EvInfo As SysEvent)
        ' The event's ToString fills the placeholder: a LabelApplied event with no data gives
        ' FAIL:EVENT[EVENT[LabelApplied]], REASON[Unhandled in the current state].
        SetEventError("FAIL:EVENT[{0}], REASON[Unhandled in the current state]",
                      EvInfo)

        If m_EventError IsNot Nothing Then
            RaiseEvent EventFailed(Me, m_CurState, EvInfo, m_EventError.ErrorString)
        End If

    End Sub

#End Region

#Region "Core Control Stuff..."
    ''' <summary>
    ''' Replaces the shared core client: an existing one is shut down and given 500 ms before the
    ''' new client is created, wired and started.
    ''' </summary>
    Private Sub StartCoreControl(coreResourceCode As String)
        If mCoreCtrl IsNot Nothing Then
            mCoreCtrl.Shutdown()
            System.Threading.Thread.Sleep(500)
            mCoreCtrl = Nothing
        End If

        mCoreCtrl = New CoreClientControl(App.Configuration.CoreEndPointName, coreResourceCode)
        AddHandler mCoreCtrl.ConnectionStatusChanged, AddressOf CoreApi_mCoreConnectionStatusChanged
        AddHandler mCoreCtrl.AuthenticationChanged, AddressOf CoreApi_mAuthenticationChanged

        mCoreCtrl.Start()
    End Sub


    ''' <summary>
    ''' Runs on the core client's thread; records visibility for RobConfigData and queues the
    ''' change.
    ''' </summary>
    Private Sub CoreApi_mCoreConnectionStatusChanged(ByVal obj As Object, ByVal IsConnected As Boolean)
        m_mCoreIsVisible = IsConnected
        QueueEvent(SysEventCode.CoreConnectionChanged, IsConnected)
    End Sub

    Private Sub CoreApi_mAuthenticationChanged(ByVal obj As Object, ByVal Response As CoreAuthResponse)
        ' A missing response is replaced by an error response, so it counts as not authenticated.
        If Response Is Nothing Then Response = New CoreAuthResponse(ErrorCode.UnableToParseCoreMessage, "UnableToParseCoreMessage")
        m_mCoreAuthResponse = Response
        m_mCoreCurAuthStat = m_mCoreIsAuthenticated
        m_mCoreIsAuthenticated = Not Response.IsError

        ' A loss of authentication is raised and queued at once; when dispatched, readiness is
        ' checked again and fails its final test.
        If m_mCoreIsAuthenticated = False Then
            RaiseEvent CoreAuthenticationChanged(Me, m_mCoreIsAuthenticated)
            QueueEvent(SysEventCode.CoreAuthenticationChanged, m_mCoreIsAuthenticated)
        Else
            ' The core data is loaded on the first authentication while m_DataUpdated is False; if
            ' loading fails, RobConfigData arms the retry timer and the authenticated report waits
            ' for On_CoreAuthTimerElapsed.
            If m_mCoreIsAuthenticated And Not m_DataUpdated Then
                m_DataUpdated = RobConfigData()
            End If
            CheckCoreConfigData()
        End If

        AppLogger.LogMsg(LogLevel.Debug, "SMT.ApiAuthChanged()  Authed:{0}", m_mCoreIsAuthenticated.ToString, m_DataUpdated.ToString)

    End Sub

    ''' <summary>
    ''' Reports the authentication once the core is authenticated and its data has been loaded.
    ''' </summary>
    Private Sub CheckCoreConfigData()
        ' Both flags are needed, so an authenticated core whose data has not loaded is not yet
        ' reported to subscribers or the state machine.
        If m_mCoreIsAuthenticated And m_DataUpdated Then
            RaiseEvent CoreAuthenticationChanged(Me, m_mCoreIsAuthenticated)
            QueueEvent(SysEventCode.CoreAuthenticationChanged, m_mCoreIsAuthenticated)
        End If
    End Sub

    ''' <summary>
    ''' Modify the core visibility state of the System Manager.
    ''' </summary>
    ''' <param name="Value"></param>
    Private Sub UpdateCoreConfig(ByVal Value As Boolean)
        ' The authentication result overwrites the value set by the connection callback;
        ' RobConfigData reads this flag before any fetch.
        m_mCoreIsVisible = Value
    End Sub

    ''' <summary>
    ''' Runs on a thread-pool thread. Nothing happens when the core is not authenticated, and since
    ''' the timer does not repeat, retries then stop until RobConfigData arms it again.
    ''' </summary>
    Private Sub On_CoreAuthTimerElapsed(sender As Object, e As System.Timers.ElapsedEventArgs)
        Try
            If m_mCoreIsAuthenticated Then
                m_DataUpdated = RobConfigData()
                ' Keeps retrying every 10 s until the data loads.
                mCoreAuthTimer.Enabled = Not m_DataUpdated
                CheckCoreConfigData()

            End If
        Catch ex As Exception
            AppLogger.LogMsg(LogLevel.Critical, "clsSystemManager.On_CoreAuthTimerElapsed - INVALID  = {0}", ex.ToString)
        End Try

    End Sub

    ''' <summary>
    ''' Copies the plant, line and product family tables and the product list from the core into the
    ''' local data set. Each fetch runs even if an earlier one failed; a failed call or an error
    ''' response marks the data unavailable, while an empty list leaves the local table unchanged
    ''' and does not. The result goes into m_DataUpdated and is returned, and a False result arms
    ''' the retry timer.
    ''' </summary>
    Private Function RobConfigData() As Boolean
        AppLogger.LogMsg(LogLevel.Debug, "Start Processing Core Data")
        Dim DataAvailable As Boolean = True

        Try
            ' No fetch is tried unless the core is visible; the result is then False.
            If m_mCoreIsVisible Then
                'Update plant data
                Dim respX As CoreTableMasterResponse = Nothing
                If mCoreCtrl.TableMaster_GetByTableName("tblPlants", respX) Then
                    If Not respX.IsError Then

                        If Not respX.TableMasterList Is Nothing AndAlso respX.TableMasterList.Count > 0 Then
                            ' The local table is cleared only when the core returned at least one
                            ' row, so an empty reply keeps the old rows.
                            If GalaxyTrackDataSet.tblPlants IsNot Nothing Then GalaxyTrackDataSet.tblPlants.Clear()

                            For Each itm As TableMaster In respX.TableMasterList
                                Dim drTM As dsGalaxyTrack.tblPlantsRow
                                drTM = GalaxyTrackDataSet.tblPlants.NewtblPlantsRow

                                ' Rows are copied only for entries of this table, skipping the
                                ' entry named after the table itself: for three entries where one
                                ' has TableEntry tblPlants, two rows are added.
                                If itm.TableName = "tblPlants" And itm.TableEntry <> "tblPlants" Then

                                    With itm
                                        drTM.RecordId = CInt(.RecordId)
                                        drTM.TableName = .TableName
                                        drTM.TableEntry = .TableEntry
                                        drTM.TableDescription = .Description
                                        drTM.Status = .Status
                                        drTM.TimeStamp = .TimeStamp
                                    End With

                                    drTM.EndEdit()
                                    GalaxyTrackDataSet.tblPlants.AddtblPlantsRow(drTM)
                                End If
                            Next

                            ' AcceptChanges marks the copied rows as unchanged.
                            GalaxyTrackDataSet.tblPlants.AcceptChanges()

                        End If
                    Else
                        DataAvailable = False
                    End If
                Else
                    DataAvailable = False
                End If
                AppLogger.LogMsg(LogLevel.Debug, "RobConfigData - Step 1: Data Available = {0}", DataAvailable.ToString)

                respX = Nothing
                If mCoreCtrl.TableMaster_GetByTableName("tblLines", respX) Then
                    If Not respX.IsError Then

                        If Not respX.TableMasterList Is Nothing AndAlso respX.TableMasterList.Count > 0 Then
                            If GalaxyTrackDataSet.tblLines IsNot Nothing Then GalaxyTrackDataSet.tblLines.Clear()

                            For Each itm As TableMaster In respX.TableMasterList
                                Dim drTM As dsGalaxyTrack.tblLinesRow
                                drTM = GalaxyTrackDataSet.tblLines.NewtblLinesRow

                                If itm.TableName = "tblLines" And itm.TableEntry <> "tblLines" Then

                                    With itm
                                        drTM.RecordId = CInt(.RecordId)
                                        drTM.TableName = .TableName
                                        drTM.TableEntry = .TableEntry
                                        drTM.TableDescription = .Description
                                        drTM.Status = .Status
                                        drTM.TimeStamp = .TimeStamp
                                    End With

                                    drTM.EndEdit()
                                    GalaxyTrackDataSet.tblLines.AddtblLinesRow(drTM)
                                End If
                            Next

                            GalaxyTrackDataSet.tblLines.AcceptChanges()

                        End If
                    Else
                        DataAvailable = False
                    End If
                Else
                    DataAvailable = False
                End If
                AppLogger.LogMsg(LogLevel.Debug, "RobConfigData - Step 1.5: Data Available = {0}", DataAvailable.ToString)


                If mCoreCtrl.TableMaster_GetByTableName("tblProductFamily", respX) Then
                    If Not respX.IsError Then

                        If Not respX.TableMasterList Is Nothing AndAlso respX.TableMasterList.Count > 0 Then
                            If GalaxyTrackDataSet.tblProductFamily IsNot Nothing Then GalaxyTrackDataSet.tblProductFamily.Clear()

                            For Each itm As TableMaster In respX.TableMasterList
                                Dim drTM As dsGalaxyTrack.tblProductFamilyRow
                                drTM = GalaxyTrackDataSet.tblProductFamily.NewtblProductFamilyRow

                                If itm.TableName = "tblProductFamily" And itm.TableEntry <> "tblProductFamily" Then

                                    With itm
                                        drTM.RecordId = CInt(.RecordId)
                                        drTM.TableName = .TableName
                                        drTM.TableEntry = .TableEntry
                                        drTM.TableDescription = .Description
                                        drTM.Status = .Status
                                        drTM.TimeStamp = .TimeStamp
                                    End With

                                    drTM.EndEdit()
                                    GalaxyTrackDataSet.tblProductFamily.AddtblProductFamilyRow(drTM)
                                End If
                            Next

                            GalaxyTrackDataSet.tblProductFamily.AcceptChanges()

                        End If
                    Else
                        DataAvailable = False
                    End If
                Else
                    DataAvailable = False
                End If
                AppLogger.LogMsg(LogLevel.Debug, "RobConfigData - Step 1.9: Data Available = {0}", DataAvailable.ToString)


                'Update Product data
                Dim respP As CoreProductResponse = Nothing
                ' Products replace the local table the same way, without the table-name filter.
                If mCoreCtrl.Product_GetAll(respP) Then
                    If Not respP.IsError Then

                        If Not respP.ProductList Is Nothing AndAlso respP.ProductList.Count > 0 Then
                            If GalaxyTrackDataSet.tblProducts IsNot Nothing Then GalaxyTrackDataSet.tblProducts.Clear()

                            For Each itm As Product In respP.ProductList
                                Dim drProp As dsGalaxyTrack.tblProductsRow
                                drProp = GalaxyTrackDataSet.tblProducts.NewtblProductsRow

                                With itm
                                    drProp.RecordId = .RecordId
                                    ' CULng throws on text that is not a non-negative whole
                                    ' number; the exception ends the method through the catch
                                    ' below.
                                    drProp.CompanyPrefix = CULng(.CompanyPrefix)
                                    drProp.GTIN = CULng(.GTIN)
                                    drProp.GTIN12 = CULng(.GTIN12)
                                    drProp.GTIN13 = CULng(.GTIN13)

                                    drProp.BrandName = .BrandName
                                    drProp.Brand1Language = .Brand1Language
                                    drProp.ProductDescription = .ProductDescription
                                    drProp.Desc1Language = .Desc1Language
                                    drProp.ProductIndustry = .ProductIndustry
                                    drProp.PackagingLevel = .PackagingLevel
                                    drProp.IsVariable = .IsVariable
                                    drProp.IsPurchasable = .IsPurchasable
                                    drProp.StatusLabel = .StatusLabel
                                    drProp.DateAvailableforReuse = .DateAvailableforReuse

                                    drProp.Height = .Height
                                    drProp.Width = .Width
                                    drProp.Depth = .Depth
                                    drProp.DimensionMeasure = .DimensionMeasure
                                    drProp.GrossWeight = .GrossWeight
                                    drProp.NetWeight = .NetWeight
                                    drProp.WeightMeasure = .WeightMeasure

                                    drProp.SKU = .SKU
                                    drProp.Comments = .Comments
                                    drProp.HasImage = .HasImage
                                    drProp.CCPEnhanced = .CCPEnhanced
                                    drProp.SubBrandName = .SubBrandName
                                    drProp.ProductDescriptionShort = .ProductDescriptionShort
                                    drProp.LabelDescription = .LabelDescription

                                    drProp.NetContent1Count = .NetContent1Count
                                    drProp.NetContent1UnitOfMeasure = .NetContent1UnitOfMeasure
                                    drProp.NetContent2Count = .NetContent2Count
                                    drProp.NetContent2UnitOfMeassure = .NetContent2UnitOfMeasure
                                    drProp.NetContent3Count = .NetContent3Count
                                    drProp.NetContent3UnitOfMeasure = .NetContent3UnitOfMeasure

                                    drProp.BrandName2 = .BrandName2
                                    drProp.Brand2Language = .Brand2Language
                                    drProp.Description2 = .Description2
                                    drProp.GlobalProductClassification = .GlobalProductClassification
                                    drProp.ImageURL = .ImageURL
                                    drProp.ImageURLValidation = .ImageURLValidation
                                    drProp.TargetMarket = .TargetMarket
                                    drProp.LastModifiedDate = .LastModifiedDate
                                    drProp.ProductFamily = .ProductFamily
                                End With

                                drProp.EndEdit()
                                GalaxyTrackDataSet.tblProducts.AddtblProductsRow(drProp)
                            Next

                            GalaxyTrackDataSet.tblProducts.AcceptChanges()

                        End If
                    Else
                        DataAvailable = False
                    End If
                Else
                    DataAvailable = False
                End If

                AppLogger.LogMsg(LogLevel.Debug, "RobConfigData - Step 2: Data Available = {0}", DataAvailable.ToString)

            Else
                DataAvailable = False
                AppLogger.LogMsg(LogLevel.Debug, "RobConfigData - Not connected to api : {0}", mCoreCtrl.IsConnected.ToString)
            End If
            If DataAvailable = False Then
                ' The retry timer is armed whenever data is unavailable, including when the core
                ' is not visible.
                mCoreAuthTimer.Enabled = True
            End If

            m_DataUpdated = DataAvailable

        Catch ex As Exception
            ' After an exception the timer is not armed and m_DataUpdated is not written here; the
            ' return value is DataAvailable as it stood when the exception was thrown.
            AppLogger.LogMsg(LogLevel.Critical, "clsSystemManager.On_CoreAuthTimerElapsed - INVALID  = {0}", ex.ToString)
        End Try

        Return DataAvailable

    End Function
#End Region

    ''' <summary>
    ''' Creates the printer controller from the configured printer address, attaches its four
    ''' callbacks and starts it. After an exception mPrinterCtrl may stay Nothing, which
    ''' PrinterIsOnline reports as offline.
    ''' </summary>
    Private Sub InitializePrinter()
        Try
            Dim cfgParam As New ZebraConfig(App.Configuration.PrinterIPAddress, False)
            mPrinterCtrl = New PrinterControl(cfgParam)
            AddHandler mPrinterCtrl.ConnectionStatusChanged, AddressOf mPrinterCtrl_PrinterConnectionStatusChanged
            AddHandler mPrinterCtrl.LabelPrinted, AddressOf mPrinterCtrl_LabelPrinted
            AddHandler mPrinterCtrl.PrintQueueEmpty, AddressOf mPrinterCtrl_PrintQueueEmpty
            AddHandler mPrinterCtrl.StateChange, AddressOf mPrinterCtrl_StateChange
            mPrinterCtrl.Start()

        Catch ex As Exception
            AppLogger.LogMsg(LogLevel.Warning,
                             "clsSystemmanager.InitlizePrinter - A {0} exception occurred, msg = {1}",
                             "MOVE", ex.Message & vbCrLf & "DETAIL: " & ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Handlers are removed first so no callback queues events during shutdown; the loop then waits
    ''' in 2.5 s steps with 0.5 s sleeps until the controller reports it has stopped.
    ''' </summary>
    Private Sub ShutdownAndCleanPrinter()
        Try

            RemoveHandler mPrinterCtrl.ConnectionStatusChanged, AddressOf mPrinterCtrl_PrinterConnectionStatusChanged
            RemoveHandler mPrinterCtrl.LabelPrinted, AddressOf mPrinterCtrl_LabelPrinted
            RemoveHandler mPrinterCtrl.PrintQueueEmpty, AddressOf mPrinterCtrl_PrintQueueEmpty
            RemoveHandler mPrinterCtrl.StateChange, AddressOf mPrinterCtrl_StateChange

            mPrinterCtrl.ShutdownWithWait(2000)
            While mPrinterCtrl.WaitForShutdown(2500) = False
                System.Threading.Thread.Sleep(500)
            End While

            If mPrinterCtrl.IsRunning Then
                mPrinterCtrl.Shutdown()
            End If

            mPrinterCtrl = Nothing

        Catch ex As Exception
            AppLogger.LogMsg(LogLevel.Warning,
                             "clsSystemmanager.ShutdownPrinter - A {0} exception occurred, msg = {1}",
                             "MOVE", ex.Message & vbCrLf & "DETAIL: " & ex.ToString)
        End Try
    End Sub


    ''' <summary>
    ''' Runs on the printer's thread; records the flag and queues PrinterStatusChanged.
    ''' </summary>
    Private Sub mPrinterCtrl_PrinterConnectionStatusChanged(ByVal PrinterCtrl As PrinterControl, ByVal IsConnected As Boolean)
        mPrinter_isConnected = IsConnected
        QueueEvent(SysEventCode.PrinterStatusChanged, IsConnected)

    End Sub


    Private Sub mPrinterCtrl_StateChange(PrinterCtrl As PrinterControl, NewState As PrinterControl.CtrlState)
        Update_PrinterState(NewState)
    End Sub


    ''' <summary>
    ''' Keeps the last two controller states; the older one is overwritten on every change.
    ''' </summary>
    Private Sub Update_PrinterState(ByVal NewState As PrinterControl.CtrlState)
        mPrevPrinterState = mCurPrinterState
        mCurPrinterState = NewState
    End Sub

    Private Sub mPrinterCtrl_PrintQueueEmpty(ByVal PrinterCtrl As PrinterControl)

    End Sub

#Region "  --- FUNCTION GENERATING CREATION OF THE GTIN-96 AT THE TIME OF SCANNING THE PACKAGE"
    ''' <summary>
    ''' Builds the SGTIN-96 tag value for the next label from the configured GTIN data and the daily reference counter
    ''' </summary>
    ''' <returns></returns>
    Private Function CreateSGTIN96Value() As Tag96SGTIN
        ' Stays Nothing only when an exception occurs before the tag object is built.
        Dim SS96 As Tag96SGTIN = Nothing
        Try
            Dim dTimestamp As DateTime
            Dim gtin14DataStr As String
            Dim gtin12Data As ULong
            Dim stringSS96 As String

            ' Today's date at midnight, compared with the saved date to decide whether the daily
            ' reference continues or restarts.
            dTimestamp = New DateTime(Now.Year, Now.Month, Now.Day)

            ' Same day: the reference goes up by one, e.g. 41 to 42. New day: the saved date is
            ' updated and the reference restarts at 1. The counter moves before the checks below,
            ' so a call that requests Fault also uses a number.
            If App.Configuration.CurrentDate = dTimestamp Then
                App.Configuration.GTINReferecnce = CULng(App.Configuration.GTINReferecnce + 1)
            Else
                App.Configuration.CurrentDate = dTimestamp
                App.Configuration.GTINReferecnce = 1
            End If

            gtin14DataStr = App.Configuration.GTINValue.ToString
            gtin12Data = 0

            ' Fewer than 12 digits, or any of the six required settings at zero, requests Fault
            ' through ChangeState.
            If App.Configuration.GTINValue.ToString.Length < 12 Then
                ChangeState(SysState.Fault)
            ElseIf App.Configuration.PlantValue = 0 Or App.Configuration.LineValue = 0 Or App.Configuration.GTINFilter = 0 Or App.Configuration.GRINPartition = 0 Or App.Configuration.GTINCompanyPrefix = 0 Or App.Configuration.GTINValue = 0 Then
                ChangeState(SysState.Fault)
            Else
                ' Takes the digits from position 8 on: for a 14-digit value that is its last 6
                ' digits, for a 12-digit value its last 4.
                gtin12Data = Convert.ToUInt64(gtin14DataStr.Substring(8))
            End If

            ' Year and day of year (1 to 366) go in as 16-bit values, with the plant and line
            ' settings and the daily reference.
            SS96 = New Tag96SGTIN(
            App.Configuration.GTINFilter,
            App.Configuration.GRINPartition,
            App.Configuration.GTINCompanyPrefix,
            gtin12Data,
            CUShort(App.Configuration.PlantValue),
            CUShort(App.Configuration.LineValue),
            CUShort(Now.Year),
            CUShort(Now.DayOfYear),
            App.Configuration.GTINReferecnce)

            SS96.GetHexStringFull()
            stringSS96 = CStr(SS96.GetTagUriString)
            ' The tag's hex string is saved in configuration until UpdateTampHome clears it after
            ' reporting the tag.
            App.Configuration.GTINTagData_Hold = SS96.GetHexStringFull

            mCurProdVal = SS96

            RaiseEvent TagPrintResult(Me, True, stringSS96)
            ' Write saves the new reference and date along with the held tag.
            App.Configuration.Write()
        Catch ex As Exception
            AppLogger.LogMsg(LogLevel.Warning,
                             "clsScanManager.CreateSGTIN96Value - A {0} exception occurred, msg = {1}",
                             "MOVE", ex.Message & vbCrLf & "DETAIL: " & ex.ToString)
        End Try
        Return SS96

    End Function

    ''' <summary>
    ''' Builds a new tag and sends its label to the printer, but only when pause is off and no label
    ''' is, or was, on the tamp; otherwise nothing is printed and the current tag is kept.
    ''' </summary>
    Private Sub PrintLabel()
        Try
            If PauseSystem = False AndAlso (Me.mLabelOnTamp = False And mLabelWasOnTamp = False) Then

                mCurProdVal = CreateSGTIN96Value()

                If mCurProdVal IsNot Nothing Then
                    ' The label format is built from the tag's hex string.
                    Dim label As String = PrinterLabel.BuildLabelFormat(mCurProdVal.GetHexString)
                    AppLogger.LogMsg(LogLevel.Debug,
                                     "clsSystemManager.PrintLabel - sending to printer format - {0}",
                                     label)

                    mPrinterCtrl.SendLabelFormat(label)
                End If
            End If
        Catch ex As Exception
            AppLogger.LogMsg(LogLevel.Warning,
                             "clsSystemmanager.PrintLabel- A {0} exception occurred, msg = {1}",
                             "MOVE", ex.Message & vbCrLf & "DETAIL: " & ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Runs on the printer's thread. A printed label queues LabelPrinted with the printer message;
    ''' a failure sets the red light and buzzer directly, then queues LabelFailed.
    ''' </summary>
    Private Sub mPrinterCtrl_LabelPrinted(ByVal PrinterCtrl As PrinterControl, ByVal bPrinted As Boolean, ByVal msg As String)
        Try
            If bPrinted = True Then

                Dim strRFIDLbl As String = msg
                If Not strRFIDLbl Is Nothing AndAlso Not String.IsNullOrEmpty(strRFIDLbl.Trim) Then
                    Dim RFIDLbl() As String = strRFIDLbl.Split(New Char() {","c})
                    Dim intLbl As Integer = 0

                    ' The message is read as two comma-separated fields; when the first equals
                    ' PrinterControl.ULAppAck and the second is numeric, the second becomes
                    ' intLbl, e.g. ULAppAck followed by ,7 gives 7.
                    If RFIDLbl.Length = 2 AndAlso RFIDLbl(0) = PrinterControl.ULAppAck Then
                        'Upper Entry
                        If IsNumeric(RFIDLbl(1)) Then intLbl = CInt(RFIDLbl(1))
                    End If
                End If

                QueueEvent(SysEventCode.LabelPrinted, msg)
            Else
                'Update Confirmation Label

                Dim strRFIDLbl As String = msg
                If Not strRFIDLbl Is Nothing AndAlso Not String.IsNullOrEmpty(strRFIDLbl.Trim) Then
                    Dim RFIDLbl() As String = strRFIDLbl.Split(New Char() {","c})
                    Dim intLbl As Integer = 0

                    If RFIDLbl.Length = 2 AndAlso RFIDLbl(0) = PrinterControl.ULAppAck Then
                        'Upper Entry
                        If IsNumeric(RFIDLbl(1)) Then intLbl = CInt(RFIDLbl(1))

                    End If
                End If

                '----------Turn Red Light and Alarm On
                mIOCtrl.SetSLRed(True)
                ' These outputs are set from the printer's thread, ahead of any state change the
                ' queued event brings.
                mIOCtrl.SetAudibleState(True)
                mIOCtrl.SetSLGreen(False)
                mIOCtrl.SetSLAmber(False)
                ' The event data is the Boolean False, not a message string.
                QueueEvent(SysEventCode.LabelFailed, bPrinted)
            End If
        Catch ex As Exception
            AppLogger.LogMsg(LogLevel.Warning,
                             "clsSystemmanager.mPrinterCtrl_LabelPrinted- A {0} exception occurred, msg = {1}",
                             "mPrinterCtrl_LabelPrinted", ex.Message & vbCrLf & "DETAIL: " & ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Recovery proceeds only with the IO board connected and the printer controller ready;
    ''' otherwise the fault stays until the next ResetFault.
    ''' </summary>
    Private Sub ResetOperatorFault()
        'Reset Red Light
        If mIOCtrl.IsConnected Then
            If mPrinterCtrl.IsReady Then
                CheckForReadyState()
            End If
        End If

    End Sub

#End Region

    ''' <summary>
    ''' Checks, in order, the tag settings, the IO board, the applicator and the printer, setting
    ''' the red light and an error for each that fails and raising EventProcessed with the status of
    ''' each device it reaches. When every condition holds it turns green on, may eject a label left
    ''' on the tamp at startup, and requests the next state.
    ''' </summary>
    Private Sub CheckForReadyState()
        Try
            ' Tag building needs all six values nonzero. CreateSGTIN96Value applies the same test
            ' before it builds a tag. A zero value requests Fault and ends the check, so no later
            ' request replaces the Fault.
            If App.Configuration.PlantValue = 0 Or App.Configuration.LineValue = 0 Or App.Configuration.GTINFilter = 0 Or App.Configuration.GRINPartition = 0 Or App.Configuration.GTINCompanyPrefix = 0 Or App.Configuration.GTINValue = 0 Then
                ChangeState(SysState.Fault)
                Return
            End If

            ' Before the first full start a missing IO board leaves the state unchanged;
            ' afterwards it requests Fault.
            If mIOCtrl Is Nothing OrElse mIOCtrl.IsConnected = False Then
                mIOCtrl.SetSLRed(True)
                SetEventError("DigitalIO_NotConnected")
                If mSystemIsCompletelyPreped = True Then
                    ChangeState(SysState.Fault)
                End If
                Return
            End If
            ' Reports the IO status through an event built here, not one taken from the queue.
            RaiseEvent EventProcessed(Me, m_CurState, New SysEvent(SysEventCode.IOStatusChanged, mIOCtrl.IsConnected))


            ' Tests the applicator input flag; a missing printer controller also fails this check.
            If mPrinterCtrl Is Nothing OrElse mApplicatorStatus = False Then
                mIOCtrl.SetSLRed(True)

                SetEventError("PaserApplicator_Not_Connected")
                If mSystemIsCompletelyPreped = True Then
                    ChangeState(SysState.Fault)
                End If
                RaiseEvent EventProcessed(Me, m_CurState, New SysEvent(SysEventCode.ApplicatorStatusChanged, mApplicatorStatus))
            Else
                RaiseEvent EventProcessed(Me, m_CurState, New SysEvent(SysEventCode.ApplicatorStatusChanged, mApplicatorStatus))
            End If


            If mPrinterCtrl Is Nothing OrElse mPrinterCtrl.PrinterIsReady = False Then
                mIOCtrl.SetSLRed(True)

                SetEventError("Printer_NotConnected")
                If mSystemIsCompletelyPreped = True Then
                    ChangeState(SysState.Fault)
                End If

                RaiseEvent EventProcessed(Me, m_CurState, New SysEvent(SysEventCode.PrinterStatusChanged, mPrinterCtrl.PrinterIsReady))
            Else
                RaiseEvent EventProcessed(Me, m_CurState, New SysEvent(SysEventCode.PrinterStatusChanged, mPrinterCtrl.PrinterIsReady))
            End If

            AppLogger.LogMsg(LogLevel.Debug, "clsSystemManager.CheckForReadyState- mIOCtrl.IsConnected = {0} _ mPrinterCtrl.PrinterIsReady = {1} _m_mCoreIsAuthenticated = {2} _ mApplicatorStatus = {3} ", _
                             mIOCtrl.IsConnected.ToString, mPrinterCtrl.PrinterIsReady.ToString, m_mCoreIsAuthenticated.ToString, mApplicatorStatus.ToString, mLabelEject_AuthHold.ToString)

            ' Every device must be ready, the core authenticated with its data loaded, and both
            ' the reported and the live IO connection flags True.
            If mIOCtrl.IsConnected = True AndAlso mPrinterCtrl.IsReady = True AndAlso mPrinterCtrl.PrinterIsReady = True _
                AndAlso m_mCoreIsAuthenticated = True AndAlso m_DataUpdated = True _
                AndAlso mApplicatorStatus = True AndAlso mIOCtrl_isConnected = True AndAlso mPrinterCtrl.IsReady = True Then

                mIOCtrl.SetSLGreen(True)
                ' A label left on the tamp at the first full start is ejected once: only in
                ' Startup, before the system was ever fully prepared, and while the eject hold is
                ' 0.
                If (mLabelOnTamp Or mLabelWasOnTamp) And Not mSystemIsCompletelyPreped And mLabelEject_AuthHold = 0 And m_CurState = SysState.Startup Then
                    mLabelEject_AuthHold = 1
                    EjectLabel()
                End If
                ' While pause is engaged the system stays in, or goes back to, Paused. Otherwise
                ' recovery from Startup, Failed, Fault or Idle goes to Idle, and from any other
                ' state it returns to the state held before the last applied change.
                If mPauseIsEngaged Then
                    ChangeState(SysState.Paused)
                ElseIf m_CurState = SysState.Startup Or m_CurState = SysState.Failed Or m_CurState = SysState.Fault Or m_CurState = SysState.Idle Then
                    ChangeState(SysState.Idle)
                Else
                    ' Example: ApplyingLabel entered from Idle has m_PrevState Idle, so a status
                    ' event handled in ApplyingLabel that passes every check requests Idle.
                    ChangeState(m_PrevState)
                End If
                'System Initialized
                mSystemIsCompletelyPreped = True
            End If

        Catch ex As Exception
            AppLogger.LogMsg(LogLevel.Warning, "clsSystemManager.CheckForReadyState - Unexpected Exception, err = {0}", ex.ToString)
        End Try

    End Sub

#Region "Status events and State Functions"

    ''' <summary>
    ''' Runs on the IO board's thread; stores the reported flag and queues IOStatusChanged.
    ''' </summary>
    Private Sub mIOCtrl_ConnectionStatusChanged(ByVal IO As Object, ByVal IsConnected As Boolean)
        mIOCtrl_isConnected = IsConnected
        QueueEvent(SysEventCode.IOStatusChanged, IsConnected)
    End Sub

#Region "Input Event and State Functions"
    ''' <summary>
    ''' Runs on the IO board's thread. Subscribers get the change at once; the state machine gets it
    ''' when the queued event is dispatched.
    ''' </summary>
    Private Sub mIOCtrl_G400InputChanged(ByVal IO As Object, ByVal IChg As InputChange)

        If IChg.Index = 0 Then
            Select Case m_CurState
                Case SysState.Startup

                Case SysState.Idle

            End Select

        End If


        RaiseEvent InputChanged(Me, IChg)

        QueueEvent(SysEventCode.InputChanged, IChg)

    End Sub

    ''' <summary>
    ''' Index 0: Indicates whether or not the applicator system is ON
    ''' </summary>
    ''' <param name="Index">The index of the input changed event being reported</param>
    ''' <param name="State">The state the input has been placed into (0=Energized)</param>
    Private Sub UpdateApplicatorStatus(ByVal Index As Byte, ByVal State As Byte)
        ' Inputs are active-low: State 0 means energized, so 0 gives True.
        Dim bState As Boolean = (State = 0)

        If Index = 0 Then

            ' The printer controller, the applicator flag and the state machine each get the
            ' value; the queued ApplicatorStatusChanged event is what can request Fault.
            mPrinterCtrl.SetPrinterSystemReady(bState)
            mApplicatorStatus = bState
            QueueEvent(SysEventCode.ApplicatorStatusChanged, bState)
        End If
    End Sub

    ''' <summary>
    ''' Index 1: Indicates the applicator warning state
    ''' </summary>
    ''' <param name="Index">The index of the input changed event being reported</param>
    ''' <param name="State">The state the input has been placed into (0=Energized)</param>
    Private Sub UpdatePrinterWarningStatus(ByVal Index As Byte, ByVal State As Byte)
        Dim bWarning As Boolean = (State = 0)

        If Index = 1 Then
            ' Forwards the warning to the printer controller; the amber light is set when the
            ' queued event is dispatched.
            mPrinterCtrl.SetPrinterWarning(bWarning)

            QueueEvent(SysEventCode.ApplicatorWarningChanged, bWarning)
        End If
    End Sub


    ''' <summary>
    ''' Needs mCurProdVal set; when it is Nothing the call throws, the exception is logged and no
    ''' state change is requested.
    ''' </summary>
    Private Sub ProductReady()
        Try
            'Print the label to the label applicator......              ==>State = SysState.ApplyingLabel
            RaiseEvent TagPrintResult(Me, True, CStr(mCurProdVal.GetTagUriString))
            ChangeState(SysState.ApplyingLabel)
        Catch ex As Exception
            AppLogger.LogMsg(LogLevel.Warning,
                             "clsSystemmanager.mPrinterCtrl_LabelPrinted- A {0} exception occurred, msg = {1}",
                             "MOVE", ex.Message & vbCrLf & "DETAIL: " & ex.ToString)
        End Try
    End Sub


    ''' <summary>
    ''' Index 5: Counts the bundles passing the bundle sensor and triggers the label cycle.
    ''' </summary>
    Private Sub UpdateInBundleSensor(ByVal Index As Byte, ByVal State As Byte)
        ' Only the energized edge (State 0) counts a bundle; the release is ignored.
        If State = 0 Then
            Try
                Select Case m_CurState
                    ' Bundles in Startup, Paused or Fault are logged and not counted.
                    Case SysState.Startup, SysState.Paused, SysState.Fault
                        AppLogger.LogMsg(LogLevel.Debug,
                                         "clsSystemManager.UpdateInBundleSensor - Bundle ignored in state [{0}], tags on bundle = {1}",
                                         m_CurState.ToString, mTagsOnBundleCounter.ToString)
                        Return
                End Select

                ' Example with TagOnBundle 3: the first bundle prints a label and the second does
                ' nothing; the third to fifth start the tamp delay when a label is on the tamp,
                ' otherwise the cycle fails and the count restarts; the sixth, being above 3 + 2,
                ' fails the cycle when no label is on the tamp.
                mBundleProducedCount += 1
                mTagsOnBundleCounter += 1
                AppLogger.LogMsg(LogLevel.Debug,
                                 "clsSystemManager.UpdateInBundleSensor - Bundles produced = {0}, tags on bundle = {1}",
                                 mBundleProducedCount.ToString, mTagsOnBundleCounter.ToString)
                App.Configuration.BundleProducedCnt = mBundleProducedCount
                App.Configuration.TagsOnBundleCnt = mTagsOnBundleCounter
                App.Configuration.Write()

                ' The tests run in this order, so the first bundle always prints, even when
                ' TagOnBundle is 1 or less.
                If mTagsOnBundleCounter = 1 Then
                    PrintLabel()
                ElseIf mTagsOnBundleCounter > App.Configuration.TagOnBundle + 2 Then
                    If Not mLabelOnTamp Then
                        LabelFailed()
                        mTagsOnBundleCounter = 0
                    End If
                ElseIf mTagsOnBundleCounter >= App.Configuration.TagOnBundle Then
                    If mLabelOnTamp Then
                        ' Each bundle in this range arms the timer again, restarting the delay.
                        EnableTampDelayTimer()
                        mPlacedTagsCounter += 1
                    Else
                        LabelFailed()
                        ' The product-detect output is toggled here, as it is when the tamp delay
                        ' elapses.
                        mIOCtrl.ToggleProductDetect()
                        mTagsOnBundleCounter = 0
                    End If
                End If

                RaiseEvent mIncrementCounts(Me, mBundleProducedCount, mPlacedTagsCounter, mTagsOnBundleCounter)
                App.Configuration.BundleProducedCnt = mBundleProducedCount
                App.Configuration.TagsOnBundleCnt = mPlacedTagsCounter
                App.Configuration.Write()
            Catch ex As Exception
                AppLogger.LogMsg(LogLevel.Warning,
                                 "clsSystemmanager.UpdateInBundleSensor- A {0} exception occurred, msg = {1}",
                                 "MOVE", ex.Message & vbCrLf & "DETAIL: " & ex.ToString)
            End Try
        End If
    End Sub

    Private Sub BeaconLit()

    End Sub


    '---------------------------START TAMPER TIMER-----------------------------------
    Private Sub EnableTampDelayTimer()
        Try
            AppLogger.LogMsg(LogLevel.Debug,
                             "clsSystemManager.ProcessEvent - Tamp Delay Timer started. value = {0}",
                             mTagsOnBundleCounter.ToString)

            ' Due time and period both take the configured TampDelay in milliseconds, e.g. 250
            ' fires 250 ms after this call; the callback disarms the timer, so it fires once per
            ' arming, and a call while armed restarts the delay.
            tmr_TampDelay.Change(Convert.ToInt32(App.Configuration.TampDelay), Convert.ToInt32(App.Configuration.TampDelay))
            TampDelayTmrIsRunning = True

        Catch ex As Exception
            AppLogger.LogMsg(LogLevel.Warning,
                             "clsSystemmanager.EnableTampDelayTimer- A {0} exception occurred, msg = {1}",
                             "MOVE", ex.Message & vbCrLf & "DETAIL: " & ex.ToString)
        End Try

    End Sub

    ''' <summary>
    ''' Processes the Timer event on our thread then translates it to the event system.
    ''' </summary>
    Private Sub TamperDelayTmr_Elapsed(state As Object)
        ' Runs on a thread-pool thread: toggles product detect on the IO board, then disarms the
        ' timer and clears the running flag.
        mIOCtrl.ToggleProductDetect()
        AppLogger.LogMsg(LogLevel.Debug, _
                         "clsSystemManager.TamperDelayTmr_Elapsed - Tamp Timer ELAPSED.... remaining active tags = {0}", _
                         mTagsOnBundleCounter.ToString)
        tmr_TampDelay.Change(System.Threading.Timeout.Infinite, System.Threading.Timeout.Infinite)
        TampDelayTmrIsRunning = False

    End Sub


    ''' <summary>
    ''' Processes the end of the label application delay
    ''' </summary>
    Private Sub ApplyLabel()
    End Sub

    Private Sub EjectLabel()
        Try
            ' The eject output stays on after the wait; UpdateTampHome turns it off when the tamp
            ' leaves home with the hold at 1.
            mIOCtrl.EjectLabel(True)
            ' This sleep blocks the calling thread, which is the worker thread when called from
            ' CheckForReadyState.
            System.Threading.Thread.Sleep(1000)
            mIOCtrl.ToggleProductDetect()
            AppLogger.LogMsg(LogLevel.Debug, "clsSystemManager.EjectLabel - Label ejected")
        Catch ex As Exception
            AppLogger.LogMsg(LogLevel.Warning,
                             "clsSystemmanager.EnableTampDelayTimer- A {0} exception occurred, msg = {1}",
                             "MOVE", ex.Message & vbCrLf & "DETAIL: " & ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Index 4: Indicates whether or not a label is on the tamp pad
    ''' </summary>
    Private Sub UpdateLabelOnTamp(ByVal Index As Byte, ByVal State As Byte)
        ' State 0 (energized) means a label is on the pad.
        Dim bOnTamp As Boolean = (State = 0)
        mPrinterCtrl.SetLabelOnPad(bOnTamp)
        mLabelOnTamp = bOnTamp
        If mLabelOnTamp Then
            mLabelWasOnTamp = True
        End If
        ' A label that was on the pad and is now gone ends the bundle count for this cycle.
        If Not mLabelOnTamp And mLabelWasOnTamp Then
            mTagsOnBundleCounter = 0
        End If

        RaiseEvent TagOnTamp(Me, mLabelOnTamp)
        AppLogger.LogMsg(LogLevel.Debug,
                         "clsSystemManager.UpdateLabelOnTamp - State [{0}], LabelOnTamp = {1}, LabelWasOnTamp = {2}, TampHome = {3}, TampWasExtended = {4}",
                         m_CurState.ToString, mLabelOnTamp.ToString, mLabelWasOnTamp.ToString, mTampHome.ToString, mTampWasExtended.ToString)
    End Sub

    ''' <summary>
    ''' Updates the status of the back pressure pad air cylinder contact input.
    ''' </summary>
    ''' <param name="Extended">Value indicates if the back pressure pad has moved to the 'extended' position</param>
    Private Sub UpdateBackAirCylContact(ByVal Extended As Boolean)
    End Sub

    ''' <summary>
    ''' Index 3: Indicates whether or not the tamp is in its home position.  A full tamp cycle
    ''' (extend and return home) reports the applied tag to the core.
    ''' </summary>
    Private Sub UpdateTampHome(ByVal Index As Byte, ByVal State As Byte)
        Try
            Dim bHome As Boolean = (State = 0)
            AppLogger.LogMsg(LogLevel.Debug,
                             "clsSystemManager.UpdateTampHome - State [{0}], LabelOnTamp = {1}, LabelWasOnTamp = {2}, TampHome = {3}, TampWasExtended = {4}",
                             m_CurState.ToString, mLabelOnTamp.ToString, mLabelWasOnTamp.ToString, mTampHome.ToString, mTampWasExtended.ToString)

            Dim iTampStage As Integer = 0
            ' Leaving home marks the tamp as extended; iTampStage is local, so it starts at 0 on
            ' every call.
            If Not bHome Then
                iTampStage = 1
                mTampWasExtended = True
            End If
            If iTampStage = 1 And bHome Then
                iTampStage = 2
            End If

            mTampHome = bHome

            ' The first departure from home after an eject ends the eject: the hold moves to 2,
            ' the movement is not counted as an application, the latch follows the sensor and the
            ' eject output is released.
            If mLabelEject_AuthHold = 1 And Not bHome Then
                mLabelEject_AuthHold = 2
                mTampWasExtended = False
                If mLabelOnTamp Then
                    mLabelWasOnTamp = True
                Else
                    mLabelWasOnTamp = False
                End If
                mIOCtrl.EjectLabel(False)
            End If

            ' A return home after an extension completes a cycle when a label was on the pad or
            ' none is there now. Trace: a label on the pad latches mLabelWasOnTamp; input 3
            ' de-energizes, setting mTampWasExtended; input 3 energizes again, so this test passes
            ' and the tag is reported.
            If mTampHome And mTampWasExtended And (mLabelWasOnTamp Or Not mLabelOnTamp) Then
                ' LabelFailed clears mTampWasExtended and requests Idle, so a repeated home signal
                ' does not report the same tag twice.
                LabelFailed()
                If mCurProdVal IsNot Nothing Then
                    If mCurProdVal.SGTIN96Tag IsNot Nothing Then
                        Dim coreResp As CoreResponse = Nothing
                        ' The observation carries the tag's hex string, and the configured line
                        ' code becomes its station name.
                        Dim obs As New Observation(Now, mCurProdVal.SGTIN96Tag.GetHexString(), "", 1, Observation.ObservationType.Initialize, 0, "", "", "TagApplied", "Applied", "")
                        obs.StationName = App.Configuration.LineCode
                        obs.Type = "TagApplied"
                        obs.Status = "Applied"
                        AppLogger.LogMsg(LogLevel.Debug, "clsSystemManager.UpdateTampHome - Reporting the applied tag to the core")
                        mCoreCtrl.LogInitialization(obs, coreResp)
                        ' Clearing the current tag and the saved hex string ends this tag's cycle;
                        ' a later cycle without a new tag logs instead of reporting.
                        mCurProdVal = Nothing
                        App.Configuration.GTINTagData_Hold = String.Empty
                        App.Configuration.Write()
                    Else
                        AppLogger.LogMsg(LogLevel.Debug, "clsSystemManager.UpdateTampHome - No SGTIN-96 tag available to report")
                    End If
                Else
                    AppLogger.LogMsg(LogLevel.Debug, "clsSystemManager.UpdateTampHome - No current product value to report")
                End If
            End If

            If bHome And iTampStage = 2 Then
                iTampStage = 0
            End If
        Catch ex As Exception
            AppLogger.LogMsg(LogLevel.Warning,
                             "clsSystemmanager.UpdateTampHome- A {0} exception occurred, msg = {1}",
                             "MOVE", ex.Message & vbCrLf & "DETAIL: " & ex.ToString)
        End Try
    End Sub

    Private Sub LabelApplied()
        Try
        Catch ex As Exception
            AppLogger.LogMsg(LogLevel.Warning,
                             "clsSystemmanager.EnableTampDelayTimer- A {0} exception occurred, msg = {1}",
                             "MOVE", ex.Message & vbCrLf & "DETAIL: " & ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Closes a label cycle, failed or completed: the latch follows the current sensor, the
    ''' extension flag clears, and Idle is requested.
    ''' </summary>
    Private Sub LabelFailed()
        Try
            If mLabelOnTamp Then
                mLabelWasOnTamp = True
            Else
                mLabelWasOnTamp = False
            End If
            mTampWasExtended = False
            ChangeState(SysState.Idle)
        Catch ex As Exception
            AppLogger.LogMsg(LogLevel.Warning,
                             "clsSystemmanager.LabelFailed- A {0} exception occurred, msg = {1}",
                             "MOVE", ex.Message & vbCrLf & "DETAIL: " & ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Stores the state of each input (True when energized).
    ''' </summary>
    Private Sub UpdateInputStates(ByVal Index As Byte, ByVal State As Byte)
        Try
            ' Mirrors inputs 0 to 9 as True when energized (State 0); any other index, including
            ' the 255 refresh marker, changes nothing.
            Select Case Index
                Case 0
                    If State = 0 Then
                        mInput0_Applicator = True
                    Else
                        mInput0_Applicator = False
                    End If
                Case 1
                    If State = 0 Then
                        mInput1_ApplicatorWarning = True
                    Else
                        mInput1_ApplicatorWarning = False
                    End If
                Case 2
                    If State = 0 Then
                        mInput2 = True
                    Else
                        mInput2 = False
                    End If
                Case 3
                    If State = 0 Then
                        mInput3_TampHome = True
                    Else
                        mInput3_TampHome = False
                    End If
                Case 4
                    If State = 0 Then
                        mInput4_LabelOnTamp = True
                    Else
                        mInput4_LabelOnTamp = False
                    End If
                Case 5
                    If State = 0 Then
                        mInput5_BundleSensor = True
                    Else
                        mInput5_BundleSensor = False
                    End If
                Case 6
                    If State = 0 Then
                        mInput6 = True
                    Else
                        mInput6 = False
                    End If
                Case 7
                    If State = 0 Then
                        mInput7 = True
                    Else
                        mInput7 = False
                    End If
                Case 8
                    If State = 0 Then
                        mInput8 = True
                    Else
                        mInput8 = False
                    End If
                Case 9
                    If State = 0 Then
                        mInput9 = True
                    Else
                        mInput9 = False
                    End If
            End Select
        Catch ex As Exception
            AppLogger.LogMsg(LogLevel.Warning,
                             "clsSystemmanager.UpdateInputStates- A {0} exception occurred, msg = {1}",
                             "MOVE", ex.Message & vbCrLf & "DETAIL: " & ex.ToString)
        End Try
    End Sub


    Private Sub UpdateInputStatus(ByVal InputChg As InputChange)
        Try
            ' Index 255 with State 255 asks for a full refresh from bits 0 to 9 of InputRegister,
            ' where bit i is input i and 0 means energized. Example: a register of 16 has only bit
            ' 4 set, so input 0 reads energized (applicator on) and input 4 reads de-energized (no
            ' label on the tamp).
            If InputChg.Index = 255 AndAlso InputChg.State = 255 Then
                'Full input register refresh
                Dim bitState As Byte = 0
                For i As Integer = 0 To 9
                    bitState = CByte((InputChg.InputRegister >> i) And 1)
                    AppLogger.LogMsg(LogLevel.Debug,
                                     "clsSystemManager.UpdateInputStatus - Input [{0}] = {1}",
                                     i.ToString, bitState.ToString)
                    UpdateInputStates(CByte(i), bitState)
                    Select Case i
                        Case 0
                            mApplicatorStatus = mInput0_Applicator
                            UpdateApplicatorStatus(0, bitState)
                        Case 1
                            UpdatePrinterWarningStatus(1, bitState)
                        Case 2
                        Case 3
                            ' The refresh sets tamp home directly, without UpdateTampHome, so it
                            ' never completes a tamp cycle or reports a tag.
                            mTampHome = (bitState = 0)
                        Case 4
                            ' The label sensor refresh latches mLabelWasOnTamp but, unlike
                            ' UpdateLabelOnTamp, never resets the bundle count.
                            mLabelOnTamp = (bitState = 0)
                            mPrinterCtrl.SetLabelOnPad(mLabelOnTamp)
                            If mLabelOnTamp Then
                                mLabelWasOnTamp = True
                            End If
                            RaiseEvent TagOnTamp(Me, mLabelOnTamp)
                        Case Else
                    End Select
                Next
            End If

            ' Runs for the refresh marker too; UpdateInputStates ignores index 255, and the state
            ' branches below only log it or drop it.
            UpdateInputStates(InputChg.Index, InputChg.State)

            ' Paused has no branch, so while paused a single input change only updates the mirrors
            ' above.
            Select Case m_CurState
                Case SysState.Startup
                    Select Case InputChg.Index
                        Case 6, 7
                        Case 0
                            ' Startup copies the mirror first; UpdateApplicatorStatus then sets
                            ' the same value again from State.
                            mApplicatorStatus = mInput0_Applicator
                            UpdateApplicatorStatus(InputChg.Index, InputChg.State)
                        Case 1
                            UpdatePrinterWarningStatus(InputChg.Index, InputChg.State)
                        Case 3
                            UpdateTampHome(InputChg.Index, InputChg.State)
                        Case 4
                            UpdateLabelOnTamp(InputChg.Index, InputChg.State)
                        Case 5
                            UpdateInBundleSensor(InputChg.Index, InputChg.State)
                    End Select

                Case SysState.Idle
                    Select Case InputChg.Index
                        Case 2, 6, 7
                        Case 0
                            UpdateApplicatorStatus(InputChg.Index, InputChg.State)
                        Case 1
                            UpdatePrinterWarningStatus(InputChg.Index, InputChg.State)
                        Case 3
                            UpdateTampHome(InputChg.Index, InputChg.State)
                        Case 4
                            UpdateLabelOnTamp(InputChg.Index, InputChg.State)
                        Case 5
                            UpdateInBundleSensor(InputChg.Index, InputChg.State)
                        Case Else
                            AppLogger.LogMsg(LogLevel.Debug,
                                             "clsSystemManager.UpdateInputStatus - State [{0}] unhandled input {1} = {2}",
                                             m_CurState, InputChg.Index, InputChg.State)
                    End Select

                Case SysState.PrintLabels
                    Select Case InputChg.Index
                        Case 6, 7
                        Case 0
                            UpdateApplicatorStatus(InputChg.Index, InputChg.State)
                        Case 1
                            UpdatePrinterWarningStatus(InputChg.Index, InputChg.State)
                        Case 3
                            UpdateTampHome(InputChg.Index, InputChg.State)
                        Case 4
                            UpdateLabelOnTamp(InputChg.Index, InputChg.State)
                        Case 5
                            UpdateInBundleSensor(InputChg.Index, InputChg.State)
                    End Select

                Case SysState.ApplyingLabel
                    Select Case InputChg.Index
                        Case 6, 7
                        Case 0
                            UpdateApplicatorStatus(InputChg.Index, InputChg.State)
                        Case 1
                            UpdatePrinterWarningStatus(InputChg.Index, InputChg.State)
                        Case 3
                            UpdateTampHome(InputChg.Index, InputChg.State)
                        Case 4
                            UpdateLabelOnTamp(InputChg.Index, InputChg.State)
                        Case 5
                            UpdateInBundleSensor(InputChg.Index, InputChg.State)
                    End Select

                Case SysState.Finished
                    Select Case InputChg.Index
                        Case 2, 6, 7
                        Case 0
                            UpdateApplicatorStatus(InputChg.Index, InputChg.State)
                        Case 1
                            UpdatePrinterWarningStatus(InputChg.Index, InputChg.State)
                        Case 3
                            UpdateTampHome(InputChg.Index, InputChg.State)
                        Case 4
                            UpdateLabelOnTamp(InputChg.Index, InputChg.State)
                        Case 5
                            UpdateInBundleSensor(InputChg.Index, InputChg.State)
                        Case Else
                            AppLogger.LogMsg(LogLevel.Debug,
                                             "clsSystemManager.UpdateInputStatus - State [{0}] unhandled input {1} = {2}",
                                             m_CurState, InputChg.Index, InputChg.State)
                    End Select

                Case SysState.Failed
                    Select Case InputChg.Index
                        Case 2, 6, 7
                        Case 0
                            ' In Failed, a de-energized applicator input requests Idle instead of
                            ' updating the applicator status.
                            If InputChg.State <> 0 Then
                                ChangeState(SysState.Idle)
                            End If
                        Case 1
                            UpdatePrinterWarningStatus(InputChg.Index, InputChg.State)
                        Case 3
                            UpdateTampHome(InputChg.Index, InputChg.State)
                        Case 4
                            UpdateLabelOnTamp(InputChg.Index, InputChg.State)
                        Case 5
                            UpdateInBundleSensor(InputChg.Index, InputChg.State)
                        Case Else
                            AppLogger.LogMsg(LogLevel.Debug,
                                             "clsSystemManager.UpdateInputStatus - State [{0}] unhandled input {1} = {2}",
                                             m_CurState, InputChg.Index, InputChg.State)
                    End Select

                Case SysState.Fault
                    Select Case InputChg.Index
                        Case 2, 6, 7
                        Case 0
                            UpdateApplicatorStatus(InputChg.Index, InputChg.State)
                        Case 1
                            UpdatePrinterWarningStatus(InputChg.Index, InputChg.State)
                        Case 3
                            UpdateTampHome(InputChg.Index, InputChg.State)
                        Case 4
                            UpdateLabelOnTamp(InputChg.Index, InputChg.State)
                        Case 5
                            UpdateInBundleSensor(InputChg.Index, InputChg.State)
                        Case Else
                            AppLogger.LogMsg(LogLevel.Debug,
                                             "clsSystemManager.UpdateInputStatus - State [{0}] unhandled input {1} = {2}",
                                             m_CurState, InputChg.Index, InputChg.State)
                    End Select
            End Select
        Catch ex As Exception
            AppLogger.LogMsg(LogLevel.Warning,
                             "clsSystemmanager.UpdateInputStatus- A {0} exception occurred, msg = {1}",
                             "MOVE", ex.Message & vbCrLf & "DETAIL: " & ex.ToString)
        End Try
    End Sub

#End Region

#End Region

    ''' <summary>
    ''' Provides a structure for passing events in and out of the system state machine
    ''' </summary>
    Public Class SysEvent

        ''' <summary>Provide access to the event code provided at object creation</summary>
        Public ReadOnly Property EventCode As SysEventCode
        ''' <summary>Provide access to the data object provided at object creation</summary>
        Public ReadOnly Property Data As Object

        ''' <summary>
        ''' Create an instance of the event object providing the EventCode and optionally
        ''' an associated data object
        ''' </summary>
        ''' <param name="EventCode">The event code</param>
        ''' <param name="Data">An optional pararmeter providing an associated data object</param>
        Public Sub New(ByVal EventCode As SysEventCode, Optional ByVal Data As Object = Nothing)
            Me.EventCode = EventCode
            Me.Data = Data
        End Sub

        ''' <summary>
        ''' Example: IOStatusChanged with data True gives EVENT[IOStatusChanged], DATA[True]; with
        ''' no data the DATA part is left out.
        ''' </summary>
        Public Overrides Function ToString() As String
            If Data Is Nothing Then
                Return String.Format("EVENT[{0}]", EventCode)
            Else
                Return String.Format("EVENT[{0}], DATA[{1}]", EventCode, Data)
            End If
        End Function
    End Class

    ''' <summary>
    ''' Holds one requested state; CurrentState is the state asked for, not the one in force.
    ''' </summary>
    Private Class StateChangeRequest
        ''' <summary>The state being requested</summary>
        Public ReadOnly Property CurrentState As SysState

        ''' <summary>
        ''' Creates an instance of a StateChangeRequest object for the requested state.
        ''' </summary>
        ''' <param name="NewState">The new state being requested</param>
        Public Sub New(ByVal NewState As SysState)
            CurrentState = NewState
        End Sub

        Public Overrides Function ToString() As String
            Return CurrentState.ToString
        End Function

    End Class

    ''' <summary>
    ''' Error text for an event, formatted once when the object is created.
    ''' </summary>
    Private Class EventError

        ''' <summary>Holds the formatted string representing the error condition</summary>
        Public ReadOnly Property ErrorString As String

        ''' <summary>Creates a string object representing an event error condition</summary>
        ''' <param name="Format">The error message in a format string compatible with the String.Format() method syntax</param>
        ''' <param name="Params">An array of all data objects.  These will be converted to text as defined by the ToString() method of each object</param>
        Public Sub New(ByVal Format As String, ParamArray Params As Object())
            ErrorString = String.Format(Format, Params)
        End Sub

        Public Overrides Function ToString() As String
            Return ErrorString
        End Function
    End Class

    ''' <summary>
    ''' A subclass defining the states of the susbsytem
    ''' </summary>
    Public Enum SysState
        ''' <summary>System Initialization State. System performing startup and setup sequences.</summary>
        Startup = 0
        ''' <summary>System ready and waiting.</summary>
        Idle = 1
        ''' <summary>System printing labels.</summary>
        PrintLabels = 2
        ''' <summary>Waiting for product</summary>
        WaitForProduct = 3
        ''' <summary>Label apply sequence is underway</summary>
        ApplyingLabel = 4
        Finished = 5
        ''' <summary>System paused, waiting for conditions to clear, reset, etc.</summary>
        Paused = 6
        ''' <summary>Reset state.</summary>
        Reset = 7
        ''' <summary>Unrecoverable failure. Manual correction required.</summary>
        Failed = 8
        ''' <summary>Operator Fault. Manual correction required.</summary>
        Fault = 9
    End Enum

    ''' <summary>
    ''' Values run from 0 in declaration order; ProcessEvent matches events on these codes.
    ''' </summary>
    Public Enum SysEventCode
        SystemReady = 0
        LabelPrinted
        LabelFailed
        LabelOnTamp
        LabelApply_StartDelay
        LabelApply_DelayElapsed
        TampPositionChanged
        IncrementCounts
        ApplyLabel
        LabelApplied
        ReprintLabel
        InputChanged
        IOStatusChanged
        PrinterStatusChanged
        ProductPresent
        ApplicatorStatusChanged
        ApplicatorWarningChanged
        CoreConnectionChanged
        CoreAuthenticationChanged
        PauseChanged
        ResetSystem
        ResetFault
    End Enum
End Class
