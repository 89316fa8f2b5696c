' A data-contract message that carries one antenna's settings: station, portal, antenna numbers,
' transmit power, receive sensitivity, an enabled flag and a timestamp. It inherits from
' CoreMessage, so the same type can instead carry only an error code and message. Equality
' compares every field, including TimeStamp, through Compare, which CompareTo and both operators
' share.
Imports System.Runtime.Serialization
Imports System.ServiceModel

''' <summary>
''' Corresponding to tblAntennaMaster class
''' </summary>
<Serializable()>
<CLSCompliant(False)>
<DataContract>
<DebuggerDisplay("{ToString(),nq}")>
Public Class AntennaMaster
	Inherits CoreMessage

	<DataMember(Order:=0)>
	Public StationName As String = Nothing
	<DataMember(Order:=1)>
	Public PortalName As String = Nothing
	<DataMember(Order:=2)>
	Public AntennaID As Integer = 0
	<DataMember(Order:=3)>
	Public RFIDAntenna As Integer = 0
	<DataMember(Order:=4)>
	Public TxPower As Double = 0
	<DataMember(Order:=5)>
	Public RxSensitivity As Integer = 0
	<DataMember(Order:=6)>
	Public Enabled As Boolean
	<DataMember(Order:=7)>
	Public TimeStamp As Date = Nothing

	Sub New()
	End Sub

	Sub New(ErrCode As ErrorCode, ErrMsg As String)
		Me.ErrCode = ErrCode
		Me.ErrMsg = ErrMsg
	End Sub


	''' <summary>
	''' TimeStamp is set to Date.Now here. Two objects built from the same values at different
	''' moments therefore differ under Compare and the = operator.
	''' </summary>
	Sub New(StnName As String, PrtlName As String, AntId As Integer, RFIDAnt As Integer, TxPwr As Double, RxSen As Integer, Enabled As Boolean)
		Me.StationName = StnName
		Me.PortalName = PrtlName
		Me.AntennaID = AntId
		Me.RFIDAntenna = RFIDAnt
		Me.TxPower = TxPwr
		Me.RxSensitivity = RxSen
		Me.Enabled = Enabled
		TimeStamp = Date.Now
	End Sub

	Public Overrides Function ToString() As String
		' Enabled and TimeStamp are left out, and TxPower uses the current culture, for example
		' "North;Gate2;3;1;27.5;-70".
		Return String.Join(";", StationName, PortalName, AntennaID.ToString, RFIDAntenna.ToString, TxPower.ToString, RxSensitivity.ToString)
	End Function

	Public Shared Function Compare(am1 As AntennaMaster, am2 As AntennaMaster) As Boolean
		' Both arguments must be non-Nothing here. And evaluates every comparison rather than
		' stopping early, TxPower is compared exactly as a Double, and VB string equality treats
		' Nothing and "" as equal.
		Return (am1.StationName = am2.StationName) And (am1.PortalName = am2.PortalName) And _
				  (am1.AntennaID = am2.AntennaID) And (am1.RFIDAntenna = am2.RFIDAntenna) And _
				  (am1.TxPower = am2.TxPower) And (am1.RxSensitivity = am2.RxSensitivity) And _
				  (am1.Enabled = am2.Enabled) And (am1.TimeStamp = am2.TimeStamp)
	End Function

	Public Function CompareTo(AntMaster As AntennaMaster) As Boolean
		Return Compare(Me, AntMaster)
	End Function

	Public Shared Operator =(am1 As AntennaMaster, am2 As AntennaMaster) As Boolean
		' Two Nothing operands count as equal, and one Nothing operand counts as unequal, so
		' Compare is never called with Nothing.
		If am1 Is Nothing OrElse am2 Is Nothing Then Return am1 Is am2
		Return (am1.CompareTo(am2))
	End Operator

	Public Shared Operator <>(am1 As AntennaMaster, am2 As AntennaMaster) As Boolean
		If am1 Is Nothing OrElse am2 Is Nothing Then Return am1 IsNot am2
		Return (Not am1.CompareTo(am2))
	End Operator

End Class
