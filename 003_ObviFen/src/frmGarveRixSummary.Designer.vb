Partial Friend Class frmGarveRixSummary
  Inherits System.Windows.Forms.Form

  'Form overrides dispose to clean up the component list.
  Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
    If disposing Then
      If Not (components Is Nothing) Then
        components.Dispose()
      End If
    End If
    MyBase.Dispose(disposing)
  End Sub

  Private components As System.ComponentModel.IContainer

  Friend WithEvents DataGrid1 As System.Windows.Forms.DataGrid
  Friend WithEvents AxWebBrowser1 As AxSHDocVw.AxWebBrowser

  'NOTE: The following procedure is required by the Windows Form Designer
  'It can be modified using the Windows Form Designer.  
  'Do not modify it using the code editor.
  <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
    Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmGarveRixSummary))
    Me.DataGrid1 = New System.Windows.Forms.DataGrid
    Me.AxWebBrowser1 = New AxSHDocVw.AxWebBrowser
    CType(Me.DataGrid1, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.AxWebBrowser1, System.ComponentModel.ISupportInitialize).BeginInit()
    Me.SuspendLayout()
    '
    'DataGrid1
    '
    Me.DataGrid1.CaptionBackColor = System.Drawing.Color.SteelBlue
    Me.DataGrid1.DataMember = ""
    Me.DataGrid1.FlatMode = True
    Me.DataGrid1.HeaderFont = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.DataGrid1.HeaderForeColor = System.Drawing.SystemColors.ControlText
    Me.DataGrid1.Location = New System.Drawing.Point(260, 256)
    Me.DataGrid1.Name = "DataGrid1"
    Me.DataGrid1.ReadOnly = True
    Me.DataGrid1.Size = New System.Drawing.Size(69, 96)
    Me.DataGrid1.TabIndex = 3
    Me.DataGrid1.Visible = False
    '
    'AxWebBrowser1
    '
    Me.AxWebBrowser1.Dock = System.Windows.Forms.DockStyle.Fill
    Me.AxWebBrowser1.Enabled = True
    Me.AxWebBrowser1.Location = New System.Drawing.Point(0, 0)
    Me.AxWebBrowser1.OcxState = CType(resources.GetObject("AxWebBrowser1.OcxState"), System.Windows.Forms.AxHost.State)
    Me.AxWebBrowser1.Size = New System.Drawing.Size(778, 478)
    Me.AxWebBrowser1.TabIndex = 4
    '
    'frmGarveRixSummary
    '
    Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
    Me.ClientSize = New System.Drawing.Size(778, 478)
    Me.Controls.Add(Me.AxWebBrowser1)
    Me.Controls.Add(Me.DataGrid1)
    Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
    Me.MaximizeBox = False
    Me.MinimizeBox = False
    Me.Name = "frmGarveRixSummary"
    Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
    Me.Text = "Searching..."
    CType(Me.DataGrid1, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.AxWebBrowser1, System.ComponentModel.ISupportInitialize).EndInit()
    Me.ResumeLayout(False)

  End Sub
End Class
