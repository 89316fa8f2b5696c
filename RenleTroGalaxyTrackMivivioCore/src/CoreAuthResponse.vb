' An authentication reply that carries a token and station settings, or, through the two-argument
' constructor, an error code and message kept by CoreMessage. ToString picks the error form or the
' token form.
Imports System.Runtime.Serialization
Imports System.ServiceModel

<Serializable()>
<DataContract()>
<CLSCompliant(False)>
<DebuggerDisplay("{ToString(),nq}")>
Public Class CoreAuthResponse
	Inherits CoreMessage

	<DataMember(Order:=0, IsRequired:=True)>
	Public AuthToken As String

	<DataMember(Order:=1, IsRequired:=False)>
	Public Antennas As String

	<DataMember(Order:=2, IsRequired:=False)>
	Public StationType As String

	<DataMember(Order:=3, IsRequired:=False)>
	Public TampDelay As Integer
	<DataMember(Order:=4, IsRequired:=False)>
	Public TagMgrTimeOut As Integer

	<DataMember(Order:=5, IsRequired:=False)>
	Public TagMgrDupTime As Integer

	<DataMember(Order:=6, IsRequired:=False)>
	Public RFID_LeftStationInterval As Integer

	Public Sub New()
	End Sub

	Public Sub New(ErrCode As ErrorCode, ErrMsg As String)
		MyBase.New(ErrCode, ErrMsg)
	End Sub

	Public Sub New(AuthToken As String, Antennas As Integer, StationType As String, TampDelay As Integer, TagMgrTimeOut As Integer, TagMgrDupTime As Integer)
		Me.AuthToken = AuthToken
		' The antenna count is stored as text, so 4 becomes "4". RFID_LeftStationInterval is not
		' set here and stays 0.
		Me.Antennas = CStr(Antennas)
		Me.StationType = StationType
		Me.TampDelay = TampDelay
		Me.TagMgrTimeOut = TagMgrTimeOut
		Me.TagMgrDupTime = TagMgrDupTime
	End Sub
	''' <summary>
	''' Composes a pipe delimited string from the ErrorCode and Error Message data members.
	''' </summary>
	Public Overrides Function ToString() As String
		' In the error form only code and message are joined. Otherwise the token form includes
		' token, antennas, station type and TampDelay, for example "abc|4|Gate|500", and leaves
		' out the TagMgr and interval fields.
		If IsError Then
			Return String.Format("{0}|{1}", ErrCode, ErrMsg)
		Else
			Return String.Format("{0}|{1}|{2}|{3}", AuthToken, Antennas, StationType, TampDelay.ToString)
		End If
	End Function

End Class
