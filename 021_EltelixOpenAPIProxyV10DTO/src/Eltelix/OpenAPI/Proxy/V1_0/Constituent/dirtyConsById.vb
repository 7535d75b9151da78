Imports Eltelix.OpenAPI.Proxy.V1_0.DTO
Namespace Global.Eltelix.OpenAPI.Proxy.V1_0.Constituent

    ''' <summary>
    ''' Wrapper for the dirtyConsById call. The private constructor blocks instances, so use only
    ''' the shared GetResponse.
    ''' </summary>
    Public NotInheritable Class DirtyConsById
        Inherits ApiBase

        Private Const ApiMethod As String = "dirtyConsById"

        Private Sub New()
            'Do nothing
        End Sub

        ''' <summary>
        ''' Mark a collection of constituents as being dirty (needing to be sync'ed to a
        ''' marketing automation partner) or clean (not needing to be sync'ed).
        ''' 
        ''' https://dev.eltelix.com/docs/#!/Constituent/dirtyConsById
        ''' </summary>
        ''' <param name="url">The URL to make the API call to.</param>
        ''' <param name="apiKey">The Eltelix API Console subscription key.</param>
        ''' <param name="username">The username to use for the API call.</param>
        ''' <param name="password">The password to use for the API call.</param>
        ''' <param name="dirty">Set to true to mark the constituents as being dirty and vice versa.</param>
        ''' <param name="ids">A collection of constituent ConstituentIDs.</param>
        ''' <returns>A collection of the IDs of the constituents updated.</returns>
        Public Shared Function GetResponse(ByVal url As String _
                                         , ByVal apiKey As String _
                                         , ByVal username As String _
                                         , ByVal password As String _
                                         , ByVal dirty As Boolean _
                                         , ByVal ids As List(Of Integer)) As DTO.dirtyConsByIdResult

            ' Builds a comma-separated id list with no leading or trailing comma. For example,
            ' {12, 7, 40} gives "12,7,40". An empty list sends an empty cons_ids value, duplicates
            ' are sent as given, and a null list throws before any request is made.
            Dim sValues As New System.Text.StringBuilder
            For Each id As Integer In ids
                If sValues.Length > 0 Then sValues.Append(",")
                sValues.Append(id)
            Next

            ' The literals are spelled out because Boolean.ToString gives "True" and "False", not
            ' the lowercase form placed in set_dirty.
            Dim sDirty As String
            If dirty = True Then
                sDirty = "true"
            Else
                sDirty = "false"
            End If

            ' Both values go in one form-style parameter string joined with "&", so the order here
            ' does not matter but each pair must stay name=value.
            Return Generic.GetResponse(Of DTO.dirtyConsByIdResult)(url, ServerServlet, ApiMethod, apiKey, username, password, "set_dirty=" & sDirty & "&cons_ids=" & sValues.ToString(), HttpMethod.POST)

        End Function


    End Class

End Namespace
