Imports RenleTro
Imports RenleTro.Logger
Imports RenleTro.Threading
Imports RenleTro.Utility


Public Class PrinterControl
	Inherits ThreadManager

	Public Enum CtrlState
		Idle
		Initializing
		PrintingLabel
		Stopped
		Faulted
	End Enum


	Public Enum CtrlEventId
		PrintLabel
		PrinterError
	End Enum

	Public Class CtrlEvent
		Public EventId As CtrlEventId
		Public Data As Object


		Public Sub New(EventId As CtrlEventId)
			Me.New(EventId, Nothing)
		End Sub

		Public Sub New(EventId As CtrlEventId, Data As Object)
			Me.EventId = EventId
			Me.Data = Data
		End Sub

		Public Overrides Function ToString() As String
			Dim Sz = EventId.ToString()

			If (Data IsNot Nothing) Then
				Sz = Sz & ": " & Data.ToString()
			End If

			Return Sz
		End Function

	End Class

#Region " Constants "

	Private Const DEFAULT_PRINTER_BAUD_RATE As Integer = 9600
	Public Const ULAppAck As String = "ULAppAck"

	Private Const CONNECTION_TIMEOUT As Integer = 250000
	Private Const CONNECTION_CHECK_INTERVAL As Integer = 60000

	Public Const VallaRoGraphic As String = "^GFA,07680,07680,00040,:Z64:eJzt2D1u4zgUAOBHsOAUi+GWWxjmFabMAEY0R8kJdl26MCIGKVLOEeYKewQGKdJtjrDcE4TbKYCht++JoizLoq3MepBB4Fc4ZPDZIin+PAngHO89DPqTusuJ1y3ObjSmjt9Ud/3zO8QAGjeTnJngSpqqR3+Pxk/W9BftNFced2LzntxhxuP8Lt1vR51GnlsLSZ9IUSsEiVXOrXvO9lzdOYFcqKHwYFxpr6F0YOy+o+KaPww5qhooHOjk2CR3DYvOFaDB0PKCvuPmILsZO+1hvu+qvvuFyqA8/W4BCkx12IURJ3cc1dGSWzfboql7LvT7cQXym6Wvrsh9ghnmnGdHTVm2zmadMo6qgdwSZoXbOt93buD8uBN0A2j0NsKTCzDTYdSVGF3NDtlVWTenUS6TU5usm9HoldJFJ+ps+xbkCmVj+wRm+huvV9zZ2F/Ar4ec6Vz5NO6uqI0VmCeI9wOK53H3BVZUMX8lZ3DcASypout4jM5oae3fX0tOuACd8zNQGScbpzbJyZy79/SpKnaCnMi5G0cNlZ2DHZfOD9oSbjtnpZv3dqeBu6M72zq157j3Er3AFzT0e07Q/8oaXdnLMtiV8Vw1tOjKSmBF00pR+YFvYXI03RpnsG7chhzw8Yl4i739gC60H74rqVQo7IgbiXoam+pEddxwyImOVs0056c57aa50WH+P86e2A3qSKnWWEo2zHZjSrY/+EPHC1bQ9nbMyUwqM3S5FKCIF+tadNDxYmjTxNO4bbsPut5gT3PCTnPysNOvdeqtncHAiQXi9zmb3DZ18yW7+oij7Yl3Ch0mOp91bWoUndp16rVOn9h9HPRj4ORU517p5j+p82/jxI9yix/rPpD7tecgjLsZuYuJbjXm1rvuIudWu25Fruq7qnPpnGlcpYMI4041rxIcu42odCUzroivMDTvQ1ghppdqQ9ekz5ySsQuHXDjgVp3Lxdu6dVvLJ2Xf63L5W3Tp3RQ98mRe/wyd/uoOuMvOqdsTu5sTOs7/p1w3Op7SH0DfbPjhKOWb0bWJBO1b6s4qGkJ6InPkAnzOOQTxQE+jVP4Efg1LP+I0OyfuGxfILWB5teuaasnt8+zoyasiN+9mWnKl4+yuc79H93HfYczZlA3iwcIfIC8bl/LI2DJji/acZPds4RnkPDrbuqbftFHouATZ1fwYKPWf7FL+3zy4Fn93N4HdE53CVtKMJZeOAkU5tcJvrfvSuEcrbq2knYX6e9+65vyuTVwYdH4p68Wjk7dO0k5F45cccAeCwRjkbrx48OxsgHCxdfxiJiayzbhodPKfQKMo3VK8BPi3a3nsTXIGrXqpzGPQfsnzYHdZqdbBXsx3qwa3KfQ5znGON43/AGgBi1k=:C7F9"

	''' <summary>
	''' Stores the graphic on the printer as R:CYBEREL.GRF, which the label templates recall with
	''' ^XG.
	''' </summary>
	Private Const GRAPHIC_STORE_COMMAND As String = "^XA" & VallaRoGraphic & "^ISR:CYBEREL.GRF,N^XZ"

#End Region

#Region " Events "

	Public Delegate Sub ConnectionStatusChangedDelegate(sender As PrinterControl, IsConnected As Boolean)
	Public Event ConnectionStatusChanged As ConnectionStatusChangedDelegate

	Public Delegate Sub PrintQueueEmptyDelegate(sender As PrinterControl)
	Public Event PrintQueueEmpty As PrintQueueEmptyDelegate

	Public Delegate Sub LabelPrintedDelegate(sender As PrinterControl, Status As Boolean, Reply As String)
	Public Event LabelPrinted As LabelPrintedDelegate

	Public Delegate Sub StateChangeDelegate(sender As PrinterControl, State As CtrlState)
	Public Event StateChange As StateChangeDelegate

	Public Delegate Sub PrintSystemReadyDelegate(sender As PrinterControl, IsReady As Boolean)
	Public Event PrintSystemReady As PrintSystemReadyDelegate

#End Region

#Region " Members "

	Private mLock As Object
	Private mThread As System.Threading.Thread
	Private mInitialized As Boolean
	Private mConnected As Boolean
	Private mSystemReady As Boolean
	Private mPrinterReady As Boolean
	Private mPrinting As Boolean

	Protected mPrinter As ZebraComm

	Protected mIPAddress As String
	Protected mPortName As String
	Protected mBaudRate As Integer
	Protected mConfig As ZebraConfig
	Protected mCurrentState As CtrlState

	Protected mEventQueue As BlockingQueue(Of CtrlEvent)

	Private mStatusText As String

	Public Sub New(cfg As ZebraConfig)
		mConfig = cfg
		mIPAddress = cfg.IPAddress
		mEventQueue = New BlockingQueue(Of CtrlEvent)(50)
		mLock = New Object
	End Sub

#End Region

#Region " Properties "

	''' <summary>
	''' Gets the thread name
	''' </summary>
	Public Overrides ReadOnly Property Name As String
		Get
			Return "PrinterControl"
		End Get
	End Property

	''' <summary>
	''' In demo mode an existing printer object counts as connected, whatever the link state.
	''' </summary>
	Public ReadOnly Property IsConnected As Boolean
		Get
			If (GlobalsFunctions.IsInDemo) Then
				Return (mPrinter IsNot Nothing)
			Else
				Return mPrinter IsNot Nothing AndAlso mPrinter.IsConnected
			End If
		End Get
	End Property

	Public ReadOnly Property IsReady As Boolean
		Get
			Return mSystemReady
		End Get
	End Property

	Public ReadOnly Property PrinterIsReady As Boolean
		Get
			Return mPrinterReady
		End Get
	End Property


	Public Property WarningAlarm As Boolean
	Public Property LabelOnPad As Boolean

	''' <summary>
	''' Returns the printers IP address or the COM port for serial communications
	''' </summary>
	Public ReadOnly Property PrinterAddress As String
		Get
			' IP address has priority
			If (Not String.IsNullOrEmpty(mIPAddress)) Then
				Return mIPAddress
			Else
				Return mPortName
			End If
		End Get
	End Property

#End Region

#Region " Connect "

	Public Function SetCommPort(PortName As String, BaudRate As Integer, Parity As System.IO.Ports.Parity, DataBits As Integer, StopBits As System.IO.Ports.StopBits, Handshake As System.IO.Ports.Handshake) As Boolean
		' Save the printer settings
		mPortName = PortName
		' Only the port name and baud rate are stored; serial connects always use 8N1.
		mBaudRate = BaudRate

		Return True
	End Function

	Public Function SetCommPort(PortName As String, BaudRate As Integer) As Boolean
		Return SetCommPort(PortName, BaudRate, IO.Ports.Parity.None, 8, IO.Ports.StopBits.One, IO.Ports.Handshake.XOnXOff)
	End Function

	Public Function SetCommPort(PortName As String) As Boolean
		Return SetCommPort(PortName, DEFAULT_PRINTER_BAUD_RATE, IO.Ports.Parity.None, 8, IO.Ports.StopBits.One, IO.Ports.Handshake.XOnXOff)
	End Function


	''' <summary>
	''' True only when connected and both the host id and host status queries succeed.
	''' </summary>
	Private Function CheckPrinterStatus(Printer As ZebraComm, ByRef StatusText As String, ByRef HostStatus As String) As Boolean
		Dim b As Boolean = False

		' Check if the printer is connected
		If (Printer.IsConnected) Then

			If Printer.GetHostId(StatusText) Then
				If Printer.GetHostStatus(HostStatus) Then
					' Successful response
					b = True
				Else
					' Cannot check the host status, assume printer is offline
					StatusText = Nothing
				End If

			End If
		End If

		Return b
	End Function

#End Region

#Region " Commands "

	''' <summary>
	''' Builds and sends the label format to the printer
	''' </summary>
	''' <param name="LabelFormat"></param>
	Public Sub SendLabelFormat(LabelFormat As String)
		' Enqueue the request
		mEventQueue.Enqueue(New CtrlEvent(CtrlEventId.PrintLabel, LabelFormat))
	End Sub

	Private mQueueCount As Integer

	''' <summary>
	''' Snapshot taken on the worker thread before each send, not a live queue length.
	''' </summary>
	Public Function GetQueueCount() As Integer
		Return mQueueCount
	End Function


#End Region

#Region " Methods "

	Public Sub SetPrinterSystemReady(ReadyState As Boolean)
		' See if the ready state is changing
		If (mSystemReady <> ReadyState) Then
			' Save the state
			mSystemReady = ReadyState

			' Notify
			RaiseEvent PrintSystemReady(Me, IsReady)
		End If
	End Sub

	Public Sub SetPrinterWarning(AlarmState As Boolean)
		WarningAlarm = AlarmState
	End Sub

	Public Sub SetLabelOnPad(LabelOnPad As Boolean)
		Me.LabelOnPad = LabelOnPad
	End Sub

	Public Sub ClearPrinterQue()
		' Dropped jobs never raise LabelPrinted.
		mEventQueue.Clear()
	End Sub

#End Region

#Region " Thread Controls "

	''' <summary>
	''' Contains the main thread loop
	''' </summary>
	Protected Overrides Sub ThreadMain()
		' Must not be in design mode
		If Not GlobalsFunctions.IsInDesignMode() Then


			Dim StatusText As String = Nothing

			' Create a wait array for the queues
			Dim WaitList() As System.Threading.WaitHandle = New System.Threading.WaitHandle() _
			{
			   ShutdownEvent,
			   mEventQueue.WaitDequeue
			}

			Dim bShutdown As Boolean = False
			Dim WaitReply As Integer = -1

			Do
				Try

					' Check if the thread has shutdown
					If (ShutdownEvent.WaitOne(100, False)) Then
						bShutdown = True
						Exit Do
					End If

					' Check if the connection failed
					If (Not IsConnected) Then
						' Connect to the printer
						PrinterConnect()
						' Queued jobs stay queued while disconnected and are sent only after a
						' successful connect.
						Exit Try
					End If

					' Process new printer messages
					Do While Not mEventQueue.IsEmpty

						' Taken before the dequeue, so the count includes the job about to be
						' sent.
						mQueueCount = mEventQueue.Count
						ProcessCtrlEvent(mEventQueue.Dequeue())

					Loop

					' Wait for new messages or check that the printer is still alive
					WaitReply = System.Threading.WaitHandle.WaitAny(WaitList, CONNECTION_CHECK_INTERVAL, False)

					Select Case WaitReply

						Case 0
							' Thread shutdown

						Case 1
							' Message available

						Case System.Threading.WaitHandle.WaitTimeout
							' Timeout - Peform connection test
							' If we are in demo mode just ignore in.

							If Not GlobalsFunctions.IsInDemo Then
								' Make sure the printer is still responding
								If Not (mPrinter.GetHostId(StatusText)) Then

									' Move to Faulted state
									SetState(CtrlState.Faulted)

									' Error connecting, disconnect the printer
									PrinterDisconnect()

								End If

							End If

					End Select

				Catch ex As Exception
					' Any exception leaves the loop running; the next pass reconnects only if
					' IsConnected is False.
					SetState(CtrlState.Faulted)
					AppLogger.LogMsg(LogLevel.Error, "Error processing the Gluon Tracking system thread main loop - {0}", ex.Message)
				End Try

			Loop While Not bShutdown

			' Disconnect happens before the Stopped state is reported.
			PrinterDisconnect()

			SetState(CtrlState.Stopped)
		End If

	End Sub

	Private Sub ProcessCtrlEvent(CtrlEvent As CtrlEvent)
		Select Case CtrlEvent.EventId

			Case CtrlEventId.PrintLabel
				SetState(CtrlState.PrintingLabel)
				Dim rD As String = Nothing
				' Non-string Data becomes Nothing here. LabelPrinted is raised on the worker
				' thread, so form handlers must marshal to the UI thread.
				Dim Status = PrintLabel(TryCast(CtrlEvent.Data, String), rD)

				RaiseEvent LabelPrinted(Me, Status, rD)

				SetState(CtrlState.Idle)


			Case CtrlEventId.PrinterError
				SetState(CtrlState.Faulted)
				' Nothing converts to False, which disconnects the printer.
				PrinterError(CType(CtrlEvent.Data, Boolean))

		End Select

	End Sub

	Protected Sub SetState(NewState As CtrlState)
		' Check if the state is changing
		If (mCurrentState <> NewState) Then
			' Update the state
			RaiseEvent StateChange(Me, NewState)
		End If

		mCurrentState = NewState
	End Sub


#End Region

#Region " Delegates "

	''' <summary>
	''' Connection attempt made by the worker loop while disconnected. On failure the thread sleeps
	''' 5 s, so a shutdown request can wait up to that long before it is seen.
	''' </summary>
	Private Sub PrinterConnect()

			' Set the system to be unavailable
			SetState(CtrlState.Initializing)

			Dim bOk As Boolean = False

			' Is this a demo
			If (GlobalsFunctions.IsInDemo) Then

				' A demo needs no printer address: the printer object alone counts as connected.
				bOk = PrinterConnectIPAddress(mIPAddress)

			Else

				' IP Address takes precedence in this cycle
				If Not (String.IsNullOrEmpty(mIPAddress)) Then
					bOk = PrinterConnectIPAddress(mIPAddress)
				ElseIf Not (String.IsNullOrEmpty(mPortName)) Then
					bOk = PrinterConnectSerial(mPortName, mBaudRate)
				End If

			End If


			' A failed connect returns without raising ConnectionStatusChanged; the loop retries
			' on its next pass.
			If Not (bOk) Then
				SetState(CtrlState.Faulted)
				System.Threading.Thread.Sleep(5000)
				Exit Sub
			End If

			If (InitPrinter()) Then
				' Mark the printer as initialized
				mInitialized = True
				mPrinterReady = True
				RaiseEvent ConnectionStatusChanged(Me, True)

				SetState(CtrlState.Idle)
			Else
				' Raises ConnectionStatusChanged(False) even though True was never raised for this
				' attempt.
				PrinterDisconnect()

			End If

	End Sub

	Private Function PrinterConnectIPAddress(IPAddress As String) As Boolean
		' Create the printer connection (use Port 9100)
		If (mPrinter Is Nothing) Then
			mPrinter = New ZebraComm
			AddHandler mPrinter.ConnectionStatusChanged, AddressOf Printer_ConnectionStatusChanged
		Else
			mPrinter.Disconnect()
		End If

		' Try to connect to the printer
		If Not (GlobalsFunctions.IsInDemo) Then
			Return mPrinter.ConnectEthernet(IPAddress, 9100)
		End If

		Return True
	End Function

	Private Function PrinterConnectSerial(COM As String, BaudRate As Integer) As Boolean
		' Create the printer connection
		If (mPrinter Is Nothing) Then
			mPrinter = New ZebraComm
			AddHandler mPrinter.ConnectionStatusChanged, AddressOf Printer_ConnectionStatusChanged
		Else
			mPrinter.Disconnect()
		End If

		Dim Status As Boolean

		' Try to connect to the printer - default settings 8N1
		Status = mPrinter.ConnectSerial(COM, BaudRate, IO.Ports.Parity.None, 8, IO.Ports.StopBits.One)

		Return Status
	End Function

	''' <summary>
	''' Always raises ConnectionStatusChanged(False), even when already disconnected.
	''' </summary>
	Private Sub PrinterDisconnect()
		RaiseEvent ConnectionStatusChanged(Me, False)

		mInitialized = False
		mPrinterReady = False

		If Not (mPrinter Is Nothing) Then

			RemoveHandler mPrinter.ConnectionStatusChanged, AddressOf Printer_ConnectionStatusChanged

			' Make sure the printer is disconnected - in case the disconnection was the result of an error
			If (mPrinter.IsConnected) Then
				mPrinter.Disconnect()
			End If

		End If

	End Sub

	''' <summary>
	''' Initializes the printer with the configured setup command.
	''' </summary>
	''' <returns></returns>
	Protected Function InitPrinter() As Boolean
		If Not GlobalsFunctions.IsInDemo Then
			' A failed setup send makes PrinterConnect disconnect and retry on a later pass.
			Return PrinterSend(mConfig.ReaderSetupCommand)
		End If

		Return True
	End Function


	Private Function PrinterSend(PrinterCommand As String) As Boolean
		'Send a control string
		Dim bStatus As Boolean = True

		Try
			' Nothing is sent while disconnected. Send exceptions are logged and reported as
			' False.
			bStatus = IsConnected

			If (bStatus) Then
				bStatus = mPrinter.SendData(PrinterCommand)
			End If

		Catch ex As Exception
			AppLogger.LogMsg(LogLevel.Error, "Error sending printer command: {0}", ex.Message)
			bStatus = False
		End Try

		Return bStatus

	End Function

	Private Function PrintLabel(LabelFormat As String, ByRef Reply As String) As Boolean
		Reply = Nothing

		' True means the format was sent, not that the tag write succeeded. The reply wait is 5000
		' ms.
		If (PrinterSend(LabelFormat)) Then
			' Get any replies
			Reply = mPrinter.GetReply(5000)
			Return True
		Else
			Return False
		End If
	End Function

	''' <summary>
	''' Handles a printer error. The printer is disconnected if the field was off and the error is logged
	''' </summary>
	Private Sub PrinterError(Status As Boolean)

		If (Not Status) Then
			' Field was off
			PrinterDisconnect()
		End If

		' Log the error
		AppLogger.LogMsg(LogLevel.Info, "Printer Error on {0}, field is {1}", mIPAddress, If(Status, "ON", "OFF"))

	End Sub

#End Region

#Region " Event Handlers "

	Private Sub Printer_ConnectionStatusChanged(Sender As ZebraComm, IsConnected As Boolean)

	End Sub

	Private Sub RaisePrintComplete()
		RaiseEvent PrintQueueEmpty(Me)
	End Sub

#Region " Dummy Functions "

	Private Sub SetCommPort()
	End Sub

#End Region

#End Region


End Class
