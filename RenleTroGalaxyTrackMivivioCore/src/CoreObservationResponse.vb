' Carries a list of observations back to a caller, paired with an authentication token. The error
' constructor instead hands a code and message to the base message and leaves the token and list
' unset.
Imports System.Collections.Generic
Imports System.Runtime.Serialization


<Serializable>
<CLSCompliant(False)>
<DataContract>
<DebuggerDisplay("{ToString(),nq}")>
Public Class CoreObservationResponse
    Inherits CoreMessage
    Public Sub New()
    End Sub
#Region "Construtors"
    Public Sub New(ErrCode As ErrorCode, ErrMsg As String)
        MyBase.New(ErrCode, ErrMsg)
    End Sub

    ''' <summary>
    ''' The list is stored by reference, not copied, so later changes the caller makes to it show up
    ''' in this response.
    ''' </summary>
    Public Sub New(AuthToken As String, pObservationList As List(Of Observation))
        Me.AuthToken = AuthToken
        Observationlist = pObservationList
    End Sub
#End Region
#Region "Public Properties"
    <DataMember(IsRequired:=True, Order:=0)> Public AuthToken As String
    <DataMember(IsRequired:=False, Order:=1)> Public Observationlist As List(Of Observation)
#End Region
End Class
