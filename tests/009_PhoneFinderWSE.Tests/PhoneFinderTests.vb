Imports Eltelix.PIA.RE7.ConstitData

''' <summary>
''' W9-1 through the plug-in's start as the RE7 host calls it (CService.Invoke with the open record,
''' InvokeConfiguration, InvokeUsageStatistics) and the forms' own controls.
''' </summary>
<Collection("Finder")>
Public Class PhoneFinderTests
    ''' <summary>
    ''' One fixture for the whole collection; each test adds its own constituent but overwrites the
    ''' service data and the user's account settings.
    ''' </summary>
    Private ReadOnly _f As FinderFixture

    Public Sub New(ByVal fixture As FinderFixture)
        _f = fixture
    End Sub

    ''' <summary>
    ''' Its serial equals FinderFixture.Serial, and searches is the count the usage test reads back
    ''' as searches made and left.
    ''' </summary>
    Private Const PaidAccount As String = "<account name='acme' password='pw1' serial='WRE11111' validFrom='2026-01-01' validTo='2099-12-31' searches='10'/>"

    ''' <summary>Two listings of the last name: one at the constituent's address, one elsewhere.</summary>
    Private Function Data(ByVal account As String) As String
        ' The account element, if any, comes first inside data; Data("") gives people but no
        ' account, the unpaid case.
        Return "<data>" & account &
               "<person first='Ann' last='Whitfield'><address street='12 Elm Street' city='Columbia' state='SC' zip='29201' phone='8035550101' status='P' dnc='Y'/></person>" &
               "<person first='Bob' last='Whitfield'><address street='9 Palm Drive' city='Savannah' state='GA' zip='31401' phone='9125550199'/></person></data>"
    End Function

    ''' <summary>
    ''' The lambda gets a window handle from the driver and returns the plug-in's result, which Run
    ''' hands back.
    ''' </summary>
    Private Function Invoke(ByVal driver As FormDriver, ByVal recordId As Integer) As Boolean
        Return driver.Run(Function(hwnd)
                              Dim sc = _f.OpenSession()
                              Dim rec As New CRecord()
                              rec.Init(sc)
                              ' The record is loaded in a fresh session, since the host passes an
                              ' open record to the plug-in.
                              rec.Load(recordId)
                              Dim ext As New PhoneFinderWSE.CService()
                              ' Invoked with the handle, session, record and MenuTag(1), as the
                              ' host calls it.
                              Dim result As Boolean = ext.Invoke(hwnd, sc, rec, ext.MenuTag(1))
                              ' Closes the extension before the session it was given.
                              ext.CloseDown()
                              sc.CloseDown()
                              Return result
                          End Function)
    End Function

    Private Function Phones(ByVal recordId As Integer) As DataRowCollection
        ' Joins address, link table, phone and table entry, so each row gives the type
        ' description, number and do-not-call flag; ordering by PHONESID keeps insertion order.
        Return _f.Query("select T.LONGDESCRIPTION as TYPE, P.NUM, P.DO_NOT_CALL from dbo.CONSTIT_ADDRESS CA join dbo.CONSTIT_ADDRESS_PHONES CAP on CAP.CONSTITADDRESSID = CA.ID join dbo.PHONES P on P.PHONESID = CAP.PHONESID join dbo.TABLEENTRIES T on T.TABLEENTRIESID = P.PHONETYPEID where CA.CONSTIT_ID = @p0 order by P.PHONESID", recordId).Rows
    End Function

    <Fact>
    Public Sub Search_then_add_the_found_phone_with_its_do_not_call_status()
        ' The address equals Ann Whitfield's listing in Data, which the "100% match" below depends
        ' on.
        Dim id As Integer = _f.AddConstituent("Ann", "Whitfield", "12 Elm Street", "Columbia", "SC", "29201")
        _f.ServiceHolds(Data(PaidAccount))
        _f.UserAccount("acme", "pw1")
        Dim shown As String() = Nothing
        Dim driver As New FormDriver()
        driver.Then("frmInputForm", Sub(f) FormDriver.Click(f, "cmdSearch")) _
              .Then("frmSearchResultForm", Sub(f)
                                                ' The four result labels are read before anything is
                                                ' chosen; element 0 is the phone, compared loosely
                                                ' later.
                                                shown = {"lblPhoneNoVal", "lblMatchScoreVal", "lblPhoneStatusVal", "lblDNCStatusVal"}.Select(Function(n) FormDriver.Field(Of Control)(f, n).Text).ToArray()
                                                ' Adding as a new phone of type Business with
                                                ' do-not-call ticked; cmdDownload saves it to the
                                                ' record.
                                                FormDriver.Field(Of RadioButton)(f, "rdAddNew").Checked = True
                                                Dim types = FormDriver.Field(Of ComboBox)(f, "cboPhoneTypeNew")
                                                types.SelectedIndex = types.FindStringExact("Business")
                                                FormDriver.Field(Of CheckBox)(f, "chkAddDNC").Checked = True
                                                FormDriver.Click(f, "cmdDownload")
                                            End Sub)
        Invoke(driver, id)

        ' Zero steps left means both forms came up and were acted on.
        Assert.Equal(0, driver.StepsLeft)
        ' Listing status 'P' shows as "P - Not Published" and dnc='Y' as "Yes".
        Assert.Equal({"100% match", "P - Not Published", "Yes"}, shown.Skip(1).ToArray())
        ' Dashes are removed, so the check holds however the number is formatted.
        Assert.Contains("5550101", shown(0).Replace("-", ""))
        Dim rows = Phones(id)
        ' The constituent had no phone before, so this is the one just added.
        Assert.Equal(1, rows.Count)
        Assert.Equal({"Business", "8035550101"}, {CStr(rows(0)("TYPE")), CStr(rows(0)("NUM"))})
        ' Nonzero because chkAddDNC was ticked.
        Assert.NotEqual(0, CInt(rows(0)("DO_NOT_CALL")))
    End Sub

    <Fact>
    Public Sub Overwrite_replaces_the_number_of_the_chosen_phone_type()
        ' Starts with a Home phone 803-555-0000, the number to be overwritten.
        Dim id As Integer = _f.AddConstituent("Ann", "Whitfield", "12 Elm Street", "Columbia", "SC", "29201", "Home", "803-555-0000")
        _f.ServiceHolds(Data(PaidAccount))
        _f.UserAccount("acme", "pw1")
        Dim existing As String = Nothing
        Dim driver As New FormDriver()
        driver.Then("frmInputForm", Sub(f) FormDriver.Click(f, "cmdSearch")) _
              .Then("frmSearchResultForm", Sub(f)
                                                FormDriver.Field(Of RadioButton)(f, "rdReplace").Checked = True
                                                Dim types = FormDriver.Field(Of ComboBox)(f, "cboPhoneTypeReplace")
                                                ' Setting -1 first makes choosing Home a real
                                                ' change, so the selection-change handling that
                                                ' fills lblExistingPhone runs even if Home was
                                                ' already selected.
                                                types.SelectedIndex = -1
                                                types.SelectedIndex = types.FindStringExact("Home")
                                                existing = FormDriver.Field(Of Label)(f, "lblExistingPhone").Text
                                                FormDriver.Click(f, "cmdDownload")
                                            End Sub)
        Invoke(driver, id)

        Assert.Equal("803-555-0000", existing)
        ' The overwrite confirmation, the only message shown.
        Assert.Equal({"Are you sure you want to overwrite the existing phone number for phone type Home"}, driver.Messages.ToArray())
        Dim rows = Phones(id)
        ' Still one row: the Home number was replaced, not added.
        Assert.Equal(1, rows.Count)
        Assert.Equal({"Home", "8035550101"}, {CStr(rows(0)("TYPE")), CStr(rows(0)("NUM"))})
    End Sub

    <Fact>
    Public Sub Choosing_overwrite_shows_the_number_of_the_preselected_phone_type()
        Dim id As Integer = _f.AddConstituent("Ann", "Whitfield", "12 Elm Street", "Columbia", "SC", "29201", "Home", "803-555-0000")
        _f.ServiceHolds(Data(PaidAccount))
        _f.UserAccount("acme", "pw1")
        Dim existing As String = Nothing
        Dim driver As New FormDriver()
        driver.Then("frmInputForm", Sub(f) FormDriver.Click(f, "cmdSearch")) _
              .Then("frmSearchResultForm", Sub(f)
                                                ' The type combo is left as it is, so the label
                                                ' shows the preselected type's number.
                                                FormDriver.Field(Of RadioButton)(f, "rdReplace").Checked = True
                                                existing = FormDriver.Field(Of Label)(f, "lblExistingPhone").Text
                                                ' Cancel leaves without saving; only the shown
                                                ' number is checked.
                                                FormDriver.Click(f, "cmdCancel")
                                            End Sub)
        Invoke(driver, id)

        Assert.Equal(0, driver.StepsLeft)
        Assert.Equal("803-555-0000", existing)
    End Sub

    <Fact>
    Public Sub A_missing_last_name_is_reported_then_a_search_without_a_listing_finds_nothing()
        Dim id As Integer = _f.AddConstituent("Carl", "Nolisting", "5 Oak Road", "Columbia", "SC", "29201")
        _f.ServiceHolds(Data(PaidAccount))
        _f.UserAccount("acme", "pw1")
        Dim driver As New FormDriver()
        ' The "search again" prompt gets No, ending the search loop; every other message box gets
        ' OK.
        driver.Answer = Function(text) If(text.Contains("search again"), DialogResult.No, DialogResult.OK)
        driver.Then("frmInputForm", Sub(f)
                                         ' An empty last name makes the search fail with the
                                         ' required-field message; the second step searches again.
                                         FormDriver.Field(Of TextBox)(f, "txtLastName").Text = ""
                                         FormDriver.Click(f, "cmdSearch")
                                         driver.Forget(f)
                                     End Sub) _
              .Then("frmInputForm", Sub(f)
                                         ' No listing in Data has this name, so the search returns
                                         ' nothing.
                                         FormDriver.Field(Of TextBox)(f, "txtLastName").Text = "Nolisting"
                                         FormDriver.Click(f, "cmdSearch")
                                     End Sub)
        Invoke(driver, id)

        Assert.Equal(0, driver.StepsLeft)
        ' Both messages in the order shown: the validation first, then the empty result.
        Assert.Equal({"Last Name is a required field.", "Search request did not return any results. Do you want to search again?"}, driver.Messages.ToArray())
        ' No phone was added.
        Assert.Equal(0, Phones(id).Count)
    End Sub

    <Fact>
    Public Sub Escape_on_the_progress_window_as_it_opens_cancels_the_search()
        Dim id As Integer = _f.AddConstituent("Ann", "Whitfield", "12 Elm Street", "Columbia", "SC", "29201")
        _f.ServiceHolds(Data(PaidAccount))
        _f.UserAccount("acme", "pw1")
        Dim driver As New FormDriver()
        ' Escape (the form's cancel button) reaches the progress window as it opens, before its page
        ' has loaded and its search has started.
        driver.Then("frmInputForm", Sub(f)
                                         ' BeginInvoke queues the click until after cmdSearch has
                                         ' opened the progress window, so Last() is that window
                                         ' and Button1 its cancel button.
                                         f.BeginInvoke(New MethodInvoker(Sub() FormDriver.Click(Application.OpenForms.Cast(Of Form)().Last(), "Button1")))
                                         FormDriver.Click(f, "cmdSearch")
                                     End Sub)
        Invoke(driver, id)

        Assert.Equal(0, driver.StepsLeft)
        ' The cancelled search shows no message.
        Assert.Empty(driver.Messages)
    End Sub

    <Fact>
    Public Sub A_record_without_an_address_is_asked_for_one_and_the_form_offered_again()
        Dim id As Integer = _f.AddConstituent("Ann", "Whitfield", "12 Elm Street", "Columbia", "SC", "29201")
        ' Deleting the address rows leaves a record with no address.
        _f.Scalar("delete from dbo.CONSTIT_ADDRESS where CONSTIT_ID = @p0", id)
        _f.ServiceHolds(Data(PaidAccount))
        _f.UserAccount("acme", "pw1")
        Dim driver As New FormDriver()
        driver.Then("frmInputForm", Sub(f)
                                         ' The search is refused for the missing address and the
                                         ' input form is offered again, which the second step
                                         ' cancels.
                                         FormDriver.Click(f, "cmdSearch")
                                         driver.Forget(f)
                                     End Sub) _
              .Then("frmInputForm", Sub(f) FormDriver.Click(f, "cmdCancel"))
        Invoke(driver, id)

        Assert.Equal({"Complete address or ZIP code is required."}, driver.Messages.ToArray())
        Assert.Equal(0, driver.StepsLeft)
    End Sub

    <Fact>
    Public Sub A_login_without_a_paid_account_is_refused_and_no_search_form_opens()
        Dim id As Integer = _f.AddConstituent("Ann", "Whitfield", "12 Elm Street", "Columbia", "SC", "29201")
        ' Data("") holds people but no account, so the stored login has no paid subscription.
        _f.ServiceHolds(Data(""))
        _f.UserAccount("acme", "pw1")
        Dim driver As New FormDriver()
        ' After the refusal the options form opens; cancelling it adds the second message.
        driver.Then("frmOptions", Sub(f) FormDriver.Click(f, "lblCancel"))
        Invoke(driver, id)

        Assert.Equal(0, driver.StepsLeft)
        ' One message for the refusal and one for the cancelled options.
        Assert.Equal(2, driver.Messages.Count)
        Assert.Contains("no paid subscription", driver.Messages(0))
        Assert.Equal("Account information is required.", driver.Messages(1))
    End Sub

    <Fact>
    Public Sub Options_check_the_login_with_the_service_before_saving_it()
        _f.ServiceHolds(Data(PaidAccount))
        ' Blank credentials, so the options form starts empty.
        _f.UserAccount("", "")
        Dim driver As New FormDriver()
        driver.Then("frmOptions", Sub(f)
                                       FormDriver.Field(Of TextBox)(f, "txtUser").Text = "acme"
                                       ' The wrong password is rejected by the service, so the
                                       ' form stays open for the second try in the same step.
                                       FormDriver.Field(Of TextBox)(f, "txtPwd").Text = "wrong"
                                       FormDriver.Click(f, "lblOK")
                                       FormDriver.Field(Of TextBox)(f, "txtPwd").Text = "pw1"
                                       FormDriver.Click(f, "lblOK")
                                   End Sub)
        ' InvokeConfiguration takes no record, only the handle and the session.
        Dim saved As Boolean = driver.Run(Function(hwnd)
                                              Dim sc = _f.OpenSession()
                                              Dim r As Boolean = New PhoneFinderWSE.CService().InvokeConfiguration(hwnd, sc)
                                              sc.CloseDown()
                                              Return r
                                          End Function)

        ' The messages are joined into the failure text.
        Assert.True(saved, String.Join(" | ", driver.Messages))
        Assert.StartsWith("The username/password combination you have entered is not valid", driver.Messages(0))
        Dim sc2 = _f.OpenSession()
        Dim bag As New PhoneFinderWSE.CPhoneFinderPropertyBag(sc2)
        ' Read back through a new session and property bag, so this is what was saved, not what
        ' the form holds.
        Assert.Equal({"acme", "pw1"}, {bag.UserName, bag.Password})
        sc2.CloseDown()
    End Sub

    <Fact>
    Public Sub Options_store_the_password_encrypted_in_the_users_stream()
        _f.ServiceHolds(Data(PaidAccount))
        _f.UserAccount("", "")
        Dim driver As New FormDriver()
        driver.Then("frmOptions", Sub(f)
                                       FormDriver.Field(Of TextBox)(f, "txtUser").Text = "acme"
                                       FormDriver.Field(Of TextBox)(f, "txtPwd").Text = "pw1"
                                       FormDriver.Click(f, "lblOK")
                                   End Sub)
        Dim saved As Boolean = driver.Run(Function(hwnd)
                                              Dim sc = _f.OpenSession()
                                              Dim r As Boolean = New PhoneFinderWSE.CService().InvokeConfiguration(hwnd, sc)
                                              sc.CloseDown()
                                              Return r
                                          End Function)

        Assert.True(saved, String.Join(" | ", driver.Messages))
        ' The stream name ends with _1, user Supervisor's ID 1 according to FinderFixture.
        Dim stored As String = CStr(_f.Scalar("select b.TXT from dbo.TXTSTREAM s join dbo.TXTBLOCK b on b.TXTSTREAMID = s.ID where s.NAME = @p0", "\Eltelix\System\PhoneFinder\_1"))
        Assert.Contains("<UserName>acme</UserName>", stored)
        ' The user name is stored as plain text, the password not.
        Assert.DoesNotContain("pw1", stored)
    End Sub

    <Fact>
    Public Sub Usage_shows_the_accounts_searches_and_what_is_left()
        ' searches='7' is what both the searches and available labels should show.
        _f.ServiceHolds(Data("<account name='acme' password='pw1' serial='WRE11111' validFrom='2026-01-01' validTo='2099-12-31' searches='7'/>"))
        _f.UserAccount("acme", "pw1")
        Dim usage As String() = Nothing
        Dim driver As New FormDriver()
        driver.Then("frmUsage", Sub(f)
                                     usage = {FormDriver.Field(Of Label)(f, "lblSearches").Text, FormDriver.Field(Of Label)(f, "lblAvailable").Text, FormDriver.Field(Of Label)(f, "lblEndDate").Text}
                                     ' Closing the form ends InvokeUsageStatistics.
                                     f.Close()
                                 End Sub)
        driver.Run(Function(hwnd)
                       Dim sc = _f.OpenSession()
                       Dim r As Boolean = New PhoneFinderWSE.CService().InvokeUsageStatistics(hwnd, sc)
                       sc.CloseDown()
                       Return r
                   End Function)

        ' The end date is the account's validTo, formatted as a short date in the current culture,
        ' as the form shows it.
        Assert.Equal({"7", "7", FormatDateTime(New DateTime(2099, 12, 31), DateFormat.ShortDate)}, usage)
    End Sub

    <Fact>
    Public Sub The_example_host_calls_the_plugin_only_with_the_product_it_requires()
        _f.ServiceHolds(Data(PaidAccount))
        _f.UserAccount("acme", "pw1")
        ' Console.Out is swapped for a StringWriter and restored in Finally, so the host's output
        ' can be checked.
        Dim runHost = Function(driver As FormDriver) As String
                          Dim out As New IO.StringWriter()
                          Dim console As IO.TextWriter = System.Console.Out
                          System.Console.SetOut(out)
                          Try
                              ' Arguments: database number, plug-in assembly path, class name, and
                              ' the "config" entry point.
                              driver.Run(Function(hwnd) RE7Host.Program.Main({FinderFixture.DatabaseNumber.ToString(), GetType(PhoneFinderWSE.CService).Assembly.Location, "PhoneFinderWSE.CService", "config"}))
                          Finally
                              System.Console.SetOut(console)
                          End Try
                          Return out.ToString()
                      End Function
        Dim refused As New FormDriver()
        refused.Then("frmOptions", Sub(f) FormDriver.Click(f, "lblCancel"))
        ' Without the required product the host should refuse before calling the plug-in; Finally
        ' puts the row back.
        _f.Scalar("delete from dbo.PRODUCTS where PRODUCTID = @p0", CInt(Eltelix.PIA.RE7.BBInterfaces.EBBProductTypes.kPRE))
        Dim output As String
        Try
            output = runHost(refused)
        Finally
            _f.Scalar("insert into dbo.PRODUCTS (PRODUCTID) values (@p0)", CInt(Eltelix.PIA.RE7.BBInterfaces.EBBProductTypes.kPRE))
        End Try
        ' The options step never ran, so the plug-in was not called.
        Assert.Equal(1, refused.StepsLeft)
        Assert.Contains("requires product 65, which is not installed", output)

        Dim called As New FormDriver()
        called.Then("frmOptions", Sub(f) FormDriver.Click(f, "lblCancel"))
        output = runHost(called)
        ' With the product back, the options form opens and its cancel makes config return False.
        Assert.Equal(0, called.StepsLeft)
        Assert.Contains("config returned False", output)
    End Sub

    <Fact>
    Public Sub Help_opens_the_search_page_from_the_search_form()
        Dim id As Integer = _f.AddConstituent("Ann", "Whitfield", "12 Elm Street", "Columbia", "SC", "29201")
        _f.ServiceHolds(Data(PaidAccount))
        _f.UserAccount("acme", "pw1")
        Dim help As String = Nothing
        Dim driver As New FormDriver()
        driver.Then("frmInputForm", Sub(f)
                                         ' The help link is clicked first, then the input form is
                                         ' cancelled; the help form step is queued after it.
                                         FormDriver.ClickLink(f, "linkInfo")
                                         FormDriver.Click(f, "cmdCancel")
                                     End Sub) _
              .Then("frmMatchCodesHelp", Sub(f)
                                              help = FormDriver.Field(Of TextBox)(f, "txtHelp").Text
                                              f.Close()
                                          End Sub)
        Invoke(driver, id)

        Assert.True(driver.StepsLeft = 0, String.Join(" | ", driver.Messages))
        ' Line breaks and double spaces are collapsed before comparing, so the check does not
        ' depend on how the help text wraps.
        Assert.Contains("The last name is required, and either the street, city and state, or the ZIP code.", help.Replace(vbCr, "").Replace(vbLf, " ").Replace("  ", " "))
    End Sub
End Class
