Partial Class frmSearchResultForm
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents lblResult As System.Windows.Forms.Label
    Friend WithEvents cmdDownload As System.Windows.Forms.Button
    Friend WithEvents cmdCancel As System.Windows.Forms.Button
    Friend WithEvents lblName As System.Windows.Forms.Label
    Friend WithEvents lblN As System.Windows.Forms.Label
    Friend WithEvents lblAdd As System.Windows.Forms.Label
    Friend WithEvents lblPhone As System.Windows.Forms.Label
    Friend WithEvents lblPhoneStatusVal As System.Windows.Forms.Label
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents cboPhoneTypeReplace As System.Windows.Forms.ComboBox
    Friend WithEvents cboPhoneTypeNew As System.Windows.Forms.ComboBox
    Friend WithEvents lblPhoneNoVal As System.Windows.Forms.Label
    Friend WithEvents cmdSearch As System.Windows.Forms.Button
    Friend WithEvents chkAddDNC As System.Windows.Forms.CheckBox
    Friend WithEvents txtAddress As System.Windows.Forms.TextBox
    Friend WithEvents rdReplace As System.Windows.Forms.RadioButton
    Friend WithEvents rdAddNew As System.Windows.Forms.RadioButton
    Friend WithEvents linkInfo As System.Windows.Forms.LinkLabel
    Friend WithEvents lblMatchScoreVal As System.Windows.Forms.Label
    Friend WithEvents lblDNCStatusVal As System.Windows.Forms.Label
    Friend WithEvents lblPhoneStatus As System.Windows.Forms.Label
    Friend WithEvents lblMatchScore As System.Windows.Forms.Label
    Friend WithEvents lblDNC As System.Windows.Forms.Label
    Friend WithEvents PictureBoxTitle As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBottom As System.Windows.Forms.PictureBox
    Friend WithEvents lblExistingPhone As System.Windows.Forms.Label

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer. 
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmSearchResultForm))
        Me.lblResult = New System.Windows.Forms.Label()
        Me.lblName = New System.Windows.Forms.Label()
        Me.lblN = New System.Windows.Forms.Label()
        Me.lblAdd = New System.Windows.Forms.Label()
        Me.lblPhone = New System.Windows.Forms.Label()
        Me.lblPhoneNoVal = New System.Windows.Forms.Label()
        Me.lblMatchScoreVal = New System.Windows.Forms.Label()
        Me.lblPhoneStatusVal = New System.Windows.Forms.Label()
        Me.lblDNCStatusVal = New System.Windows.Forms.Label()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.lblExistingPhone = New System.Windows.Forms.Label()
        Me.chkAddDNC = New System.Windows.Forms.CheckBox()
        Me.cboPhoneTypeReplace = New System.Windows.Forms.ComboBox()
        Me.rdReplace = New System.Windows.Forms.RadioButton()
        Me.rdAddNew = New System.Windows.Forms.RadioButton()
        Me.cboPhoneTypeNew = New System.Windows.Forms.ComboBox()
        Me.txtAddress = New System.Windows.Forms.TextBox()
        Me.linkInfo = New System.Windows.Forms.LinkLabel()
        Me.lblPhoneStatus = New System.Windows.Forms.Label()
        Me.lblMatchScore = New System.Windows.Forms.Label()
        Me.lblDNC = New System.Windows.Forms.Label()
        Me.PictureBoxTitle = New System.Windows.Forms.PictureBox()
        Me.PictureBottom = New System.Windows.Forms.PictureBox()
        Me.cmdSearch = New System.Windows.Forms.Button()
        Me.cmdCancel = New System.Windows.Forms.Button()
        Me.cmdDownload = New System.Windows.Forms.Button()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'lblResult
        '
        Me.lblResult.BackColor = System.Drawing.Color.Transparent
        Me.lblResult.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblResult.ForeColor = System.Drawing.Color.White
        Me.lblResult.Location = New System.Drawing.Point(10, 10)
        Me.lblResult.Name = "lblResult"
        Me.lblResult.Size = New System.Drawing.Size(196, 22)
        Me.lblResult.TabIndex = 0
        Me.lblResult.Text = "Search Results"
        Me.lblResult.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblName
        '
        Me.lblName.BackColor = System.Drawing.Color.Transparent
        Me.lblName.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblName.Location = New System.Drawing.Point(112, 73)
        Me.lblName.Name = "lblName"
        Me.lblName.Size = New System.Drawing.Size(192, 24)
        Me.lblName.TabIndex = 12
        Me.lblName.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblN
        '
        Me.lblN.BackColor = System.Drawing.Color.Transparent
        Me.lblN.Location = New System.Drawing.Point(24, 77)
        Me.lblN.Name = "lblN"
        Me.lblN.Size = New System.Drawing.Size(80, 16)
        Me.lblN.TabIndex = 1
        Me.lblN.Text = "Name:"
        Me.lblN.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblAdd
        '
        Me.lblAdd.BackColor = System.Drawing.Color.Transparent
        Me.lblAdd.Location = New System.Drawing.Point(24, 104)
        Me.lblAdd.Name = "lblAdd"
        Me.lblAdd.Size = New System.Drawing.Size(80, 16)
        Me.lblAdd.TabIndex = 3
        Me.lblAdd.Text = "Address:"
        Me.lblAdd.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblPhone
        '
        Me.lblPhone.BackColor = System.Drawing.Color.Transparent
        Me.lblPhone.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPhone.Location = New System.Drawing.Point(24, 175)
        Me.lblPhone.Name = "lblPhone"
        Me.lblPhone.Size = New System.Drawing.Size(82, 16)
        Me.lblPhone.TabIndex = 5
        Me.lblPhone.Text = "Phone number:"
        Me.lblPhone.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblPhoneNoVal
        '
        Me.lblPhoneNoVal.BackColor = System.Drawing.Color.Transparent
        Me.lblPhoneNoVal.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblPhoneNoVal.Location = New System.Drawing.Point(112, 171)
        Me.lblPhoneNoVal.Name = "lblPhoneNoVal"
        Me.lblPhoneNoVal.Size = New System.Drawing.Size(120, 24)
        Me.lblPhoneNoVal.TabIndex = 14
        Me.lblPhoneNoVal.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblMatchScoreVal
        '
        Me.lblMatchScoreVal.BackColor = System.Drawing.Color.Transparent
        Me.lblMatchScoreVal.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblMatchScoreVal.Location = New System.Drawing.Point(112, 233)
        Me.lblMatchScoreVal.Name = "lblMatchScoreVal"
        Me.lblMatchScoreVal.Size = New System.Drawing.Size(120, 24)
        Me.lblMatchScoreVal.TabIndex = 15
        Me.lblMatchScoreVal.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblPhoneStatusVal
        '
        Me.lblPhoneStatusVal.BackColor = System.Drawing.Color.Transparent
        Me.lblPhoneStatusVal.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblPhoneStatusVal.Location = New System.Drawing.Point(112, 202)
        Me.lblPhoneStatusVal.Name = "lblPhoneStatusVal"
        Me.lblPhoneStatusVal.Size = New System.Drawing.Size(120, 24)
        Me.lblPhoneStatusVal.TabIndex = 16
        Me.lblPhoneStatusVal.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblDNCStatusVal
        '
        Me.lblDNCStatusVal.BackColor = System.Drawing.Color.Transparent
        Me.lblDNCStatusVal.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblDNCStatusVal.Location = New System.Drawing.Point(112, 264)
        Me.lblDNCStatusVal.Name = "lblDNCStatusVal"
        Me.lblDNCStatusVal.Size = New System.Drawing.Size(120, 24)
        Me.lblDNCStatusVal.TabIndex = 17
        Me.lblDNCStatusVal.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'GroupBox1
        '
        Me.GroupBox1.BackColor = System.Drawing.Color.Transparent
        Me.GroupBox1.Controls.Add(Me.lblExistingPhone)
        Me.GroupBox1.Controls.Add(Me.chkAddDNC)
        Me.GroupBox1.Controls.Add(Me.cboPhoneTypeReplace)
        Me.GroupBox1.Controls.Add(Me.rdReplace)
        Me.GroupBox1.Controls.Add(Me.rdAddNew)
        Me.GroupBox1.Controls.Add(Me.cboPhoneTypeNew)
        Me.GroupBox1.Location = New System.Drawing.Point(244, 171)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(332, 118)
        Me.GroupBox1.TabIndex = 3
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Download Options"
        '
        'lblExistingPhone
        '
        Me.lblExistingPhone.Location = New System.Drawing.Point(212, 53)
        Me.lblExistingPhone.Name = "lblExistingPhone"
        Me.lblExistingPhone.Size = New System.Drawing.Size(116, 16)
        Me.lblExistingPhone.TabIndex = 10
        '
        'chkAddDNC
        '
        Me.chkAddDNC.Location = New System.Drawing.Point(16, 80)
        Me.chkAddDNC.Name = "chkAddDNC"
        Me.chkAddDNC.Size = New System.Drawing.Size(112, 16)
        Me.chkAddDNC.TabIndex = 8
        Me.chkAddDNC.TabStop = False
        Me.chkAddDNC.Text = "Copy DNC Status"
        '
        'cboPhoneTypeReplace
        '
        Me.cboPhoneTypeReplace.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboPhoneTypeReplace.Enabled = False
        Me.cboPhoneTypeReplace.Location = New System.Drawing.Point(89, 51)
        Me.cboPhoneTypeReplace.Name = "cboPhoneTypeReplace"
        Me.cboPhoneTypeReplace.Size = New System.Drawing.Size(121, 21)
        Me.cboPhoneTypeReplace.TabIndex = 7
        '
        'rdReplace
        '
        Me.rdReplace.Location = New System.Drawing.Point(16, 51)
        Me.rdReplace.Name = "rdReplace"
        Me.rdReplace.Size = New System.Drawing.Size(72, 21)
        Me.rdReplace.TabIndex = 6
        Me.rdReplace.TabStop = True
        Me.rdReplace.Text = "Overwrite"
        '
        'rdAddNew
        '
        Me.rdAddNew.Location = New System.Drawing.Point(16, 22)
        Me.rdAddNew.Name = "rdAddNew"
        Me.rdAddNew.Size = New System.Drawing.Size(72, 21)
        Me.rdAddNew.TabIndex = 4
        Me.rdAddNew.TabStop = True
        Me.rdAddNew.Text = "Add"
        '
        'cboPhoneTypeNew
        '
        Me.cboPhoneTypeNew.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboPhoneTypeNew.Enabled = False
        Me.cboPhoneTypeNew.Location = New System.Drawing.Point(89, 22)
        Me.cboPhoneTypeNew.Name = "cboPhoneTypeNew"
        Me.cboPhoneTypeNew.Size = New System.Drawing.Size(121, 21)
        Me.cboPhoneTypeNew.TabIndex = 5
        '
        'txtAddress
        '
        Me.txtAddress.BackColor = System.Drawing.Color.White
        Me.txtAddress.Location = New System.Drawing.Point(112, 102)
        Me.txtAddress.Multiline = True
        Me.txtAddress.Name = "txtAddress"
        Me.txtAddress.ReadOnly = True
        Me.txtAddress.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtAddress.Size = New System.Drawing.Size(192, 63)
        Me.txtAddress.TabIndex = 13
        Me.txtAddress.TabStop = False
        Me.txtAddress.Text = ""
        '
        'linkInfo
        '
        Me.linkInfo.BackColor = System.Drawing.Color.Transparent
        Me.linkInfo.LinkColor = System.Drawing.Color.FromArgb(CType(CType(67, Byte), Integer), CType(CType(101, Byte), Integer), CType(CType(126, Byte), Integer))
        Me.linkInfo.Location = New System.Drawing.Point(416, 73)
        Me.linkInfo.Name = "linkInfo"
        Me.linkInfo.Size = New System.Drawing.Size(160, 16)
        Me.linkInfo.TabIndex = 38
        Me.linkInfo.TabStop = True
        Me.linkInfo.Text = "Click here for more information"
        Me.linkInfo.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.linkInfo.VisitedLinkColor = System.Drawing.Color.FromArgb(CType(CType(67, Byte), Integer), CType(CType(101, Byte), Integer), CType(CType(126, Byte), Integer))
        '
        'lblPhoneStatus
        '
        Me.lblPhoneStatus.BackColor = System.Drawing.Color.Transparent
        Me.lblPhoneStatus.Location = New System.Drawing.Point(24, 206)
        Me.lblPhoneStatus.Name = "lblPhoneStatus"
        Me.lblPhoneStatus.Size = New System.Drawing.Size(82, 16)
        Me.lblPhoneStatus.TabIndex = 39
        Me.lblPhoneStatus.Text = "Phone Status:"
        '
        'lblMatchScore
        '
        Me.lblMatchScore.BackColor = System.Drawing.Color.Transparent
        Me.lblMatchScore.Location = New System.Drawing.Point(24, 237)
        Me.lblMatchScore.Name = "lblMatchScore"
        Me.lblMatchScore.Size = New System.Drawing.Size(82, 16)
        Me.lblMatchScore.TabIndex = 40
        Me.lblMatchScore.Text = "Match Score:"
        '
        'lblDNC
        '
        Me.lblDNC.BackColor = System.Drawing.Color.Transparent
        Me.lblDNC.Location = New System.Drawing.Point(24, 268)
        Me.lblDNC.Name = "lblDNC"
        Me.lblDNC.Size = New System.Drawing.Size(82, 16)
        Me.lblDNC.TabIndex = 41
        Me.lblDNC.Text = "DNC Status:"
        '
        'PictureBoxTitle
        '
        Me.PictureBoxTitle.BackColor = System.Drawing.Color.Transparent
        Me.PictureBoxTitle.Location = New System.Drawing.Point(2, 10)
        Me.PictureBoxTitle.Name = "PictureBoxTitle"
        Me.PictureBoxTitle.Size = New System.Drawing.Size(214, 26)
        Me.PictureBoxTitle.TabIndex = 43
        Me.PictureBoxTitle.TabStop = False
        '
        'PictureBottom
        '
        Me.PictureBottom.BackColor = System.Drawing.Color.White
        Me.PictureBottom.Location = New System.Drawing.Point(-5, 298)
        Me.PictureBottom.Name = "PictureBottom"
        Me.PictureBottom.Size = New System.Drawing.Size(592, 44)
        Me.PictureBottom.TabIndex = 42
        Me.PictureBottom.TabStop = False
        '
        'cmdSearch
        '
        Me.cmdSearch.BackgroundImage = CType(resources.GetObject("cmdSearch.BackgroundImage"), System.Drawing.Image)
        Me.cmdSearch.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdSearch.Location = New System.Drawing.Point(92, 304)
        Me.cmdSearch.Name = "cmdSearch"
        Me.cmdSearch.Size = New System.Drawing.Size(128, 26)
        Me.cmdSearch.TabIndex = 46
        Me.cmdSearch.Text = "Search Again"
        '
        'cmdCancel
        '
        Me.cmdCancel.BackgroundImage = CType(resources.GetObject("cmdCancel.BackgroundImage"), System.Drawing.Image)
        Me.cmdCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdCancel.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdCancel.Location = New System.Drawing.Point(366, 304)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.Size = New System.Drawing.Size(128, 26)
        Me.cmdCancel.TabIndex = 45
        Me.cmdCancel.Text = "Cancel"
        '
        'cmdDownload
        '
        Me.cmdDownload.BackgroundImage = CType(resources.GetObject("cmdDownload.BackgroundImage"), System.Drawing.Image)
        Me.cmdDownload.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdDownload.Location = New System.Drawing.Point(229, 304)
        Me.cmdDownload.Name = "cmdDownload"
        Me.cmdDownload.Size = New System.Drawing.Size(128, 26)
        Me.cmdDownload.TabIndex = 44
        Me.cmdDownload.Text = "Download"
        '
        'frmSearchResultForm
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.BackgroundImage = CType(resources.GetObject("$this.BackgroundImage"), System.Drawing.Image)
        Me.CancelButton = Me.cmdCancel
        Me.ClientSize = New System.Drawing.Size(582, 356)
        Me.Controls.Add(Me.cmdSearch)
        Me.Controls.Add(Me.cmdCancel)
        Me.Controls.Add(Me.cmdDownload)
        Me.Controls.Add(Me.lblDNC)
        Me.Controls.Add(Me.lblMatchScore)
        Me.Controls.Add(Me.lblPhoneStatus)
        Me.Controls.Add(Me.linkInfo)
        Me.Controls.Add(Me.txtAddress)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.lblDNCStatusVal)
        Me.Controls.Add(Me.lblPhoneStatusVal)
        Me.Controls.Add(Me.lblMatchScoreVal)
        Me.Controls.Add(Me.lblPhoneNoVal)
        Me.Controls.Add(Me.lblPhone)
        Me.Controls.Add(Me.lblAdd)
        Me.Controls.Add(Me.lblN)
        Me.Controls.Add(Me.lblName)
        Me.Controls.Add(Me.lblResult)
        Me.Controls.Add(Me.PictureBoxTitle)
        Me.Controls.Add(Me.PictureBottom)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmSearchResultForm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "PhoneFinder for The Raiser's Edge - Search Results"
        Me.GroupBox1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
