Imports System.Runtime.Serialization

''' <summary>
''' Base of every service reply: the error code and message. Success means no error.
''' </summary>
<Serializable()>
<DataContract()>
<CLSCompliant(False)>
Public Class CoreMessage

	''' <summary>
	''' A reply made with the parameterless constructor reports success until ErrCode is set.
	''' </summary>
	<DataMember(Order:=100, IsRequired:=False)>
	Public ErrCode As ErrorCode = ErrorCode.Success

	<DataMember(Order:=101, IsRequired:=False)>
	Public ErrMsg As String

	''' <summary>
	''' Leaves the reply as a success with no message.
	''' </summary>
	Public Sub New()
	End Sub

	Public Sub New(ErrCode As ErrorCode, ErrMsg As String)
		Me.ErrCode = ErrCode
		Me.ErrMsg = ErrMsg
	End Sub

	''' <summary>
	''' Any code other than Success counts as an error.
	''' </summary>
	Public ReadOnly Property IsError As Boolean
		Get
			Return ErrCode <> ErrorCode.Success
		End Get
	End Property

	Public Overrides Function ToString() As String
		' An ErrMsg of Nothing formats as nothing after the bar.
		Return String.Format("{0}|{1}", ErrCode, ErrMsg)
	End Function

End Class

''' <summary>
''' Reply of the operations that return no data.
''' </summary>
<Serializable()>
<DataContract()>
<CLSCompliant(False)>
Public Class CoreResponse
	Inherits CoreMessage

	''' <summary>
	''' Leaves ErrCode at Success.
	''' </summary>
	Public Sub New()
	End Sub

	Public Sub New(ErrCode As ErrorCode, ErrMsg As String)
		MyBase.New(ErrCode, ErrMsg)
	End Sub

End Class

''' <summary>
''' Returns observation logs together with the caller's token. AuthToken is a required contract
''' member; the list is optional.
''' </summary>
<Serializable()>
<DataContract()>
<CLSCompliant(False)>
Public Class CoreObservationLogResponse
	Inherits CoreMessage

	''' <summary>
	''' The error constructor leaves the token Nothing.
	''' </summary>
	<DataMember(Order:=0, IsRequired:=True)>
	Public AuthToken As String

	<DataMember(Order:=1, IsRequired:=False)>
	Public ObservationLogList As List(Of ObservationLog)

	Public Sub New()
	End Sub

	Public Sub New(ErrCode As ErrorCode, ErrMsg As String)
		MyBase.New(ErrCode, ErrMsg)
	End Sub

	''' <summary>
	''' Leaves ErrCode at Success.
	''' </summary>
	Public Sub New(AuthToken As String, pObservationLogs As List(Of ObservationLog))
		Me.AuthToken = AuthToken
		Me.ObservationLogList = pObservationLogs
	End Sub

End Class

''' <summary>
''' Returns tag reads together with the caller's token, in the same shape as the observation-log
''' reply.
''' </summary>
<Serializable()>
<DataContract()>
<CLSCompliant(False)>
Public Class RFIDTagReadInfoResponse
	Inherits CoreMessage

	<DataMember(Order:=0, IsRequired:=True)>
	Public AuthToken As String

	<DataMember(Order:=1, IsRequired:=False)>
	Public TagReadList As List(Of RFIDTagReadInfo)

	Public Sub New()
	End Sub

	Public Sub New(ErrCode As ErrorCode, ErrMsg As String)
		MyBase.New(ErrCode, ErrMsg)
	End Sub

	''' <summary>
	''' Leaves ErrCode at Success.
	''' </summary>
	Public Sub New(AuthToken As String, pTagReads As List(Of RFIDTagReadInfo))
		Me.AuthToken = AuthToken
		Me.TagReadList = pTagReads
	End Sub

End Class

''' <summary>
''' Returns the next reference number with the token.
''' </summary>
<Serializable()>
<DataContract()>
<CLSCompliant(False)>
Public Class NextRefResponse
	Inherits CoreMessage

	<DataMember(Order:=0, IsRequired:=True)>
	Public AuthToken As String

	''' <summary>
	''' Optional in the contract, so a message without it reads as 0.
	''' </summary>
	<DataMember(Order:=1, IsRequired:=False)>
	Public NextRef As Integer

	Public Sub New()
	End Sub

	Public Sub New(ErrCode As ErrorCode, ErrMsg As String)
		MyBase.New(ErrCode, ErrMsg)
	End Sub

	''' <summary>
	''' Leaves ErrCode at Success.
	''' </summary>
	Public Sub New(AuthToken As String, NextRef As Integer)
		Me.AuthToken = AuthToken
		Me.NextRef = NextRef
	End Sub

End Class

''' <summary>
''' Sent by SetStationStatus.
''' </summary>
<Serializable()>
<DataContract()>
Public Class StationStatus

	''' <summary>
	''' Order fixes the position of each element in the serialized form.
	''' </summary>
	<DataMember(Order:=0)>
	Public IsEnabled As Boolean

	<DataMember(Order:=1)>
	Public IsRunning As Boolean

End Class

''' <summary>
''' One tag read, relayed to the subscribers by the RFIDTagRead callback.
''' </summary>
<Serializable()>
<DataContract()>
Public Class RFIDTagReadInfo

	''' <summary>
	''' Names the station that reported the read.
	''' </summary>
	<DataMember(Order:=0)>
	Public StationName As String

	''' <summary>
	''' The EPC as text.
	''' </summary>
	<DataMember(Order:=1)>
	Public EPCData As String

	<DataMember(Order:=2)>
	Public ReadTime As Date

	''' <summary>
	''' The antenna number as given by the reader.
	''' </summary>
	<DataMember(Order:=3)>
	Public Antenna As Integer

	<DataMember(Order:=4)>
	Public ObsType As Observation.ObservationType

End Class

''' <summary>
''' Payloads of the UI service contract (ICoreUIService), which no program here hosts or calls.
''' </summary>
<Serializable()>
<DataContract()>
Public Class StationInfo
End Class

''' <summary>
''' An empty data contract that carries no members.
''' </summary>
<Serializable()>
<DataContract()>
Public Class StationMaster
End Class

''' <summary>
''' An empty data contract that carries no members.
''' </summary>
<Serializable()>
<DataContract()>
Public Class ServiceStatus
End Class
