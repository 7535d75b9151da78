<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ReportParametersForm
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

    ' Destructor
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)

        If disposing Then
            If Not (Me.components Is Nothing) Then
                Me.components.Dispose()
            End If
        End If

        ' Release unmanaged resources
        ReleaseUnmanagedResources()

        ' Call prior method
        MyBase.Dispose(disposing)

    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents tabGeneral As System.Windows.Forms.TabPage
    Friend WithEvents tabSummary As System.Windows.Forms.TabPage
    Friend WithEvents tabs As System.Windows.Forms.TabControl
    Friend WithEvents chkCreateExceptionQuery As System.Windows.Forms.CheckBox
    Friend WithEvents btnSubmit As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnBack As System.Windows.Forms.Button
    Friend WithEvents btnNext As System.Windows.Forms.Button
    Friend WithEvents wbiGeneral As AxRE7_WebAxWrap.AxWebImageWrapper
    Friend WithEvents wbiSummary As AxRE7_WebAxWrap.AxWebImageWrapper
    Friend WithEvents lblSummaryTitle As System.Windows.Forms.Label
    Friend WithEvents txtSummary As System.Windows.Forms.TextBox
    Friend WithEvents tabFormat As System.Windows.Forms.TabPage
    Friend WithEvents lblReportOptions As System.Windows.Forms.Label
    Friend WithEvents optPreview As System.Windows.Forms.RadioButton
    Friend WithEvents optPrint As System.Windows.Forms.RadioButton
    Friend WithEvents lstFormat As System.Windows.Forms.ListBox
    Friend WithEvents pnlPageFooter As System.Windows.Forms.Panel
    Friend WithEvents pnlReportFooter As System.Windows.Forms.Panel
    Friend WithEvents pnlColorScheme As System.Windows.Forms.Panel
    Friend WithEvents fraHeadingFormat As System.Windows.Forms.GroupBox
    Friend WithEvents lblTitle As System.Windows.Forms.Label
    Friend WithEvents lblSubtitle As System.Windows.Forms.Label
    Friend WithEvents lblHeadingAlign As System.Windows.Forms.Label
    Friend WithEvents txtTitle As System.Windows.Forms.TextBox
    Friend WithEvents txtSubtitle As System.Windows.Forms.TextBox
    Friend WithEvents cboHeaderAlign As System.Windows.Forms.ComboBox
    Friend WithEvents chkPrintOrgName As System.Windows.Forms.CheckBox
    Friend WithEvents fraPageFooterText As System.Windows.Forms.GroupBox
    Friend WithEvents cboPageFooterAlign As System.Windows.Forms.ComboBox
    Friend WithEvents txtPageFooter As System.Windows.Forms.TextBox
    Friend WithEvents lblPageFooterTextAlgin As System.Windows.Forms.Label
    Friend WithEvents lblPageFooterText As System.Windows.Forms.Label
    Friend WithEvents fraDateHeader As System.Windows.Forms.GroupBox
    Friend WithEvents cboDateAlignHeader As System.Windows.Forms.ComboBox
    Friend WithEvents cboDateFormatHeader As System.Windows.Forms.ComboBox
    Friend WithEvents lblDateAlignHeader As System.Windows.Forms.Label
    Friend WithEvents lblDateFormatHeader As System.Windows.Forms.Label
    Friend WithEvents chkPrintDateHeader As System.Windows.Forms.CheckBox
    Friend WithEvents fraPageNumberHeader As System.Windows.Forms.GroupBox
    Friend WithEvents cboPageNumberAlignHeader As System.Windows.Forms.ComboBox
    Friend WithEvents cboPageNumberFormatHeader As System.Windows.Forms.ComboBox
    Friend WithEvents lblPageNumberAlignHeader As System.Windows.Forms.Label
    Friend WithEvents lblPageNumberFormatHeader As System.Windows.Forms.Label
    Friend WithEvents chkPrintHeaderOnEachPage As System.Windows.Forms.CheckBox
    Friend WithEvents fraDatePageFooter As System.Windows.Forms.GroupBox
    Friend WithEvents cboDateAlignPageFooter As System.Windows.Forms.ComboBox
    Friend WithEvents cboDateFormatPageFooter As System.Windows.Forms.ComboBox
    Friend WithEvents lblDateAlignPageFooter As System.Windows.Forms.Label
    Friend WithEvents lblDateFormatPageFooter As System.Windows.Forms.Label
    Friend WithEvents chkPrintDatePageFooter As System.Windows.Forms.CheckBox
    Friend WithEvents fraPageNumberPageFooter As System.Windows.Forms.GroupBox
    Friend WithEvents cboPageNumberAlignPageFooter As System.Windows.Forms.ComboBox
    Friend WithEvents cboPageNumberFormatPageFooter As System.Windows.Forms.ComboBox
    Friend WithEvents lblPageNumberAlignPageFooter As System.Windows.Forms.Label
    Friend WithEvents lblPageNumberFormatPageFooter As System.Windows.Forms.Label
    Friend WithEvents chkPrintPageNumberPageFooter As System.Windows.Forms.CheckBox
    Friend WithEvents fraReportFooterText As System.Windows.Forms.GroupBox
    Friend WithEvents cboReportFooterAlign As System.Windows.Forms.ComboBox
    Friend WithEvents txtReportFooter As System.Windows.Forms.TextBox
    Friend WithEvents lblReportFooterAlign As System.Windows.Forms.Label
    Friend WithEvents lblReportFooterText As System.Windows.Forms.Label
    Friend WithEvents pnlHeading As System.Windows.Forms.Panel
    Friend WithEvents chkPrintPageNumberHeader As System.Windows.Forms.CheckBox
    Friend WithEvents fraApplyColorScheme As System.Windows.Forms.GroupBox
    Friend WithEvents chkApplyColorScheme As System.Windows.Forms.CheckBox
    Friend WithEvents picColHeadingBack As System.Windows.Forms.PictureBox
    Friend WithEvents picColHeadingFore As System.Windows.Forms.PictureBox
    Friend WithEvents picGroupHeadingBack As System.Windows.Forms.PictureBox
    Friend WithEvents picGroupHeadingFore As System.Windows.Forms.PictureBox
    Friend WithEvents lblColHeadingBack As System.Windows.Forms.Label
    Friend WithEvents lblColHeadingFore As System.Windows.Forms.Label
    Friend WithEvents lblGroupHeadingBack As System.Windows.Forms.Label
    Friend WithEvents lblGroupHeadingFore As System.Windows.Forms.Label
    Friend WithEvents btnResetColorScheme As System.Windows.Forms.Button
    Friend WithEvents cd As System.Windows.Forms.ColorDialog
    Friend WithEvents pnlColorSchemeExample As System.Windows.Forms.Panel
    Friend WithEvents lblReportDataExample As System.Windows.Forms.Label
    Friend WithEvents lblGroupHeadingExample As System.Windows.Forms.Label
    Friend WithEvents lblColumnHeadingExample As System.Windows.Forms.Label
    Friend WithEvents lblSubheadingExample As System.Windows.Forms.Label
    Friend WithEvents lblReportNameExample As System.Windows.Forms.Label
    Friend WithEvents chkCreateOutputQuery As System.Windows.Forms.CheckBox

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(ReportParametersForm))
        Me.tabs = New System.Windows.Forms.TabControl()
        Me.tabGeneral = New System.Windows.Forms.TabPage()
        Me.chkCreateOutputQuery = New System.Windows.Forms.CheckBox()
        Me.optPrint = New System.Windows.Forms.RadioButton()
        Me.optPreview = New System.Windows.Forms.RadioButton()
        Me.lblReportOptions = New System.Windows.Forms.Label()
        Me.chkCreateExceptionQuery = New System.Windows.Forms.CheckBox()
        Me.wbiGeneral = New AxRE7_WebAxWrap.AxWebImageWrapper()
        Me.tabFormat = New System.Windows.Forms.TabPage()
        Me.lstFormat = New System.Windows.Forms.ListBox()
        Me.pnlColorScheme = New System.Windows.Forms.Panel()
        Me.fraApplyColorScheme = New System.Windows.Forms.GroupBox()
        Me.pnlColorSchemeExample = New System.Windows.Forms.Panel()
        Me.lblReportDataExample = New System.Windows.Forms.Label()
        Me.lblGroupHeadingExample = New System.Windows.Forms.Label()
        Me.lblColumnHeadingExample = New System.Windows.Forms.Label()
        Me.lblSubheadingExample = New System.Windows.Forms.Label()
        Me.lblReportNameExample = New System.Windows.Forms.Label()
        Me.btnResetColorScheme = New System.Windows.Forms.Button()
        Me.lblGroupHeadingFore = New System.Windows.Forms.Label()
        Me.lblGroupHeadingBack = New System.Windows.Forms.Label()
        Me.lblColHeadingFore = New System.Windows.Forms.Label()
        Me.lblColHeadingBack = New System.Windows.Forms.Label()
        Me.picGroupHeadingFore = New System.Windows.Forms.PictureBox()
        Me.picGroupHeadingBack = New System.Windows.Forms.PictureBox()
        Me.picColHeadingFore = New System.Windows.Forms.PictureBox()
        Me.picColHeadingBack = New System.Windows.Forms.PictureBox()
        Me.chkApplyColorScheme = New System.Windows.Forms.CheckBox()
        Me.pnlReportFooter = New System.Windows.Forms.Panel()
        Me.fraReportFooterText = New System.Windows.Forms.GroupBox()
        Me.cboReportFooterAlign = New System.Windows.Forms.ComboBox()
        Me.txtReportFooter = New System.Windows.Forms.TextBox()
        Me.lblReportFooterAlign = New System.Windows.Forms.Label()
        Me.lblReportFooterText = New System.Windows.Forms.Label()
        Me.pnlPageFooter = New System.Windows.Forms.Panel()
        Me.fraDatePageFooter = New System.Windows.Forms.GroupBox()
        Me.cboDateAlignPageFooter = New System.Windows.Forms.ComboBox()
        Me.cboDateFormatPageFooter = New System.Windows.Forms.ComboBox()
        Me.lblDateAlignPageFooter = New System.Windows.Forms.Label()
        Me.lblDateFormatPageFooter = New System.Windows.Forms.Label()
        Me.chkPrintDatePageFooter = New System.Windows.Forms.CheckBox()
        Me.fraPageNumberPageFooter = New System.Windows.Forms.GroupBox()
        Me.cboPageNumberAlignPageFooter = New System.Windows.Forms.ComboBox()
        Me.cboPageNumberFormatPageFooter = New System.Windows.Forms.ComboBox()
        Me.lblPageNumberAlignPageFooter = New System.Windows.Forms.Label()
        Me.lblPageNumberFormatPageFooter = New System.Windows.Forms.Label()
        Me.chkPrintPageNumberPageFooter = New System.Windows.Forms.CheckBox()
        Me.fraPageFooterText = New System.Windows.Forms.GroupBox()
        Me.cboPageFooterAlign = New System.Windows.Forms.ComboBox()
        Me.txtPageFooter = New System.Windows.Forms.TextBox()
        Me.lblPageFooterTextAlgin = New System.Windows.Forms.Label()
        Me.lblPageFooterText = New System.Windows.Forms.Label()
        Me.pnlHeading = New System.Windows.Forms.Panel()
        Me.chkPrintHeaderOnEachPage = New System.Windows.Forms.CheckBox()
        Me.fraDateHeader = New System.Windows.Forms.GroupBox()
        Me.cboDateAlignHeader = New System.Windows.Forms.ComboBox()
        Me.cboDateFormatHeader = New System.Windows.Forms.ComboBox()
        Me.lblDateAlignHeader = New System.Windows.Forms.Label()
        Me.lblDateFormatHeader = New System.Windows.Forms.Label()
        Me.chkPrintDateHeader = New System.Windows.Forms.CheckBox()
        Me.fraPageNumberHeader = New System.Windows.Forms.GroupBox()
        Me.cboPageNumberAlignHeader = New System.Windows.Forms.ComboBox()
        Me.cboPageNumberFormatHeader = New System.Windows.Forms.ComboBox()
        Me.lblPageNumberAlignHeader = New System.Windows.Forms.Label()
        Me.lblPageNumberFormatHeader = New System.Windows.Forms.Label()
        Me.chkPrintPageNumberHeader = New System.Windows.Forms.CheckBox()
        Me.fraHeadingFormat = New System.Windows.Forms.GroupBox()
        Me.chkPrintOrgName = New System.Windows.Forms.CheckBox()
        Me.cboHeaderAlign = New System.Windows.Forms.ComboBox()
        Me.txtSubtitle = New System.Windows.Forms.TextBox()
        Me.txtTitle = New System.Windows.Forms.TextBox()
        Me.lblHeadingAlign = New System.Windows.Forms.Label()
        Me.lblSubtitle = New System.Windows.Forms.Label()
        Me.lblTitle = New System.Windows.Forms.Label()
        Me.tabSummary = New System.Windows.Forms.TabPage()
        Me.txtSummary = New System.Windows.Forms.TextBox()
        Me.lblSummaryTitle = New System.Windows.Forms.Label()
        Me.wbiSummary = New AxRE7_WebAxWrap.AxWebImageWrapper()
        Me.btnSubmit = New System.Windows.Forms.Button()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.btnBack = New System.Windows.Forms.Button()
        Me.btnNext = New System.Windows.Forms.Button()
        Me.cd = New System.Windows.Forms.ColorDialog()
        Me.tabs.SuspendLayout()
        Me.tabGeneral.SuspendLayout()
        CType(Me.wbiGeneral, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabFormat.SuspendLayout()
        Me.pnlColorScheme.SuspendLayout()
        Me.fraApplyColorScheme.SuspendLayout()
        Me.pnlColorSchemeExample.SuspendLayout()
        Me.pnlReportFooter.SuspendLayout()
        Me.fraReportFooterText.SuspendLayout()
        Me.pnlPageFooter.SuspendLayout()
        Me.fraDatePageFooter.SuspendLayout()
        Me.fraPageNumberPageFooter.SuspendLayout()
        Me.fraPageFooterText.SuspendLayout()
        Me.pnlHeading.SuspendLayout()
        Me.fraDateHeader.SuspendLayout()
        Me.fraPageNumberHeader.SuspendLayout()
        Me.fraHeadingFormat.SuspendLayout()
        Me.tabSummary.SuspendLayout()
        CType(Me.wbiSummary, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'tabs
        '
        Me.tabs.Controls.Add(Me.tabGeneral)
        Me.tabs.Controls.Add(Me.tabFormat)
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
        Me.tabGeneral.Controls.Add(Me.optPrint)
        Me.tabGeneral.Controls.Add(Me.optPreview)
        Me.tabGeneral.Controls.Add(Me.lblReportOptions)
        Me.tabGeneral.Controls.Add(Me.chkCreateExceptionQuery)
        Me.tabGeneral.Controls.Add(Me.wbiGeneral)
        Me.tabGeneral.Location = New System.Drawing.Point(4, 22)
        Me.tabGeneral.Name = "tabGeneral"
        Me.tabGeneral.Size = New System.Drawing.Size(632, 266)
        Me.tabGeneral.TabIndex = 0
        Me.tabGeneral.Text = "1: General"
        '
        'chkCreateOutputQuery
        '
        Me.chkCreateOutputQuery.Location = New System.Drawing.Point(208, 32)
        Me.chkCreateOutputQuery.Name = "chkCreateOutputQuery"
        Me.chkCreateOutputQuery.Size = New System.Drawing.Size(256, 16)
        Me.chkCreateOutputQuery.TabIndex = 3
        Me.chkCreateOutputQuery.Text = "Create output query"
        '
        'optPrint
        '
        Me.optPrint.Location = New System.Drawing.Point(368, 8)
        Me.optPrint.Name = "optPrint"
        Me.optPrint.Size = New System.Drawing.Size(56, 16)
        Me.optPrint.TabIndex = 2
        Me.optPrint.Text = "Print"
        '
        'optPreview
        '
        Me.optPreview.Checked = True
        Me.optPreview.Location = New System.Drawing.Point(296, 8)
        Me.optPreview.Name = "optPreview"
        Me.optPreview.Size = New System.Drawing.Size(64, 16)
        Me.optPreview.TabIndex = 1
        Me.optPreview.TabStop = True
        Me.optPreview.Text = "Preview"
        '
        'lblReportOptions
        '
        Me.lblReportOptions.Location = New System.Drawing.Point(208, 8)
        Me.lblReportOptions.Name = "lblReportOptions"
        Me.lblReportOptions.Size = New System.Drawing.Size(88, 16)
        Me.lblReportOptions.TabIndex = 0
        Me.lblReportOptions.Text = "Report options:"
        Me.lblReportOptions.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'chkCreateExceptionQuery
        '
        Me.chkCreateExceptionQuery.Location = New System.Drawing.Point(208, 56)
        Me.chkCreateExceptionQuery.Name = "chkCreateExceptionQuery"
        Me.chkCreateExceptionQuery.Size = New System.Drawing.Size(256, 16)
        Me.chkCreateExceptionQuery.TabIndex = 4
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
        'tabFormat
        '
        Me.tabFormat.Controls.Add(Me.lstFormat)
        Me.tabFormat.Controls.Add(Me.pnlColorScheme)
        Me.tabFormat.Controls.Add(Me.pnlReportFooter)
        Me.tabFormat.Controls.Add(Me.pnlPageFooter)
        Me.tabFormat.Controls.Add(Me.pnlHeading)
        Me.tabFormat.Location = New System.Drawing.Point(4, 22)
        Me.tabFormat.Name = "tabFormat"
        Me.tabFormat.Size = New System.Drawing.Size(632, 266)
        Me.tabFormat.TabIndex = 1
        Me.tabFormat.Text = "2: Format"
        '
        'lstFormat
        '
        Me.lstFormat.IntegralHeight = False
        Me.lstFormat.Items.AddRange(New Object() {"Headings", "Page Footer", "Report Footer", "Color Scheme"})
        Me.lstFormat.Location = New System.Drawing.Point(8, 8)
        Me.lstFormat.Name = "lstFormat"
        Me.lstFormat.Size = New System.Drawing.Size(144, 248)
        Me.lstFormat.TabIndex = 0
        '
        'pnlColorScheme
        '
        Me.pnlColorScheme.Controls.Add(Me.fraApplyColorScheme)
        Me.pnlColorScheme.Location = New System.Drawing.Point(160, 8)
        Me.pnlColorScheme.Name = "pnlColorScheme"
        Me.pnlColorScheme.Size = New System.Drawing.Size(464, 248)
        Me.pnlColorScheme.TabIndex = 4
        Me.pnlColorScheme.Visible = False
        '
        'fraApplyColorScheme
        '
        Me.fraApplyColorScheme.Controls.Add(Me.pnlColorSchemeExample)
        Me.fraApplyColorScheme.Controls.Add(Me.btnResetColorScheme)
        Me.fraApplyColorScheme.Controls.Add(Me.lblGroupHeadingFore)
        Me.fraApplyColorScheme.Controls.Add(Me.lblGroupHeadingBack)
        Me.fraApplyColorScheme.Controls.Add(Me.lblColHeadingFore)
        Me.fraApplyColorScheme.Controls.Add(Me.lblColHeadingBack)
        Me.fraApplyColorScheme.Controls.Add(Me.picGroupHeadingFore)
        Me.fraApplyColorScheme.Controls.Add(Me.picGroupHeadingBack)
        Me.fraApplyColorScheme.Controls.Add(Me.picColHeadingFore)
        Me.fraApplyColorScheme.Controls.Add(Me.picColHeadingBack)
        Me.fraApplyColorScheme.Controls.Add(Me.chkApplyColorScheme)
        Me.fraApplyColorScheme.Location = New System.Drawing.Point(8, 0)
        Me.fraApplyColorScheme.Name = "fraApplyColorScheme"
        Me.fraApplyColorScheme.Size = New System.Drawing.Size(448, 152)
        Me.fraApplyColorScheme.TabIndex = 0
        Me.fraApplyColorScheme.TabStop = False
        '
        'pnlColorSchemeExample
        '
        Me.pnlColorSchemeExample.BackColor = System.Drawing.SystemColors.Window
        Me.pnlColorSchemeExample.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.pnlColorSchemeExample.Controls.Add(Me.lblReportDataExample)
        Me.pnlColorSchemeExample.Controls.Add(Me.lblGroupHeadingExample)
        Me.pnlColorSchemeExample.Controls.Add(Me.lblColumnHeadingExample)
        Me.pnlColorSchemeExample.Controls.Add(Me.lblSubheadingExample)
        Me.pnlColorSchemeExample.Controls.Add(Me.lblReportNameExample)
        Me.pnlColorSchemeExample.Location = New System.Drawing.Point(232, 16)
        Me.pnlColorSchemeExample.Name = "pnlColorSchemeExample"
        Me.pnlColorSchemeExample.Size = New System.Drawing.Size(208, 128)
        Me.pnlColorSchemeExample.TabIndex = 10
        '
        'lblReportDataExample
        '
        Me.lblReportDataExample.Font = New System.Drawing.Font("Courier New", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblReportDataExample.Location = New System.Drawing.Point(0, 84)
        Me.lblReportDataExample.Name = "lblReportDataExample"
        Me.lblReportDataExample.Size = New System.Drawing.Size(204, 40)
        Me.lblReportDataExample.TabIndex = 4
        Me.lblReportDataExample.Text = "report data report data report data report data report data report data "
        '
        'lblGroupHeadingExample
        '
        Me.lblGroupHeadingExample.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblGroupHeadingExample.Location = New System.Drawing.Point(0, 64)
        Me.lblGroupHeadingExample.Name = "lblGroupHeadingExample"
        Me.lblGroupHeadingExample.Size = New System.Drawing.Size(204, 20)
        Me.lblGroupHeadingExample.TabIndex = 3
        Me.lblGroupHeadingExample.Text = "Group Headings"
        Me.lblGroupHeadingExample.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblColumnHeadingExample
        '
        Me.lblColumnHeadingExample.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblColumnHeadingExample.Location = New System.Drawing.Point(0, 44)
        Me.lblColumnHeadingExample.Name = "lblColumnHeadingExample"
        Me.lblColumnHeadingExample.Size = New System.Drawing.Size(204, 20)
        Me.lblColumnHeadingExample.TabIndex = 2
        Me.lblColumnHeadingExample.Text = "Column Headings"
        Me.lblColumnHeadingExample.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblSubheadingExample
        '
        Me.lblSubheadingExample.Font = New System.Drawing.Font("Verdana", 11.0!, System.Drawing.FontStyle.Bold)
        Me.lblSubheadingExample.Location = New System.Drawing.Point(0, 24)
        Me.lblSubheadingExample.Name = "lblSubheadingExample"
        Me.lblSubheadingExample.Size = New System.Drawing.Size(204, 20)
        Me.lblSubheadingExample.TabIndex = 1
        Me.lblSubheadingExample.Text = "Subheading"
        Me.lblSubheadingExample.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblReportNameExample
        '
        Me.lblReportNameExample.Font = New System.Drawing.Font("Verdana", 11.0!, System.Drawing.FontStyle.Bold)
        Me.lblReportNameExample.Location = New System.Drawing.Point(0, 0)
        Me.lblReportNameExample.Name = "lblReportNameExample"
        Me.lblReportNameExample.Size = New System.Drawing.Size(204, 24)
        Me.lblReportNameExample.TabIndex = 0
        Me.lblReportNameExample.Text = "Report Name"
        Me.lblReportNameExample.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'btnResetColorScheme
        '
        Me.btnResetColorScheme.Location = New System.Drawing.Point(8, 120)
        Me.btnResetColorScheme.Name = "btnResetColorScheme"
        Me.btnResetColorScheme.Size = New System.Drawing.Size(216, 24)
        Me.btnResetColorScheme.TabIndex = 9
        Me.btnResetColorScheme.Text = "Reset to system defaults"
        '
        'lblGroupHeadingFore
        '
        Me.lblGroupHeadingFore.Location = New System.Drawing.Point(24, 96)
        Me.lblGroupHeadingFore.Name = "lblGroupHeadingFore"
        Me.lblGroupHeadingFore.Size = New System.Drawing.Size(200, 16)
        Me.lblGroupHeadingFore.TabIndex = 8
        Me.lblGroupHeadingFore.Text = "Group heading fore color"
        '
        'lblGroupHeadingBack
        '
        Me.lblGroupHeadingBack.Location = New System.Drawing.Point(24, 72)
        Me.lblGroupHeadingBack.Name = "lblGroupHeadingBack"
        Me.lblGroupHeadingBack.Size = New System.Drawing.Size(200, 16)
        Me.lblGroupHeadingBack.TabIndex = 7
        Me.lblGroupHeadingBack.Text = "Group heading back color"
        '
        'lblColHeadingFore
        '
        Me.lblColHeadingFore.Location = New System.Drawing.Point(24, 48)
        Me.lblColHeadingFore.Name = "lblColHeadingFore"
        Me.lblColHeadingFore.Size = New System.Drawing.Size(200, 16)
        Me.lblColHeadingFore.TabIndex = 6
        Me.lblColHeadingFore.Text = "Column heading fore color"
        '
        'lblColHeadingBack
        '
        Me.lblColHeadingBack.Location = New System.Drawing.Point(24, 24)
        Me.lblColHeadingBack.Name = "lblColHeadingBack"
        Me.lblColHeadingBack.Size = New System.Drawing.Size(200, 16)
        Me.lblColHeadingBack.TabIndex = 5
        Me.lblColHeadingBack.Text = "Column heading back color"
        '
        'picGroupHeadingFore
        '
        Me.picGroupHeadingFore.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.picGroupHeadingFore.Location = New System.Drawing.Point(8, 96)
        Me.picGroupHeadingFore.Name = "picGroupHeadingFore"
        Me.picGroupHeadingFore.Size = New System.Drawing.Size(13, 13)
        Me.picGroupHeadingFore.TabIndex = 4
        Me.picGroupHeadingFore.TabStop = False
        '
        'picGroupHeadingBack
        '
        Me.picGroupHeadingBack.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.picGroupHeadingBack.Location = New System.Drawing.Point(8, 72)
        Me.picGroupHeadingBack.Name = "picGroupHeadingBack"
        Me.picGroupHeadingBack.Size = New System.Drawing.Size(13, 13)
        Me.picGroupHeadingBack.TabIndex = 3
        Me.picGroupHeadingBack.TabStop = False
        '
        'picColHeadingFore
        '
        Me.picColHeadingFore.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.picColHeadingFore.Location = New System.Drawing.Point(8, 48)
        Me.picColHeadingFore.Name = "picColHeadingFore"
        Me.picColHeadingFore.Size = New System.Drawing.Size(13, 13)
        Me.picColHeadingFore.TabIndex = 2
        Me.picColHeadingFore.TabStop = False
        '
        'picColHeadingBack
        '
        Me.picColHeadingBack.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.picColHeadingBack.Location = New System.Drawing.Point(8, 24)
        Me.picColHeadingBack.Name = "picColHeadingBack"
        Me.picColHeadingBack.Size = New System.Drawing.Size(13, 13)
        Me.picColHeadingBack.TabIndex = 1
        Me.picColHeadingBack.TabStop = False
        '
        'chkApplyColorScheme
        '
        Me.chkApplyColorScheme.Location = New System.Drawing.Point(8, 0)
        Me.chkApplyColorScheme.Name = "chkApplyColorScheme"
        Me.chkApplyColorScheme.Size = New System.Drawing.Size(136, 16)
        Me.chkApplyColorScheme.TabIndex = 0
        Me.chkApplyColorScheme.Text = "Apply a Color Scheme"
        '
        'pnlReportFooter
        '
        Me.pnlReportFooter.Controls.Add(Me.fraReportFooterText)
        Me.pnlReportFooter.Location = New System.Drawing.Point(160, 8)
        Me.pnlReportFooter.Name = "pnlReportFooter"
        Me.pnlReportFooter.Size = New System.Drawing.Size(464, 248)
        Me.pnlReportFooter.TabIndex = 3
        Me.pnlReportFooter.Visible = False
        '
        'fraReportFooterText
        '
        Me.fraReportFooterText.Controls.Add(Me.cboReportFooterAlign)
        Me.fraReportFooterText.Controls.Add(Me.txtReportFooter)
        Me.fraReportFooterText.Controls.Add(Me.lblReportFooterAlign)
        Me.fraReportFooterText.Controls.Add(Me.lblReportFooterText)
        Me.fraReportFooterText.Location = New System.Drawing.Point(8, 0)
        Me.fraReportFooterText.Name = "fraReportFooterText"
        Me.fraReportFooterText.Size = New System.Drawing.Size(448, 128)
        Me.fraReportFooterText.TabIndex = 0
        Me.fraReportFooterText.TabStop = False
        Me.fraReportFooterText.Text = "Report Footer Text"
        '
        'cboReportFooterAlign
        '
        Me.cboReportFooterAlign.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboReportFooterAlign.Location = New System.Drawing.Point(64, 96)
        Me.cboReportFooterAlign.Name = "cboReportFooterAlign"
        Me.cboReportFooterAlign.Size = New System.Drawing.Size(144, 21)
        Me.cboReportFooterAlign.TabIndex = 3
        '
        'txtReportFooter
        '
        Me.txtReportFooter.Location = New System.Drawing.Point(64, 20)
        Me.txtReportFooter.Multiline = True
        Me.txtReportFooter.Name = "txtReportFooter"
        Me.txtReportFooter.Size = New System.Drawing.Size(376, 68)
        Me.txtReportFooter.TabIndex = 1
        Me.txtReportFooter.Text = ""
        '
        'lblReportFooterAlign
        '
        Me.lblReportFooterAlign.Location = New System.Drawing.Point(8, 98)
        Me.lblReportFooterAlign.Name = "lblReportFooterAlign"
        Me.lblReportFooterAlign.Size = New System.Drawing.Size(48, 16)
        Me.lblReportFooterAlign.TabIndex = 2
        Me.lblReportFooterAlign.Text = "Align:"
        Me.lblReportFooterAlign.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblReportFooterText
        '
        Me.lblReportFooterText.Location = New System.Drawing.Point(8, 22)
        Me.lblReportFooterText.Name = "lblReportFooterText"
        Me.lblReportFooterText.Size = New System.Drawing.Size(48, 16)
        Me.lblReportFooterText.TabIndex = 0
        Me.lblReportFooterText.Text = "Text:"
        Me.lblReportFooterText.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'pnlPageFooter
        '
        Me.pnlPageFooter.Controls.Add(Me.fraDatePageFooter)
        Me.pnlPageFooter.Controls.Add(Me.fraPageNumberPageFooter)
        Me.pnlPageFooter.Controls.Add(Me.fraPageFooterText)
        Me.pnlPageFooter.Location = New System.Drawing.Point(160, 8)
        Me.pnlPageFooter.Name = "pnlPageFooter"
        Me.pnlPageFooter.Size = New System.Drawing.Size(464, 248)
        Me.pnlPageFooter.TabIndex = 2
        Me.pnlPageFooter.Visible = False
        '
        'fraDatePageFooter
        '
        Me.fraDatePageFooter.Controls.Add(Me.cboDateAlignPageFooter)
        Me.fraDatePageFooter.Controls.Add(Me.cboDateFormatPageFooter)
        Me.fraDatePageFooter.Controls.Add(Me.lblDateAlignPageFooter)
        Me.fraDatePageFooter.Controls.Add(Me.lblDateFormatPageFooter)
        Me.fraDatePageFooter.Controls.Add(Me.chkPrintDatePageFooter)
        Me.fraDatePageFooter.Location = New System.Drawing.Point(236, 136)
        Me.fraDatePageFooter.Name = "fraDatePageFooter"
        Me.fraDatePageFooter.Size = New System.Drawing.Size(220, 80)
        Me.fraDatePageFooter.TabIndex = 5
        Me.fraDatePageFooter.TabStop = False
        '
        'cboDateAlignPageFooter
        '
        Me.cboDateAlignPageFooter.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboDateAlignPageFooter.Location = New System.Drawing.Point(64, 50)
        Me.cboDateAlignPageFooter.Name = "cboDateAlignPageFooter"
        Me.cboDateAlignPageFooter.Size = New System.Drawing.Size(144, 21)
        Me.cboDateAlignPageFooter.TabIndex = 4
        '
        'cboDateFormatPageFooter
        '
        Me.cboDateFormatPageFooter.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboDateFormatPageFooter.Location = New System.Drawing.Point(64, 20)
        Me.cboDateFormatPageFooter.Name = "cboDateFormatPageFooter"
        Me.cboDateFormatPageFooter.Size = New System.Drawing.Size(144, 21)
        Me.cboDateFormatPageFooter.TabIndex = 2
        '
        'lblDateAlignPageFooter
        '
        Me.lblDateAlignPageFooter.Location = New System.Drawing.Point(8, 52)
        Me.lblDateAlignPageFooter.Name = "lblDateAlignPageFooter"
        Me.lblDateAlignPageFooter.Size = New System.Drawing.Size(48, 16)
        Me.lblDateAlignPageFooter.TabIndex = 3
        Me.lblDateAlignPageFooter.Text = "Align:"
        Me.lblDateAlignPageFooter.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblDateFormatPageFooter
        '
        Me.lblDateFormatPageFooter.Location = New System.Drawing.Point(8, 22)
        Me.lblDateFormatPageFooter.Name = "lblDateFormatPageFooter"
        Me.lblDateFormatPageFooter.Size = New System.Drawing.Size(48, 16)
        Me.lblDateFormatPageFooter.TabIndex = 1
        Me.lblDateFormatPageFooter.Text = "Format:"
        Me.lblDateFormatPageFooter.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'chkPrintDatePageFooter
        '
        Me.chkPrintDatePageFooter.Location = New System.Drawing.Point(8, 0)
        Me.chkPrintDatePageFooter.Name = "chkPrintDatePageFooter"
        Me.chkPrintDatePageFooter.Size = New System.Drawing.Size(160, 16)
        Me.chkPrintDatePageFooter.TabIndex = 0
        Me.chkPrintDatePageFooter.Text = "Print report date in heading"
        '
        'fraPageNumberPageFooter
        '
        Me.fraPageNumberPageFooter.Controls.Add(Me.cboPageNumberAlignPageFooter)
        Me.fraPageNumberPageFooter.Controls.Add(Me.cboPageNumberFormatPageFooter)
        Me.fraPageNumberPageFooter.Controls.Add(Me.lblPageNumberAlignPageFooter)
        Me.fraPageNumberPageFooter.Controls.Add(Me.lblPageNumberFormatPageFooter)
        Me.fraPageNumberPageFooter.Controls.Add(Me.chkPrintPageNumberPageFooter)
        Me.fraPageNumberPageFooter.Location = New System.Drawing.Point(8, 136)
        Me.fraPageNumberPageFooter.Name = "fraPageNumberPageFooter"
        Me.fraPageNumberPageFooter.Size = New System.Drawing.Size(220, 80)
        Me.fraPageNumberPageFooter.TabIndex = 1
        Me.fraPageNumberPageFooter.TabStop = False
        '
        'cboPageNumberAlignPageFooter
        '
        Me.cboPageNumberAlignPageFooter.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboPageNumberAlignPageFooter.Location = New System.Drawing.Point(64, 50)
        Me.cboPageNumberAlignPageFooter.Name = "cboPageNumberAlignPageFooter"
        Me.cboPageNumberAlignPageFooter.Size = New System.Drawing.Size(144, 21)
        Me.cboPageNumberAlignPageFooter.TabIndex = 4
        '
        'cboPageNumberFormatPageFooter
        '
        Me.cboPageNumberFormatPageFooter.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboPageNumberFormatPageFooter.Location = New System.Drawing.Point(64, 20)
        Me.cboPageNumberFormatPageFooter.Name = "cboPageNumberFormatPageFooter"
        Me.cboPageNumberFormatPageFooter.Size = New System.Drawing.Size(144, 21)
        Me.cboPageNumberFormatPageFooter.TabIndex = 2
        '
        'lblPageNumberAlignPageFooter
        '
        Me.lblPageNumberAlignPageFooter.Location = New System.Drawing.Point(8, 52)
        Me.lblPageNumberAlignPageFooter.Name = "lblPageNumberAlignPageFooter"
        Me.lblPageNumberAlignPageFooter.Size = New System.Drawing.Size(48, 16)
        Me.lblPageNumberAlignPageFooter.TabIndex = 3
        Me.lblPageNumberAlignPageFooter.Text = "Align:"
        Me.lblPageNumberAlignPageFooter.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblPageNumberFormatPageFooter
        '
        Me.lblPageNumberFormatPageFooter.Location = New System.Drawing.Point(8, 22)
        Me.lblPageNumberFormatPageFooter.Name = "lblPageNumberFormatPageFooter"
        Me.lblPageNumberFormatPageFooter.Size = New System.Drawing.Size(48, 16)
        Me.lblPageNumberFormatPageFooter.TabIndex = 1
        Me.lblPageNumberFormatPageFooter.Text = "Format:"
        Me.lblPageNumberFormatPageFooter.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'chkPrintPageNumberPageFooter
        '
        Me.chkPrintPageNumberPageFooter.Location = New System.Drawing.Point(8, 0)
        Me.chkPrintPageNumberPageFooter.Name = "chkPrintPageNumberPageFooter"
        Me.chkPrintPageNumberPageFooter.Size = New System.Drawing.Size(176, 16)
        Me.chkPrintPageNumberPageFooter.TabIndex = 0
        Me.chkPrintPageNumberPageFooter.Text = "Print page number in heading"
        '
        'fraPageFooterText
        '
        Me.fraPageFooterText.Controls.Add(Me.cboPageFooterAlign)
        Me.fraPageFooterText.Controls.Add(Me.txtPageFooter)
        Me.fraPageFooterText.Controls.Add(Me.lblPageFooterTextAlgin)
        Me.fraPageFooterText.Controls.Add(Me.lblPageFooterText)
        Me.fraPageFooterText.Location = New System.Drawing.Point(8, 0)
        Me.fraPageFooterText.Name = "fraPageFooterText"
        Me.fraPageFooterText.Size = New System.Drawing.Size(448, 128)
        Me.fraPageFooterText.TabIndex = 0
        Me.fraPageFooterText.TabStop = False
        Me.fraPageFooterText.Text = "Page Footer Text"
        '
        'cboPageFooterAlign
        '
        Me.cboPageFooterAlign.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboPageFooterAlign.Location = New System.Drawing.Point(64, 96)
        Me.cboPageFooterAlign.Name = "cboPageFooterAlign"
        Me.cboPageFooterAlign.Size = New System.Drawing.Size(144, 21)
        Me.cboPageFooterAlign.TabIndex = 3
        '
        'txtPageFooter
        '
        Me.txtPageFooter.Location = New System.Drawing.Point(64, 20)
        Me.txtPageFooter.Multiline = True
        Me.txtPageFooter.Name = "txtPageFooter"
        Me.txtPageFooter.Size = New System.Drawing.Size(376, 68)
        Me.txtPageFooter.TabIndex = 1
        Me.txtPageFooter.Text = ""
        '
        'lblPageFooterTextAlgin
        '
        Me.lblPageFooterTextAlgin.Location = New System.Drawing.Point(8, 98)
        Me.lblPageFooterTextAlgin.Name = "lblPageFooterTextAlgin"
        Me.lblPageFooterTextAlgin.Size = New System.Drawing.Size(48, 16)
        Me.lblPageFooterTextAlgin.TabIndex = 2
        Me.lblPageFooterTextAlgin.Text = "Align:"
        Me.lblPageFooterTextAlgin.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblPageFooterText
        '
        Me.lblPageFooterText.Location = New System.Drawing.Point(8, 22)
        Me.lblPageFooterText.Name = "lblPageFooterText"
        Me.lblPageFooterText.Size = New System.Drawing.Size(48, 16)
        Me.lblPageFooterText.TabIndex = 0
        Me.lblPageFooterText.Text = "Text:"
        Me.lblPageFooterText.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'pnlHeading
        '
        Me.pnlHeading.Controls.Add(Me.chkPrintHeaderOnEachPage)
        Me.pnlHeading.Controls.Add(Me.fraDateHeader)
        Me.pnlHeading.Controls.Add(Me.fraPageNumberHeader)
        Me.pnlHeading.Controls.Add(Me.fraHeadingFormat)
        Me.pnlHeading.Location = New System.Drawing.Point(160, 8)
        Me.pnlHeading.Name = "pnlHeading"
        Me.pnlHeading.Size = New System.Drawing.Size(464, 248)
        Me.pnlHeading.TabIndex = 1
        Me.pnlHeading.Visible = False
        '
        'chkPrintHeaderOnEachPage
        '
        Me.chkPrintHeaderOnEachPage.Location = New System.Drawing.Point(8, 224)
        Me.chkPrintHeaderOnEachPage.Name = "chkPrintHeaderOnEachPage"
        Me.chkPrintHeaderOnEachPage.Size = New System.Drawing.Size(448, 16)
        Me.chkPrintHeaderOnEachPage.TabIndex = 3
        Me.chkPrintHeaderOnEachPage.Text = "Print report heading on each page"
        '
        'fraDateHeader
        '
        Me.fraDateHeader.Controls.Add(Me.cboDateAlignHeader)
        Me.fraDateHeader.Controls.Add(Me.cboDateFormatHeader)
        Me.fraDateHeader.Controls.Add(Me.lblDateAlignHeader)
        Me.fraDateHeader.Controls.Add(Me.lblDateFormatHeader)
        Me.fraDateHeader.Controls.Add(Me.chkPrintDateHeader)
        Me.fraDateHeader.Location = New System.Drawing.Point(236, 136)
        Me.fraDateHeader.Name = "fraDateHeader"
        Me.fraDateHeader.Size = New System.Drawing.Size(220, 80)
        Me.fraDateHeader.TabIndex = 2
        Me.fraDateHeader.TabStop = False
        '
        'cboDateAlignHeader
        '
        Me.cboDateAlignHeader.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboDateAlignHeader.Location = New System.Drawing.Point(64, 50)
        Me.cboDateAlignHeader.Name = "cboDateAlignHeader"
        Me.cboDateAlignHeader.Size = New System.Drawing.Size(144, 21)
        Me.cboDateAlignHeader.TabIndex = 4
        '
        'cboDateFormatHeader
        '
        Me.cboDateFormatHeader.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboDateFormatHeader.Location = New System.Drawing.Point(64, 20)
        Me.cboDateFormatHeader.Name = "cboDateFormatHeader"
        Me.cboDateFormatHeader.Size = New System.Drawing.Size(144, 21)
        Me.cboDateFormatHeader.TabIndex = 2
        '
        'lblDateAlignHeader
        '
        Me.lblDateAlignHeader.Location = New System.Drawing.Point(8, 52)
        Me.lblDateAlignHeader.Name = "lblDateAlignHeader"
        Me.lblDateAlignHeader.Size = New System.Drawing.Size(48, 16)
        Me.lblDateAlignHeader.TabIndex = 3
        Me.lblDateAlignHeader.Text = "Align:"
        Me.lblDateAlignHeader.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblDateFormatHeader
        '
        Me.lblDateFormatHeader.Location = New System.Drawing.Point(8, 22)
        Me.lblDateFormatHeader.Name = "lblDateFormatHeader"
        Me.lblDateFormatHeader.Size = New System.Drawing.Size(48, 16)
        Me.lblDateFormatHeader.TabIndex = 1
        Me.lblDateFormatHeader.Text = "Format:"
        Me.lblDateFormatHeader.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'chkPrintDateHeader
        '
        Me.chkPrintDateHeader.Location = New System.Drawing.Point(8, 0)
        Me.chkPrintDateHeader.Name = "chkPrintDateHeader"
        Me.chkPrintDateHeader.Size = New System.Drawing.Size(160, 16)
        Me.chkPrintDateHeader.TabIndex = 0
        Me.chkPrintDateHeader.Text = "Print report date in heading"
        '
        'fraPageNumberHeader
        '
        Me.fraPageNumberHeader.Controls.Add(Me.cboPageNumberAlignHeader)
        Me.fraPageNumberHeader.Controls.Add(Me.cboPageNumberFormatHeader)
        Me.fraPageNumberHeader.Controls.Add(Me.lblPageNumberAlignHeader)
        Me.fraPageNumberHeader.Controls.Add(Me.lblPageNumberFormatHeader)
        Me.fraPageNumberHeader.Controls.Add(Me.chkPrintPageNumberHeader)
        Me.fraPageNumberHeader.Location = New System.Drawing.Point(8, 136)
        Me.fraPageNumberHeader.Name = "fraPageNumberHeader"
        Me.fraPageNumberHeader.Size = New System.Drawing.Size(220, 80)
        Me.fraPageNumberHeader.TabIndex = 1
        Me.fraPageNumberHeader.TabStop = False
        '
        'cboPageNumberAlignHeader
        '
        Me.cboPageNumberAlignHeader.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboPageNumberAlignHeader.Location = New System.Drawing.Point(64, 50)
        Me.cboPageNumberAlignHeader.Name = "cboPageNumberAlignHeader"
        Me.cboPageNumberAlignHeader.Size = New System.Drawing.Size(144, 21)
        Me.cboPageNumberAlignHeader.TabIndex = 4
        '
        'cboPageNumberFormatHeader
        '
        Me.cboPageNumberFormatHeader.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboPageNumberFormatHeader.Location = New System.Drawing.Point(64, 20)
        Me.cboPageNumberFormatHeader.Name = "cboPageNumberFormatHeader"
        Me.cboPageNumberFormatHeader.Size = New System.Drawing.Size(144, 21)
        Me.cboPageNumberFormatHeader.TabIndex = 2
        '
        'lblPageNumberAlignHeader
        '
        Me.lblPageNumberAlignHeader.Location = New System.Drawing.Point(8, 52)
        Me.lblPageNumberAlignHeader.Name = "lblPageNumberAlignHeader"
        Me.lblPageNumberAlignHeader.Size = New System.Drawing.Size(48, 16)
        Me.lblPageNumberAlignHeader.TabIndex = 3
        Me.lblPageNumberAlignHeader.Text = "Align:"
        Me.lblPageNumberAlignHeader.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblPageNumberFormatHeader
        '
        Me.lblPageNumberFormatHeader.Location = New System.Drawing.Point(8, 22)
        Me.lblPageNumberFormatHeader.Name = "lblPageNumberFormatHeader"
        Me.lblPageNumberFormatHeader.Size = New System.Drawing.Size(48, 16)
        Me.lblPageNumberFormatHeader.TabIndex = 1
        Me.lblPageNumberFormatHeader.Text = "Format:"
        Me.lblPageNumberFormatHeader.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'chkPrintPageNumberHeader
        '
        Me.chkPrintPageNumberHeader.Location = New System.Drawing.Point(8, 0)
        Me.chkPrintPageNumberHeader.Name = "chkPrintPageNumberHeader"
        Me.chkPrintPageNumberHeader.Size = New System.Drawing.Size(176, 16)
        Me.chkPrintPageNumberHeader.TabIndex = 0
        Me.chkPrintPageNumberHeader.Text = "Print page number in heading"
        '
        'fraHeadingFormat
        '
        Me.fraHeadingFormat.Controls.Add(Me.chkPrintOrgName)
        Me.fraHeadingFormat.Controls.Add(Me.cboHeaderAlign)
        Me.fraHeadingFormat.Controls.Add(Me.txtSubtitle)
        Me.fraHeadingFormat.Controls.Add(Me.txtTitle)
        Me.fraHeadingFormat.Controls.Add(Me.lblHeadingAlign)
        Me.fraHeadingFormat.Controls.Add(Me.lblSubtitle)
        Me.fraHeadingFormat.Controls.Add(Me.lblTitle)
        Me.fraHeadingFormat.Location = New System.Drawing.Point(8, 0)
        Me.fraHeadingFormat.Name = "fraHeadingFormat"
        Me.fraHeadingFormat.Size = New System.Drawing.Size(448, 128)
        Me.fraHeadingFormat.TabIndex = 0
        Me.fraHeadingFormat.TabStop = False
        Me.fraHeadingFormat.Text = "Heading Format"
        '
        'chkPrintOrgName
        '
        Me.chkPrintOrgName.Location = New System.Drawing.Point(64, 104)
        Me.chkPrintOrgName.Name = "chkPrintOrgName"
        Me.chkPrintOrgName.Size = New System.Drawing.Size(376, 16)
        Me.chkPrintOrgName.TabIndex = 6
        Me.chkPrintOrgName.Text = "Print organization name in header"
        '
        'cboHeaderAlign
        '
        Me.cboHeaderAlign.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboHeaderAlign.Location = New System.Drawing.Point(64, 76)
        Me.cboHeaderAlign.Name = "cboHeaderAlign"
        Me.cboHeaderAlign.Size = New System.Drawing.Size(144, 21)
        Me.cboHeaderAlign.TabIndex = 5
        '
        'txtSubtitle
        '
        Me.txtSubtitle.Location = New System.Drawing.Point(64, 48)
        Me.txtSubtitle.Name = "txtSubtitle"
        Me.txtSubtitle.Size = New System.Drawing.Size(376, 20)
        Me.txtSubtitle.TabIndex = 3
        Me.txtSubtitle.Text = ""
        '
        'txtTitle
        '
        Me.txtTitle.Location = New System.Drawing.Point(64, 20)
        Me.txtTitle.Name = "txtTitle"
        Me.txtTitle.Size = New System.Drawing.Size(376, 20)
        Me.txtTitle.TabIndex = 1
        Me.txtTitle.Text = ""
        '
        'lblHeadingAlign
        '
        Me.lblHeadingAlign.Location = New System.Drawing.Point(8, 78)
        Me.lblHeadingAlign.Name = "lblHeadingAlign"
        Me.lblHeadingAlign.Size = New System.Drawing.Size(48, 16)
        Me.lblHeadingAlign.TabIndex = 4
        Me.lblHeadingAlign.Text = "Align:"
        Me.lblHeadingAlign.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblSubtitle
        '
        Me.lblSubtitle.Location = New System.Drawing.Point(8, 50)
        Me.lblSubtitle.Name = "lblSubtitle"
        Me.lblSubtitle.Size = New System.Drawing.Size(48, 16)
        Me.lblSubtitle.TabIndex = 2
        Me.lblSubtitle.Text = "Subtitle:"
        Me.lblSubtitle.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblTitle
        '
        Me.lblTitle.Location = New System.Drawing.Point(8, 22)
        Me.lblTitle.Name = "lblTitle"
        Me.lblTitle.Size = New System.Drawing.Size(48, 16)
        Me.lblTitle.TabIndex = 0
        Me.lblTitle.Text = "Title:"
        Me.lblTitle.TextAlign = System.Drawing.ContentAlignment.MiddleRight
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
        Me.btnSubmit.Text = "&Run Report Now"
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
        'cd
        '
        Me.cd.SolidColorOnly = True
        '
        'ReportParametersForm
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
        Me.Name = "ReportParametersForm"
        Me.ShowInTaskbar = False
        Me.Text = "Report"
        Me.tabs.ResumeLayout(False)
        Me.tabGeneral.ResumeLayout(False)
        CType(Me.wbiGeneral, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabFormat.ResumeLayout(False)
        Me.pnlColorScheme.ResumeLayout(False)
        Me.fraApplyColorScheme.ResumeLayout(False)
        Me.pnlColorSchemeExample.ResumeLayout(False)
        Me.pnlReportFooter.ResumeLayout(False)
        Me.fraReportFooterText.ResumeLayout(False)
        Me.pnlPageFooter.ResumeLayout(False)
        Me.fraDatePageFooter.ResumeLayout(False)
        Me.fraPageNumberPageFooter.ResumeLayout(False)
        Me.fraPageFooterText.ResumeLayout(False)
        Me.pnlHeading.ResumeLayout(False)
        Me.fraDateHeader.ResumeLayout(False)
        Me.fraPageNumberHeader.ResumeLayout(False)
        Me.fraHeadingFormat.ResumeLayout(False)
        Me.tabSummary.ResumeLayout(False)
        CType(Me.wbiSummary, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

#End Region

End Class
