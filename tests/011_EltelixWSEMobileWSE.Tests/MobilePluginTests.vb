Imports System.Reflection
Imports Eltelix.GALTENEX.MobileGALTENEX

''' <summary>
''' The mobile plug-in started as the RE7 host starts it (ServiceExtension.Invoke with the session),
''' its dialogs driven as a user drives them.
''' </summary>
<Collection("RE7 mobile plug-in")>
Public Class MobilePluginTests
    ''' <summary>
    ''' Most tests write this key into the bag and expect it back on the main form, in the clipboard
    ''' and in the bag after a refused deactivation.
    ''' </summary>
    Private Const Key As String = "5E2C7A90-42B1-4D6E-8F13-0A9B7C6D5E42"
    ''' <summary>
    ''' The fixture's database is shared, so each test writes the bag itself before it invokes the
    ''' plug-in.
    ''' </summary>
    Private ReadOnly _db As MobileFixture

    Public Sub New(ByVal db As MobileFixture)
        _db = db
    End Sub

    ''' <summary>The main form once its Load has shown the service status; Load's progress dialog lets a step run before that.</summary>
    Private Shared Function IsMain(ByVal f As Form) As Boolean
        ' A non-empty status label is required, so a handler does not fire on the main form before
        ' Load has filled it.
        Return f.GetType().Name = "MainForm" AndAlso Text(f, "lblServerStatusValue") <> ""
    End Function

    Private Shared Function Text(ByVal f As Form, ByVal name As String) As String
        Return Dialogs.Find(f, name).Text
    End Function

    ''' <summary>The OK label closes the dialog (its Click handler).</summary>
    Private Shared Sub ClickOK(ByVal f As Form)
        ' A Label has no public way to click it, so Control's protected OnClick is invoked through
        ' reflection, which raises Click as a user's click does.
        GetType(Control).GetMethod("OnClick", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(Dialogs.Find(f, "lblOK"), {EventArgs.Empty})
    End Sub

    ''' <summary>
    ''' Runs the plug-in's Invoke(0, session) inside dialogs.Run so the registered handlers answer
    ''' the forms it shows; the session is closed even if Invoke throws.
    ''' </summary>
    Private Function Invoke(ByVal dialogs As Dialogs) As Boolean
        Dim result As Boolean
        Dim sc = _db.Session()
        Try
            dialogs.Run(Sub() result = New Eltelix.WSE.MobileWSE.ServiceExtension().Invoke(0, sc))
        Finally
            sc.CloseDown()
        End Try
        Return result
    End Function

    <Fact>
    Public Sub W11_1_TheDialogFindsTheRunningMobileServiceAndTestsTheConnection()
        ' Only this test needs the live service, and starting it can wait up to 5 minutes for the
        ' port plus 120 seconds for startup.
        _db.StartMobileService()
        _db.SetBag(Key, MobileFixture.ServiceUrl)
        Dim server As String = Nothing, database As String = Nothing, shownKey As String = Nothing
        Dim d As New Dialogs
        d.On(AddressOf IsMain, Sub(f)
                                   server = Text(f, "lblServerStatusValue")
                                   database = Text(f, "lblDatabaseStatusValue")
                                   shownKey = Text(f, "lblKeyValue")
                                   Dialogs.ClickLink(f, "lnkTestConnection")
                               End Sub)
        ' Handlers are used in order: the main form is read and the connection is tested, "OK"
        ' dismisses the result message, and the main form shown again is closed through its OK
        ' label.
        d.Answer("OK")
        d.On(AddressOf IsMain, AddressOf ClickOK)

        Assert.True(Invoke(d))
        Assert.Equal({"The connection to the mobile web service succeeded."}, d.Messages)
        Assert.Equal("Active", database)
        Assert.Equal(Key, shownKey)
        ' The opening check registers the database number with provisioning first; the refusal
        ' skips its ping, so the service shows as not installed until the test above.
        Assert.Equal("Not installed", server)
    End Sub

    <Fact>
    Public Sub W11_1_AServiceThatDoesNotAnswerShowsNotInstalledAndTheTestFails()
        ' No service is expected to answer on localhost port 1, so both the opening check and the
        ' connection test fail.
        _db.SetBag(Key, "http://localhost:1/EltelixMobileService")
        Dim server As String = Nothing
        Dim d As New Dialogs
        d.On(AddressOf IsMain, Sub(f)
                                   server = Text(f, "lblServerStatusValue")
                                   Dialogs.ClickLink(f, "lnkTestConnection")
                               End Sub)
        d.Answer("OK")
        d.On(AddressOf IsMain, AddressOf ClickOK)

        Invoke(d)
        Assert.Equal("Not installed", server)
        Assert.Single(d.Messages)
        Assert.StartsWith("The mobile web service could not be reached.", d.Messages(0))
    End Sub

    <Fact>
    Public Sub W11_1_DeactivationIsRefusedByProvisioningAndTheKeyStays()
        _db.SetBag(Key, "http://localhost:1/EltelixMobileService")
        Dim d As New Dialogs
        d.On(AddressOf IsMain, Sub(f) Dialogs.ClickLink(f, "lnkDeactivate"))
        ' "Yes" confirms deactivation and "OK" dismisses the refusal, so two messages are
        ' recorded, and the refusal is the second one.
        d.Answer("Yes")
        d.Answer("OK")
        d.On(AddressOf IsMain, AddressOf ClickOK)

        Invoke(d)
        Assert.Equal(2, d.Messages.Count)
        Assert.Contains("Access refused", d.Messages(1))
        Assert.Contains("<Key>" & Key & "</Key>", _db.Bag())
    End Sub

    <Fact>
    Public Sub W11_1_TheKeyIsCopiedAndMailed()
        _db.SetBag(Key, "http://localhost:1/EltelixMobileService")
        Dim copied As String = Nothing
        Dim d As New Dialogs
        d.On(AddressOf IsMain, Sub(f)
                                   Dialogs.ClickLink(f, "lnkCopyKey")
                                   ' The clipboard is read straight after the copy link and before
                                   ' the email link runs.
                                   copied = Clipboard.GetText()
                                   Dialogs.ClickLink(f, "lnkEmailKey")
                               End Sub)
        d.Answer("OK")
        d.On(AddressOf IsMain, AddressOf ClickOK)

        Invoke(d)
        Assert.Equal(Key, copied)
        ' Mono starts no handler for a mailto: address; the plug-in says so and offers the copy link.
        Assert.Equal({"Unable to launch email client. Please copy the key using the link provided and manually distribute it to your users."}, d.Messages)
    End Sub

    <Fact>
    Public Sub W11_1_InstallStopsAtTheRefusedCustomerCheck()
        ' An empty key makes the plug-in treat itself as not installed, which brings the install
        ' link into play.
        _db.SetBag("", "")
        ' Windows with .NET 4 installed: the install wizard checks for it first.
        Microsoft.Win32.Registry.SetValue("HKEY_LOCAL_MACHINE\SOFTWARE\Microsoft\NET Framework Setup\NDP\v4\Full", "Install", 1)
        ' The directory name is unique and is asserted absent at the end, which shows that
        ' cancelling after the refused check created nothing there.
        Dim installDir As String = IO.Path.Combine(IO.Path.GetTempPath(), "mobile-install-" & Guid.NewGuid().ToString("N"))
        Dim d As New Dialogs
        d.On(AddressOf IsMain, Sub(f) Dialogs.ClickLink(f, "lnkInstall"))
        ' Each On(Of InstallForm) handles the next showing of the wizard: the first sets the path,
        ' the second the site ID and email, and the last cancels and confirms with "Yes".
        d.On(Of InstallForm)(Sub(w)
                                 Dialogs.Find(w, "txtPath").Text = installDir
                                 Dialogs.Click(w, "Next")
                             End Sub)
        d.On(Of InstallForm)(Sub(w)
                                 Dialogs.Find(w, "txtSiteID").Text = "1042"
                                 Dialogs.Find(w, "txtEmail").Text = "admin@example.org"
                                 Dialogs.Click(w, "Next")
                             End Sub)
        d.Answer("OK")
        d.On(Of InstallForm)(Sub(w) Dialogs.Click(w, "Cancel")).Answer("Yes")
        d.On(AddressOf IsMain, AddressOf ClickOK)

        Invoke(d)
        Assert.Contains("The Site ID and email address could not be validated. Check them and try again.", d.Messages)
        Assert.Contains("<Key></Key>", _db.Bag())
        Assert.False(IO.Directory.Exists(installDir))
    End Sub

    <Fact>
    Public Sub W11_1_TheSampleDatabaseIsRefused()
        ' A sample serial makes Invoke return False with a single message; Finally restores the
        ' customer serial for the other tests.
        _db.Scalar("update dbo.GENERAL_INFORMATION set SERIAL_NUMBER = 'WRE11111'")
        Try
            Dim d As New Dialogs
            d.Answer("OK")
            Assert.False(Invoke(d))
            Assert.Equal({"The mobile web service cannot be used with the sample database."}, d.Messages)
        Finally
            _db.Scalar("update dbo.GENERAL_INFORMATION set SERIAL_NUMBER = @p0", MobileFixture.CustomerSerial)
        End Try
    End Sub

End Class
