Imports System.Xml.Serialization

''' <summary>
''' Lists integer result codes, marked serializable and named ErrorCode in XML, where zero means
''' Success and Unknown stands apart at 255 after the consecutive values.
''' </summary>
<Serializable()>
<XmlType(TypeName:="ErrorCode")>
Public Enum ErrorCode As Integer
	Success = 0
	NotAuthorized = 1
	InvalidActivationKey = 2
	InvalidStationNumber = 3
	DatabaseError = 4
	NotFound = 5
	ItemDoesNotExist = 6
	LoadAlreadyOpened = 7
	LoadAlreadyCompleted = 8
	LoadDoesNotExist = 9
	SerialNumberNotInShipment = 10
	ServerFault = 11
	NoResponse = 12
	BaseNotAuthorized = 13
	UnableToParseCoreMessage = 14
	Unknown = 255
End Enum
