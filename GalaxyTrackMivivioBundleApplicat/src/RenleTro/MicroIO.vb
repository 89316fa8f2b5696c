Imports System.Net.Sockets
Imports System.Text

Namespace Global.RenleTro.MicroIO

	''' <summary>
	''' TCP client of the IO board. One packet per line: "command|version|base64(UTF-8 payload)".
	''' </summary>
	Public Class IOControl
		Inherits RenleTro.Threading.ThreadManager

		''' <summary>
		''' Both events are raised on the reading thread that runs ThreadMain, not on the caller's
		''' or the UI thread.
		''' </summary>
		Public Event ConnectionStatusChanged(sender As Object, IsConnected As Boolean)
		Public Event InputChanged(sender As Object, Change As InputChange)

		Private ReadOnly mHost As String
		Private ReadOnly mPort As Integer
		''' <summary>
		''' Guards mClient between SendPacket, called from the user's thread, and Drop on the
		''' reading thread.
		''' </summary>
		Private ReadOnly mLock As New Object
		Private mClient As TcpClient

		Public Sub New(IPAddress As String, Port As Integer)
			mHost = IPAddress
			mPort = Port
		End Sub

		''' <summary>
		''' True from a successful connect until Drop. The field is read without the lock.
		''' </summary>
		Public ReadOnly Property IsConnected As Boolean
			Get
				Return mClient IsNot Nothing
			End Get
		End Property

		''' <summary>
		''' A packet looks like "OutputChange|1|&lt;base64&gt;" followed by a line feed. Base64
		''' keeps any "|" or newline in the XML payload from breaking the framing. While
		''' disconnected, the packet is silently discarded.
		''' </summary>
		Protected Sub SendPacket(Command As String, Version As Integer, Payload As String)
			Dim b = Encoding.ASCII.GetBytes(String.Format("{0}|{1}|{2}", Command, Version, Convert.ToBase64String(Encoding.UTF8.GetBytes(Payload))) & vbLf)
			SyncLock mLock
				Try
					If mClient IsNot Nothing Then mClient.GetStream().Write(b, 0, b.Length)
				Catch
					' The reading thread sees the broken link and reconnects.
				End Try
			End SyncLock
		End Sub

		''' <summary>
		''' Loops over connect (2 s limit), a 200 ms poll for data, and line splitting. Any error
		''' drops the link and waits 2 s before retrying. The loop ends once ShutdownEvent is set.
		''' </summary>
		Protected Overrides Sub ThreadMain()
			Dim buf(4095) As Byte, pending As String = ""
			Do
				Try
					If mClient Is Nothing Then
						Dim c As New TcpClient With {.NoDelay = True}
						Try
							' A refused connection surfaces as an exception from Wait and a slow
							' one as TimeoutException. Either way the half-open client is closed
							' before the outer Catch retries.
							If Not c.ConnectAsync(mHost, mPort).Wait(2000) Then Throw New TimeoutException()
						Catch
							c.Close()
							Throw
						End Try
						' Any partial line left over from the previous connection must not be
						' joined to the new stream.
						pending = ""
						mClient = c
						RaiseEvent ConnectionStatusChanged(Me, True)
					End If
					' The poll limit is 200,000 µs, i.e. 200 ms. This lets the loop check for
					' shutdown about five times a second. Poll is also true when the board has
					' closed the link.
					If mClient.Client.Poll(200000, SelectMode.SelectRead) Then
						Dim n = mClient.GetStream().Read(buf, 0, buf.Length)
						' Read returns 0 only when the peer has closed gracefully.
						If n = 0 Then Throw New IO.IOException("Connection closed by the board")
						pending &= Encoding.ASCII.GetString(buf, 0, n)
						' E.g. pending "A|1|x\nB|" yields the packet "A|1|x", and "B|" is kept
						' until the rest of that line arrives.
						Dim i = pending.IndexOf(vbLf)
						Do While i >= 0
							Dim p = pending.Substring(0, i).Trim().Split("|"c)
							pending = pending.Substring(i + 1)
							i = pending.IndexOf(vbLf)
							Try
								' Lines that are not three-part InputChange packets are ignored.
								If p.Length = 3 AndAlso p(0) = InputChange.COMMAND Then
									RaiseEvent InputChanged(Me, InputChange.XmlDeserialize(Encoding.UTF8.GetString(Convert.FromBase64String(p(2)))))
								End If
							Catch
								' A bad packet or a failing handler skips that packet only.
							End Try
						Loop
					End If
				Catch
					Drop()
					' Returns early if shutdown is signalled, so the Loop Until exits without the
					' full 2 s wait.
					ShutdownEvent.WaitOne(2000)
				End Try
			Loop Until ShutdownEvent.WaitOne(0)
			' Raises the disconnected event on exit if a link was still open.
			Drop()
		End Sub

		''' <summary>
		''' mClient is swapped to Nothing under the lock, so SendPacket cannot write to a closing
		''' client. The event is raised outside the lock and only when there was a client, so a
		''' second Drop raises nothing.
		''' </summary>
		Private Sub Drop()
			Dim c As TcpClient
			SyncLock mLock
				c = mClient
				mClient = Nothing
			End SyncLock
			If c IsNot Nothing Then
				c.Close()
				RaiseEvent ConnectionStatusChanged(Me, False)
			End If
		End Sub

	End Class

	''' <summary>
	''' Sets one output: on/off, or a one-shot toggle of OnTime ms.
	''' </summary>
	Public Class OutputChange
		Public Const COMMAND As String = "OutputChange"

		Public Enum LEDStates
			Off
			[On]
			ToggleOnce
		End Enum

		Public Index As Byte
		Public State As LEDStates
		Public OnTime, OffTime, Count As Integer

		''' <summary>
		''' The Boolean form is a plain on/off, with all timing fields set to 0.
		''' </summary>
		Public Sub New(Index As Byte, State As Boolean)
			Me.New(Index, If(State, LEDStates.On, LEDStates.Off), 0, 0, 0)
		End Sub

		Public Sub New(Index As Byte, State As LEDStates, OnTime As Integer, OffTime As Integer, Count As Integer)
			Me.Index = Index
			Me.State = State
			Me.OnTime = OnTime
			Me.OffTime = OffTime
			Me.Count = Count
		End Sub

		Public Function XmlSerialize() As String
			' E.g. Index 3, ToggleOnce, 500 ms gives <OutputChange Index="3" State="ToggleOnce"
			' OnTime="500" OffTime="0" Count="0" />. State is written by name, not by number.
			Return <OutputChange Index=<%= Index %> State=<%= State.ToString() %> OnTime=<%= OnTime %> OffTime=<%= OffTime %> Count=<%= Count %>/>.ToString()
		End Function
	End Class

	''' <summary>
	''' An input report: State 0 = energized. Index 255 with State 255 is a full refresh: bit i of
	''' InputRegister is input i.
	''' </summary>
	Public Class InputChange
		Public Const COMMAND As String = "InputChange"

		Public Index As Byte
		Public State As Byte
		Public InputRegister As UShort

		Public Shared Function XmlDeserialize(Xml As String) As InputChange
			Dim e = XElement.Parse(Xml)
			' A missing InputRegister attribute reads as 0. A value outside the Byte or UShort
			' range throws, and the caller in ThreadMain then skips the packet.
			Return New InputChange With {.Index = CByte(e.@Index), .State = CByte(e.@State), .InputRegister = CUShort(If(e.@InputRegister, "0"))}
		End Function
	End Class

End Namespace
