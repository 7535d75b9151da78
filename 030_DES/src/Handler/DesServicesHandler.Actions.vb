Namespace Handler

Partial Public Class DesServicesHandler

    ''' <summary>Submits the service's data (export, upload); True when the page must show the new status.</summary>
    Private Function CreateRequest(ByVal service As ServiceId) As Boolean
        Try
            GetService(service).CreateRequest()
            Return True
        Catch ex As ProcessCanceledException
        Catch ex As NoRecordsFoundException
            MessageBox.Show("Unable to submit request: " & ex.Message, _sc.MsgBoxCaption, _
                MessageBoxButtons.OK, MessageBoxIcon.Information)
        Catch ex As Exception
            MessageBox.Show("Unable to submit request: " & vbCrLf & ex.Message, _sc.MsgBoxCaption, _
                MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Try
        Return False
    End Function

    ''' <summary>Downloads the service's results; True when the page must show the new status.</summary>
    Private Function DownloadResponse(ByVal service As ServiceId) As Boolean
        Try
            GetService(service).DownloadResponse()
            Return True
        Catch ex As ProcessCanceledException
        Catch ex As Exception
            MessageBox.Show("Unable to download response: " & vbCrLf & ex.Message, _sc.MsgBoxCaption, _
                MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Try
        Return False
    End Function

End Class

End Namespace
