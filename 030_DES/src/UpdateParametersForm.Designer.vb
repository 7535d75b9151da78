Partial Friend Class UpdateParametersForm
    Inherits System.Windows.Forms.Form

    ' Overrides dispose so it can clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If

        ReleaseUnmanagedResources()
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    Friend WithEvents tabGeneral As System.Windows.Forms.TabPage
    Friend WithEvents tabOptions As System.Windows.Forms.TabPage
    Friend WithEvents tabSummary As System.Windows.Forms.TabPage
    Friend WithEvents tabs As System.Windows.Forms.TabControl
    Friend WithEvents chkCreateExceptionQuery As System.Windows.Forms.CheckBox
    Friend WithEvents lblImportFilePath As System.Windows.Forms.Label
    Friend WithEvents btnSubmit As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnBack As System.Windows.Forms.Button
    Friend WithEvents btnNext As System.Windows.Forms.Button
    Friend WithEvents fraProcessingMode As System.Windows.Forms.GroupBox
    Friend WithEvents fraReportingOptions As System.Windows.Forms.GroupBox
    Friend WithEvents optBatch As System.Windows.Forms.RadioButton
    Friend WithEvents optInteractive As System.Windows.Forms.RadioButton
    Friend WithEvents chkCreateControlReport As System.Windows.Forms.CheckBox
    Friend WithEvents wbiGeneral As AxRE7_WebAxWrap.AxWebImageWrapper
    Friend WithEvents wbiSummary As AxRE7_WebAxWrap.AxWebImageWrapper
    Friend WithEvents lblSummaryTitle As System.Windows.Forms.Label
    Friend WithEvents pnlPreviewPrint As System.Windows.Forms.Panel
    Friend WithEvents sedFileLocation As AxRE7_SCWrap.AxSuperEditWrapper
    Friend WithEvents txtSummary As System.Windows.Forms.TextBox
    Friend WithEvents optPrint As System.Windows.Forms.RadioButton
    Friend WithEvents optPreview As System.Windows.Forms.RadioButton
    Friend WithEvents sfd As System.Windows.Forms.SaveFileDialog
    Friend WithEvents lblPhoneEmailFinder As System.Windows.Forms.Label
    Friend WithEvents pnlPhoneEmailFinder As System.Windows.Forms.Panel
    Friend WithEvents cboPhoneEmailTypes As System.Windows.Forms.ComboBox
    Friend WithEvents lblPhoneEmailTypes As System.Windows.Forms.Label
    Friend WithEvents chkCreateOutputQuery As System.Windows.Forms.CheckBox
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(UpdateParametersForm))
        Me.tabs = New System.Windows.Forms.TabControl()
        Me.tabGeneral = New System.Windows.Forms.TabPage()
        Me.lblImportFilePath = New System.Windows.Forms.Label()
        Me.sedFileLocation = New AxRE7_SCWrap.AxSuperEditWrapper()
        Me.chkCreateExceptionQuery = New System.Windows.Forms.CheckBox()
        Me.wbiGeneral = New AxRE7_WebAxWrap.AxWebImageWrapper()
        Me.tabOptions = New System.Windows.Forms.TabPage()
        Me.pnlPhoneEmailFinder = New System.Windows.Forms.Panel()
        Me.cboPhoneEmailTypes = New System.Windows.Forms.ComboBox()
        Me.lblPhoneEmailTypes = New System.Windows.Forms.Label()
        Me.lblPhoneEmailFinder = New System.Windows.Forms.Label()
        Me.fraReportingOptions = New System.Windows.Forms.GroupBox()
        Me.pnlPreviewPrint = New System.Windows.Forms.Panel()
        Me.optPrint = New System.Windows.Forms.RadioButton()
        Me.optPreview = New System.Windows.Forms.RadioButton()
        Me.chkCreateControlReport = New System.Windows.Forms.CheckBox()
        Me.fraProcessingMode = New System.Windows.Forms.GroupBox()
        Me.optInteractive = New System.Windows.Forms.RadioButton()
        Me.optBatch = New System.Windows.Forms.RadioButton()
        Me.tabSummary = New System.Windows.Forms.TabPage()
        Me.txtSummary = New System.Windows.Forms.TextBox()
        Me.lblSummaryTitle = New System.Windows.Forms.Label()
        Me.wbiSummary = New AxRE7_WebAxWrap.AxWebImageWrapper()
        Me.btnSubmit = New System.Windows.Forms.Button()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.btnBack = New System.Windows.Forms.Button()
        Me.btnNext = New System.Windows.Forms.Button()
        Me.sfd = New System.Windows.Forms.SaveFileDialog()
        Me.chkCreateOutputQuery = New System.Windows.Forms.CheckBox()
        Me.tabs.SuspendLayout()
        Me.tabGeneral.SuspendLayout()
        CType(Me.sedFileLocation, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.wbiGeneral, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabOptions.SuspendLayout()
        Me.pnlPhoneEmailFinder.SuspendLayout()
        Me.fraReportingOptions.SuspendLayout()
        Me.pnlPreviewPrint.SuspendLayout()
        Me.fraProcessingMode.SuspendLayout()
        Me.tabSummary.SuspendLayout()
        CType(Me.wbiSummary, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'tabs
        '
        Me.tabs.Controls.Add(Me.tabGeneral)
        Me.tabs.Controls.Add(Me.tabOptions)
        Me.tabs.Controls.Add(Me.tabSummary)
        Me.tabs.Location = New System.Drawing.Point(4, 4)
        Me.tabs.Name = "tabs"
        Me.tabs.SelectedIndex = 0
        Me.tabs.Size = New System.Drawing.Size(640, 292)
        Me.tabs.TabIndex = 0
        '
        'tabGeneral
        '
        Me.tabGeneral.Controls.Add(Me.chkCreateOutputQuery)
        Me.tabGeneral.Controls.Add(Me.lblImportFilePath)
        Me.tabGeneral.Controls.Add(Me.sedFileLocation)
        Me.tabGeneral.Controls.Add(Me.chkCreateExceptionQuery)
        Me.tabGeneral.Controls.Add(Me.wbiGeneral)
        Me.tabGeneral.Location = New System.Drawing.Point(4, 22)
        Me.tabGeneral.Name = "tabGeneral"
        Me.tabGeneral.Size = New System.Drawing.Size(632, 266)
        Me.tabGeneral.TabIndex = 0
        Me.tabGeneral.Text = "1: General"
        '
        'lblImportFilePath
        '
        Me.lblImportFilePath.Location = New System.Drawing.Point(208, 58)
        Me.lblImportFilePath.Name = "lblImportFilePath"
        Me.lblImportFilePath.Size = New System.Drawing.Size(104, 16)
        Me.lblImportFilePath.TabIndex = 3
        Me.lblImportFilePath.Text = "Save import file to:"
        Me.lblImportFilePath.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'sedFileLocation
        '
        Me.sedFileLocation.ContainingControl = Me
        Me.sedFileLocation.Enabled = True
        Me.sedFileLocation.Location = New System.Drawing.Point(320, 56)
        Me.sedFileLocation.Name = "sedFileLocation"
        Me.sedFileLocation.OcxState = CType(resources.GetObject("sedFileLocation.OcxState"), System.Windows.Forms.AxHost.State)
        Me.sedFileLocation.Size = New System.Drawing.Size(304, 20)
        Me.sedFileLocation.TabIndex = 4
        '
        'chkCreateExceptionQuery
        '
        Me.chkCreateExceptionQuery.Location = New System.Drawing.Point(208, 32)
        Me.chkCreateExceptionQuery.Name = "chkCreateExceptionQuery"
        Me.chkCreateExceptionQuery.Size = New System.Drawing.Size(256, 16)
        Me.chkCreateExceptionQuery.TabIndex = 2
        Me.chkCreateExceptionQuery.Text = "Create query of exceptions"
        '
        'wbiGeneral
        '
        Me.wbiGeneral.ContainingControl = Me
        Me.wbiGeneral.Enabled = True
        Me.wbiGeneral.Location = New System.Drawing.Point(8, 8)
        Me.wbiGeneral.Name = "wbiGeneral"
        Me.wbiGeneral.OcxState = CType(resources.GetObject("wbiGeneral.OcxState"), System.Windows.Forms.AxHost.State)
        Me.wbiGeneral.Size = New System.Drawing.Size(185, 251)
        Me.wbiGeneral.TabIndex = 0
        '
        'tabOptions
        '
        Me.tabOptions.Controls.Add(Me.pnlPhoneEmailFinder)
        Me.tabOptions.Controls.Add(Me.fraReportingOptions)
        Me.tabOptions.Controls.Add(Me.fraProcessingMode)
        Me.tabOptions.Location = New System.Drawing.Point(4, 22)
        Me.tabOptions.Name = "tabOptions"
        Me.tabOptions.Size = New System.Drawing.Size(632, 266)
        Me.tabOptions.TabIndex = 1
        Me.tabOptions.Text = "2: Processing Options"
        '
        'pnlPhoneEmailFinder
        '
        Me.pnlPhoneEmailFinder.Controls.Add(Me.cboPhoneEmailTypes)
        Me.pnlPhoneEmailFinder.Controls.Add(Me.lblPhoneEmailTypes)
        Me.pnlPhoneEmailFinder.Controls.Add(Me.lblPhoneEmailFinder)
        Me.pnlPhoneEmailFinder.Location = New System.Drawing.Point(8, 88)
        Me.pnlPhoneEmailFinder.Name = "pnlPhoneEmailFinder"
        Me.pnlPhoneEmailFinder.Size = New System.Drawing.Size(616, 72)
        Me.pnlPhoneEmailFinder.TabIndex = 2
        Me.pnlPhoneEmailFinder.Visible = False
        '
        'cboPhoneEmailTypes
        '
        Me.cboPhoneEmailTypes.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboPhoneEmailTypes.Location = New System.Drawing.Point(160, 48)
        Me.cboPhoneEmailTypes.Name = "cboPhoneEmailTypes"
        Me.cboPhoneEmailTypes.Size = New System.Drawing.Size(232, 21)
        Me.cboPhoneEmailTypes.TabIndex = 5
        '
        'lblPhoneEmailTypes
        '
        Me.lblPhoneEmailTypes.Location = New System.Drawing.Point(24, 52)
        Me.lblPhoneEmailTypes.Name = "lblPhoneEmailTypes"
        Me.lblPhoneEmailTypes.Size = New System.Drawing.Size(128, 16)
        Me.lblPhoneEmailTypes.TabIndex = 4
        Me.lblPhoneEmailTypes.Text = "Alternate %1 Type:"
        Me.lblPhoneEmailTypes.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblPhoneEmailFinder
        '
        Me.lblPhoneEmailFinder.Location = New System.Drawing.Point(0, 0)
        Me.lblPhoneEmailFinder.Name = "lblPhoneEmailFinder"
        Me.lblPhoneEmailFinder.Size = New System.Drawing.Size(616, 40)
        Me.lblPhoneEmailFinder.TabIndex = 3
        Me.lblPhoneEmailFinder.Text = "When a previously unknown %1 is found, it will be added to the Constituent record" & _
            " with a %2 Type of ""%3.""  If that %2 Type has already been applied to another %1" & _
            " for that Constituent, an exception will be generated unless you specify an alter" & _
            "nate %2 Type to be applied in that circumstance."
        '
        'fraReportingOptions
        '
        Me.fraReportingOptions.Controls.Add(Me.pnlPreviewPrint)
        Me.fraReportingOptions.Controls.Add(Me.chkCreateControlReport)
        Me.fraReportingOptions.Location = New System.Drawing.Point(176, 8)
        Me.fraReportingOptions.Name = "fraReportingOptions"
        Me.fraReportingOptions.Size = New System.Drawing.Size(288, 72)
        Me.fraReportingOptions.TabIndex = 1
        Me.fraReportingOptions.TabStop = False
        Me.fraReportingOptions.Text = "Reporting Options"
        '
        'pnlPreviewPrint
        '
        Me.pnlPreviewPrint.Controls.Add(Me.optPrint)
        Me.pnlPreviewPrint.Controls.Add(Me.optPreview)
        Me.pnlPreviewPrint.Enabled = False
        Me.pnlPreviewPrint.Location = New System.Drawing.Point(144, 20)
        Me.pnlPreviewPrint.Name = "pnlPreviewPrint"
        Me.pnlPreviewPrint.Size = New System.Drawing.Size(136, 16)
        Me.pnlPreviewPrint.TabIndex = 1
        '
        'optPrint
        '
        Me.optPrint.Location = New System.Drawing.Point(80, 2)
        Me.optPrint.Name = "optPrint"
        Me.optPrint.Size = New System.Drawing.Size(48, 14)
        Me.optPrint.TabIndex = 3
        Me.optPrint.Text = "Print"
        '
        'optPreview
        '
        Me.optPreview.Checked = True
        Me.optPreview.Location = New System.Drawing.Point(8, 2)
        Me.optPreview.Name = "optPreview"
        Me.optPreview.Size = New System.Drawing.Size(64, 14)
        Me.optPreview.TabIndex = 2
        Me.optPreview.TabStop = True
        Me.optPreview.Text = "Preview"
        '
        'chkCreateControlReport
        '
        Me.chkCreateControlReport.Location = New System.Drawing.Point(8, 20)
        Me.chkCreateControlReport.Name = "chkCreateControlReport"
        Me.chkCreateControlReport.Size = New System.Drawing.Size(136, 16)
        Me.chkCreateControlReport.TabIndex = 0
        Me.chkCreateControlReport.Text = "Create Control Report"
        '
        'fraProcessingMode
        '
        Me.fraProcessingMode.Controls.Add(Me.optInteractive)
        Me.fraProcessingMode.Controls.Add(Me.optBatch)
        Me.fraProcessingMode.Location = New System.Drawing.Point(8, 8)
        Me.fraProcessingMode.Name = "fraProcessingMode"
        Me.fraProcessingMode.Size = New System.Drawing.Size(160, 72)
        Me.fraProcessingMode.TabIndex = 0
        Me.fraProcessingMode.TabStop = False
        Me.fraProcessingMode.Text = "Processing Mode"
        '
        'optInteractive
        '
        Me.optInteractive.Location = New System.Drawing.Point(16, 44)
        Me.optInteractive.Name = "optInteractive"
        Me.optInteractive.Size = New System.Drawing.Size(136, 16)
        Me.optInteractive.TabIndex = 1
        Me.optInteractive.Text = "Interactive Mode"
        '
        'optBatch
        '
        Me.optBatch.Checked = True
        Me.optBatch.Location = New System.Drawing.Point(16, 20)
        Me.optBatch.Name = "optBatch"
        Me.optBatch.Size = New System.Drawing.Size(136, 16)
        Me.optBatch.TabIndex = 0
        Me.optBatch.TabStop = True
        Me.optBatch.Text = "Batch Mode"
        '
        'tabSummary
        '
        Me.tabSummary.Controls.Add(Me.txtSummary)
        Me.tabSummary.Controls.Add(Me.lblSummaryTitle)
        Me.tabSummary.Controls.Add(Me.wbiSummary)
        Me.tabSummary.Location = New System.Drawing.Point(4, 22)
        Me.tabSummary.Name = "tabSummary"
        Me.tabSummary.Size = New System.Drawing.Size(632, 266)
        Me.tabSummary.TabIndex = 2
        Me.tabSummary.Text = "3: Summary"
        '
        'txtSummary
        '
        Me.txtSummary.Location = New System.Drawing.Point(200, 40)
        Me.txtSummary.Multiline = True
        Me.txtSummary.Name = "txtSummary"
        Me.txtSummary.ReadOnly = True
        Me.txtSummary.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtSummary.Size = New System.Drawing.Size(424, 220)
        Me.txtSummary.TabIndex = 2
        Me.txtSummary.Text = ""
        '
        'lblSummaryTitle
        '
        Me.lblSummaryTitle.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSummaryTitle.Location = New System.Drawing.Point(200, 8)
        Me.lblSummaryTitle.Name = "lblSummaryTitle"
        Me.lblSummaryTitle.Size = New System.Drawing.Size(424, 32)
        Me.lblSummaryTitle.TabIndex = 1
        Me.lblSummaryTitle.Text = "Summary of Options"
        Me.lblSummaryTitle.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'wbiSummary
        '
        Me.wbiSummary.ContainingControl = Me
        Me.wbiSummary.Enabled = True
        Me.wbiSummary.Location = New System.Drawing.Point(8, 8)
        Me.wbiSummary.Name = "wbiSummary"
        Me.wbiSummary.OcxState = CType(resources.GetObject("wbiSummary.OcxState"), System.Windows.Forms.AxHost.State)
        Me.wbiSummary.Size = New System.Drawing.Size(185, 251)
        Me.wbiSummary.TabIndex = 0
        '
        'btnSubmit
        '
        Me.btnSubmit.Location = New System.Drawing.Point(488, 304)
        Me.btnSubmit.Name = "btnSubmit"
        Me.btnSubmit.Size = New System.Drawing.Size(152, 24)
        Me.btnSubmit.TabIndex = 4
        Me.btnSubmit.Text = "&Update Now"
        '
        'btnCancel
        '
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Location = New System.Drawing.Point(168, 304)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(72, 24)
        Me.btnCancel.TabIndex = 3
        Me.btnCancel.Text = "&Cancel"
        '
        'btnBack
        '
        Me.btnBack.Enabled = False
        Me.btnBack.Location = New System.Drawing.Point(8, 304)
        Me.btnBack.Name = "btnBack"
        Me.btnBack.Size = New System.Drawing.Size(72, 24)
        Me.btnBack.TabIndex = 1
        Me.btnBack.Text = "< &Back"
        '
        'btnNext
        '
        Me.btnNext.Location = New System.Drawing.Point(88, 304)
        Me.btnNext.Name = "btnNext"
        Me.btnNext.Size = New System.Drawing.Size(72, 24)
        Me.btnNext.TabIndex = 2
        Me.btnNext.Text = "&Next >"
        '
        'chkCreateOutputQuery
        '
        Me.chkCreateOutputQuery.Location = New System.Drawing.Point(208, 8)
        Me.chkCreateOutputQuery.Name = "chkCreateOutputQuery"
        Me.chkCreateOutputQuery.Size = New System.Drawing.Size(256, 16)
        Me.chkCreateOutputQuery.TabIndex = 1
        Me.chkCreateOutputQuery.Text = "Create query of records updated"
        '
        'UpdateParametersForm
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(648, 333)
        Me.Controls.Add(Me.btnSubmit)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnBack)
        Me.Controls.Add(Me.btnNext)
        Me.Controls.Add(Me.tabs)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "UpdateParametersForm"
        Me.ShowInTaskbar = False
        Me.Text = "Update"
        Me.tabs.ResumeLayout(False)
        Me.tabGeneral.ResumeLayout(False)
        CType(Me.sedFileLocation, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.wbiGeneral, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabOptions.ResumeLayout(False)
        Me.pnlPhoneEmailFinder.ResumeLayout(False)
        Me.fraReportingOptions.ResumeLayout(False)
        Me.pnlPreviewPrint.ResumeLayout(False)
        Me.fraProcessingMode.ResumeLayout(False)
        Me.tabSummary.ResumeLayout(False)
        CType(Me.wbiSummary, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
