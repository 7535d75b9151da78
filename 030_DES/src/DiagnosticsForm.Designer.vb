<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class DiagnosticsForm
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub
    Friend WithEvents txtResults As System.Windows.Forms.TextBox
    Friend WithEvents lblResults As System.Windows.Forms.Label
    Friend WithEvents btnRun As System.Windows.Forms.Button
    Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents chkFtpConnectivity As System.Windows.Forms.CheckBox
    Friend WithEvents lblVersion As System.Windows.Forms.Label
    Friend WithEvents chkResendPendingRequests As System.Windows.Forms.CheckBox
    Friend WithEvents chkViewPendingRequests As System.Windows.Forms.CheckBox

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.txtResults = New System.Windows.Forms.TextBox
        Me.btnClose = New System.Windows.Forms.Button
        Me.lblResults = New System.Windows.Forms.Label
        Me.chkFtpConnectivity = New System.Windows.Forms.CheckBox
        Me.btnRun = New System.Windows.Forms.Button
        Me.lblVersion = New System.Windows.Forms.Label
        Me.chkViewPendingRequests = New System.Windows.Forms.CheckBox
        Me.chkResendPendingRequests = New System.Windows.Forms.CheckBox
        Me.SuspendLayout()
        '
        'txtResults
        '
        Me.txtResults.Location = New System.Drawing.Point(16, 64)
        Me.txtResults.Multiline = True
        Me.txtResults.Name = "txtResults"
        Me.txtResults.ReadOnly = True
        Me.txtResults.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtResults.Size = New System.Drawing.Size(464, 128)
        Me.txtResults.TabIndex = 5
        Me.txtResults.Text = ""
        '
        'btnClose
        '
        Me.btnClose.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnClose.Location = New System.Drawing.Point(248, 200)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(80, 24)
        Me.btnClose.TabIndex = 7
        Me.btnClose.Text = "&Close"
        '
        'lblResults
        '
        Me.lblResults.Location = New System.Drawing.Point(16, 48)
        Me.lblResults.Name = "lblResults"
        Me.lblResults.Size = New System.Drawing.Size(48, 16)
        Me.lblResults.TabIndex = 4
        Me.lblResults.Text = "Results:"
        Me.lblResults.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        '
        'chkFtpConnectivity
        '
        Me.chkFtpConnectivity.Checked = True
        Me.chkFtpConnectivity.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkFtpConnectivity.Location = New System.Drawing.Point(16, 28)
        Me.chkFtpConnectivity.Name = "chkFtpConnectivity"
        Me.chkFtpConnectivity.Size = New System.Drawing.Size(152, 16)
        Me.chkFtpConnectivity.TabIndex = 1
        Me.chkFtpConnectivity.Text = "Test FTP Connectivity"
        '
        'btnRun
        '
        Me.btnRun.Location = New System.Drawing.Point(160, 200)
        Me.btnRun.Name = "btnRun"
        Me.btnRun.Size = New System.Drawing.Size(80, 24)
        Me.btnRun.TabIndex = 6
        Me.btnRun.Text = "&Run"
        '
        'lblVersion
        '
        Me.lblVersion.Location = New System.Drawing.Point(16, 8)
        Me.lblVersion.Name = "lblVersion"
        Me.lblVersion.Size = New System.Drawing.Size(376, 16)
        Me.lblVersion.TabIndex = 0
        Me.lblVersion.Text = "Version: "
        '
        'chkViewPendingRequests
        '
        Me.chkViewPendingRequests.Location = New System.Drawing.Point(176, 28)
        Me.chkViewPendingRequests.Name = "chkViewPendingRequests"
        Me.chkViewPendingRequests.Size = New System.Drawing.Size(144, 16)
        Me.chkViewPendingRequests.TabIndex = 2
        Me.chkViewPendingRequests.Text = "View Pending Requests"
        '
        'chkResendPendingRequests
        '
        Me.chkResendPendingRequests.Location = New System.Drawing.Point(336, 28)
        Me.chkResendPendingRequests.Name = "chkResendPendingRequests"
        Me.chkResendPendingRequests.Size = New System.Drawing.Size(160, 16)
        Me.chkResendPendingRequests.TabIndex = 3
        Me.chkResendPendingRequests.Text = "Resend Pending Requests"
        '
        'DiagnosticsForm
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.CancelButton = Me.btnClose
        Me.ClientSize = New System.Drawing.Size(498, 231)
        Me.Controls.Add(Me.chkResendPendingRequests)
        Me.Controls.Add(Me.chkViewPendingRequests)
        Me.Controls.Add(Me.lblVersion)
        Me.Controls.Add(Me.btnRun)
        Me.Controls.Add(Me.chkFtpConnectivity)
        Me.Controls.Add(Me.lblResults)
        Me.Controls.Add(Me.btnClose)
        Me.Controls.Add(Me.txtResults)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "DiagnosticsForm"
        Me.Text = "Data Health Center Diagnostics"
        Me.ResumeLayout(False)

    End Sub

End Class
