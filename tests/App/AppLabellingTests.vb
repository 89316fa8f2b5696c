Imports System.Globalization
Imports GalaxyTrack.Mivivio.BundleApplicator
Imports RenleTro.GalaxyTrack.Mivivio.Core

''' <summary>
''' The labelling cycle, a missed label, Pause/Resume, Reset and the label eject, driven by
''' bundles typed on the board stand-in (the applicator it plays puts each printed label on the pad).
''' </summary>
<Collection("Station")>
Public Class AppLabellingTests

	<Fact>
	Public Sub BundlesAreLabelledAndTheTagsReported()
		Dim f As frmMain = Open(), Per As Integer = App.Configuration.TagOnBundle
		Assert.True(WaitFor(Function() State() = "Idle", 60))
		Try
			' TagOnBundle 3, the same day: the daily reference goes from 41 to 42 and is stored.
			App.Configuration.TagOnBundle = 3
			App.Configuration.CurrentDate = Today
			App.Configuration.GTINReferecnce = 41
			Dim t As Tag96SGTIN = Tag(42), Hex As String = t.GetHexString
			Dim Seen As Integer = App.Configuration.BundleProducedCnt, p As Integer = Mark("G400Board")
			Bundle()
			Assert.True(WaitFor(Function() Ball(f.picTagOnTamp) = Green))
			Assert.Equal("Applying Labels", State())
			Assert.Equal(Green, Ball(f.picTagStatus))
			Assert.Equal(t.GetTagUriString, Ui(Function() f.lblTagData.Text))
			Assert.StartsWith("30", Hex)
			Assert.Contains("EPC " & Hex, Printed("ZebraPrinter"))
			Assert.Equal("42", Setting("GTINReferecnce"))
			Assert.Equal(Today, Date.Parse(Setting("CurrentDate"), CultureInfo.InvariantCulture))
			Bundle()
			Assert.DoesNotContain("ToggleOnce", Printed("G400Board", p))
			Bundle()
			Assert.True(WaitFor(Function() State() = "Idle" AndAlso Ball(f.picTagOnTamp) = Red))
			Assert.Equal({"Bundles Seen: " & (Seen + 3), "RFID Tags Applied: 1"}, Ui(Function() {f.lblBundlesSeenCnt.Text, f.lblRFIDTagsApplied.Text}))
			Dim Log As CoreObservationLogResponse = Nothing
			Assert.True(WaitFor(Function() Core().ObservationLog_GetByRFIDEPC(Hex, Log)))
			Assert.Equal(App.Configuration.LineCode, Log.ObservationLogList.Single.StationName)

			' TagOnBundle 1 on a new day: the reference starts at 1; the next bundle applies the label.
			App.Configuration.TagOnBundle = 1
			App.Configuration.CurrentDate = Today.AddDays(-1)
			Bundle()
			Assert.True(WaitFor(Function() Ball(f.picTagOnTamp) = Green))
			Assert.Equal(Tag(1).GetTagUriString, Ui(Function() f.lblTagData.Text))
			Bundle()
			Assert.True(WaitFor(Function() State() = "Idle" AndAlso Ui(Function() f.lblRFIDTagsApplied.Text) = "RFID Tags Applied: 2"))
		Finally
			App.Configuration.TagOnBundle = Per
		End Try
	End Sub

	<Fact>
	Public Sub AMissedLabelTakesTheLabelFailedPath()
		Dim f As frmMain = Ready()
		Bundle()
		Assert.True(WaitFor(Function() Ball(f.picTagOnTamp) = Green))
		Input("4 1")	' the label falls off the pad
		Dim p As Integer = Mark("G400Board"), Labels As Integer = Mark("ZebraPrinter")
		Bundle()
		Bundle()
		Assert.True(WaitFor(Function() Printed("G400Board", p).Contains("product detect / ready = ToggleOnce") AndAlso State() = "Idle"))
		Assert.Equal("0", Ui(Function() f.lblTagBundleCnt.Text))
		Assert.DoesNotContain("EPC", Printed("ZebraPrinter", Labels))
	End Sub

	<Fact>
	Public Sub PauseIgnoresBundlesAndResumeGoesOn()
		Dim f As frmMain = Ready(), p As Integer = Mark("G400Board")
		Dim Seen As String = Ui(Function() f.lblBundlesSeenCnt.Text)
		Ui(Sub() f.btnPause.PerformClick())
		Assert.Equal("Resume", Ui(Function() f.btnPause.Text))
		Assert.True(WaitFor(Function() State() = "Paused" AndAlso Printed("G400Board", p).Contains("buzzer = On")))
		Manager().PauseSystem = True	' paused a second time
		Bundle()
		' The board drops out and comes back: Faulted, then Paused while the pause holds.
		StandIns.Stop("G400Board")
		Assert.True(WaitFor(Function() State() = "Faulted"))
		Board()
		Assert.True(WaitFor(Function() Ball(f.picDigital_IOStatus) = Green AndAlso State() = "Paused"))
		Ui(Sub() f.btnPause.PerformClick())
		Assert.Equal("Pause", Ui(Function() f.btnPause.Text))
		Assert.True(WaitFor(Function() State() = "Idle"))
		Assert.Equal(Seen, Ui(Function() f.lblBundlesSeenCnt.Text))
		Bundle()
		Assert.True(WaitFor(Function() State() = "Applying Labels" AndAlso Ball(f.picTagOnTamp) = Green))
		Bundle()
		Assert.True(WaitFor(Function() State() = "Idle" AndAlso Ball(f.picTagOnTamp) = Red))
	End Sub

	<Fact>
	Public Sub ResetRestartsTheSystemManager()
		Dim f As frmMain = Ready(), Old As clsSystemManager = Manager()
		Ui(Sub() f.btnReset.PerformClick())
		Assert.True(Ui(Function() f.pnlMessage.Visible))
		Assert.NotSame(Old, Manager())
		Assert.True(WaitFor(Function() Not Old.IsRunning))
		Assert.True(WaitFor(Function() State() = "Idle" AndAlso Not Ui(Function() f.pnlMessage.Visible), 60))
	End Sub

	<Fact>
	Public Sub LabelEjectDropsTheLabelWithoutReportingIt()
		Dim f As frmMain = Ready(), Per As Integer = App.Configuration.TagOnBundle
		Try
			App.Configuration.TagOnBundle = 3
			Bundle()
			Assert.True(WaitFor(Function() Ball(f.picTagOnTamp) = Green))
			Dim Hold As String = App.Configuration.GTINTagData_Hold, p As Integer = Mark("G400Board")
			Assert.NotEmpty(Hold)
			Ui(Sub() Manager().PerformLabelEject())
			Assert.True(WaitFor(Function() Printed("G400Board", p).Contains("eject = Off")))
			Assert.Matches("eject = On[\s\S]*ToggleOnce[\s\S]*Tamp stroke[\s\S]*eject = Off", Printed("G400Board", p))
			Threading.Thread.Sleep(1000)
			' A reported tag clears the held tag data.
			Assert.Equal(Hold, App.Configuration.GTINTagData_Hold)
			Dim Log As CoreObservationLogResponse = Nothing
			Assert.False(Core().ObservationLog_GetByRFIDEPC(Tag(App.Configuration.GTINReferecnce).GetHexString, Log))
		Finally
			App.Configuration.TagOnBundle = Per
			Close()
		End Try
	End Sub

	<Fact>
	Public Sub LabelFormatStripsOnlyALeadingPreceder()
		Assert.Contains("^RFW,H,2,12,1^FD30343F6BF4.0^FS", PrinterLabel.BuildLabelFormat("3F630343F6BF4^0"))
	End Sub

End Class
