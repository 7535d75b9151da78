Imports Eltelix.OpenAPI.Proxy.V1_0.DTO
Namespace Global.Eltelix.OpenAPI.Proxy.V1_0.Force

    ''' <summary>
    ''' Wrapper for the unlinkConstituent call (001's LinkCleaner.UnlinkInLO): clears the member ID
    ''' link of a constituent. Sent like the constituent calls, to their server servlet.
    ''' </summary>
    Public NotInheritable Class UnlinkConstituent
        Inherits Constituent.ApiBase

        Private Const ApiMethod As String = "unlinkConstituent"

        Private Sub New()
        End Sub

        Public Shared Function GetResponse(ByVal url As String _
                                         , ByVal apiKey As String _
                                         , ByVal username As String _
                                         , ByVal password As String _
                                         , ByVal request As DTO.UnlinkConstituentRequest) As DTO.UnlinkConstituentResponse
            Return Generic.GetResponse(Of DTO.UnlinkConstituentResponse)(url, ServerServlet, ApiMethod, apiKey, username, password, "member_id=" & request.MemberId & "&cons_id=" & request.ConvioId, HttpMethod.POST)
        End Function

    End Class

End Namespace
