<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FtpCredentialsForm
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FtpCredentialsForm))
        Me.PictureBox2 = New System.Windows.Forms.PictureBox
        Me.pnlInput = New System.Windows.Forms.Panel
        Me.lblCreateCreds = New System.Windows.Forms.LinkLabel
        Me.txtPwd = New System.Windows.Forms.TextBox
        Me.lblPassword = New System.Windows.Forms.Label
        Me.txtUser = New System.Windows.Forms.TextBox
        Me.lblUsername = New System.Windows.Forms.Label
        Me.pnlBottom = New System.Windows.Forms.Panel
        Me.PictureBox3 = New System.Windows.Forms.PictureBox
        Me.lblCancel = New System.Windows.Forms.LinkLabel
        Me.lblOK = New System.Windows.Forms.LinkLabel
        Me.lblInfo = New System.Windows.Forms.Label
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlInput.SuspendLayout()
        Me.pnlBottom.SuspendLayout()
        CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'PictureBox2
        '
        Me.PictureBox2.BackColor = System.Drawing.Color.Transparent
        Me.PictureBox2.Image = CType(resources.GetObject("PictureBox2.Image"), System.Drawing.Image)
        Me.PictureBox2.Location = New System.Drawing.Point(2, 10)
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.Size = New System.Drawing.Size(214, 26)
        Me.PictureBox2.TabIndex = 14
        Me.PictureBox2.TabStop = False
        '
        'pnlInput
        '
        Me.pnlInput.BackColor = System.Drawing.Color.Transparent
        Me.pnlInput.Controls.Add(Me.lblCreateCreds)
        Me.pnlInput.Controls.Add(Me.txtPwd)
        Me.pnlInput.Controls.Add(Me.lblPassword)
        Me.pnlInput.Controls.Add(Me.txtUser)
        Me.pnlInput.Controls.Add(Me.lblUsername)
        Me.pnlInput.Location = New System.Drawing.Point(2, 123)
        Me.pnlInput.Name = "pnlInput"
        Me.pnlInput.Size = New System.Drawing.Size(475, 141)
        Me.pnlInput.TabIndex = 19
        '
        'lblCreateCreds
        '
        Me.lblCreateCreds.AutoSize = True
        Me.lblCreateCreds.Location = New System.Drawing.Point(6, 125)
        Me.lblCreateCreds.Name = "lblCreateCreds"
        Me.lblCreateCreds.Size = New System.Drawing.Size(68, 13)
        Me.lblCreateCreds.TabIndex = 8
        Me.lblCreateCreds.TabStop = True
        Me.lblCreateCreds.Text = "Create Creds"
        '
        'txtPwd
        '
        Me.txtPwd.Font = New System.Drawing.Font("Arial", 9.0!)
        Me.txtPwd.Location = New System.Drawing.Point(6, 66)
        Me.txtPwd.MaxLength = 255
        Me.txtPwd.Name = "txtPwd"
        Me.txtPwd.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.txtPwd.Size = New System.Drawing.Size(247, 21)
        Me.txtPwd.TabIndex = 7
        '
        'lblPassword
        '
        Me.lblPassword.AutoSize = True
        Me.lblPassword.Font = New System.Drawing.Font("Arial", 9.0!)
        Me.lblPassword.Location = New System.Drawing.Point(3, 45)
        Me.lblPassword.Name = "lblPassword"
        Me.lblPassword.Size = New System.Drawing.Size(66, 15)
        Me.lblPassword.TabIndex = 6
        Me.lblPassword.Text = "Password:"
        '
        'txtUser
        '
        Me.txtUser.Font = New System.Drawing.Font("Arial", 9.0!)
        Me.txtUser.Location = New System.Drawing.Point(6, 21)
        Me.txtUser.MaxLength = 255
        Me.txtUser.Name = "txtUser"
        Me.txtUser.Size = New System.Drawing.Size(247, 21)
        Me.txtUser.TabIndex = 5
        '
        'lblUsername
        '
        Me.lblUsername.AutoSize = True
        Me.lblUsername.Font = New System.Drawing.Font("Arial", 9.0!)
        Me.lblUsername.Location = New System.Drawing.Point(3, 0)
        Me.lblUsername.Name = "lblUsername"
        Me.lblUsername.Size = New System.Drawing.Size(69, 15)
        Me.lblUsername.TabIndex = 4
        Me.lblUsername.Text = "Username:"
        '
        'pnlBottom
        '
        Me.pnlBottom.BackColor = System.Drawing.Color.Transparent
        Me.pnlBottom.Controls.Add(Me.PictureBox3)
        Me.pnlBottom.Controls.Add(Me.lblCancel)
        Me.pnlBottom.Controls.Add(Me.lblOK)
        Me.pnlBottom.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pnlBottom.Location = New System.Drawing.Point(0, 282)
        Me.pnlBottom.Name = "pnlBottom"
        Me.pnlBottom.Size = New System.Drawing.Size(582, 65)
        Me.pnlBottom.TabIndex = 20
        '
        'PictureBox3
        '
        Me.PictureBox3.BackColor = System.Drawing.Color.Transparent
        Me.PictureBox3.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.PictureBox3.Image = CType(resources.GetObject("PictureBox3.Image"), System.Drawing.Image)
        Me.PictureBox3.Location = New System.Drawing.Point(0, 53)
        Me.PictureBox3.Name = "PictureBox3"
        Me.PictureBox3.Size = New System.Drawing.Size(582, 12)
        Me.PictureBox3.TabIndex = 20
        Me.PictureBox3.TabStop = False
        '
        'lblCancel
        '
        Me.lblCancel.BackColor = System.Drawing.SystemColors.Control
        Me.lblCancel.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lblCancel.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblCancel.Image = CType(resources.GetObject("lblCancel.Image"), System.Drawing.Image)
        Me.lblCancel.Location = New System.Drawing.Point(296, 12)
        Me.lblCancel.Name = "lblCancel"
        Me.lblCancel.Size = New System.Drawing.Size(128, 26)
        Me.lblCancel.TabIndex = 19
        Me.lblCancel.TabStop = True
        '
        'lblOK
        '
        Me.lblOK.BackColor = System.Drawing.SystemColors.Control
        Me.lblOK.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lblOK.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblOK.Image = CType(resources.GetObject("lblOK.Image"), System.Drawing.Image)
        Me.lblOK.Location = New System.Drawing.Point(159, 12)
        Me.lblOK.Name = "lblOK"
        Me.lblOK.Size = New System.Drawing.Size(128, 26)
        Me.lblOK.TabIndex = 18
        Me.lblOK.TabStop = True
        '
        'lblInfo
        '
        Me.lblInfo.BackColor = System.Drawing.Color.Transparent
        Me.lblInfo.Font = New System.Drawing.Font("Arial", 9.0!)
        Me.lblInfo.Location = New System.Drawing.Point(5, 74)
        Me.lblInfo.Name = "lblInfo"
        Me.lblInfo.Size = New System.Drawing.Size(580, 32)
        Me.lblInfo.TabIndex = 21
        Me.lblInfo.Text = "To keep the information you submit through the Data Health Center secure, enter y" & _
            "our FTP credentials.  You only need to enter your credentials once for your enti" & _
            "re organization."
        '
        'FtpCredentialsForm
        '
        Me.AcceptButton = Me.lblOK
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Inherit
        Me.BackgroundImage = CType(resources.GetObject("$this.BackgroundImage"), System.Drawing.Image)
        Me.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.CancelButton = Me.lblCancel
        Me.ClientSize = New System.Drawing.Size(582, 347)
        Me.Controls.Add(Me.lblInfo)
        Me.Controls.Add(Me.pnlBottom)
        Me.Controls.Add(Me.pnlInput)
        Me.Controls.Add(Me.PictureBox2)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FtpCredentialsForm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Data Health Center for The Raiser's Edge - Options"
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlInput.ResumeLayout(False)
        Me.pnlInput.PerformLayout()
        Me.pnlBottom.ResumeLayout(False)
        CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents PictureBox2 As System.Windows.Forms.PictureBox
    Friend WithEvents pnlInput As System.Windows.Forms.Panel
    Friend WithEvents txtPwd As System.Windows.Forms.TextBox
    Friend WithEvents lblPassword As System.Windows.Forms.Label
    Friend WithEvents txtUser As System.Windows.Forms.TextBox
    Friend WithEvents lblUsername As System.Windows.Forms.Label
    Friend WithEvents lblCreateCreds As System.Windows.Forms.LinkLabel
    Friend WithEvents pnlBottom As System.Windows.Forms.Panel
    Friend WithEvents PictureBox3 As System.Windows.Forms.PictureBox
    Friend WithEvents lblCancel As System.Windows.Forms.LinkLabel
    Friend WithEvents lblOK As System.Windows.Forms.LinkLabel
    Friend WithEvents lblInfo As System.Windows.Forms.Label
End Class
