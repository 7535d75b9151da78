Imports System.Net
Imports System.Reflection

''' <summary>The hosted console: the scorecard from the scorecard service and the services on offer.</summary>
<Collection("DES")>
Public Class ScorecardTests

    Private ReadOnly _f As DesFixture

    Public Sub New(ByVal fixture As DesFixture)
        _f = fixture
    End Sub

    <Fact>
    Public Sub HostedConsoleShowsTheScorecardAndTheServicesOnOffer()
        ' The serial number read here keys the scorecard URL, so the upload below lands where the
        ' console looks for this organization's scorecard.
        Dim serial As String = CStr(_f.Scalar("select SERIAL_NUMBER from dbo.GENERAL_INFORMATION"))
        ' the scorecard the service holds for this organization
        Using wc As New WebClient()
            ' UploadString sends the XML to the fixture's remote URL; the Data counts (2000 total,
            ' 240 wrong address) and the 11.5 percent are what the later asserts look for.
            wc.UploadString(_f.RemoteUrl("/ScorecardService/scorecards/" & serial),
                "<Scorecard xmlns=""scorecard_generator.service.scorecard""><Description>Active records</Description><ServerName></ServerName><Id>1</Id>" &
                "<SimilarOrgPercents><SimilarOrgPercent><Percent>11.5</Percent><Condition>WrongAddress</Condition></SimilarOrgPercent></SimilarOrgPercents>" &
                "<DatabaseName>RE7Des</DatabaseName><GeneratedTimestamp>2026-12-01</GeneratedTimestamp>" &
                "<Data>{""totalRecords"":""2000"",""wrongAddressCount"":""240"",""deceasedCount"":""12""}</Data><Name>All Active Records</Name></Scorecard>")
        End Using
        ' the console's scorecard service setting points at the stand-in
        Dim settings As Object = GetType(DES.Console).Assembly.GetType("DES.My.MySettings").GetProperty("Default", BindingFlags.Static Or BindingFlags.Public).GetValue(Nothing, Nothing)
        ' CallType.Let sets the settings' Item indexer under this key, so the console reads its
        ' scorecard service address from the fixture's remote URL instead of the configured one.
        CallByName(settings, "Item", CallType.Let, "Eltelix_WSE_DES_ScorecardGeneratorReference_ScorecardService", _f.RemoteUrl("/ScorecardService"))
        ' The Finally below runs this again with "0", so the value is put back even when Run
        ' throws.
        SqlServerStandIn.Program.Main({"--registry-value", "SOFTWARE\Eltelix\REINI\", "BBHOSTING", "-1"})
        ' The page texts are collected on the driver's thread and asserted here after Run returns;
        ' Run rethrows any failure from that thread.
        Dim texts As New Dictionary(Of String, String)
        Dim d As New Driver()
        ' The empty answer keeps the driver from closing the loading window, which it otherwise
        ' does by default. Only one answer is queued, so a second loading window would be closed.
        d.Answer("ScorecardLoadingForm", Sub(form)
                                         End Sub)
        Try
            d.Run(Sub()
                      ' The console is built inside Run because it has to be made and used on the
                      ' driver's UI thread.
                      Using c As New HostedConsole(_f)
                          texts("name") = c.Text("scorecard-name")
                          texts("findings") = c.Text("scorecard-findings")
                          c.Click("available-services-link")
                          texts("services") = c.Text("available-services-list")
                      End Using
                  End Sub)
        Finally
            SqlServerStandIn.Program.Main({"--registry-value", "SOFTWARE\Eltelix\REINI\", "BBHOSTING", "0"})
        End Try
        Assert.Equal("All Active Records", texts("name"))
        ' Spaces are removed so the check passes however the page spaces the key and the count of
        ' 240.
        Assert.Contains("wrongAddressCount240", texts("findings").Replace(" ", ""))
        Assert.Contains("11.5% of similar organizations", texts("findings"))
        ' the Address Finder priced for the 2000 records of the scorecard (15% of them likely to move);
        ' services the scorecard has no count for are listed unpriced
        Assert.Contains("Keep up to date with the 300 of your constituents that are likely to move this year.", texts("services"))
        ' The price is compared as the console prints it; the test does not work it out from the
        ' counts.
        Assert.Contains("$750 / year", texts("services"))
        Assert.Contains("Phone Finder", texts("services"))
    End Sub

End Class
