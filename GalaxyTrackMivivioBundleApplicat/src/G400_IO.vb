' Drives numbered outputs on a networked IO device. Each method wraps an output index and a state
' in an OutputChange, serializes it to XML, and sends it through the inherited SendPacket with the
' same command and a second argument of 1. Several methods share an index, so the last call to one
' of them decides that output.
Imports RenleTro.MicroIO

Public Class G400_IO
    Inherits IOControl

    ''' <summary>
    ''' Passes the address and port straight to IOControl, with no further setup.
    ''' </summary>
    Public Sub New(IPAddress As String, Port As Integer)
        MyBase.New(IPAddress, Port)


    End Sub

    Public Sub SetAudibleState(state As Boolean)
        Dim l_change As New OutputChange(3, state)
        SendPacket(OutputChange.COMMAND, 1, l_change.XmlSerialize)
    End Sub

    Public Sub SetSystemReadyState(State As Boolean)
        Dim l_change As New OutputChange(4, State)
        SendPacket(OutputChange.COMMAND, 1, l_change.XmlSerialize)
    End Sub

    Public Sub SetPAPActive(IsActive As Boolean)
        Dim l_change As New OutputChange(5, IsActive)
        SendPacket(OutputChange.COMMAND, 1, l_change.XmlSerialize)
    End Sub

    Public Sub ToggleProductDetect()
        ' Unlike the Boolean setters, this asks for a ToggleOnce change with 100, 0, 0 passed
        ' through to OutputChange. It acts on output 4, the same index that SetSystemReadyState
        ' and Tamp set.
        Dim l_change As New OutputChange(4, OutputChange.LEDStates.ToggleOnce, 100, 0, 0)
        SendPacket(OutputChange.COMMAND, 1, l_change.XmlSerialize)
    End Sub

    Public Sub Process_PassFail(Passed As Boolean)
        Dim l_change As New OutputChange(6, Passed)
        SendPacket(OutputChange.COMMAND, 1, l_change.XmlSerialize)
    End Sub

    Public Sub Tamp(IsTamping As Boolean)
        Dim l_change As New OutputChange(4, IsTamping)
        SendPacket(OutputChange.COMMAND, 1, l_change.XmlSerialize)
    End Sub
    Public Sub EjectLabel(isEjecting As Boolean)
        ' Output 5 is also set by SetPAPActive.
        Dim l_change As New OutputChange(5, isEjecting)
        SendPacket(OutputChange.COMMAND, 1, l_change.XmlSerialize)
    End Sub

    Public Sub SetSLGreen(State As Boolean)
        ' Outputs 0, 1 and 2 are set one per call, and no call clears the others, so several can
        ' be on at once.
        Dim l_change As New OutputChange(0, State)
        SendPacket(OutputChange.COMMAND, 1, l_change.XmlSerialize)
    End Sub
    Public Sub SetSLAmber(State As Boolean)
        Dim l_change As New OutputChange(1, State)
        SendPacket(OutputChange.COMMAND, 1, l_change.XmlSerialize)
    End Sub
    Public Sub SetSLRed(State As Boolean)
        Dim l_change As New OutputChange(2, State)
        SendPacket(OutputChange.COMMAND, 1, l_change.XmlSerialize)
    End Sub


End Class
