' Gathers diagnostic information about the web service adapter: the local assembly version, the
' service endpoint URL from the provisioning service, the remote service's version, and how long a
' changed-records fetch takes. GetWebServiceVersionAsync takes a base URL, such as the one
' GetWebServiceURLAsync returns. It posts the JSON body from BuildDummyPostData and reads the
' version from the reply with ParseVersionResponse. Each method handles failure differently:
' timing returns an empty string, URL lookup appends the error message, and version lookup lets
' exceptions propagate.
Imports System.Net
Imports System.IO
Imports System.Text.RegularExpressions
Imports Eltelix.WebServices.DTO
Imports Eltelix.WebServices.DTO.RE
Imports Eltelix.WebServices.DTO.RE.LO


Namespace LO.Shared
    Public Module GeneralInfo

        ''' <summary>
        ''' Builds a JSON object whose user, password, databaseNumber and tag fields are all the
        ''' string "0". Chr(34) supplies each double quote.
        ''' </summary>
        Private Function BuildDummyPostData() As String

            Return "{" & Chr(34) & "user" & Chr(34) & ":" & Chr(34) & "0" & Chr(34) & "," _
                & Chr(34) & "password" & Chr(34) & ":" & Chr(34) & "0" & Chr(34) & "," _
                & Chr(34) & "databaseNumber" & Chr(34) & ":" & Chr(34) & "0" & Chr(34) & "," _
                & Chr(34) & "tag" & Chr(34) & ":" & Chr(34) & "0" & Chr(34) & "}"

        End Function

        Private Function ParseVersionResponse(ByVal responseText As String) As System.Version
            ' Accepts the key version with or without quotes, then a colon with optional spaces,
            ' then captures a quoted run of digits and dots. For example, "version": "7.0.1"
            ' yields 7.0.1. If nothing matches, the group value is empty and the Version
            ' constructor throws.
            Dim rx As String = "(?:" & Chr(34) & "|)version(?:" & Chr(34) & "|)\s*:\s*" _
                & Chr(34) & "(?<version>[\d|.]*)" & Chr(34)
            Dim result As String = Regex.Match(responseText, rx).Groups("version").Value
            Return New System.Version(result)
        End Function

        Public Function GetLocalWebServiceAssemblyVersion() As System.Version
            Dim version As Version = Reflection.Assembly.GetExecutingAssembly().GetName().Version
            Return version
        End Function

        ''' <summary>
        ''' Measures wall-clock seconds for one GetChangedRecordsTimed(100) call and reports them
        ''' with six decimals plus the number of records returned, e.g. "1.250000 : Records in list
        ''' (42)". Any exception is swallowed and an empty string is returned.
        ''' </summary>
        Public Function TimedChangedRecords(credentials As UserCredentials) As String
            Dim beginTime As DateTime
            Dim endTime As DateTime
            Dim ts As System.TimeSpan
            Try
                beginTime = Now
                Dim cgr As New ConstituentRequestGet(credentials)
                Dim list As System.Collections.Generic.List(Of RecordDetails)
                list = cgr.GetChangedRecordsTimed(100)
                endTime = Now
                ts = endTime.Subtract(beginTime)
                Return ts.TotalSeconds.ToString("0.000000") + " : " + "Records in list (" + list.Count.ToString + ")"
            Catch ex As Exception

            End Try
            Return String.Empty
        End Function

        Public Async Function GetWebServiceURLAsync(ctx As Eltelix.PIA.RE7.BBInterfaces.IBBSessionContext) As Task(Of String)
            Dim appKey As String = ""
            Dim rslt As String = ""
            Dim webSI As New WebServicesSettings(ctx)
            Dim appSetting As ApplicationSettings = webSI.Applications(Application.RELO)
            ' With no RELO settings entry the result stays empty. If the provisioning call fails,
            ' the message is appended to the empty result, so the caller receives text starting
            ' with a space instead of an exception.
            If appSetting IsNot Nothing Then
                appKey = appSetting.Key
                Try
                    ' The blocking provisioning call runs on a thread-pool task, so the awaiting
                    ' caller is not held while it completes.
                    rslt = Await Task.Factory.StartNew(Function() ProvisioningHelper.ProvisioningService.GetEndpoint(appKey, Eltelix.WebServices.Common.Provisioning.Application.RELO, True).Endpoint)
                Catch ex As Exception
                    rslt = rslt + " " + ex.Message
                End Try
            End If
            Return rslt
        End Function

        Public Async Function GetWebServiceVersionAsync(url As String) As Task(Of System.Version)
            Dim resultVersion As Version

            ' The version comes from the reply to a changed-records POST with batchSize 0.
            ' Surrounding spaces on url are trimmed first.
            Dim request As WebRequest = WebRequest.Create(Trim(url) & "/Rest/GetChangedRecords?recordType=0&batchSize=0")
            request.Method = "POST"
            request.ContentType = "application/json"
            Using requestStream As Stream = request.GetRequestStream()

                Using writer As StreamWriter = New StreamWriter(requestStream)
                    writer.Write(BuildDummyPostData)
                End Using
            End Using
            ' GetResponse blocks, and a non-success HTTP status raises a WebException out of this
            ' method. Only the body read is awaited.
            Using response As WebResponse = request.GetResponse()

                Using stream As New StreamReader(response.GetResponseStream())
                    Dim responseText As String = Await stream.ReadToEndAsync()
                    resultVersion = ParseVersionResponse(responseText)
                End Using
            End Using
            Return resultVersion

        End Function

    End Module
End Namespace
