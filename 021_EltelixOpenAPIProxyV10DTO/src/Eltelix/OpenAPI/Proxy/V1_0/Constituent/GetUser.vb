Imports Eltelix.OpenAPI.Proxy.V1_0.DTO
Namespace Global.Eltelix.OpenAPI.Proxy.V1_0.Constituent

    ''' <summary>
    ''' Wrapper for the getUser call. The private constructor blocks instances, so use only the
    ''' shared GetResponse.
    ''' </summary>
    Public NotInheritable Class GetUser
        Inherits ApiBase

        Private Const ApiMethod As String = "getUser"

        Private Sub New()
            'Do nothing
        End Sub

        ''' <summary>
        ''' Find and return a constituent by their Eltelix OpenAPI member ID if
        ''' there is a match, or null if there is no match.
        ''' 
        ''' https://dev.eltelix.com/docs/#!/Constituent/getUser
        ''' </summary>
        ''' <param name="url">The URL to make the API call to.</param>
        ''' <param name="apiKey">The Eltelix API Console subscription key.</param>
        ''' <param name="username">The username to use for the API call.</param>
        ''' <param name="password">The password to use for the API call.</param>
        ''' <param name="member_id">The member ID to find a constituent by. Inside the OpenAPI Console, MemberID is the same as ConstituentID</param>
        ''' <returns>A constituent record or null for no match.</returns>
        Public Shared Function GetResponse(ByVal url As String _
                                         , ByVal apiKey As String _
                                         , ByVal username As String _
                                         , ByVal password As String _
                                         , ByVal member_id As [String]) As DTO.constituentRecord

            ' The fields parameter asks for cons_id alone. Widen it here if callers need more of
            ' the constituent record than its ID. This call uses POST like dirtyConsById.
            Return Generic.GetResponse(Of constituentRecord)(url, ServerServlet, ApiMethod, apiKey, username, password, "member_id=" & member_id & "&fields=cons_id", HttpMethod.POST)

        End Function

    End Class

End Namespace
