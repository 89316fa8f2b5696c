' Declares the callbacks the UI service pushes to its clients: station changes tagged with a
' StationEventType, and service status changes. Both calls are one-way.
Imports System.ServiceModel
Imports System.Xml.Serialization
Imports RenleTro.GS1
Imports RenleTro.RFID

Public Interface ICoreUIServiceEvents

    <OperationContract(IsOneWay:=True)>
    Sub StationChanged(EventType As StationEventType, StnInfo As StationInfo)

    <OperationContract(IsOneWay:=True)>
    Sub ServiceStateChanged(DBStatus As ServiceStatus)

End Interface
