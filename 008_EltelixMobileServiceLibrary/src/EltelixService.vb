' Holds the request pipeline that the other service operations go through. Each instance takes a
' request ID from a shared counter. ProcessRequest stamps that ID, the caller's tag and the
' assembly version on the response, builds UserCredentials, runs the operation's lambda, and turns
' most exceptions into a return code and message. Start and end entries are logged when debug
' logging is on. Ping echoes an HTML-encoded string.
Imports System.Web
Imports System.ServiceModel.Web

Imports Eltelix.Mobile.Adapter
Imports Eltelix.Mobile.Adapter.Common
Imports Eltelix.Mobile.Common
Imports Eltelix.Mobile.Common.Logging
Imports Eltelix.Mobile.DTO

''' <summary>
''' Provides the WCF service for communicating with clients
''' </summary>
Partial Public Class EltelixService
	Implements IEltelixService


	''' <summary>
	''' Shape of the per-operation lambdas: they receive the built credentials and the wrapper to
	''' fill, and return nothing.
	''' </summary>
	Private Delegate Sub RequestProcessor(Of T)(ByVal creds As UserCredentials, ByVal response As T)
	''' <summary>
	''' Shared by all instances and advanced only through Interlocked.Increment, so concurrently
	''' created instances get distinct IDs.
	''' </summary>
	Private Shared requestCount As Int64

	Private ReadOnly StartMethodLogMessage As String = "Internally processing {0}:" & ControlChars.NewLine & _
														ControlChars.Tab & "ID:" & ControlChars.Tab & "{1:G}" & ControlChars.NewLine & _
														ControlChars.Tab & "User:" & ControlChars.Tab & "{2}" & ControlChars.NewLine & _
														ControlChars.Tab & "Time:" & ControlChars.Tab & "{3:G}"

	Private ReadOnly EndMethodLogMessage As String = "Finished internally processing {0}" & ControlChars.NewLine & _
														ControlChars.Tab & "ID:" & ControlChars.Tab & "{1:G}" & ControlChars.NewLine & _
														ControlChars.Tab & "Time:" & ControlChars.Tab & "{2:G}" & ControlChars.NewLine & _
														ControlChars.Tab & "Duration:" & ControlChars.Tab & "{3:G} ms"

	''' <summary>
	''' Set once per instance at construction, so calls served by the same instance report the same
	''' ID. The first instance in a process gets 1.
	''' </summary>
	Private _thisRequestId As Int64 = Threading.Interlocked.Increment(requestCount)
	Public ReadOnly Property RequestId() As Int64
		Get
			Return _thisRequestId
		End Get
	End Property

	Private Function ProcessRequest(Of T)(ByVal user As String, ByVal password As String, ByVal databaseNumber As Integer, ByVal key As String, ByVal deviceId As String, ByVal tag As String, ByVal response As T, ByVal processor As RequestProcessor(Of T)) As T
		Dim start = DateTime.Now
		' Position 1 skips ProcessRequest's own frame, giving the public operation's name, such as
		' GetRecentGifts.
		Dim methodName = GetMethodName(1)

		' Written only when the configured level is Debug or higher, and recorded at Information
		' level. The user name is logged, but the password is not.
		If Log.LogLevel >= LogLevel.Debug Then
			Call Log.AddEntry(String.Format(StartMethodLogMessage, methodName, _thisRequestId, user, start), LogLevel.Information)
		End If

		' T must convert to ServiceCallResponseWrapper. This line runs outside the Try, so a
		' wrapper that cannot convert throws to the caller instead of returning ReturnCode 0.
		Dim callResponse As ServiceCallResponse = CTypeDynamic(Of ServiceCallResponseWrapper)(response).Response
		' Stamped before the operation runs, so a failed call still carries ID, tag and version.
		With callResponse
			.ID = _thisRequestId
			.Tag = tag
			.Version = Me.GetType.Assembly.GetName.Version.ToString
		End With

		Try

			' DeviceId is upper-cased, and Nothing or empty becomes String.Empty. For example,
			' "ab12" becomes "AB12".
			Dim creds As New UserCredentials With {
				.User = user,
				.Password = password,
				.DatabaseNumber = databaseNumber,
				.DeviceId = If(String.IsNullOrEmpty(deviceId), String.Empty, deviceId.ToUpper),
				.ID = _thisRequestId,
				.Key = key
			}

			processor.Invoke(creds, response)

			' Success means Message is still empty. If a lambda sets a message, this line leaves
			' ReturnCode unset.
			If String.IsNullOrEmpty(callResponse.Message) Then callResponse.ReturnCode = 1

		Catch ex As InvalidCredentialsException When ex.IsSupervisor
			callResponse.ReturnCode = 0
			callResponse.Message = "Supervisor accounts are disabled for mobile devices."
		Catch ex As InvalidCredentialsException When ex.IsAccountLockedOut
			callResponse.ReturnCode = 0
			callResponse.Message = "Your account is currently locked. Contact your supervisor to reset your account."
		Catch ex As InvalidCredentialsException When ex.IsPasswordExpired
			callResponse.ReturnCode = 0
			callResponse.Message = "Your account password has expired. Contact your supervisor to reset your account password."
		Catch ex As ConfigurationException
			' Logged and rethrown, which skips the end entry. The client gets a fault instead of
			' the wrapper.
			Log.AddEntry("Configuration error:  " & ex.Message, LogLevel.Warning)
			Throw
		Catch ex As ExpectedException
			callResponse.ReturnCode = 0
			callResponse.Message = ex.Message
		Catch ex As Exception
			callResponse.ReturnCode = 0
			callResponse.Message = ex.Message
		End Try

		If Log.LogLevel >= LogLevel.Debug Then
			Dim [end] = DateTime.Now
			' Duration is wall-clock time in milliseconds. A call taking a quarter second logs
			' 250.
			Call Log.AddEntry(String.Format(EndMethodLogMessage, methodName, _thisRequestId, [end], ([end] - start).TotalMilliseconds), LogLevel.Information)
		End If

		Return response
	End Function

	Private Function GetMethodName(ByVal position As Integer) As String
		' Adds one to step over GetMethodName's own frame.
		Return New System.Diagnostics.StackTrace().GetFrame(position + 1).GetMethod().Name
	End Function

	Public Function Ping(ByVal value As String) As String Implements IEltelixService.Ping
		' Sets the content type before returning. HtmlEncode turns "<b>" into "&lt;b&gt;".
		WebOperationContext.Current.OutgoingResponse.ContentType = "text/html"
		Return HttpUtility.HtmlEncode(value)
	End Function


End Class
