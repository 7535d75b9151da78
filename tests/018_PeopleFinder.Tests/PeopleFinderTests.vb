Imports Eltelix.PIA.RE7.ConstitData

''' <summary>
''' W18-1 through the plug-in's start as the RE7 host calls it (CService.Invoke with the open record,
''' InvokeConfiguration, InvokeUsageStatistics) and the forms' own controls.
''' </summary>
<Collection("Finder")>
Public Class PeopleFinderTests
    ''' <summary>
    ''' The shared fixture opens sessions, seeds constituents, sets what the search service holds
    ''' and the user's stored login, and runs SQL; sharing the "Finder" collection keeps xUnit from
    ''' running these tests in parallel with each other.
    ''' </summary>
    Private ReadOnly _f As FinderFixture

    ''' <summary>
    ''' xUnit passes the one collection fixture to every test instance through this constructor.
    ''' </summary>
    Public Sub New(ByVal fixture As FinderFixture)
        _f = fixture
    End Sub

    ''' <summary>
    ''' Puts an account element and the people elements under one root, the document ServiceHolds
    ''' takes as the service's whole content.
    ''' </summary>
    Private Function Data(ByVal account As String, ByVal people As String) As String
        Return "<data>" & account & people & "</data>"
    End Function

    ''' <summary>
    ''' An account holding ten searches; the usage test expects 10 searches and 9 available after it
    ''' makes one search with this account.
    ''' </summary>
    Private Const PaidAccount As String = "<account name='acme' password='pw1' serial='WRE11111' validFrom='2026-01-01' validTo='2099-12-31' searches='10'/>"

    ''' <summary>Two people of the constituent's last name, one at the record's address.</summary>
    Private Function People(ByVal last As String) As String
        ' The first person matches the record on first name, last name and first address; the
        ' second matches only the last name; the third has another last name. The first address's
        ' open-ended dated value and the second's closed range are what the import test reads back
        ' as DATE_FROM and DATE_TO.
        Return "<person first='Ann' middle='M' last='" & last & "' ssn='' dob=''>" &
               "<address street='12 Elm Street' city='Columbia' state='SC' zip='29201' dated='06/2001-'/>" &
               "<address street='400 King Street' city='Charleston' state='SC' zip='29401' dated='01/01/1995-05/31/2001'/></person>" &
               "<person first='Bob' last='" & last & "'><address street='9 Palm Drive' city='Savannah' state='GA' zip='31401'/></person>" &
               "<person first='Ann' last='Other'><address street='1 Bay Road' city='Columbia' state='SC' zip='29201'/></person>"
    End Function

    ''' <summary>
    ''' Plays the host's side of a menu call on the driver's UI thread: opens a session, loads the
    ''' constituent record, invokes the plug-in with the host window's handle, then closes the
    ''' extension and the session.
    ''' </summary>
    Private Function Invoke(ByVal driver As FormDriver, ByVal recordId As Integer) As Boolean
        Return driver.Run(Function(hwnd)
                              Dim sc = _f.OpenSession()
                              Dim rec As New CRecord()
                              rec.Init(sc)
                              rec.Load(recordId)
                              Dim ext As New PeopleFinder.CService()
                              ' MenuTag(1) supplies the tag the host passes with the menu item;
                              ' Invoke runs the plug-in's modal forms, and the driver's timer
                              ' answers them while this call is blocked.
                              Dim result As Boolean = ext.Invoke(hwnd, sc, rec, ext.MenuTag(1))
                              ext.CloseDown()
                              sc.CloseDown()
                              Return result
                          End Function)
    End Function

    <Fact>
    Public Sub Search_then_import_adds_overwrites_keeps_the_old_address_dated_and_scored()
        ' The constituent's own address equals the first person's first address, so it is the
        ' record's Home address, whose link ID is read next and must be unchanged after the
        ' overwrite.
        Dim id As Integer = _f.AddConstituent("Ann", "Whitfield", "12 Elm Street", "Columbia", "SC", "29201")
        _f.ServiceHolds(Data(PaidAccount, People("Whitfield")))
        _f.UserAccount("acme", "pw1")
        Dim homeId As Integer = CInt(_f.Scalar("select ID from dbo.CONSTIT_ADDRESS where CONSTIT_ID = @p0", id))
        Dim found As String = Nothing
        Dim driver As New FormDriver()
        ' Two steps, taken in order: Search on the input form, then the results form; each runs
        ' once a window of that class is on top.
        driver.Then("frmInputInfoForm", Sub(f) FormDriver.Click(f, "cmdSearch")) _
              .Then("frmSearchResultsForm", Sub(f)
                                                 ' The first entry in the names list is the matched
                                                 ' person, read before the download changes anything
                                                 ' on the form.
                                                 found = FormDriver.Field(Of ListBox)(f, "lsbNames").Items(0).ToString()
                                                 Dim grid = FormDriver.Field(Of DataGrid)(f, "dgAddresses")
                                                 Dim combo = FormDriver.Field(Of ComboBox)(f, "cboGridCombo")
                                                 ' first address: Add as a Business address
                                                 grid.CurrentCell = New DataGridCell(0, 6)
                                                 ' Each grid cell is set by moving the current cell
                                                 ' first and then choosing in the shared combo, so
                                                 ' each pair of lines must stay in this order.
                                                 combo.SelectedIndex = combo.FindStringExact("Business")
                                                 ' second: Overwrite the Home address, its old text kept as an alternate
                                                 grid.CurrentCell = New DataGridCell(1, 5)
                                                 ' Column 5 of the second row takes the action and
                                                 ' column 6 its type; index 0 is the combo's first
                                                 ' type entry, which the assertions expect to be
                                                 ' Home.
                                                 combo.SelectedItem = "Overwrite"
                                                 grid.CurrentCell = New DataGridCell(1, 6)
                                                 combo.SelectedIndex = 0
                                                 ' These two boxes go with the last checks: the
                                                 ' Address Score attributes, and the old Home text
                                                 ' kept with an end date.
                                                 FormDriver.Field(Of CheckBox)(f, "chkAttribute").Checked = True
                                                 FormDriver.Field(Of CheckBox)(f, "chkAddDated").Checked = True
                                                 FormDriver.Click(f, "cmdDownload")
                                             End Sub)
        ' The returned Boolean isn't checked; the outcome is read from the database.
        Invoke(driver, id)

        ' No steps left shows that both forms came up and each got its step.
        Assert.Equal(0, driver.StepsLeft)
        Assert.Equal("Ann, M, Whitfield", found)
        ' Ordered by link ID, with the existing Home row expected first and the two new rows after
        ' it.
        Dim rows = _f.Query("select CA.ID, T.LONGDESCRIPTION as TYPE, A.ADDRESS_BLOCK, A.POST_CODE, CA.DATE_FROM, CA.DATE_TO from dbo.CONSTIT_ADDRESS CA join dbo.ADDRESS A on A.ID = CA.ADDRESS_ID join dbo.TABLEENTRIES T on T.TABLEENTRIESID = CA.TYPE where CA.CONSTIT_ID = @p0 order by CA.ID", id).Rows
        Assert.Equal(3, rows.Count)
        ' overwritten in place; added as Business with its dates; the old Home text kept, dated to today
        Assert.Equal({CObj(homeId), "Home", "400 King Street", "29401"}, {rows(0)("ID"), rows(0)("TYPE"), rows(0)("ADDRESS_BLOCK"), rows(0)("POST_CODE")})
        ' The overwritten row takes both ends of the second address's dated range, each given to
        ' the day.
        Assert.Equal(New DateTime(1995, 1, 1), CDate(rows(0)("DATE_FROM")))
        Assert.Equal(New DateTime(2001, 5, 31), CDate(rows(0)("DATE_TO")))
        Assert.Equal({"Business", "12 Elm Street"}, {CStr(rows(1)("TYPE")), CStr(rows(1)("ADDRESS_BLOCK"))})
        ' The added Business row has a start given only as month and year, read as the first of
        ' that month.
        Assert.Equal(New DateTime(2001, 6, 1), CDate(rows(1)("DATE_FROM")))
        Assert.Equal({"Home", "12 Elm Street"}, {CStr(rows(2)("TYPE")), CStr(rows(2)("ADDRESS_BLOCK"))})
        ' Only the date part is compared, so a time stored in the end date doesn't matter.
        Assert.Equal(DateTime.Today, CDate(rows(2)("DATE_TO")).Date)
        ' the match scores as an "Address Score" attribute on both downloaded addresses
        Dim scores = _f.Query("select AA.PARENTID, AA.TEXT from dbo.ADDRESSATTRIBUTES AA join dbo.ATTRIBUTETYPES T on T.ATTRIBUTETYPESID = AA.ATTRIBUTETYPESID where T.DESCRIPTION = 'Address Score' and AA.PARENTID in (@p0, @p1) order by AA.PARENTID", homeId, CInt(rows(1)("ID"))).Rows
        ' Both the overwritten Home address and the added Business address get a score; only the
        ' first by PARENTID has its text checked.
        Assert.Equal(2, scores.Count)
        Assert.Equal("0, 100, 100, 0, 50 C", CStr(scores(0)("TEXT")))
    End Sub

    <Fact>
    Public Sub A_missing_last_name_is_reported_and_the_form_offered_again()
        ' This last name isn't among the service's people, so the second search finds nobody; the
        ' record starts with one address, and the last assertion expects it unchanged.
        Dim id As Integer = _f.AddConstituent("Carl", "Nomatch", "5 Oak Road", "Columbia", "SC", "29201")
        _f.ServiceHolds(Data(PaidAccount, People("Whitfield")))
        _f.UserAccount("acme", "pw1")
        Dim driver As New FormDriver()
        ' No to the search-again question ends the plug-in; every other box is answered OK.
        driver.Answer = Function(text) If(text.Contains("search again"), DialogResult.No, DialogResult.OK)
        driver.Then("frmInputInfoForm", Sub(f)
                                             ' An empty last name makes Search show the
                                             ' required-field box instead of searching, and the
                                             ' same form stays open.
                                             FormDriver.Field(Of TextBox)(f, "txtLastName").Text = ""
                                             FormDriver.Click(f, "cmdSearch")
                                             ' The same window comes back on top after the box,
                                             ' and Tick skips the last form it handled, so Forget
                                             ' clears that mark and lets the next step take this
                                             ' window again.
                                             driver.Forget(f)
                                         End Sub) _
              .Then("frmInputInfoForm", Sub(f)
                                             FormDriver.Field(Of TextBox)(f, "txtLastName").Text = "Nomatch"
                                             FormDriver.Click(f, "cmdSearch")
                                         End Sub)
        Invoke(driver, id)

        ' the mistake first; then the search, which finds nobody of that name
        Assert.Equal(0, driver.StepsLeft)
        ' Messages keep each box's text in the order shown, so this checks the validation came
        ' first, then the empty result, and nothing else.
        Assert.Equal({"Last Name is required", "No results were found. Do you want to search again?"}, driver.Messages.ToArray())
        ' One address means nothing was imported.
        Assert.Equal(1, CInt(_f.Scalar("select count(*) from dbo.CONSTIT_ADDRESS where CONSTIT_ID = @p0", id)))
    End Sub

    <Fact>
    Public Sub Escape_on_the_progress_window_as_it_opens_cancels_the_search()
        Dim id As Integer = _f.AddConstituent("Ann", "Whitfield", "12 Elm Street", "Columbia", "SC", "29201")
        _f.ServiceHolds(Data(PaidAccount, People("Whitfield")))
        _f.UserAccount("acme", "pw1")
        Dim driver As New FormDriver()
        ' Escape (the form's cancel button) reaches the progress window as it opens, before its page
        ' has loaded and its search has started.
        driver.Then("frmInputInfoForm", Sub(f)
                                             ' The click is posted behind the current step, so it
                                             ' runs once Search has opened the modal progress
                                             ' window and the message loop turns; the newest open
                                             ' form at that moment is expected to be that window.
                                             f.BeginInvoke(New MethodInvoker(Sub() FormDriver.Click(Application.OpenForms.Cast(Of Form)().Last(), "Button1")))
                                             FormDriver.Click(f, "cmdSearch")
                                         End Sub)
        Invoke(driver, id)

        ' Tick also writes a TIMEOUT line to Messages, so an empty list shows no box appeared and
        ' no window outlived the time limit.
        Assert.Equal(0, driver.StepsLeft)
        Assert.Empty(driver.Messages)
    End Sub

    <Fact>
    Public Sub An_account_without_searches_left_is_refused_before_the_form_opens()
        Dim id As Integer = _f.AddConstituent("Ann", "Whitfield", "12 Elm Street", "Columbia", "SC", "29201")
        ' The same account with no searches left.
        _f.ServiceHolds(Data("<account name='acme' password='pw1' serial='WRE11111' validFrom='2026-01-01' validTo='2099-12-31' searches='0'/>", People("Whitfield")))
        _f.UserAccount("acme", "pw1")
        Dim driver As New FormDriver()
        ' No steps are queued: only message boxes are answered, so any other window would stay
        ' open until the time limit.
        Invoke(driver, id)

        ' The refusal comes first, then the plug-in asks for account information; both boxes are
        ' answered OK.
        Assert.Equal({"You do not have any available searches remaining.", "Account information is required."}, driver.Messages.ToArray())
    End Sub

    <Fact>
    Public Sub Options_check_the_login_with_the_service_before_saving_it()
        ' No people are needed; only the account matters for checking a login.
        _f.ServiceHolds(Data(PaidAccount, ""))
        ' An empty stored login, so the options dialog starts without one.
        _f.UserAccount("", "")
        Dim driver As New FormDriver()
        driver.Then("frmOptions", Sub(f)
                                       ' a login the service doesn't hold (no paid account) is refused and the dialog stays
                                       FormDriver.Field(Of TextBox)(f, "txtUser").Text = "acme"
                                       FormDriver.Field(Of TextBox)(f, "txtPwd").Text = "wrong"
                                       ' The first OK is refused with a box answered OK and the
                                       ' dialog stays open, so the second OK in the same step uses
                                       ' the corrected password.
                                       FormDriver.Click(f, "lblOK")
                                       FormDriver.Field(Of TextBox)(f, "txtPwd").Text = "pw1"
                                       FormDriver.Click(f, "lblOK")
                                   End Sub)
        ' InvokeConfiguration's result is whether the options were saved.
        Dim saved As Boolean = driver.Run(Function(hwnd)
                                              Dim sc = _f.OpenSession()
                                              Dim r As Boolean = New PeopleFinder.CService().InvokeConfiguration(hwnd, sc)
                                              sc.CloseDown()
                                              Return r
                                          End Function)

        ' The collected box texts become the failure message.
        Assert.True(saved, String.Join(" | ", driver.Messages))
        Assert.Equal(2, driver.Messages.Count)
        Assert.StartsWith("The username/password combination you have entered is not valid", driver.Messages(0))
        Assert.Equal("These options will be applied the next time a search is performed.", driver.Messages(1))
        Dim sc2 = _f.OpenSession()
        ' Read back through a new session, so the stored values are compared, not the dialog's.
        Dim bag As New PeopleFinder.CPeopleFinderPropertyBag(sc2)
        Assert.Equal({"acme", "pw1"}, {bag.UserName, bag.Password})
        sc2.CloseDown()
    End Sub

    <Fact>
    Public Sub Options_store_the_password_encrypted_in_the_users_stream()
        _f.ServiceHolds(Data(PaidAccount, ""))
        _f.UserAccount("", "")
        Dim driver As New FormDriver()
        driver.Then("frmOptions", Sub(f)
                                       FormDriver.Field(Of TextBox)(f, "txtUser").Text = "acme"
                                       FormDriver.Field(Of TextBox)(f, "txtPwd").Text = "pw1"
                                       FormDriver.Click(f, "lblOK")
                                   End Sub)
        Dim saved As Boolean = driver.Run(Function(hwnd)
                                              Dim sc = _f.OpenSession()
                                              Dim r As Boolean = New PeopleFinder.CService().InvokeConfiguration(hwnd, sc)
                                              sc.CloseDown()
                                              Return r
                                          End Function)

        Assert.True(saved, String.Join(" | ", driver.Messages))
        ' Reads the stored text straight from the options text stream; the user name must appear
        ' as an element and the password's plain text must not appear.
        Dim stored As String = CStr(_f.Scalar("select b.TXT from dbo.TXTSTREAM s join dbo.TXTBLOCK b on b.TXTSTREAMID = s.ID where s.NAME = @p0", "\Eltelix\System\PeopleFinder\_1"))
        Assert.Contains("<UserName>acme</UserName>", stored)
        Assert.DoesNotContain("pw1", stored)
    End Sub

    <Fact>
    Public Sub Usage_shows_the_accounts_searches_and_what_is_left()
        _f.ServiceHolds(Data(PaidAccount, People("Whitfield")))
        _f.UserAccount("acme", "pw1")
        Dim id As Integer = _f.AddConstituent("Bob", "Whitfield", "9 Palm Drive", "Savannah", "GA", "31401")
        Dim shown As String() = Nothing
        Dim driver As New FormDriver()
        ' Every box gets No, so any yes/no question is declined.
        driver.Answer = Function(text) DialogResult.No
        ' one search (the service counts it), then the usage window from the host's menu
        driver.Then("frmInputInfoForm", Sub(f) FormDriver.Click(f, "cmdSearch")) _
              .Then("frmSearchResultsForm", Sub(f) FormDriver.Click(f, "cmdCancel"))
        ' The first run makes one search and cancels the results, which the service counts against
        ' the account.
        Invoke(driver, id)
        ' Queued after the first run has returned, so the queue holds only this step for the
        ' second run.
        driver.Then("frmUsage", Sub(f)
                                     shown = {FormDriver.Field(Of Label)(f, "lblSearches").Text, FormDriver.Field(Of Label)(f, "lblAvailable").Text, FormDriver.Field(Of Label)(f, "lblEndDate").Text}
                                     ' Closing the usage form ends the modal call, so Run can
                                     ' return.
                                     f.Close()
                                 End Sub)
        driver.Run(Function(hwnd)
                       Dim sc = _f.OpenSession()
                       Dim r As Boolean = New PeopleFinder.CService().InvokeUsageStatistics(hwnd, sc)
                       sc.CloseDown()
                       Return r
                   End Function)

        ' Ten searches on the account, nine left after one search, and the end date in the short
        ' date format the form shows it in.
        Assert.Equal({"10", "9", FormatDateTime(New DateTime(2099, 12, 31), DateFormat.ShortDate)}, shown)
    End Sub
End Class
