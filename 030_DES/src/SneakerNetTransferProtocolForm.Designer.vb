<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class SneakerNetTransferProtocolForm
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
    Friend WithEvents lblInstructions As System.Windows.Forms.Label
    Friend WithEvents lblLocation As System.Windows.Forms.Label
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents ofd As System.Windows.Forms.OpenFileDialog
    Friend WithEvents fbd As System.Windows.Forms.FolderBrowserDialog
    Friend WithEvents sedFileLocation As AxRE7_SCWrap.AxSuperEditWrapper
    Private WithEvents pnlInfo As System.Windows.Forms.FlowLayoutPanel
    Private WithEvents pnlLabel1 As System.Windows.Forms.Label
    Private WithEvents pnlKBLink As System.Windows.Forms.LinkLabel
    Private WithEvents pnlLabel2 As System.Windows.Forms.Label
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(SneakerNetTransferProtocolForm))
        Me.sedFileLocation = New AxRE7_SCWrap.AxSuperEditWrapper()
        Me.lblInstructions = New System.Windows.Forms.Label()
        Me.lblLocation = New System.Windows.Forms.Label()
        Me.btnOK = New System.Windows.Forms.Button()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.ofd = New System.Windows.Forms.OpenFileDialog()
        Me.fbd = New System.Windows.Forms.FolderBrowserDialog()
        Me.pnlInfo = New System.Windows.Forms.FlowLayoutPanel()
        Me.pnlLabel1 = New System.Windows.Forms.Label()
        Me.pnlKBLink = New System.Windows.Forms.LinkLabel()
        Me.pnlLabel2 = New System.Windows.Forms.Label()
        CType(Me.sedFileLocation, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlInfo.SuspendLayout()
        Me.SuspendLayout()
        '
        'sedFileLocation
        '
        Me.sedFileLocation.Enabled = True
        Me.sedFileLocation.Location = New System.Drawing.Point(64, 88)
        Me.sedFileLocation.Name = "sedFileLocation"
        Me.sedFileLocation.OcxState = CType(resources.GetObject("sedFileLocation.OcxState"), System.Windows.Forms.AxHost.State)
        Me.sedFileLocation.Size = New System.Drawing.Size(432, 23)
        Me.sedFileLocation.TabIndex = 2
        '
        'lblInstructions
        '
        Me.lblInstructions.Location = New System.Drawing.Point(8, 8)
        Me.lblInstructions.Name = "lblInstructions"
        Me.lblInstructions.Size = New System.Drawing.Size(488, 72)
        Me.lblInstructions.TabIndex = 0
        '
        'lblLocation
        '
        Me.lblLocation.Location = New System.Drawing.Point(8, 90)
        Me.lblLocation.Name = "lblLocation"
        Me.lblLocation.Size = New System.Drawing.Size(56, 16)
        Me.lblLocation.TabIndex = 1
        Me.lblLocation.Text = "Location:"
        Me.lblLocation.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'btnOK
        '
        Me.btnOK.Location = New System.Drawing.Point(168, 120)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(80, 24)
        Me.btnOK.TabIndex = 3
        '
        'btnCancel
        '
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Location = New System.Drawing.Point(256, 120)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(80, 24)
        Me.btnCancel.TabIndex = 4
        Me.btnCancel.Text = "&Cancel"
        '
        'ofd
        '
        Me.ofd.AddExtension = False
        Me.ofd.Filter = "Zip files|*.zip|All files|*.*"
        '
        'pnlInfo
        '
        Me.pnlInfo.Controls.Add(Me.pnlLabel1)
        Me.pnlInfo.Controls.Add(Me.pnlKBLink)
        Me.pnlInfo.Controls.Add(Me.pnlLabel2)
        Me.pnlInfo.Location = New System.Drawing.Point(8, 8)
        Me.pnlInfo.Name = "pnlInfo"
        Me.pnlInfo.Size = New System.Drawing.Size(488, 72)
        Me.pnlInfo.TabIndex = 5
        Me.pnlInfo.Visible = False
        '
        'pnlLabel1
        '
        Me.pnlLabel1.AutoSize = True
        Me.pnlInfo.SetFlowBreak(Me.pnlLabel1, True)
        Me.pnlLabel1.Location = New System.Drawing.Point(3, 0)
        Me.pnlLabel1.Name = "pnlLabel1"
        Me.pnlLabel1.Size = New System.Drawing.Size(0, 13)
        Me.pnlLabel1.TabIndex = 0
        '
        'pnlKBLink
        '
        Me.pnlKBLink.AutoSize = True
        Me.pnlInfo.SetFlowBreak(Me.pnlKBLink, True)
        Me.pnlKBLink.Location = New System.Drawing.Point(23, 13)
        Me.pnlKBLink.Margin = New System.Windows.Forms.Padding(23, 0, 3, 0)
        Me.pnlKBLink.Name = "pnlKBLink"
        Me.pnlKBLink.Size = New System.Drawing.Size(0, 13)
        Me.pnlKBLink.TabIndex = 1
        '
        'pnlLabel2
        '
        Me.pnlLabel2.AutoSize = True
        Me.pnlLabel2.Location = New System.Drawing.Point(3, 26)
        Me.pnlLabel2.Name = "pnlLabel2"
        Me.pnlLabel2.Size = New System.Drawing.Size(0, 13)
        Me.pnlLabel2.TabIndex = 2
        '
        'SneakerNetTransferProtocolForm
        '
        Me.AcceptButton = Me.btnOK
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(504, 151)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.lblLocation)
        Me.Controls.Add(Me.lblInstructions)
        Me.Controls.Add(Me.sedFileLocation)
        Me.Controls.Add(Me.pnlInfo)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "SneakerNetTransferProtocolForm"
        Me.ShowInTaskbar = False
        CType(Me.sedFileLocation, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlInfo.ResumeLayout(False)
        Me.pnlInfo.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
End Class
