' Stand-in for the GalaxyTrack Core WCF service: a Mono ServiceHost on net.tcp at 127.0.0.1
' (security None) implementing ICoreService from the Core assembly. It reads stations, antennas,
' TableMaster rows and products from CoreData.xml, keeps what is written in memory, answers the
' queries from it, relays each logged observation to the subscribers and prints every call.
' Usage: mono CoreServer.exe [port | net.tcp address] [data file]   (defaults: App.config)
Imports System.Configuration
Imports System.Globalization
Imports System.Reflection
Imports System.Runtime.Serialization
Imports System.ServiceModel
Imports RenleTro.GalaxyTrack.Mivivio.Core

Public Module Program

	Sub Main(Args As String())
		Dim Address As String = If(Args.Length > 0, Args(0), ConfigurationManager.AppSettings("Address"))
		If IsNumeric(Address) Then Address = "net.tcp://127.0.0.1:" & Address & "/CoreService"
		Dim Data As String = If(Args.Length > 1, Args(1), IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, ConfigurationManager.AppSettings("DataFile")))
		Start(Address, Data)
		Console.WriteLine("Core server stand-in on {0}, data {1}; Ctrl+C ends it.", Address, Data)
		Threading.Thread.Sleep(Threading.Timeout.Infinite)
	End Sub

	Public Function Start(Address As String, DataFile As String) As ServiceHost
		Dim Host As New ServiceHost(New CoreService(DataFile))
		' The Core library opens a session per call and leaves it open: lift Mono's limit of 10 sessions.
		Host.Description.Behaviors.Add(New Description.ServiceThrottlingBehavior With {.MaxConcurrentSessions = 10000, .MaxConcurrentCalls = 1000})
		Host.AddServiceEndpoint(GetType(ICoreService), New NetTcpBinding(SecurityMode.None) With {.MaxConnections = 10000}, Address)
		Host.Open()
		Return Host
	End Function

End Module

<ServiceBehavior(InstanceContextMode:=InstanceContextMode.Single, ConcurrencyMode:=ConcurrencyMode.Multiple)>
Public Class CoreService
	Implements ICoreService

	Private ReadOnly m_Lock As New Object
	Private ReadOnly m_Stations As New Dictionary(Of String, XElement)	' activation key -> Station
	Private ReadOnly m_Tokens As New Dictionary(Of String, String)		' token -> station name
	Private ReadOnly m_Antennas As New List(Of AntennaMaster)
	Private ReadOnly m_Tables As New List(Of TableMaster)
	Private ReadOnly m_Products As New List(Of Product)
	Private ReadOnly m_Observations As New List(Of KeyValuePair(Of Long, Observation))
	Private ReadOnly m_Pallets As New List(Of Pallet)
	Private ReadOnly m_Bundles As New List(Of Bundle)
	Private ReadOnly m_Status As New Dictionary(Of String, StationStatus)
	Private ReadOnly m_Subscribers As New List(Of ICoreServiceEvents)
	Private m_LastId As Long
	Private m_NextRef As Integer

	Public Sub New(DataFile As String)
		For Each e As XElement In XElement.Load(DataFile).Elements
			Select Case e.Name.LocalName
				Case "Station" : m_Stations(e.@Key) = e
				Case "AntennaMaster" : m_Antennas.Add(Fill(New AntennaMaster, e))
				Case "TableMaster" : m_Tables.Add(Fill(New TableMaster With {.RecordId = NewId()}, e))
				Case "Product" : m_Products.Add(Fill(New Product With {.RecordId = CInt(NewId())}, e))
			End Select
		Next
	End Sub

#Region "Helpers"

	Private Function NewId() As Long
		m_LastId += 1
		Return m_LastId
	End Function

	''' <summary>Sets the fields of Obj that the element's attributes name.</summary>
	Private Shared Function Fill(Of T)(Obj As T, e As XElement) As T
		For Each a As XAttribute In e.Attributes
			Dim f As FieldInfo = GetType(T).GetField(a.Name.LocalName)
			If f IsNot Nothing Then f.SetValue(Obj, Convert.ChangeType(a.Value, f.FieldType, CultureInfo.InvariantCulture))
		Next
		Return Obj
	End Function

	Private Shared Function Fail(Of R As {CoreMessage, New})(Code As ErrorCode, Msg As String) As R
		Return New R With {.ErrCode = Code, .ErrMsg = Msg}
	End Function

	''' <summary>The reply carrying the rows found; a lookup that finds none answers NotFound.</summary>
	Private Shared Function Rows(Of R As {CoreMessage, New}, T)(Found As IEnumerable(Of T), Optional Lookup As Boolean = True) As R
		Dim l As List(Of T) = Found.ToList
		If Lookup AndAlso l.Count = 0 Then Return Fail(Of R)(ErrorCode.NotFound, "No such record")
		Dim out As New R
		GetType(R).GetFields.First(Function(f) f.FieldType Is GetType(List(Of T))).SetValue(out, l)
		Return out
	End Function

	Private Shared Function Done(What As String, Id As Long) As CoreResponse
		Return New CoreResponse(ErrorCode.Success, What & " " & Id)
	End Function

	Private Shared Function Replace(Of T)(List As List(Of T), Match As Predicate(Of T), Item As T) As CoreResponse
		Dim i As Integer = List.FindIndex(Match)
		If i < 0 Then Return Fail(Of CoreResponse)(ErrorCode.ItemDoesNotExist, "No such record")
		List(i) = Item
		Return New CoreResponse(ErrorCode.Success, Nothing)
	End Function

	''' <summary>Prints the call; with a known token runs Work for the token's station, else NotAuthorized.</summary>
	Private Function Run(Of R As {CoreMessage, New})(Token As String, Op As String, Args As Object(), Work As Func(Of String, R)) As R
		Show(Op, New Object() {Token}.Concat(Args).ToArray)
		Dim out As R
		SyncLock m_Lock
			Dim Station As String = Nothing
			If Token IsNot Nothing AndAlso m_Tokens.TryGetValue(Token, Station) Then
				out = Work(Station)
				GetType(R).GetField("AuthToken")?.SetValue(out, Token)
			Else
				out = Fail(Of R)(ErrorCode.NotAuthorized, "Unknown token")
			End If
		End SyncLock
		Console.WriteLine("   -> {0} {1}", out.ErrCode, out.ErrMsg)
		Return out
	End Function

	Private Shared Sub Show(Op As String, ParamArray Args() As Object)
		Console.WriteLine("{0:HH:mm:ss.fff} {1}({2})", Date.Now, Op, String.Join(", ", Args.Select(AddressOf AsText)))
	End Sub

	''' <summary>A value as text; a data contract as its non-default data members.</summary>
	Private Shared Function AsText(v As Object) As String
		If v Is Nothing Then Return "Nothing"
		If TypeOf v Is IEnumerable AndAlso Not TypeOf v Is String Then Return "[" & String.Join("; ", CType(v, IEnumerable).Cast(Of Object).Select(AddressOf AsText)) & "]"
		If Not v.GetType.IsDefined(GetType(DataContractAttribute), False) Then Return v.ToString
		Return "{" & String.Join(" ", From m In v.GetType.GetMembers Where m.IsDefined(GetType(DataMemberAttribute), True)
			Let x = If(TypeOf m Is FieldInfo, CType(m, FieldInfo).GetValue(v), CType(m, PropertyInfo).GetValue(v))
			Where x IsNot Nothing AndAlso Not x.Equals(If(x.GetType.IsValueType, Activator.CreateInstance(x.GetType), Nothing))
			Select m.Name & "=" & AsText(x)) & "}"
	End Function

	Private Shared Function ToLog(o As KeyValuePair(Of Long, Observation)) As ObservationLog
		With o.Value
			Return New ObservationLog(o.Key, .ObservationTime, .EPCData, .StationName, CShort(.Antenna), .ObsTypeAsCode) With {
				.SerializedTID = .SerializedTID, .ErrorCode = .ErrorCode, .Code1 = .Code1, .PalletEPC = .PalletEPC}
		End With
	End Function

	Private Shared Function ToRead(o As Observation) As RFIDTagReadInfo
		Return New RFIDTagReadInfo With {.StationName = o.StationName, .EPCData = o.EPCData, .ReadTime = o.ObservationTime, .Antenna = o.Antenna, .ObsType = o.ObsType}
	End Function

	''' <summary>Keeps the observation (the caller's station when it names none) and relays it to the subscribers.</summary>
	Private Function Record(Token As String, Op As String, Obs As Observation) As CoreResponse
		Dim out As CoreResponse = Run(Token, Op, {Obs}, Function(Station)
			If String.IsNullOrEmpty(Obs.StationName) Then Obs.StationName = Station
			Dim Id As Long = NewId()
			m_Observations.Add(New KeyValuePair(Of Long, Observation)(Id, Obs))
			Return Done("ObservationLog", Id)
		End Function)
		If out.IsError Then Return out
		Dim Read As RFIDTagReadInfo = ToRead(Obs)
		For Each cb As ICoreServiceEvents In Subscribers()
			Try
				cb.RFIDTagRead(Read)
			Catch ex As Exception
				SyncLock m_Lock
					m_Subscribers.Remove(cb)
				End SyncLock
			End Try
		Next
		Return out
	End Function

	''' <summary>The live subscribers; closed channels are dropped.</summary>
	Private Function Subscribers() As List(Of ICoreServiceEvents)
		SyncLock m_Lock
			m_Subscribers.RemoveAll(Function(cb) CType(cb, ICommunicationObject).State <> CommunicationState.Opened)
			Return m_Subscribers.ToList
		End SyncLock
	End Function

	''' <summary>Links the bundles to the pallet (new bundles get a RecordId).</summary>
	Private Sub Attach(p As Pallet, Bundles As List(Of Bundle))
		For Each b As Bundle In If(Bundles, New List(Of Bundle))
			If b.RecordId = 0 Then b.RecordId = NewId()
			b.PalletId = p.RecordId
			b.PalletEPC = p.RFIDEPC
			m_Bundles.RemoveAll(Function(x) x.RecordId = b.RecordId)
			m_Bundles.Add(b)
		Next
	End Sub

#End Region

#Region "ICoreService"

	Public Function GetVersion() As String Implements ICoreService.GetVersion
		Show("GetVersion")
		Return GetType(CoreService).Assembly.GetName.Version.ToString
	End Function

	Public Function AuthenticateStation(ActivationKey As String) As CoreAuthResponse Implements ICoreService.AuthenticateStation
		Show("AuthenticateStation", ActivationKey)
		Dim Key As String = ""
		Try
			Key = Text.Encoding.UTF8.GetString(Convert.FromBase64String(ActivationKey))
		Catch ex As Exception
		End Try
		Dim out As CoreAuthResponse
		SyncLock m_Lock
			Dim e As XElement = Nothing
			If m_Stations.TryGetValue(Key, e) Then
				out = Fill(New CoreAuthResponse With {.AuthToken = Guid.NewGuid.ToString("N")}, e)
				m_Tokens(out.AuthToken) = e.@Name
			Else
				out = Fail(Of CoreAuthResponse)(ErrorCode.InvalidActivationKey, "Unknown activation key")
			End If
		End SyncLock
		Console.WriteLine("   -> {0}", out)
		Return out
	End Function

	Public Sub StationLogOff(AuthToken As String) Implements ICoreService.StationLogOff
		Show("StationLogOff", AuthToken)
		SyncLock m_Lock
			m_Tokens.Remove(If(AuthToken, ""))
		End SyncLock
	End Sub

	Public Sub Subscribe() Implements ICoreService.Subscribe
		Show("Subscribe")
		Dim cb As ICoreServiceEvents = OperationContext.Current.GetCallbackChannel(Of ICoreServiceEvents)()
		SyncLock m_Lock
			If Not m_Subscribers.Contains(cb) Then m_Subscribers.Add(cb)
		End SyncLock
	End Sub

	Public Sub Unsubscribe() Implements ICoreService.Unsubscribe
		Show("Unsubscribe")
		SyncLock m_Lock
			m_Subscribers.Remove(OperationContext.Current.GetCallbackChannel(Of ICoreServiceEvents)())
		End SyncLock
	End Sub

	Public Function GetAntennaMaster(AuthToken As String, AntennaId As Integer) As AntennaMaster Implements ICoreService.GetAntennaMaster
		Return Run(AuthToken, "GetAntennaMaster", {AntennaId}, Function(Station) If(m_Antennas.Find(Function(a) a.StationName = Station AndAlso a.AntennaID = AntennaId),
			Fail(Of AntennaMaster)(ErrorCode.NotFound, "No such antenna")))
	End Function

	Public Function LogObservation(AuthToken As String, Obs As Observation) As CoreResponse Implements ICoreService.LogObservation
		Return Record(AuthToken, "LogObservation", Obs)
	End Function

	Public Function LogInitialization(AuthToken As String, Init As Observation) As CoreResponse Implements ICoreService.LogInitialization
		Return Record(AuthToken, "LogInitialization", Init)
	End Function

	Public Function SetStationStatus(AuthToken As String, Status As StationStatus) As CoreResponse Implements ICoreService.SetStationStatus
		Return Run(AuthToken, "SetStationStatus", {Status}, Function(Station)
			m_Status(Station) = Status
			Return New CoreResponse(ErrorCode.Success, Nothing)
		End Function)
	End Function

	Public Function NextRefResponse(Authtoken As String) As NextRefResponse Implements ICoreService.NextRefResponse
		Return Run(Authtoken, "NextRefResponse", {}, Function(Station)
			m_NextRef += 1
			Return New NextRefResponse(Authtoken, m_NextRef)
		End Function)
	End Function

	Public Function GetStationActivity(Authtoken As String, Station As String) As RFIDTagReadInfoResponse Implements ICoreService.GetStationActivity
		Return Run(Authtoken, "GetStationActivity", {Station}, Function(Own) Rows(Of RFIDTagReadInfoResponse, RFIDTagReadInfo)(
			m_Observations.Select(Function(o) o.Value).Where(Function(o) String.IsNullOrEmpty(Station) OrElse o.StationName = Station).Reverse.Take(200).Select(AddressOf ToRead), False))
	End Function

	Public Function PalletBundleAssocInsert(AuthToken As String, PalletBndles As Pallet_Bundles) As CoreResponse Implements ICoreService.PalletBundleAssocInsert
		Return Run(AuthToken, "PalletBundleAssocInsert", {PalletBndles}, Function(Station)
			PalletBndles.ThePallet.RecordId = NewId()
			m_Pallets.Add(PalletBndles.ThePallet)
			Attach(PalletBndles.ThePallet, PalletBndles.BundleList)
			Return Done("Pallet", PalletBndles.ThePallet.RecordId)
		End Function)
	End Function

	Public Function Pallet_Bundles_Update(AuthToken As String, PalletBundle As Pallet_Bundles) As CoreResponse Implements ICoreService.Pallet_Bundles_Update
		Return Run(AuthToken, "Pallet_Bundles_Update", {PalletBundle}, Function(Station)
			Dim p As Pallet = PalletBundle.ThePallet
			Dim out As CoreResponse = Replace(m_Pallets, Function(x) x.RecordId = p.RecordId, p)
			If Not out.IsError Then Attach(p, PalletBundle.BundleList)
			Return out
		End Function)
	End Function

	Public Function Bundles_UpdatePallets(AuthToken As String, PalletBundles As Pallet_Bundles) As CoreResponse Implements ICoreService.Bundles_UpdatePallets
		Return Run(AuthToken, "Bundles_UpdatePallets", {PalletBundles}, Function(Station)
			Dim p As Pallet = m_Pallets.Find(Function(x) x.RecordId = PalletBundles.ThePallet.RecordId)
			Dim Ids As List(Of Long) = PalletBundles.BundleList.Select(Function(b) b.RecordId).ToList
			Dim Found As List(Of Bundle) = m_Bundles.FindAll(Function(b) Ids.Contains(b.RecordId))
			If p Is Nothing OrElse Found.Count < Ids.Count Then Return Fail(Of CoreResponse)(ErrorCode.ItemDoesNotExist, "No such pallet or bundle")
			Attach(p, Found)
			Return Done("Bundles moved:", Found.Count)
		End Function)
	End Function

	Public Function Bundles_Delete(AuthToken As String, pRecordId As ULong) As CoreResponse Implements ICoreService.Bundles_Delete
		Return Run(AuthToken, "Bundles_Delete", {pRecordId}, Function(Station) If(m_Bundles.RemoveAll(Function(b) b.RecordId = CLng(pRecordId)) = 0,
			Fail(Of CoreResponse)(ErrorCode.ItemDoesNotExist, "No such bundle"), Done("Bundle deleted:", CLng(pRecordId))))
	End Function

	Public Function Bundles_GetByByRecordId(AuthToken As String, BundleKey As Long) As CoreBundleResponse Implements ICoreService.Bundles_GetByByRecordId
		Return Run(AuthToken, "Bundles_GetByByRecordId", {BundleKey}, Function(s) Rows(Of CoreBundleResponse, Bundle)(m_Bundles.Where(Function(b) b.RecordId = BundleKey)))
	End Function

	Public Function Bundles_GetByCreation(AuthToken As String, StartDte As Date, EndDte As Date) As CoreBundleResponse Implements ICoreService.Bundles_GetByCreation
		Return Run(AuthToken, "Bundles_GetByCreation", {StartDte, EndDte}, Function(s) Rows(Of CoreBundleResponse, Bundle)(m_Bundles.Where(Function(b) b.ObservationTime >= StartDte AndAlso b.ObservationTime <= EndDte), False))
	End Function

	Public Function Bundles_GetByByPalletEPC(AuthToken As String, PalletEPC As String) As CoreBundleResponse Implements ICoreService.Bundles_GetByByPalletEPC
		Return Run(AuthToken, "Bundles_GetByByPalletEPC", {PalletEPC}, Function(s) Rows(Of CoreBundleResponse, Bundle)(m_Bundles.Where(Function(b) b.PalletEPC = PalletEPC)))
	End Function

	Public Function Pallets_GetByRecordId(AuthToken As String, PalletKey As Long) As CorePalletResponse Implements ICoreService.Pallets_GetByRecordId
		Return Run(AuthToken, "Pallets_GetByRecordId", {PalletKey}, Function(s) Rows(Of CorePalletResponse, Pallet)(m_Pallets.Where(Function(p) p.RecordId = PalletKey)))
	End Function

	Public Function Pallets_GetByEPC(AuthToken As String, EPC As String) As CorePalletResponse Implements ICoreService.Pallets_GetByEPC
		Return Run(AuthToken, "Pallets_GetByEPC", {EPC}, Function(s) Rows(Of CorePalletResponse, Pallet)(m_Pallets.Where(Function(p) p.RFIDEPC = EPC)))
	End Function

	Public Function Product_Insert(AuthToken As String, Prod As Product) As CoreResponse Implements ICoreService.Product_Insert
		Return Run(AuthToken, "Product_Insert", {Prod}, Function(s)
			Prod.RecordId = CInt(NewId())
			m_Products.Add(Prod)
			Return Done("Product", Prod.RecordId)
		End Function)
	End Function

	Public Function Product_Update(AuthToken As String, Prod As Product) As CoreResponse Implements ICoreService.Product_Update
		Return Run(AuthToken, "Product_Update", {Prod}, Function(s) Replace(m_Products, Function(p) p.RecordId = Prod.RecordId, Prod))
	End Function

	Public Function Products_GetByRecordId(AuthToken As String, RecordId As Integer) As CoreProductResponse Implements ICoreService.Products_GetByRecordId
		Return Run(AuthToken, "Products_GetByRecordId", {RecordId}, Function(s) Rows(Of CoreProductResponse, Product)(m_Products.Where(Function(p) p.RecordId = RecordId)))
	End Function

	Public Function Products_GetBySKU(AuthToken As String, SKU As String) As CoreProductResponse Implements ICoreService.Products_GetBySKU
		Return Run(AuthToken, "Products_GetBySKU", {SKU}, Function(s) Rows(Of CoreProductResponse, Product)(m_Products.Where(Function(p) p.SKU = SKU)))
	End Function

	Public Function Products_GetByGTIN(AuthToken As String, GTIN As Long) As CoreProductResponse Implements ICoreService.Products_GetByGTIN
		Return Run(AuthToken, "Products_GetByGTIN", {GTIN}, Function(s) Rows(Of CoreProductResponse, Product)(m_Products.Where(Function(p) p.GTIN = GTIN)))
	End Function

	Public Function Products_GetALL(AuthToken As String) As CoreProductResponse Implements ICoreService.Products_GetALL
		Return Run(AuthToken, "Products_GetALL", {}, Function(s) Rows(Of CoreProductResponse, Product)(m_Products, False))
	End Function

	Public Function TableMaster_Insert(AuthToken As String, pTableMaster As TableMaster) As CoreResponse Implements ICoreService.TableMaster_Insert
		Return Run(AuthToken, "TableMaster_Insert", {pTableMaster}, Function(s)
			pTableMaster.RecordId = NewId()
			m_Tables.Add(pTableMaster)
			Return Done("TableMaster", pTableMaster.RecordId)
		End Function)
	End Function

	Public Function TableMaster_Update(AuthToken As String, pTableMaster As TableMaster) As CoreResponse Implements ICoreService.TableMaster_Update
		Return Run(AuthToken, "TableMaster_Update", {pTableMaster}, Function(s) Replace(m_Tables, Function(t) t.RecordId = pTableMaster.RecordId, pTableMaster))
	End Function

	Public Function TableMaster_GetByRecordId(AuthToken As String, RecordId As Integer) As CoreTableMasterResponse Implements ICoreService.TableMaster_GetByRecordId
		Return Run(AuthToken, "TableMaster_GetByRecordId", {RecordId}, Function(s) Rows(Of CoreTableMasterResponse, TableMaster)(m_Tables.Where(Function(t) t.RecordId = RecordId)))
	End Function

	Public Function TableMaster_GetByTableName(AuthToken As String, TableName As String) As CoreTableMasterResponse Implements ICoreService.TableMaster_GetByTableName
		Return Run(AuthToken, "TableMaster_GetByTableName", {TableName}, Function(s) Rows(Of CoreTableMasterResponse, TableMaster)(m_Tables.Where(Function(t) t.TableName = TableName)))
	End Function

	Public Function TableMaster_GetAll(AuthToken As String) As CoreTableMasterResponse Implements ICoreService.TableMaster_GetAll
		Return Run(AuthToken, "TableMaster_GetAll", {}, Function(s) Rows(Of CoreTableMasterResponse, TableMaster)(m_Tables, False))
	End Function

	Public Function ObservationLog_GetByRecordId(AuthToken As String, RecordId As Long) As CoreObservationLogResponse Implements ICoreService.ObservationLog_GetByRecordId
		Return Run(AuthToken, "ObservationLog_GetByRecordId", {RecordId}, Function(s) Rows(Of CoreObservationLogResponse, ObservationLog)(m_Observations.Where(Function(o) o.Key = RecordId).Select(AddressOf ToLog)))
	End Function

	Public Function ObservationLog_GetByRFIDEPC(AuthToken As String, RFIDEPC As String) As CoreObservationLogResponse Implements ICoreService.ObservationLog_GetByRFIDEPC
		Return Run(AuthToken, "ObservationLog_GetByRFIDEPC", {RFIDEPC}, Function(s) Rows(Of CoreObservationLogResponse, ObservationLog)(m_Observations.Where(Function(o) o.Value.EPCData = RFIDEPC).Select(AddressOf ToLog)))
	End Function

	Public Function ObservationLog_GetByDate(AuthToken As String, BeginDte As Date, EndDte As Date) As CoreObservationLogResponse Implements ICoreService.ObservationLog_GetByDate
		Return Run(AuthToken, "ObservationLog_GetByDate", {BeginDte, EndDte}, Function(s) Rows(Of CoreObservationLogResponse, ObservationLog)(
			m_Observations.Where(Function(o) o.Value.ObservationTime >= BeginDte AndAlso o.Value.ObservationTime <= EndDte).Select(AddressOf ToLog), False))
	End Function

#End Region

End Class
