Imports System.IO
Imports System.Net
Imports System.Text
Imports System.Threading.Tasks
Imports Eltelix.OpenAPI.Proxy.V1_0

''' <summary>
''' Generic.GetResponse through the call wrappers, against an HttpListener on 127.0.0.1 that answers
''' from the request it is sent.
''' </summary>
Public Class GenericGetResponseTests
    Implements IDisposable

    ' The replies' XML namespace, as the DTOs declare it.
    Private Shared ReadOnly Ns As String = "xmlns=""" & CType(Attribute.GetCustomAttribute(GetType(DTO.isEmailValidResult), GetType(Xml.Serialization.XmlRootAttribute)), Xml.Serialization.XmlRootAttribute).Namespace & """"
    ''' <summary>
    ''' Started in the constructor and closed in Dispose; xUnit builds a new instance for each test,
    ''' so each test gets its own listener.
    ''' </summary>
    Private ReadOnly _listener As New HttpListener()
    Private ReadOnly _url As String
    Private _lastMethod As String
    Private _lastQuery As String
    Private _lastBody As String

    Public Sub New()
        ' Next's upper bound is exclusive, so the port is 20000 to 39999; HttpListener only
        ' accepts prefixes that end with "/".
        Dim port As Integer = New Random().Next(20000, 40000)
        _url = "http://127.0.0.1:" & port & "/"
        _listener.Prefixes.Add(_url)
        _listener.Start()
    End Sub

    ''' <summary>Serves one request: records it and writes the reply the handler builds from its parameters.</summary>
    Private Function ServeOnce(statusCode As Integer, reply As Func(Of Specialized.NameValueCollection, String)) As Task
        ' GetContext blocks until a request arrives, so it runs on a pool thread; each test starts
        ' this before the call and waits on it afterwards so the recorded fields are set before
        ' the asserts read them.
        Return Task.Run(Sub()
                            Dim context = _listener.GetContext()
                            _lastMethod = context.Request.HttpMethod
                            ' Path plus raw query, e.g. "/site/SRConsAPI?method=isEmailValid&..."
                            ' for a GET, but only "/site/SRConsAPI" for a POST, whose query is
                            ' empty.
                            _lastQuery = context.Request.Url.AbsolutePath & context.Request.Url.Query
                            Using reader As New StreamReader(context.Request.InputStream)
                                _lastBody = reader.ReadToEnd()
                            End Using
                            ' A GET carries its parameters in the URL and a POST carries them in
                            ' the form body; ParseQueryString undoes percent escapes and reads "+"
                            ' as a space.
                            Dim values = Web.HttpUtility.ParseQueryString(If(_lastMethod = "GET", context.Request.Url.Query, _lastBody))
                            Dim bytes = Encoding.UTF8.GetBytes(reply(values))
                            ' The status is set before any bytes are written, because the headers
                            ' go out with the first write.
                            context.Response.StatusCode = statusCode
                            context.Response.ContentType = "text/xml"
                            context.Response.OutputStream.Write(bytes, 0, bytes.Length)
                            context.Response.Close()
                        End Sub)
    End Function

    <Fact>
    Public Sub IsEmailValid_GetsTheReplyForTheAddressSent()
        ' valid is true only when the server decodes exactly the address sent, so result.valid
        ' checks the encoding round trip.
        Dim served = ServeOnce(200, Function(v) "<isEmailValidResponse " & Ns & "><valid>" & (v("email") = "a@mail.example").ToString().ToLower() & "</valid></isEmailValidResponse>")

        Dim result = Constituent.IsEmailValid.GetResponse(_url, "key1", "api user", "p&w", "a@mail.example")

        served.Wait()
        Assert.True(result.valid)
        Assert.Equal("GET", _lastMethod)
        ' StartsWith allows more parameters after these; the space must arrive as %20 and "&" as
        ' %26, or the password would split into a second parameter.
        Assert.StartsWith("/site/SRConsAPI?method=isEmailValid&apiKey=key1&username=api%20user&password=p%26w&email=a%40mail.example", _lastQuery)
    End Sub

    <Fact>
    Public Sub IsEmailValid_SendsAnAddressWithAPlusAsItIs()
        ' Since ParseQueryString turns an unescaped "+" into a space, this reply is true only if
        ' the client escaped "+" as %2B.
        Dim served = ServeOnce(200, Function(v) "<isEmailValidResponse " & Ns & "><valid>" & (v("email") = "a+b@mail.example").ToString().ToLower() & "</valid></isEmailValidResponse>")

        Dim result = Constituent.IsEmailValid.GetResponse(_url, "k", "u", "p", "a+b@mail.example")

        served.Wait()
        Assert.True(result.valid)
    End Sub

    <Fact>
    Public Sub DirtyConsById_PostsTheIdsAsAForm()
        ' Expects the ids joined by commas in list order, and True sent as lowercase "true".
        Dim served = ServeOnce(200, Function(v) "<dirtyConsByIdResponse " & Ns & "><success>" & (v("cons_ids") = "12,7" AndAlso v("set_dirty") = "true").ToString().ToLower() & "</success></dirtyConsByIdResponse>")

        Dim result = Constituent.DirtyConsById.GetResponse(_url, "k", "u", "p", True, New List(Of Integer) From {12, 7})

        served.Wait()
        Assert.True(result.success)
        Assert.Equal("POST", _lastMethod)
        Assert.Equal("/site/SRConsAPI", _lastQuery)
    End Sub

    <Fact>
    Public Sub ErrorReply_IsThrownAsApiException()
        Dim served = ServeOnce(403, Function(v) "<errorResponse " & Ns & "><code>2</code><message>Bad key " & v("apiKey") & "</message></errorResponse>")

        ' The 403 reply's message echoes the key that was sent, so matching it shows the exception
        ' text was read from this body.
        Dim ex = Assert.Throws(Of ApiException)(Function() Constituent.IsEmailValid.GetResponse(_url, "wrong", "u", "p", "a@mail.example"))

        served.Wait()
        Assert.Equal("Bad key wrong", ex.Message)
        Assert.Equal("2", ex.ErrorResponse.code)
    End Sub

    ''' <summary>
    ''' Stops the listener and frees its port.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        _listener.Close()
    End Sub
End Class
