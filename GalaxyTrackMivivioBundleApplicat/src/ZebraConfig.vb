''' <summary>
''' Printer address and the ZPL that sets up its RFID reader on each connect.
''' </summary>
Public Class ZebraConfig

	Public ReadOnly Property IPAddress As String

	' ^RS8: RFID setup for EPC Class 1 Gen 2 tags, as the label template uses.
	Public ReadOnly Property ReaderSetupCommand As String = "^XA^RS8^XZ"

	''' <summary>
	''' The app always passes False; no caller reads the flag.
	''' </summary>
	Public Sub New(IPAddress As String, IsSerial As Boolean)
		Me.IPAddress = IPAddress
	End Sub

End Class
