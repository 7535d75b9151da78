Namespace Setup.Wizard
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class WizardForm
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(WizardForm))
        Me.pnlLeft = New System.Windows.Forms.Panel()
        Me.picLeft = New System.Windows.Forms.PictureBox()
        Me.pnlTop = New System.Windows.Forms.Panel()
        Me.picBanner = New System.Windows.Forms.PictureBox()
        Me.lblTitle = New System.Windows.Forms.Label()
        Me.lblSeparatorTop = New System.Windows.Forms.Label()
        Me.pnlContent = New System.Windows.Forms.Panel()
        Me.pnlNavigation = New System.Windows.Forms.Panel()
        Me.lblSeparatorBottom = New System.Windows.Forms.Label()
        Me.btnPrevious = New System.Windows.Forms.Button()
        Me.btnNext = New System.Windows.Forms.Button()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.pnlLeft.SuspendLayout()
        CType(Me.picLeft, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlTop.SuspendLayout()
        CType(Me.picBanner, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlNavigation.SuspendLayout()
        Me.SuspendLayout()
        '
        'pnlLeft
        '
        Me.pnlLeft.Controls.Add(Me.picLeft)
        Me.pnlLeft.Location = New System.Drawing.Point(0, 0)
        Me.pnlLeft.Name = "pnlLeft"
        Me.pnlLeft.Size = New System.Drawing.Size(163, 312)
        Me.pnlLeft.TabIndex = 0
        Me.pnlLeft.Visible = False
        '
        'picLeft
        '
        Me.picLeft.Dock = System.Windows.Forms.DockStyle.Fill
        Me.picLeft.Location = New System.Drawing.Point(0, 0)
        Me.picLeft.Name = "picLeft"
        Me.picLeft.Size = New System.Drawing.Size(163, 312)
        Me.picLeft.TabIndex = 1
        Me.picLeft.TabStop = False
        '
        'pnlTop
        '
        Me.pnlTop.Controls.Add(Me.picBanner)
        Me.pnlTop.Controls.Add(Me.lblTitle)
        Me.pnlTop.Controls.Add(Me.lblSeparatorTop)
        Me.pnlTop.Location = New System.Drawing.Point(0, 0)
        Me.pnlTop.Name = "pnlTop"
        Me.pnlTop.Size = New System.Drawing.Size(497, 60)
        Me.pnlTop.TabIndex = 1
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
        'lblTitle
        '
        Me.lblTitle.BackColor = System.Drawing.Color.Transparent
        Me.lblTitle.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.7!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTitle.Location = New System.Drawing.Point(13, 21)
        Me.lblTitle.Name = "lblTitle"
        Me.lblTitle.Size = New System.Drawing.Size(300, 15)
        Me.lblTitle.TabIndex = 6
        '
        'lblSeparatorTop
        '
        Me.lblSeparatorTop.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblSeparatorTop.Location = New System.Drawing.Point(0, 58)
        Me.lblSeparatorTop.Name = "lblSeparatorTop"
        Me.lblSeparatorTop.Size = New System.Drawing.Size(497, 2)
        Me.lblSeparatorTop.TabIndex = 7
        '
        'pnlContent
        '
        Me.pnlContent.BackColor = System.Drawing.SystemColors.Control
        Me.pnlContent.Location = New System.Drawing.Point(0, 59)
        Me.pnlContent.Name = "pnlContent"
        Me.pnlContent.Size = New System.Drawing.Size(497, 191)
        Me.pnlContent.TabIndex = 2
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
        Me.pnlNavigation.TabIndex = 3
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
        'WizardForm
        '
        Me.AcceptButton = Me.btnNext
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(497, 293)
        Me.Controls.Add(Me.pnlLeft)
        Me.Controls.Add(Me.pnlTop)
        Me.Controls.Add(Me.pnlNavigation)
        Me.Controls.Add(Me.pnlContent)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "WizardForm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Setup"
        Me.pnlLeft.ResumeLayout(False)
        CType(Me.picLeft, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlTop.ResumeLayout(False)
        CType(Me.picBanner, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlNavigation.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents pnlLeft As System.Windows.Forms.Panel
    Friend WithEvents pnlTop As System.Windows.Forms.Panel
    Friend WithEvents pnlContent As System.Windows.Forms.Panel
    Friend WithEvents pnlNavigation As System.Windows.Forms.Panel
    Friend WithEvents btnPrevious As System.Windows.Forms.Button
    Friend WithEvents btnNext As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents lblSeparatorBottom As System.Windows.Forms.Label
    Friend WithEvents picBanner As System.Windows.Forms.PictureBox
    Friend WithEvents lblSeparatorTop As System.Windows.Forms.Label
    Friend WithEvents lblTitle As System.Windows.Forms.Label
    Friend WithEvents picLeft As System.Windows.Forms.PictureBox
End Class
End Namespace
