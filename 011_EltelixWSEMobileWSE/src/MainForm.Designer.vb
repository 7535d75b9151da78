Partial Class MainForm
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

    Private WithEvents lblOK As LinkLabel
    Friend WithEvents lblServerStatusValue As Label
    Friend WithEvents lblServerStatusCaption As Label
    Friend WithEvents lblHelpInactiveAnswer3 As Label
    Friend WithEvents lblHelpInactiveAnswer2 As Label
    Friend WithEvents lblHelpInactiveAnswer1 As Label
    Friend WithEvents lblHelpInactiveCaption As Label
    Friend WithEvents grpHelpInactive As GroupBox
    Friend WithEvents grpHelpActive As GroupBox
    Friend WithEvents lblHelpActiveAnswer1 As Label
    Friend WithEvents lblHelpActiveCaption As Label
    Friend WithEvents grpHelpUninstalled As GroupBox
    Friend WithEvents lblHelpUninstalledAnswer2 As Label
    Friend WithEvents lblHelpUninstalledAnswer1 As Label
    Friend WithEvents lblHelpUninstalledCaption As Label
    Friend WithEvents lnkUninstall As LinkLabel
    Friend WithEvents lnkDeactivate As LinkLabel
    Friend WithEvents lblSeparator As Label
    Friend WithEvents lnkEmailKey As LinkLabel
    Friend WithEvents lblDatabaseStatusValue As Label
    Friend WithEvents lblDatabaseStatusCaption As Label
    Friend WithEvents lnkCopyKey As LinkLabel
    Friend WithEvents lblKeyValue As Label
    Friend WithEvents lblKeyCaption As Label
    Friend WithEvents lnkActivate As LinkLabel
    Friend WithEvents serviceGroup As GroupBox
    Friend WithEvents databaseGroup As GroupBox
    Friend WithEvents lnkTestConnection As LinkLabel
    Friend WithEvents btnRefreshService As Button
    Friend WithEvents btnStopService As Button
    Friend WithEvents btnStartService As Button
    Friend WithEvents authenticationGroup As GroupBox
    Friend WithEvents lnkEditDomain As LinkLabel
    Friend WithEvents lblDomainValue As Label
    Friend WithEvents lblDomainCaption As Label
    Private WithEvents lblVersion As Label
    Friend WithEvents lnkInstall As LinkLabel

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim headerPicture As System.Windows.Forms.PictureBox
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(MainForm))
        Me.serviceGroup = New System.Windows.Forms.GroupBox()
        Me.lblVersion = New System.Windows.Forms.Label()
        Me.btnRefreshService = New System.Windows.Forms.Button()
        Me.btnStopService = New System.Windows.Forms.Button()
        Me.btnStartService = New System.Windows.Forms.Button()
        Me.lnkUninstall = New System.Windows.Forms.LinkLabel()
        Me.lblServerStatusValue = New System.Windows.Forms.Label()
        Me.lblServerStatusCaption = New System.Windows.Forms.Label()
        Me.lnkInstall = New System.Windows.Forms.LinkLabel()
        Me.databaseGroup = New System.Windows.Forms.GroupBox()
        Me.lnkTestConnection = New System.Windows.Forms.LinkLabel()
        Me.lnkDeactivate = New System.Windows.Forms.LinkLabel()
        Me.lblSeparator = New System.Windows.Forms.Label()
        Me.lnkEmailKey = New System.Windows.Forms.LinkLabel()
        Me.lblDatabaseStatusValue = New System.Windows.Forms.Label()
        Me.lblDatabaseStatusCaption = New System.Windows.Forms.Label()
        Me.lnkCopyKey = New System.Windows.Forms.LinkLabel()
        Me.lblKeyValue = New System.Windows.Forms.Label()
        Me.lblKeyCaption = New System.Windows.Forms.Label()
        Me.lnkActivate = New System.Windows.Forms.LinkLabel()
        Me.grpHelpInactive = New System.Windows.Forms.GroupBox()
        Me.lblHelpInactiveAnswer3 = New System.Windows.Forms.Label()
        Me.lblHelpInactiveAnswer2 = New System.Windows.Forms.Label()
        Me.lblHelpInactiveAnswer1 = New System.Windows.Forms.Label()
        Me.lblHelpInactiveCaption = New System.Windows.Forms.Label()
        Me.lblOK = New System.Windows.Forms.LinkLabel()
        Me.grpHelpActive = New System.Windows.Forms.GroupBox()
        Me.lblHelpActiveAnswer1 = New System.Windows.Forms.Label()
        Me.lblHelpActiveCaption = New System.Windows.Forms.Label()
        Me.grpHelpUninstalled = New System.Windows.Forms.GroupBox()
        Me.lblHelpUninstalledAnswer2 = New System.Windows.Forms.Label()
        Me.lblHelpUninstalledAnswer1 = New System.Windows.Forms.Label()
        Me.lblHelpUninstalledCaption = New System.Windows.Forms.Label()
        Me.authenticationGroup = New System.Windows.Forms.GroupBox()
        Me.lnkEditDomain = New System.Windows.Forms.LinkLabel()
        Me.lblDomainValue = New System.Windows.Forms.Label()
        Me.lblDomainCaption = New System.Windows.Forms.Label()
        headerPicture = New System.Windows.Forms.PictureBox()
        CType(headerPicture, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.serviceGroup.SuspendLayout()
        Me.databaseGroup.SuspendLayout()
        Me.grpHelpInactive.SuspendLayout()
        Me.grpHelpActive.SuspendLayout()
        Me.grpHelpUninstalled.SuspendLayout()
        Me.authenticationGroup.SuspendLayout()
        Me.SuspendLayout()
        '
        'headerPicture
        '
        headerPicture.BackColor = System.Drawing.Color.Transparent
        headerPicture.Image = CType(resources.GetObject("headerPicture.Image"), System.Drawing.Image)
        headerPicture.Location = New System.Drawing.Point(2, 10)
        headerPicture.Name = "headerPicture"
        headerPicture.Size = New System.Drawing.Size(214, 26)
        headerPicture.TabIndex = 13
        headerPicture.TabStop = False
        '
        'serviceGroup
        '
        Me.serviceGroup.BackColor = System.Drawing.Color.White
        Me.serviceGroup.Controls.Add(Me.btnRefreshService)
        Me.serviceGroup.Controls.Add(Me.btnStopService)
        Me.serviceGroup.Controls.Add(Me.btnStartService)
        Me.serviceGroup.Controls.Add(Me.lnkUninstall)
        Me.serviceGroup.Controls.Add(Me.lblServerStatusValue)
        Me.serviceGroup.Controls.Add(Me.lblServerStatusCaption)
        Me.serviceGroup.Controls.Add(Me.lnkInstall)
        Me.serviceGroup.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.serviceGroup.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.serviceGroup.Location = New System.Drawing.Point(6, 72)
        Me.serviceGroup.Name = "serviceGroup"
        Me.serviceGroup.Size = New System.Drawing.Size(570, 52)
        Me.serviceGroup.TabIndex = 0
        Me.serviceGroup.TabStop = False
        Me.serviceGroup.Text = "Service"
        '
        'lblVersion
        '
        Me.lblVersion.BackColor = System.Drawing.Color.Transparent
        Me.lblVersion.ForeColor = System.Drawing.Color.White
        Me.lblVersion.Location = New System.Drawing.Point(399, 3)
        Me.lblVersion.Name = "lblVersion"
        Me.lblVersion.Size = New System.Drawing.Size(177, 15)
        Me.lblVersion.TabIndex = 8
        Me.lblVersion.Text = "Version"
        Me.lblVersion.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'btnRefreshService
        '
        Me.btnRefreshService.Image = My.Resources.Resources.RefreshDocViewHS
        Me.btnRefreshService.Location = New System.Drawing.Point(276, 21)
        Me.btnRefreshService.Name = "btnRefreshService"
        Me.btnRefreshService.Size = New System.Drawing.Size(23, 23)
        Me.btnRefreshService.TabIndex = 6
        Me.btnRefreshService.UseVisualStyleBackColor = True
        Me.btnRefreshService.Visible = False
        '
        'btnStopService
        '
        Me.btnStopService.Image = My.Resources.Resources.StopHS
        Me.btnStopService.Location = New System.Drawing.Point(247, 21)
        Me.btnStopService.Name = "btnStopService"
        Me.btnStopService.Size = New System.Drawing.Size(23, 23)
        Me.btnStopService.TabIndex = 5
        Me.btnStopService.UseVisualStyleBackColor = True
        Me.btnStopService.Visible = False
        '
        'btnStartService
        '
        Me.btnStartService.Image = My.Resources.Resources.PlayHS
        Me.btnStartService.Location = New System.Drawing.Point(218, 21)
        Me.btnStartService.Name = "btnStartService"
        Me.btnStartService.Size = New System.Drawing.Size(23, 23)
        Me.btnStartService.TabIndex = 4
        Me.btnStartService.UseVisualStyleBackColor = True
        Me.btnStartService.Visible = False
        '
        'lnkUninstall
        '
        Me.lnkUninstall.AutoSize = True
        Me.lnkUninstall.BackColor = System.Drawing.Color.Transparent
        Me.lnkUninstall.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lnkUninstall.ForeColor = System.Drawing.Color.FromArgb(CType(CType(67, Byte), Integer), CType(CType(101, Byte), Integer), CType(CType(126, Byte), Integer))
        Me.lnkUninstall.LinkColor = System.Drawing.Color.FromArgb(CType(CType(67, Byte), Integer), CType(CType(101, Byte), Integer), CType(CType(126, Byte), Integer))
        Me.lnkUninstall.Location = New System.Drawing.Point(358, 25)
        Me.lnkUninstall.Name = "lnkUninstall"
        Me.lnkUninstall.Size = New System.Drawing.Size(98, 15)
        Me.lnkUninstall.TabIndex = 7
        Me.lnkUninstall.TabStop = True
        Me.lnkUninstall.Text = "Uninstall service"
        Me.lnkUninstall.VisitedLinkColor = System.Drawing.Color.FromArgb(CType(CType(67, Byte), Integer), CType(CType(101, Byte), Integer), CType(CType(126, Byte), Integer))
        '
        'lblServerStatusValue
        '
        Me.lblServerStatusValue.AutoSize = True
        Me.lblServerStatusValue.Location = New System.Drawing.Point(78, 25)
        Me.lblServerStatusValue.Name = "lblServerStatusValue"
        Me.lblServerStatusValue.Size = New System.Drawing.Size(0, 15)
        Me.lblServerStatusValue.TabIndex = 2
        '
        'lblServerStatusCaption
        '
        Me.lblServerStatusCaption.AutoSize = True
        Me.lblServerStatusCaption.Location = New System.Drawing.Point(18, 25)
        Me.lblServerStatusCaption.Name = "lblServerStatusCaption"
        Me.lblServerStatusCaption.Size = New System.Drawing.Size(45, 15)
        Me.lblServerStatusCaption.TabIndex = 1
        Me.lblServerStatusCaption.Text = "Status:"
        '
        'lnkInstall
        '
        Me.lnkInstall.AutoSize = True
        Me.lnkInstall.BackColor = System.Drawing.Color.Transparent
        Me.lnkInstall.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lnkInstall.ForeColor = System.Drawing.Color.FromArgb(CType(CType(67, Byte), Integer), CType(CType(101, Byte), Integer), CType(CType(126, Byte), Integer))
        Me.lnkInstall.LinkColor = System.Drawing.Color.FromArgb(CType(CType(67, Byte), Integer), CType(CType(101, Byte), Integer), CType(CType(126, Byte), Integer))
        Me.lnkInstall.Location = New System.Drawing.Point(215, 25)
        Me.lnkInstall.Name = "lnkInstall"
        Me.lnkInstall.Size = New System.Drawing.Size(82, 15)
        Me.lnkInstall.TabIndex = 3
        Me.lnkInstall.TabStop = True
        Me.lnkInstall.Text = "Install service"
        Me.lnkInstall.VisitedLinkColor = System.Drawing.Color.FromArgb(CType(CType(67, Byte), Integer), CType(CType(101, Byte), Integer), CType(CType(126, Byte), Integer))
        '
        'databaseGroup
        '
        Me.databaseGroup.BackColor = System.Drawing.Color.White
        Me.databaseGroup.Controls.Add(Me.lnkTestConnection)
        Me.databaseGroup.Controls.Add(Me.lnkDeactivate)
        Me.databaseGroup.Controls.Add(Me.lblSeparator)
        Me.databaseGroup.Controls.Add(Me.lnkEmailKey)
        Me.databaseGroup.Controls.Add(Me.lblDatabaseStatusValue)
        Me.databaseGroup.Controls.Add(Me.lblDatabaseStatusCaption)
        Me.databaseGroup.Controls.Add(Me.lnkCopyKey)
        Me.databaseGroup.Controls.Add(Me.lblKeyValue)
        Me.databaseGroup.Controls.Add(Me.lblKeyCaption)
        Me.databaseGroup.Controls.Add(Me.lnkActivate)
        Me.databaseGroup.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.databaseGroup.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.databaseGroup.Location = New System.Drawing.Point(6, 137)
        Me.databaseGroup.Name = "databaseGroup"
        Me.databaseGroup.Size = New System.Drawing.Size(570, 87)
        Me.databaseGroup.TabIndex = 8
        Me.databaseGroup.TabStop = False
        Me.databaseGroup.Text = "Database"
        '
        'lnkTestConnection
        '
        Me.lnkTestConnection.AutoSize = True
        Me.lnkTestConnection.BackColor = System.Drawing.Color.Transparent
        Me.lnkTestConnection.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lnkTestConnection.ForeColor = System.Drawing.Color.FromArgb(CType(CType(67, Byte), Integer), CType(CType(101, Byte), Integer), CType(CType(126, Byte), Integer))
        Me.lnkTestConnection.LinkColor = System.Drawing.Color.FromArgb(CType(CType(67, Byte), Integer), CType(CType(101, Byte), Integer), CType(CType(126, Byte), Integer))
        Me.lnkTestConnection.Location = New System.Drawing.Point(215, 25)
        Me.lnkTestConnection.Name = "lnkTestConnection"
        Me.lnkTestConnection.Size = New System.Drawing.Size(93, 15)
        Me.lnkTestConnection.TabIndex = 11
        Me.lnkTestConnection.TabStop = True
        Me.lnkTestConnection.Text = "Test connection"
        Me.lnkTestConnection.VisitedLinkColor = System.Drawing.Color.FromArgb(CType(CType(67, Byte), Integer), CType(CType(101, Byte), Integer), CType(CType(126, Byte), Integer))
        '
        'lnkDeactivate
        '
        Me.lnkDeactivate.AutoSize = True
        Me.lnkDeactivate.BackColor = System.Drawing.Color.Transparent
        Me.lnkDeactivate.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lnkDeactivate.ForeColor = System.Drawing.Color.FromArgb(CType(CType(67, Byte), Integer), CType(CType(101, Byte), Integer), CType(CType(126, Byte), Integer))
        Me.lnkDeactivate.LinkColor = System.Drawing.Color.FromArgb(CType(CType(67, Byte), Integer), CType(CType(101, Byte), Integer), CType(CType(126, Byte), Integer))
        Me.lnkDeactivate.Location = New System.Drawing.Point(357, 25)
        Me.lnkDeactivate.Name = "lnkDeactivate"
        Me.lnkDeactivate.Size = New System.Drawing.Size(64, 15)
        Me.lnkDeactivate.TabIndex = 12
        Me.lnkDeactivate.TabStop = True
        Me.lnkDeactivate.Text = "Deactivate"
        Me.lnkDeactivate.VisitedLinkColor = System.Drawing.Color.FromArgb(CType(CType(67, Byte), Integer), CType(CType(101, Byte), Integer), CType(CType(126, Byte), Integer))
        '
        'lblSeparator
        '
        Me.lblSeparator.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblSeparator.Location = New System.Drawing.Point(13, 49)
        Me.lblSeparator.Name = "lblSeparator"
        Me.lblSeparator.Size = New System.Drawing.Size(545, 2)
        Me.lblSeparator.TabIndex = 13
        '
        'lnkEmailKey
        '
        Me.lnkEmailKey.AutoSize = True
        Me.lnkEmailKey.BackColor = System.Drawing.Color.Transparent
        Me.lnkEmailKey.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lnkEmailKey.ForeColor = System.Drawing.Color.FromArgb(CType(CType(67, Byte), Integer), CType(CType(101, Byte), Integer), CType(CType(126, Byte), Integer))
        Me.lnkEmailKey.LinkColor = System.Drawing.Color.FromArgb(CType(CType(67, Byte), Integer), CType(CType(101, Byte), Integer), CType(CType(126, Byte), Integer))
        Me.lnkEmailKey.Location = New System.Drawing.Point(357, 61)
        Me.lnkEmailKey.Name = "lnkEmailKey"
        Me.lnkEmailKey.Size = New System.Drawing.Size(39, 15)
        Me.lnkEmailKey.TabIndex = 17
        Me.lnkEmailKey.TabStop = True
        Me.lnkEmailKey.Text = "Email"
        Me.lnkEmailKey.VisitedLinkColor = System.Drawing.Color.FromArgb(CType(CType(67, Byte), Integer), CType(CType(101, Byte), Integer), CType(CType(126, Byte), Integer))
        '
        'lblDatabaseStatusValue
        '
        Me.lblDatabaseStatusValue.AutoSize = True
        Me.lblDatabaseStatusValue.Location = New System.Drawing.Point(78, 25)
        Me.lblDatabaseStatusValue.Name = "lblDatabaseStatusValue"
        Me.lblDatabaseStatusValue.Size = New System.Drawing.Size(0, 15)
        Me.lblDatabaseStatusValue.TabIndex = 10
        '
        'lblDatabaseStatusCaption
        '
        Me.lblDatabaseStatusCaption.AutoSize = True
        Me.lblDatabaseStatusCaption.Location = New System.Drawing.Point(18, 25)
        Me.lblDatabaseStatusCaption.Name = "lblDatabaseStatusCaption"
        Me.lblDatabaseStatusCaption.Size = New System.Drawing.Size(45, 15)
        Me.lblDatabaseStatusCaption.TabIndex = 9
        Me.lblDatabaseStatusCaption.Text = "Status:"
        '
        'lnkCopyKey
        '
        Me.lnkCopyKey.AutoSize = True
        Me.lnkCopyKey.BackColor = System.Drawing.Color.Transparent
        Me.lnkCopyKey.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lnkCopyKey.ForeColor = System.Drawing.Color.FromArgb(CType(CType(67, Byte), Integer), CType(CType(101, Byte), Integer), CType(CType(126, Byte), Integer))
        Me.lnkCopyKey.LinkColor = System.Drawing.Color.FromArgb(CType(CType(67, Byte), Integer), CType(CType(101, Byte), Integer), CType(CType(126, Byte), Integer))
        Me.lnkCopyKey.Location = New System.Drawing.Point(215, 61)
        Me.lnkCopyKey.Name = "lnkCopyKey"
        Me.lnkCopyKey.Size = New System.Drawing.Size(102, 15)
        Me.lnkCopyKey.TabIndex = 16
        Me.lnkCopyKey.TabStop = True
        Me.lnkCopyKey.Text = "Copy to clipboard"
        Me.lnkCopyKey.VisitedLinkColor = System.Drawing.Color.FromArgb(CType(CType(67, Byte), Integer), CType(CType(101, Byte), Integer), CType(CType(126, Byte), Integer))
        '
        'lblKeyValue
        '
        Me.lblKeyValue.AutoSize = True
        Me.lblKeyValue.Location = New System.Drawing.Point(78, 61)
        Me.lblKeyValue.Name = "lblKeyValue"
        Me.lblKeyValue.Size = New System.Drawing.Size(0, 15)
        Me.lblKeyValue.TabIndex = 15
        '
        'lblKeyCaption
        '
        Me.lblKeyCaption.AutoSize = True
        Me.lblKeyCaption.Location = New System.Drawing.Point(18, 61)
        Me.lblKeyCaption.Name = "lblKeyCaption"
        Me.lblKeyCaption.Size = New System.Drawing.Size(30, 15)
        Me.lblKeyCaption.TabIndex = 13
        Me.lblKeyCaption.Text = "Key:"
        '
        'lnkActivate
        '
        Me.lnkActivate.AutoSize = True
        Me.lnkActivate.BackColor = System.Drawing.Color.Transparent
        Me.lnkActivate.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lnkActivate.ForeColor = System.Drawing.Color.FromArgb(CType(CType(67, Byte), Integer), CType(CType(101, Byte), Integer), CType(CType(126, Byte), Integer))
        Me.lnkActivate.LinkColor = System.Drawing.Color.FromArgb(CType(CType(67, Byte), Integer), CType(CType(101, Byte), Integer), CType(CType(126, Byte), Integer))
        Me.lnkActivate.Location = New System.Drawing.Point(78, 61)
        Me.lnkActivate.Name = "lnkActivate"
        Me.lnkActivate.Size = New System.Drawing.Size(79, 15)
        Me.lnkActivate.TabIndex = 14
        Me.lnkActivate.TabStop = True
        Me.lnkActivate.Text = "Generate key"
        Me.lnkActivate.VisitedLinkColor = System.Drawing.Color.FromArgb(CType(CType(67, Byte), Integer), CType(CType(101, Byte), Integer), CType(CType(126, Byte), Integer))
        '
        'grpHelpInactive
        '
        Me.grpHelpInactive.BackColor = System.Drawing.Color.White
        Me.grpHelpInactive.Controls.Add(Me.lblHelpInactiveAnswer3)
        Me.grpHelpInactive.Controls.Add(Me.lblHelpInactiveAnswer2)
        Me.grpHelpInactive.Controls.Add(Me.lblHelpInactiveAnswer1)
        Me.grpHelpInactive.Controls.Add(Me.lblHelpInactiveCaption)
        Me.grpHelpInactive.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.grpHelpInactive.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grpHelpInactive.Location = New System.Drawing.Point(6, 302)
        Me.grpHelpInactive.Name = "grpHelpInactive"
        Me.grpHelpInactive.Size = New System.Drawing.Size(570, 115)
        Me.grpHelpInactive.TabIndex = 15
        Me.grpHelpInactive.TabStop = False
        '
        'lblHelpInactiveAnswer3
        '
        Me.lblHelpInactiveAnswer3.AutoSize = True
        Me.lblHelpInactiveAnswer3.Location = New System.Drawing.Point(18, 77)
        Me.lblHelpInactiveAnswer3.Name = "lblHelpInactiveAnswer3"
        Me.lblHelpInactiveAnswer3.Size = New System.Drawing.Size(486, 15)
        Me.lblHelpInactiveAnswer3.TabIndex = 10
        Me.lblHelpInactiveAnswer3.Text = "- If neither of these is the case, please contact Eltelix Support for further as" & _
            "sistance."
        '
        'lblHelpInactiveAnswer2
        '
        Me.lblHelpInactiveAnswer2.AutoSize = True
        Me.lblHelpInactiveAnswer2.Location = New System.Drawing.Point(18, 62)
        Me.lblHelpInactiveAnswer2.Name = "lblHelpInactiveAnswer2"
        Me.lblHelpInactiveAnswer2.Size = New System.Drawing.Size(500, 15)
        Me.lblHelpInactiveAnswer2.TabIndex = 9
        Me.lblHelpInactiveAnswer2.Text = "- This database has recently been restored from a backup.  Click Generate key to " & _
            "continue."
        '
        'lblHelpInactiveAnswer1
        '
        Me.lblHelpInactiveAnswer1.AutoSize = True
        Me.lblHelpInactiveAnswer1.Location = New System.Drawing.Point(18, 47)
        Me.lblHelpInactiveAnswer1.Name = "lblHelpInactiveAnswer1"
        Me.lblHelpInactiveAnswer1.Size = New System.Drawing.Size(435, 15)
        Me.lblHelpInactiveAnswer1.TabIndex = 8
        Me.lblHelpInactiveAnswer1.Text = "- A new database has recently been integrated.  Click Generate key to continue."
        '
        'lblHelpInactiveCaption
        '
        Me.lblHelpInactiveCaption.AutoSize = True
        Me.lblHelpInactiveCaption.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblHelpInactiveCaption.Location = New System.Drawing.Point(18, 19)
        Me.lblHelpInactiveCaption.Name = "lblHelpInactiveCaption"
        Me.lblHelpInactiveCaption.Size = New System.Drawing.Size(170, 15)
        Me.lblHelpInactiveCaption.TabIndex = 7
        Me.lblHelpInactiveCaption.Text = "Why is the database inactive?"
        '
        'lblOK
        '
        Me.lblOK.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lblOK.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblOK.Image = CType(resources.GetObject("lblOK.Image"), System.Drawing.Image)
        Me.lblOK.Location = New System.Drawing.Point(226, 430)
        Me.lblOK.Name = "lblOK"
        Me.lblOK.Size = New System.Drawing.Size(128, 26)
        Me.lblOK.TabIndex = 3
        '
        'grpHelpActive
        '
        Me.grpHelpActive.BackColor = System.Drawing.Color.White
        Me.grpHelpActive.Controls.Add(Me.lblHelpActiveAnswer1)
        Me.grpHelpActive.Controls.Add(Me.lblHelpActiveCaption)
        Me.grpHelpActive.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.grpHelpActive.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grpHelpActive.Location = New System.Drawing.Point(6, 302)
        Me.grpHelpActive.Name = "grpHelpActive"
        Me.grpHelpActive.Size = New System.Drawing.Size(570, 115)
        Me.grpHelpActive.TabIndex = 18
        Me.grpHelpActive.TabStop = False
        '
        'lblHelpActiveAnswer1
        '
        Me.lblHelpActiveAnswer1.AutoSize = True
        Me.lblHelpActiveAnswer1.Location = New System.Drawing.Point(18, 47)
        Me.lblHelpActiveAnswer1.Name = "lblHelpActiveAnswer1"
        Me.lblHelpActiveAnswer1.Size = New System.Drawing.Size(319, 15)
        Me.lblHelpActiveAnswer1.TabIndex = 8
        Me.lblHelpActiveAnswer1.Text = "- Use the link above to email the key to your Mobile users."
        '
        'lblHelpActiveCaption
        '
        Me.lblHelpActiveCaption.AutoSize = True
        Me.lblHelpActiveCaption.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblHelpActiveCaption.Location = New System.Drawing.Point(18, 19)
        Me.lblHelpActiveCaption.Name = "lblHelpActiveCaption"
        Me.lblHelpActiveCaption.Size = New System.Drawing.Size(277, 15)
        Me.lblHelpActiveCaption.TabIndex = 7
        Me.lblHelpActiveCaption.Text = "Your Mobile Service is installed and ready for use!"
        '
        'grpHelpUninstalled
        '
        Me.grpHelpUninstalled.BackColor = System.Drawing.Color.White
        Me.grpHelpUninstalled.Controls.Add(Me.lblHelpUninstalledAnswer2)
        Me.grpHelpUninstalled.Controls.Add(Me.lblHelpUninstalledAnswer1)
        Me.grpHelpUninstalled.Controls.Add(Me.lblHelpUninstalledCaption)
        Me.grpHelpUninstalled.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.grpHelpUninstalled.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grpHelpUninstalled.Location = New System.Drawing.Point(6, 302)
        Me.grpHelpUninstalled.Name = "grpHelpUninstalled"
        Me.grpHelpUninstalled.Size = New System.Drawing.Size(570, 115)
        Me.grpHelpUninstalled.TabIndex = 18
        Me.grpHelpUninstalled.TabStop = False
        '
        'lblHelpUninstalledAnswer2
        '
        Me.lblHelpUninstalledAnswer2.AutoSize = True
        Me.lblHelpUninstalledAnswer2.Location = New System.Drawing.Point(18, 62)
        Me.lblHelpUninstalledAnswer2.Name = "lblHelpUninstalledAnswer2"
        Me.lblHelpUninstalledAnswer2.Size = New System.Drawing.Size(506, 15)
        Me.lblHelpUninstalledAnswer2.TabIndex = 10
        Me.lblHelpUninstalledAnswer2.Text = "- If this service is already installed, please contact Eltelix Support for furth" & _
            "er assistance."
        '
        'lblHelpUninstalledAnswer1
        '
        Me.lblHelpUninstalledAnswer1.AutoSize = True
        Me.lblHelpUninstalledAnswer1.Location = New System.Drawing.Point(18, 47)
        Me.lblHelpUninstalledAnswer1.Name = "lblHelpUninstalledAnswer1"
        Me.lblHelpUninstalledAnswer1.Size = New System.Drawing.Size(409, 15)
        Me.lblHelpUninstalledAnswer1.TabIndex = 8
        Me.lblHelpUninstalledAnswer1.Text = "- The Mobile Service requires installation.  Click Install service to continue."
        '
        'lblHelpUninstalledCaption
        '
        Me.lblHelpUninstalledCaption.AutoSize = True
        Me.lblHelpUninstalledCaption.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblHelpUninstalledCaption.Location = New System.Drawing.Point(18, 19)
        Me.lblHelpUninstalledCaption.Name = "lblHelpUninstalledCaption"
        Me.lblHelpUninstalledCaption.Size = New System.Drawing.Size(181, 15)
        Me.lblHelpUninstalledCaption.TabIndex = 19
        Me.lblHelpUninstalledCaption.Text = "Why is the service not installed?"
        '
        'authenticationGroup
        '
        Me.authenticationGroup.BackColor = System.Drawing.Color.White
        Me.authenticationGroup.Controls.Add(Me.lnkEditDomain)
        Me.authenticationGroup.Controls.Add(Me.lblDomainValue)
        Me.authenticationGroup.Controls.Add(Me.lblDomainCaption)
        Me.authenticationGroup.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.authenticationGroup.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.authenticationGroup.Location = New System.Drawing.Point(6, 237)
        Me.authenticationGroup.Name = "authenticationGroup"
        Me.authenticationGroup.Size = New System.Drawing.Size(570, 52)
        Me.authenticationGroup.TabIndex = 19
        Me.authenticationGroup.TabStop = False
        Me.authenticationGroup.Text = "Windows Authentication"
        '
        'lnkEditDomain
        '
        Me.lnkEditDomain.AutoSize = True
        Me.lnkEditDomain.BackColor = System.Drawing.Color.Transparent
        Me.lnkEditDomain.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lnkEditDomain.ForeColor = System.Drawing.Color.FromArgb(CType(CType(67, Byte), Integer), CType(CType(101, Byte), Integer), CType(CType(126, Byte), Integer))
        Me.lnkEditDomain.LinkColor = System.Drawing.Color.FromArgb(CType(CType(67, Byte), Integer), CType(CType(101, Byte), Integer), CType(CType(126, Byte), Integer))
        Me.lnkEditDomain.Location = New System.Drawing.Point(215, 25)
        Me.lnkEditDomain.Name = "lnkEditDomain"
        Me.lnkEditDomain.Size = New System.Drawing.Size(73, 15)
        Me.lnkEditDomain.TabIndex = 12
        Me.lnkEditDomain.TabStop = True
        Me.lnkEditDomain.Text = "Edit domain"
        Me.lnkEditDomain.VisitedLinkColor = System.Drawing.Color.FromArgb(CType(CType(67, Byte), Integer), CType(CType(101, Byte), Integer), CType(CType(126, Byte), Integer))
        '
        'lblDomainValue
        '
        Me.lblDomainValue.AutoSize = True
        Me.lblDomainValue.Location = New System.Drawing.Point(78, 25)
        Me.lblDomainValue.Name = "lblDomainValue"
        Me.lblDomainValue.Size = New System.Drawing.Size(0, 15)
        Me.lblDomainValue.TabIndex = 2
        '
        'lblDomainCaption
        '
        Me.lblDomainCaption.AutoSize = True
        Me.lblDomainCaption.Location = New System.Drawing.Point(18, 25)
        Me.lblDomainCaption.Name = "lblDomainCaption"
        Me.lblDomainCaption.Size = New System.Drawing.Size(54, 15)
        Me.lblDomainCaption.TabIndex = 1
        Me.lblDomainCaption.Text = "Domain:"
        '
        'MainForm
        '
        Me.AcceptButton = Me.lblOK
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.BackColor = System.Drawing.Color.White
        Me.BackgroundImage = My.Resources.Resources.WSEtopbanner
        Me.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.ClientSize = New System.Drawing.Size(582, 467)
        Me.Controls.Add(Me.lblVersion)
        Me.Controls.Add(Me.authenticationGroup)
        Me.Controls.Add(Me.grpHelpUninstalled)
        Me.Controls.Add(Me.grpHelpInactive)
        Me.Controls.Add(Me.grpHelpActive)
        Me.Controls.Add(Me.serviceGroup)
        Me.Controls.Add(headerPicture)
        Me.Controls.Add(Me.lblOK)
        Me.Controls.Add(Me.databaseGroup)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "MainForm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Options"
        CType(headerPicture, System.ComponentModel.ISupportInitialize).EndInit()
        Me.serviceGroup.ResumeLayout(False)
        Me.serviceGroup.PerformLayout()
        Me.databaseGroup.ResumeLayout(False)
        Me.databaseGroup.PerformLayout()
        Me.grpHelpInactive.ResumeLayout(False)
        Me.grpHelpInactive.PerformLayout()
        Me.grpHelpActive.ResumeLayout(False)
        Me.grpHelpActive.PerformLayout()
        Me.grpHelpUninstalled.ResumeLayout(False)
        Me.grpHelpUninstalled.PerformLayout()
        Me.authenticationGroup.ResumeLayout(False)
        Me.authenticationGroup.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
End Class
