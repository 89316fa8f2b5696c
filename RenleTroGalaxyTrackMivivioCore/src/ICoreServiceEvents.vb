' Declares the callback that ICoreService clients implement to receive tag reads. The call is
' one-way, so the service does not wait for a reply.
Imports System.ServiceModel
Imports RenleTro.GS1
Imports RenleTro.RFID

Public Interface ICoreServiceEvents

    <OperationContract(IsOneWay:=True)>
    Sub RFIDTagRead(RFIDTagRead_Info As RFIDTagReadInfo)

End Interface
