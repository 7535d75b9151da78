' Each service instance draws a process-wide request number when it is constructed, and
' ProcessRequest wraps an operation's work in one pattern. It stamps the response with that
' number, the tag and the assembly version, and builds UserCredentials from the arguments. It then
' runs the supplied RequestProcessor to fill the response. Failures become a ReturnCode of 0 with
' a message; only configuration errors are rethrown.
Imports Eltelix.WebServices.Adapter.Common
Imports Eltelix.WebServices.Common.Logging
Imports Eltelix.WebServices.DTO

''' <summary>
''' Base class for services: numbers each request, checks credentials and fills in the response
''' </summary>
Public MustInherit Class ServiceBase

#Region "Constants"
    ''' <summary>
    ''' Placeholders 0 to 6 follow the argument order of the verbose log call at the end of
    ''' ProcessRequest; the duration is in milliseconds.
    ''' </summary>
    Private Const MethodLogMessage As String = "Inner Invoke ID:{0:G}" & vbTab & _
        "DBNo:{1}" & vbTab & _
        "User:{2}" & vbTab & _
        "Start Time:{3:G}" & vbTab & _
        "End Time:{4:G}" & vbTab & _
        "Duration:{5:G}" & vbTab & _
        "Method:{6}"
#End Region
#Region "Private Variables"
    Protected _thisRequestId As Long
    ''' <summary>
    ''' The counter is shared by all instances, and Interlocked.Increment ensures two concurrent
    ''' constructors never receive the same number.
    ''' </summary>
    Private Shared requestCount As Long
#End Region

    Public Delegate Sub RequestProcessor(Of T)(ByVal creds As UserCredentials, ByVal response As T)

    Public ReadOnly Property RequestId() As Long
        Get
            Return _thisRequestId
        End Get
    End Property

    Public Sub New()
        _thisRequestId = System.Threading.Interlocked.Increment(requestCount)
    End Sub

    Protected Function ProcessRequest(Of T)(ByVal user As String, ByVal password As String, ByVal databaseNumber As Integer, ByVal tag As String, ByVal response As T, ByVal processor As RequestProcessor(Of T)) As T
        ' Passes empty key and deviceId, so the credentials built below get an empty DeviceId.
        Return ProcessRequest(Of T)(user, password, databaseNumber, String.Empty, String.Empty, tag, response, processor)
    End Function

    Protected Function ProcessRequest(Of T)(ByVal user As String, ByVal password As String, ByVal databaseNumber As Integer, ByVal key As String, ByVal deviceId As String, ByVal tag As String, ByVal response As T, ByVal processor As RequestProcessor(Of T)) As T
        Dim startTime As DateTime = DateTime.Now
        ' With position 1, the name skips GetMethodName and this method and gives the direct
        ' caller; when that caller is the shorter overload, position 2 gives its caller instead.
        ' Adding another wrapper frame would change which name is logged.
        Dim methodName As String = GetMethodName(1)
        If methodName = "ProcessRequest" Then methodName = GetMethodName(2)
        ' CTypeDynamic converts at run time, so a response that cannot convert to
        ' ServiceCallResponseWrapper throws here, before the Try block, and is not turned into a
        ' failure response.
        Dim callResponse As ServiceCallResponse = CTypeDynamic(Of ServiceCallResponseWrapper)(response).Response
        ' These fields are set before the processor runs, so failure responses still carry the
        ' request ID, tag and version.
        callResponse.ID = _thisRequestId
        callResponse.Tag = tag
        callResponse.Version = Me.GetType.Assembly.GetName.Version.ToString
        Try
            Dim creds As New UserCredentials With {.User = user, .Password = password, .DatabaseNumber = databaseNumber, _
                                                   .DeviceId = If(String.IsNullOrEmpty(deviceId), String.Empty, deviceId.ToUpper), _
                                                   .ID = _thisRequestId, .Key = key}
            processor.Invoke(creds, response)
            ' Success is signalled by leaving Message empty. A processor that reports a problem
            ' through Message keeps whatever ReturnCode it set.
            If String.IsNullOrEmpty(callResponse.Message) Then
                callResponse.ReturnCode = 1
            End If
        Catch ex As InvalidCredentialsException When ex.IsSupervisor
            callResponse.ReturnCode = 0
            callResponse.Message = "Supervisor accounts are disabled for Eltelix Web Services."
        Catch ex As InvalidCredentialsException When ex.IsAccountLockedOut
            callResponse.ReturnCode = 0
            callResponse.Message = "Your account is currently locked. Contact your supervisor to reset your account."
        Catch ex As InvalidCredentialsException When ex.ErrorCheckingActiveDirectory
            callResponse.ReturnCode = 0
            callResponse.Message = "Invalid username/password or unable to connect to Active Directory."
        Catch ex As InvalidCredentialsException
            callResponse.ReturnCode = 0
            ' Only the last two characters of the user name are kept and the password is never
            ' echoed; for user jsmith the text reads xxxxxxth.
            callResponse.Message = ex.Message & " User: xxxxxx" & Right(user, 2) & " Password: xxxxxx" & " : Database: " & CStr(databaseNumber)
            Log.AddException(ex, databaseNumber, TraceEventType.Error)
            Log.AddEntry(callResponse.Message, LogLevel.Error)
        Catch ex As ConfigurationException
            Log.AddEntry("Configuration error:  " & ex.Message, LogLevel.Error)
            ' Configuration errors are logged and rethrown rather than returned, so they reach the
            ' WCF dispatcher as faults.
            Throw
        Catch ex As ExpectedException
            callResponse.ReturnCode = 0
            callResponse.Message = Log.GetExceptionMessage(ex)
            Log.AddException(ex, databaseNumber, TraceEventType.Warning)
        Catch ex As Exception
            callResponse.ReturnCode = 0
            callResponse.Message = Log.GetExceptionMessage(ex)
            Log.AddException(ex, databaseNumber, TraceEventType.Error)
        End Try
        If Log.LogLevel >= LogLevel.Verbose Then
            Dim endTime As DateTime = DateTime.Now
            Log.AddEntry(String.Format(MethodLogMessage, RequestId, databaseNumber, user, startTime, endTime, (endTime - startTime).TotalMilliseconds, methodName), LogLevel.Verbose)
        End If
        Return response
    End Function

    Public Overridable Function Ping(ByVal value As String) As String
        ' Sets text/html and HTML-encodes the echoed value, so any markup in it is shown as text
        ' instead of being rendered.
        System.ServiceModel.Web.WebOperationContext.Current.OutgoingResponse.ContentType = "text/html"
        Return System.Net.WebUtility.HtmlEncode(value)
    End Function

    Public Overridable Function DBPing(ByVal value As String, ByVal user As String, ByVal password As String, ByVal databaseNumber As Integer) As String
        System.ServiceModel.Web.WebOperationContext.Current.OutgoingResponse.ContentType = "text/html"
        Return System.Net.WebUtility.HtmlEncode(value)
    End Function

    Private Function GetMethodName(ByVal position As Integer) As String
        Return New StackTrace().GetFrame(position + 1).GetMethod().Name
    End Function
End Class
