''' <summary>
''' Defines the kinds of station change, plus a delegate whose signature matches
''' ICoreUIServiceEvents.StationChanged.
''' </summary>
Public Enum StationEventType
	Added
	ConnectionStatusChanged
	Modified
	Removed
	StatusChanged
	ErrorStateChanged
End Enum
Public Delegate Sub StationChangedDelegate(EventType As StationEventType, StnInfo As StationInfo)
