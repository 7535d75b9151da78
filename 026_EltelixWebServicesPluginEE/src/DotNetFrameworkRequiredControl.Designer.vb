<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class DotNetFrameworkRequiredControl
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
        Me.lnkMoreInfo = New System.Windows.Forms.LinkLabel()
        Me.lblErrorValue = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'lnkMoreInfo
        '
        Me.lnkMoreInfo.AutoSize = True
        Me.lnkMoreInfo.Location = New System.Drawing.Point(0, 40)
        Me.lnkMoreInfo.Name = "lnkMoreInfo"
        Me.lnkMoreInfo.Size = New System.Drawing.Size(291, 13)
        Me.lnkMoreInfo.TabIndex = 5
        Me.lnkMoreInfo.TabStop = True
        Me.lnkMoreInfo.Text = "http://www.microsoft.com/download/details.aspx?id=17851"
        '
        'lblErrorValue
        '
        Me.lblErrorValue.AutoSize = True
        Me.lblErrorValue.Location = New System.Drawing.Point(0, 0)
        Me.lblErrorValue.MaximumSize = New System.Drawing.Size(411, 100)
        Me.lblErrorValue.Name = "lblErrorValue"
        Me.lblErrorValue.Size = New System.Drawing.Size(274, 39)
        Me.lblErrorValue.TabIndex = 4
        Me.lblErrorValue.Text = ".NET Framework 4.0 Full is required. " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Please downl" & _
            "oad and install it from the following location:"
        '
        'DotNetFrameworkRequiredControl
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.lnkMoreInfo)
        Me.Controls.Add(Me.lblErrorValue)
        Me.Name = "DotNetFrameworkRequiredControl"
        Me.Size = New System.Drawing.Size(372, 81)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lnkMoreInfo As System.Windows.Forms.LinkLabel
    Friend WithEvents lblErrorValue As System.Windows.Forms.Label

End Class
