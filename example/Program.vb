' Example station program: the Core library's public calls against a Core server (the stand-in
' in stubs/CoreServer). Usage: mono CoreExample.exe [endpoint name] [activation key]
Imports System.Threading
Imports RenleTro.GalaxyTrack.Mivivio.Core

Module Program

	''' <summary>
	''' Prints one line per call: the operation name, the reply's error code and message, then any
	''' extra values joined by spaces. Callers pass either the reply itself or fields read from it
	''' as those extras.
	''' </summary>
	Sub Show(Op As String, Reply As CoreMessage, ParamArray Data() As Object)
		Console.WriteLine("{0}: {1} {2} {3}", Op, Reply.ErrCode, Reply.ErrMsg, String.Join(" ", Data))
	End Sub

	Sub Main(Args As String())
		' With no arguments, the endpoint name and the activation key both fall back to these
		' defaults. A single argument overrides only the endpoint.
		Dim EndPoint As String = If(Args.Length > 0, Args(0), "NetTcpBinding_ICoreService")
		Dim Key As String = If(Args.Length > 1, Args(1), "STATION-0001-KEY")
		Dim Core As New CoreClientControl(EndPoint, Key)
		' Set by the ConnectionStatusChanged handler only when the status turns True, so Main can
		' block until the client reports a connection.
		Dim SignedIn As New ManualResetEvent(False)
		AddHandler Core.AuthenticationChanged, Sub(s, Auth) Console.WriteLine("AuthenticationChanged: {0}", Auth)
		AddHandler Core.ConnectionStatusChanged, Sub(s, Connected)
													 Console.WriteLine("ConnectionStatusChanged: {0}", Connected)
													 If Connected Then SignedIn.Set()
												 End Sub
		AddHandler CoreCallbackHandler.RFIDTagReadEvent, Sub(t) Console.WriteLine("RFIDTagRead: {0} {1} {2}", t.StationName, t.EPCData, t.ObsType)
		Core.Start()
		' Gives the client 20 seconds after Start. On timeout it prints the client's last error
		' and shuts down without making any service call.
		If Not SignedIn.WaitOne(20000) Then
			Console.WriteLine("Not signed in: {0} {1}", Core.LastErrorCode, Core.LastErrorMessage)
			Core.Shutdown()
			Return
		End If
		Core.SetStationStatus(True, True)

		Dim Ant As AntennaMaster = Nothing, Ref As NextRefResponse = Nothing, R As CoreResponse = Nothing
		Core.GetAntennaMaster(1, Ant) : Show("GetAntennaMaster", Ant, Ant)
		Core.GetNextRef(Ref) : Show("GetNextRef", Ref, Ref.NextRef)

		Dim Tm As CoreTableMasterResponse = Nothing
		Core.TableMaster_GetByTableName("tblLines", Tm) : Show("TableMaster_GetByTableName", Tm, Tm.TableMasterList.Count, "rows")
		Core.TableMaster_Insert(New TableMaster("tblProductFamily", "3", "LINER", "A"), R) : Show("TableMaster_Insert", R)
		Core.TableMaster_GetAll(Tm) : Show("TableMaster_GetAll", Tm, Tm.TableMasterList.Count, "rows")
		' Takes the last row of the full list, which after the insert above is expected to be the
		' new row. Only its Status is changed before it is written back and then read again by its
		' RecordId.
		Dim Row As TableMaster = Tm.TableMasterList.Last
		Row.Status = "I"
		Core.TableMaster_Update(Row, R) : Show("TableMaster_Update", R)
		Core.TableMaster_GetByRecordId(CInt(Row.RecordId), Tm) : Show("TableMaster_GetByRecordId", Tm, Tm.TableMasterList(0).Description, Tm.TableMasterList(0).Status)

		Dim Pr As CoreProductResponse = Nothing
		Core.Product_Insert(New Product(614141, 614141000043, 614141000043, 614141000043, "Liner roll", "LNR-001"), R) : Show("Product_Insert", R)
		Core.Product_GetBySKU("LNR-001", Pr) : Show("Product_GetBySKU", Pr, Pr.ProductList(0).RecordId, Pr.ProductList(0).GTIN)
		Dim Prod As Product = Pr.ProductList(0)
		Prod.ProductDescription = "Liner roll, 50 m"
		Core.Product_Update(Prod, R) : Show("Product_Update", R)
		Core.Product_GetByRecordID(Prod.RecordId, Pr) : Show("Product_GetByRecordID", Pr, Pr.ProductList(0).ProductDescription)
		Core.Product_GetAll(Pr) : Show("Product_GetAll", Pr, String.Join(", ", Pr.ProductList.Select(Function(x) x.SKU)))

		' Queued items: a tag applied, a read of it, and a pallet with that bundle on it.
		Dim Tag As New Tag96SGTIN(1, 5, 614141, 12, 1, 1, CUShort(Now.Year), CUShort(Now.DayOfYear), CULng(Ref.NextRef))
		' Built with the same arguments as Tag except the first, and with the same NextRef serial,
		' so the pallet EPC and the bundle EPC differ.
		Dim PalletTag As New Tag96SGTIN(6, 5, 614141, 12, 1, 1, CUShort(Now.Year), CUShort(Now.DayOfYear), CULng(Ref.NextRef))
		Dim Init As New Observation(Now, Tag, 1, Observation.ObservationType.Initialize)
		Console.WriteLine("LogInitialization queued: {0}", Core.LogInitialization(Init, R))
		Console.WriteLine("LogObservation queued: {0}", Core.LogObservation(New Observation(Now, Tag, 1, Observation.ObservationType.Visibility)))
		' The pallet carries one bundle whose EPC is Tag's hex string. This is what links the
		' later pallet-EPC bundle query to the observations of Tag.
		Dim Pal As New Pallet_Bundles(New Pallet With {.ObservationTime = Now, .Type = "pallet", .Status = "Success", .RFIDEPC = PalletTag.GetHexString},
									  New List(Of Bundle) From {New Bundle With {.ObservationTime = Now, .Type = "bundle", .Status = "Success", .RFIDEPC = Tag.GetHexString}})
		Console.WriteLine("LogPalletBndlAssoc queued: {0}", Core.LogPalletBndlAssoc(Pal))

		Dim Ol As CoreObservationLogResponse = Nothing, Bn As CoreBundleResponse = Nothing, Pl As CorePalletResponse = Nothing
		' Polls up to 30 times, one second apart, because the three log calls above only queue
		' their items. The loop ends early once the EPC query returns exactly two rows (matching
		' the two observations queued for Tag) and the pallet's bundle query also succeeds.
		For i As Integer = 1 To 30
			If Core.ObservationLog_GetByRFIDEPC(Init.EPCData, Ol) AndAlso Ol.ObservationLogList.Count = 2 AndAlso Core.Bundles_GetByByPalletEPC(PalletTag.GetHexString, Bn) Then Exit For
			Thread.Sleep(1000)
		Next
		Show("ObservationLog_GetByRFIDEPC", Ol, Ol.ObservationLogList?.Count, "rows")
		' When no row came back, the ID falls back to 0, so the lookup still runs and Show reports
		' whatever the service answers.
		Core.ObservationLog_GetByRecordId(CInt(If(Ol.ObservationLogList?.FirstOrDefault?.RecordId, 0)), Ol) : Show("ObservationLog_GetByRecordId", Ol, Ol.ObservationLogList?.FirstOrDefault?.ObsType)
		Core.ObservationLog_GetByDate(Today, Now, Ol) : Show("ObservationLog_GetByDate", Ol, Ol.ObservationLogList?.Count, "rows")
		Dim Act As RFIDTagReadInfoResponse = Nothing
		Core.GetStationActivity_Top200("LINE1", Act) : Show("GetStationActivity_Top200", Act, Act.TagReadList?.Count, "reads")

		Core.Pallets_GetByEPC(PalletTag.GetHexString, Pl) : Show("Pallets_GetByEPC", Pl, Pl.PalletsList?.FirstOrDefault?.RecordId)
		' If the pallet lookup found nothing, a new Pallet holding only the pallet EPC is used
		' instead, so the remaining calls still run.
		Dim P As Pallet = If(Pl.PalletsList?.FirstOrDefault, New Pallet With {.RFIDEPC = PalletTag.GetHexString})
		Core.Pallets_GetByRecordId(P.RecordId, Pl) : Show("Pallets_GetByRecordId", Pl, Pl.PalletsList?.FirstOrDefault?.RFIDEPC)
		Core.Bundles_GetByByPalletEPC(P.RFIDEPC, Bn) : Show("Bundles_GetByByPalletEPC", Bn, Bn.BundlesList?.Count, "bundles")
		Dim B As Bundle = If(Bn.BundlesList?.FirstOrDefault, New Bundle)
		Core.Bundles_GetByByRecordId(B.RecordId, Bn) : Show("Bundles_GetByByRecordId", Bn, Bn.BundlesList?.FirstOrDefault?.RFIDEPC)
		Core.Bundles_GetByCreation(Today, Now, Bn) : Show("Bundles_GetByCreation", Bn, Bn.BundlesList?.Count, "bundles")
		P.Status = "Fix"
		' Updates the pallet with an empty bundle list, then moves B onto P, and only then deletes
		' B by its RecordId. The order matters because B must still exist for the move.
		Core.Pallets_Bundles_Update(New Pallet_Bundles(P, New List(Of Bundle)), R) : Show("Pallets_Bundles_Update", R)
		Core.Bundles_UpdatePallets(New Pallet_Bundles(P, New List(Of Bundle) From {B}), R) : Show("Bundles_UpdatePallets", R)
		Core.Bundles_Delete(CULng(B.RecordId), R) : Show("Bundles_Delete", R)

		' Deactivates the tag, then asks the client to stop and waits up to five seconds for it to
		' finish.
		Core.LogDeactivate(New Observation(Now, Tag, 1, Observation.ObservationType.Deactivate), R) : Show("LogDeactivate", R)
		Core.Shutdown()
		Core.WaitForShutdown(5000)
	End Sub

End Module
