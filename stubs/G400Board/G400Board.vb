' Stand-in for the G400 digital IO board and the label applicator it reports on. A TCP server on
' 127.0.0.1 speaking IOControl's framing: one line per packet, "command|version|base64(XML)".
' Input changes are typed on the console ("index state", state 0 = energized). The printer
' stand-in opens a connection to the label port for each label it takes: input 4 (label on pad) is
' energized. A product-detect pulse on output 4 makes one tamp stroke.
' Usage: mono G400Board.exe [port=5000] [labelPort=5001]
Imports System.Net
Imports System.Net.Sockets
Imports System.Text
Imports System.Threading

Module G400Board
	ReadOnly Names() As String = {"green", "amber", "red", "buzzer", "product detect / ready", "eject", "pass/fail"}
	ReadOnly Energized(9) As Boolean
	ReadOnly Clients As New List(Of NetworkStream)

	Sub Main(args() As String)
		Dim port = If(args.Length > 0, CInt(args(0)), 5000), labelPort = If(args.Length > 1, CInt(args(1)), 5001)
		Energized(0) = True
		Energized(3) = True
		Dim board As New TcpListener(IPAddress.Loopback, port), labels As New TcpListener(IPAddress.Loopback, labelPort)
		board.Start()
		labels.Start()
		Console.WriteLine("G400 board stand-in on 127.0.0.1:{0}, label port {1}. Type ""index state"" (index 0..9, state 0 = energized).", port, labelPort)
		Start(Sub()
				  Do
					  Dim c = board.AcceptTcpClient()
					  Start(Sub() Serve(c))
				  Loop
			  End Sub)
		Start(Sub()
				  Do
					  labels.AcceptTcpClient().Close()
					  Console.WriteLine("Printer took a label")
					  Thread.Sleep(300)
					  SetInput(4, True)
				  Loop
			  End Sub)
		Do
			Dim line = Console.ReadLine()
			If line Is Nothing Then Thread.Sleep(Timeout.Infinite)
			Dim p = line.Split({" "c}, StringSplitOptions.RemoveEmptyEntries), i, s As Integer
			If p.Length = 2 AndAlso Integer.TryParse(p(0), i) AndAlso Integer.TryParse(p(1), s) AndAlso i >= 0 AndAlso i <= 9 Then
				SetInput(i, s = 0)
			ElseIf p.Length > 0 Then
				Console.WriteLine("Type: index state (index 0..9, state 0 = energized, 1 = de-energized)")
			End If
		Loop
	End Sub

	Sub Start(work As ThreadStart)
		Dim t As New Thread(work) With {.IsBackground = True}
		t.Start()
	End Sub

	Sub Serve(c As TcpClient)
		Dim s = c.GetStream()
		Console.WriteLine("App connected")
		SyncLock Clients
			Clients.Add(s)
			Send(s, 255, 255)
		End SyncLock
		Try
			Dim r As New IO.StreamReader(s, Encoding.ASCII)
			Dim line = r.ReadLine()
			Do While line IsNot Nothing
				Dim p = line.Split("|"c)
				If p.Length = 3 AndAlso p(0) = "OutputChange" Then Output(XElement.Parse(Encoding.UTF8.GetString(Convert.FromBase64String(p(2)))))
				line = r.ReadLine()
			Loop
		Catch ex As Exception
			Console.WriteLine("Connection error: " & ex.Message)
		End Try
		SyncLock Clients
			Clients.Remove(s)
		End SyncLock
		c.Close()
		Console.WriteLine("App disconnected")
	End Sub

	Sub Output(e As XElement)
		Dim i = CInt(e.@Index), pulse = e.@State = "ToggleOnce"
		Console.WriteLine("Output {0} {1} = {2}{3}", i, If(i < Names.Length, Names(i), "?"), e.@State, If(pulse, " (" & e.@OnTime & " ms)", ""))
		If i = 4 AndAlso pulse Then Start(AddressOf TampStroke)
	End Sub

	Sub TampStroke()
		Console.WriteLine("Tamp stroke")
		SetInput(3, False)
		Thread.Sleep(300)
		SetInput(4, False)
		Thread.Sleep(300)
		SetInput(3, True)
	End Sub

	Sub SetInput(i As Integer, energize As Boolean)
		SyncLock Clients
			If Energized(i) = energize Then Return
			Energized(i) = energize
			Console.WriteLine("Input {0} {1}", i, If(energize, "energized", "de-energized"))
			For Each s In Clients.ToArray()
				Send(s, i, If(energize, 0, 1))
			Next
		End SyncLock
	End Sub

	' Bit i of the register is input i, 1 = de-energized.
	Sub Send(s As NetworkStream, i As Integer, state As Integer)
		Dim reg = Enumerable.Range(0, 10).Where(Function(n) Not Energized(n)).Sum(Function(n) 1 << n)
		Dim xml = <InputChange Index=<%= i %> State=<%= state %> InputRegister=<%= reg %>/>.ToString()
		Dim b = Encoding.ASCII.GetBytes("InputChange|1|" & Convert.ToBase64String(Encoding.UTF8.GetBytes(xml)) & vbLf)
		Try
			s.Write(b, 0, b.Length)
		Catch
		End Try
	End Sub
End Module
