Imports System.Reflection
Imports System.Windows.Forms
Imports GalaxyTrack.Mivivio.BundleApplicator

''' <summary>
''' Options as frmMain opens it (Menu → Options → password → frmOptions), against the stand-ins.
''' A timer on the form's thread answers each modal dialog: the password box gets the next password,
''' frmOptions gets OnOptions, a message box is recorded in Messages and closed with OK.
''' </summary>
Public Class OptionsTests
	Implements IDisposable

	Private Shared Fresh As Boolean
	Private Shared ReadOnly SettingsFile As String = IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Settings.xml")
	''' <summary>
	''' Read in each instance's constructor, so Dispose writes back Settings.xml exactly as it stood
	''' before that test.
	''' </summary>
	Private ReadOnly Saved As String = IO.File.ReadAllText(SettingsFile)
	''' <summary>
	''' Passwords is dequeued once per password dialog, so each Enqueue must come before the click
	''' that opens the dialog. Messages collects the message-box texts and any exception text from
	''' OnOptions, in the order they appear.
	''' </summary>
	Private ReadOnly Passwords As New Queue(Of String), Messages As New List(Of String)
	''' <summary>
	''' Called for each frmOptions that opens. A test may replace it inside Body, before a later
	''' click, as SecurityTabChangesThePassword does.
	''' </summary>
	Private OnOptions As Action(Of frmOptions)

	Public Sub New()
		' The Core data of CoreData.xml, not what other tests wrote to the stand-in.
		If Not Fresh Then StandIns.Stop("CoreServer") : Fresh = True
		StandIns.Start("CoreServer", "8732") : StandIns.Start("G400Board") : StandIns.Start("ZebraPrinter")
	End Sub

	Public Sub Dispose() Implements IDisposable.Dispose
		' Puts the file back, then runs the static initializer of App.Configuration again, which
		' resets the shared fields that tests set directly, such as the counters.
		IO.File.WriteAllText(SettingsFile, Saved)
		GetType(App.Configuration).TypeInitializer.Invoke(Nothing, Nothing)
	End Sub

	''' <summary>Shows frmMain on a thread of its own, waits for the Core data, runs Body, closes it.</summary>
	Private Sub WithMain(Body As Action(Of frmMain), Optional Mock As Boolean = False)
		' xUnit sees only failures on the test thread, so an exception on the form's thread is
		' kept here and rethrown after Join.
		Dim Err As Exception = Nothing
		Dim T As New Threading.Thread(
			Sub()
				Try
					' The third flag is Mock; only
					' DemoSwitchCountsThePrinterConnectedWithNoPrinter passes True.
					GlobalsFunctions.SetCommandLine(False, False, Mock)
					' Mono runs no timer's Tick inside its own Tick: a second timer answers the message boxes
					' that frmOptions opens while the first one is in OnOptions.
					Using F As New frmMain, T1 As New Timer With {.Interval = 100}, T2 As New Timer With {.Interval = 100}
						' Holds every dialog already handled, so a dialog still open on a later
						' Tick is not answered twice.
						Dim Seen As New HashSet(Of Form)
						' T1 (Forms = True) answers the password box and frmOptions; T2 answers
						' every other modal form, such as message boxes.
						AddHandler T1.Tick, Sub() Answer(F, Seen, True)
						AddHandler T2.Tick, Sub() Answer(F, Seen, False)
						T1.Start() : T2.Start()
						' Show rather than Application.Run: messages are pumped by Pump's DoEvents
						' and by the modal dialogs' own loops.
						F.Show()
						' Body runs only once the private m_CoreAuth flag is True, read by
						' reflection, or the assert fails after 30 seconds.
						Assert.True(Pump(Function() Field(F, "m_CoreAuth")))
						Body(F)
						F.Close()
					End Using
				Catch ex As Exception
					Err = ex
				End Try
			End Sub)
		' WinForms controls and dialogs need a single-threaded apartment.
		T.SetApartmentState(Threading.ApartmentState.STA)
		' A background thread, so a hung window cannot keep the test process alive after the Join
		' times out.
		T.IsBackground = True
		T.Start()
		Assert.True(T.Join(120000), "frmMain's thread hangs")
		' Wrapping ex.ToString keeps the form thread's stack trace in the message.
		If Err IsNot Nothing Then Throw New Exception(Err.ToString())
	End Sub

	Private Sub Answer(Main As Form, Seen As HashSet(Of Form), Forms As Boolean)
		For Each D As Form In Application.OpenForms
			' Skips the main window, non-modal forms, forms of the other timer's kind (the Boolean
			' is compared with <>) and forms already in Seen. With Exit For, at most one dialog is
			' answered per Tick.
			If D Is Main OrElse Not D.Modal OrElse (TypeOf D Is frmOptions OrElse TypeOf D Is frmEnterPassword) <> Forms OrElse Not Seen.Add(D) Then Continue For
			If TypeOf D Is frmEnterPassword Then
				D.Controls("txtPassword").Text = Passwords.Dequeue()
				DirectCast(D.Controls("btnOK"), Button).PerformClick()
			ElseIf TypeOf D Is frmOptions Then
				Try
					' An exception, including a failed assert inside OnOptions, becomes text in
					' Messages, so it fails the test through the Messages comparison instead of
					' escaping the Tick.
					OnOptions(DirectCast(D, frmOptions))
				Catch ex As Exception
					Messages.Add(ex.ToString())
				Finally
					' After OnOptions clicked OK or Cancel the form is already hidden. Otherwise
					' it is closed here so that ShowDialog returns.
					If D.Visible Then D.Close()
				End Try
			Else
				' BigMessageBox shows lblMessage; Mono's MessageBox keeps its text in msgbox_text.
				Dim Fi = D.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance)
				' If() takes lblMessage's text when that control exists and falls back to the
				' reflected field's value.
				Messages.Add(If(D.Controls("lblMessage")?.Text, CStr(Fi?.GetValue(D))))
				' Setting DialogResult on a modal form closes it, and MessageBox returns OK.
				D.DialogResult = DialogResult.OK
			End If
			Exit For
		Next
	End Sub

	''' <summary>
	''' Polls Condition every 50 ms while pumping this thread's messages, and gives False once Secs
	''' seconds have passed.
	''' </summary>
	Private Shared Function Pump(Condition As Func(Of Boolean), Optional Secs As Integer = 30) As Boolean
		Dim Sw = Stopwatch.StartNew
		Do Until Condition()
			If Sw.Elapsed.TotalSeconds > Secs Then Return False
			Application.DoEvents()
			Threading.Thread.Sleep(50)
		Loop
		Return True
	End Function

	Private Shared Function Field(F As frmMain, Name As String) As Boolean
		Return CBool(GetType(frmMain).GetField(Name, BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(F))
	End Function

	Private Shared Function Items(C As ComboBox) As String()
		' GetItemText returns the shown text even when the items are bound objects.
		Return C.Items.Cast(Of Object).Select(Function(i) C.GetItemText(i)).ToArray()
	End Function

	Private Shared Sub Choose(C As ComboBox, Text As String)
		' Text that is not in the list gives IndexOf −1, and setting SelectedIndex to −1 clears
		' the selection.
		C.SelectedIndex = Array.IndexOf(Items(C), Text)
	End Sub

	Private Shared Function Stored(Name As String) As String
		' Reads what is saved on disk, not the values held in memory.
		Return XElement.Load(SettingsFile).Element(Name).Value
	End Function

	<Fact>
	Public Sub OptionsOpenOnlyPausedAndWithThePassword()
		Dim Shown As String() = Nothing
		OnOptions = Sub(O) Shown = {O.lblVersion.Text, O.cboPlant.Text, O.cboLine.Text, O.cboProductFamily.Text, O.cboSKU.Text,
			O.lblSKUDescription.Text, O.txtCoreEndPointName.Text, O.txtApplicatorIPAddr.Text, O.nudTagOnBundle.Value.ToString(),
			String.Join(",", Items(O.cboPlant)), String.Join(",", Items(O.cboLine)), String.Join(",", Items(O.cboProductFamily))}
		WithMain(Sub(F)
					 F.mnuOptions.PerformClick()
					 F.btnPause.PerformClick()
					 ' "0000" is refused with two message boxes, "Incorrect password" then
					 ' "Options not available.". "1234" then opens the Options form.
					 Passwords.Enqueue("0000") : F.mnuOptions.PerformClick()
					 Passwords.Enqueue("1234") : F.mnuOptions.PerformClick()
				 End Sub)
		Assert.Equal({"Pause the system before accessing the Options.", "Incorrect password", "Options not available."}, Messages)
		Assert.Equal({"Ver. " & GetType(frmMain).Assembly.GetName().Version.ToString(), "PLANT1", "LINE1", "CORRUGATE", "BNDL-100",
			"Corrugate bundle, 100 sheets", "NetTcpBinding_ICoreService", "127.0.0.1", "1", "PLANT1,PLANT2,PLANT3",
			"LINE1,LINE2,LINE3,LINE4,LINE5,LINE6,LINE7", "CORRUGATE,BOARD"}, Shown)
	End Sub

	<Fact>
	Public Sub FamilyRefillsTheSkusAndASkuShowsItsDescription()
		Dim Seen As New List(Of String)
		OnOptions = Sub(O)
						Choose(O.cboProductFamily, "BOARD")
						Seen.AddRange({String.Join(",", Items(O.cboSKU)), O.lblSKUDescription.Text})
						Choose(O.cboProductFamily, "CORRUGATE")
						Choose(O.cboSKU, "BNDL-250")
						Seen.AddRange({String.Join(",", Items(O.cboSKU)), O.lblSKUDescription.Text})
						' Cancel, so nothing chosen here is saved.
						O.btnCancel.PerformClick()
					End Sub
		WithMain(Sub(F)
					 F.btnPause.PerformClick()
					 Passwords.Enqueue("1234") : F.mnuOptions.PerformClick()
				 End Sub)
		Assert.Equal({"BRD-050", "Board pack, 50 sheets", "BNDL-100,BNDL-250", "Corrugate bundle, 250 sheets"}, Seen)
	End Sub

	<Fact>
	Public Sub OkStoresTheSettingsAndANewSkuZeroesTheCounts()
		Dim Main As String() = Nothing
		' Set to 7 beforehand, so the zeroing caused by the new SKU can be seen.
		App.Configuration.BundleProducedCnt = 7 : App.Configuration.TagsOnBundleCnt = 7
		OnOptions = Sub(O)
						Choose(O.cboPlant, "PLANT2") : Choose(O.cboLine, "LINE3") : Choose(O.cboProductFamily, "BOARD")
						O.nudTagOnBundle.Value = 3 : O.nudTampDelay.Value = 400 : O.nudMsgTimeOut.Value = 9
						O.txtCoreEndPointName.Text = "CoreB" : O.txtApplicatorIPAddr.Text = "127.0.0.2" : O.txtIOIPAddr.Text = "127.0.0.3"
						O.cbEnableVerboseLogging.Checked = True
						O.btnOK.PerformClick()
					End Sub
		WithMain(Sub(F)
					 F.btnPause.PerformClick()
					 Passwords.Enqueue("1234") : F.mnuOptions.PerformClick()
					 ' The menu click returns only after the modal Options form has closed, so the
					 ' labels already show the saved choices.
					 Main = {F.lblLine.Text, F.lblProductSKU.Text, F.lblDescription.Text, F.lblBundlesSeenCnt.Text}
				 End Sub)
		Assert.Equal({"Line:  [LINE3]", "SKU:  [BRD-050]", "Board pack, 50 sheets", "Bundles Seen: 0"}, Main)
		' What a restart reads: the elements of Settings.xml.
		Assert.Equal({"PLANT2", "2", "LINE3", "3", "BOARD", "2", "BRD-050", "614141000036", "Board pack, 50 sheets", "3", "400", "CoreB",
			"127.0.0.2", "127.0.0.3", "True", "9", "0", "0"},
			{"PlantCode", "PlantValue", "LineCode", "LineValue", "ProductFamily", "ProductFamilyValue", "SKUCode", "GTINValue", "ProductDesc",
			"TagOnBundle", "TampDelay", "CoreEndPointName", "PrinterIPAddress", "G400IPAddress", "VerboseLoggingEnabled",
			"MessageTimeOut_Seconds", "BundleProducedCnt", "TagsOnBundleCnt"}.Select(AddressOf Stored))
	End Sub

	<Fact>
	Public Sub BadEntriesAreRefusedAndCancelKeepsOnlyTheFamily()
		Dim Tabs As New List(Of String)
		App.Configuration.BundleProducedCnt = 7
		OnOptions = Sub(O)
						Choose(O.cboProductFamily, "BOARD")
						For Each Bad In {O.txtCoreEndPointName, O.txtApplicatorIPAddr, O.txtIOIPAddr}
							Dim Good = Bad.Text
							' Moves to the General tab first, so landing on tabComponets
							' afterwards shows that OK refused the entry and switched tabs.
							O.btnGeneral.PerformClick()
							' A blank name, or an address with only three parts, for the two IP
							' boxes.
							Bad.Text = If(Bad Is O.txtCoreEndPointName, "", "127.0.0")
							O.btnOK.PerformClick()
							Tabs.Add(O.tbcPanels.SelectedTab.Name)
							' The good text goes back before the next box is tried, so each round
							' has exactly one bad field.
							Bad.Text = Good
						Next
						O.btnApplicator.PerformClick()
						' The reset takes effect at once: the count is 0 afterwards even though
						' Cancel follows.
						O.btnResetCounts.PerformClick()
						O.nudTagOnBundle.Value = 5
						O.btnCancel.PerformClick()
					End Sub
		WithMain(Sub(F)
					 F.btnPause.PerformClick()
					 Passwords.Enqueue("1234") : F.mnuOptions.PerformClick()
				 End Sub)
		Assert.Equal({"Please enter a name for this Applicator.", "Please enter the Applicator's Controller IP Address.",
			"Please enter the G400's IP Address."}, Messages)
		Assert.Equal({"tabComponets", "tabComponets", "tabComponets"}, Tabs)
		Assert.Equal(0, App.Configuration.BundleProducedCnt)
		' After Cancel, the family chosen earlier is the only stored change; the SKU and
		' TagOnBundle keep their old values.
		Assert.Equal({"BOARD", "BNDL-100", "1"}, {"ProductFamily", "SKUCode", "TagOnBundle"}.Select(AddressOf Stored))
	End Sub

	<Fact>
	Public Sub SecurityTabChangesThePassword()
		OnOptions = Sub(O)
						O.btnSecurity.PerformClick()
						' Three tries in order: a wrong current password, a mismatched
						' confirmation, then a valid change.
						For Each Entry In {({"0000", "5678", "5678"}), ({"1234", "5678", "5679"}), ({"1234", "5678", "5678"})}
							O.txtCurrentPassword.Text = Entry(0) : O.txtNewPassword1.Text = Entry(1) : O.txtNewPassword2.Text = Entry(2)
							O.btnSetNewPassword.PerformClick()
						Next
						' Adds "" when both boxes are empty, and the valid change shows no message
						' box.
						Messages.Add(O.txtCurrentPassword.Text & O.txtNewPassword1.Text)
						O.btnCancel.PerformClick()
					End Sub
		WithMain(Sub(F)
					 F.btnPause.PerformClick()
					 Passwords.Enqueue("1234") : F.mnuOptions.PerformClick()
					 ' Replaced before the next clicks. The old password is then refused, and
					 ' "5678" opens Options and adds "Options".
					 OnOptions = Sub(O)
									 Messages.Add("Options")
									 O.btnCancel.PerformClick()
								 End Sub
					 Passwords.Enqueue("1234") : F.mnuOptions.PerformClick()
					 Passwords.Enqueue("5678") : F.mnuOptions.PerformClick()
				 End Sub)
		Assert.Equal({"The current password is incorrect.", "The entered password was not confirmed.", "",
			"Incorrect password", "Options not available.", "Options"}, Messages)
	End Sub

	<Fact>
	Public Sub KeyboardTypesIntoTheBoxThatGotFocus()
		Dim Typed As String = Nothing
		OnOptions = Sub(O)
						O.btnComponets.PerformClick()
						O.txtCoreEndPointName.Text = ""
						O.txtCoreEndPointName.Focus()
						' Lets the focus change be processed before the keyboard opens, so it
						' types into the focused box.
						Application.DoEvents()
						DirectCast(O.oskbOptions.Controls("btnKeyboard"), Button).PerformClick()
						Dim K = Application.OpenForms("frmKeyboard")
						' Shift acts as a toggle: Shift, c gives "C"; Shift again, o gives "o"; 1
						' is typed and then erased by Bksp; 2 follows, giving "Co2".
						For Each Key In {"keyShift", "keyc", "keyShift", "keyo", "key1", "keyBksp", "key2"}
							DirectCast(K.Controls(Key), Button).PerformClick()
						Next
						Typed = O.txtCoreEndPointName.Text
						O.btnCancel.PerformClick()
					End Sub
		WithMain(Sub(F)
					 F.btnPause.PerformClick()
					 Passwords.Enqueue("1234") : F.mnuOptions.PerformClick()
				 End Sub)
		Assert.Equal("Co2", Typed)
	End Sub

	<Fact>
	Public Sub DemoSwitchCountsThePrinterConnectedWithNoPrinter()
		StandIns.Stop("ZebraPrinter")
		App.Configuration.PrinterIPAddress = ""	' and no printer address
		WithMain(Sub(F) Assert.True(Pump(Function() Field(F, "m_PrinterConnected"), 15)), Mock:=True)
	End Sub

End Class
