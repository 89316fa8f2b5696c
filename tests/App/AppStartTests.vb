Imports GalaxyTrack.Mivivio.BundleApplicator
Imports RenleTro.GalaxyTrack.Mivivio.Core

''' <summary>
''' The main window, its Core, IO board and printer connections, Ready and Exit, through frmMain.
''' </summary>
<Collection("Station")>
Public Class AppStartTests

	''' <summary>
	''' Uses Open rather than Ready, so the labels and balls are read straight after the Shown
	''' event, while the state still begins with "Start". Only the last step waits, up to 60
	''' seconds, for Idle.
	''' </summary>
	<Fact>
	Public Sub StartShowsTheSettingsCountersBallsAndStartup()
		Dim f As frmMain = Open()
		' The controls belong to the window's own thread, so the asserts run through Ui
		' (Control.Invoke). Invoke rethrows on the caller, so a failed assert still fails the
		' test.
		Ui(Sub()
			   ' The line and SKU labels wrap the code in brackets after a caption, for example
			   ' "Line:  [LINE3]", so Contains is enough there. The description and both counters
			   ' must match exactly.
			   Assert.Contains("[" & App.Configuration.LineCode & "]", f.lblLine.Text)
			   Assert.Contains("[" & App.Configuration.SKUCode & "]", f.lblProductSKU.Text)
			   Assert.Equal(App.Configuration.ProductDesc, f.lblDescription.Text)
			   Assert.Equal("Bundles Seen: " & App.Configuration.BundleProducedCnt, f.lblBundlesSeenCnt.Text)
			   Assert.Equal("RFID Tags Applied: " & App.Configuration.TagsOnBundleCnt, f.lblRFIDTagsApplied.Text)
			   Assert.StartsWith("Start", f.lblCurrentState.Text)
		   End Sub)
		' The Core signs in seconds after the start; the tag balls wait for a label.
		Assert.Equal(Red, Ball(f.picCoreStatus))
		' Yellow means no label has been seen yet, as opposed to a failure.
		Assert.Equal(Yellow, Ball(f.picTagStatus))
		Assert.True(WaitFor(Function() State() = "Idle", 60))
	End Sub

	<Fact>
	Public Sub CoreSignsInAndLoadsTheTablesAnUnknownKeyStaysRedAZeroPlantFaults()
		' Ready reuses the open window only when it is Idle and the tag-on-tamp ball is not green;
		' otherwise it opens a fresh one.
		Dim f As frmMain = Ready()
		Assert.Equal(Green, Ball(f.picCoreStatus))
		Dim ds = GlobalsFunctions.GalaxyTrackDataSet
		Assert.Equal({3, 7, 2, 3}, {ds.tblPlants.Count, ds.tblLines.Count, ds.tblProductFamily.Count, ds.tblProducts.Count})
		Assert.Contains(ds.tblProducts, Function(p) p.SKU = App.Configuration.SKUCode)

		' App.Configuration is shared by every test in the collection, so the key and the plant
		' are kept here and put back in Finally.
		Dim Key As String = App.Configuration.InstalledResourceCode1, Answers As New List(Of Boolean), Plant As Integer = App.Configuration.PlantValue
		App.Configuration.InstalledResourceCode1 = "UNKNOWN-KEY"
		Try
			f = Open()
			' The handler is added only after Open returns, so any answer given before then is not
			' counted.
			AddHandler Manager().CoreAuthenticationChanged, Sub(s, ok) Answers.Add(ok)
			' Waiting for the printer ball too means the refusal is judged only once the devices
			' are up, not during start-up.
			Assert.True(WaitFor(Function() Answers.Count > 0 AndAlso Ball(f.picPrinterStatus) = Green))
			Assert.DoesNotContain(True, Answers)
			Assert.Equal(Red, Ball(f.picCoreStatus))
			' A refused key keeps the station out of Idle even with the devices ready.
			Assert.NotEqual("Idle", State())

			' The right key and a plant of 0: Faulted, though every device is ready.
			App.Configuration.InstalledResourceCode1 = Key
			App.Configuration.PlantValue = 0
			f = Open()
			Assert.True(WaitFor(Function() Ball(f.picCoreStatus) = Green AndAlso Ball(f.picPrinterStatus) = Green, 60))
			' Gives the state label time to move on after both balls turn green, so "Faulted" is
			' its settled value.
			Threading.Thread.Sleep(2000)
			Assert.Equal("Faulted", State())
		Finally
			' The restore runs even when an assert fails. Close then drops the window built with
			' the changed settings, so the next Ready opens a new one.
			App.Configuration.InstalledResourceCode1 = Key
			App.Configuration.PlantValue = Plant
			Close()
		End Try
	End Sub

	<Fact>
	Public Sub TablesThatFailToLoadAreLoadedAgainUntilTheyCome()
		' The Core data without the plants: each load fails until a plant is added.
		Dim Data As XElement = XElement.Load(IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "..", "..", "..", "..", "stubs", "CoreServer", "CoreData.xml"))
		' Removes every TableMaster element whose TableName attribute is tblPlants and leaves the
		' other tables as they were.
		Data.Elements("TableMaster").Where(Function(e) e.@TableName = "tblPlants").Remove()
		Dim File As String = IO.Path.GetTempFileName()
		Data.Save(File)
		StandIns.Stop("CoreServer")
		StandIns.Start("CoreServer", "8732 " & File)
		Try
			Open()
			Assert.True(WaitFor(Function() Printed("CoreServer").Contains("tblPlants)"), 40))
			' Core() is the static client of clsSystemManager, read by reflection. Once a plant
			' exists, the next load succeeds and the station can reach Idle.
			Assert.True(Core().TableMaster_Insert(New TableMaster("tblPlants", "1", "PLANT1", "A"), Nothing))
			Assert.True(WaitFor(Function() State() = "Idle", 30))
		Finally
			Close()
			' Stopped again so the next Open starts it with only the port argument.
			StandIns.Stop("CoreServer")
			IO.File.Delete(File)
		End Try
	End Sub

	<Fact>
	Public Sub IOBallFollowsTheBoard()
		Dim f As frmMain = Ready()
		Assert.Equal(Green, Ball(f.picDigital_IOStatus))
		StandIns.Stop("G400Board")
		Assert.True(WaitFor(Function() Ball(f.picDigital_IOStatus) = Red AndAlso State() = "Faulted"))
		Board()
		Assert.True(WaitFor(Function() Ball(f.picDigital_IOStatus) = Green AndAlso State() = "Idle"))
		Assert.True(WaitFor(Function() Printed("G400Board").Contains("green = On")))
	End Sub

	<Fact>
	Public Sub PrinterIsSetUpAndItsBallTurnsGreen()
		Dim f As frmMain = Ready()
		Assert.Equal(Green, Ball(f.picPrinterStatus))
		Assert.Contains("Command: ^XA^RS8^XZ", Printed("ZebraPrinter"))
	End Sub

	<Fact>
	Public Sub ApplicatorInputZeroFaultsAndRecovers()
		Dim f As frmMain = Ready()
		Assert.Equal(Green, Ball(f.picApplicatorStatus))
		' Mark records the current length of the board output, so later checks ignore any "buzzer
		' = On" printed by earlier tests.
		Dim m As Integer = Mark("G400Board")
		' Input takes "index state", with 0 meaning energized: "0 1" drops input 0 and "0 0"
		' restores it.
		Input("0 1")
		Assert.True(WaitFor(Function() State() = "Faulted" AndAlso Ball(f.picApplicatorStatus) = Red))
		Assert.True(WaitFor(Function() Printed("G400Board", m).Contains("buzzer = On")))
		Input("0 0")
		Assert.True(WaitFor(Function() State() = "Idle" AndAlso Ball(f.picApplicatorStatus) = Green))
	End Sub

	<Fact>
	Public Sub MenuExitClosesAndStopsTheSystemManager()
		' The manager is taken before the click, because Manager() reads through Win, which is
		' cleared next.
		Dim f As frmMain = Ready(), Mgr As clsSystemManager = Manager(), m As Integer = Mark("G400Board")
		Ui(Sub() f.mnuExit.PerformClick())
		' The form is disposed by now. Leaving Win set would make Station.Close invoke on a
		' disposed window.
		Win = Nothing
		Assert.True(f.IsDisposed)
		Assert.True(WaitFor(Function() Not Mgr.IsRunning))
		Assert.True(WaitFor(Function() Printed("G400Board", m).Contains("buzzer = Off") AndAlso Printed("G400Board", m).Contains("App disconnected")))
	End Sub

End Class
