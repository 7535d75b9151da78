Partial Class ExportForm
  Inherits System.Windows.Forms.Form

  Protected Overrides Sub Dispose(ByVal disposing As Boolean)
    If disposing Then
      If Not (components Is Nothing) Then
        components.Dispose()
      End If
    End If
    ReleaseUnmanagedResources()
    MyBase.Dispose(disposing)
  End Sub

  Private components As System.ComponentModel.IContainer

  ' NOTE: The following procedure is required by the Windows Form Designer
  ' It can be modified using the Windows Form Designer.  
  ' Do not modify it using the code editor.
  Friend WithEvents btnBack As System.Windows.Forms.Button
  Friend WithEvents btnNext As System.Windows.Forms.Button
  Friend WithEvents btnCancel As System.Windows.Forms.Button
  Friend WithEvents btnSubmit As System.Windows.Forms.Button
  Friend WithEvents btnIncludeRecords As System.Windows.Forms.Button
  Friend WithEvents lblIncludeRecords As System.Windows.Forms.Label
  Friend WithEvents grpAddresses As System.Windows.Forms.GroupBox
  Friend WithEvents btnIncludeAddresses As System.Windows.Forms.Button
  Friend WithEvents lblIncludeAddresses As System.Windows.Forms.Label
  Friend WithEvents grpIncludeConstituents As System.Windows.Forms.GroupBox
  Friend WithEvents chkIncludeConstituents_Inactive As System.Windows.Forms.CheckBox
  Friend WithEvents chkIncludeConstituents_Deceased As System.Windows.Forms.CheckBox
  Friend WithEvents chkIncludeConstituents_NoValidAddress As System.Windows.Forms.CheckBox
  Friend WithEvents tabs As System.Windows.Forms.TabControl
  Friend WithEvents tabGeneral As System.Windows.Forms.TabPage
  Friend WithEvents tabSummary As System.Windows.Forms.TabPage
  Friend WithEvents txtSummary As System.Windows.Forms.TextBox
  Friend WithEvents grpHoH As System.Windows.Forms.GroupBox
  Friend WithEvents optHoH_BothSeparately As System.Windows.Forms.RadioButton
  Friend WithEvents optHoH_FirstFound As System.Windows.Forms.RadioButton
  Friend WithEvents optHoH_HoHOnly As System.Windows.Forms.RadioButton
  Friend WithEvents pnlReportOptions As System.Windows.Forms.Panel
  Friend WithEvents pnlPreviewPrint As System.Windows.Forms.Panel
  Friend WithEvents optPrint As System.Windows.Forms.RadioButton
  Friend WithEvents optPreview As System.Windows.Forms.RadioButton
  Friend WithEvents chkCreateOutputQuery As System.Windows.Forms.CheckBox
  Friend WithEvents chkCreateExceptionQuery As System.Windows.Forms.CheckBox
  Friend WithEvents chkCreateControlReport As System.Windows.Forms.CheckBox
  Friend WithEvents grpPhoneEmail As System.Windows.Forms.GroupBox
  Friend WithEvents cboEmail As System.Windows.Forms.ComboBox
  Friend WithEvents cboPhone As System.Windows.Forms.ComboBox
  Friend WithEvents grpPhoneFinder As System.Windows.Forms.GroupBox
  Friend WithEvents chkPhoneFinder_DoNotCall As System.Windows.Forms.CheckBox
  Friend WithEvents chkPhoneFinder_Verify As System.Windows.Forms.CheckBox
  Friend WithEvents ofd As System.Windows.Forms.OpenFileDialog
  Friend WithEvents lblSummaryTitle As System.Windows.Forms.Label
  Friend WithEvents wbiSummary As AxRE7_WebAxWrap.AxWebImageWrapper
  Friend WithEvents lblPhoneFinder_DoNotCall As System.Windows.Forms.Label
  Friend WithEvents tabContact As System.Windows.Forms.TabPage
  Friend WithEvents txtContactName As System.Windows.Forms.TextBox
  Friend WithEvents txtContactPhone As System.Windows.Forms.TextBox
  Friend WithEvents txtContactEmail As System.Windows.Forms.TextBox
  Friend WithEvents lblContactName As System.Windows.Forms.Label
  Friend WithEvents lblContactPhone As System.Windows.Forms.Label
  Friend WithEvents lblContactEmail As System.Windows.Forms.Label
  Friend WithEvents lblOrgWebSite As System.Windows.Forms.Label
  Friend WithEvents txtOrgWebSite As System.Windows.Forms.TextBox
  Friend WithEvents lblOrgPhone As System.Windows.Forms.Label
  Friend WithEvents lblOrgAddress As System.Windows.Forms.Label
  Friend WithEvents lblOrgName As System.Windows.Forms.Label
  Friend WithEvents txtOrgPhone As System.Windows.Forms.TextBox
  Friend WithEvents txtOrgAddress As System.Windows.Forms.TextBox
  Friend WithEvents txtOrgName As System.Windows.Forms.TextBox
  Friend WithEvents browser As AxSHDocVw.AxWebBrowser
  Friend WithEvents lblContact As System.Windows.Forms.Label
  Friend WithEvents tabEmail2 As System.Windows.Forms.TabPage
  Friend WithEvents tabEmail As System.Windows.Forms.TabPage
  Friend WithEvents lblEmailType As System.Windows.Forms.Label
  Friend WithEvents lblPhoneType As System.Windows.Forms.Label
  Friend WithEvents lblEmailInstructions1 As System.Windows.Forms.Label
  Friend WithEvents lblEmailReplyTo As System.Windows.Forms.Label
  Friend WithEvents lblEmailSubject As System.Windows.Forms.Label
  Friend WithEvents txtEmailReplyTo As System.Windows.Forms.TextBox
  Friend WithEvents txtEmailFrom As System.Windows.Forms.TextBox
  Friend WithEvents lblEmailInstructions2 As System.Windows.Forms.Label
  Friend WithEvents txtEmailSubject As System.Windows.Forms.TextBox
  Friend WithEvents lblEmailFrom As System.Windows.Forms.Label
  Friend WithEvents pnlLine1 As System.Windows.Forms.Panel
  Friend WithEvents pnlLine2 As System.Windows.Forms.Panel
  <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
    Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ExportForm))
    Me.tabs = New System.Windows.Forms.TabControl()
    Me.tabGeneral = New System.Windows.Forms.TabPage()
    Me.grpPhoneFinder = New System.Windows.Forms.GroupBox()
    Me.lblPhoneFinder_DoNotCall = New System.Windows.Forms.Label()
    Me.chkPhoneFinder_DoNotCall = New System.Windows.Forms.CheckBox()
    Me.chkPhoneFinder_Verify = New System.Windows.Forms.CheckBox()
    Me.grpPhoneEmail = New System.Windows.Forms.GroupBox()
    Me.lblEmailType = New System.Windows.Forms.Label()
    Me.cboEmail = New System.Windows.Forms.ComboBox()
    Me.lblPhoneType = New System.Windows.Forms.Label()
    Me.cboPhone = New System.Windows.Forms.ComboBox()
    Me.pnlReportOptions = New System.Windows.Forms.Panel()
    Me.pnlPreviewPrint = New System.Windows.Forms.Panel()
    Me.optPrint = New System.Windows.Forms.RadioButton()
    Me.optPreview = New System.Windows.Forms.RadioButton()
    Me.chkCreateOutputQuery = New System.Windows.Forms.CheckBox()
    Me.chkCreateExceptionQuery = New System.Windows.Forms.CheckBox()
    Me.chkCreateControlReport = New System.Windows.Forms.CheckBox()
    Me.grpHoH = New System.Windows.Forms.GroupBox()
    Me.optHoH_BothSeparately = New System.Windows.Forms.RadioButton()
    Me.optHoH_FirstFound = New System.Windows.Forms.RadioButton()
    Me.optHoH_HoHOnly = New System.Windows.Forms.RadioButton()
    Me.grpIncludeConstituents = New System.Windows.Forms.GroupBox()
    Me.chkIncludeConstituents_NoValidAddress = New System.Windows.Forms.CheckBox()
    Me.chkIncludeConstituents_Deceased = New System.Windows.Forms.CheckBox()
    Me.chkIncludeConstituents_Inactive = New System.Windows.Forms.CheckBox()
    Me.grpAddresses = New System.Windows.Forms.GroupBox()
    Me.lblIncludeAddresses = New System.Windows.Forms.Label()
    Me.btnIncludeAddresses = New System.Windows.Forms.Button()
    Me.lblIncludeRecords = New System.Windows.Forms.Label()
    Me.btnIncludeRecords = New System.Windows.Forms.Button()
    Me.tabEmail = New System.Windows.Forms.TabPage()
    Me.pnlLine2 = New System.Windows.Forms.Panel()
    Me.pnlLine1 = New System.Windows.Forms.Panel()
    Me.lblEmailReplyTo = New System.Windows.Forms.Label()
    Me.lblEmailSubject = New System.Windows.Forms.Label()
    Me.lblEmailFrom = New System.Windows.Forms.Label()
    Me.txtEmailReplyTo = New System.Windows.Forms.TextBox()
    Me.txtEmailSubject = New System.Windows.Forms.TextBox()
    Me.txtEmailFrom = New System.Windows.Forms.TextBox()
    Me.lblEmailInstructions2 = New System.Windows.Forms.Label()
    Me.lblEmailInstructions1 = New System.Windows.Forms.Label()
    Me.tabEmail2 = New System.Windows.Forms.TabPage()
    Me.browser = New AxSHDocVw.AxWebBrowser()
    Me.lblOrgWebSite = New System.Windows.Forms.Label()
    Me.txtOrgWebSite = New System.Windows.Forms.TextBox()
    Me.lblOrgPhone = New System.Windows.Forms.Label()
    Me.lblOrgAddress = New System.Windows.Forms.Label()
    Me.lblOrgName = New System.Windows.Forms.Label()
    Me.txtOrgPhone = New System.Windows.Forms.TextBox()
    Me.txtOrgAddress = New System.Windows.Forms.TextBox()
    Me.txtOrgName = New System.Windows.Forms.TextBox()
    Me.tabContact = New System.Windows.Forms.TabPage()
    Me.lblContact = New System.Windows.Forms.Label()
    Me.lblContactEmail = New System.Windows.Forms.Label()
    Me.lblContactPhone = New System.Windows.Forms.Label()
    Me.lblContactName = New System.Windows.Forms.Label()
    Me.txtContactEmail = New System.Windows.Forms.TextBox()
    Me.txtContactPhone = New System.Windows.Forms.TextBox()
    Me.txtContactName = New System.Windows.Forms.TextBox()
    Me.tabSummary = New System.Windows.Forms.TabPage()
    Me.lblSummaryTitle = New System.Windows.Forms.Label()
    Me.wbiSummary = New AxRE7_WebAxWrap.AxWebImageWrapper()
    Me.txtSummary = New System.Windows.Forms.TextBox()
    Me.btnBack = New System.Windows.Forms.Button()
    Me.btnNext = New System.Windows.Forms.Button()
    Me.btnCancel = New System.Windows.Forms.Button()
    Me.btnSubmit = New System.Windows.Forms.Button()
    Me.ofd = New System.Windows.Forms.OpenFileDialog()
    Me.tabs.SuspendLayout()
    Me.tabGeneral.SuspendLayout()
    Me.grpPhoneFinder.SuspendLayout()
    Me.grpPhoneEmail.SuspendLayout()
    Me.pnlReportOptions.SuspendLayout()
    Me.pnlPreviewPrint.SuspendLayout()
    Me.grpHoH.SuspendLayout()
    Me.grpIncludeConstituents.SuspendLayout()
    Me.grpAddresses.SuspendLayout()
    Me.tabEmail.SuspendLayout()
    Me.tabEmail2.SuspendLayout()
    CType(Me.browser, System.ComponentModel.ISupportInitialize).BeginInit()
    Me.tabContact.SuspendLayout()
    Me.tabSummary.SuspendLayout()
    CType(Me.wbiSummary, System.ComponentModel.ISupportInitialize).BeginInit()
    Me.SuspendLayout()
    '
    'tabs
    '
    Me.tabs.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
          Or System.Windows.Forms.AnchorStyles.Left) _
          Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.tabs.Controls.Add(Me.tabGeneral)
    Me.tabs.Controls.Add(Me.tabEmail)
    Me.tabs.Controls.Add(Me.tabEmail2)
    Me.tabs.Controls.Add(Me.tabContact)
    Me.tabs.Controls.Add(Me.tabSummary)
    Me.tabs.Location = New System.Drawing.Point(4, 4)
    Me.tabs.Name = "tabs"
    Me.tabs.SelectedIndex = 0
    Me.tabs.Size = New System.Drawing.Size(640, 292)
    Me.tabs.TabIndex = 0
    '
    'tabGeneral
    '
    Me.tabGeneral.Controls.Add(Me.grpPhoneFinder)
    Me.tabGeneral.Controls.Add(Me.grpPhoneEmail)
    Me.tabGeneral.Controls.Add(Me.pnlReportOptions)
    Me.tabGeneral.Controls.Add(Me.grpHoH)
    Me.tabGeneral.Controls.Add(Me.grpIncludeConstituents)
    Me.tabGeneral.Controls.Add(Me.grpAddresses)
    Me.tabGeneral.Controls.Add(Me.lblIncludeRecords)
    Me.tabGeneral.Controls.Add(Me.btnIncludeRecords)
    Me.tabGeneral.Location = New System.Drawing.Point(4, 22)
    Me.tabGeneral.Name = "tabGeneral"
    Me.tabGeneral.Size = New System.Drawing.Size(632, 266)
    Me.tabGeneral.TabIndex = 0
    Me.tabGeneral.Text = "1: General"
    Me.tabGeneral.ToolTipText = "General"
    '
    'grpPhoneFinder
    '
    Me.grpPhoneFinder.Controls.Add(Me.lblPhoneFinder_DoNotCall)
    Me.grpPhoneFinder.Controls.Add(Me.chkPhoneFinder_DoNotCall)
    Me.grpPhoneFinder.Controls.Add(Me.chkPhoneFinder_Verify)
    Me.grpPhoneFinder.Location = New System.Drawing.Point(320, 184)
    Me.grpPhoneFinder.Name = "grpPhoneFinder"
    Me.grpPhoneFinder.Size = New System.Drawing.Size(304, 72)
    Me.grpPhoneFinder.TabIndex = 7
    Me.grpPhoneFinder.TabStop = False
    Me.grpPhoneFinder.Text = "PhoneFinder Processing"
    Me.grpPhoneFinder.Visible = False
    '
    'lblPhoneFinder_DoNotCall
    '
    Me.lblPhoneFinder_DoNotCall.Location = New System.Drawing.Point(32, 52)
    Me.lblPhoneFinder_DoNotCall.Name = "lblPhoneFinder_DoNotCall"
    Me.lblPhoneFinder_DoNotCall.Size = New System.Drawing.Size(264, 16)
    Me.lblPhoneFinder_DoNotCall.TabIndex = 2
    Me.lblPhoneFinder_DoNotCall.Text = "(Additional charge applies)"
    '
    'chkPhoneFinder_DoNotCall
    '
    Me.chkPhoneFinder_DoNotCall.Location = New System.Drawing.Point(16, 36)
    Me.chkPhoneFinder_DoNotCall.Name = "chkPhoneFinder_DoNotCall"
    Me.chkPhoneFinder_DoNotCall.Size = New System.Drawing.Size(280, 16)
    Me.chkPhoneFinder_DoNotCall.TabIndex = 1
    Me.chkPhoneFinder_DoNotCall.Text = "Return 'Do Not Call' information"
    '
    'chkPhoneFinder_Verify
    '
    Me.chkPhoneFinder_Verify.Checked = True
    Me.chkPhoneFinder_Verify.CheckState = System.Windows.Forms.CheckState.Checked
    Me.chkPhoneFinder_Verify.Location = New System.Drawing.Point(16, 16)
    Me.chkPhoneFinder_Verify.Name = "chkPhoneFinder_Verify"
    Me.chkPhoneFinder_Verify.Size = New System.Drawing.Size(280, 16)
    Me.chkPhoneFinder_Verify.TabIndex = 0
    Me.chkPhoneFinder_Verify.Text = "Verify phone numbers"
    '
    'grpPhoneEmail
    '
    Me.grpPhoneEmail.Controls.Add(Me.lblEmailType)
    Me.grpPhoneEmail.Controls.Add(Me.cboEmail)
    Me.grpPhoneEmail.Controls.Add(Me.lblPhoneType)
    Me.grpPhoneEmail.Controls.Add(Me.cboPhone)
    Me.grpPhoneEmail.Location = New System.Drawing.Point(320, 8)
    Me.grpPhoneEmail.Name = "grpPhoneEmail"
    Me.grpPhoneEmail.Size = New System.Drawing.Size(304, 80)
    Me.grpPhoneEmail.TabIndex = 3
    Me.grpPhoneEmail.TabStop = False
    Me.grpPhoneEmail.Text = "Phone/Email Type to Use"
    '
    'lblEmailType
    '
    Me.lblEmailType.Location = New System.Drawing.Point(8, 52)
    Me.lblEmailType.Name = "lblEmailType"
    Me.lblEmailType.Size = New System.Drawing.Size(80, 16)
    Me.lblEmailType.TabIndex = 2
    Me.lblEmailType.Text = "Email Type:"
    Me.lblEmailType.TextAlign = System.Drawing.ContentAlignment.MiddleRight
    '
    'cboEmail
    '
    Me.cboEmail.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
    Me.cboEmail.Location = New System.Drawing.Point(96, 48)
    Me.cboEmail.Name = "cboEmail"
    Me.cboEmail.Size = New System.Drawing.Size(200, 21)
    Me.cboEmail.TabIndex = 3
    '
    'lblPhoneType
    '
    Me.lblPhoneType.Location = New System.Drawing.Point(8, 20)
    Me.lblPhoneType.Name = "lblPhoneType"
    Me.lblPhoneType.Size = New System.Drawing.Size(80, 16)
    Me.lblPhoneType.TabIndex = 0
    Me.lblPhoneType.Text = "Phone Type:"
    Me.lblPhoneType.TextAlign = System.Drawing.ContentAlignment.MiddleRight
    '
    'cboPhone
    '
    Me.cboPhone.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
    Me.cboPhone.Location = New System.Drawing.Point(96, 16)
    Me.cboPhone.Name = "cboPhone"
    Me.cboPhone.Size = New System.Drawing.Size(200, 21)
    Me.cboPhone.TabIndex = 1
    '
    'pnlReportOptions
    '
    Me.pnlReportOptions.Controls.Add(Me.pnlPreviewPrint)
    Me.pnlReportOptions.Controls.Add(Me.chkCreateOutputQuery)
    Me.pnlReportOptions.Controls.Add(Me.chkCreateExceptionQuery)
    Me.pnlReportOptions.Controls.Add(Me.chkCreateControlReport)
    Me.pnlReportOptions.Location = New System.Drawing.Point(8, 184)
    Me.pnlReportOptions.Name = "pnlReportOptions"
    Me.pnlReportOptions.Size = New System.Drawing.Size(304, 80)
    Me.pnlReportOptions.TabIndex = 6
    '
    'pnlPreviewPrint
    '
    Me.pnlPreviewPrint.Controls.Add(Me.optPrint)
    Me.pnlPreviewPrint.Controls.Add(Me.optPreview)
    Me.pnlPreviewPrint.Enabled = False
    Me.pnlPreviewPrint.Location = New System.Drawing.Point(128, 0)
    Me.pnlPreviewPrint.Name = "pnlPreviewPrint"
    Me.pnlPreviewPrint.Size = New System.Drawing.Size(136, 16)
    Me.pnlPreviewPrint.TabIndex = 1
    '
    'optPrint
    '
    Me.optPrint.Location = New System.Drawing.Point(80, 2)
    Me.optPrint.Name = "optPrint"
    Me.optPrint.Size = New System.Drawing.Size(48, 14)
    Me.optPrint.TabIndex = 1
    Me.optPrint.Text = "Print"
    '
    'optPreview
    '
    Me.optPreview.Checked = True
    Me.optPreview.Location = New System.Drawing.Point(8, 2)
    Me.optPreview.Name = "optPreview"
    Me.optPreview.Size = New System.Drawing.Size(64, 14)
    Me.optPreview.TabIndex = 0
    Me.optPreview.TabStop = True
    Me.optPreview.Text = "Preview"
    '
    'chkCreateOutputQuery
    '
    Me.chkCreateOutputQuery.Location = New System.Drawing.Point(0, 39)
    Me.chkCreateOutputQuery.Name = "chkCreateOutputQuery"
    Me.chkCreateOutputQuery.Size = New System.Drawing.Size(152, 16)
    Me.chkCreateOutputQuery.TabIndex = 4
    Me.chkCreateOutputQuery.Text = "Create output query"
    '
    'chkCreateExceptionQuery
    '
    Me.chkCreateExceptionQuery.Location = New System.Drawing.Point(0, 19)
    Me.chkCreateExceptionQuery.Name = "chkCreateExceptionQuery"
    Me.chkCreateExceptionQuery.Size = New System.Drawing.Size(152, 16)
    Me.chkCreateExceptionQuery.TabIndex = 3
    Me.chkCreateExceptionQuery.Text = "Create exception query"
    '
    'chkCreateControlReport
    '
    Me.chkCreateControlReport.Location = New System.Drawing.Point(0, -1)
    Me.chkCreateControlReport.Name = "chkCreateControlReport"
    Me.chkCreateControlReport.Size = New System.Drawing.Size(128, 16)
    Me.chkCreateControlReport.TabIndex = 0
    Me.chkCreateControlReport.Text = "Create control report"
    '
    'grpHoH
    '
    Me.grpHoH.Controls.Add(Me.optHoH_BothSeparately)
    Me.grpHoH.Controls.Add(Me.optHoH_FirstFound)
    Me.grpHoH.Controls.Add(Me.optHoH_HoHOnly)
    Me.grpHoH.Location = New System.Drawing.Point(8, 96)
    Me.grpHoH.Name = "grpHoH"
    Me.grpHoH.Size = New System.Drawing.Size(304, 80)
    Me.grpHoH.TabIndex = 4
    Me.grpHoH.TabStop = False
    Me.grpHoH.Text = "'Head of Household' Processing"
    '
    'optHoH_BothSeparately
    '
    Me.optHoH_BothSeparately.Checked = True
    Me.optHoH_BothSeparately.Location = New System.Drawing.Point(8, 56)
    Me.optHoH_BothSeparately.Name = "optHoH_BothSeparately"
    Me.optHoH_BothSeparately.Size = New System.Drawing.Size(288, 16)
    Me.optHoH_BothSeparately.TabIndex = 2
    Me.optHoH_BothSeparately.TabStop = True
    Me.optHoH_BothSeparately.Text = "Export both constituents separately"
    '
    'optHoH_FirstFound
    '
    Me.optHoH_FirstFound.Location = New System.Drawing.Point(8, 36)
    Me.optHoH_FirstFound.Name = "optHoH_FirstFound"
    Me.optHoH_FirstFound.Size = New System.Drawing.Size(288, 16)
    Me.optHoH_FirstFound.TabIndex = 1
    Me.optHoH_FirstFound.Text = "Export first constituent found"
    '
    'optHoH_HoHOnly
    '
    Me.optHoH_HoHOnly.Location = New System.Drawing.Point(8, 16)
    Me.optHoH_HoHOnly.Name = "optHoH_HoHOnly"
    Me.optHoH_HoHOnly.Size = New System.Drawing.Size(288, 16)
    Me.optHoH_HoHOnly.TabIndex = 0
    Me.optHoH_HoHOnly.Text = "Export only constituents marked 'Head of Household'"
    '
    'grpIncludeConstituents
    '
    Me.grpIncludeConstituents.Controls.Add(Me.chkIncludeConstituents_NoValidAddress)
    Me.grpIncludeConstituents.Controls.Add(Me.chkIncludeConstituents_Deceased)
    Me.grpIncludeConstituents.Controls.Add(Me.chkIncludeConstituents_Inactive)
    Me.grpIncludeConstituents.Location = New System.Drawing.Point(320, 96)
    Me.grpIncludeConstituents.Name = "grpIncludeConstituents"
    Me.grpIncludeConstituents.Size = New System.Drawing.Size(304, 80)
    Me.grpIncludeConstituents.TabIndex = 5
    Me.grpIncludeConstituents.TabStop = False
    Me.grpIncludeConstituents.Text = "Include these Constituents"
    '
    'chkIncludeConstituents_NoValidAddress
    '
    Me.chkIncludeConstituents_NoValidAddress.Location = New System.Drawing.Point(16, 56)
    Me.chkIncludeConstituents_NoValidAddress.Name = "chkIncludeConstituents_NoValidAddress"
    Me.chkIncludeConstituents_NoValidAddress.Size = New System.Drawing.Size(280, 16)
    Me.chkIncludeConstituents_NoValidAddress.TabIndex = 2
    Me.chkIncludeConstituents_NoValidAddress.Text = "Constituents with no valid address"
    '
    'chkIncludeConstituents_Deceased
    '
    Me.chkIncludeConstituents_Deceased.Location = New System.Drawing.Point(16, 36)
    Me.chkIncludeConstituents_Deceased.Name = "chkIncludeConstituents_Deceased"
    Me.chkIncludeConstituents_Deceased.Size = New System.Drawing.Size(280, 16)
    Me.chkIncludeConstituents_Deceased.TabIndex = 1
    Me.chkIncludeConstituents_Deceased.Text = "Deceased constituents"
    '
    'chkIncludeConstituents_Inactive
    '
    Me.chkIncludeConstituents_Inactive.Checked = True
    Me.chkIncludeConstituents_Inactive.CheckState = System.Windows.Forms.CheckState.Checked
    Me.chkIncludeConstituents_Inactive.Location = New System.Drawing.Point(16, 16)
    Me.chkIncludeConstituents_Inactive.Name = "chkIncludeConstituents_Inactive"
    Me.chkIncludeConstituents_Inactive.Size = New System.Drawing.Size(280, 16)
    Me.chkIncludeConstituents_Inactive.TabIndex = 0
    Me.chkIncludeConstituents_Inactive.Text = "Inactive constituents"
    '
    'grpAddresses
    '
    Me.grpAddresses.Controls.Add(Me.lblIncludeAddresses)
    Me.grpAddresses.Controls.Add(Me.btnIncludeAddresses)
    Me.grpAddresses.Location = New System.Drawing.Point(8, 40)
    Me.grpAddresses.Name = "grpAddresses"
    Me.grpAddresses.Size = New System.Drawing.Size(304, 48)
    Me.grpAddresses.TabIndex = 2
    Me.grpAddresses.TabStop = False
    Me.grpAddresses.Text = "Addresses to Check"
    '
    'lblIncludeAddresses
    '
    Me.lblIncludeAddresses.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.lblIncludeAddresses.Location = New System.Drawing.Point(88, 22)
    Me.lblIncludeAddresses.Name = "lblIncludeAddresses"
    Me.lblIncludeAddresses.Size = New System.Drawing.Size(208, 16)
    Me.lblIncludeAddresses.TabIndex = 1
    Me.lblIncludeAddresses.Text = "All addresses"
    Me.lblIncludeAddresses.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
    '
    'btnIncludeAddresses
    '
    Me.btnIncludeAddresses.Location = New System.Drawing.Point(8, 16)
    Me.btnIncludeAddresses.Name = "btnIncludeAddresses"
    Me.btnIncludeAddresses.Size = New System.Drawing.Size(75, 23)
    Me.btnIncludeAddresses.TabIndex = 0
    Me.btnIncludeAddresses.Text = "Include..."
    '
    'lblIncludeRecords
    '
    Me.lblIncludeRecords.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.lblIncludeRecords.Location = New System.Drawing.Point(89, 12)
    Me.lblIncludeRecords.Name = "lblIncludeRecords"
    Me.lblIncludeRecords.Size = New System.Drawing.Size(223, 16)
    Me.lblIncludeRecords.TabIndex = 1
    Me.lblIncludeRecords.Text = "All records"
    Me.lblIncludeRecords.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
    '
    'btnIncludeRecords
    '
    Me.btnIncludeRecords.Location = New System.Drawing.Point(8, 8)
    Me.btnIncludeRecords.Name = "btnIncludeRecords"
    Me.btnIncludeRecords.Size = New System.Drawing.Size(75, 23)
    Me.btnIncludeRecords.TabIndex = 0
    Me.btnIncludeRecords.Text = "Include..."
    '
    'tabEmail
    '
    Me.tabEmail.Controls.Add(Me.pnlLine2)
    Me.tabEmail.Controls.Add(Me.pnlLine1)
    Me.tabEmail.Controls.Add(Me.lblEmailReplyTo)
    Me.tabEmail.Controls.Add(Me.lblEmailSubject)
    Me.tabEmail.Controls.Add(Me.lblEmailFrom)
    Me.tabEmail.Controls.Add(Me.txtEmailReplyTo)
    Me.tabEmail.Controls.Add(Me.txtEmailSubject)
    Me.tabEmail.Controls.Add(Me.txtEmailFrom)
    Me.tabEmail.Controls.Add(Me.lblEmailInstructions2)
    Me.tabEmail.Controls.Add(Me.lblEmailInstructions1)
    Me.tabEmail.Location = New System.Drawing.Point(4, 22)
    Me.tabEmail.Name = "tabEmail"
    Me.tabEmail.Size = New System.Drawing.Size(632, 266)
    Me.tabEmail.TabIndex = 4
    Me.tabEmail.Text = "2: Opt Out Email"
    '
    'pnlLine2
    '
    Me.pnlLine2.BackColor = System.Drawing.SystemColors.Window
    Me.pnlLine2.ForeColor = System.Drawing.SystemColors.Window
    Me.pnlLine2.Location = New System.Drawing.Point(8, 45)
    Me.pnlLine2.Name = "pnlLine2"
    Me.pnlLine2.Size = New System.Drawing.Size(616, 1)
    Me.pnlLine2.TabIndex = 14
    '
    'pnlLine1
    '
    Me.pnlLine1.BackColor = System.Drawing.SystemColors.ControlDark
    Me.pnlLine1.ForeColor = System.Drawing.SystemColors.ControlDark
    Me.pnlLine1.Location = New System.Drawing.Point(8, 43)
    Me.pnlLine1.Name = "pnlLine1"
    Me.pnlLine1.Size = New System.Drawing.Size(616, 1)
    Me.pnlLine1.TabIndex = 13
    '
    'lblEmailReplyTo
    '
    Me.lblEmailReplyTo.Location = New System.Drawing.Point(16, 146)
    Me.lblEmailReplyTo.Name = "lblEmailReplyTo"
    Me.lblEmailReplyTo.Size = New System.Drawing.Size(88, 16)
    Me.lblEmailReplyTo.TabIndex = 5
    Me.lblEmailReplyTo.Text = "Reply To:"
    Me.lblEmailReplyTo.TextAlign = System.Drawing.ContentAlignment.MiddleRight
    '
    'lblEmailSubject
    '
    Me.lblEmailSubject.Location = New System.Drawing.Point(16, 122)
    Me.lblEmailSubject.Name = "lblEmailSubject"
    Me.lblEmailSubject.Size = New System.Drawing.Size(88, 16)
    Me.lblEmailSubject.TabIndex = 4
    Me.lblEmailSubject.Text = "Subject:"
    Me.lblEmailSubject.TextAlign = System.Drawing.ContentAlignment.MiddleRight
    '
    'lblEmailFrom
    '
    Me.lblEmailFrom.Location = New System.Drawing.Point(16, 98)
    Me.lblEmailFrom.Name = "lblEmailFrom"
    Me.lblEmailFrom.Size = New System.Drawing.Size(88, 16)
    Me.lblEmailFrom.TabIndex = 2
    Me.lblEmailFrom.Text = "From:"
    Me.lblEmailFrom.TextAlign = System.Drawing.ContentAlignment.MiddleRight
    '
    'txtEmailReplyTo
    '
    Me.txtEmailReplyTo.Location = New System.Drawing.Point(112, 144)
    Me.txtEmailReplyTo.MaxLength = 255
    Me.txtEmailReplyTo.Name = "txtEmailReplyTo"
    Me.txtEmailReplyTo.Size = New System.Drawing.Size(224, 20)
    Me.txtEmailReplyTo.TabIndex = 6
    '
    'txtEmailSubject
    '
    Me.txtEmailSubject.Location = New System.Drawing.Point(112, 120)
    Me.txtEmailSubject.MaxLength = 60
    Me.txtEmailSubject.Name = "txtEmailSubject"
    Me.txtEmailSubject.Size = New System.Drawing.Size(224, 20)
    Me.txtEmailSubject.TabIndex = 5
    '
    'txtEmailFrom
    '
    Me.txtEmailFrom.Location = New System.Drawing.Point(112, 96)
    Me.txtEmailFrom.MaxLength = 255
    Me.txtEmailFrom.Name = "txtEmailFrom"
    Me.txtEmailFrom.Size = New System.Drawing.Size(224, 20)
    Me.txtEmailFrom.TabIndex = 3
    '
    'lblEmailInstructions2
    '
    Me.lblEmailInstructions2.Location = New System.Drawing.Point(8, 56)
    Me.lblEmailInstructions2.Name = "lblEmailInstructions2"
    Me.lblEmailInstructions2.Size = New System.Drawing.Size(616, 32)
    Me.lblEmailInstructions2.TabIndex = 1
    Me.lblEmailInstructions2.Text = "Provide an email address in the Reply To field if you prefer replies to this emai" & _
        "l be sent to a different email address than the one entered in the From field."
    '
    'lblEmailInstructions1
    '
    Me.lblEmailInstructions1.Location = New System.Drawing.Point(8, 8)
    Me.lblEmailInstructions1.Name = "lblEmailInstructions1"
    Me.lblEmailInstructions1.Size = New System.Drawing.Size(616, 28)
    Me.lblEmailInstructions1.TabIndex = 0
    Me.lblEmailInstructions1.Text = resources.GetString("lblEmailInstructions1.Text")
    '
    'tabEmail2
    '
    Me.tabEmail2.Controls.Add(Me.browser)
    Me.tabEmail2.Controls.Add(Me.lblOrgWebSite)
    Me.tabEmail2.Controls.Add(Me.txtOrgWebSite)
    Me.tabEmail2.Controls.Add(Me.lblOrgPhone)
    Me.tabEmail2.Controls.Add(Me.lblOrgAddress)
    Me.tabEmail2.Controls.Add(Me.lblOrgName)
    Me.tabEmail2.Controls.Add(Me.txtOrgPhone)
    Me.tabEmail2.Controls.Add(Me.txtOrgAddress)
    Me.tabEmail2.Controls.Add(Me.txtOrgName)
    Me.tabEmail2.Location = New System.Drawing.Point(4, 22)
    Me.tabEmail2.Name = "tabEmail2"
    Me.tabEmail2.Size = New System.Drawing.Size(632, 266)
    Me.tabEmail2.TabIndex = 2
    Me.tabEmail2.Text = "3: Opt Out Email 2"
    Me.tabEmail2.ToolTipText = "Opt Out Email"
    '
    'browser
    '
    Me.browser.Enabled = True
    Me.browser.Location = New System.Drawing.Point(8, 110)
    Me.browser.OcxState = CType(resources.GetObject("browser.OcxState"), System.Windows.Forms.AxHost.State)
    Me.browser.Size = New System.Drawing.Size(616, 150)
    Me.browser.TabIndex = 10
    '
    'lblOrgWebSite
    '
    Me.lblOrgWebSite.Location = New System.Drawing.Point(8, 82)
    Me.lblOrgWebSite.Name = "lblOrgWebSite"
    Me.lblOrgWebSite.Size = New System.Drawing.Size(88, 16)
    Me.lblOrgWebSite.TabIndex = 6
    Me.lblOrgWebSite.Text = "Web Site:"
    Me.lblOrgWebSite.TextAlign = System.Drawing.ContentAlignment.MiddleRight
    '
    'txtOrgWebSite
    '
    Me.txtOrgWebSite.Location = New System.Drawing.Point(104, 80)
    Me.txtOrgWebSite.MaxLength = 255
    Me.txtOrgWebSite.Name = "txtOrgWebSite"
    Me.txtOrgWebSite.Size = New System.Drawing.Size(224, 20)
    Me.txtOrgWebSite.TabIndex = 7
    '
    'lblOrgPhone
    '
    Me.lblOrgPhone.Location = New System.Drawing.Point(8, 58)
    Me.lblOrgPhone.Name = "lblOrgPhone"
    Me.lblOrgPhone.Size = New System.Drawing.Size(88, 16)
    Me.lblOrgPhone.TabIndex = 4
    Me.lblOrgPhone.Text = "Phone Number:"
    Me.lblOrgPhone.TextAlign = System.Drawing.ContentAlignment.MiddleRight
    '
    'lblOrgAddress
    '
    Me.lblOrgAddress.Location = New System.Drawing.Point(8, 34)
    Me.lblOrgAddress.Name = "lblOrgAddress"
    Me.lblOrgAddress.Size = New System.Drawing.Size(88, 16)
    Me.lblOrgAddress.TabIndex = 2
    Me.lblOrgAddress.Text = "Address:"
    Me.lblOrgAddress.TextAlign = System.Drawing.ContentAlignment.MiddleRight
    '
    'lblOrgName
    '
    Me.lblOrgName.Location = New System.Drawing.Point(8, 10)
    Me.lblOrgName.Name = "lblOrgName"
    Me.lblOrgName.Size = New System.Drawing.Size(88, 16)
    Me.lblOrgName.TabIndex = 0
    Me.lblOrgName.Text = "Organization:"
    Me.lblOrgName.TextAlign = System.Drawing.ContentAlignment.MiddleRight
    '
    'txtOrgPhone
    '
    Me.txtOrgPhone.Location = New System.Drawing.Point(104, 56)
    Me.txtOrgPhone.MaxLength = 255
    Me.txtOrgPhone.Name = "txtOrgPhone"
    Me.txtOrgPhone.Size = New System.Drawing.Size(224, 20)
    Me.txtOrgPhone.TabIndex = 5
    '
    'txtOrgAddress
    '
    Me.txtOrgAddress.Location = New System.Drawing.Point(104, 32)
    Me.txtOrgAddress.MaxLength = 255
    Me.txtOrgAddress.Name = "txtOrgAddress"
    Me.txtOrgAddress.Size = New System.Drawing.Size(224, 20)
    Me.txtOrgAddress.TabIndex = 3
    '
    'txtOrgName
    '
    Me.txtOrgName.Location = New System.Drawing.Point(104, 8)
    Me.txtOrgName.MaxLength = 255
    Me.txtOrgName.Name = "txtOrgName"
    Me.txtOrgName.Size = New System.Drawing.Size(224, 20)
    Me.txtOrgName.TabIndex = 1
    '
    'tabContact
    '
    Me.tabContact.Controls.Add(Me.lblContact)
    Me.tabContact.Controls.Add(Me.lblContactEmail)
    Me.tabContact.Controls.Add(Me.lblContactPhone)
    Me.tabContact.Controls.Add(Me.lblContactName)
    Me.tabContact.Controls.Add(Me.txtContactEmail)
    Me.tabContact.Controls.Add(Me.txtContactPhone)
    Me.tabContact.Controls.Add(Me.txtContactName)
    Me.tabContact.Location = New System.Drawing.Point(4, 22)
    Me.tabContact.Name = "tabContact"
    Me.tabContact.Size = New System.Drawing.Size(632, 266)
    Me.tabContact.TabIndex = 3
    Me.tabContact.Text = "2: Contact Information"
    '
    'lblContact
    '
    Me.lblContact.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
          Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.lblContact.Location = New System.Drawing.Point(8, 8)
    Me.lblContact.Name = "lblContact"
    Me.lblContact.Size = New System.Drawing.Size(622, 32)
    Me.lblContact.TabIndex = 0
    Me.lblContact.Text = "Please provide us with your name, phone number and email address, so that we may " & _
        "contact you should we have questions about this submission."
    '
    'lblContactEmail
    '
    Me.lblContactEmail.Location = New System.Drawing.Point(8, 98)
    Me.lblContactEmail.Name = "lblContactEmail"
    Me.lblContactEmail.Size = New System.Drawing.Size(88, 16)
    Me.lblContactEmail.TabIndex = 5
    Me.lblContactEmail.Text = "Email Address:"
    Me.lblContactEmail.TextAlign = System.Drawing.ContentAlignment.MiddleRight
    '
    'lblContactPhone
    '
    Me.lblContactPhone.Location = New System.Drawing.Point(8, 74)
    Me.lblContactPhone.Name = "lblContactPhone"
    Me.lblContactPhone.Size = New System.Drawing.Size(88, 16)
    Me.lblContactPhone.TabIndex = 3
    Me.lblContactPhone.Text = "Phone Number:"
    Me.lblContactPhone.TextAlign = System.Drawing.ContentAlignment.MiddleRight
    '
    'lblContactName
    '
    Me.lblContactName.Location = New System.Drawing.Point(8, 50)
    Me.lblContactName.Name = "lblContactName"
    Me.lblContactName.Size = New System.Drawing.Size(88, 16)
    Me.lblContactName.TabIndex = 1
    Me.lblContactName.Text = "Your Name:"
    Me.lblContactName.TextAlign = System.Drawing.ContentAlignment.MiddleRight
    '
    'txtContactEmail
    '
    Me.txtContactEmail.Location = New System.Drawing.Point(104, 96)
    Me.txtContactEmail.MaxLength = 255
    Me.txtContactEmail.Name = "txtContactEmail"
    Me.txtContactEmail.Size = New System.Drawing.Size(224, 20)
    Me.txtContactEmail.TabIndex = 6
    '
    'txtContactPhone
    '
    Me.txtContactPhone.Location = New System.Drawing.Point(104, 72)
    Me.txtContactPhone.MaxLength = 255
    Me.txtContactPhone.Name = "txtContactPhone"
    Me.txtContactPhone.Size = New System.Drawing.Size(224, 20)
    Me.txtContactPhone.TabIndex = 4
    '
    'txtContactName
    '
    Me.txtContactName.Location = New System.Drawing.Point(104, 48)
    Me.txtContactName.MaxLength = 255
    Me.txtContactName.Name = "txtContactName"
    Me.txtContactName.Size = New System.Drawing.Size(224, 20)
    Me.txtContactName.TabIndex = 2
    '
    'tabSummary
    '
    Me.tabSummary.Controls.Add(Me.lblSummaryTitle)
    Me.tabSummary.Controls.Add(Me.wbiSummary)
    Me.tabSummary.Controls.Add(Me.txtSummary)
    Me.tabSummary.Location = New System.Drawing.Point(4, 22)
    Me.tabSummary.Name = "tabSummary"
    Me.tabSummary.Size = New System.Drawing.Size(632, 266)
    Me.tabSummary.TabIndex = 1
    Me.tabSummary.Text = "3: Summary"
    Me.tabSummary.ToolTipText = "Summary"
    '
    'lblSummaryTitle
    '
    Me.lblSummaryTitle.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.lblSummaryTitle.Location = New System.Drawing.Point(200, 8)
    Me.lblSummaryTitle.Name = "lblSummaryTitle"
    Me.lblSummaryTitle.Size = New System.Drawing.Size(424, 32)
    Me.lblSummaryTitle.TabIndex = 3
    Me.lblSummaryTitle.Text = "Summary of Options"
    Me.lblSummaryTitle.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
    '
    'wbiSummary
    '
    Me.wbiSummary.Enabled = True
    Me.wbiSummary.Location = New System.Drawing.Point(8, 8)
    Me.wbiSummary.Name = "wbiSummary"
    Me.wbiSummary.OcxState = CType(resources.GetObject("wbiSummary.OcxState"), System.Windows.Forms.AxHost.State)
    Me.wbiSummary.Size = New System.Drawing.Size(185, 251)
    Me.wbiSummary.TabIndex = 2
    '
    'txtSummary
    '
    Me.txtSummary.BackColor = System.Drawing.SystemColors.Control
    Me.txtSummary.Location = New System.Drawing.Point(200, 40)
    Me.txtSummary.Multiline = True
    Me.txtSummary.Name = "txtSummary"
    Me.txtSummary.ReadOnly = True
    Me.txtSummary.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
    Me.txtSummary.Size = New System.Drawing.Size(424, 220)
    Me.txtSummary.TabIndex = 1
    '
    'btnBack
    '
    Me.btnBack.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
    Me.btnBack.Enabled = False
    Me.btnBack.Location = New System.Drawing.Point(8, 304)
    Me.btnBack.Name = "btnBack"
    Me.btnBack.Size = New System.Drawing.Size(72, 24)
    Me.btnBack.TabIndex = 1
    Me.btnBack.Text = "< &Back"
    '
    'btnNext
    '
    Me.btnNext.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
    Me.btnNext.Location = New System.Drawing.Point(88, 304)
    Me.btnNext.Name = "btnNext"
    Me.btnNext.Size = New System.Drawing.Size(72, 24)
    Me.btnNext.TabIndex = 2
    Me.btnNext.Text = "&Next >"
    '
    'btnCancel
    '
    Me.btnCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
    Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
    Me.btnCancel.Location = New System.Drawing.Point(168, 304)
    Me.btnCancel.Name = "btnCancel"
    Me.btnCancel.Size = New System.Drawing.Size(72, 24)
    Me.btnCancel.TabIndex = 3
    Me.btnCancel.Text = "&Cancel"
    '
    'btnSubmit
    '
    Me.btnSubmit.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.btnSubmit.Location = New System.Drawing.Point(488, 304)
    Me.btnSubmit.Name = "btnSubmit"
    Me.btnSubmit.Size = New System.Drawing.Size(152, 24)
    Me.btnSubmit.TabIndex = 4
    Me.btnSubmit.Text = "&Submit File Now"
    '
    'ofd
    '
    Me.ofd.Filter = "HTML files|*.html; *.htm|All files|*.*"
    '
    'ExportForm
    '
    Me.AcceptButton = Me.btnSubmit
    Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
    Me.CancelButton = Me.btnCancel
    Me.ClientSize = New System.Drawing.Size(648, 333)
    Me.Controls.Add(Me.btnSubmit)
    Me.Controls.Add(Me.btnCancel)
    Me.Controls.Add(Me.btnBack)
    Me.Controls.Add(Me.tabs)
    Me.Controls.Add(Me.btnNext)
    Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
    Me.MaximizeBox = False
    Me.MinimizeBox = False
    Me.Name = "ExportForm"
    Me.ShowInTaskbar = False
    Me.Text = "Create Export File"
    Me.tabs.ResumeLayout(False)
    Me.tabGeneral.ResumeLayout(False)
    Me.grpPhoneFinder.ResumeLayout(False)
    Me.grpPhoneEmail.ResumeLayout(False)
    Me.pnlReportOptions.ResumeLayout(False)
    Me.pnlPreviewPrint.ResumeLayout(False)
    Me.grpHoH.ResumeLayout(False)
    Me.grpIncludeConstituents.ResumeLayout(False)
    Me.grpAddresses.ResumeLayout(False)
    Me.tabEmail.ResumeLayout(False)
    Me.tabEmail.PerformLayout()
    Me.tabEmail2.ResumeLayout(False)
    Me.tabEmail2.PerformLayout()
    CType(Me.browser, System.ComponentModel.ISupportInitialize).EndInit()
    Me.tabContact.ResumeLayout(False)
    Me.tabContact.PerformLayout()
    Me.tabSummary.ResumeLayout(False)
    Me.tabSummary.PerformLayout()
    CType(Me.wbiSummary, System.ComponentModel.ISupportInitialize).EndInit()
    Me.ResumeLayout(False)

  End Sub

End Class
