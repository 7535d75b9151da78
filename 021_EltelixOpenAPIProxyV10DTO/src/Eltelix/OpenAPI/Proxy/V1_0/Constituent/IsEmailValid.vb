Imports Eltelix.OpenAPI.Proxy.V1_0.DTO

Namespace Global.Eltelix.OpenAPI.Proxy.V1_0.Constituent

    ''' <summary>
    ''' Wrapper for the isEmailValid call. The private constructor blocks instances, so use only the
    ''' shared GetResponse.
    ''' </summary>
    Public NotInheritable Class IsEmailValid
        Inherits ApiBase

        Private Const ApiMethod As String = "isEmailValid"

        Private Sub New()
            'Do nothing.
        End Sub

        ''' <summary>
        ''' Determine whether an email address has been caught on the bad email list.
        ''' 
        ''' https://dev.eltelix.com/docs/#!/Constituent/isEmailValid
        ''' </summary>
        ''' <param name="url">The URL to make the API call to.</param>
        ''' <param name="apiKey">The Eltelix API Console subscription key.</param>
        ''' <param name="username">The username to use for the API call.</param>
        ''' <param name="password">The password to use for the API call.</param>
        ''' <param name="emailAddress">The email address to have its badlist status checked for.</param>
        ''' <returns>Is the email address on the bad email list?</returns>
        Public Shared Function GetResponse(ByVal url As String _
                                         , ByVal apiKey As String _
                                         , ByVal username As String _
                                         , ByVal password As String _
                                         , ByVal emailAddress As String) As DTO.isEmailValidResult

            ' This call uses GET, while dirtyConsById and getUser use POST. The address is
            ' URL-encoded and appended to "email=".
            Return Generic.GetResponse(Of isEmailValidResult)(url, ServerServlet, ApiMethod, apiKey, username, password, "email=" & Uri.EscapeDataString(emailAddress), HttpMethod.GET)

        End Function

    End Class

End Namespace
