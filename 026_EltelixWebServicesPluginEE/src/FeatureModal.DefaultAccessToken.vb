' Sends an HTTP DELETE to the service's access-token endpoint. The request URL is built from the
' modal's ServiceUrl and DBNumber, and the request asks for a JSON response.
Imports System.Net
Imports System.Net.Http
Imports System.Net.Http.Headers


Partial Public Class FeatureModal : Inherits Modal


    ''' <summary>
    ''' Holds the base URL and database number used for the request; DbNumber goes into the query
    ''' string as a plain decimal, unencoded.
    ''' </summary>
    Private Class VendorDataSource
        Public Property DbNumber As Integer
        Public Property ServiceUrl As String
    End Class

    Private Async Sub DeleteDefaultAccessToken()

        Dim source As New VendorDataSource With {.ServiceUrl = ServiceUrl, .DbNumber = CInt(DBNumber)}

        Dim vendorId As String

        Dim response As HttpResponseMessage

        Using client As HttpClient = New HttpClient()

            client.DefaultRequestHeaders.Accept.Clear()
            client.DefaultRequestHeaders.Accept.Add(New MediaTypeWithQualityHeaderValue("application/json"))

            ' The vendor and key values are URL-encoded so reserved characters in them cannot
            ' break the query string.
            response = Await client.DeleteAsync(New Uri(source.ServiceUrl).ToString() & String.Format("/security/access_token?vendor_id={0}&access_key={1}&db_number={2}", WebUtility.UrlEncode(vendorId), WebUtility.UrlEncode("YOUR_ACCESS_KEY"), source.DbNumber))

            If response.IsSuccessStatusCode Then


            End If

        End Using

    End Sub

End Class
