Imports System.Collections.Concurrent
Imports System.Threading
Imports RenleTro.GalaxyTrack.Mivivio.Core

''' <summary>
''' The Core server stand-in as a peer process, on the port of the NetTcpBinding_ICoreService
''' endpoint in app.config; ended when the tests of the class are done.
''' </summary>
Public Class CoreServerPeer
	Implements IDisposable

	Public Sub New()
		' As an xUnit class fixture, this is built once before the class's tests and disposed
		' after them.
		StandIns.Start("CoreServer", "8732")
	End Sub

	Public Sub Dispose() Implements IDisposable.Dispose
		StandIns.Stop("CoreServer")
	End Sub
End Class

''' <summary>
''' CoreClientControl's jobs against the Core server stand-in.
''' </summary>
Public Class CoreClientControlTests
	Implements IClassFixture(Of CoreServerPeer)
	Private Const EndPoint As String = "NetTcpBinding_ICoreService"
	''' <summary>
	''' Two keys, so two stations can be signed in at the same time in
	''' SubscriberHearsAnotherStationsObservation.
	''' </summary>
	Private Const Key1 As String = "STATION-0001-KEY", Key2 As String = "STATION-0002-KEY"

	Private Shared Function SignIn(Key As String) As CoreClientControl
		Dim Core As New CoreClientControl(EndPoint, Key)
		Core.Start()
		Assert.True(WaitFor(Function() Core.IsConnected))
		' The pass that signs in then moves one item of each queue to the offline store.
		Thread.Sleep(500)
		Return Core
	End Function

	Private Shared Function NewTag(Core As CoreClientControl) As Tag96SGTIN
		Dim Ref As NextRefResponse = Nothing
		' The reference comes from the server, so each call gives a tag with a different serial.
		Assert.True(Core.GetNextRef(Ref))
		Return New Tag96SGTIN(1, 5, 614141, 12, 1, 1, CUShort(Now.Year), CUShort(Now.DayOfYear), CULng(Ref.NextRef))
	End Function

	<Fact>
	Public Sub SessionSignsInRestartsAndRejectsAnUnknownKey()
		Dim Auth As New ConcurrentQueue(Of CoreAuthResponse), Conn As New ConcurrentQueue(Of Boolean)
		Dim Core As New CoreClientControl(EndPoint, Key1)
		AddHandler Core.AuthenticationChanged, Sub(s, r) Auth.Enqueue(r)
		AddHandler Core.ConnectionStatusChanged, Sub(s, c) Conn.Enqueue(c)
		Core.Start()
		Assert.True(WaitFor(Function() Conn.Contains(True)))
		' Single also checks that exactly one authentication answer has arrived so far.
		Assert.False(Auth.Single.IsError)
		Core.Restart(EndPoint, Key2)
		Assert.True(WaitFor(Function() Auth.Count = 2 AndAlso Core.IsConnected, 90))
		Assert.NotEqual(Auth.First.AuthToken, Auth.Last.AuthToken)
		' The first connect gives True, and Restart gives False before the new session connects.
		Assert.Equal({True, False}, Conn.Take(2))

		Dim Bad As New CoreClientControl(EndPoint, "NO-SUCH-KEY")
		Dim BadAuth As New ConcurrentQueue(Of CoreAuthResponse)
		AddHandler Bad.AuthenticationChanged, Sub(s, r) BadAuth.Enqueue(r)
		Bad.Start()
		Assert.True(WaitFor(Function() BadAuth.Count > 0))
		Assert.Equal(ErrorCode.InvalidActivationKey, BadAuth.First.ErrCode)
		Assert.False(Bad.IsConnected)
		' A refused key is not tried again at the worker's next pass (5 s on), only after its
		' retry interval.
		Thread.Sleep(6000)
		' Still exactly one answer after six seconds.
		Assert.Equal(1, BadAuth.Count)
		Bad.Shutdown()
		' A reply without antennas still formats.
		Assert.Equal("|||0", New CoreAuthResponse().ToString)

		' Shutdown logs off: the session's token is refused from then on.
		Dim Pr As CoreProductResponse = Nothing
		Core.Shutdown()
		' Polled, because the logoff may not be in effect the moment Shutdown returns; every call
		' with the old token then fails.
		Assert.True(WaitFor(Function() Not Core.Product_GetAll(Pr)))
		Assert.Equal(ErrorCode.NotAuthorized, Pr.ErrCode)
	End Sub

	<Fact>
	Public Sub QueuedItemsReachTheServerInOrder()
		Dim Core As CoreClientControl = SignIn(Key1)
		' One tag for the bundle; a second tag's hex serves as the pallet EPC.
		Dim Tag As Tag96SGTIN = NewTag(Core), PalletEPC As String = NewTag(Core).GetHexString
		Dim Obs As New Observation(Now, Tag, 1, Observation.ObservationType.Visibility)
		Dim EPC As String = Obs.EPCData
		Assert.True(Core.LogInitialization(New Observation(Now, Tag, 1, Observation.ObservationType.Initialize), Nothing))
		Assert.True(Core.LogObservation(Obs))
		Obs.EPCData = Nothing	' the queue holds a copy
		Assert.True(Core.LogPalletBndlAssoc(New Pallet_Bundles(New Pallet With {.RFIDEPC = PalletEPC}, New List(Of Bundle) From {New Bundle With {.RFIDEPC = EPC}})))

		Dim Ol As CoreObservationLogResponse = Nothing, Bn As CoreBundleResponse = Nothing
		' The queued items are sent later by the worker, so the log is polled until both entries
		' have arrived.
		Assert.True(WaitFor(Function() Core.ObservationLog_GetByRFIDEPC(EPC, Ol) AndAlso Ol.ObservationLogList.Count = 2))
		' The codes must come back in the order the items were queued: Initialize, then
		' Visibility.
		Assert.Equal({Observation.ObservationType.Initialize, Observation.ObservationType.Visibility}.Select(AddressOf Observation.ObservationTypeToCode),
					 Ol.ObservationLogList.Select(Function(o) o.ObsType))
		Assert.True(Core.Bundles_GetByByPalletEPC(PalletEPC, Bn))
		Assert.Equal(EPC, Bn.BundlesList.Single.RFIDEPC)
		Core.Shutdown()
	End Sub

	<Fact>
	Public Sub LogDeactivateReturnsTheServersReply()
		Dim Core As CoreClientControl = SignIn(Key1)
		Dim Obs As New Observation(Now, NewTag(Core), 1, Observation.ObservationType.Deactivate)
		Dim R As CoreResponse = Nothing, Ol As CoreObservationLogResponse = Nothing
		' LogDeactivate returns the server's reply in R.
		Assert.True(Core.LogDeactivate(Obs, R))
		Assert.Equal(ErrorCode.Success, R.ErrCode)
		Assert.True(WaitFor(Function() Core.ObservationLog_GetByRFIDEPC(Obs.EPCData, Ol)))
		Assert.Equal(Obs.ObsTypeAsCode, Ol.ObservationLogList.Single.ObsType)
		Core.Shutdown()
	End Sub

	<Fact>
	Public Sub MasterDataInsertedIsFoundAndUnknownRecordsAreErrors()
		Dim Core As CoreClientControl = SignIn(Key1)
		Dim R As CoreResponse = Nothing, Pr As CoreProductResponse = Nothing, Tm As CoreTableMasterResponse = Nothing, Pl As CorePalletResponse = Nothing
		' A unique SKU, so earlier runs against the same data cannot collide with this one.
		Dim SKU As String = "T-" & Guid.NewGuid.ToString("N")
		Assert.True(Core.Product_Insert(New Product(614141, 614141000050, 614141000050, 614141000050, "Test", SKU), R))
		Assert.True(Core.Product_GetBySKU(SKU, Pr))
		Dim Prod As Product = Pr.ProductList.Single
		Prod.ProductDescription = "Changed"
		Assert.True(Core.Product_Update(Prod, R))
		Assert.True(Core.Product_GetByRecordID(Prod.RecordId, Pr))
		Assert.Equal("Changed", Pr.ProductList.Single.ProductDescription)
		Assert.True(Core.TableMaster_Insert(New TableMaster("tblLines", "8", SKU, "A"), R))
		Assert.True(Core.TableMaster_GetByTableName("tblLines", Tm))
		Assert.Contains(Tm.TableMasterList, Function(t) t.Description = SKU)

		' Record ID −1 never exists, which gives NotFound for pallets and an error reply for a
		' product update.
		Assert.False(Core.Pallets_GetByRecordId(-1, Pl))
		Assert.Equal(ErrorCode.NotFound, Pl.ErrCode)
		Assert.False(Core.Product_Update(New Product With {.RecordId = -1}, R))
		Assert.True(R.IsError)
		' Each call closes its own channel; only the session's stays open.
		Assert.InRange(Net.NetworkInformation.IPGlobalProperties.GetIPGlobalProperties.GetActiveTcpConnections.Count(Function(c) c.RemoteEndPoint.Port = 8732 AndAlso c.State = Net.NetworkInformation.TcpState.Established), 1, 2)
		Core.Shutdown()

		' Not signed in: answered at once, without a server to reach.
		Assert.False(New CoreClientControl("CoreOffline", Key1).Product_GetAll(Pr))
		Assert.Equal(ErrorCode.NotAuthorized, Pr.ErrCode)
	End Sub

	<Fact>
	Public Sub SubscriberHearsAnotherStationsObservation()
		Dim Reads As New ConcurrentQueue(Of RFIDTagReadInfo)
		Dim Handler As RFIDTagReadDelegate = Sub(t) Reads.Enqueue(t)
		' The event is Shared, so the handler is removed in Finally; otherwise it would keep
		' receiving reads in later tests.
		AddHandler CoreCallbackHandler.RFIDTagReadEvent, Handler
		Try
			Dim Listener As CoreClientControl = SignIn(Key1), Other As CoreClientControl = SignIn(Key2)
			' Sent by the second station with line LINE2. The listener's copy must carry the same
			' station name.
			Dim Obs As New Observation(Now, NewTag(Other), "LINE2", 1, Observation.ObservationType.Visibility)
			Assert.True(Other.LogObservation(Obs))
			Assert.True(WaitFor(Function() Reads.Any(Function(t) t.EPCData = Obs.EPCData)))
			Assert.Equal(Obs.StationName, Reads.First(Function(t) t.EPCData = Obs.EPCData).StationName)
			Listener.Shutdown()
			Other.Shutdown()
		Finally
			RemoveHandler CoreCallbackHandler.RFIDTagReadEvent, Handler
		End Try
	End Sub

End Class
