Namespace WebServices.WSE.RE
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FeatureControl
  Inherits System.Windows.Forms.UserControl

  'UserControl overrides dispose to clean up the component list.
  <System.Diagnostics.DebuggerNonUserCode()> _
  Protected Overrides Sub Dispose(ByVal disposing As Boolean)
    Try
      If disposing AndAlso components IsNot Nothing Then
        components.Dispose()
      End If
    Finally
      MyBase.Dispose(disposing)
    End Try
  End Sub

  'Required by the Windows Form Designer
  Private components As System.ComponentModel.IContainer

  'NOTE: The following procedure is required by the Windows Form Designer
  'It can be modified using the Windows Form Designer.  
  'Do not modify it using the code editor.
  <System.Diagnostics.DebuggerStepThrough()> _
  Private Sub InitializeComponent()
    Me.lblStatus = New System.Windows.Forms.Label
    Me.lblDescription = New System.Windows.Forms.Label
    Me.lnkName = New System.Windows.Forms.LinkLabel
    Me.SuspendLayout()
    '
    'lblStatus
    '
    Me.lblStatus.AutoSize = True
    Me.lblStatus.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.lblStatus.Location = New System.Drawing.Point(53, 0)
    Me.lblStatus.Name = "lblStatus"
    Me.lblStatus.Size = New System.Drawing.Size(0, 15)
    Me.lblStatus.TabIndex = 12
    '
    'lblDescription
    '
    Me.lblDescription.AutoSize = True
    Me.lblDescription.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.lblDescription.Location = New System.Drawing.Point(0, 14)
    Me.lblDescription.Name = "lblDescription"
    Me.lblDescription.Size = New System.Drawing.Size(70, 15)
    Me.lblDescription.TabIndex = 13
    Me.lblDescription.Text = "Description"
    '
    'lnkName
    '
    Me.lnkName.AutoSize = True
    Me.lnkName.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.lnkName.ForeColor = System.Drawing.Color.FromArgb(CType(CType(67, Byte), Integer), CType(CType(101, Byte), Integer), CType(CType(126, Byte), Integer))
    Me.lnkName.LinkColor = System.Drawing.Color.FromArgb(CType(CType(67, Byte), Integer), CType(CType(101, Byte), Integer), CType(CType(126, Byte), Integer))
    Me.lnkName.Location = New System.Drawing.Point(0, 0)
    Me.lnkName.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
    Me.lnkName.Name = "lnkName"
    Me.lnkName.Size = New System.Drawing.Size(44, 15)
    Me.lnkName.TabIndex = 14
    Me.lnkName.TabStop = True
    Me.lnkName.Text = "Name:"
    Me.lnkName.VisitedLinkColor = System.Drawing.Color.FromArgb(CType(CType(67, Byte), Integer), CType(CType(101, Byte), Integer), CType(CType(126, Byte), Integer))
    '
    'FeatureControl
    '
    Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
    Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
    Me.BackColor = System.Drawing.Color.White
    Me.Controls.Add(Me.lnkName)
    Me.Controls.Add(Me.lblDescription)
    Me.Controls.Add(Me.lblStatus)
    Me.Name = "FeatureControl"
    Me.Size = New System.Drawing.Size(535, 31)
    Me.ResumeLayout(False)
    Me.PerformLayout()

  End Sub
  Friend WithEvents lblStatus As System.Windows.Forms.Label
  Friend WithEvents lblDescription As System.Windows.Forms.Label
  Friend WithEvents lnkName As System.Windows.Forms.LinkLabel

End Class
End Namespace
