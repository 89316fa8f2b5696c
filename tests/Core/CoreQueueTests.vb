Imports System.Collections.Concurrent
Imports RenleTro.GalaxyTrack.Mivivio.Core

''' <summary>
''' CoreClientControl without a server: its queues and its worker.
''' </summary>
Public Class CoreQueueTests

	<Fact>
	Public Sub QueuesReturnFalseWhenFull()
		' No server answers "CoreOffline", so the worker cannot empty the queues while this test
		' fills them.
		Dim Core As New CoreClientControl("CoreOffline", "STATION-0001-KEY")
		Dim Obs As New Observation(Now, "3034257BF7194E53063C04D2", "LINE1", 1, Observation.ObservationType.Visibility, 0, "", "", "", "", "")
		Dim Pal As New Pallet_Bundles(New Pallet, New List(Of Bundle))
		Dim n As Integer = 0
		' Fills both queues in turn until one refuses, with 100000 as an upper bound.
		Do While n < 100000 AndAlso Core.LogObservation(Obs) AndAlso Core.LogPalletBndlAssoc(Pal)
			n += 1
		Loop
		' At least one item was accepted, and the limit was reached before the bound.
		Assert.InRange(n, 1, 99999)
		Assert.False(Core.LogInitialization(Obs, Nothing))
		Assert.False(Core.LogPalletBndlAssoc(Pal))
	End Sub

	<Fact>
	Public Sub WorkerKeepsRetryingWithoutServerAndStops()
		Dim Core As New CoreClientControl("CoreOffline", "STATION-0001-KEY")
		Dim Auth As New ConcurrentQueue(Of CoreAuthResponse)
		AddHandler Core.AuthenticationChanged, Sub(s, r) Auth.Enqueue(r)
		Core.Start()
		Assert.True(Core.IsRunning)
		' At least two NoResponse answers within 10 seconds show the worker retrying.
		Assert.True(WaitFor(Function() Auth.Count >= 2, 10))
		Assert.Equal(ErrorCode.NoResponse, Auth.First.ErrCode)
		Assert.False(Core.IsConnected)
		Core.Shutdown()
		' Waits up to 5000 ms for the worker to end.
		Assert.True(Core.WaitForShutdown(5000))
		Assert.False(Core.IsRunning)
	End Sub

End Class
