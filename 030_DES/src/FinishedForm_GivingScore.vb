''' <summary>
''' Shows the result of a giving-score run: the count of updated records plus three follow-up
''' actions, each enabled on load by a session security check. The navigation buttons ask the main
''' form's shell host to load a page and then close this form, while the report button hands off to
''' the service and keeps the form open.
''' </summary>
Friend Class FinishedForm_GivingScore
    Public Sub New(ByVal service As Service, ByVal recordsUpdated As Integer)
        ' This call is required by the Windows Form Designer.
        Me.InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        Me._service = CType(service, GivingScore)

        Me.lblRecordsScored.Text = recordsUpdated.ToString()
    End Sub

    Private Sub LoadShellPage(ByVal url As String)
        ' The session's main form must implement the shell host interface, or this cast throws
        ' before any page loads.
        CType(Me._service.SessionContext.MainForm, Eltelix.PIA.RE7.BBInterfaces.IBBShellHost).LoadPage(url)
    End Sub

    Private Sub btnGoToDashboards_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnGoToDashboards.Click
        LoadShellPage("REEISUI3.cEIS3DocHandler")

        Me.Close()
    End Sub

    Private Sub btnGoToQuery_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnGoToQuery.Click
        LoadShellPage("RE7Docs.CQueryDocHandler")

        Me.Close()
    End Sub

    Private Sub btnViewReport_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnViewReport.Click
        Me._service.RunReport()
    End Sub

    Private Sub FinishedForm_GivingScore_HelpRequested(ByVal sender As System.Object, ByVal hlpevent As System.Windows.Forms.HelpEventArgs) Handles Me.HelpRequested
        ' Opens the help file at the topic ID the service returns for the update-database context;
        ' setting Handled stops default help processing.
        System.Windows.Forms.Help.ShowHelp(Me, g_helpFile, System.Windows.Forms.HelpNavigator.TopicId, Me._service(Common.HelpContext.UpdateDatabase).ToString())
        hlpevent.Handled = True
    End Sub

    Private Sub FinishedForm_GivingScore_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.btnViewReport.Enabled = Me._service.SessionContext.Security.AccessToReports(Eltelix.PIA.RE7.BBInterfaces.ESecurityProductID.ePi_RE, Eltelix.PIA.RE7.BBInterfaces.ESecurityDocuments.DT_AnaylticalReports)
        Me.btnGoToDashboards.Enabled = Me._service.SessionContext.Security.AccessToDashboards(Eltelix.PIA.RE7.BBInterfaces.ESecurityAccessEIS.eAccessDeny)
        Me.btnGoToQuery.Enabled = Me._service.SessionContext.Security.AccessTo(Eltelix.PIA.RE7.BBInterfaces.ESecuritySectorTypes.ESecurity_Query)
        Common.CenterFormOnMain(Me._service.SessionContext, Me)
    End Sub
End Class
