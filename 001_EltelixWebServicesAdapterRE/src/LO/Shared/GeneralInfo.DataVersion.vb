' Fetches the service's data version by posting placeholder JSON to the changed-records endpoint,
' then parsing the returned body into a Version.
Imports Eltelix.WebServices.DTO.RE
Imports Eltelix.WebServices.DTO.RE.LO
Imports Eltelix.WebServices.DTO.RE.LO.BusinessObjects
Imports System.Net

Namespace LO.Shared

	Partial Public Module GeneralInfo

		Public Async Function ReadDataVersionAsync(openApiUrl As String) As Task(Of Version)

			' Trim drops stray spaces around the configured base URL before the path is appended.
			Dim request As WebRequest = WebRequest.Create(Trim(openApiUrl) + "/Rest/GetChangedRecords?recordType=0&batchSize=0")
			request.Method = "POST"
			request.ContentType = "application/json"

			Using RequestStream As IO.Stream = request.GetRequestStream()

				Using StreamWriter As New IO.StreamWriter(RequestStream)
					StreamWriter.Write(BuildDummyPostData())
				End Using

			End Using

			' Sending the request and waiting for the response are blocking calls; only reading
			' the body is awaited.
			Using response As WebResponse = request.GetResponse()

				Using responseStream As IO.StreamReader = New IO.StreamReader(response.GetResponseStream())

					Dim stringResponse As String = Await responseStream.ReadToEndAsync()

					Return ParseVersionResponse(stringResponse)

				End Using

			End Using

		End Function

	End Module
End Namespace
