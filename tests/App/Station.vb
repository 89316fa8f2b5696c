Imports System.Reflection
Imports System.Threading
Imports GalaxyTrack.Mivivio.BundleApplicator
Imports RenleTro.GalaxyTrack.Mivivio.Core

''' <summary>
''' Runs frmMain as the program does, on a UI thread of its own, against the three stand-ins; the
''' tests read and click its controls through Invoke. Settings.xml is put back when the collection ends.
''' </summary>
Public Module Station
	Public ReadOnly Green As Integer = Color.Lime.ToArgb, Red As Integer = Color.Red.ToArgb, Yellow As Integer = Color.Yellow.ToArgb
	Public Win As frmMain
	Private ReadOnly SettingsFile As String = IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Settings.xml")
	Private Saved As Byte()

	''' <summary>Closes the open window, if any, and opens a new one (returns once it is shown).</summary>
	Public Function Open() As frmMain
		Close()
		If Saved Is Nothing Then Saved = IO.File.ReadAllBytes(SettingsFile)
		StandIns.Start("CoreServer", "8732")
		StandIns.Start("ZebraPrinter")
		Board()
		Dim Shown As New ManualResetEvent(False)
		Dim t As New Thread(Sub()
								GlobalsFunctions.SetCommandLine(False, False, False)	' the start with no switches
								Win = New frmMain
								AddHandler Win.Shown, Sub() Shown.Set()
								Application.Run(Win)
							End Sub) With {.IsBackground = True}
		t.SetApartmentState(ApartmentState.STA)
		t.Start()
		Assert.True(Shown.WaitOne(30000))
		Return Win
	End Function

	''' <summary>The open window once Idle with an empty pad; a new one when it is not.</summary>
	Public Function Ready() As frmMain
		If Win Is Nothing OrElse State() <> "Idle" OrElse Ball(Win.picTagOnTamp) = Green Then Open()
		Assert.True(WaitFor(Function() State() = "Idle", 60))
		Return Win
	End Function

	Public Sub Close()
		If Win Is Nothing Then Return
		Ui(Sub() Win.Close())
		Win = Nothing
	End Sub

	Public Sub Restore()
		Close()
		If Saved IsNot Nothing Then IO.File.WriteAllBytes(SettingsFile, Saved)
	End Sub

	Public Function Ui(Of T)(f As Func(Of T)) As T
		Return CType(Win.Invoke(f), T)
	End Function

	Public Sub Ui(a As Action)
		Win.Invoke(a)
	End Sub

	Public Function State() As String
		Return Ui(Function() Win.lblCurrentState.Text)
	End Function

	''' <summary>The colour at the centre of a status ball's image (the balls are plain filled circles).</summary>
	Public Function Ball(p As PictureBox) As Integer
		Return Ui(Function()
					  Dim b As Bitmap = CType(p.Image, Bitmap)
					  Return b.GetPixel(b.Width \ 2, b.Height \ 2).ToArgb
				  End Function)
	End Function

	Public Function Manager() As clsSystemManager
		Return Ui(Function() CType(GetType(frmMain).GetField("m_SystemMgr", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(Win), clsSystemManager))
	End Function

	''' <summary>The system managers' shared Core client.</summary>
	Public Function Core() As CoreClientControl
		Return CType(GetType(clsSystemManager).GetField("mCoreCtrl", BindingFlags.NonPublic Or BindingFlags.Static).GetValue(Nothing), CoreClientControl)
	End Function

	Public Function Board() As Process
		Return StandIns.Start("G400Board")
	End Function

	''' <summary>Types an input change ("index state", 0 = energized) on the board stand-in's console.</summary>
	Public Sub Input(Line As String)
		Board().StandardInput.WriteLine(Line)
		Thread.Sleep(300)
	End Sub

	Public Sub Bundle()
		Input("5 0")
		Input("5 1")
	End Sub

	''' <summary>What a stand-in printed from character From on.</summary>
	Public Function Printed(Name As String, Optional From As Integer = 0) As String
		SyncLock StandIns.Output(Name)
			Return StandIns.Output(Name).ToString(From, StandIns.Output(Name).Length - From)
		End SyncLock
	End Function

	Public Function Mark(Name As String) As Integer
		Return Printed(Name).Length
	End Function

	''' <summary>The SGTIN-96 the default settings make today with reference Ref.</summary>
	Public Function Tag(Ref As ULong) As Tag96SGTIN
		Return New Tag96SGTIN(1, 5, 614141, 12, 1, 1, CUShort(Now.Year), CUShort(Now.DayOfYear), Ref)
	End Function

	Public Function Setting(Name As String) As String
		Return XElement.Load(SettingsFile).Element(Name).Value
	End Function
End Module

<CollectionDefinition("Station")>
Public Class StationCollection
	Implements ICollectionFixture(Of StationFixture)
End Class

Public Class StationFixture
	Implements IDisposable

	Public Sub Dispose() Implements IDisposable.Dispose
		Station.Restore()
	End Sub
End Class
