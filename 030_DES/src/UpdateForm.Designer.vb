Partial Friend Class UpdateForm
    Inherits System.Windows.Forms.Form

    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not components Is Nothing Then
                components.Dispose()
            End If
        End If
        ReleaseUnmanagedResources()
        MyBase.Dispose(disposing)
    End Sub

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    Friend WithEvents browser As AxSHDocVw.AxWebBrowser
    Friend WithEvents sb As System.Windows.Forms.StatusBar
    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(UpdateForm))
        Me.browser = New AxSHDocVw.AxWebBrowser
        Me.sb = New System.Windows.Forms.StatusBar
        CType(Me.browser, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'browser
        '
        Me.browser.Enabled = True
        Me.browser.Location = New System.Drawing.Point(8, 8)
        Me.browser.OcxState = CType(resources.GetObject("browser.OcxState"), System.Windows.Forms.AxHost.State)
        Me.browser.Size = New System.Drawing.Size(616, 368)
        Me.browser.TabIndex = 0
        '
        'sb
        '
        Me.sb.Location = New System.Drawing.Point(0, 389)
        Me.sb.Name = "sb"
        Me.sb.Size = New System.Drawing.Size(632, 24)
        Me.sb.TabIndex = 5
        '
        'UpdateForm
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(632, 413)
        Me.Controls.Add(Me.sb)
        Me.Controls.Add(Me.browser)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MinimumSize = New System.Drawing.Size(640, 440)
        Me.Name = "UpdateForm"
        Me.ShowInTaskbar = False
        Me.Text = "Interactive Update"
        CType(Me.browser, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
