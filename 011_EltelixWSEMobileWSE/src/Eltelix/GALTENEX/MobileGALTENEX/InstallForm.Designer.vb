Imports Eltelix.WSE.MobileWSE
Namespace Global.Eltelix.GALTENEX.MobileGALTENEX
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class InstallForm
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

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(InstallForm))
        Me.pnlOptions = New System.Windows.Forms.Panel
        Me.pnlNavigation = New System.Windows.Forms.Panel
        Me.lblSeparatorBottom = New System.Windows.Forms.Label
        Me.btnPrevious = New System.Windows.Forms.Button
        Me.btnNext = New System.Windows.Forms.Button
        Me.btnCancel = New System.Windows.Forms.Button
        Me.picBanner = New System.Windows.Forms.PictureBox
        Me.lblSeparatorTop = New System.Windows.Forms.Label
        Me.lblTitle = New System.Windows.Forms.Label
        Me.pnlNavigation.SuspendLayout()
        CType(Me.picBanner, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'pnlOptions
        '
        Me.pnlOptions.BackColor = System.Drawing.SystemColors.Control
        Me.pnlOptions.Location = New System.Drawing.Point(0, 59)
        Me.pnlOptions.Name = "pnlOptions"
        Me.pnlOptions.Padding = New System.Windows.Forms.Padding(5)
        Me.pnlOptions.Size = New System.Drawing.Size(497, 191)
        Me.pnlOptions.TabIndex = 0
        '
        'pnlNavigation
        '
        Me.pnlNavigation.Controls.Add(Me.lblSeparatorBottom)
        Me.pnlNavigation.Controls.Add(Me.btnPrevious)
        Me.pnlNavigation.Controls.Add(Me.btnNext)
        Me.pnlNavigation.Controls.Add(Me.btnCancel)
        Me.pnlNavigation.Location = New System.Drawing.Point(0, 250)
        Me.pnlNavigation.Name = "pnlNavigation"
        Me.pnlNavigation.Size = New System.Drawing.Size(497, 43)
        Me.pnlNavigation.TabIndex = 1
        '
        'lblSeparatorBottom
        '
        Me.lblSeparatorBottom.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblSeparatorBottom.Dock = System.Windows.Forms.DockStyle.Top
        Me.lblSeparatorBottom.Location = New System.Drawing.Point(0, 0)
        Me.lblSeparatorBottom.Name = "lblSeparatorBottom"
        Me.lblSeparatorBottom.Size = New System.Drawing.Size(497, 2)
        Me.lblSeparatorBottom.TabIndex = 8
        '
        'btnPrevious
        '
        Me.btnPrevious.Location = New System.Drawing.Point(233, 11)
        Me.btnPrevious.Name = "btnPrevious"
        Me.btnPrevious.Size = New System.Drawing.Size(75, 23)
        Me.btnPrevious.TabIndex = 2
        Me.btnPrevious.UseVisualStyleBackColor = True
        '
        'btnNext
        '
        Me.btnNext.Location = New System.Drawing.Point(314, 11)
        Me.btnNext.Name = "btnNext"
        Me.btnNext.Size = New System.Drawing.Size(75, 23)
        Me.btnNext.TabIndex = 3
        Me.btnNext.UseVisualStyleBackColor = True
        '
        'btnCancel
        '
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Location = New System.Drawing.Point(410, 11)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(75, 23)
        Me.btnCancel.TabIndex = 4
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'picBanner
        '
        Me.picBanner.Image = CType(resources.GetObject("picBanner.Image"), System.Drawing.Image)
        Me.picBanner.Location = New System.Drawing.Point(0, 0)
        Me.picBanner.Name = "picBanner"
        Me.picBanner.Size = New System.Drawing.Size(497, 58)
        Me.picBanner.TabIndex = 2
        Me.picBanner.TabStop = False
        '
        'lblSeparatorTop
        '
        Me.lblSeparatorTop.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblSeparatorTop.Location = New System.Drawing.Point(0, 58)
        Me.lblSeparatorTop.Name = "lblSeparatorTop"
        Me.lblSeparatorTop.Size = New System.Drawing.Size(497, 2)
        Me.lblSeparatorTop.TabIndex = 7
        '
        'lblTitle
        '
        Me.lblTitle.BackColor = System.Drawing.Color.Transparent
        Me.lblTitle.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.7!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTitle.Location = New System.Drawing.Point(13, 21)
        Me.lblTitle.Name = "lblTitle"
        Me.lblTitle.Size = New System.Drawing.Size(300, 15)
        Me.lblTitle.TabIndex = 6
        '
        'InstallForm
        '
        Me.AcceptButton = Me.btnNext
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(497, 293)
        Me.Controls.Add(Me.lblTitle)
        Me.Controls.Add(Me.lblSeparatorTop)
        Me.Controls.Add(Me.pnlNavigation)
        Me.Controls.Add(Me.pnlOptions)
        Me.Controls.Add(Me.picBanner)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "InstallForm"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Install"
        Me.pnlNavigation.ResumeLayout(False)
        CType(Me.picBanner, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents pnlOptions As System.Windows.Forms.Panel
    Friend WithEvents pnlNavigation As System.Windows.Forms.Panel
    Friend WithEvents btnPrevious As System.Windows.Forms.Button
    Friend WithEvents btnNext As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents lblSeparatorBottom As System.Windows.Forms.Label
    Friend WithEvents picBanner As System.Windows.Forms.PictureBox
    Friend WithEvents lblSeparatorTop As System.Windows.Forms.Label
    Friend WithEvents lblTitle As System.Windows.Forms.Label

End Class
End Namespace
