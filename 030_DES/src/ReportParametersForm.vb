' Collects run options for a report in a wizard-style tabbed dialog and hands the results back
' through the report instance and read-only properties. The constructor builds the controls and
' creates a ReportFormHandler bound to the report instance. It then has that handler copy the
' instance's stored values into the query checkboxes. The same handler writes the control values
' back when the summary tab is shown and again when Submit is pressed. Canceled starts True and
' turns False only on Submit, so any other way of closing reads as a cancel. The Format tab is
' removed during setup, but its panel, frame, alignment and color-scheme handlers stay wired.
Partial Friend Class ReportParametersForm

    ' Members
    Private _sc As Eltelix.PIA.RE7.BBInterfaces.IBBSessionContext
    ''' <summary>
    ''' Supplies the session context, report title and help context ids used throughout the form.
    ''' </summary>
    Private _service As Service
    Private _ri As Eltelix.PIA.RE7.BBInterfaces.IBBReportInstance
    ''' <summary>
    ''' Starts True so that Cancel, the window's close box or any other close except Submit reports
    ''' cancellation to the caller.
    ''' </summary>
    Private _canceled As Boolean = True
    ''' <summary>
    ''' Created in SetupFormHandler and stays Nothing until then, which is why the summary tab
    ''' handler tests it before use.
    ''' </summary>
    Private _fh As ReportFormHandler

    ' Constructor
    Public Sub New(ByVal service As Service, ByVal ri As Eltelix.PIA.RE7.BBInterfaces.IBBReportInstance)
        MyBase.New()

        ' Initialize Windows Form Designer-generated Code
        InitializeComponent()

        ' Load passed member variables
        _service = service
        ' _sc must be set before SetupControls runs, because SetupControls uses it to create
        ' CPaths and to localize captions.
        _sc = _service.SessionContext
        _ri = ri

        ' Setup controls
        SetupControls()

        ' Setup form handler
        SetupFormHandler()

        ' Translate object values into controls
        TransferDataToControls()

        ' Set report title textbox
        txtTitle.Text = _service.ReportTitle

    End Sub

    ' Properties
    Public ReadOnly Property Canceled() As Boolean
        Get
            Return _canceled
        End Get
    End Property
    Public ReadOnly Property CreateExceptionQuery() As Boolean
        Get
            Return chkCreateExceptionQuery.Checked
        End Get
    End Property
    ''' <summary>
    ''' When neither option is checked, Nothing yields the enum's default zero value rather than a
    ''' null reference, because the return type is a value type.
    ''' </summary>
    Public ReadOnly Property ReportAction() As Service.ReportAction
        Get
            If optPreview.Checked Then
                Return Service.ReportAction.Preview
            ElseIf optPrint.Checked Then
                Return Service.ReportAction.Print
            Else
                Return Nothing
            End If
        End Get
    End Property

    ' ReleaseUnmanagedResources
    Public Sub ReleaseUnmanagedResources()

        ' Explicitly release _fh
        If Not _fh Is Nothing Then
            ' The handler frees its own resources; this method itself only drops the references to
            ' the report instance and the session context.
            _fh.ReleaseUnmanagedResources()
        End If
        _fh = Nothing

        _ri = Nothing
        _sc = Nothing

    End Sub

    ' Form-level events
    Private Sub ReportParametersForm_Activated(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Activated
        ' Restores the normal pointer each time the form gains focus.
        System.Windows.Forms.Cursor.Current = Cursors.Default
    End Sub
    Private Sub ReportParametersForm_HelpRequested(ByVal sender As Object, ByVal helpevent As System.Windows.Forms.HelpEventArgs) Handles Me.HelpRequested
        ' Opens the help file at the topic id the service maps to the run-report context, passed
        ' as a string because TopicId navigation expects one.
        Help.ShowHelp(Me, _
                      Common.g_helpFile, _
                      HelpNavigator.TopicId, _
                      _service.HelpContextId(Common.HelpContext.RunReport).ToString)
        ' Marks the request handled so it does not bubble on to a parent's help handling.
        helpevent.Handled = True
    End Sub
    Private Sub ReportParametersForm_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        ' Uses the session context to position this dialog over the main window.
        Common.CenterFormOnMain(_sc, Me)
    End Sub

    ' Tab page-level events
    Private Sub tabGeneral_VisibleChanged(ByVal sender As Object, ByVal e As EventArgs) Handles tabGeneral.VisibleChanged
        EnableNavigationButtons()
    End Sub
    Private Sub tabFormat_VisibleChanged(ByVal sender As Object, ByVal e As EventArgs) Handles tabFormat.VisibleChanged
        EnableNavigationButtons()
    End Sub
    Private Sub tabSummary_VisibleChanged(ByVal sender As Object, ByVal e As EventArgs) Handles tabSummary.VisibleChanged

        ' Store the current values and show the summary
        If tabSummary.Visible And Not _fh Is Nothing Then
            _fh.TransferDataToObject()
            ShowSummary()
        End If

        ' Update navigation buttons
        EnableNavigationButtons()

    End Sub

    ' Button-level events
    Private Sub btnBack_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnBack.Click
        ' Changing SelectedIndex shows or hides tab pages, and their VisibleChanged handlers then
        ' refresh the Back and Next buttons, which keeps the index inside the valid range.
        tabs.SelectedIndex -= 1
    End Sub
    Private Sub btnNext_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnNext.Click
        tabs.SelectedIndex += 1
    End Sub
    Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub
    Private Sub btnSubmit_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnSubmit.Click

        ' Store current form's values back into the report instance
        _fh.TransferDataToObject()

        ' Set _canceled to False and close
        _canceled = False
        Me.Close()

    End Sub

    ' Format tab handler-level events
    Private Sub lstFormat_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles lstFormat.SelectedIndexChanged
        ' Switches to the Format panel that matches the newly selected list entry.
        HandlePanelVisibility()
    End Sub
    Private Sub chkPrintDateHeader_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles chkPrintDateHeader.CheckedChanged
        HandleFrameCheckbox(chkPrintDateHeader, fraDateHeader)
    End Sub
    Private Sub chkPrintDatePageFooter_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles chkPrintDatePageFooter.CheckedChanged
        HandleFrameCheckbox(chkPrintDatePageFooter, fraDatePageFooter)
    End Sub
    Private Sub chkPrintPageNumberHeader_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles chkPrintPageNumberHeader.CheckedChanged
        HandleFrameCheckbox(chkPrintPageNumberHeader, fraPageNumberHeader)
    End Sub
    Private Sub chkPrintPageNumberPageFooter_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles chkPrintPageNumberPageFooter.CheckedChanged
        HandleFrameCheckbox(chkPrintPageNumberPageFooter, fraPageNumberPageFooter)
    End Sub
    Private Sub txtPageFooter_TextChanged(ByVal sender As Object, ByVal e As EventArgs) Handles txtPageFooter.TextChanged
        HandleTextAlignCombo(txtPageFooter, cboPageFooterAlign)
    End Sub
    Private Sub txtReportFooter_TextChanged(ByVal sender As Object, ByVal e As EventArgs) Handles txtReportFooter.TextChanged
        HandleTextAlignCombo(txtReportFooter, cboReportFooterAlign)
    End Sub

    ' Color Scheme-specific event handlers
    Private Sub chkApplyColorScheme_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles chkApplyColorScheme.CheckedChanged
        HandleFrameCheckbox(chkApplyColorScheme, fraApplyColorScheme)
    End Sub
    Private Sub lblColHeadingBack_Click(ByVal sender As Object, ByVal e As EventArgs) Handles lblColHeadingBack.Click
        HandleColorClick(lblColHeadingBack, picColHeadingBack)
    End Sub
    Private Sub lblColHeadingFore_Click(ByVal sender As Object, ByVal e As EventArgs) Handles lblColHeadingFore.Click
        HandleColorClick(lblColHeadingFore, picColHeadingFore)
    End Sub
    Private Sub lblGroupHeadingBack_Click(ByVal sender As Object, ByVal e As EventArgs) Handles lblGroupHeadingBack.Click
        HandleColorClick(lblGroupHeadingBack, picGroupHeadingBack)
    End Sub
    Private Sub lblGroupHeadingFore_Click(ByVal sender As Object, ByVal e As EventArgs) Handles lblGroupHeadingFore.Click
        HandleColorClick(lblGroupHeadingFore, picGroupHeadingFore)
    End Sub
    Private Sub picColHeadingBack_Click(ByVal sender As Object, ByVal e As EventArgs) Handles picColHeadingBack.Click
        HandleColorClick(lblColHeadingBack, picColHeadingBack)
    End Sub
    Private Sub picColHeadingFore_Click(ByVal sender As Object, ByVal e As EventArgs) Handles picColHeadingFore.Click
        HandleColorClick(lblColHeadingFore, picColHeadingFore)
    End Sub
    Private Sub picGroupHeadingBack_Click(ByVal sender As Object, ByVal e As EventArgs) Handles picGroupHeadingBack.Click
        HandleColorClick(lblGroupHeadingBack, picGroupHeadingBack)
    End Sub
    Private Sub picGroupHeadingFore_Click(ByVal sender As Object, ByVal e As EventArgs) Handles picGroupHeadingFore.Click
        HandleColorClick(lblGroupHeadingFore, picGroupHeadingFore)
    End Sub
    Private Sub btnResetColorScheme_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnResetColorScheme.Click
        ' Restores the default scheme colors. The example labels are refreshed explicitly
        ' afterwards, because changing a picture box colour does not update them.
        picColHeadingBack.BackColor = Common.CColor(&H80)
        picColHeadingFore.BackColor = Common.CColor(&HFFFFFF)
        picGroupHeadingBack.BackColor = Common.CColor(&HC0C0C0)
        picGroupHeadingFore.BackColor = Common.CColor(0)
        HandleColorSchemeExample()
    End Sub

    ' Private members
    Private Sub EnableNavigationButtons()

        ' With the Format tab removed there are two tabs: at index 0 only Next is enabled, and at
        ' index 1 only Back is enabled.
        btnBack.Enabled = (tabs.SelectedIndex > 0)
        btnNext.Enabled = (tabs.SelectedIndex < tabs.TabCount - 1)

    End Sub
    ''' <summary>
    ''' Each colour swatch keeps its chosen colour in its picture box's BackColor. Clicking either
    ''' the label or the picture routes here, and the dialog opens preset to that colour.
    ''' </summary>
    Private Sub HandleColorClick(ByVal lbl As Label, ByVal pic As PictureBox)

        ' Set default color
        cd.Color = pic.BackColor

        ' Show ColorDialog
        If cd.ShowDialog(Me) Then

            ' Set fore and/or back color on picture object
            pic.BackColor = cd.Color

            ' Handle color summary
            HandleColorSchemeExample()

        End If

    End Sub
    Private Sub HandleColorSchemeExample()

        ' The Fore picture boxes store their colour in BackColor, so that value becomes the
        ' example label's ForeColor.
        lblColumnHeadingExample.BackColor = picColHeadingBack.BackColor
        lblColumnHeadingExample.ForeColor = picColHeadingFore.BackColor
        lblGroupHeadingExample.BackColor = picGroupHeadingBack.BackColor
        lblGroupHeadingExample.ForeColor = picGroupHeadingFore.BackColor

    End Sub
    Private Sub HandleFrameCheckbox(ByVal chk As CheckBox, ByVal frame As GroupBox)

        Dim ctl As Control

        For Each ctl In frame.Controls
            ' The checkbox lives inside its own frame and must be skipped, or unchecking it would
            ' disable it and it could never be rechecked. The example panel is skipped too, so it
            ' keeps its enabled state.
            If ctl IsNot chk And ctl IsNot pnlColorSchemeExample Then
                ctl.Enabled = chk.Checked
            End If
        Next

    End Sub
    Private Sub HandlePanelVisibility()

        ' Set panel visibility
        pnlHeading.Visible = (lstFormat.SelectedIndex = 0)
        ' Index 0 to 3 maps to heading, page footer, report footer and color scheme, so exactly
        ' one panel shows for a valid selection; an index of -1 hides all four.
        pnlPageFooter.Visible = (lstFormat.SelectedIndex = 1)
        pnlReportFooter.Visible = (lstFormat.SelectedIndex = 2)
        pnlColorScheme.Visible = (lstFormat.SelectedIndex = 3)

    End Sub
    Private Sub HandleTextAlignCombo(ByVal txt As TextBox, ByVal cbo As ComboBox)

        ' Alignment can be chosen only while the matching footer text is non-empty.
        cbo.Enabled = (txt.Text.Length > 0)

    End Sub
    Private Sub LoadAlignmentComboBox(ByVal cbo As ComboBox)

        cbo.Items.Clear()
        ' Each entry pairs a numeric code with display text, so the code can be stored while the
        ' text is shown.
        cbo.Items.Add(New Common.CodeTableEntry(1, "Left"))
        cbo.Items.Add(New Common.CodeTableEntry(2, "Center"))
        cbo.Items.Add(New Common.CodeTableEntry(3, "Right"))

    End Sub
    Private Sub LoadAlignmentComboBoxes()

        LoadAlignmentComboBox(cboDateAlignHeader)
        LoadAlignmentComboBox(cboDateAlignPageFooter)
        LoadAlignmentComboBox(cboHeaderAlign)
        LoadAlignmentComboBox(cboPageFooterAlign)
        LoadAlignmentComboBox(cboPageNumberAlignHeader)
        LoadAlignmentComboBox(cboPageNumberAlignPageFooter)
        LoadAlignmentComboBox(cboReportFooterAlign)

    End Sub

    Private Sub LoadDateFormatComboBox(ByVal cbo As ComboBox)

        cbo.Items.Clear()
        cbo.Items.Add(New Common.CodeTableEntry(1, "Long Date"))
        cbo.Items.Add(New Common.CodeTableEntry(2, "Short Date"))

    End Sub
    Private Sub LoadFormatComboBoxes()

        ' Date format
        LoadDateFormatComboBox(cboDateFormatHeader)
        LoadDateFormatComboBox(cboDateFormatPageFooter)

        ' Page number format
        LoadPageNumberFormatComboBox(cboPageNumberFormatHeader)
        LoadPageNumberFormatComboBox(cboPageNumberFormatPageFooter)

    End Sub
    Private Sub LoadPageNumberFormatComboBox(ByVal cbo As ComboBox)

        cbo.Items.Clear()
        ' List order groups the formats without a total first, so list position differs from code:
        ' for example, "p1 of 1" is fourth in the list but carries code 4, and "1" is third but
        ' carries code 5.
        cbo.Items.Add(New Common.CodeTableEntry(1, "Page 1"))
        cbo.Items.Add(New Common.CodeTableEntry(3, "p1"))
        cbo.Items.Add(New Common.CodeTableEntry(5, "1"))
        cbo.Items.Add(New Common.CodeTableEntry(2, "Page 1 of 1"))
        cbo.Items.Add(New Common.CodeTableEntry(4, "p1 of 1"))
        cbo.Items.Add(New Common.CodeTableEntry(6, "1 of 1"))

    End Sub
    Private Sub SetupControls()

        ' Set the caption of the form
        Me.Text = _service.ReportTitle

        ' Set reference to cpaths
        Dim cpaths As Eltelix.PIA.RE7.RELibA.CPaths = CType(Common.CreateInSameApartment(_sc, "RELibA7.CPaths"), Eltelix.PIA.RE7.RELibA.CPaths)

        ' Set images
        wbiGeneral.PictureFile = cpaths.BBPath(CType(7, Eltelix.PIA.RE7.RELibA.bbPaths)) & "images\MailCenter_Pre-Process.jpg"
        ' Both wizard images use the same picture, found in an images folder under the path CPaths
        ' returns.
        wbiSummary.PictureFile = cpaths.BBPath(CType(7, Eltelix.PIA.RE7.RELibA.bbPaths)) & "images\MailCenter_Pre-Process.jpg"

        ' Release unmanaged resources
        Marshal.ReleaseComObject(cpaths)
        cpaths = Nothing

        ' Remove "Format" tab
        tabs.TabPages.Remove(tabFormat)

        ' Change label for "Summary" tab
        tabSummary.Text = "2: Summary"

        ' Localize controls
        Common.LocalizeControlCaptions(_sc, Me)

    End Sub
    Private Sub SetupFormHandler()

        ' The handler works against the metadata view of the report instance.
        _fh = New ReportFormHandler(CType(_ri, Eltelix.PIA.RE7.BBInterfaces.IBBReportMetaData))

        ' Add controls to form handler (create output query, create exception query)
        _fh.AddControl(chkCreateOutputQuery, CType(11, Eltelix.PIA.RE7.RepBo18.EReR_DESIntegration_SpecificParams))
        ' Each AddControl call binds a checkbox to one report parameter, and
        ' TransferDataToControls and TransferDataToObject then copy values across those bindings
        ' in either direction.
        _fh.AddControl(chkCreateExceptionQuery, CType(10, Eltelix.PIA.RE7.RepBo18.EReR_DESIntegration_SpecificParams))

    End Sub
    Private Sub ShowSummary()

        ' General Report Options
        txtSummary.Text = "Summary of Criteria for " & _service.ReportTitle
        ' Any state other than Preview is reported as "Print".
        Common.AppendSummaryText(txtSummary, "Action:  " & IIf(optPreview.Checked, "Preview", "Print"), 2)
        Common.AppendSummaryText(txtSummary, "Create output query?  " & IIf(chkCreateOutputQuery.Checked, "Yes", "No"), 2)
        Common.AppendSummaryText(txtSummary, "Create query of exceptions?  " & IIf(chkCreateExceptionQuery.Checked, "Yes", "No"), 2)

        ' Localize summary code
        txtSummary.Text = Common.Localize(_sc, txtSummary.Text)

    End Sub
    Private Function ShowSummaryColor(ByVal color As Color) As String

        ' Formats a colour as padded hex plus its channels; for example, an integer value of &H80
        ' is shown as "&H000080" followed by the R, G and B values.
        Return "&H" & _
               Common.CInteger(color).ToString("X").PadLeft(6, "0"c) & _
               " (R: " & color.R & _
               " G: " & color.G & _
               " B: " & color.B & _
               ")"

    End Function
    ''' <summary>
    ''' Requires _fh, so the constructor must call SetupFormHandler first.
    ''' </summary>
    Private Sub TransferDataToControls()

        ' Transfer data to controls
        _fh.TransferDataToControls()

    End Sub

End Class
