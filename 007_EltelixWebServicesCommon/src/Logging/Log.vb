Imports System.Configuration
Imports System.Diagnostics
Imports System.Web.Services.Protocols

Namespace Logging
	''' <summary>
	''' Entry point for logging data / exceptions to the Windows Event Log
	''' </summary>
	Public Class Log

		''' <summary>
		''' Defaults to LogLevel.Warning.
		''' </summary>
		Public Shared Property LogLevel As LogLevel = LogLevel.Warning

		Private Sub New()
		End Sub

		Public Shared Sub AddEntry(message As String, Optional level As LogLevel = LogLevel.Core)
			' A message passes when its level value is at or below the LogLevel threshold.
			If level <= LogLevel Then
				' Mono always reports UserInteractive as False, so a console start logs to the console there too.
				If Environment.UserInteractive OrElse Type.GetType("Mono.Runtime") IsNot Nothing Then
					Console.WriteLine(message)
				Else
					' Only Warning maps to Warning; every other level is written as Information.
					Dim eventType = CType(IIf(level = LogLevel.Warning, TraceEventType.Warning, TraceEventType.Information), TraceEventType)
					My.Application.Log.WriteEntry(message, eventType)
				End If
			End If
		End Sub

		Public Shared Sub AddException(ex As Exception, dbNumber As Integer, Optional eventType As TraceEventType = TraceEventType.Error)
			' The database number doubles as the event id. The description and stack trace go in
			' the extra message, set apart by blank lines.
			AddException(ex, vbCrLf & vbCrLf & ServiceHelper.REDatabaseDescription(dbNumber) & vbCrLf & vbCrLf & ex.StackTrace, dbNumber, eventType)
		End Sub

		Public Shared Sub AddException(ex As Exception, extraMessage As String, level As LogLevel, eventType As TraceEventType)
			If level <= LogLevel Then AddException(ex, extraMessage, 0, eventType)
		End Sub

		Public Shared Sub AddException(ex As Exception, Optional extraMessage As String = "", Optional eventId As Integer = 0, Optional eventType As TraceEventType = TraceEventType.Error)
			' Under Mono My.Application.Log is one object per thread, each holding the log file open, so a second
			' thread's write fails: there the entry goes to the console, as AddEntry's does.
			If Type.GetType("Mono.Runtime") IsNot Nothing Then
				Console.WriteLine(ex.Message & " " & extraMessage)
			Else
				My.Application.Log.WriteException(ex, eventType, extraMessage, eventId)
			End If
		End Sub

		Public Shared Function GetExceptionMessage(ex As Exception) As String

			Dim exceptionMessage As String
			Dim displayStackTrace As Boolean

			' If the setting is missing or not a valid Boolean, the stack trace is left out.
			Boolean.TryParse(ConfigurationManager.AppSettings("DisplayStackTrace"), displayStackTrace)
			If displayStackTrace Then
				exceptionMessage = ex.Message & vbCrLf & ex.StackTrace
			Else
				exceptionMessage = ex.Message
			End If

			Return exceptionMessage

		End Function

	End Class
End Namespace
