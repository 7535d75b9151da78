Partial Class frmSearchResultsForm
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

    Friend WithEvents lblMain As System.Windows.Forms.Label
    Friend WithEvents lsbNames As System.Windows.Forms.ListBox
    Friend WithEvents lblMsg As System.Windows.Forms.Label
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents chkAttribute As System.Windows.Forms.CheckBox
    Friend WithEvents lblCatValue As System.Windows.Forms.Label
    Friend WithEvents linkInfo As System.Windows.Forms.LinkLabel
    Friend WithEvents lblAddValue As System.Windows.Forms.Label
    Friend WithEvents lblSSNValue As System.Windows.Forms.Label
    Friend WithEvents lblDOBValue As System.Windows.Forms.Label
    Friend WithEvents lblNameValue As System.Windows.Forms.Label
    Friend WithEvents lblCompValue As System.Windows.Forms.Label
    Friend WithEvents LblName As System.Windows.Forms.Label
    Friend WithEvents lblAdd As System.Windows.Forms.Label
    Friend WithEvents lblSSN As System.Windows.Forms.Label
    Friend WithEvents lblDOB As System.Windows.Forms.Label
    Friend WithEvents lblComp As System.Windows.Forms.Label
    Friend WithEvents lblCat As System.Windows.Forms.Label
    Friend WithEvents dgAddresses As System.Windows.Forms.DataGrid
    Friend WithEvents cboGridCombo As System.Windows.Forms.ComboBox
    Friend WithEvents PictureBottom As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox2 As System.Windows.Forms.PictureBox
    Friend WithEvents cmdSearch As System.Windows.Forms.Button
    Friend WithEvents cmdCancel As System.Windows.Forms.Button
    Friend WithEvents cmdDownload As System.Windows.Forms.Button
    Friend WithEvents PictureBox3 As System.Windows.Forms.PictureBox
    Friend WithEvents chkAddDated As System.Windows.Forms.CheckBox
    Friend WithEvents PictureBox4 As System.Windows.Forms.PictureBox

    ' NOTE: The following procedure is required by the Windows Form Designer
    ' It can be modified using the Windows Form Designer.  
    ' Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmSearchResultsForm))
        Me.lblMain = New System.Windows.Forms.Label
        Me.lsbNames = New System.Windows.Forms.ListBox
        Me.lblMsg = New System.Windows.Forms.Label
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.lblCat = New System.Windows.Forms.Label
        Me.lblComp = New System.Windows.Forms.Label
        Me.lblDOB = New System.Windows.Forms.Label
        Me.lblSSN = New System.Windows.Forms.Label
        Me.lblAdd = New System.Windows.Forms.Label
        Me.LblName = New System.Windows.Forms.Label
        Me.lblCompValue = New System.Windows.Forms.Label
        Me.lblAddValue = New System.Windows.Forms.Label
        Me.chkAttribute = New System.Windows.Forms.CheckBox
        Me.lblCatValue = New System.Windows.Forms.Label
        Me.lblSSNValue = New System.Windows.Forms.Label
        Me.lblDOBValue = New System.Windows.Forms.Label
        Me.lblNameValue = New System.Windows.Forms.Label
        Me.dgAddresses = New System.Windows.Forms.DataGrid
        Me.linkInfo = New System.Windows.Forms.LinkLabel
        Me.cboGridCombo = New System.Windows.Forms.ComboBox
        Me.PictureBottom = New System.Windows.Forms.PictureBox
        Me.PictureBox1 = New System.Windows.Forms.PictureBox
        Me.PictureBox2 = New System.Windows.Forms.PictureBox
        Me.cmdSearch = New System.Windows.Forms.Button
        Me.cmdCancel = New System.Windows.Forms.Button
        Me.cmdDownload = New System.Windows.Forms.Button
        Me.PictureBox3 = New System.Windows.Forms.PictureBox
        Me.chkAddDated = New System.Windows.Forms.CheckBox
        Me.PictureBox4 = New System.Windows.Forms.PictureBox
        Me.GroupBox1.SuspendLayout()
        CType(Me.dgAddresses, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lblMain
        '
        Me.lblMain.BackColor = System.Drawing.Color.Transparent
        Me.lblMain.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMain.ForeColor = System.Drawing.Color.White
        Me.lblMain.Location = New System.Drawing.Point(10, 10)
        Me.lblMain.Name = "lblMain"
        Me.lblMain.Size = New System.Drawing.Size(196, 22)
        Me.lblMain.TabIndex = 0
        Me.lblMain.Text = "Search Results"
        Me.lblMain.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lsbNames
        '
        Me.lsbNames.Location = New System.Drawing.Point(16, 64)
        Me.lsbNames.Name = "lsbNames"
        Me.lsbNames.Size = New System.Drawing.Size(264, 108)
        Me.lsbNames.TabIndex = 1
        '
        'lblMsg
        '
        Me.lblMsg.BackColor = System.Drawing.Color.Transparent
        Me.lblMsg.Location = New System.Drawing.Point(16, 178)
        Me.lblMsg.Name = "lblMsg"
        Me.lblMsg.Size = New System.Drawing.Size(486, 16)
        Me.lblMsg.TabIndex = 7
        Me.lblMsg.Text = "The following addresses were found for"
        Me.lblMsg.Visible = False
        '
        'GroupBox1
        '
        Me.GroupBox1.BackColor = System.Drawing.Color.Transparent
        Me.GroupBox1.Controls.Add(Me.lblCat)
        Me.GroupBox1.Controls.Add(Me.lblComp)
        Me.GroupBox1.Controls.Add(Me.lblDOB)
        Me.GroupBox1.Controls.Add(Me.lblSSN)
        Me.GroupBox1.Controls.Add(Me.lblAdd)
        Me.GroupBox1.Controls.Add(Me.LblName)
        Me.GroupBox1.Controls.Add(Me.lblCompValue)
        Me.GroupBox1.Controls.Add(Me.lblAddValue)
        Me.GroupBox1.Controls.Add(Me.chkAttribute)
        Me.GroupBox1.Controls.Add(Me.lblCatValue)
        Me.GroupBox1.Controls.Add(Me.lblSSNValue)
        Me.GroupBox1.Controls.Add(Me.lblDOBValue)
        Me.GroupBox1.Controls.Add(Me.lblNameValue)
        Me.GroupBox1.Location = New System.Drawing.Point(286, 60)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(480, 110)
        Me.GroupBox1.TabIndex = 35
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Match Scores"
        '
        'lblCat
        '
        Me.lblCat.Location = New System.Drawing.Point(12, 56)
        Me.lblCat.Name = "lblCat"
        Me.lblCat.Size = New System.Drawing.Size(56, 16)
        Me.lblCat.TabIndex = 22
        Me.lblCat.Text = "Category:"
        '
        'lblComp
        '
        Me.lblComp.Location = New System.Drawing.Point(359, 25)
        Me.lblComp.Name = "lblComp"
        Me.lblComp.Size = New System.Drawing.Size(59, 16)
        Me.lblComp.TabIndex = 21
        Me.lblComp.Text = "Composite:"
        '
        'lblDOB
        '
        Me.lblDOB.Location = New System.Drawing.Point(279, 25)
        Me.lblDOB.Name = "lblDOB"
        Me.lblDOB.Size = New System.Drawing.Size(32, 16)
        Me.lblDOB.TabIndex = 20
        Me.lblDOB.Text = "DOB:"
        '
        'lblSSN
        '
        Me.lblSSN.Location = New System.Drawing.Point(15, 25)
        Me.lblSSN.Name = "lblSSN"
        Me.lblSSN.Size = New System.Drawing.Size(32, 16)
        Me.lblSSN.TabIndex = 19
        Me.lblSSN.Text = "SSN:"
        '
        'lblAdd
        '
        Me.lblAdd.Location = New System.Drawing.Point(183, 25)
        Me.lblAdd.Name = "lblAdd"
        Me.lblAdd.Size = New System.Drawing.Size(48, 16)
        Me.lblAdd.TabIndex = 18
        Me.lblAdd.Text = "Address:"
        '
        'LblName
        '
        Me.LblName.Location = New System.Drawing.Point(95, 25)
        Me.LblName.Name = "LblName"
        Me.LblName.Size = New System.Drawing.Size(40, 16)
        Me.LblName.TabIndex = 17
        Me.LblName.Text = "Name:"
        '
        'lblCompValue
        '
        Me.lblCompValue.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblCompValue.Location = New System.Drawing.Point(422, 22)
        Me.lblCompValue.Name = "lblCompValue"
        Me.lblCompValue.Size = New System.Drawing.Size(40, 23)
        Me.lblCompValue.TabIndex = 15
        Me.lblCompValue.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblAddValue
        '
        Me.lblAddValue.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblAddValue.Location = New System.Drawing.Point(235, 22)
        Me.lblAddValue.Name = "lblAddValue"
        Me.lblAddValue.Size = New System.Drawing.Size(40, 23)
        Me.lblAddValue.TabIndex = 8
        Me.lblAddValue.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'chkAttribute
        '
        Me.chkAttribute.Location = New System.Drawing.Point(13, 87)
        Me.chkAttribute.Name = "chkAttribute"
        Me.chkAttribute.Size = New System.Drawing.Size(216, 16)
        Me.chkAttribute.TabIndex = 6
        Me.chkAttribute.Text = "Add quality score as address attribute"
        '
        'lblCatValue
        '
        Me.lblCatValue.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblCatValue.Location = New System.Drawing.Point(77, 53)
        Me.lblCatValue.Name = "lblCatValue"
        Me.lblCatValue.TabIndex = 5
        Me.lblCatValue.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblSSNValue
        '
        Me.lblSSNValue.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblSSNValue.Location = New System.Drawing.Point(51, 22)
        Me.lblSSNValue.Name = "lblSSNValue"
        Me.lblSSNValue.Size = New System.Drawing.Size(40, 23)
        Me.lblSSNValue.TabIndex = 3
        Me.lblSSNValue.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblDOBValue
        '
        Me.lblDOBValue.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblDOBValue.Location = New System.Drawing.Point(315, 22)
        Me.lblDOBValue.Name = "lblDOBValue"
        Me.lblDOBValue.Size = New System.Drawing.Size(40, 23)
        Me.lblDOBValue.TabIndex = 10
        Me.lblDOBValue.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblNameValue
        '
        Me.lblNameValue.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblNameValue.Location = New System.Drawing.Point(139, 22)
        Me.lblNameValue.Name = "lblNameValue"
        Me.lblNameValue.Size = New System.Drawing.Size(40, 23)
        Me.lblNameValue.TabIndex = 9
        Me.lblNameValue.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'dgAddresses
        '
        Me.dgAddresses.AllowSorting = False
        Me.dgAddresses.BackgroundColor = System.Drawing.SystemColors.Window
        Me.dgAddresses.CaptionVisible = False
        Me.dgAddresses.DataMember = ""
        Me.dgAddresses.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dgAddresses.HeaderBackColor = System.Drawing.Color.White
        Me.dgAddresses.HeaderFont = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dgAddresses.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.dgAddresses.Location = New System.Drawing.Point(16, 200)
        Me.dgAddresses.Name = "dgAddresses"
        Me.dgAddresses.ParentRowsVisible = False
        Me.dgAddresses.ReadOnly = True
        Me.dgAddresses.RowHeadersVisible = False
        Me.dgAddresses.Size = New System.Drawing.Size(750, 182)
        Me.dgAddresses.TabIndex = 36
        '
        'linkInfo
        '
        Me.linkInfo.BackColor = System.Drawing.Color.Transparent
        Me.linkInfo.LinkColor = System.Drawing.Color.White
        Me.linkInfo.Location = New System.Drawing.Point(606, 34)
        Me.linkInfo.Name = "linkInfo"
        Me.linkInfo.Size = New System.Drawing.Size(160, 16)
        Me.linkInfo.TabIndex = 37
        Me.linkInfo.TabStop = True
        Me.linkInfo.Text = "Click here for more information"
        Me.linkInfo.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.linkInfo.VisitedLinkColor = System.Drawing.Color.White
        '
        'cboGridCombo
        '
        Me.cboGridCombo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboGridCombo.Location = New System.Drawing.Point(640, 402)
        Me.cboGridCombo.Name = "cboGridCombo"
        Me.cboGridCombo.Size = New System.Drawing.Size(121, 21)
        Me.cboGridCombo.TabIndex = 38
        Me.cboGridCombo.TabStop = False
        Me.cboGridCombo.Visible = False
        '
        'PictureBottom
        '
        Me.PictureBottom.BackColor = System.Drawing.Color.Transparent
        Me.PictureBottom.BackgroundImage = CType(resources.GetObject("PictureBottom.BackgroundImage"), System.Drawing.Image)
        Me.PictureBottom.Location = New System.Drawing.Point(-5, 434)
        Me.PictureBottom.Name = "PictureBottom"
        Me.PictureBottom.Size = New System.Drawing.Size(782, 16)
        Me.PictureBottom.TabIndex = 39
        Me.PictureBottom.TabStop = False
        '
        'PictureBox1
        '
        Me.PictureBox1.BackColor = System.Drawing.Color.White
        Me.PictureBox1.Location = New System.Drawing.Point(-5, 332)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(782, 122)
        Me.PictureBox1.TabIndex = 43
        Me.PictureBox1.TabStop = False
        '
        'PictureBox2
        '
        Me.PictureBox2.BackColor = System.Drawing.Color.Transparent
        Me.PictureBox2.Location = New System.Drawing.Point(2, 10)
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.Size = New System.Drawing.Size(214, 26)
        Me.PictureBox2.TabIndex = 44
        Me.PictureBox2.TabStop = False
        '
        'cmdSearch
        '
        Me.cmdSearch.BackgroundImage = CType(resources.GetObject("cmdSearch.BackgroundImage"), System.Drawing.Image)
        Me.cmdSearch.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdSearch.Location = New System.Drawing.Point(227, 396)
        Me.cmdSearch.Name = "cmdSearch"
        Me.cmdSearch.Size = New System.Drawing.Size(128, 26)
        Me.cmdSearch.TabIndex = 47
        Me.cmdSearch.Text = "Search Again"
        '
        'cmdCancel
        '
        Me.cmdCancel.BackgroundImage = CType(resources.GetObject("cmdCancel.BackgroundImage"), System.Drawing.Image)
        Me.cmdCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdCancel.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdCancel.Location = New System.Drawing.Point(501, 396)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.Size = New System.Drawing.Size(128, 26)
        Me.cmdCancel.TabIndex = 46
        Me.cmdCancel.Text = "Cancel"
        '
        'cmdDownload
        '
        Me.cmdDownload.BackgroundImage = CType(resources.GetObject("cmdDownload.BackgroundImage"), System.Drawing.Image)
        Me.cmdDownload.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdDownload.Location = New System.Drawing.Point(364, 396)
        Me.cmdDownload.Name = "cmdDownload"
        Me.cmdDownload.Size = New System.Drawing.Size(128, 26)
        Me.cmdDownload.TabIndex = 45
        Me.cmdDownload.Text = "Download"
        '
        'PictureBox3
        '
        Me.PictureBox3.BackColor = System.Drawing.Color.Transparent
        Me.PictureBox3.Image = CType(resources.GetObject("PictureBox3.Image"), System.Drawing.Image)
        Me.PictureBox3.Location = New System.Drawing.Point(580, 0)
        Me.PictureBox3.Name = "PictureBox3"
        Me.PictureBox3.Size = New System.Drawing.Size(196, 50)
        Me.PictureBox3.TabIndex = 48
        Me.PictureBox3.TabStop = False
        '
        'chkAddDated
        '
        Me.chkAddDated.BackColor = System.Drawing.Color.Transparent
        Me.chkAddDated.Checked = True
        Me.chkAddDated.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkAddDated.Location = New System.Drawing.Point(564, 178)
        Me.chkAddDated.Name = "chkAddDated"
        Me.chkAddDated.Size = New System.Drawing.Size(202, 16)
        Me.chkAddDated.TabIndex = 49
        Me.chkAddDated.Text = "Copy Dated information to address"
        '
        'PictureBox4
        '
        Me.PictureBox4.Image = CType(resources.GetObject("PictureBox4.Image"), System.Drawing.Image)
        Me.PictureBox4.Location = New System.Drawing.Point(15, 380)
        Me.PictureBox4.Name = "PictureBox4"
        Me.PictureBox4.Size = New System.Drawing.Size(207, 54)
        Me.PictureBox4.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox4.TabIndex = 50
        Me.PictureBox4.TabStop = False
        '
        'frmSearchResultsForm
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.BackgroundImage = CType(resources.GetObject("$this.BackgroundImage"), System.Drawing.Image)
        Me.CancelButton = Me.cmdCancel
        Me.ClientSize = New System.Drawing.Size(774, 449)
        Me.Controls.Add(Me.dgAddresses)
        Me.Controls.Add(Me.PictureBox4)
        Me.Controls.Add(Me.chkAddDated)
        Me.Controls.Add(Me.cmdSearch)
        Me.Controls.Add(Me.cmdCancel)
        Me.Controls.Add(Me.cmdDownload)
        Me.Controls.Add(Me.PictureBottom)
        Me.Controls.Add(Me.cboGridCombo)
        Me.Controls.Add(Me.linkInfo)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.lblMsg)
        Me.Controls.Add(Me.lsbNames)
        Me.Controls.Add(Me.lblMain)
        Me.Controls.Add(Me.PictureBox2)
        Me.Controls.Add(Me.PictureBox3)
        Me.Controls.Add(Me.PictureBox1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmSearchResultsForm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Search Results for PeopleFinder"
        Me.GroupBox1.ResumeLayout(False)
        CType(Me.dgAddresses, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
