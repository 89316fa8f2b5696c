Imports System.Diagnostics
Imports System.IO

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Starts the stand-ins of stubs/ as peer processes, each once per test run, and ends them when the
''' run ends. Their console output is kept in Output(Name).
''' </summary>
Public Module StandIns
	Private ReadOnly Started As New Dictionary(Of String, Process)
	Public ReadOnly Output As New Dictionary(Of String, Text.StringBuilder)

	Public Function Start(Name As String, Optional Args As String = "") As Process
		SyncLock Started
			Dim p As Process = Nothing
			If Started.TryGetValue(Name, p) AndAlso Not p.HasExited Then Return p
			Dim dir = AppDomain.CurrentDomain.BaseDirectory
			Do Until File.Exists(Path.Combine(dir, "GalaxyTrack.slnx"))
				dir = Path.GetDirectoryName(dir.TrimEnd(Path.DirectorySeparatorChar))
			Loop
			Dim exe = Path.Combine(dir, "stubs", Name, "bin", "Debug", "net48", Name & ".exe")
			Dim log As New Text.StringBuilder
			Dim ready As New Threading.ManualResetEvent(False)
			p = New Process With {.StartInfo = New ProcessStartInfo("mono", """" & exe & """ " & Args) With {
				.UseShellExecute = False, .RedirectStandardInput = True, .RedirectStandardOutput = True}}
			AddHandler p.OutputDataReceived, Sub(s, e)
												 SyncLock log
													 log.AppendLine(e.Data)
												 End SyncLock
												 ready.Set()
											 End Sub
			p.Start()
			p.BeginOutputReadLine()
			ready.WaitOne(15000)
			Started(Name) = p
			Output(Name) = log
			AddHandler AppDomain.CurrentDomain.ProcessExit, Sub() [Stop](Name)
			' xunit runs the tests in an AppDomain of their own, where ProcessExit is not raised.
			AddHandler AppDomain.CurrentDomain.DomainUnload, Sub() [Stop](Name)
			Return p
		End SyncLock
	End Function

	Public Sub [Stop](Name As String)
		SyncLock Started
			Dim p As Process = Nothing
			If Started.TryGetValue(Name, p) Then
				Try
					If Not p.HasExited Then p.Kill()
					p.WaitForExit(5000)
				Catch
				End Try
				Started.Remove(Name)
			End If
		End SyncLock
	End Sub

	''' <summary>
	''' Waits up to Secs seconds for Condition to hold.
	''' </summary>
	Public Function WaitFor(Condition As Func(Of Boolean), Optional Secs As Integer = 20) As Boolean
		Dim sw = Stopwatch.StartNew
		Do Until Condition()
			If sw.Elapsed.TotalSeconds > Secs Then Return False
			Threading.Thread.Sleep(100)
		Loop
		Return True
	End Function
End Module
