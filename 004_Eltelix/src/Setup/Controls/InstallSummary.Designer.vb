Namespace WebServices.WSE.RE.Setup.Controls
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class InstallSummary
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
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
        Me.lblPathCaption = New System.Windows.Forms.Label()
        Me.lblPathValue = New System.Windows.Forms.Label()
        Me.lblInstructions = New System.Windows.Forms.Label()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lblPathCaption
        '
        Me.lblPathCaption.AutoSize = True
        Me.lblPathCaption.Location = New System.Drawing.Point(14, 14)
        Me.lblPathCaption.Name = "lblPathCaption"
        Me.lblPathCaption.Size = New System.Drawing.Size(321, 13)
        Me.lblPathCaption.TabIndex = 0
        Me.lblPathCaption.Text = "Eltelix Mobile Service will be installed at the following location:"
        '
        'lblPathValue
        '
        Me.lblPathValue.Location = New System.Drawing.Point(40, 37)
        Me.lblPathValue.Name = "lblPathValue"
        Me.lblPathValue.Size = New System.Drawing.Size(437, 13)
        Me.lblPathValue.TabIndex = 1
        '
        'lblInstructions
        '
        Me.lblInstructions.AutoSize = True
        Me.lblInstructions.Location = New System.Drawing.Point(14, 73)
        Me.lblInstructions.Name = "lblInstructions"
        Me.lblInstructions.Size = New System.Drawing.Size(211, 13)
        Me.lblInstructions.TabIndex = 2
        Me.lblInstructions.Text = "Click Install to begin, or click Cancel to exit."
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = My.Resources.Resources.folder_open
        Me.PictureBox1.Location = New System.Drawing.Point(17, 35)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(16, 16)
        Me.PictureBox1.TabIndex = 3
        Me.PictureBox1.TabStop = False
        '
        'InstallReviewControl
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.PictureBox1)
        Me.Controls.Add(Me.lblInstructions)
        Me.Controls.Add(Me.lblPathValue)
        Me.Controls.Add(Me.lblPathCaption)
        Me.Name = "InstallReviewControl"
        Me.Size = New System.Drawing.Size(487, 137)
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblPathCaption As System.Windows.Forms.Label
    Friend WithEvents lblPathValue As System.Windows.Forms.Label
    Friend WithEvents lblInstructions As System.Windows.Forms.Label
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox

End Class
End Namespace
