Imports System.IO
Imports Eltelix.PIA.RE7.RELibA

''' <summary>
''' Job W3-1 in the RE7 host's way: CService.Invoke with record 1 open (Robert Hernandez, whose
''' findings the GarveRix stand-in holds: two companies, a political contribution, a gift), the
''' results page's clicks through the page stand-in, and the host's configuration and usage calls.
''' </summary>
<Collection("RE7 host")>
Public Class WealthSearchTests
    Implements IDisposable

    ''' <summary>
    ''' Collection fixture shared by all tests: the server, services and product setup outlive each
    ''' test.
    ''' </summary>
    Private ReadOnly _fx As PlugInFixture
    Private ReadOnly _sc As CStandardSessionContext
    Private ReadOnly _host As New Form With {.Text = "RE7"}
    Private ReadOnly _record As Object

    Public Sub New(ByVal fx As PlugInFixture)
        _fx = fx
        ' Each test gets a new instance, so these tables start empty and the row counts asserted
        ' below count only that test's writes.
        For Each t In {"MEDIA", "FINANCIALINFORMATION", "OTHERGIFTS"}
            _fx.Exec("DELETE FROM " & t)
        Next
        _sc = Eltelix.PIA.RE7.Host.StandIn.OpenSession(PlugInFixture.DatabaseNumber, "Supervisor")
        ' A fresh account with five searches and matching stored settings, so every test starts
        ' able to search.
        _fx.SetAccount("wealth1", "pw1", 5)
        _fx.SetAccountSettings(_sc, "wealth1", "pw1")
        ' Its handle is the first argument of every CService call below.
        _host.Show()
        _record = _sc.CreateObjectInSameApartment("ConstitData7.CRecord")
        _record.Init(_sc)
        ' Record 1 stays loaded for the whole test; some tests toggle its ReadOnlyMode to make
        ' saves fail.
        _record.Load(1)
    End Sub

    Private Function Search(ByVal ui As Ui, ByVal onResults As Action(Of mshtml.HTMLDocumentClass)) As Boolean
        ' The ready check waits for the results title so the step acts only on a drawn page;
        ' closing the form afterwards lets Invoke return so Run can check that the step ran.
        ui.OnForm("frmGarveRixSummary", Sub(f)
                                            onResults(Ui.Page(f))
                                            f.Close()
                                        End Sub, Function(f) f.Text.StartsWith("Search results"))
        ' Invoke blocks while its windows are open; the Ui timer drives them on this thread
        ' meanwhile.
        Return ui.Run(Function() New ObviFen.CService().Invoke(_host.Handle.ToInt32(), _sc, _record, "wp_search", Nothing))
    End Function

    Private Shared Function Panel(ByVal doc As mshtml.HTMLDocumentClass, ByVal id As String) As mshtml.IHTMLElement
        Return doc.getElementById(id)
    End Function

    ''' <summary>The copy links of a panel (elements with RETran=1).</summary>
    Private Shared Function CopyLinks(ByVal panel As mshtml.IHTMLElement) As List(Of mshtml.IHTMLElement)
        ' all lists every descendant element; Convert.ToString turns a missing attribute into an
        ' empty string, so such elements drop out.
        Return CType(panel.all, IEnumerable).Cast(Of mshtml.IHTMLElement)().Where(Function(e) Convert.ToString(e.getAttribute("RETran")) = "1").ToList()
    End Function

    <Fact>
    Public Sub SearchShowsTheTotalsAndStoresThePdfProfileAsMedia()
        Dim companies As String = Nothing, ownership As String = Nothing, contributions As String = Nothing
        Search(New Ui(), Sub(doc)
                             companies = doc.getElementById("LinkNumberOfCompanies").innerText
                             ownership = doc.getElementById("LabelPrivateCompanyOwnership").innerText
                             contributions = doc.getElementById("LinkContributions").innerText
                         End Sub)

        Assert.Equal("2 Companies", companies)
        ' FormatCurrency with no decimals follows the current culture, for example $3,250,000
        ' under en-US, so the expected text matches the machine's settings.
        Assert.Equal(FormatCurrency(3250000, 0), ownership)
        Assert.Equal(FormatCurrency(1000, 0), contributions)
        Dim media = _fx.Rows("SELECT TITLE, OBJECT FROM MEDIA WHERE RECORDS_ID = 1")
        Assert.Equal(1, media.Rows.Count)
        Assert.Equal("GarveRix Profile", media.Rows(0)("TITLE"))
        ' The stored object is Base64 text; decoded, it must start with the PDF header and contain
        ' a company from the findings.
        Dim pdf As String = Text.Encoding.ASCII.GetString(Convert.FromBase64String(CStr(media.Rows(0)("OBJECT"))))
        Assert.StartsWith("%PDF", pdf)
        Assert.Contains("Hernandez Marine Supply", pdf)
    End Sub

    <Fact>
    Public Sub ResultPanelsOpenFromTheMenuAndTheSummaryLinks()
        Dim dandb As String = Nothing, title As String = Nothing, fecShown As String = Nothing, fec As String = Nothing, realShown As String = Nothing
        Search(New Ui(), Sub(doc)
                             ' Each click runs its handler at once, so a panel's content and
                             ' display can be read right after it.
                             doc.getElementById("mLinkDandB").click()
                             dandb = Panel(doc, "DandBPanel").innerHTML
                             title = doc.getElementById("PanelTitle").innerHTML
                             doc.getElementById("LinkContributions").click()
                             fecShown = Panel(doc, "FECPanel").style.display
                             fec = Panel(doc, "FECPanel").innerHTML
                             doc.getElementById("mLinkRealEstate").click()
                             realShown = Panel(doc, "RealPanel").style.display
                         End Sub)

        Assert.Contains("Hernandez Marine Supply", dandb)
        Assert.Contains("Lowcountry Charters", dandb)
        Assert.Contains("Copy to Raiser's Edge", dandb)
        ' innerHTML returns the ampersand entity-encoded.
        Assert.Equal("Dun &amp; Bradstreet", title)
        ' The contributions link on the summary shows the same panel the menu would.
        Assert.Equal("block", fecShown)
        Assert.Contains("Citizens for the Harbor", fec)
        ' No real estate was found: its menu entry is disabled and has no handler.
        Assert.Equal("none", realShown)
    End Sub

    <Fact>
    Public Sub CopyOneResultAddsFinancialInformationOrAnOtherGift()
        Dim hash As String = Nothing, after As String = Nothing
        Search(New Ui(), Sub(doc)
                             doc.getElementById("mLinkDandB").click()
                             Dim link = CopyLinks(Panel(doc, "DandBPanel")).First()
                             ' The link's fullhash attribute is what the copied row must carry as
                             ' its source code.
                             hash = CStr(link.getAttribute("fullhash"))
                             link.click()
                             ' Read after the click: a copied link changes its text to the view
                             ' link's.
                             after = link.innerText
                             doc.getElementById("mLinkFEC").click()
                             CopyLinks(Panel(doc, "FECPanel")).First().click()
                         End Sub)

        ' One row only: the first company's copy, valued at 2,500,000, with match code A1 in its
        ' notes.
        Dim fi = _fx.Rows("SELECT AMOUNT, SOURCE_CODE, INFO_TYPE, SOURCE, NOTES FROM FINANCIALINFORMATION WHERE RECORDS_ID = 1")
        Assert.Equal(1, fi.Rows.Count)
        Assert.Equal(2500000D, CDec(fi.Rows(0)("AMOUNT")))
        Assert.Equal(hash, fi.Rows(0)("SOURCE_CODE"))
        Assert.Equal("Private Co. Valuation - WP", fi.Rows(0)("INFO_TYPE"))
        Assert.Equal("GarveRix for The Raiser's Edge", fi.Rows(0)("SOURCE"))
        Assert.Contains("Match Code: A1", CStr(fi.Rows(0)("NOTES")))
        Assert.Equal("View Raiser's Edge Record", after)
        ' The first contribution's copy becomes an other gift with its organization and amount.
        Dim gifts = _fx.Rows("SELECT ORGANIZATION, AMOUNT FROM OTHERGIFTS WHERE RECORDS_ID = 1")
        Assert.Equal(1, gifts.Rows.Count)
        Assert.Equal("Citizens for the Harbor", gifts.Rows(0)("ORGANIZATION"))
        Assert.Equal(1000D, CDec(gifts.Rows(0)("AMOUNT")))
    End Sub

    <Fact>
    Public Sub CopyAllResultsByMatchCode()
        Dim ui As New Ui()
        ' Steps run in queue order: start the copy-all wizard on the drawn page, confirm it,
        ' answer the result message, then close the summary that is still open.
        ui.OnForm("frmGarveRixSummary", Sub(f) Ui.Page(f).getElementById("TransferWiz").click(), Function(f) f.Text.StartsWith("Search results"))
        ui.OnForm("frmCopyRE", Sub(f) Ui.Click(f, "lblOK"))
        ui.OnMessage()
        ui.OnForm("frmGarveRixSummary", Sub(f) f.Close())
        ui.Run(Function() New ObviFen.CService().Invoke(_host.Handle.ToInt32(), _sc, _record, "wp_search", Nothing))

        ' 4 is the two financial information rows plus the two other gifts asserted below.
        Assert.Contains(ui.Messages, Function(m) m.Contains("Records transferred: 4"))
        Assert.Equal(2, _fx.Rows("SELECT ID FROM FINANCIALINFORMATION WHERE RECORDS_ID = 1").Rows.Count)
        Assert.Equal({"Charleston Symphony", "Citizens for the Harbor"}, _fx.Rows("SELECT ORGANIZATION FROM OTHERGIFTS WHERE RECORDS_ID = 1 ORDER BY ORGANIZATION").Rows.Cast(Of DataRow)().Select(Function(r) CStr(r(0))).ToArray())
    End Sub

    <Fact>
    Public Sub GiftOrContributionNotSavedStaysACopyLink()
        Dim gift As String = Nothing, contribution As String = Nothing
        ' Failed saves raise message boxes that no step waits for, so they are answered with OK.
        Dim ui As New Ui() With {.AnswerAnyMessage = True}
        Search(ui, Sub(doc)
                       ' Each panel is drawn, then the record can no longer be saved (it is
                       ' open read-only) when its copy link is clicked.
                       doc.getElementById("mLinkGiving").click()
                       Dim link = CopyLinks(Panel(doc, "PhilPanel")).First()
                       _record.ReadOnlyMode = True
                       link.click()
                       gift = link.innerText
                       _record.ReadOnlyMode = False
                       doc.getElementById("mLinkFEC").click()
                       link = CopyLinks(Panel(doc, "FECPanel")).First()
                       _record.ReadOnlyMode = True
                       link.click()
                       contribution = link.innerText
                   End Sub)

        Assert.Contains(ui.Messages, Function(m) m.Contains("The record is open read-only."))
        ' Whole table, not just record 1: the constructor emptied it, so any row here would come
        ' from a click made while read-only.
        Assert.Equal(0, _fx.Rows("SELECT ID FROM OTHERGIFTS").Rows.Count)
        ' Both links keep their copy text since nothing was saved.
        Assert.DoesNotContain("has been copied", gift)
        Assert.DoesNotContain("has been copied", contribution)
    End Sub

    <Fact>
    Public Sub CopyAllCountsNoGiftOrContributionThatWasNotSaved()
        Dim ui As New Ui()
        ui.OnForm("frmGarveRixSummary", Sub(f) Ui.Page(f).getElementById("TransferWiz").click(), Function(f) f.Text.StartsWith("Search results"))
        ' Read-only is set inside the wizard step, after the page is drawn and just before OK.
        ui.OnForm("frmCopyRE", Sub(f)
                                   ' The record can no longer be saved (it is now open read-only).
                                   _record.ReadOnlyMode = True
                                   Ui.Click(f, "lblOK")
                               End Sub)
        ' Exactly three message boxes must be answered before the summary step is reached, among
        ' them the read-only error and the transfer count.
        ui.OnMessage()
        ui.OnMessage()
        ui.OnMessage()
        ui.OnForm("frmGarveRixSummary", Sub(f) f.Close())
        ui.Run(Function() New ObviFen.CService().Invoke(_host.Handle.ToInt32(), _sc, _record, "wp_search", Nothing))

        Assert.Contains(ui.Messages, Function(m) m.Contains("The record is open read-only."))
        Assert.Equal(0, _fx.Rows("SELECT ID FROM OTHERGIFTS").Rows.Count)
        ' 0: gifts and contributions that failed to save are not counted.
        Assert.Contains(ui.Messages, Function(m) m.Contains("Records transferred: 0"))
    End Sub

    <Fact>
    Public Sub PdfProfileIsWrittenForTheViewer()
        ' One second earlier, so a file written in the same second as the start still counts when
        ' file times are coarse.
        Dim started As DateTime = DateTime.Now.AddSeconds(-1)
        Search(New Ui() With {.AnswerAnyMessage = True}, Sub(doc) doc.getElementById("Profile").click())

        ' The newest PDF written since the start; First throws if the click wrote none.
        Dim pdf = New DirectoryInfo(Path.GetTempPath()).GetFiles("*.pdf").Where(Function(f) f.LastWriteTime >= started).OrderByDescending(Function(f) f.LastWriteTime).First()
        Dim text As String = File.ReadAllText(pdf.FullName)
        Assert.StartsWith("%PDF", text)
        Assert.Contains("GarveRix Profile: Robert Hernandez", text)
    End Sub

    <Fact>
    Public Sub OptionsUsageAndHelp()
        ' A second account with seven searches, entered through the options dialog below.
        _fx.SetAccount("wealth2", "pw2", 7)
        Dim ui As New Ui()
        ui.OnForm("frmOptions", Sub(f)
                                    f.Controls.Find("txtUser", True)(0).Text = "wealth2"
                                    f.Controls.Find("txtPwd", True)(0).Text = "pw2"
                                    Ui.Click(f, "lblOK")
                                End Sub)
        ' Answers the message box the options dialog shows after OK.
        ui.OnMessage()
        Assert.True(ui.Run(Function() New ObviFen.CService().InvokeConfiguration(_host.Handle.ToInt32(), _sc)))
        ' Reads the raw text block of the same stream SetAccountSettings writes, to check that the
        ' new login was stored.
        Assert.Contains("<UserName>wealth2</UserName>", CStr(_fx.Rows("SELECT B.TXT FROM TXTSTREAM S JOIN TXTBLOCK B ON B.TXTSTREAMID = S.ID WHERE S.NAME = @p0", "\Eltelix\System\WealthFinder\_" & _sc.CurrentUserID).Rows(0)(0)))

        Dim helpText As String = Nothing
        ui = New Ui()
        ui.OnForm("frmGarveRixSummary", Sub(f) Ui.Page(f).getElementById("Help").click(), Function(f) f.Text.StartsWith("Search results"))
        ' The help window opens over the summary; once it is closed, the next step closes the
        ' summary.
        ui.OnForm("frmMatchCodesHelp", Sub(f)
                                           helpText = Ui.Page(f).body.innerText
                                           f.Close()
                                       End Sub)
        ui.OnForm("frmGarveRixSummary", Sub(f) f.Close())
        ui.Run(Function() New ObviFen.CService().Invoke(_host.Handle.ToInt32(), _sc, _record, "wp_search", Nothing))
        Assert.Contains("The summary shows the totals", helpText)

        Dim available As String = Nothing
        ui = New Ui()
        ui.OnForm("frmUsage", Sub(f)
                                  available = f.Controls.Find("lblAvailable", True)(0).Text
                                  f.Close()
                              End Sub)
        ui.Run(Function() New ObviFen.CService().InvokeUsageStatistics(_host.Handle.ToInt32(), _sc))
        ' 6: the seven searches set above, less the one the help search used.
        Assert.Equal("6", available)
    End Sub

    <Fact>
    Public Sub UnpaidAccountsGetNoSearch()
        _fx.SetAccountSettings(_sc, "nobody", "none")
        Dim ui As New Ui()
        ' Queue: the authentication error, then the options dialog, which is cancelled, then one
        ' more message.
        ui.OnMessage()
        ui.OnForm("frmOptions", Sub(f) Ui.Click(f, "lblCancel"))
        ui.OnMessage()
        ui.Run(Function() New ObviFen.CService().Invoke(_host.Handle.ToInt32(), _sc, _record, "wp_search", Nothing))
        Assert.Contains(ui.Messages, Function(m) m.StartsWith("Error processing request.") AndAlso m.Contains("Unable to authenticate account information on the GarveRix server."))

        ' An account with zero searches left: the search is refused and nothing is stored.
        _fx.SetAccount("spent", "pw3", 0)
        _fx.SetAccountSettings(_sc, "spent", "pw3")
        ui = New Ui()
        ui.OnMessage()
        ui.Run(Function() New ObviFen.CService().Invoke(_host.Handle.ToInt32(), _sc, _record, "wp_search", Nothing))
        Assert.Contains(ui.Messages, Function(m) m.Contains("Maximum searches exceeded."))
        ' No MEDIA rows at all, so neither refused search stored a profile.
        Assert.Equal(0, _fx.Rows("SELECT ID FROM MEDIA").Rows.Count)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' The record and the host window go before the session the record was created from.
        _record.CloseDown()
        _host.Close()
        _sc.CloseDown()
    End Sub
End Class
