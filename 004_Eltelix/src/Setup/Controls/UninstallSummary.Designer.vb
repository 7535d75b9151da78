Namespace WebServices.WSE.RE.Setup.Controls
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class UninstallSummary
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
        Me.lblSummary = New System.Windows.Forms.Label()
        Me.lblInstructions = New System.Windows.Forms.Label()
        Me.chkDeactivate = New System.Windows.Forms.CheckBox()
        Me.lblDeactivateHelpText = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'lblSummary
        '
        Me.lblSummary.Location = New System.Drawing.Point(14, 14)
        Me.lblSummary.Name = "lblSummary"
        Me.lblSummary.Size = New System.Drawing.Size(421, 13)
        Me.lblSummary.TabIndex = 1
        Me.lblSummary.Text = "Product will be removed from your computer."
        '
        'lblInstructions
        '
        Me.lblInstructions.AutoSize = True
        Me.lblInstructions.Location = New System.Drawing.Point(14, 109)
        Me.lblInstructions.Name = "lblInstructions"
        Me.lblInstructions.Size = New System.Drawing.Size(224, 13)
        Me.lblInstructions.TabIndex = 2
        Me.lblInstructions.Text = "Click Uninstall to begin, or click Cancel to exit."
        '
        'chkDeactivate
        '
        Me.chkDeactivate.AutoSize = True
        Me.chkDeactivate.Location = New System.Drawing.Point(17, 44)
        Me.chkDeactivate.MaximumSize = New System.Drawing.Size(440, 100)
        Me.chkDeactivate.Name = "chkDeactivate"
        Me.chkDeactivate.Size = New System.Drawing.Size(150, 17)
        Me.chkDeactivate.TabIndex = 3
        Me.chkDeactivate.Text = "Deactivate this database?"
        Me.chkDeactivate.UseVisualStyleBackColor = True
        '
        'lblDeactivateHelpText
        '
        Me.lblDeactivateHelpText.AutoSize = True
        Me.lblDeactivateHelpText.Location = New System.Drawing.Point(14, 64)
        Me.lblDeactivateHelpText.MaximumSize = New System.Drawing.Size(450, 100)
        Me.lblDeactivateHelpText.Name = "lblDeactivateHelpText"
        Me.lblDeactivateHelpText.Size = New System.Drawing.Size(421, 26)
        Me.lblDeactivateHelpText.TabIndex = 4
        Me.lblDeactivateHelpText.Text = "If you intend to install the service again and use this database, do not select t" & _
    "his option. Deactivating will require you to issue a new key to users upon reacti" & _
    "vation."
        '
        'UninstallSummary
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.lblDeactivateHelpText)
        Me.Controls.Add(Me.chkDeactivate)
        Me.Controls.Add(Me.lblInstructions)
        Me.Controls.Add(Me.lblSummary)
        Me.Name = "UninstallSummary"
        Me.Size = New System.Drawing.Size(482, 137)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblSummary As System.Windows.Forms.Label
    Friend WithEvents lblInstructions As System.Windows.Forms.Label
    Friend WithEvents chkDeactivate As System.Windows.Forms.CheckBox
    Friend WithEvents lblDeactivateHelpText As System.Windows.Forms.Label

End Class
End Namespace
