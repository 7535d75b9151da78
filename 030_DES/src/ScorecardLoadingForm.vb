''' <summary>
''' Hosted installs: while shown it fetches the organization's scorecard from the scorecard
''' service into the database, then shows the scorecard page (the error page when there is no
''' scorecard) and closes.
''' </summary>
Friend Class ScorecardLoadingForm
    Inherits Form

    Protected ReadOnly _sc As Eltelix.PIA.RE7.BBInterfaces.IBBSessionContext
    Protected ReadOnly _doc As mshtml.HTMLDocument
    Private ReadOnly lblLoading As New Label With {.Dock = DockStyle.Fill, .TextAlign = ContentAlignment.MiddleCenter}

    Public Sub New(ByVal sc As Eltelix.PIA.RE7.BBInterfaces.IBBSessionContext, ByVal doc As mshtml.HTMLDocument)
        _sc = sc
        _doc = doc
        Text = "Data Health Center"
        FormBorderStyle = FormBorderStyle.FixedDialog
        ControlBox = False
        StartPosition = FormStartPosition.CenterScreen
        ClientSize = New Size(320, 90)
        lblLoading.Text = LoadingText
        Controls.Add(lblLoading)
    End Sub

    Protected Overridable ReadOnly Property LoadingText As String
        Get
            Return "Loading your data quality scorecard..."
        End Get
    End Property

    Protected Overrides Sub OnShown(ByVal e As EventArgs)
        MyBase.OnShown(e)
        Application.DoEvents()
        Try
            Load_()
        Finally
            Close()
        End Try
    End Sub

    ''' <summary>The work done while the form shows.</summary>
    Protected Overridable Sub Load_()
        Utils.ScorecardParser.GetScorecardData(_sc)
        Dim loader As Utils.HtmlLoader = Utils.HtmlLoader.GetInstance(_sc, _doc)
        loader.LoadNavbar()
        Dim parser As New Utils.ScorecardParser(_sc)
        If parser.ScorecardNames IsNot Nothing AndAlso parser.ScorecardNames.Count > 0 Then
            loader.LoadPage(Utils.HtmlLoader.SCORECARD_PAGE)
        Else
            loader.LoadPage(Utils.HtmlLoader.SCORECARD_ERROR_PAGE)
        End If
    End Sub

End Class

''' <summary>
''' Shown while the navigation bar's Data Health Center link refreshes the scorecard data before
''' the services console loads.
''' </summary>
Friend Class DhcLoadingForm
    Inherits ScorecardLoadingForm

    Public Sub New(ByVal sc As Eltelix.PIA.RE7.BBInterfaces.IBBSessionContext, ByVal doc As mshtml.HTMLDocument)
        MyBase.New(sc, doc)
    End Sub

    Protected Overrides ReadOnly Property LoadingText As String
        Get
            Return "Loading the Data Health Center..."
        End Get
    End Property

    Protected Overrides Sub Load_()
        Utils.ScorecardParser.GetScorecardData(_sc)
    End Sub

End Class
