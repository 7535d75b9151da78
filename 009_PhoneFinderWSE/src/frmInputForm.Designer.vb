<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmInputForm
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub
    Friend WithEvents LinkUsage As System.Windows.Forms.LinkLabel
    Friend WithEvents linkInfo As System.Windows.Forms.LinkLabel
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox2 As System.Windows.Forms.PictureBox
    Friend WithEvents lblMain As System.Windows.Forms.Label
    Friend WithEvents cmdCancel As System.Windows.Forms.Button
    Friend WithEvents cmdSearch As System.Windows.Forms.Button
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents txtAddress As System.Windows.Forms.TextBox
    Friend WithEvents txtFirstName As System.Windows.Forms.TextBox
    Friend WithEvents txtLastName As System.Windows.Forms.TextBox
    Friend WithEvents txtMiddle As System.Windows.Forms.TextBox
    Friend WithEvents cboAddressType As System.Windows.Forms.ComboBox
    Friend WithEvents lblFirstName As System.Windows.Forms.Label
    Friend WithEvents lblMiddle As System.Windows.Forms.Label
    Friend WithEvents lblAddressType As System.Windows.Forms.Label
    Friend WithEvents lblLastName As System.Windows.Forms.Label

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmInputForm))
        Me.LinkUsage = New System.Windows.Forms.LinkLabel
        Me.linkInfo = New System.Windows.Forms.LinkLabel
        Me.PictureBox1 = New System.Windows.Forms.PictureBox
        Me.PictureBox2 = New System.Windows.Forms.PictureBox
        Me.lblMain = New System.Windows.Forms.Label
        Me.cmdCancel = New System.Windows.Forms.Button
        Me.cmdSearch = New System.Windows.Forms.Button
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.txtAddress = New System.Windows.Forms.TextBox
        Me.txtFirstName = New System.Windows.Forms.TextBox
        Me.txtLastName = New System.Windows.Forms.TextBox
        Me.txtMiddle = New System.Windows.Forms.TextBox
        Me.cboAddressType = New System.Windows.Forms.ComboBox
        Me.lblFirstName = New System.Windows.Forms.Label
        Me.lblMiddle = New System.Windows.Forms.Label
        Me.lblAddressType = New System.Windows.Forms.Label
        Me.lblLastName = New System.Windows.Forms.Label
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'LinkUsage
        '
        Me.LinkUsage.BackColor = System.Drawing.Color.Transparent
        Me.LinkUsage.LinkColor = System.Drawing.Color.FromArgb(CType(CType(67, Byte), Integer), CType(CType(101, Byte), Integer), CType(CType(126, Byte), Integer))
        Me.LinkUsage.Location = New System.Drawing.Point(8, 76)
        Me.LinkUsage.Name = "LinkUsage"
        Me.LinkUsage.Size = New System.Drawing.Size(88, 16)
        Me.LinkUsage.TabIndex = 11
        Me.LinkUsage.TabStop = True
        Me.LinkUsage.Text = "Account Usage"
        Me.LinkUsage.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.LinkUsage.VisitedLinkColor = System.Drawing.Color.FromArgb(CType(CType(67, Byte), Integer), CType(CType(101, Byte), Integer), CType(CType(126, Byte), Integer))
        '
        'linkInfo
        '
        Me.linkInfo.BackColor = System.Drawing.Color.Transparent
        Me.linkInfo.LinkColor = System.Drawing.Color.FromArgb(CType(CType(67, Byte), Integer), CType(CType(101, Byte), Integer), CType(CType(126, Byte), Integer))
        Me.linkInfo.Location = New System.Drawing.Point(414, 76)
        Me.linkInfo.Name = "linkInfo"
        Me.linkInfo.Size = New System.Drawing.Size(160, 16)
        Me.linkInfo.TabIndex = 39
        Me.linkInfo.TabStop = True
        Me.linkInfo.Text = "Click here for more information"
        Me.linkInfo.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.linkInfo.VisitedLinkColor = System.Drawing.Color.FromArgb(CType(CType(67, Byte), Integer), CType(CType(101, Byte), Integer), CType(CType(126, Byte), Integer))
        '
        'PictureBox1
        '
        Me.PictureBox1.BackColor = System.Drawing.Color.White
        Me.PictureBox1.Location = New System.Drawing.Point(-5, 298)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(592, 44)
        Me.PictureBox1.TabIndex = 40
        Me.PictureBox1.TabStop = False
        '
        'PictureBox2
        '
        Me.PictureBox2.BackColor = System.Drawing.Color.Transparent
        Me.PictureBox2.Location = New System.Drawing.Point(2, 10)
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.Size = New System.Drawing.Size(214, 26)
        Me.PictureBox2.TabIndex = 41
        Me.PictureBox2.TabStop = False
        '
        'lblMain
        '
        Me.lblMain.BackColor = System.Drawing.Color.Transparent
        Me.lblMain.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMain.ForeColor = System.Drawing.Color.White
        Me.lblMain.Location = New System.Drawing.Point(10, 10)
        Me.lblMain.Name = "lblMain"
        Me.lblMain.Size = New System.Drawing.Size(196, 22)
        Me.lblMain.TabIndex = 42
        Me.lblMain.Text = "PhoneFinder"
        Me.lblMain.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cmdCancel
        '
        Me.cmdCancel.BackgroundImage = CType(resources.GetObject("cmdCancel.BackgroundImage"), System.Drawing.Image)
        Me.cmdCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdCancel.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdCancel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdCancel.Location = New System.Drawing.Point(296, 304)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.Size = New System.Drawing.Size(128, 26)
        Me.cmdCancel.TabIndex = 44
        Me.cmdCancel.Text = "Cancel"
        '
        'cmdSearch
        '
        Me.cmdSearch.BackgroundImage = CType(resources.GetObject("cmdSearch.BackgroundImage"), System.Drawing.Image)
        Me.cmdSearch.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdSearch.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdSearch.Location = New System.Drawing.Point(159, 304)
        Me.cmdSearch.Name = "cmdSearch"
        Me.cmdSearch.Size = New System.Drawing.Size(128, 26)
        Me.cmdSearch.TabIndex = 43
        Me.cmdSearch.Text = "Search"
        '
        'GroupBox1
        '
        Me.GroupBox1.BackColor = System.Drawing.Color.Transparent
        Me.GroupBox1.Controls.Add(Me.txtAddress)
        Me.GroupBox1.Controls.Add(Me.txtFirstName)
        Me.GroupBox1.Controls.Add(Me.txtLastName)
        Me.GroupBox1.Controls.Add(Me.txtMiddle)
        Me.GroupBox1.Controls.Add(Me.cboAddressType)
        Me.GroupBox1.Controls.Add(Me.lblFirstName)
        Me.GroupBox1.Controls.Add(Me.lblMiddle)
        Me.GroupBox1.Controls.Add(Me.lblAddressType)
        Me.GroupBox1.Controls.Add(Me.lblLastName)
        Me.GroupBox1.Location = New System.Drawing.Point(8, 100)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(566, 180)
        Me.GroupBox1.TabIndex = 45
        Me.GroupBox1.TabStop = False
        '
        'txtAddress
        '
        Me.txtAddress.Location = New System.Drawing.Point(236, 96)
        Me.txtAddress.Multiline = True
        Me.txtAddress.Name = "txtAddress"
        Me.txtAddress.ReadOnly = True
        Me.txtAddress.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtAddress.Size = New System.Drawing.Size(184, 72)
        Me.txtAddress.TabIndex = 18
        Me.txtAddress.TabStop = False
        Me.txtAddress.Text = ""
        '
        'txtFirstName
        '
        Me.txtFirstName.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtFirstName.Location = New System.Drawing.Point(92, 32)
        Me.txtFirstName.Name = "txtFirstName"
        Me.txtFirstName.Size = New System.Drawing.Size(136, 20)
        Me.txtFirstName.TabIndex = 10
        Me.txtFirstName.Text = ""
        '
        'txtLastName
        '
        Me.txtLastName.Location = New System.Drawing.Point(92, 62)
        Me.txtLastName.Name = "txtLastName"
        Me.txtLastName.Size = New System.Drawing.Size(136, 20)
        Me.txtLastName.TabIndex = 12
        Me.txtLastName.Text = ""
        '
        'txtMiddle
        '
        Me.txtMiddle.Location = New System.Drawing.Point(308, 32)
        Me.txtMiddle.Name = "txtMiddle"
        Me.txtMiddle.Size = New System.Drawing.Size(112, 20)
        Me.txtMiddle.TabIndex = 11
        Me.txtMiddle.Text = ""
        '
        'cboAddressType
        '
        Me.cboAddressType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboAddressType.Location = New System.Drawing.Point(92, 94)
        Me.cboAddressType.Name = "cboAddressType"
        Me.cboAddressType.Size = New System.Drawing.Size(136, 21)
        Me.cboAddressType.TabIndex = 13
        '
        'lblFirstName
        '
        Me.lblFirstName.BackColor = System.Drawing.Color.Transparent
        Me.lblFirstName.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblFirstName.Location = New System.Drawing.Point(12, 34)
        Me.lblFirstName.Name = "lblFirstName"
        Me.lblFirstName.Size = New System.Drawing.Size(80, 16)
        Me.lblFirstName.TabIndex = 14
        Me.lblFirstName.Text = "First Name:"
        '
        'lblMiddle
        '
        Me.lblMiddle.BackColor = System.Drawing.Color.Transparent
        Me.lblMiddle.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblMiddle.Location = New System.Drawing.Point(236, 34)
        Me.lblMiddle.Name = "lblMiddle"
        Me.lblMiddle.Size = New System.Drawing.Size(78, 16)
        Me.lblMiddle.TabIndex = 15
        Me.lblMiddle.Text = "Middle Name:"
        '
        'lblAddressType
        '
        Me.lblAddressType.BackColor = System.Drawing.Color.Transparent
        Me.lblAddressType.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAddressType.Location = New System.Drawing.Point(12, 96)
        Me.lblAddressType.Name = "lblAddressType"
        Me.lblAddressType.Size = New System.Drawing.Size(80, 16)
        Me.lblAddressType.TabIndex = 17
        Me.lblAddressType.Text = "Address Type:"
        '
        'lblLastName
        '
        Me.lblLastName.BackColor = System.Drawing.Color.Transparent
        Me.lblLastName.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblLastName.Location = New System.Drawing.Point(12, 64)
        Me.lblLastName.Name = "lblLastName"
        Me.lblLastName.Size = New System.Drawing.Size(80, 16)
        Me.lblLastName.TabIndex = 16
        Me.lblLastName.Text = "Last Name:"
        '
        'frmInputForm
        '
        Me.AcceptButton = Me.cmdSearch
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.BackgroundImage = CType(resources.GetObject("$this.BackgroundImage"), System.Drawing.Image)
        Me.CancelButton = Me.cmdCancel
        Me.ClientSize = New System.Drawing.Size(582, 356)
        Me.Controls.Add(Me.cmdCancel)
        Me.Controls.Add(Me.cmdSearch)
        Me.Controls.Add(Me.lblMain)
        Me.Controls.Add(Me.PictureBox2)
        Me.Controls.Add(Me.PictureBox1)
        Me.Controls.Add(Me.linkInfo)
        Me.Controls.Add(Me.LinkUsage)
        Me.Controls.Add(Me.GroupBox1)
        Me.ForeColor = System.Drawing.SystemColors.ControlText
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmInputForm"
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Hide
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "PhoneFinder for The Raiser's Edge"
        Me.GroupBox1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
