Namespace Setup.Wizard
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ErrorControl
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
        Me.lblErrorCaption = New System.Windows.Forms.Label()
        Me.picErrorX = New System.Windows.Forms.PictureBox()
        Me.pnlErrorDescription = New System.Windows.Forms.Panel()
        CType(Me.picErrorX, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lblErrorCaption
        '
        Me.lblErrorCaption.AutoSize = True
        Me.lblErrorCaption.Location = New System.Drawing.Point(51, 16)
        Me.lblErrorCaption.Name = "lblErrorCaption"
        Me.lblErrorCaption.Size = New System.Drawing.Size(239, 13)
        Me.lblErrorCaption.TabIndex = 0
        Me.lblErrorCaption.Text = "Setup cannot proceed for the following reason(s):"
        '
        'picErrorX
        '
        Me.picErrorX.Image = My.Resources.Resources.cancelx_32
        Me.picErrorX.Location = New System.Drawing.Point(9, 16)
        Me.picErrorX.Name = "picErrorX"
        Me.picErrorX.Size = New System.Drawing.Size(36, 36)
        Me.picErrorX.TabIndex = 2
        Me.picErrorX.TabStop = False
        '
        'pnlErrorDescription
        '
        Me.pnlErrorDescription.AutoSize = True
        Me.pnlErrorDescription.Location = New System.Drawing.Point(51, 42)
        Me.pnlErrorDescription.MaximumSize = New System.Drawing.Size(411, 100)
        Me.pnlErrorDescription.Name = "pnlErrorDescription"
        Me.pnlErrorDescription.Size = New System.Drawing.Size(200, 50)
        Me.pnlErrorDescription.TabIndex = 3
        '
        'ErrorControl
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.pnlErrorDescription)
        Me.Controls.Add(Me.picErrorX)
        Me.Controls.Add(Me.lblErrorCaption)
        Me.Name = "ErrorControl"
        Me.Size = New System.Drawing.Size(482, 137)
        CType(Me.picErrorX, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents lblErrorCaption As System.Windows.Forms.Label
    Friend WithEvents picErrorX As System.Windows.Forms.PictureBox
    Friend WithEvents pnlErrorDescription As System.Windows.Forms.Panel

End Class
End Namespace
