Imports System.IO
Imports System.Net
Imports System.Text
Imports System.Xml
Imports System.Xml.Serialization

Namespace Global.Eltelix.OpenAPI.Proxy.V1_0

    ''' <summary>How a call's parameters travel: in the query string (GET) or as a form body (POST).</summary>
    Public Enum HttpMethod
        [GET]
        POST
    End Enum

    ''' <summary>
    ''' The HTTP and XML layer under the call wrappers. A call goes to url/servlet with the parameters
    ''' method, apiKey, username and password (the wrapper's arguments) followed by the wrapper's own parameters (as
    ''' the wrapper built them); the XML reply is read as T. An errorResponse reply, or an HTTP error
    ''' carrying one, is thrown as ApiException.
    ''' </summary>
    Public NotInheritable Class Generic

        Private Sub New()
        End Sub

        Public Shared Function GetResponse(Of T)(ByVal url As String, ByVal servlet As String, ByVal method As String, ByVal apiKey As String,
                                                 ByVal username As String, ByVal password As String, ByVal parameters As String,
                                                 ByVal httpMethod As HttpMethod) As T
            Dim address As String = url.TrimEnd("/"c) & "/" & servlet.TrimStart("/"c)
            Dim query As String = "method=" & Uri.EscapeDataString(method) & "&apiKey=" & Uri.EscapeDataString(If(apiKey, "")) &
                                  "&username=" & Uri.EscapeDataString(If(username, "")) & "&password=" & Uri.EscapeDataString(If(password, ""))
            If Not String.IsNullOrEmpty(parameters) Then query &= "&" & parameters

            Dim request As HttpWebRequest
            If httpMethod = HttpMethod.GET Then
                request = CType(WebRequest.Create(address & "?" & query), HttpWebRequest)
                request.Method = "GET"
            Else
                request = CType(WebRequest.Create(address), HttpWebRequest)
                request.Method = "POST"
                request.ContentType = "application/x-www-form-urlencoded"
                Dim body As Byte() = Encoding.UTF8.GetBytes(query)
                request.ContentLength = body.Length
                Using stream As Stream = request.GetRequestStream()
                    stream.Write(body, 0, body.Length)
                End Using
            End If

            Dim reply As String
            Try
                Using response As WebResponse = request.GetResponse(), reader As New StreamReader(response.GetResponseStream())
                    reply = reader.ReadToEnd()
                End Using
            Catch ex As WebException When ex.Response IsNot Nothing
                Using reader As New StreamReader(ex.Response.GetResponseStream())
                    reply = reader.ReadToEnd()
                End Using
                Dim errorReply As DTO.errorResponse = ReadErrorResponse(reply)
                If errorReply Is Nothing Then Throw New ApiException(ex.Message, ex)
                Throw New ApiException(errorReply.message, ex, errorReply)
            End Try

            Dim replyError As DTO.errorResponse = ReadErrorResponse(reply)
            If replyError IsNot Nothing Then Throw New ApiException(replyError.message, replyError)

            Using reader As New StringReader(reply)
                Return CType(New XmlSerializer(GetType(T)).Deserialize(reader), T)
            End Using
        End Function

        ''' <summary>The reply as an errorResponse when that is its root element, else Nothing.</summary>
        Private Shared Function ReadErrorResponse(ByVal reply As String) As DTO.errorResponse
            Dim serializer As New XmlSerializer(GetType(DTO.errorResponse))
            Try
                Using reader As XmlReader = XmlReader.Create(New StringReader(reply))
                    If serializer.CanDeserialize(reader) Then Return CType(serializer.Deserialize(reader), DTO.errorResponse)
                End Using
            Catch ex As XmlException
            End Try
            Return Nothing
        End Function

    End Class

End Namespace
