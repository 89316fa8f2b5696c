Imports System.Net.Sockets

''' <summary>
''' Link to a Zebra printer over TCP or a serial port: sends ZPL and reads its replies.
''' </summary>
Public Class ZebraComm

	Public Event ConnectionStatusChanged(sender As ZebraComm, IsConnected As Boolean)

	''' <summary>
	''' At most one of mClient and mSerial is set.
	''' </summary>
	Private mClient As TcpClient
	Private mSerial As IO.Ports.SerialPort
	''' <summary>
	''' The active stream; IsConnected depends on it alone.
	''' </summary>
	Private mStream As IO.Stream

	Public ReadOnly Property IsConnected As Boolean
		Get
			Return mStream IsNot Nothing
		End Get
	End Property

	''' <summary>
	''' Drops any existing link first. Connecting is limited to 3 s. On failure the client is closed
	''' and False is returned without raising an event.
	''' </summary>
	Public Function ConnectEthernet(IPAddress As String, Port As Integer) As Boolean
		Disconnect()
		Dim c As New TcpClient With {.NoDelay = True}
		Try
			' A refused connection throws from Wait and is caught below.
			If c.ConnectAsync(IPAddress, Port).Wait(3000) Then
				mClient = c
				Return Opened(c.GetStream())
			End If
		Catch
		End Try
		c.Close()
		Return False
	End Function

	''' <summary>
	''' A failing constructor or Open, e.g. a missing or busy port, returns False and leaves no port
	''' set.
	''' </summary>
	Public Function ConnectSerial(PortName As String, BaudRate As Integer, Parity As IO.Ports.Parity, DataBits As Integer, StopBits As IO.Ports.StopBits) As Boolean
		Disconnect()
		Try
			mSerial = New IO.Ports.SerialPort(PortName, BaudRate, Parity, DataBits, StopBits)
			mSerial.Open()
			Return Opened(mSerial.BaseStream)
		Catch
			mSerial = Nothing
			Return False
		End Try
	End Function

	Private Function Opened(Stream As IO.Stream) As Boolean
		mStream = Stream
		RaiseEvent ConnectionStatusChanged(Me, True)
		Return True
	End Function

	''' <summary>
	''' Clears mStream first, so IsConnected is already False when the event fires. The event is
	''' raised only if a link existed.
	''' </summary>
	Public Sub Disconnect()
		Dim wasConnected = IsConnected
		mStream = Nothing
		If mClient IsNot Nothing Then mClient.Close()
		If mSerial IsNot Nothing Then mSerial.Close()
		mClient = Nothing
		mSerial = Nothing
		If wasConnected Then RaiseEvent ConnectionStatusChanged(Me, False)
	End Sub

	Public Function SendData(Data As String) As Boolean
		If Not IsConnected Then Return False
		Try
			' ASCII encoding turns any non-ASCII character into "?".
			Dim b = Text.Encoding.ASCII.GetBytes(Data)
			mStream.Write(b, 0, b.Length)
			mStream.Flush()
			Return True
		Catch
			' A failed write closes the link and raises the disconnected event.
			Disconnect()
			Return False
		End Try
	End Function

	''' <summary>
	''' Collects what the printer sends until it pauses for 200 ms after the first byte, or the timeout ends.
	''' </summary>
	Public Function GetReply(Timeout As Integer) As String
		' lastData stays −1 until the first byte arrives, so the 200 ms quiet gap only ends a
		' reply that has started. E.g. with bytes at 100 and 150 ms, the loop exits at about 350
		' ms. With no reply at all it runs the full Timeout.
		Dim sb As New Text.StringBuilder, sw = Stopwatch.StartNew(), lastData As Long = -1
		Try
			Do While IsConnected AndAlso sw.ElapsedMilliseconds < Timeout
				Dim n = Pending()
				If n > 0 Then
					Dim b(n - 1) As Byte
					' Read may return fewer bytes than requested; only those are appended.
					n = mStream.Read(b, 0, n)
					sb.Append(Text.Encoding.ASCII.GetString(b, 0, n))
					lastData = sw.ElapsedMilliseconds
				ElseIf n < 0 Then
					' After Disconnect, IsConnected is False and the loop ends.
					Disconnect()
				ElseIf lastData >= 0 AndAlso sw.ElapsedMilliseconds - lastData > 200 Then
					Exit Do
				Else
					' Sleeps 20 ms between checks while waiting.
					Threading.Thread.Sleep(20)
				End If
			Loop
		Catch
			Disconnect()
		End Try
		Return sb.ToString()
	End Function

	' Bytes waiting to be read; -1 when the printer closed the connection.
	Private Function Pending() As Integer
		' A serial port cannot report a close, so it never returns −1.
		If mSerial IsNot Nothing Then Return mSerial.BytesToRead
		' A TCP socket that is readable with zero bytes available has been closed by the printer.
		If mClient.Client.Poll(0, SelectMode.SelectRead) AndAlso mClient.Available = 0 Then Return -1
		Return mClient.Available
	End Function

	Public Function GetHostId(ByRef Text As String) As Boolean
		' ~HI is the ZPL host identification query.
		Return Query("~HI", Text)
	End Function

	Public Function GetHostStatus(ByRef Text As String) As Boolean
		' ~HS is the ZPL host status query.
		Return Query("~HS", Text)
	End Function

	Private Function Query(Command As String, ByRef Reply As String) As Boolean
		Reply = Nothing
		' Reply stays Nothing when the send fails. When the printer stays silent for 2 s, Reply is
		' "" and the result is False.
		If Not SendData(Command) Then Return False
		Reply = GetReply(2000)
		Return Reply.Length > 0
	End Function

End Class
