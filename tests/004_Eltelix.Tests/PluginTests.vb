Imports Eltelix.WebServices.Adapter.RE
Imports Eltelix.WebServices.WSE.RE
Imports Eltelix.WebServices.WSE.RE.Setup

''' <summary>
''' The plug-in started as the RE7 host starts it (ServiceExtension.Invoke with the session), its
''' dialogs driven as a user drives them.
''' </summary>
<Collection("RE7 plug-in")>
Public Class PluginTests
    ''' <summary>
    ''' The shared fixture; changes made through it outlive this test.
    ''' </summary>
    Private ReadOnly _db As PluginFixture

    Public Sub New(ByVal db As PluginFixture)
        _db = db
    End Sub

    ''' <summary>
    ''' Builds the pairs that PluginFixture.SetKeys takes.
    ''' </summary>
    Private Shared Function Key(ByVal app As Application, ByVal value As String) As KeyValuePair(Of Application, String)
        Return New KeyValuePair(Of Application, String)(app, value)
    End Function

    ''' <summary>Starts the plug-in on the database; the dialogs run the steps.</summary>
    Private Function Invoke(ByVal dialogs As Dialogs) As Boolean
        ' Set inside the lambda; the plug-in's modal dialogs are answered by the Dialogs timer
        ' while Run waits on Invoke.
        Dim result As Boolean
        Dim sc = _db.Session()
        Try
            ' Run returns only when Invoke has returned, then throws if a step failed and asserts
            ' that every queued step ran.
            dialogs.Run(Sub() result = New ServiceExtension().Invoke(0, sc))
        Finally
            ' The session is closed even when Run throws.
            sc.CloseDown()
        End Try
        Return result
    End Function

    ''' <summary>The feature rows of the main dialog, in order: Mobile, LO, Events, RP.</summary>
    Private Shared Function Features(ByVal f As Form) As List(Of FeatureControl)
        ' Dialogs.All walks the controls depth-first in container order, so indexes 0 to 3 are the
        ' rows in the order the summary lists.
        Return Dialogs.All(f).OfType(Of FeatureControl)().ToList()
    End Function

    ''' <summary>Opens the feature dialog of this row of the main dialog.</summary>
    Private Shared Sub OpenFeature(ByVal f As Form, ByVal row As Integer)
        ' The link is found by name inside the row control, and its LinkClicked handler is raised
        ' as a user click would.
        Dialogs.ClickLink(Features(f)(row), "lnkName")
    End Sub

    Private Shared Sub CancelWizard(ByVal d As Dialogs)
        ' Cancelling the wizard brings up a confirmation message box, so the "Yes" answer is
        ' queued right after the wizard step through the returned Dialogs.
        d.On(Of SetupForm)(Sub(w) Dialogs.Click(w, "Cancel")).Answer("Yes")
    End Sub

    <Fact>
    Public Sub W4_1_TheDialogShowsEachFeatureByItsKeyAndOpensTheFeature()
        ' Only Mobile (row 0) and RP (row 3) get keys, so those two rows should read Active.
        _db.SetKeys(Key(Application.REMobile, "KEY-MOBILE-41"), Key(Application.RERP, "KEY-RP-41"))
        Dim statuses As List(Of String) = Nothing
        Dim shownKey As String = Nothing, activateShown As Boolean = True
        Dim d As New Dialogs
        ' Steps run in queue order; the second MainForm step matches only once the feature dialog
        ' is closed and the main dialog is the top window again.
        d.On(Of MainForm)(Sub(f)
                              statuses = Features(f).Select(Function(c) Dialogs.Find(c, "lblStatus").Text).ToList()
                              OpenFeature(f, 0)
                          End Sub)
        d.On(Of FeatureForm)(Sub(f)
                                 shownKey = Dialogs.Find(f, "lblKey").Text
                                 activateShown = Dialogs.Find(f, "lnkActivate").Visible
                                 Dialogs.Click(f, "OK")
                             End Sub)
        d.On(Of MainForm)(Sub(f) Dialogs.Click(f, "OK"))

        Assert.True(Invoke(d))
        Assert.Equal({"Active", "Inactive", "Inactive", "Active"}, statuses)
        Assert.Equal("KEY-MOBILE-41", shownKey)
        ' The Activate link is hidden for a feature that already has a key.
        Assert.False(activateShown)
    End Sub

    <Fact>
    Public Sub W4_1_TheSampleDatabaseIsRefused()
        ' The serial the plug-in refuses; the Finally puts the customer serial back for the tests
        ' that follow.
        _db.Scalar("update dbo.GENERAL_INFORMATION set SERIAL_NUMBER = 'WRE11111'")
        Try
            Dim d As New Dialogs
            ' The refusal message box is the only step, since no main dialog follows it.
            d.Answer("OK")
            ' Invoke returns False when the plug-in refuses the database.
            Assert.False(Invoke(d))
            Assert.Equal({"The web services cannot be used with the sample database."}, d.Messages)
        Finally
            _db.Scalar("update dbo.GENERAL_INFORMATION set SERIAL_NUMBER = @p0", PluginFixture.CustomerSerial)
        End Try
    End Sub

    <Fact>
    Public Sub W4_2_ActivationIsRefusedByTheProvisioningServiceAndNoKeyIsKept()
        ' No arguments: every key is cleared first.
        _db.SetKeys()
        Dim d As New Dialogs
        ' Row 1 is the LO feature.
        d.On(Of MainForm)(Sub(f) OpenFeature(f, 1))
        d.On(Of FeatureForm)(Sub(f) Dialogs.ClickLink(f, "lnkActivate"))
        d.On(Of SetupForm)(Sub(w)
                               ' Site ID and email are filled in and Finish pressed; the
                               ' provisioning service named in the registry refuses them.
                               Dialogs.Find(w, "txtSiteID").Text = "1041"
                               Dialogs.Find(w, "txtEmail").Text = "admin@example.org"
                               Dialogs.Click(w, "Finish")
                           End Sub)
        ' Answers the refusal; the wizard stays open afterwards and is cancelled by the next step.
        d.Answer("OK")
        CancelWizard(d)
        d.On(Of FeatureForm)(Sub(f) Dialogs.Click(f, "OK"))
        d.On(Of MainForm)(Sub(f) Dialogs.Click(f, "OK"))

        ' Its result is not checked; the message and the stored keys are.
        Invoke(d)
        Assert.Contains("The Site ID and email address could not be validated. Check them and try again.", d.Messages)
        ' After the refusal no application has a key.
        Assert.True(_db.Keys().Values.All(Function(k) String.IsNullOrEmpty(k)))
    End Sub

    <Fact>
    Public Sub W4_2_InstallCopiesTheServiceAndRollsBackWhereMonoCannotRegisterIt()
        _db.SetKeys()
        ' Windows with .NET 4 installed: the install wizard checks for it first.
        Microsoft.Win32.Registry.SetValue("HKEY_LOCAL_MACHINE\SOFTWARE\Microsoft\NET Framework Setup\NDP\v4\Full", "Install", 1)
        ' A new empty folder per run, used as the install target.
        Dim baseDir As String = IO.Path.Combine(IO.Path.GetTempPath(), "re-install-" & Guid.NewGuid().ToString("N"))
        IO.Directory.CreateDirectory(baseDir)
        Dim summary As String = Nothing
        Dim d As New Dialogs
        d.On(Of MainForm)(Sub(f) OpenFeature(f, 0))
        d.On(Of FeatureForm)(Sub(f) Dialogs.ClickLink(f, "lnkInstall"))
        d.On(Of SetupForm)(Sub(w)
                               Dialogs.Find(w, "txtPath").Text = baseDir
                               ' Next leads to the summary page that the following step reads.
                               Dialogs.Click(w, "Next")
                           End Sub)
        d.On(Of SetupForm)(Sub(w)
                               summary = Dialogs.Find(w, "lblPathValue").Text
                               Dialogs.Click(w, "Install")
                           End Sub)
        d.Answer("OK")
        CancelWizard(d)
        d.On(Of FeatureForm)(Sub(f) Dialogs.Click(f, "OK"))
        d.On(Of MainForm)(Sub(f) Dialogs.Click(f, "OK"))

        Invoke(d)
        ' The summary shows a "Web Services" folder under the chosen base folder.
        Assert.Equal(IO.Path.Combine(baseDir, "Web Services"), summary)
        ' The service files were copied, then the registration (the service control manager,
        ' which Mono lacks) failed and the copy was rolled back.
        Assert.Contains(d.Messages, Function(m) m.Contains("advapi32"))
        ' The rollback removed the copied subfolder too, leaving the base folder empty.
        Assert.Empty(IO.Directory.GetFileSystemEntries(baseDir))
        Assert.True(_db.Keys().Values.All(Function(k) String.IsNullOrEmpty(k)))
    End Sub

    <Fact>
    Public Sub W4_2_EventsActivateOnlyWithTheREEventsModule()
        _db.SetKeys()
        ' The product ID comes from the enum, so the same value is deleted, inserted and deleted
        ' again below.
        Dim product As Integer = CInt(Eltelix.PIA.RE7.BBInterfaces.EBBProductTypes.bbPRODUCT_RE_EVENT)
        ' Without this product row, the first Activate click is refused with a message instead of
        ' opening the wizard.
        _db.Scalar("delete from dbo.PRODUCTS where PRODUCTID = @p0", product)
        Dim wizardOpened As Boolean
        Dim d As New Dialogs
        d.On(Of MainForm)(Sub(f) OpenFeature(f, 2))
        d.On(Of FeatureForm)(Sub(f) Dialogs.ClickLink(f, "lnkActivate"))
        ' Answers the refusal message; the feature dialog is the top window again after it.
        d.Answer("OK")
        d.On(Of FeatureForm)(Sub(f)
                                 ' The product is inserted inside the step, so the second Activate
                                 ' click passes the module check and opens the wizard.
                                 _db.Scalar("insert into dbo.PRODUCTS (PRODUCTID) values (@p0)", product)
                                 Dialogs.ClickLink(f, "lnkActivate")
                             End Sub)
        d.On(Of SetupForm)(Sub(w)
                               wizardOpened = True
                               Dialogs.Click(w, "Cancel")
                           End Sub).Answer("Yes")
        d.On(Of FeatureForm)(Sub(f) Dialogs.Click(f, "OK"))
        d.On(Of MainForm)(Sub(f) Dialogs.Click(f, "OK"))

        Try
            Invoke(d)
        Finally
            ' Runs even when Invoke throws, leaving no row for the product whatever the run did.
            _db.Scalar("delete from dbo.PRODUCTS where PRODUCTID = @p0", product)
        End Try
        ' Messages(0) is the refusal from the first click; later messages are not checked.
        Assert.Equal("You must have the RE:Events module in order to activate ""Mobile Event Management"".", d.Messages(0))
        Assert.True(wizardOpened)
    End Sub

    <Fact>
    Public Sub W4_2_TheKeyGoesIntoTheMailAndMonoHasNoMailHandler()
        ' Only RP, row 3, has a key to mail.
        _db.SetKeys(Key(Application.RERP, "KEY-RP-41"))
        Dim lines As String() = Nothing
        Dim d As New Dialogs
        d.On(Of MainForm)(Sub(f) OpenFeature(f, 3))
        d.On(Of FeatureForm)(Sub(f)
                                 ' EmailLines is read while the feature dialog is open, before the
                                 ' mail link is clicked.
                                 lines = Eltelix.WebServices.WSE.RE.Features.Feature.Get(Application.RERP).EmailLines
                                 Dialogs.ClickLink(f, "lnkEmailKey")
                             End Sub)
        ' Answers the message the plug-in shows when no mail client starts.
        d.Answer("OK")
        d.On(Of FeatureForm)(Sub(f) Dialogs.Click(f, "OK"))
        d.On(Of MainForm)(Sub(f) Dialogs.Click(f, "OK"))

        Invoke(d)
        Assert.Contains("3. Enter your RE7 database key: KEY-RP-41", lines)
        ' Mono starts no handler for a mailto: address; the plug-in says so and offers the copy link.
        Assert.Equal({"Unable to launch email client. Please copy the key using the link provided and manually distribute it to your users."}, d.Messages)
    End Sub

    <Fact>
    Public Sub W4_2_AnActivatedFeatureGetsItsQueryCategoryOnce()
        ' Categories start empty, so the counts below come only from these calls.
        _db.Scalar("delete from dbo.QUERYCATEGORIES")
        Dim d As New Dialogs
        d.On(Of MainForm)(Sub(f)
                              ' Mobile is listed twice, so its second call must not add another
                              ' row.
                              For Each app In {Application.REMobile, Application.REMobile, Application.RELO, Application.RERP, Application.REEvents}
                                  Eltelix.WebServices.WSE.RE.Features.Feature.Get(app).OnAfterActivate()
                              Next
                              ' The calls run while the plug-in has its main dialog open, then OK
                              ' closes it.
                              Dialogs.Click(f, "OK")
                          End Sub)

        Invoke(d)
        Assert.Equal(1, CInt(_db.Scalar("select count(*) from dbo.QUERYCATEGORIES where NAME = 'Mobile'")))
        Assert.Equal(1, CInt(_db.Scalar("select count(*) from dbo.QUERYCATEGORIES where NAME = 'Luminate'")))
        ' A total of 2 means the repeated Mobile call and the RP and Events calls add no rows
        ' beyond the two counted above.
        Assert.Equal(2, CInt(_db.Scalar("select count(*) from dbo.QUERYCATEGORIES")))
    End Sub

    <Fact>
    Public Sub W4_2_UninstallAndDeactivateClearsEveryKeyBeforeTheWindowsSteps()
        ' Two keys are set, so the deactivation has something to clear.
        _db.SetKeys(Key(Application.REMobile, "KEY-MOBILE-41"), Key(Application.RELO, "KEY-LO-41"))
        ' The state an install leaves: the service registered with its executable.
        Dim exe As String = IO.Path.Combine(IO.Path.GetTempPath(), "svc-" & Guid.NewGuid().ToString("N"), "Eltelix.WebServices.ServiceHost.exe")
        IO.Directory.CreateDirectory(IO.Path.GetDirectoryName(exe))
        ' An empty file is enough; the test only checks afterwards that it still exists.
        IO.File.WriteAllText(exe, "")
        Const serviceKey As String = "HKEY_LOCAL_MACHINE\SYSTEM\CurrentControlSet\Services\Eltelix Web Services"
        ' Locks on the same object as the fixture's registry write.
        SyncLock GetType(Microsoft.Win32.Registry)
            Microsoft.Win32.Registry.SetValue(serviceKey, "ImagePath", exe)
        End SyncLock
        Dim shown As New List(Of String)
        Dim d As New Dialogs
        d.On(Of MainForm)(Sub(f) OpenFeature(f, 0))
        d.On(Of FeatureForm)(Sub(f) Dialogs.ClickLink(f, "lnkUninstall"))
        d.On(Of SetupForm)(Sub(w)
                               ' Ticking this box makes the uninstall also deactivate the
                               ' features, clearing their keys.
                               DirectCast(Dialogs.Find(w, "chkDeactivate"), CheckBox).Checked = True
                               Dialogs.Click(w, "Uninstall")
                           End Sub)
        ' Answers the message of the failed Windows step.
        d.Answer("OK")
        CancelWizard(d)
        d.On(Of FeatureForm)(Sub(f)
                                 ' Status and key are joined with "|", so an empty key reads
                                 ' "Inactive|".
                                 shown.Add(Dialogs.Find(f, "lblStatus").Text & "|" & Dialogs.Find(f, "lblKey").Text)
                                 Dialogs.Click(f, "OK")
                             End Sub)
        d.On(Of MainForm)(Sub(f)
                              shown.AddRange(Features(f).Select(Function(c) Dialogs.Find(c, "lblStatus").Text))
                              Dialogs.Click(f, "OK")
                          End Sub)

        Try
            Invoke(d)
        Finally
            SyncLock GetType(Microsoft.Win32.Registry)
                ' False: no error if the key is already gone; runs even when Invoke throws.
                Microsoft.Win32.Registry.LocalMachine.DeleteSubKeyTree("SYSTEM\CurrentControlSet\Services\Eltelix Web Services", False)
            End SyncLock
        End Try
        ' Every key is empty even though the Windows step failed.
        Assert.True(_db.Keys().Values.All(Function(k) String.IsNullOrEmpty(k)))
        ' Both dialogs show what the stream holds after the deactivation.
        Assert.Equal({"Inactive|", "Inactive", "Inactive", "Inactive", "Inactive"}, shown)
        ' Mono has no service control manager: the wizard stops at the Windows step and says so.
        Assert.Contains(d.Messages, Function(m) m.Contains("advapi32"))
        ' The executable is still there because the wizard stopped at the Windows step.
        Assert.True(IO.File.Exists(exe))
    End Sub

End Class
