Imports System.IO

''' <summary>The console's utilities: FTP credentials and diagnostics.</summary>
<Collection("DES")>
Public Class UtilityTests

    Private ReadOnly _f As DesFixture

    Public Sub New(ByVal fixture As DesFixture)
        _f = fixture
    End Sub

    ''' <summary>
    ''' Fills the user and password boxes and clicks OK through Driver.Click, which calls the
    ''' control's OnClick the way a user's click would.
    ''' </summary>
    Private Shared Function Credentials(ByVal user As String, ByVal password As String) As Action(Of Form)
        Return Sub(form)
                   Driver.Field(Of TextBox)(form, "txtUser").Text = user
                   Driver.Field(Of TextBox)(form, "txtPwd").Text = password
                   Driver.Click(form, "lblOK")
               End Sub
    End Function

    ''' <summary>
    ''' The FTP connectivity box is always checked, and the two flags set the other options. The
    ''' results box is read straight after the click, so the run must finish inside that click.
    ''' Closing the form lets the console carry on.
    ''' </summary>
    Private Shared Function RunDiagnostics(ByVal results As List(Of String), ByVal viewPending As Boolean, ByVal resend As Boolean) As Action(Of Form)
        Return Sub(form)
                   Driver.Field(Of CheckBox)(form, "chkFtpConnectivity").Checked = True
                   Driver.Field(Of CheckBox)(form, "chkViewPendingRequests").Checked = viewPending
                   Driver.Field(Of CheckBox)(form, "chkResendPendingRequests").Checked = resend
                   Driver.Click(form, "btnRun")
                   results.Add(Driver.Field(Of TextBox)(form, "txtResults").Text)
                   form.Close()
               End Sub
    End Function

    <Fact>
    Public Sub FtpCredentialsAreSavedAndDiagnosticsConnectAndTransfer()
        Dim results As New List(Of String)
        Dim d As New Driver()
        d.Answer("FtpCredentialsForm", Credentials(DesFixture.SftpUser, _f.SftpPassword))
        d.Answer("DiagnosticsForm", RunDiagnostics(results, False, False))
        ' Deleting the marker first means the check below only passes if this run wrote it.
        File.Delete(Path.Combine(_f.SftpDirectory, "PING.sem"))
        d.Run(Sub()
                  Using c As New HostedConsole(_f)
                      ' Credentials are saved before diagnostics run, so the diagnostics connect
                      ' with them.
                      c.Click("FtpCredsLinkDivId")
                      c.Click("DiagnosticsLinkDivId")
                  End Using
              End Sub)
        ' One entry means exactly one diagnostics window was answered.
        Assert.Equal(1, results.Count)
        Assert.Contains("FTP connection: OK", results(0))
        Assert.Contains("FTP transfer: OK", results(0))
        Assert.Equal("PING", File.ReadAllText(Path.Combine(_f.SftpDirectory, "PING.sem")))
    End Sub

    <Fact>
    Public Sub WrongFtpCredentialsAreReportedAsInvalid()
        Dim results As New List(Of String)
        Dim d As New Driver()
        ' Both answers for this kind are queued in order: the first window gets the wrong password
        ' and the second gets Cancel.
        d.Answer("FtpCredentialsForm", Credentials(DesFixture.SftpUser, "not-the-password"))
        ' asked again after the refused login: the user gives up
        d.Answer("FtpCredentialsForm", Sub(form) Driver.Click(form, "lblCancel"))
        d.Answer("DiagnosticsForm", RunDiagnostics(results, False, False))
        d.Run(Sub()
                  Using c As New HostedConsole(_f)
                      c.Click("FtpCredsLinkDivId")
                      c.Click("DiagnosticsLinkDivId")
                  End Using
              End Sub)
        ' No message box is expected, so Seen holds only form kinds. The second credentials window
        ' shows up after the diagnostics window, when diagnostics ask again.
        Assert.Equal({"FtpCredentialsForm", "DiagnosticsForm", "FtpCredentialsForm"}, d.Seen)
        Assert.Contains("FTP test: invalid user name or password", results(0))
        Assert.DoesNotContain("FTP connection: OK", results(0))
    End Sub

    <Fact>
    Public Sub DiagnosticsListAndResendThePendingRequests()
        ' Seed deletes every row of service 12, then inserts a single row with status 1 and
        ' returns its new id.
        Dim id As Integer = Seed(_f, 12, "PF_900_Org_Contact_1209100000_u_REQ.txt", 1)
        Dim results As New List(Of String)
        Dim d As New Driver()
        d.Answer("FtpCredentialsForm", Credentials(DesFixture.SftpUser, _f.SftpPassword))
        d.Answer("DiagnosticsForm", RunDiagnostics(results, True, True))
        d.Run(Sub()
                  ' the request file as the submission stored it
                  Dim sc = _f.OpenSession()
                  Dim zipPath As String = MakeZip(sc, ResponseFile("PF_900_Org_Contact_1209100000_u_REQ.txt", "12,Hernandez,555-0100"))
                  sc.CloseDown()
                  ' The zip bytes go into the request row, where a resend can read them.
                  _f.Scalar("update dbo.DES_REQUESTS set REQUEST_FILE = @p1 where REQUEST_ID = @p0", id, File.ReadAllBytes(zipPath))
                  File.Delete(zipPath)
                  Using c As New HostedConsole(_f)
                      c.Click("FtpCredsLinkDivId")
                      c.Click("DiagnosticsLinkDivId")
                  End Using
              End Sub)
        Assert.Contains("PhoneFinder: PF_900_Org_Contact_1209100000_u_REQ.txt", results(0))
        Assert.Contains("PhoneFinder: resent PF_900_Org_Contact_1209100000_u_REQ.txt", results(0))
        ' The uploaded name is the request name with .zip, the same rule MakeZip uses. The results
        ' text is passed as the failure message.
        Assert.True(File.Exists(Path.Combine(_f.SftpDirectory, "PF_900_Org_Contact_1209100000_u_REQ.zip")), results(0))
        ' The .sem marker holding UPLOADED confirms the resend finished its upload.
        Assert.Equal("UPLOADED", File.ReadAllText(Path.Combine(_f.SftpDirectory, "PF_900_Org_Contact_1209100000_u_REQ.sem")))
    End Sub

End Class
