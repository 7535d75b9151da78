Imports System.IO

''' <summary>Job W30-1 through the console page as the host shows it.</summary>
<Collection("DES")>
Public Class ConsoleTests

    ''' <summary>
    ''' The single DesFixture shared by every test in the "DES" collection. All of them read and
    ''' write its one RE7 database and SFTP folder, so rows a test leaves behind are seen by later
    ''' tests. That is why some tests first delete the service 2 requests or check for a product row
    ''' before inserting it.
    ''' </summary>
    Private ReadOnly _f As DesFixture

    ''' <summary>
    ''' xUnit passes in the collection's one DesFixture. Tests in one collection do not run in
    ''' parallel, so the shared database and folders are never used by two tests at once.
    ''' </summary>
    Public Sub New(ByVal fixture As DesFixture)
        _f = fixture
    End Sub

    ''' <summary>
    ''' This answer fills the prompt with the SFTP user that DesFixture created and the random
    ''' password it set on that user, then clicks lblOK. It reads _f, so the password is always the
    ''' current fixture's.
    ''' </summary>
    Private Function Credentials() As Action(Of Form)
        Return Sub(form)
                   Driver.Field(Of TextBox)(form, "txtUser").Text = DesFixture.SftpUser
                   Driver.Field(Of TextBox)(form, "txtPwd").Text = _f.SftpPassword
                   Driver.Click(form, "lblOK")
               End Sub
    End Function

    ''' <summary>The update's parameters: this update mode (option button), no report or queries, then Submit.</summary>
    Private Shared Function SubmitUpdate(ByVal mode As String) As Action(Of Form)
        ' mode is the name of the option button field to check, "optBatch" or "optInteractive" in
        ' these tests. Clearing the control report and both query boxes keeps reports and queries
        ' out of the run, so the test sees only the update and its FinishedForm.
        Return Sub(form)
                   Driver.Field(Of RadioButton)(form, mode).Checked = True
                   Driver.Field(Of CheckBox)(form, "chkCreateControlReport").Checked = False
                   Driver.Field(Of CheckBox)(form, "chkCreateOutputQuery").Checked = False
                   Driver.Field(Of CheckBox)(form, "chkCreateExceptionQuery").Checked = False
                   Driver.Click(form, "btnSubmit")
               End Sub
    End Function

    ''' <summary>A driver that gives the FTP credentials when asked.</summary>
    Private Function NewDriver() As Driver
        ' The same credentials answer is registered three times for FtpCredentialsForm, one for
        ' each prompt a test may meet. Tests then add their own answers to this Driver.
        Dim d As New Driver()
        For i As Integer = 1 To 3
            d.Answer("FtpCredentialsForm", Credentials())
        Next
        Return d
    End Function

    <Fact>
    Public Sub ConsoleListsServicesWithTheirRequestStatus()
        ' With no service 2 requests left from other tests, its link reads "Submit Your Data...".
        _f.Scalar("delete from dbo.DES_REQUESTS where SERVICE_ID = 2")
        ' Both requests are seeded with 1, the value Status reads back for the e-mail request at
        ' the end.
        Dim emailId As Integer = Seed(_f, 8, "EF_100_Org_Contact_1201100000_u_REQ.txt", 1)
        Dim phoneId As Integer = Seed(_f, 12, "PF_100_Org_Contact_1201100000_u_REQ.txt", 1)
        ' Only the phone request gets a results zip on the server. Its name is the request file
        ' name with _REQ.txt replaced by _RES_0412.zip; for example, PF_100_..._u_REQ.txt becomes
        ' PF_100_..._u_RES_0412.zip. The e-mail request has no such file.
        File.WriteAllText(Path.Combine(_f.SftpDirectory, "PF_100_Org_Contact_1201100000_u_RES_0412.zip"), "results")
        Dim texts As New Dictionary(Of String, String)
        ' Link texts are captured into the dictionary while the console is open. They are checked
        ' only after Run returns.
        NewDriver().Run(Sub()
                            Using c As New HostedConsole(_f)
                                For Each id In {"Service2InfoLinkDivId", "Service2SubmitLinkDivId", "Service8UpdateLinkDivId", "Service8AcceptLinkDivId", "Service12UpdateLinkDivId", "Service15InfoLinkDivId"}
                                    texts(id) = c.Text(id)
                                Next
                                ' A click dispatches on this action attribute.
                                ' ClickOnTheVersionTextDoesNothing relies on an element that has
                                ' none.
                                texts("download action") = c.Attribute("Service12UpdateLinkDivId", "action")
                            End Using
                        End Sub)
        Assert.Equal("Submit Your Data...", texts("Service2SubmitLinkDivId"))
        Assert.Equal("Giving Score", texts("Service15InfoLinkDivId"))
        Assert.Equal("Awaiting Update Results", texts("Service8UpdateLinkDivId"))
        Assert.Equal("(Manual Data Return)", texts("Service8AcceptLinkDivId"))
        ' the results of the phone request are on the server: ready to download
        Assert.Equal("Download Update Results", texts("Service12UpdateLinkDivId"))
        Assert.Equal("download", texts("download action"))
        ' Listing the services moved the phone request, whose zip is on the server, from 1 to 2.
        ' The e-mail request without one stayed at 1.
        Assert.Equal(2, Status(_f, phoneId))
        Assert.Equal(1, Status(_f, emailId))
    End Sub

    <Fact>
    Public Sub ClickOnTheVersionTextDoesNothing()
        ' The Driver is kept in a variable so its Seen list can be checked after the run.
        Dim d As Driver = NewDriver()
        d.Run(Sub()
                  Using c As New HostedConsole(_f)
                      ' an element with an id but no action attribute
                      c.Click("VersionDivId")
                  End Using
              End Sub)
        ' Seen names every form or message the Driver met. Apart from credential prompts, clicking
        ' an element with no action must bring up nothing.
        Assert.Empty(d.Seen.Where(Function(s) s <> "FtpCredentialsForm"))
    End Sub

    <Fact>
    Public Sub DownloadFetchesTheResultsIntoTheDatabase()
        ' The request starts at 1 with no results on the server; the zip is made inside the run.
        Dim id As Integer = Seed(_f, 12, "PF_200_Org_Contact_1202100000_u_REQ.txt", 1)
        Dim texts As New Dictionary(Of String, String)
        Dim d As Driver = NewDriver()
        d.Run(Sub()
                            ' the vendor's results on the server
                            Dim sc = _f.OpenSession()
                            ' MakeZip builds the zip from the response text file using this
                            ' session. It is copied into the SFTP folder under the _RES_0412.zip
                            ' name, and the local zip and its .txt sibling are then deleted, so
                            ' only the server copy remains.
                            Dim zipPath As String = MakeZip(sc, ResponseFile("PF_200_Org_Contact_1202100000_u_RES.txt", "12,Hernandez,555-0100"))
                            ' The session is closed before HostedConsole opens its own.
                            sc.CloseDown()
                            File.Copy(zipPath, Path.Combine(_f.SftpDirectory, "PF_200_Org_Contact_1202100000_u_RES_0412.zip"), True)
                            File.Delete(zipPath)
                            File.Delete(Path.ChangeExtension(zipPath, ".txt"))
                            Using c As New HostedConsole(_f)
                                ' The same link is read before and after the click, so the change
                                ' of text can be asserted.
                                texts("before") = c.Text("Service12UpdateLinkDivId")
                                c.Click("Service12UpdateLinkDivId")
                                texts("after") = c.Text("Service12UpdateLinkDivId")
                            End Using
                        End Sub)
        Assert.Equal("Download Update Results", texts("before"))
        ' Seen is the failure message, so a wrong status shows which dialogs came up.
        Assert.True(3 = Status(_f, id), String.Join(" | ", d.Seen))
        Assert.True(CInt(_f.Scalar("select DATALENGTH(RESPONSE_FILE) from dbo.DES_REQUESTS where REQUEST_ID = @p0", id)) > 0)
        ' The download leaves a .sem file with the zip's base name, holding DOWNLOADED.
        Assert.Equal("DOWNLOADED", File.ReadAllText(Path.Combine(_f.SftpDirectory, "PF_200_Org_Contact_1202100000_u_RES_0412.sem")))
        Assert.Equal("Update Data", texts("after"))
    End Sub

    <Fact>
    Public Sub ManualReturnStoresTheGivenResultsFile()
        Dim id As Integer = Seed(_f, 8, "EF_300_Org_Contact_1203100000_u_REQ.txt", 1)
        Dim texts As New Dictionary(Of String, String)
        Dim d As Driver = NewDriver()
        ' The file the user "returns" is named after the request id; for id 5 it is received-5.zip
        ' in the temp folder.
        Dim received As String = Path.Combine(Path.GetTempPath(), "received-" & id & ".zip")
        d.Answer("MessageBox", AddressOf Driver.Ok)
        d.Answer("SneakerNetTransferProtocolForm", Sub(form)
                                                      ' The path is set through reflection on the
                                                      ' control's CtlText property, written with
                                                      ' backslashes; for example, /tmp/received-5.zip
                                                      ' becomes \tmp\received-5.zip.
                                                      Driver.Field(Of Control)(form, "sedFileLocation").GetType().GetProperty("CtlText").SetValue(Driver.Field(Of Control)(form, "sedFileLocation"), received.Replace("/", "\"), Nothing)
                                                      Driver.Click(form, "btnOK")
                                                  End Sub)
        d.Run(Sub()
                  Dim sc = _f.OpenSession()
                  Dim zipPath As String = MakeZip(sc, ResponseFile("EF_300_Org_Contact_1203100000_u_RES.txt", "8,Hernandez,rh@example.org"))
                  sc.CloseDown()
                  File.Copy(zipPath, received, True)
                  Using c As New HostedConsole(_f)
                      c.Click("Service8AcceptLinkDivId")
                      texts("after") = c.Text("Service8UpdateLinkDivId")
                  End Using
              End Sub)
        Assert.True(3 = Status(_f, id), String.Join(" | ", d.Seen))
        ' The stored RESPONSE_FILE must have exactly as many bytes as the file given, showing the
        ' file was stored whole.
        Assert.Equal(CInt(New FileInfo(received).Length), CInt(_f.Scalar("select DATALENGTH(RESPONSE_FILE) from dbo.DES_REQUESTS where REQUEST_ID = @p0", id)))
        Assert.Equal("Update Data", texts("after"))
    End Sub

    <Fact>
    Public Sub SecondCheckupInOneYearIsRefused()
        ' The fifth argument dates the request. A checkup (service 4) dated today counts as this
        ' year's checkup.
        Seed(_f, 4, "CK_400_Org_Contact_0101100000_u_REQ.txt", 1, Date.Today)
        Dim d As Driver = NewDriver()
        d.Run(Sub()
                  Using c As New HostedConsole(_f)
                      c.Click("CheckupLinkDivId")
                  End Using
              End Sub)
        ' The refusal is a message, and the export form never opens.
        Assert.DoesNotContain("ExportForm", d.Seen)
        Assert.Contains(d.Seen, Function(s) s.Contains("You have used up your free checkup"))
    End Sub

    <Fact>
    Public Sub SubmitRunsTheExportUpToTheJetReportDatabase()
        ' The count of 0 at the end proves nothing was stored only if no service 2 request was
        ' there before.
        _f.Scalar("delete from dbo.DES_REQUESTS where SERVICE_ID = 2")
        Dim d As Driver = NewDriver()
        ' The contact fields are filled before Submit so the export goes past its form.
        d.Answer("ExportForm", Sub(form)
                                   Driver.Field(Of TextBox)(form, "txtContactName").Text = "Pat Contact"
                                   Driver.Field(Of TextBox)(form, "txtContactPhone").Text = "555-0101"
                                   Driver.Field(Of TextBox)(form, "txtContactEmail").Text = "pat@example.org"
                                   Driver.Click(form, "btnSubmit")
                               End Sub)
        ' the change-of-address acknowledgement of the Address Finder
        d.Answer("NCOAForm", Sub(form) Driver.Click(form, "Button1"))
        ' The final error message is answered with OK. Its text stays in Seen for the asserts
        ' below.
        d.Answer("MessageBox", AddressOf Driver.Ok)
        d.Run(Sub()
                  Using c As New HostedConsole(_f)
                      c.Click("Service2SubmitLinkDivId")
                  End Using
              End Sub)
        Dim seen As String = String.Join(" | ", d.Seen)
        ' The order matters: ExportForm, then NCOAForm, before any message.
        Assert.True(d.Seen.Take(2).SequenceEqual({"ExportForm", "NCOAForm"}), seen)
        ' the export's report database is Jet, which Mono does not have: the request stops there
        Assert.True(d.Seen.Last().StartsWith("Unable to submit request:"), seen)
        Assert.Contains("Unable to create export file:", d.Seen.Last())
        Assert.Contains("OleDb is not implemented", d.Seen.Last())
        ' The failed export leaves no service 2 request row.
        Assert.Equal(0, CInt(_f.Scalar("select count(*) from dbo.DES_REQUESTS where SERVICE_ID = 2")))
    End Sub

    <Fact>
    Public Sub ExportSummaryNamesTheRecordsChosen()
        Dim summary As String = Nothing
        Dim d As Driver = NewDriver()
        d.Answer("ExportForm", Sub(form)
                                   ' the user picks "All records" from the records button's menu
                                   Dim menu As New ContextMenu()
                                   menu.MenuItems.Add("All records")
                                   menu.MenuItems.Add("Selected records...")
                                   form.GetType().GetMethod("mnuIncludeRecords_Click", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(form, {menu.MenuItems(0), EventArgs.Empty})
                                   Driver.Field(Of TabControl)(form, "tabs").SelectedTab = Driver.Field(Of TabPage)(form, "tabSummary")
                                   summary = Driver.Field(Of TextBox)(form, "txtSummary").Text
                                   ' Cancel leaves the export without running it; the summary was
                                   ' already captured.
                                   Driver.Click(form, "btnCancel")
                               End Sub)
        d.Run(Sub()
                  Using c As New HostedConsole(_f)
                      c.Click("Service2SubmitLinkDivId")
                  End Using
              End Sub)
        ' The "All records" choice shows in the summary as "All constituents".
        Assert.Contains("Records to include:  All constituents", summary)
    End Sub

    <Fact>
    Public Sub FirstCheckupOfTheYearOpensTheExport()
        ' last year's checkup does not count against this year
        Seed(_f, 4, "CK_450_Org_Contact_1201100000_u_REQ.txt", 1, New Date(Date.Today.Year - 1, 12, 1))
        ' The checkup is dated 1 December of last year, so it must not count against this year.
        Dim d As Driver = NewDriver()
        d.Answer("ExportForm", Sub(form) Driver.Click(form, "btnCancel"))
        d.Run(Sub()
                  Using c As New HostedConsole(_f)
                      c.Click("CheckupLinkDivId")
                  End Using
              End Sub)
        ' Besides credential prompts, ExportForm is the one thing seen; its Cancel answer ends the
        ' flow.
        Assert.True({"ExportForm"}.SequenceEqual(d.Seen.Where(Function(s) s <> "FtpCredentialsForm")), String.Join(" | ", d.Seen))
    End Sub

    ''' <summary>A line of the Deceased Record Finder's fixed-width results.</summary>
    Private Shared Function DeceasedLine(ByVal name As String, ByVal importId As String, ByVal matchCode As String, ByVal deceasedDate As String) As String
        ' Column layout, with each PadRight widening to the given width: name 50, blank 50, street
        ' 50, blank 50, city 28, state 2 and ZIP 5 make 235 characters; importId 65 ends at 300;
        ' "A", "P" and a space end at 303; 7 blanks end at 310. With a two-character matchCode and
        ' two eight-character fields, a line holds 328 characters before the CRLF. PadRight never
        ' truncates, so a longer value shifts every later column.
        Return name.PadRight(50) & "".PadRight(50) & "12 Harbor Rd".PadRight(50) & "".PadRight(50) & "Springfield".PadRight(28) & "IL" & "62701" &
            importId.PadRight(65) & "A" & "P" & " " & "".PadRight(7) & matchCode & "19600412" & deceasedDate & vbCrLf
    End Function

    <Fact>
    Public Sub BatchUpdateRecordsTheDeathsFoundOnTheConstituents()
        ' SCOPE_IDENTITY in the same batch returns the new row's identity, which Scalar returns
        ' and CInt converts.
        Dim found As Integer = CInt(_f.Scalar("insert into dbo.RECORDS (CONSTITUENT_ID, IMPORT_ID, KEY_INDICATOR, FIRST_NAME, LAST_NAME, DATE_ADDED, DATE_LAST_CHANGED) values ('701', 'DR-701', 'I', 'Ann', 'Lee', getdate(), getdate()); select SCOPE_IDENTITY()"))
        Dim notMatched As Integer = CInt(_f.Scalar("insert into dbo.RECORDS (CONSTITUENT_ID, IMPORT_ID, KEY_INDICATOR, FIRST_NAME, LAST_NAME, DATE_ADDED, DATE_LAST_CHANGED) values ('702', 'DR-702', 'I', 'Bo', 'Lee', getdate(), getdate()); select SCOPE_IDENTITY()"))
        ' The request is seeded with 3 and given a RESPONSE_TIMESTAMP, with no download step in
        ' this test.
        Dim id As Integer = Seed(_f, 7, "DR_700_Org_Contact_1207100000_u_REQ.txt", 3)
        _f.Scalar("update dbo.DES_REQUESTS set RESPONSE_TIMESTAMP = getdate() where REQUEST_ID = @p0", id)
        Dim d As Driver = NewDriver()
        ' Batch mode runs the update without the approval grid.
        d.Answer("UpdateParametersForm", SubmitUpdate("optBatch"))
        Dim finished As String = Nothing
        ' The summary label is read before closing the form, which lets the run finish.
        d.Answer("FinishedForm", Sub(form)
                                     finished = Driver.Field(Of Label)(form, "lblSummary").Text
                                     form.Close()
                                 End Sub)
        d.Run(Sub()
                  ' the downloaded results, in the temporary folder as a download leaves them
                  Dim sc = _f.OpenSession()
                  ' The two lines differ in match code, B1 and A2. The asserts expect one record
                  ' processed and updated, and an attribute only on DR-701's constituent.
                  Dim txt As String = ResponseFile("DR_700_Org_Contact_1207100000_u_RES.txt", DeceasedLine("Ann Lee", "DR-701", "B1", "20240301") & DeceasedLine("Bo Lee", "DR-702", "A2", "20240302"))
                  ' The zip stays where MakeZip puts it for the console to find, and the source
                  ' .txt is removed.
                  MakeZip(sc, txt)
                  File.Delete(txt)
                  sc.CloseDown()
                  Using c As New HostedConsole(_f)
                      c.Click("Service7UpdateLinkDivId")
                  End Using
              End Sub)
        Dim seen As String = String.Join(" | ", d.Seen)
        Assert.True(finished IsNot Nothing, seen)
        Assert.Contains("Records processed: 1", finished)
        Assert.True(finished.Contains("Records updated: 1"), finished & " / " & seen)
        ' the matched constituent gets the death as an attribute of the service's type; the other row is not a match
        Assert.Equal("Death Certificate", CStr(_f.Scalar("select A.TEXT from dbo.CONSTITUENTATTRIBUTES A join dbo.ATTRIBUTETYPES T on T.ATTRIBUTETYPESID = A.ATTRIBUTETYPESID where A.PARENTID = @p0 and T.DESCRIPTION = @p1", found, "DeceasedRecordFinder")))
        Assert.Equal(0, CInt(_f.Scalar("select count(*) from dbo.CONSTITUENTATTRIBUTES where PARENTID = @p0", notMatched)))
    End Sub

    <Fact>
    Public Sub CreditCardUpdaterReportsTheCardsThePayServiceUpdated()
        ' These shared statics feed the report. They are reset in Finally so later tests see zero
        ' even if the run throws.
        Eltelix.PIA.RE7.RELibB.CPayCloud.Registered = 3
        Eltelix.PIA.RE7.RELibB.CPayCloud.Deregistered = 1
        ' Printed is shared across tests. Its count is taken first, so Skip(printed) keeps only
        ' this test's reports.
        Dim printed As Integer = Eltelix.PIA.RE7.RepBo18.CReportInstance.Printed.Count
        Dim d As Driver = NewDriver()
        d.Answer("CreditCardUpdaterForm", Sub(form)
                                              Driver.Field(Of CheckBox)(form, "chkCCUCreateControlReport").Checked = True
                                              Driver.Field(Of RadioButton)(form, "optCCUPreview").Checked = True
                                              Driver.Click(form, "btnSubmit")
                                          End Sub)
        Try
            d.Run(Sub()
                      Using c As New HostedConsole(_f)
                          c.Click("Service16UpdateLinkDivId")
                      End Using
                  End Sub)
        Finally
            Eltelix.PIA.RE7.RELibB.CPayCloud.Registered = 0
            Eltelix.PIA.RE7.RELibB.CPayCloud.Deregistered = 0
        End Try
        Dim runs = Eltelix.PIA.RE7.RepBo18.CReportInstance.Printed.Skip(printed).ToList()
        Assert.True(runs.Count = 1, String.Join(" | ", d.Seen) & " / " & String.Join(" | ", runs))
        Assert.StartsWith("CCreditCardUpdaterReport", runs(0))
        ' The counts set above, 3 and 1, must appear in the printed entry.
        Assert.Contains("2=3,3=1", runs(0))
    End Sub

    <Fact>
    Public Sub AddressAcceleratorReportRunsWhereTheProductIsInstalled()
        ' the address-update product, as its installation leaves it
        If CInt(_f.Scalar("select count(*) from dbo.PRODUCTS where PRODUCTID = @p0", CInt(Eltelix.PIA.RE7.BBInterfaces.EBBProductTypes.eAddress_Updates))) = 0 Then _f.Scalar("insert into dbo.PRODUCTS (PRODUCTID) values (@p0)", CInt(Eltelix.PIA.RE7.BBInterfaces.EBBProductTypes.eAddress_Updates))
        Dim printed As Integer = Eltelix.PIA.RE7.RepBo18.CReportInstance.Printed.Count
        Dim d As Driver = NewDriver()
        d.Run(Sub()
                  Using c As New HostedConsole(_f)
                      c.Click("Service1ReportLinkDivId")
                  End Using
              End Sub)
        Dim runs = Eltelix.PIA.RE7.RepBo18.CReportInstance.Printed.Skip(printed).ToList()
        ' At least one report must have been printed, and the first must be the address report.
        Assert.True(runs.Count >= 1, String.Join(" | ", d.Seen) & " / " & String.Join(" | ", runs))
        Assert.StartsWith("CMEUpdateAddressReport", runs(0))
    End Sub

    <Fact>
    Public Sub UpdateReportRunsUpToTheJetReportDatabase()
        ' As in the batch test, a service 7 request with a response timestamp, here for the report
        ' link instead.
        Dim id As Integer = Seed(_f, 7, "DR_800_Org_Contact_1208100000_u_REQ.txt", 3)
        _f.Scalar("update dbo.DES_REQUESTS set RESPONSE_TIMESTAMP = getdate() where REQUEST_ID = @p0", id)
        Dim d As Driver = NewDriver()
        d.Answer("ReportParametersForm", Sub(form) Driver.Click(form, "btnSubmit"))
        d.Answer("MessageBox", AddressOf Driver.Ok)
        d.Run(Sub()
                  Dim sc = _f.OpenSession()
                  ' DR-801 is given no RECORDS row in this test; the run stops at the report
                  ' database anyway.
                  Dim txt As String = ResponseFile("DR_800_Org_Contact_1208100000_u_RES.txt", DeceasedLine("Ann Lee", "DR-801", "B1", "20240301"))
                  MakeZip(sc, txt)
                  File.Delete(txt)
                  sc.CloseDown()
                  Using c As New HostedConsole(_f)
                      c.Click("Service7ReportLinkDivId")
                  End Using
              End Sub)
        Dim seen As String = String.Join(" | ", d.Seen)
        ' the control report's database is Jet, which Mono does not have: the report stops there
        Assert.True(d.Seen.Contains("ReportParametersForm"), seen)
        Assert.True(d.Seen.Last().StartsWith("Unable to create report:") AndAlso d.Seen.Last().Contains("OleDb is not implemented"), seen)
    End Sub

    <Fact>
    Public Sub InteractiveUpdateAppliesOnlyTheApprovedRows()
        Dim approved As Integer = CInt(_f.Scalar("insert into dbo.RECORDS (CONSTITUENT_ID, IMPORT_ID, KEY_INDICATOR, FIRST_NAME, LAST_NAME, DATE_ADDED, DATE_LAST_CHANGED) values ('711', 'DR-711', 'I', 'Cy', 'Ray', getdate(), getdate()); select SCOPE_IDENTITY()"))
        Dim left As Integer = CInt(_f.Scalar("insert into dbo.RECORDS (CONSTITUENT_ID, IMPORT_ID, KEY_INDICATOR, FIRST_NAME, LAST_NAME, DATE_ADDED, DATE_LAST_CHANGED) values ('712', 'DR-712', 'I', 'Di', 'Ray', getdate(), getdate()); select SCOPE_IDENTITY()"))
        Dim id As Integer = Seed(_f, 7, "DR_710_Org_Contact_1207110000_u_REQ.txt", 3)
        _f.Scalar("update dbo.DES_REQUESTS set RESPONSE_TIMESTAMP = getdate() where REQUEST_ID = @p0", id)
        Dim d As Driver = NewDriver()
        d.Answer("UpdateParametersForm", SubmitUpdate("optInteractive"))
        ' Starting at -1 tells "grid never read" apart from "grid had no rows".
        Dim rows As Integer = -1
        ' in the grid: approve the first row only, then Update Now
        d.Answer("UpdateForm", Sub(form)
                                   ' _docData can still be Nothing when the answer runs. The timer
                                   ' polls every 200 ms and stops before acting, so the rows are
                                   ' handled once.
                                   Dim t As New Timer With {.Interval = 200}
                                   AddHandler t.Tick, Sub()
                                                          Dim data As Object = Driver.Field(Of Object)(form, "_docData")
                                                          If data Is Nothing Then Return
                                                          t.Stop()
                                                          ' Every input element on the page is counted as a
                                                          ' row; two result lines are expected to give 2.
                                                          Dim boxes = CType(data, mshtml.IHTMLDocument2).getElementsByTagName("input").Cast(Of mshtml.IHTMLElement)().ToList()
                                                          rows = boxes.Count
                                                          ' Only DR-711's box is checked. DR-712 stays
                                                          ' unchecked, and the summary must report it as
                                                          ' skipped.
                                                          boxes.First(Function(b) CStr(b.getAttribute("itemId")) = "DR-711").checked = True
                                                          ' btnSubmit is an element of the HTML page, not a
                                                          ' WinForms button, so it is clicked through mshtml.
                                                          CType(Driver.Field(Of Object)(form, "btnSubmit"), mshtml.IHTMLElement).click()
                                                      End Sub
                                   t.Start()
                               End Sub)
        Dim finished As String = Nothing
        d.Answer("FinishedForm", Sub(form)
                                     finished = Driver.Field(Of Label)(form, "lblSummary").Text
                                     form.Close()
                                 End Sub)
        d.Run(Sub()
                  Dim sc = _f.OpenSession()
                  Dim txt As String = ResponseFile("DR_710_Org_Contact_1207110000_u_RES.txt", DeceasedLine("Cy Ray", "DR-711", "B1", "20240401") & DeceasedLine("Di Ray", "DR-712", "B1", "20240402"))
                  MakeZip(sc, txt)
                  File.Delete(txt)
                  sc.CloseDown()
                  Using c As New HostedConsole(_f)
                      c.Click("Service7UpdateLinkDivId")
                  End Using
              End Sub)
        Dim seen As String = String.Join(" | ", d.Seen)
        Assert.True(rows = 2, seen)
        Assert.True(finished IsNot Nothing, seen)
        Assert.Contains("Records updated: 1", finished)
        Assert.Contains("Records skipped: 1", finished)
        Assert.Equal(1, CInt(_f.Scalar("select count(*) from dbo.CONSTITUENTATTRIBUTES where PARENTID = @p0", approved)))
        Assert.Equal(0, CInt(_f.Scalar("select count(*) from dbo.CONSTITUENTATTRIBUTES where PARENTID = @p0", left)))
    End Sub

    <Fact>
    Public Sub InteractiveUpdateClosedMinimizedOpensNormallyNextTime()
        Dim id As Integer = Seed(_f, 7, "DR_720_Org_Contact_1207120000_u_REQ.txt", 3)
        _f.Scalar("update dbo.DES_REQUESTS set RESPONSE_TIMESTAMP = getdate() where REQUEST_ID = @p0", id)
        ' a user who has not opened the update grid before
        Dim sc = _f.OpenSession()
        ' The saved window state lives under the user's registry key, for example
        ' <RegRoot>\FormStates\User_<id>\DHC\UpdateForm. Deleting it makes the grid open as a
        ' first-time user's.
        Dim formKey As String = sc.RegRoot & "\FormStates\User_" & sc.CurrentUserID & "\DHC\UpdateForm"
        Microsoft.Win32.Registry.CurrentUser.DeleteSubKeyTree(formKey, False)
        Dim txt As String = ResponseFile("DR_720_Org_Contact_1207120000_u_RES.txt", DeceasedLine("Cy Ray", "DR-721", "B1", "20240401"))
        MakeZip(sc, txt)
        File.Delete(txt)
        sc.CloseDown()
        Dim d As Driver = NewDriver()
        d.Answer("UpdateParametersForm", SubmitUpdate("optInteractive"))
        ' the grid closed from the taskbar while minimized (once the window manager has it so)
        d.Answer("UpdateForm", Sub(form)
                                   ' The form is minimized first; the timer then closes it once
                                   ' WindowState reports Minimized.
                                   form.WindowState = FormWindowState.Minimized
                                   Dim t As New Timer With {.Interval = 100}
                                   AddHandler t.Tick, Sub()
                                                          If form.WindowState <> FormWindowState.Minimized Then Return
                                                          t.Stop()
                                                          form.Close()
                                                      End Sub
                                   t.Start()
                               End Sub)
        d.Run(Sub()
                  Using c As New HostedConsole(_f)
                      c.Click("Service7UpdateLinkDivId")
                  End Using
              End Sub)
        ' the window state the next opening starts from, as UpdateForm's constructor reads it
        Dim state As Object = Nothing
        ' The state value is read after the run; if the key is missing, state stays Nothing.
        Using k = Microsoft.Win32.Registry.CurrentUser.OpenSubKey(formKey)
            If k IsNot Nothing Then state = k.GetValue("state")
        End Using
        Assert.True(d.Seen.Contains("UpdateForm"), String.Join(" | ", d.Seen))
        ' The stored text is turned into a number with Val and cast. It must be Normal, not
        ' Minimized, so the next opening is not minimized.
        Assert.Equal(FormWindowState.Normal, CType(CInt(Val(CStr(state))), FormWindowState))
    End Sub

End Class
