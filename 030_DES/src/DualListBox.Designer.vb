Partial Friend Class DualListBox
    Inherits System.Windows.Forms.UserControl

#Region " Windows Form Designer generated code "

    'UserControl1 overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Protected WithEvents lstSelected As System.Windows.Forms.ListBox
    Protected WithEvents btnLeft As System.Windows.Forms.Button
    Protected WithEvents btnRight As System.Windows.Forms.Button
    Protected WithEvents lstAvailable As System.Windows.Forms.ListBox
    Protected WithEvents lblSelected As System.Windows.Forms.Label
    Protected WithEvents btnDown As System.Windows.Forms.Button
    Protected WithEvents btnUp As System.Windows.Forms.Button
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    Protected WithEvents lblAvailable As System.Windows.Forms.Label
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.lstSelected = New System.Windows.Forms.ListBox
        Me.btnLeft = New System.Windows.Forms.Button
        Me.btnRight = New System.Windows.Forms.Button
        Me.lstAvailable = New System.Windows.Forms.ListBox
        Me.lblSelected = New System.Windows.Forms.Label
        Me.lblAvailable = New System.Windows.Forms.Label
        Me.btnDown = New System.Windows.Forms.Button
        Me.btnUp = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'lstSelected
        '
        Me.lstSelected.Location = New System.Drawing.Point(256, 16)
        Me.lstSelected.Name = "lstSelected"
        Me.lstSelected.SelectionMode = System.Windows.Forms.SelectionMode.MultiExtended
        Me.lstSelected.Size = New System.Drawing.Size(216, 69)
        Me.lstSelected.TabIndex = 3
        '
        'btnLeft
        '
        Me.btnLeft.Enabled = False
        Me.btnLeft.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnLeft.Location = New System.Drawing.Point(224, 56)
        Me.btnLeft.Name = "btnLeft"
        Me.btnLeft.Size = New System.Drawing.Size(24, 20)
        Me.btnLeft.TabIndex = 2
        Me.btnLeft.Text = "<"
        '
        'btnRight
        '
        Me.btnRight.Enabled = False
        Me.btnRight.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnRight.Location = New System.Drawing.Point(224, 32)
        Me.btnRight.Name = "btnRight"
        Me.btnRight.Size = New System.Drawing.Size(24, 20)
        Me.btnRight.TabIndex = 1
        Me.btnRight.Text = ">"
        '
        'lstAvailable
        '
        Me.lstAvailable.Location = New System.Drawing.Point(0, 16)
        Me.lstAvailable.Name = "lstAvailable"
        Me.lstAvailable.SelectionMode = System.Windows.Forms.SelectionMode.MultiExtended
        Me.lstAvailable.Size = New System.Drawing.Size(216, 69)
        Me.lstAvailable.Sorted = True
        Me.lstAvailable.TabIndex = 0
        '
        'lblSelected
        '
        Me.lblSelected.Location = New System.Drawing.Point(256, 0)
        Me.lblSelected.Name = "lblSelected"
        Me.lblSelected.Size = New System.Drawing.Size(100, 16)
        Me.lblSelected.TabIndex = 14
        Me.lblSelected.Text = "Selected:"
        '
        'lblAvailable
        '
        Me.lblAvailable.Location = New System.Drawing.Point(0, 0)
        Me.lblAvailable.Name = "lblAvailable"
        Me.lblAvailable.Size = New System.Drawing.Size(100, 16)
        Me.lblAvailable.TabIndex = 13
        Me.lblAvailable.Text = "Available:"
        '
        'btnDown
        '
        Me.btnDown.Enabled = False
        Me.btnDown.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnDown.Location = New System.Drawing.Point(480, 40)
        Me.btnDown.Name = "btnDown"
        Me.btnDown.Size = New System.Drawing.Size(24, 20)
        Me.btnDown.TabIndex = 16
        Me.btnDown.Text = "v"
        '
        'btnUp
        '
        Me.btnUp.Enabled = False
        Me.btnUp.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnUp.Location = New System.Drawing.Point(480, 16)
        Me.btnUp.Name = "btnUp"
        Me.btnUp.Size = New System.Drawing.Size(24, 20)
        Me.btnUp.TabIndex = 15
        Me.btnUp.Text = "^"
        '
        'DualListBox
        '
        Me.Controls.Add(Me.btnDown)
        Me.Controls.Add(Me.btnUp)
        Me.Controls.Add(Me.lstSelected)
        Me.Controls.Add(Me.btnLeft)
        Me.Controls.Add(Me.btnRight)
        Me.Controls.Add(Me.lstAvailable)
        Me.Controls.Add(Me.lblSelected)
        Me.Controls.Add(Me.lblAvailable)
        Me.Name = "DualListBox"
        Me.Size = New System.Drawing.Size(504, 88)
        Me.ResumeLayout(False)

    End Sub

#End Region

End Class
