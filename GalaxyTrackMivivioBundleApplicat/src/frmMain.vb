Imports RenleTro.Logger
Imports RenleTro.Windows.Forms

''' <summary>
''' Main operator screen. It owns one clsSystemManager at a time, mirrors its events onto indicator
''' images and labels, and rebuilds it on Reset.
''' </summary>
Public Class frmMain

#Region "Local Constants"

    ' current state of execution of this application (loop detection)
    Private Enum ApplicationState
        Unknown = 0
        Initialize = 1
        Idle = 2
        PrintingLabel = 3
        Shutdown = 4
        Fault = 5
    End Enum

    ' use modes that describe what the application is doing
    Protected Enum RunModes
        Initializing = 0
        Initialized = 1
        GettingProducts = 2
        Idle = 3
        ProductSelected = 4
        NewRecord = 5
        EditRecord = 6
        DisplayMessage = 7
        Fault = 8
    End Enum

#End Region


#Region "Local Variables"

    ' use for form validation
    Private m_FormValidator As FormValidator

    ' system mgr that controls the machine
    Private m_SystemMgr As clsSystemManager

    ' indicate if the associated service is connected to the underlying device
    Private m_CoreAuth As Boolean
    Private m_MIOConnected As Boolean
    Private m_PrinterConnected As Boolean
    Private m_ApplicatorConnected As Boolean
    Private m_CurrentState As clsSystemManager.SysState
    Private m_PreviousState As clsSystemManager.SysState

    ' current (active) unit being entered
    Private m_CurrentUnit As dsGalaxyTrack.tblProductsRow

    ' list of all s890 iterations to choose from
    Private m_Lines As dsGalaxyTrack.tblTableMasterDataTable

    ' list of all machine control programs for this unit
    Private m_ControlPrograms As dsGalaxyTrack.tblTableMasterDataTable

#End Region

#Region "local Properties"

    ' indicates the status of this application (loop detection)
    Private m_AppState As ApplicationState

    ' indicating the current run mode of this entry program
    Private RunMode As RunModes
    Private LastRunMode As RunModes
    Private PendingRunMode As RunModes
    Private m_Resetting As Boolean
    Private m_DisplayMessageXTime As String
    Private m_DisplayMessage As String
    Private m_ScrollIdx As Integer

#End Region

#Region "Form Event Handlers"

    ''' <summary>
    ''' Logging is set up first so later start-up failures are written to the file logger. Any
    ''' exception here is logged and the form still opens.
    ''' </summary>
    Private Sub frmMain_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Try
            ' init logging
            AppLogger.LogMsgUncond(LogLevel.Debug, "Application Startup - Ver:  {0}", My.Application.Info.Version.ToString())

            ' Verbose mode logs Debug and above; otherwise only Error and above is kept.
            If App.Configuration.VerboseLoggingEnabled = True Then
                AppLogger.Add(New FileLogger(LogLevel.Debug))
            Else
                AppLogger.Add(New FileLogger(LogLevel.Error))
            End If

            ' set indicator images
            Me.picCoreStatus.Image = My.Resources.No_Border_bullet_ball_glass_red_Large
            Me.picApplicatorStatus.Image = My.Resources.No_Border_bullet_ball_glass_red_Large
            Me.picDigital_IOStatus.Image = My.Resources.No_Border_bullet_ball_glass_red_Large
            Me.picPrinterStatus.Image = My.Resources.No_Border_bullet_ball_glass_red_Large
            Me.picTagStatus.Image = My.Resources.YellowBall1
            Me.picTagOnTamp.Image = My.Resources.YellowBall1

            ' init stats
            Me.lblLine.Text = String.Format(Me.lblLine.Tag.ToString, App.Configuration.LineCode)
            Me.lblProductSKU.Text = String.Format(Me.lblProductSKU.Tag.ToString, App.Configuration.SKUCode)
            Me.lblDescription.Text = App.Configuration.ProductDesc

            ' Counts come from the saved configuration until the system manager raises its first
            ' count event.
            UpdateTagStats()
            StartSysMgr()

            ' init the current mode and set the forms appearance
            Me.lblCurrentState.Text = clsSystemManager.SysState.Startup.ToString
            Me.lblCurrentState.BackColor = System.Drawing.Color.LightPink

        Catch ex As Exception
            AppLogger.LogMsg(LogLevel.Error, "Error in {0}:  {1}", Me.Text, ex.Message & vbCrLf & ex.ToString)
        End Try

    End Sub

    Private Sub frmMain_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        Try
            ' shut down the system manager
            StopSysMgr()
        Catch ex As Exception
            AppLogger.LogMsg(LogLevel.Error, "Error in {0}:  {1}", Me.Text, ex.Message & vbCrLf & ex.ToString)
        End Try

    End Sub


    ''' <summary>
    ''' Handlers are removed before shutdown so events raised while stopping no longer reach the
    ''' form. Everything here blocks the UI thread for at least 1.5 s. If m_SystemMgr is Nothing,
    ''' the first RemoveHandler throws, the error is logged, and nothing further runs.
    ''' </summary>
    Private Sub StopSysMgr()
        Try
            ' deattach event handelrs
            RemoveHandler m_SystemMgr.CoreAuthenticationChanged, AddressOf m_SystemMgr_CoreAuthenticationChanged
            RemoveHandler m_SystemMgr.mIOCtrlConnectionStatusChanged, AddressOf m_SystemMgr_mIOConnectionStatusChanged
            RemoveHandler m_SystemMgr.mPrinterConnectionStatusChanged, AddressOf m_SystemMgr_mPrinterConnectionStatusChanged
            RemoveHandler m_SystemMgr.mApplicatorConnectionStatusChanged, AddressOf m_SystemMgr_mApplicatorConnectionStatusChanged
            RemoveHandler m_SystemMgr.StateChanged, AddressOf m_SystemMgr_StateChanged
            RemoveHandler m_SystemMgr.mIncrementCounts, AddressOf m_SystemMgr_IncrementCounters
            RemoveHandler m_SystemMgr.TagPrintResult, AddressOf m_SystemMgr_TagPrinted
            RemoveHandler m_SystemMgr.TagOnTamp, AddressOf m_SystemMgr_TagOnTamp

            ' terminate any outstanding threads...
            m_SystemMgr.ShutdownWithWait(500)

            ' allow other process threads to terminate
            Threading.Thread.Sleep(1000)

            ' terminate the system manager
            If m_SystemMgr.IsRunning = True Then
                ' Shutdown is called again only if the timed shutdown left the manager running.
                m_SystemMgr.Shutdown()
            End If
            ' This is cleared so StartSysMgr always builds a fresh manager with fresh handlers.
            m_SystemMgr = Nothing

        Catch ex As Exception
            AppLogger.LogMsg(LogLevel.Error, "Error in {0}:  {1}", Me.Text, ex.Message & vbCrLf & ex.ToString)
        End Try

    End Sub

    Private Sub UpdateTagStats()
        ' This uses the same Tag format pattern. For example, "Bundles Seen: {0}" with 12 shows
        ' "Bundles Seen: 12". The per-tag bundle count shows "#" until the first count event
        ' arrives.
        Me.lblBundlesSeenCnt.Text = String.Format(Me.lblBundlesSeenCnt.Tag.ToString, App.Configuration.BundleProducedCnt.ToString)
        Me.lblRFIDTagsApplied.Text = String.Format(Me.lblRFIDTagsApplied.Tag.ToString, App.Configuration.TagsOnBundleCnt.ToString)
        Me.lblTagOnXBundles.Text = String.Format(Me.lblTagOnXBundles.Tag.ToString, App.Configuration.TagOnBundle.ToString)
        Me.lblTagBundleCnt.Text = "#"

    End Sub

    Private Sub btnMenu_Click(sender As Object, e As EventArgs) Handles btnMenu.Click
        ' The menu opens upward from the button's top-left corner because the button sits at the
        ' bottom edge of the form.
        Me.cmsMenu.Show(Me.btnMenu.PointToScreen(New System.Drawing.Point(0, 0)), ToolStripDropDownDirection.AboveRight)
    End Sub

    Private Sub mnuOptions_Click(sender As Object, e As EventArgs) Handles mnuOptions.Click
        Try
            ' Options can be opened only while the manager reports it is paused.
            If m_SystemMgr.PauseSystem = False Then
                ' check that the machine is not active
                BigMessageBox.Show("Pause the system before accessing the Options.", "SYSTEM ACTIVE", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1, CType(0, MessageBoxOptions))
                Exit Sub
            End If

            Dim PasswordValid As Boolean
            Dim Cancelled As Boolean = False

            ' get password
            PasswordValid = CheckPasswordEntry(App.Configuration.InstalledResourceCode, Cancelled)
            ' The GTIN is captured before the dialog so a change made in Options can be detected
            ' afterwards.
            Dim SysGTIN As Long = App.Configuration.GTINValue

            ' open the options only if the password is ok
            If PasswordValid = True Then
                ' settings potentially changed
                Dim ViewOnly As Boolean = Not PasswordValid

                ' instantiate the options form
                Using o As New frmOptions(ViewOnly)
                    ' place the form on the screen and show it - modal
                    Dim OrigPrinterIP As String = App.Configuration.PrinterIPAddress
                    o.ShowDialog()
                    If OrigPrinterIP <> App.Configuration.PrinterIPAddress Then
                    End If
                End Using

                'Refresh
                Me.lblLine.Text = String.Format(Me.lblLine.Tag.ToString, App.Configuration.LineCode)
                Me.lblProductSKU.Text = String.Format(Me.lblProductSKU.Tag.ToString, App.Configuration.SKUCode)
                Me.lblDescription.Text = App.Configuration.ProductDesc
                If SysGTIN <> App.Configuration.GTINValue Then
                    ' A changed GTIN makes the manager eject the current label.
                    m_SystemMgr.PerformLabelEject()
                End If
                UpdateTagStats()
            Else
                BigMessageBox.Show("Options not available.", Nothing, MessageBoxButtons.OK, MessageBoxIcon.None, MessageBoxDefaultButton.Button1, CType(0, MessageBoxOptions))
            End If

        Catch ex As Exception
            AppLogger.LogMsg(LogLevel.Error, "Error in {0}:  {1}", Me.Text, ex.Message & vbCrLf & ex.ToString)
        End Try

    End Sub

    ''' <summary>
    ''' This compares the HMAC of the typed password (as frmOptions stores it) with the stored value. It returns
    ''' False on a wrong password, a cancel, or any exception. Cancelled is set True only when the
    ''' dialog is not closed with OK and is never reset to False here.
    ''' </summary>
    Protected Function CheckPasswordEntry(ByVal EncryptedValidPassword As String, Optional ByRef Cancelled As Boolean = False) As Boolean

        Dim Result As Boolean = False
        Try

            Using fep As New frmEnterPassword()
                If fep.ShowDialog() = DialogResult.OK Then
                    If RenleTro.Utility.Security.EncryptStringHMACSHA256AsBase64(fep.Password, "<HMAC-KEY-PLACEHOLDER>") = EncryptedValidPassword Then
                        Result = True
                    Else
                        MessageBox.Show("Incorrect password", "Error", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    End If

                Else
                    Cancelled = True
                End If
            End Using

        Catch ex As Exception
            AppLogger.LogMsg(LogLevel.Error, "Error in {0}:  {1}", Me.Text, ex.Message & vbCrLf & ex.ToString)
        End Try

        Return Result

    End Function

    Private Sub btnPause_Click(sender As Object, e As EventArgs) Handles btnPause.Click
        If Me.btnPause.Text = "Pause" Then
            ' initiate the process to halt the process loop -
            ' this may take a while so  disable the startup button
            Me.btnPause.Text = "Resume"
            Me.btnPause.BackColor = Color.LightPink

            ' halt system updates
            m_SystemMgr.PauseSystem = True

        Else
            Me.btnPause.Text = "Pause"
            Me.btnPause.BackColor = Color.AntiqueWhite
            ' resume system updates
            m_SystemMgr.PauseSystem = False
        End If

    End Sub

    ''' <summary>
    ''' This whole handler runs on the UI thread, including about 3.5 s of sleeps. The reset timer's
    ''' ticks therefore begin only after it returns.
    ''' </summary>
    Private Sub btnReset_Click(sender As Object, e As EventArgs) Handles btnReset.Click
        Try
            AppLogger.LogMsg(LogLevel.Debug, "Recycling machine start up sequence.")
            ' init variables
            m_Resetting = True
            m_DisplayMessageXTime = "Resetting"
            ' A zero index restarts the dot cycle in tmrResetting_Tick.
            m_ScrollIdx = 0
            Me.tmrResetting.Enabled = True

            ' init the message and position
            Me.SuspendLayout()
            ' The panel is enlarged over the middle of the screen while resetting. The Idle state
            ' shrinks it back and hides it.
            Me.pnlMessage.Left = 242
            Me.pnlMessage.Top = 209
            Me.pnlMessage.Width = 501
            Me.pnlMessage.Height = 305
            Me.lblMessage.Text = m_DisplayMessageXTime
            Me.pnlMessage.Visible = True
            Me.ResumeLayout()

            ' release the system
            StopSysMgr()

            ' pause to allow for complete shutdown
            Threading.Thread.Sleep(2000)

            ' re-init the current mode and set the forms appearance
            Me.lblCurrentState.Text = clsSystemManager.SysState.Startup.ToString
            Me.lblCurrentState.BackColor = System.Drawing.Color.LightPink
            ' The pause button is put back to "Pause" because the new manager starts unpaused.
            Me.btnPause.Text = "Pause"
            Me.btnPause.BackColor = Color.AntiqueWhite

            ' start up the machine
            StartSysMgr()

        Catch ex As Exception
            AppLogger.LogMsg(LogLevel.Error, "Error in {0}:  {1}", Me.Text, ex.Message & vbCrLf & ex.ToString)
        End Try


    End Sub

    Private Sub tmrResetting_Tick(sender As Object, e As EventArgs) Handles tmrResetting.Tick
        Try
            ' use this method to scroll the message
            m_ScrollIdx += 1
            If m_ScrollIdx < 20 Then
                ' ad a dot to the end of the message
                m_DisplayMessage += "."
                Me.lblMessage.Text = m_DisplayMessageXTime + m_DisplayMessage

            Else
                m_ScrollIdx = 0
                Me.lblMessage.Text = m_DisplayMessageXTime
                m_DisplayMessage = "."
            End If

        Catch ex As Exception
            AppLogger.LogMsg(LogLevel.Error, "Error in {0}:  {1}", Me.Text, ex.Message & vbCrLf & ex.ToString)
        End Try

    End Sub

    Private Sub mnuExit_Click(sender As Object, e As EventArgs) Handles mnuExit.Click
        Me.Close()

    End Sub

#End Region

#Region "local subs"

    ''' <summary>
    ''' Every handler added here has a matching RemoveHandler in StopSysMgr. Adding one without the
    ''' other leaves the old manager holding a reference to this form.
    ''' </summary>
    Private Sub StartSysMgr()
        Try

            ' create instance of system manager
            m_SystemMgr = New clsSystemManager

            ' attach event handelrs
            AddHandler m_SystemMgr.CoreAuthenticationChanged, AddressOf m_SystemMgr_CoreAuthenticationChanged
            AddHandler m_SystemMgr.mIOCtrlConnectionStatusChanged, AddressOf m_SystemMgr_mIOConnectionStatusChanged
            AddHandler m_SystemMgr.mPrinterConnectionStatusChanged, AddressOf m_SystemMgr_mPrinterConnectionStatusChanged
            AddHandler m_SystemMgr.mApplicatorConnectionStatusChanged, AddressOf m_SystemMgr_mApplicatorConnectionStatusChanged
            AddHandler m_SystemMgr.StateChanged, AddressOf m_SystemMgr_StateChanged
            AddHandler m_SystemMgr.mIncrementCounts, AddressOf m_SystemMgr_IncrementCounters
            AddHandler m_SystemMgr.TagPrintResult, AddressOf m_SystemMgr_TagPrinted
            AddHandler m_SystemMgr.TagOnTamp, AddressOf m_SystemMgr_TagOnTamp

            ' start the system manager
            m_SystemMgr.Start()

        Catch ex As Exception
            AppLogger.LogMsg(LogLevel.Error, "Error in {0}:  {1}", Me.Text, ex.Message & vbCrLf & ex.ToString)
        End Try
    End Sub

    Private Sub m_SystemMgr_CoreAuthenticationChanged(sender As Object, CoreAuth As Boolean)

        ' Manager events can arrive on other threads. BeginInvoke queues this same method on the
        ' UI thread without blocking the caller, and there InvokeRequired is False.
        If Me.InvokeRequired Then
            ' attempting to access object from another thread
            Me.BeginInvoke(New clsSystemManager.CoreAuthenticationChangedDelegate(AddressOf m_SystemMgr_CoreAuthenticationChanged), New Object() {sender, CoreAuth})
            Return
        End If

        ' member data
        m_CoreAuth = CoreAuth

        ' visual effect
        Me.picCoreStatus.Image = If(CoreAuth, My.Resources.No_Border_bullet_ball_glass_green_Large, My.Resources.No_Border_bullet_ball_glass_red_Large)

    End Sub

    Private Sub m_SystemMgr_mIOConnectionStatusChanged(sender As Object, mIOConn As Boolean)

        If Me.InvokeRequired Then
            ' attempting to access object from another thread
            Me.BeginInvoke(New clsSystemManager.mIOCtrlConnectionStatusChangedDelegate(AddressOf m_SystemMgr_mIOConnectionStatusChanged), New Object() {sender, mIOConn})
            Return
        End If

        ' member data
        m_MIOConnected = mIOConn

        ' visual effect
        Me.picDigital_IOStatus.Image = If(mIOConn, My.Resources.No_Border_bullet_ball_glass_green_Large, My.Resources.No_Border_bullet_ball_glass_red_Large)

    End Sub

    Private Sub m_SystemMgr_mPrinterConnectionStatusChanged(sender As Object, PrConn As Boolean)

        If Me.InvokeRequired Then
            ' attempting to access object from another thread
            Me.BeginInvoke(New clsSystemManager.mPrinterConnectionStatusChangedDelegate(AddressOf m_SystemMgr_mPrinterConnectionStatusChanged), New Object() {sender, PrConn})
            Return
        End If

        ' member data
        m_PrinterConnected = PrConn

        ' visual effect
        Me.picPrinterStatus.Image = If(PrConn, My.Resources.No_Border_bullet_ball_glass_green_Large, My.Resources.No_Border_bullet_ball_glass_red_Large)

    End Sub

    Private Sub m_SystemMgr_mApplicatorConnectionStatusChanged(sender As Object, AppConn As Boolean)

        If Me.InvokeRequired Then
            ' attempting to access object from another thread
            Me.BeginInvoke(New clsSystemManager.mApplicatorConnectionStatusChangedDelegate(AddressOf m_SystemMgr_mApplicatorConnectionStatusChanged), New Object() {sender, AppConn})
            Return
        End If

        ' member data
        m_ApplicatorConnected = AppConn

        ' visual effect
        Me.picApplicatorStatus.Image = If(m_ApplicatorConnected, My.Resources.No_Border_bullet_ball_glass_green_Large, My.Resources.No_Border_bullet_ball_glass_red_Large)

    End Sub

    Private Sub m_SystemMgr_StateChanged(sender As Object, LastState As clsSystemManager.SysState, CurrentState As clsSystemManager.SysState)

        ' The delegate's parameter list must match this method's signature, or BeginInvoke fails
        ' when the queued call runs.
        If Me.InvokeRequired Then
            ' attempting to access object from another thread
            Me.BeginInvoke(New clsSystemManager.StateChangedDelegate(AddressOf m_SystemMgr_StateChanged), New Object() {sender, LastState, CurrentState})
            Return
        End If

        ' member data
        m_CurrentState = CurrentState
        m_PreviousState = LastState

        Select Case CurrentState
            Case clsSystemManager.SysState.Startup
                Me.lblCurrentState.Text = "Start Up"
                Me.lblCurrentState.BackColor = System.Drawing.Color.Yellow

            Case clsSystemManager.SysState.Idle
                Me.lblCurrentState.Text = "Idle"
                Me.lblCurrentState.BackColor = System.Drawing.Color.DarkGreen
                ' see if the reset is waiting for the machine to be in a non-active state
                If m_Resetting = True Then
                    ' turn off the timer interval
                    Me.tmrResetting.Enabled = False

                    ' turn off the messages
                    Me.SuspendLayout()
                    ' The panel is put back to its small size before hiding so the next reset
                    ' starts from the same layout.
                    Me.pnlMessage.Left = 794
                    Me.pnlMessage.Top = 142
                    Me.pnlMessage.Width = 200
                    Me.pnlMessage.Height = 100
                    Me.lblMessage.Text = ""
                    Me.pnlMessage.Visible = False
                    Me.ResumeLayout()
                End If

            Case clsSystemManager.SysState.PrintLabels
                Me.lblCurrentState.Text = "Print Labels"
                Me.lblCurrentState.BackColor = System.Drawing.Color.LightGreen

            Case clsSystemManager.SysState.ApplyingLabel
                Me.lblCurrentState.Text = "Applying Labels"
                Me.lblCurrentState.BackColor = System.Drawing.Color.LightGreen

            Case clsSystemManager.SysState.Paused
                Me.lblCurrentState.Text = "Paused"
                Me.lblCurrentState.BackColor = System.Drawing.Color.Red

            Case clsSystemManager.SysState.Finished
                Me.lblCurrentState.Text = "Finished"
                Me.lblCurrentState.BackColor = System.Drawing.Color.DarkGreen

            Case clsSystemManager.SysState.Failed
                Me.lblCurrentState.Text = "Failed"
                Me.lblCurrentState.BackColor = System.Drawing.Color.Red

            ' These states keep whatever text and colour the previous state set.
            Case clsSystemManager.SysState.WaitForProduct, clsSystemManager.SysState.Reset
                ' no display change for these states

            Case clsSystemManager.SysState.Fault
                ' fault state
                Me.lblCurrentState.Text = "Faulted"
                Me.lblCurrentState.BackColor = System.Drawing.Color.Red

        End Select

    End Sub

    Private Sub m_SystemMgr_IncrementCounters(sender As Object, BundleCnt As Integer, TagsAppliedCnt As Integer, LblBundleCnt As Integer)

        If Me.InvokeRequired Then
            ' attempting to access object from another thread
            Me.BeginInvoke(New clsSystemManager.mIncrementCountsDelegate(AddressOf m_SystemMgr_IncrementCounters), New Object() {sender, BundleCnt, TagsAppliedCnt, LblBundleCnt})
            Return
        End If

        ' visual effect (total bundles seen since last reset through machine)
        Me.lblBundlesSeenCnt.Text = String.Format(Me.lblBundlesSeenCnt.Tag.ToString, BundleCnt.ToString)
        Me.lblRFIDTagsApplied.Text = String.Format(Me.lblRFIDTagsApplied.Tag.ToString, TagsAppliedCnt.ToString)
        Me.lblTagBundleCnt.Text = LblBundleCnt.ToString

    End Sub

    Private Sub m_SystemMgr_TagPrinted(sender As Object, success As Boolean, data As String)

        If Me.InvokeRequired Then
            ' attempting to access object from another thread
            Me.BeginInvoke(New clsSystemManager.TagPrintResultDelegate(AddressOf m_SystemMgr_TagPrinted), New Object() {sender, success, data})
            Return
        End If


        ' visual effect
        Me.picTagStatus.Image = If(success, My.Resources.No_Border_bullet_ball_glass_green_Large, My.Resources.YellowBall1)
        Me.lblTagData.Text = data

    End Sub

    Private Sub m_SystemMgr_TagOnTamp(sender As Object, onTamp As Boolean)

        If Me.InvokeRequired Then
            ' attempting to access object from another thread
            Me.BeginInvoke(New clsSystemManager.TagOnTampDelegate(AddressOf m_SystemMgr_TagOnTamp), New Object() {sender, onTamp})
            Return
        End If

        ' visual effect
        Me.picTagOnTamp.Image = If(onTamp, My.Resources.No_Border_bullet_ball_glass_green_Large, My.Resources.No_Border_bullet_ball_glass_red_Large)
        ' When the tamp reports no tag, the print status goes back to yellow. A green print light
        ' therefore lasts only until the tag leaves the tamp.
        If onTamp = False Then
            Me.picTagStatus.Image = My.Resources.YellowBall1
        End If
    End Sub

    Private Sub AdjustApplicationState()

        ' Without core authentication the state stays Initialize and the run mode is not touched.
        If m_CoreAuth = False Then
            m_AppState = ApplicationState.Initialize
            Exit Sub
        End If

        If m_CoreAuth = True Then
            m_AppState = ApplicationState.Idle
            ChangeMode(RunModes.Initialized)
        Else
            m_AppState = ApplicationState.Fault
            ChangeMode(RunModes.Fault)
        End If

    End Sub


#End Region

#Region "General Methods"

    Private Sub GetStatusTag(text As String, flag As Boolean)

    End Sub

    Protected Sub ChangeMode(ByVal newRunMode As RunModes)

        ' honor the assignment only if the value changes
        If newRunMode = RunMode Then Exit Sub

        LastRunMode = RunMode
        RunMode = newRunMode

    End Sub

#End Region


End Class
