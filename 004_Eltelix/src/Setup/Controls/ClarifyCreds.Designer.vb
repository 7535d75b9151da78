Namespace WebServices.WSE.RE.Setup.Controls
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Friend Class ClarifyCreds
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
        Me.lblSiteID = New System.Windows.Forms.Label()
        Me.txtSiteID = New System.Windows.Forms.TextBox()
        Me.lblSummary = New System.Windows.Forms.Label()
        Me.txtEmail = New System.Windows.Forms.TextBox()
        Me.lblEmail = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'lblSiteID
        '
        Me.lblSiteID.AutoSize = True
        Me.lblSiteID.Location = New System.Drawing.Point(14, 58)
        Me.lblSiteID.Name = "lblSiteID"
        Me.lblSiteID.Size = New System.Drawing.Size(42, 13)
        Me.lblSiteID.TabIndex = 0
        Me.lblSiteID.Text = "Site ID:"
        '
        'txtSiteID
        '
        Me.txtSiteID.Location = New System.Drawing.Point(96, 54)
        Me.txtSiteID.Name = "txtSiteID"
        Me.txtSiteID.Size = New System.Drawing.Size(108, 20)
        Me.txtSiteID.TabIndex = 1
        '
        'lblSummary
        '
        Me.lblSummary.Location = New System.Drawing.Point(14, 14)
        Me.lblSummary.Name = "lblSummary"
        Me.lblSummary.Size = New System.Drawing.Size(454, 28)
        Me.lblSummary.TabIndex = 3
        Me.lblSummary.Text = "Please enter your organization's site ID and the email address associated with you" & _
            "r Eltelix Customer Account."
        '
        'txtEmail
        '
        Me.txtEmail.Location = New System.Drawing.Point(96, 80)
        Me.txtEmail.Name = "txtEmail"
        Me.txtEmail.Size = New System.Drawing.Size(253, 20)
        Me.txtEmail.TabIndex = 5
        '
        'lblEmail
        '
        Me.lblEmail.AutoSize = True
        Me.lblEmail.Location = New System.Drawing.Point(14, 84)
        Me.lblEmail.Name = "lblEmail"
        Me.lblEmail.Size = New System.Drawing.Size(76, 13)
        Me.lblEmail.TabIndex = 4
        Me.lblEmail.Text = "Email Address:"
        '
        'InstallClarifyCredsControl
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.txtEmail)
        Me.Controls.Add(Me.lblEmail)
        Me.Controls.Add(Me.lblSummary)
        Me.Controls.Add(Me.txtSiteID)
        Me.Controls.Add(Me.lblSiteID)
        Me.Name = "InstallClarifyCredsControl"
        Me.Size = New System.Drawing.Size(477, 135)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblSiteID As System.Windows.Forms.Label
    Friend WithEvents txtSiteID As System.Windows.Forms.TextBox
    Friend WithEvents lblSummary As System.Windows.Forms.Label
    Friend WithEvents txtEmail As System.Windows.Forms.TextBox
    Friend WithEvents lblEmail As System.Windows.Forms.Label

End Class
End Namespace
