<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmInputInfoForm
#Region "Constructors and Destructors"

   Inherits System.Windows.Forms.Form

   Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
      If disposing AndAlso components IsNot Nothing Then
         components.Dispose()
      End If
      MyBase.Dispose(disposing)
   End Sub

#End Region

#Region "Methods"

   <System.Diagnostics.DebuggerStepThrough()> _
   Private Sub InitializeComponent()
      Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmInputInfoForm))
      Me.lblMain = New System.Windows.Forms.Label
      Me.cmdCancel = New System.Windows.Forms.Button
      Me.cmdSearch = New System.Windows.Forms.Button
      Me.LinkUsage = New System.Windows.Forms.LinkLabel
      Me.linkInfo = New System.Windows.Forms.LinkLabel
      Me.PictureBox2 = New System.Windows.Forms.PictureBox
      Me.PictureBox1 = New System.Windows.Forms.PictureBox
      Me.GroupBox1 = New System.Windows.Forms.GroupBox
      Me.cboAddressType = New System.Windows.Forms.ComboBox
      Me.txtSSN = New System.Windows.Forms.TextBox
      Me.txtAddress = New System.Windows.Forms.TextBox
      Me.txtMiddle = New System.Windows.Forms.TextBox
      Me.txtFirstName = New System.Windows.Forms.TextBox
      Me.txtLastName = New System.Windows.Forms.TextBox
      Me.lblSSN = New System.Windows.Forms.Label
      Me.lblAddressType = New System.Windows.Forms.Label
      Me.lblFirstName = New System.Windows.Forms.Label
      Me.lblMiddle = New System.Windows.Forms.Label
      Me.lblLastName = New System.Windows.Forms.Label
      Me.GroupBox1.SuspendLayout()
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
      Me.lblMain.Text = "PeopleFinder"
      Me.lblMain.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
      '
      'cmdCancel
      '
      Me.cmdCancel.BackgroundImage = CType(resources.GetObject("cmdCancel.BackgroundImage"), System.Drawing.Image)
      Me.cmdCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
      Me.cmdCancel.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
      Me.cmdCancel.Location = New System.Drawing.Point(296, 304)
      Me.cmdCancel.Name = "cmdCancel"
      Me.cmdCancel.Size = New System.Drawing.Size(128, 26)
      Me.cmdCancel.TabIndex = 12
      Me.cmdCancel.Text = "Cancel"
      '
      'cmdSearch
      '
      Me.cmdSearch.BackgroundImage = CType(resources.GetObject("cmdSearch.BackgroundImage"), System.Drawing.Image)
      Me.cmdSearch.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
      Me.cmdSearch.Location = New System.Drawing.Point(159, 304)
      Me.cmdSearch.Name = "cmdSearch"
      Me.cmdSearch.Size = New System.Drawing.Size(128, 26)
      Me.cmdSearch.TabIndex = 11
      Me.cmdSearch.Text = "Search"
      '
      'LinkUsage
      '
      Me.LinkUsage.BackColor = System.Drawing.Color.Transparent
      Me.LinkUsage.LinkColor = System.Drawing.Color.FromArgb(CType(CType(67, Byte), Integer), CType(CType(101, Byte), Integer), CType(CType(126, Byte), Integer))
      Me.LinkUsage.Location = New System.Drawing.Point(8, 76)
      Me.LinkUsage.Name = "LinkUsage"
      Me.LinkUsage.Size = New System.Drawing.Size(88, 16)
      Me.LinkUsage.TabIndex = 16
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
      Me.linkInfo.TabIndex = 38
      Me.linkInfo.TabStop = True
      Me.linkInfo.Text = "Click here for more information"
      Me.linkInfo.TextAlign = System.Drawing.ContentAlignment.MiddleRight
      Me.linkInfo.VisitedLinkColor = System.Drawing.Color.FromArgb(CType(CType(67, Byte), Integer), CType(CType(101, Byte), Integer), CType(CType(126, Byte), Integer))
      '
      'PictureBox2
      '
      Me.PictureBox2.BackColor = System.Drawing.Color.Transparent
      Me.PictureBox2.Location = New System.Drawing.Point(2, 10)
      Me.PictureBox2.Name = "PictureBox2"
      Me.PictureBox2.Size = New System.Drawing.Size(214, 26)
      Me.PictureBox2.TabIndex = 43
      Me.PictureBox2.TabStop = False
      '
      'PictureBox1
      '
      Me.PictureBox1.BackColor = System.Drawing.Color.White
      Me.PictureBox1.Location = New System.Drawing.Point(-5, 298)
      Me.PictureBox1.Name = "PictureBox1"
      Me.PictureBox1.Size = New System.Drawing.Size(592, 44)
      Me.PictureBox1.TabIndex = 42
      Me.PictureBox1.TabStop = False
      '
      'GroupBox1
      '
      Me.GroupBox1.BackColor = System.Drawing.Color.Transparent
      Me.GroupBox1.Controls.Add(Me.cboAddressType)
      Me.GroupBox1.Controls.Add(Me.txtSSN)
      Me.GroupBox1.Controls.Add(Me.txtAddress)
      Me.GroupBox1.Controls.Add(Me.txtMiddle)
      Me.GroupBox1.Controls.Add(Me.txtFirstName)
      Me.GroupBox1.Controls.Add(Me.txtLastName)
      Me.GroupBox1.Controls.Add(Me.lblSSN)
      Me.GroupBox1.Controls.Add(Me.lblAddressType)
      Me.GroupBox1.Controls.Add(Me.lblFirstName)
      Me.GroupBox1.Controls.Add(Me.lblMiddle)
      Me.GroupBox1.Controls.Add(Me.lblLastName)
      Me.GroupBox1.Location = New System.Drawing.Point(8, 100)
      Me.GroupBox1.Name = "GroupBox1"
      Me.GroupBox1.Size = New System.Drawing.Size(566, 180)
      Me.GroupBox1.TabIndex = 46
      Me.GroupBox1.TabStop = False
      '
      'cboAddressType
      '
      Me.cboAddressType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
      Me.cboAddressType.ImeMode = System.Windows.Forms.ImeMode.NoControl
      Me.cboAddressType.Location = New System.Drawing.Point(88, 94)
      Me.cboAddressType.Name = "cboAddressType"
      Me.cboAddressType.Size = New System.Drawing.Size(136, 21)
      Me.cboAddressType.TabIndex = 25
      '
      'txtSSN
      '
      Me.txtSSN.Location = New System.Drawing.Point(308, 62)
      Me.txtSSN.MaxLength = 9
      Me.txtSSN.Name = "txtSSN"
      Me.txtSSN.Size = New System.Drawing.Size(104, 20)
      Me.txtSSN.TabIndex = 29
      Me.txtSSN.Text = ""
      '
      'txtAddress
      '
      Me.txtAddress.BackColor = System.Drawing.Color.White
      Me.txtAddress.Location = New System.Drawing.Point(232, 94)
      Me.txtAddress.Multiline = True
      Me.txtAddress.Name = "txtAddress"
      Me.txtAddress.ReadOnly = True
      Me.txtAddress.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
      Me.txtAddress.Size = New System.Drawing.Size(184, 72)
      Me.txtAddress.TabIndex = 26
      Me.txtAddress.TabStop = False
      Me.txtAddress.Text = ""
      '
      'txtMiddle
      '
      Me.txtMiddle.Location = New System.Drawing.Point(308, 32)
      Me.txtMiddle.Name = "txtMiddle"
      Me.txtMiddle.Size = New System.Drawing.Size(104, 20)
      Me.txtMiddle.TabIndex = 21
      Me.txtMiddle.Text = ""
      '
      'txtFirstName
      '
      Me.txtFirstName.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
      Me.txtFirstName.Location = New System.Drawing.Point(88, 32)
      Me.txtFirstName.Name = "txtFirstName"
      Me.txtFirstName.Size = New System.Drawing.Size(136, 20)
      Me.txtFirstName.TabIndex = 20
      Me.txtFirstName.Text = ""
      '
      'txtLastName
      '
      Me.txtLastName.Location = New System.Drawing.Point(88, 62)
      Me.txtLastName.Name = "txtLastName"
      Me.txtLastName.Size = New System.Drawing.Size(136, 20)
      Me.txtLastName.TabIndex = 23
      Me.txtLastName.Text = ""
      '
      'lblSSN
      '
      Me.lblSSN.BackColor = System.Drawing.Color.Transparent
      Me.lblSSN.Location = New System.Drawing.Point(236, 64)
      Me.lblSSN.Name = "lblSSN"
      Me.lblSSN.Size = New System.Drawing.Size(80, 16)
      Me.lblSSN.TabIndex = 28
      Me.lblSSN.Text = "SSN:"
      '
      'lblAddressType
      '
      Me.lblAddressType.BackColor = System.Drawing.Color.Transparent
      Me.lblAddressType.Location = New System.Drawing.Point(12, 96)
      Me.lblAddressType.Name = "lblAddressType"
      Me.lblAddressType.Size = New System.Drawing.Size(80, 16)
      Me.lblAddressType.TabIndex = 27
      Me.lblAddressType.Text = "Address Type:"
      '
      'lblFirstName
      '
      Me.lblFirstName.BackColor = System.Drawing.Color.Transparent
      Me.lblFirstName.Location = New System.Drawing.Point(12, 34)
      Me.lblFirstName.Name = "lblFirstName"
      Me.lblFirstName.Size = New System.Drawing.Size(80, 16)
      Me.lblFirstName.TabIndex = 24
      Me.lblFirstName.Text = "First Name:"
      '
      'lblMiddle
      '
      Me.lblMiddle.BackColor = System.Drawing.Color.Transparent
      Me.lblMiddle.Location = New System.Drawing.Point(236, 34)
      Me.lblMiddle.Name = "lblMiddle"
      Me.lblMiddle.Size = New System.Drawing.Size(80, 16)
      Me.lblMiddle.TabIndex = 22
      Me.lblMiddle.Text = "Middle Name:"
      '
      'lblLastName
      '
      Me.lblLastName.BackColor = System.Drawing.Color.Transparent
      Me.lblLastName.Location = New System.Drawing.Point(12, 64)
      Me.lblLastName.Name = "lblLastName"
      Me.lblLastName.Size = New System.Drawing.Size(80, 16)
      Me.lblLastName.TabIndex = 19
      Me.lblLastName.Text = "Last Name:"
      '
      'frmInputInfoForm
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
      Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
      Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
      Me.MaximizeBox = False
      Me.MinimizeBox = False
      Me.Name = "frmInputInfoForm"
      Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
      Me.Text = "PeopleFinder for The Raiser's Edge"
      Me.GroupBox1.ResumeLayout(False)
      Me.ResumeLayout(False)

   End Sub

#End Region

#Region "Properties"

   Private components As System.ComponentModel.IContainer
   Friend WithEvents lblMain As System.Windows.Forms.Label
   Friend WithEvents cmdCancel As System.Windows.Forms.Button
   Friend WithEvents cmdSearch As System.Windows.Forms.Button
   Friend WithEvents LinkUsage As System.Windows.Forms.LinkLabel
   Friend WithEvents linkInfo As System.Windows.Forms.LinkLabel
   Friend WithEvents PictureBox2 As System.Windows.Forms.PictureBox
   Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
   Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
   Friend WithEvents txtSSN As System.Windows.Forms.TextBox
   Friend WithEvents txtAddress As System.Windows.Forms.TextBox
   Friend WithEvents txtMiddle As System.Windows.Forms.TextBox
   Friend WithEvents txtFirstName As System.Windows.Forms.TextBox
   Friend WithEvents txtLastName As System.Windows.Forms.TextBox
   Friend WithEvents lblSSN As System.Windows.Forms.Label
   Friend WithEvents lblAddressType As System.Windows.Forms.Label
   Friend WithEvents cboAddressType As System.Windows.Forms.ComboBox
   Friend WithEvents lblFirstName As System.Windows.Forms.Label
   Friend WithEvents lblMiddle As System.Windows.Forms.Label
   Friend WithEvents lblLastName As System.Windows.Forms.Label
#End Region

End Class
