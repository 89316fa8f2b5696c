Imports System.Security.Cryptography
Imports System.Threading

Namespace Global.RenleTro.Utility

	''' <summary>
	''' A FIFO queue of bounded size, safe across threads. WaitDequeue is set while items wait.
	''' </summary>
	Public Class BlockingQueue(Of T)
		Private ReadOnly m_Queue As New Queue(Of T)
		Private ReadOnly m_Capacity As Integer
		Private ReadOnly m_WaitDequeue As New ManualResetEvent(False)

		Public Sub New(ByVal Capacity As Integer)
			m_Capacity = Capacity
		End Sub

		Public ReadOnly Property WaitDequeue As WaitHandle
			Get
				Return m_WaitDequeue
			End Get
		End Property

		Public ReadOnly Property Count As Integer
			Get
				SyncLock m_Queue
					Return m_Queue.Count
				End SyncLock
			End Get
		End Property

		Public ReadOnly Property IsFull As Boolean
			Get
				Return Count >= m_Capacity
			End Get
		End Property

		Public ReadOnly Property IsEmpty As Boolean
			Get
				Return Count = 0
			End Get
		End Property

		''' <summary>
		''' Waits up to TimeoutMsecs (by default without limit) for room; False if none came.
		''' </summary>
		Public Function Enqueue(ByVal Item As T, Optional ByVal TimeoutMsecs As Integer = Timeout.Infinite) As Boolean
			SyncLock m_Queue
				While m_Queue.Count >= m_Capacity
					If Not Monitor.Wait(m_Queue, TimeoutMsecs) Then Return False
				End While
				m_Queue.Enqueue(Item)
				m_WaitDequeue.Set()
				Monitor.PulseAll(m_Queue)
			End SyncLock
			Return True
		End Function

		Public Function TryEnqueue(ByVal Item As T) As Boolean
			Return Enqueue(Item, 0)
		End Function

		''' <summary>
		''' Waits for an item when the queue is empty.
		''' </summary>
		Public Function Dequeue() As T
			SyncLock m_Queue
				While m_Queue.Count = 0
					Monitor.Wait(m_Queue)
				End While
				Dequeue = m_Queue.Dequeue()
				If m_Queue.Count = 0 Then m_WaitDequeue.Reset()
				Monitor.PulseAll(m_Queue)
			End SyncLock
		End Function

		Public Function Peek() As T
			SyncLock m_Queue
				Return m_Queue.Peek()
			End SyncLock
		End Function

		Public Sub Clear()
			SyncLock m_Queue
				m_Queue.Clear()
				m_WaitDequeue.Reset()
				Monitor.PulseAll(m_Queue)
			End SyncLock
		End Sub
	End Class

	Public NotInheritable Class ArrayEx
		Public Shared Function GetSubset(Of T)(ByVal Data() As T, ByVal Start As Integer, ByVal Count As Integer) As T()
			Dim out(Count - 1) As T
			Array.Copy(Data, Start, out, 0, Count)
			Return out
		End Function

		Public Shared Function AsString(Of T As IFormattable)(ByVal Data() As T, ByVal Format As String, ByVal Separator As String) As String
			Return String.Join(Separator, Data.Select(Function(x) x.ToString(Format, Globalization.CultureInfo.InvariantCulture)))
		End Function
	End Class

	Public NotInheritable Class Security
		''' <summary>
		''' Base64 of the HMAC-SHA256 of the UTF-8 text under the UTF-8 key.
		''' </summary>
		Public Shared Function EncryptStringHMACSHA256AsBase64(ByVal Text As String, ByVal Key As String) As String
			Using h As New HMACSHA256(System.Text.Encoding.UTF8.GetBytes(Key))
				Return Convert.ToBase64String(h.ComputeHash(System.Text.Encoding.UTF8.GetBytes(Text)))
			End Using
		End Function
	End Class

End Namespace
