Imports System.IO
Imports System.Threading

Namespace Global.RenleTro.Logger

	''' <summary>
	''' One scale for both spellings: DBG, WARN and ERR are the short names of Debug, Warning and Error.
	''' </summary>
	Public Enum LogLevel As Integer
		Trace = 0
		Debug = 1
		DBG = Debug
		Info = 2
		Warning = 3
		WARN = Warning
		[Error] = 4
		ERR = [Error]
		Critical = 5
	End Enum

	''' <summary>
	''' Appends each message at or above its level to a daily file beside the program.
	''' </summary>
	Public Class FileLogger
		Private Shared ReadOnly s_Lock As New Object
		Friend ReadOnly Level As LogLevel

		Public Sub New(ByVal Level As LogLevel)
			Me.Level = Level
		End Sub

		Private ReadOnly Property FilePath As String
			Get
				Return Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Log" & Date.Today.ToString("yyyyMMdd") & ".log")
			End Get
		End Property

		Friend Sub Write(ByVal Level As LogLevel, ByVal Msg As String)
			SyncLock s_Lock
				File.AppendAllText(FilePath, String.Format("{0:yyyy-MM-dd HH:mm:ss.fff} {1,-8} [{2}] {3}{4}",
					Date.Now, Level, Thread.CurrentThread.ManagedThreadId, Msg, Environment.NewLine))
			End SyncLock
		End Sub
	End Class

	''' <summary>
	''' The program's loggers. LogMsg writes to those whose level the message reaches; LogMsgUncond
	''' writes to all of them.
	''' </summary>
	Public NotInheritable Class AppLogger
		Private Shared ReadOnly s_Loggers As New List(Of FileLogger)

		Public Shared Sub Add(ByVal Logger As FileLogger)
			SyncLock s_Loggers
				s_Loggers.Add(Logger)
			End SyncLock
		End Sub

		Public Shared Sub Clear()
			SyncLock s_Loggers
				s_Loggers.Clear()
			End SyncLock
		End Sub

		Public Shared Sub LogMsg(ByVal Level As LogLevel, ByVal Format As String, ByVal ParamArray Args() As Object)
			Log(False, Level, Format, Args)
		End Sub

		Public Shared Sub LogMsgUncond(ByVal Level As LogLevel, ByVal Format As String, ByVal ParamArray Args() As Object)
			Log(True, Level, Format, Args)
		End Sub

		Private Shared Sub Log(ByVal Always As Boolean, ByVal Level As LogLevel, ByVal Format As String, ByVal Args() As Object)
			Dim Msg As String = Format
			Try
				If Args IsNot Nothing AndAlso Args.Length > 0 Then Msg = String.Format(Format, Args)
			Catch ex As FormatException
				Msg = Format & " " & String.Join(", ", Args)
			End Try
			SyncLock s_Loggers
				For Each l As FileLogger In s_Loggers
					Try
						If Always OrElse Level >= l.Level Then l.Write(Level, Msg)
					Catch ex As IOException
					End Try
				Next
			End SyncLock
		End Sub
	End Class

End Namespace
