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
        Me.lblErrorCaption = New System.Windows.Forms.Label
        Me.lblErrorValue = New System.Windows.Forms.Label
        Me.picErrorX = New System.Windows.Forms.PictureBox
        Me.lnkMoreInfo = New System.Windows.Forms.LinkLabel
        CType(Me.picErrorX, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lblErrorCaption
        '
        Me.lblErrorCaption.AutoSize = True
        Me.lblErrorCaption.Location = New System.Drawing.Point(51, 16)
        Me.lblErrorCaption.Name = "lblErrorCaption"
        Me.lblErrorCaption.Size = New System.Drawing.Size(261, 13)
        Me.lblErrorCaption.TabIndex = 0
        Me.lblErrorCaption.Text = "Installation cannot proceed for the following reason(s):"
        '
        'lblErrorValue
        '
        Me.lblErrorValue.AutoSize = True
        Me.lblErrorValue.Location = New System.Drawing.Point(51, 42)
        Me.lblErrorValue.MaximumSize = New System.Drawing.Size(411, 100)
        Me.lblErrorValue.Name = "lblErrorValue"
        Me.lblErrorValue.Size = New System.Drawing.Size(0, 13)
        Me.lblErrorValue.TabIndex = 1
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
        'lnkMoreInfo
        '
        Me.lnkMoreInfo.AutoSize = True
        Me.lnkMoreInfo.Location = New System.Drawing.Point(51, 65)
        Me.lnkMoreInfo.Name = "lnkMoreInfo"
        Me.lnkMoreInfo.Size = New System.Drawing.Size(0, 13)
        Me.lnkMoreInfo.TabIndex = 3
        '
        'ErrorControl
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.lnkMoreInfo)
        Me.Controls.Add(Me.picErrorX)
        Me.Controls.Add(Me.lblErrorValue)
        Me.Controls.Add(Me.lblErrorCaption)
        Me.Name = "ErrorControl"
        Me.Size = New System.Drawing.Size(482, 137)
        CType(Me.picErrorX, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblErrorCaption As System.Windows.Forms.Label
    Friend WithEvents lblErrorValue As System.Windows.Forms.Label
    Friend WithEvents picErrorX As System.Windows.Forms.PictureBox
    Friend WithEvents lnkMoreInfo As System.Windows.Forms.LinkLabel

End Class
