Imports System.Threading

Namespace Global.RenleTro.Threading

	''' <summary>
	''' Runs ThreadMain on its own background thread until ShutdownEvent is set. Start after a
	''' shutdown runs it again on a new thread.
	''' </summary>
	Public MustInherit Class ThreadManager
		Private m_Thread As Thread
		Private ReadOnly m_ShutdownEvent As New ManualResetEvent(False)

		Public Overridable ReadOnly Property Name As String
			Get
				Return Me.GetType().Name
			End Get
		End Property

		Protected MustOverride Sub ThreadMain()

		Protected ReadOnly Property ShutdownEvent As WaitHandle
			Get
				Return m_ShutdownEvent
			End Get
		End Property

		Public ReadOnly Property IsRunning As Boolean
			Get
				Dim t As Thread = m_Thread
				Return t IsNot Nothing AndAlso t.IsAlive
			End Get
		End Property

		Public Sub Start()
			If IsRunning Then Return
			m_ShutdownEvent.Reset()
			m_Thread = New Thread(AddressOf ThreadMain) With {.Name = Name, .IsBackground = True}
			m_Thread.Start()
		End Sub

		Public Sub Shutdown()
			m_ShutdownEvent.Set()
		End Sub

		Public Sub ShutdownWithWait(ByVal TimeoutMsecs As Integer)
			Shutdown()
			WaitForShutdown(TimeoutMsecs)
		End Sub

		''' <summary>
		''' True once the thread has ended (or never started).
		''' </summary>
		Public Function WaitForShutdown(ByVal TimeoutMsecs As Integer) As Boolean
			Dim t As Thread = m_Thread
			Return t Is Nothing OrElse t.Join(TimeoutMsecs)
		End Function
	End Class

End Namespace
