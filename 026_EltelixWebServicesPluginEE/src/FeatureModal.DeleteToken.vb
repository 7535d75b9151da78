' Revokes one vendor's access tokens with an HTTP DELETE to the service URL's
' security/access_token route, passing vendor_id, access_key and db_number URL-encoded in the
' query. As an Async Sub it hands control back to its caller at the Await.
Imports System.Net
Imports System.Net.Http
Imports System.Net.Http.Headers

Partial Public Class FeatureModal
    Inherits Modal

    Private Async Sub DeleteToken(token As String, pia As PIAConfiguration)

        Dim responseMessage As HttpResponseMessage

        Using httpClient As HttpClient = New HttpClient()
            httpClient.DefaultRequestHeaders.Accept.Clear()
            httpClient.DefaultRequestHeaders.Accept.Add(New MediaTypeWithQualityHeaderValue("application/json"))

            ' The token argument travels as vendor_id, and the database number as its decimal
            ' text.
            responseMessage = Await httpClient.DeleteAsync(New Uri(pia.ServiceUrl).ToString() & String.Format("/security/access_token?vendor_id={0}&access_key={1}&db_number={2}", WebUtility.UrlEncode(token), WebUtility.UrlEncode("YOUR_ACCESS_KEY"), WebUtility.UrlEncode(CStr(pia.DBNumber))))

            If responseMessage.IsSuccessStatusCode Then
            End If
        End Using

    End Sub

End Class
