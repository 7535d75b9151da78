<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class OptionsForm
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Private WithEvents txtUser As System.Windows.Forms.TextBox
    Private WithEvents txtPwd As System.Windows.Forms.TextBox
    Private WithEvents lblOK As System.Windows.Forms.LinkLabel
    Private WithEvents lblCancel As System.Windows.Forms.LinkLabel
    Private WithEvents attributeCombo As System.Windows.Forms.ComboBox

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim connectionLink As System.Windows.Forms.LinkLabel
        Dim userNameLabel As System.Windows.Forms.Label
        Dim optionsGroup As System.Windows.Forms.GroupBox
        Dim attributeLabel As System.Windows.Forms.Label
        Dim headerPicture As System.Windows.Forms.PictureBox
        Dim connectionGroup As System.Windows.Forms.GroupBox
        Dim loginGroup As System.Windows.Forms.GroupBox
        Dim passwordLabel As System.Windows.Forms.Label
        Dim PictureBox1 As System.Windows.Forms.PictureBox
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(OptionsForm))
        Me.txtPwd = New System.Windows.Forms.TextBox
        Me.txtUser = New System.Windows.Forms.TextBox
        Me.attributeCombo = New System.Windows.Forms.ComboBox
        Me.lblOK = New System.Windows.Forms.LinkLabel
        Me.lblCancel = New System.Windows.Forms.LinkLabel
        PictureBox1 = New System.Windows.Forms.PictureBox
        loginGroup = New System.Windows.Forms.GroupBox
        passwordLabel = New System.Windows.Forms.Label
        userNameLabel = New System.Windows.Forms.Label
        optionsGroup = New System.Windows.Forms.GroupBox
        attributeLabel = New System.Windows.Forms.Label
        headerPicture = New System.Windows.Forms.PictureBox
        connectionGroup = New System.Windows.Forms.GroupBox
        connectionLink = New System.Windows.Forms.LinkLabel
        CType(PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        loginGroup.SuspendLayout()
        optionsGroup.SuspendLayout()
        CType(headerPicture, System.ComponentModel.ISupportInitialize).BeginInit()
        connectionGroup.SuspendLayout()
        Me.SuspendLayout()
        '
        'PictureBox1
        '
        PictureBox1.BackColor = System.Drawing.Color.White
        PictureBox1.Location = New System.Drawing.Point(-5, 298)
        PictureBox1.Name = "PictureBox1"
        PictureBox1.Size = New System.Drawing.Size(592, 44)
        PictureBox1.TabIndex = 2
        PictureBox1.TabStop = False
        '
        'loginGroup
        '
        loginGroup.BackColor = System.Drawing.Color.Transparent
        loginGroup.Controls.Add(Me.txtPwd)
        loginGroup.Controls.Add(passwordLabel)
        loginGroup.Controls.Add(Me.txtUser)
        loginGroup.Controls.Add(userNameLabel)
        loginGroup.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        loginGroup.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        loginGroup.Location = New System.Drawing.Point(6, 70)
        loginGroup.Name = "loginGroup"
        loginGroup.Size = New System.Drawing.Size(570, 56)
        loginGroup.TabIndex = 0
        loginGroup.TabStop = False
        loginGroup.Text = "Login Information"
        '
        'txtPwd
        '
        Me.txtPwd.Font = New System.Drawing.Font("Arial", 9.0!)
        Me.txtPwd.Location = New System.Drawing.Point(406, 24)
        Me.txtPwd.MaxLength = 255
        Me.txtPwd.Name = "txtPwd"
        Me.txtPwd.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.txtPwd.Size = New System.Drawing.Size(93, 21)
        Me.txtPwd.TabIndex = 3
        '
        'passwordLabel
        '
        passwordLabel.Font = New System.Drawing.Font("Arial", 9.0!)
        passwordLabel.Location = New System.Drawing.Point(339, 24)
        passwordLabel.Name = "passwordLabel"
        passwordLabel.Size = New System.Drawing.Size(64, 18)
        passwordLabel.TabIndex = 2
        passwordLabel.Text = "Password:"
        passwordLabel.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtUser
        '
        Me.txtUser.Font = New System.Drawing.Font("Arial", 9.0!)
        Me.txtUser.Location = New System.Drawing.Point(85, 24)
        Me.txtUser.MaxLength = 255
        Me.txtUser.Name = "txtUser"
        Me.txtUser.Size = New System.Drawing.Size(247, 21)
        Me.txtUser.TabIndex = 1
        '
        'userNameLabel
        '
        userNameLabel.Font = New System.Drawing.Font("Arial", 9.0!)
        userNameLabel.Location = New System.Drawing.Point(14, 24)
        userNameLabel.Name = "userNameLabel"
        userNameLabel.Size = New System.Drawing.Size(68, 18)
        userNameLabel.TabIndex = 0
        userNameLabel.Text = "Username:"
        userNameLabel.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'optionsGroup
        '
        optionsGroup.BackColor = System.Drawing.Color.Transparent
        optionsGroup.Controls.Add(Me.attributeCombo)
        optionsGroup.Controls.Add(attributeLabel)
        optionsGroup.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        optionsGroup.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        optionsGroup.Location = New System.Drawing.Point(6, 182)
        optionsGroup.Name = "optionsGroup"
        optionsGroup.Size = New System.Drawing.Size(570, 104)
        optionsGroup.TabIndex = 2
        optionsGroup.TabStop = False
        optionsGroup.Text = "Options"
        '
        'attributeCombo
        '
        Me.attributeCombo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.attributeCombo.FormattingEnabled = True
        Me.attributeCombo.Location = New System.Drawing.Point(21, 52)
        Me.attributeCombo.Name = "attributeCombo"
        Me.attributeCombo.Size = New System.Drawing.Size(160, 23)
        Me.attributeCombo.TabIndex = 2
        '
        'attributeLabel
        '
        attributeLabel.BackColor = System.Drawing.Color.Transparent
        attributeLabel.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        attributeLabel.ForeColor = System.Drawing.Color.FromArgb(CType(CType(33, Byte), Integer), CType(CType(60, Byte), Integer), CType(CType(81, Byte), Integer))
        attributeLabel.Location = New System.Drawing.Point(18, 17)
        attributeLabel.Name = "attributeLabel"
        attributeLabel.Size = New System.Drawing.Size(512, 32)
        attributeLabel.TabIndex = 1
        attributeLabel.Text = "Select the constituent attribute that stores the EIN for a nonprofit organization" & _
            ".  This will be used to find the appropriate organization from Charity Eligibili" & _
            "ty."
        '
        'headerPicture
        '
        headerPicture.BackColor = System.Drawing.Color.Transparent
        headerPicture.Image = CType(resources.GetObject("headerPicture.Image"), System.Drawing.Image)
        headerPicture.Location = New System.Drawing.Point(2, 10)
        headerPicture.Name = "headerPicture"
        headerPicture.Size = New System.Drawing.Size(214, 26)
        headerPicture.TabIndex = 13
        headerPicture.TabStop = False
        '
        'connectionGroup
        '
        connectionGroup.BackColor = System.Drawing.Color.Transparent
        connectionGroup.Controls.Add(connectionLink)
        connectionGroup.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        connectionGroup.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        connectionGroup.Location = New System.Drawing.Point(6, 131)
        connectionGroup.Name = "connectionGroup"
        connectionGroup.Size = New System.Drawing.Size(570, 44)
        connectionGroup.TabIndex = 1
        connectionGroup.TabStop = False
        connectionGroup.Text = "Connectivity"
        '
        'connectionLink
        '
        connectionLink.BackColor = System.Drawing.Color.Transparent
        connectionLink.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        connectionLink.ForeColor = System.Drawing.Color.FromArgb(CType(CType(67, Byte), Integer), CType(CType(101, Byte), Integer), CType(CType(126, Byte), Integer))
        connectionLink.LinkColor = System.Drawing.Color.FromArgb(CType(CType(67, Byte), Integer), CType(CType(101, Byte), Integer), CType(CType(126, Byte), Integer))
        connectionLink.Location = New System.Drawing.Point(18, 22)
        connectionLink.Name = "connectionLink"
        connectionLink.Size = New System.Drawing.Size(263, 18)
        connectionLink.TabIndex = 0
        connectionLink.TabStop = True
        connectionLink.Text = "Test Connection to Charity Eligibility Server"
        connectionLink.VisitedLinkColor = System.Drawing.Color.FromArgb(CType(CType(67, Byte), Integer), CType(CType(101, Byte), Integer), CType(CType(126, Byte), Integer))
        AddHandler connectionLink.LinkClicked, AddressOf Me.LinkLabel1_LinkClicked
        AddHandler connectionLink.Click, AddressOf Me.LinkLabel1_Click
        '
        'lblOK
        '
        Me.lblOK.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lblOK.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblOK.Image = CType(resources.GetObject("lblOK.Image"), System.Drawing.Image)
        Me.lblOK.Location = New System.Drawing.Point(159, 304)
        Me.lblOK.Name = "lblOK"
        Me.lblOK.Size = New System.Drawing.Size(128, 26)
        Me.lblOK.TabIndex = 3
        '
        'lblCancel
        '
        Me.lblCancel.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lblCancel.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblCancel.Image = CType(resources.GetObject("lblCancel.Image"), System.Drawing.Image)
        Me.lblCancel.Location = New System.Drawing.Point(296, 304)
        Me.lblCancel.Name = "lblCancel"
        Me.lblCancel.Size = New System.Drawing.Size(128, 26)
        Me.lblCancel.TabIndex = 4
        '
        'OptionsForm
        '
        Me.AcceptButton = Me.lblOK
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.BackgroundImage = CType(resources.GetObject("$this.BackgroundImage"), System.Drawing.Image)
        Me.CancelButton = Me.lblCancel
        Me.ClientSize = New System.Drawing.Size(582, 356)
        Me.Controls.Add(connectionGroup)
        Me.Controls.Add(headerPicture)
        Me.Controls.Add(optionsGroup)
        Me.Controls.Add(loginGroup)
        Me.Controls.Add(Me.lblCancel)
        Me.Controls.Add(Me.lblOK)
        Me.Controls.Add(PictureBox1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "OptionsForm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Options"
        CType(PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        loginGroup.ResumeLayout(False)
        loginGroup.PerformLayout()
        optionsGroup.ResumeLayout(False)
        CType(headerPicture, System.ComponentModel.ISupportInitialize).EndInit()
        connectionGroup.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
End Class
