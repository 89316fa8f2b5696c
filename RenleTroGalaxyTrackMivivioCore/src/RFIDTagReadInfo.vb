' Declares delegate types whose signatures match the one-way callbacks for tag reads and service
' status.
Imports System.Xml.Serialization
Imports RenleTro.GS1
Imports RenleTro.RFID

Public Delegate Sub RFIDTagReadDelegate(TagInfo As RFIDTagReadInfo)
Public Delegate Sub ServiceStateChangedDelegate(Status As ServiceStatus)
