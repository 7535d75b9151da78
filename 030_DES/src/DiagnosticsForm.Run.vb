Partial Friend Class DiagnosticsForm

    ''' <summary>
    ''' Runs the checks that are ticked and writes what they find in the results box: the FTP
    ''' connection and a test transfer, the pending requests of the services, and those requests
    ''' sent again.
    ''' </summary>
    Private Sub btnRun_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRun.Click
        ' Later steps add blank lines before their headings only when txtResults already has text,
        ' so clearing it first means the first heading starts at the top.
        txtResults.Text = ""
        ' The cursor is saved here and restored in the Finally block, even if a check throws.
        Dim oldCursor As Cursor = Me.Cursor
        Me.Cursor = Cursors.WaitCursor
        Try
            If chkFtpConnectivity.Checked Then TestFtp()
            ' The resend check works on the list that PendingRequests returns. That list is
            ' therefore gathered and printed whenever either box is ticked.
            If chkViewPendingRequests.Checked OrElse chkResendPendingRequests.Checked Then
                Dim pending As List(Of Request) = PendingRequests()
                If chkResendPendingRequests.Checked Then Resend(pending)
            End If
            ' The third argument is 2 when earlier output exists and 0 otherwise, the same rule
            ' the section headings use.
            Common.AppendSummaryText(txtResults, "Diagnostics complete.", If(txtResults.Text.Length > 0, 2, 0))
        Finally
            Me.Cursor = oldCursor
        End Try
    End Sub

    Private Sub TestFtp()
        Dim ftp As FtpHandler = Nothing
        ' The canceled and invalid-credentials cases are caught before the general Exception,
        ' which would otherwise catch them first. Because any exception skips the remaining steps,
        ' a transfer is tried only after the connection test passes.
        Try
            ftp = New FtpHandler(_sc)
            ' An empty directory is shown as "(default)".
            Common.AppendSummaryText(txtResults, "FTP host: " & ftp.Host & ", directory: " & If(ftp.Directory.Length > 0, ftp.Directory, "(default)"), If(txtResults.Text.Length > 0, 1, 0))
            ftp.TestConnection()
            Common.AppendSummaryText(txtResults, "FTP connection: OK")
            ftp.TestTransfer()
            Common.AppendSummaryText(txtResults, "FTP transfer: OK")
        Catch ex As Common.ProcessCanceledException
            Common.AppendSummaryText(txtResults, "FTP test: canceled")
        Catch ex As Common.InvalidCredentialsException
            Common.AppendSummaryText(txtResults, "FTP test: invalid user name or password")
        Catch ex As Exception
            Common.AppendSummaryText(txtResults, "FTP test failed: " & ex.Message)
        Finally
            ' ftp is still Nothing if the constructor threw, so nothing is released then.
            If ftp IsNot Nothing Then ftp.ReleaseUnmanagedResources()
        End Try
    End Sub

    ''' <summary>Lists each service's pending request (name, file, date, status).</summary>
    Private Function PendingRequests() As List(Of Request)
        Dim pending As New List(Of Request)
        Common.AppendSummaryText(txtResults, "Pending requests:", If(txtResults.Text.Length > 0, 2, 0))
        For Each service As Service In _services
            ' A service with no request is skipped without output. Any other error is printed
            ' under the service name, and the loop continues.
            Try
                Dim req As Request = service.CurrentRequest
                If req.Status = Request.ResponseStatus.Pending Then
                    pending.Add(req)
                    Common.AppendSummaryText(txtResults, service.Name & ": " & req.FileName & ", " & req.CreatedOn.ToString() & ", " & Common.TranslateStatus(req.Status))
                End If
            Catch ex As Common.NoRequestsPendingException
            Catch ex As Exception
                Common.AppendSummaryText(txtResults, service.Name & ": " & ex.Message)
            End Try
        Next
        ' "(none)" marks an empty result so the section is not blank.
        If pending.Count = 0 Then Common.AppendSummaryText(txtResults, "(none)")
        Return pending
    End Function

    Private Sub Resend(ByVal pending As List(Of Request))
        For Each req As Request In pending
            ' Each resend has its own Try, so one failure or cancel does not stop the rest.
            Try
                req.Upload(True)
                Common.AppendSummaryText(txtResults, req.Service.Name & ": resent " & req.FileName)
            Catch ex As Common.ProcessCanceledException
                Common.AppendSummaryText(txtResults, req.Service.Name & ": resend canceled")
            Catch ex As Exception
                Common.AppendSummaryText(txtResults, req.Service.Name & ": resend failed: " & ex.Message)
            End Try
        Next
    End Sub

End Class
