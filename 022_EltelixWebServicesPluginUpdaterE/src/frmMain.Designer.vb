<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMain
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
    Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMain))
    Me.PictureBox1 = New System.Windows.Forms.PictureBox()
    Me.Panel1 = New System.Windows.Forms.Panel()
    Me.btnCancel = New System.Windows.Forms.Button()
    Me.btnRestartApp = New System.Windows.Forms.Button()
    Me.lblMessage1 = New System.Windows.Forms.Label()
    Me.lblMessage2 = New System.Windows.Forms.Label()
    Me.ProgressBar1 = New System.Windows.Forms.ProgressBar()
    Me.Label1 = New System.Windows.Forms.Label()
    CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
    Me.Panel1.SuspendLayout()
    Me.SuspendLayout()
    '
    'PictureBox1
    '
    Me.PictureBox1.Image = My.Resources.BBAutoUpdate
    Me.PictureBox1.Location = New System.Drawing.Point(13, 8)
    Me.PictureBox1.Margin = New System.Windows.Forms.Padding(4)
    Me.PictureBox1.Name = "PictureBox1"
    Me.PictureBox1.Size = New System.Drawing.Size(420, 51)
    Me.PictureBox1.TabIndex = 0
    Me.PictureBox1.TabStop = False
    '
    'Panel1
    '
    Me.Panel1.BackColor = System.Drawing.SystemColors.Control
    Me.Panel1.Controls.Add(Me.btnCancel)
    Me.Panel1.Controls.Add(Me.btnRestartApp)
    Me.Panel1.Location = New System.Drawing.Point(0, 252)
    Me.Panel1.Margin = New System.Windows.Forms.Padding(4)
    Me.Panel1.Name = "Panel1"
    Me.Panel1.Size = New System.Drawing.Size(420, 122)
    Me.Panel1.TabIndex = 1
    '
    'btnCancel
    '
    Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
    Me.btnCancel.Location = New System.Drawing.Point(304, 14)
    Me.btnCancel.Margin = New System.Windows.Forms.Padding(4)
    Me.btnCancel.Name = "btnCancel"
    Me.btnCancel.Size = New System.Drawing.Size(100, 28)
    Me.btnCancel.TabIndex = 1
    Me.btnCancel.Text = "Cancel"
    Me.btnCancel.UseVisualStyleBackColor = True
    '
    'btnRestartApp
    '
    Me.btnRestartApp.Location = New System.Drawing.Point(98, 14)
    Me.btnRestartApp.Margin = New System.Windows.Forms.Padding(4)
    Me.btnRestartApp.Name = "btnRestartApp"
    Me.btnRestartApp.Size = New System.Drawing.Size(198, 28)
    Me.btnRestartApp.TabIndex = 0
    Me.btnRestartApp.Text = "Restart The Education Edge"
    Me.btnRestartApp.UseVisualStyleBackColor = True
    Me.btnRestartApp.Visible = False
    '
    'lblMessage1
    '
    Me.lblMessage1.BackColor = System.Drawing.Color.LemonChiffon
    Me.lblMessage1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
    Me.lblMessage1.Location = New System.Drawing.Point(6, 63)
    Me.lblMessage1.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
    Me.lblMessage1.Name = "lblMessage1"
    Me.lblMessage1.Padding = New System.Windows.Forms.Padding(3)
    Me.lblMessage1.Size = New System.Drawing.Size(404, 66)
    Me.lblMessage1.TabIndex = 2
    Me.lblMessage1.Text = "Please close The Education Edge to complete the installation of the latest Web Se" & _
    "rvices update. The update will then install automatically."
    '
    'lblMessage2
    '
    Me.lblMessage2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.lblMessage2.Location = New System.Drawing.Point(6, 141)
    Me.lblMessage2.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
    Me.lblMessage2.Name = "lblMessage2"
    Me.lblMessage2.Size = New System.Drawing.Size(404, 77)
    Me.lblMessage2.TabIndex = 3
    Me.lblMessage2.Text = "Waiting for The Education Edge to close..."
    '
    'ProgressBar1
    '
    Me.ProgressBar1.BackColor = System.Drawing.Color.White
    Me.ProgressBar1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
    Me.ProgressBar1.Location = New System.Drawing.Point(19, 222)
    Me.ProgressBar1.Name = "ProgressBar1"
    Me.ProgressBar1.Size = New System.Drawing.Size(379, 23)
    Me.ProgressBar1.TabIndex = 4
    Me.ProgressBar1.Visible = False
    '
    'Label1
    '
    Me.Label1.AutoSize = True
    Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 16.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.Label1.ForeColor = System.Drawing.SystemColors.ControlDarkDark
    Me.Label1.Location = New System.Drawing.Point(1, 23)
    Me.Label1.Name = "Label1"
    Me.Label1.Size = New System.Drawing.Size(255, 26)
    Me.Label1.TabIndex = 5
    Me.Label1.Text = "Eltelix Web Services"
    '
    'frmMain
    '
    Me.AcceptButton = Me.btnRestartApp
    Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
    Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
    Me.BackColor = System.Drawing.Color.White
    Me.CancelButton = Me.btnCancel
    Me.ClientSize = New System.Drawing.Size(417, 303)
    Me.Controls.Add(Me.Label1)
    Me.Controls.Add(Me.ProgressBar1)
    Me.Controls.Add(Me.lblMessage2)
    Me.Controls.Add(Me.lblMessage1)
    Me.Controls.Add(Me.Panel1)
    Me.Controls.Add(Me.PictureBox1)
    Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
    Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
    Me.Margin = New System.Windows.Forms.Padding(4)
    Me.MaximizeBox = False
    Me.Name = "frmMain"
    Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
    Me.Text = "Eltelix Web Services Update"
    Me.TopMost = True
    CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
    Me.Panel1.ResumeLayout(False)
    Me.ResumeLayout(False)
    Me.PerformLayout()

  End Sub
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnRestartApp As System.Windows.Forms.Button
    Friend WithEvents lblMessage1 As System.Windows.Forms.Label
    Friend WithEvents lblMessage2 As System.Windows.Forms.Label
    Friend WithEvents ProgressBar1 As System.Windows.Forms.ProgressBar
    Friend WithEvents Label1 As System.Windows.Forms.Label

End Class
