Option Strict Off
Option Explicit On
Partial Class frmCopyRE
    Inherits System.Windows.Forms.Form
#Region "Windows Form Designer generated code "
	'Form overrides dispose to clean up the component list.
	Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
		If disposing Then
			If Not components Is Nothing Then
				components.Dispose()
			End If
		End If
		MyBase.Dispose(disposing)
	End Sub

	'Required by the Windows Form Designer
	Private components As System.ComponentModel.IContainer

	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.  
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmCopyRE))
		Me.PictureBox1 = New System.Windows.Forms.PictureBox
		Me.lblOK = New System.Windows.Forms.LinkLabel
		Me.lblCancel = New System.Windows.Forms.LinkLabel
		Me.PictureBox2 = New System.Windows.Forms.PictureBox
		Me.Label2 = New System.Windows.Forms.Label
		Me.Label1 = New System.Windows.Forms.Label
		Me.GroupBox2 = New System.Windows.Forms.GroupBox
		Me.lstMatchCodes = New System.Windows.Forms.CheckedListBox
		Me.GroupBox2.SuspendLayout()
		Me.SuspendLayout()
		'
		'PictureBox1
		'
		Me.PictureBox1.BackColor = System.Drawing.Color.White
		Me.PictureBox1.Location = New System.Drawing.Point(-5, 298)
		Me.PictureBox1.Name = "PictureBox1"
		Me.PictureBox1.Size = New System.Drawing.Size(592, 44)
		Me.PictureBox1.TabIndex = 2
		Me.PictureBox1.TabStop = False
		'
		'lblOK
		'
		Me.lblOK.Cursor = System.Windows.Forms.Cursors.Hand
		Me.lblOK.FlatStyle = System.Windows.Forms.FlatStyle.Flat
		Me.lblOK.Image = CType(resources.GetObject("lblOK.Image"), System.Drawing.Image)
		Me.lblOK.Location = New System.Drawing.Point(159, 304)
		Me.lblOK.Name = "lblOK"
		Me.lblOK.Size = New System.Drawing.Size(128, 26)
		Me.lblOK.TabIndex = 10
		'
		'lblCancel
		'
		Me.lblCancel.Cursor = System.Windows.Forms.Cursors.Hand
		Me.lblCancel.FlatStyle = System.Windows.Forms.FlatStyle.Flat
		Me.lblCancel.Image = CType(resources.GetObject("lblCancel.Image"), System.Drawing.Image)
		Me.lblCancel.Location = New System.Drawing.Point(296, 304)
		Me.lblCancel.Name = "lblCancel"
		Me.lblCancel.Size = New System.Drawing.Size(128, 26)
		Me.lblCancel.TabIndex = 11
		'
		'PictureBox2
		'
		Me.PictureBox2.BackColor = System.Drawing.Color.Transparent
		Me.PictureBox2.Image = CType(resources.GetObject("PictureBox2.Image"), System.Drawing.Image)
		Me.PictureBox2.Location = New System.Drawing.Point(0, 4)
		Me.PictureBox2.Name = "PictureBox2"
		Me.PictureBox2.Size = New System.Drawing.Size(210, 26)
		Me.PictureBox2.TabIndex = 13
		Me.PictureBox2.TabStop = False
		'
		'Label2
		'
		Me.Label2.BackColor = System.Drawing.Color.Transparent
		Me.Label2.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label2.ForeColor = System.Drawing.Color.White
		Me.Label2.Location = New System.Drawing.Point(9, 35)
		Me.Label2.Name = "Label2"
		Me.Label2.Size = New System.Drawing.Size(525, 20)
		Me.Label2.TabIndex = 14
		Me.Label2.Text = "This facility will transfer multiple WealthFinder records to The Raiser's Edge."
		'
		'Label1
		'
		Me.Label1.BackColor = System.Drawing.Color.Transparent
		Me.Label1.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(33, Byte), Integer), CType(CType(60, Byte), Integer), CType(CType(81, Byte), Integer))
		Me.Label1.Location = New System.Drawing.Point(13, 24)
		Me.Label1.Name = "Label1"
		Me.Label1.Size = New System.Drawing.Size(542, 54)
		Me.Label1.TabIndex = 1
		Me.Label1.Text = "Mark the match code(s) you want to use when copying a group of GarveRix record" & _
		"s to The Raiser's Edge. The match codes indicate GarveRix's level of certaint" & _
		"y that your RE constituent is the same individual included in the GarveRix pr" & _
		"ofile.  "
		'
		'GroupBox2
		'
		Me.GroupBox2.BackColor = System.Drawing.Color.Transparent
		Me.GroupBox2.Controls.Add(Me.lstMatchCodes)
		Me.GroupBox2.Controls.Add(Me.Label1)
		Me.GroupBox2.FlatStyle = System.Windows.Forms.FlatStyle.Flat
		Me.GroupBox2.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.GroupBox2.Location = New System.Drawing.Point(6, 70)
		Me.GroupBox2.Name = "GroupBox2"
		Me.GroupBox2.Size = New System.Drawing.Size(570, 222)
		Me.GroupBox2.TabIndex = 12
		Me.GroupBox2.TabStop = False
		Me.GroupBox2.Text = "Transfer Criteria"
		'
		'lstMatchCodes
		'
		Me.lstMatchCodes.CheckOnClick = True
		Me.lstMatchCodes.Location = New System.Drawing.Point(11, 80)
		Me.lstMatchCodes.Name = "lstMatchCodes"
		Me.lstMatchCodes.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lstMatchCodes.Size = New System.Drawing.Size(549, 132)
		Me.lstMatchCodes.TabIndex = 3
		'
		'frmCopyRE
		'
		Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
		Me.BackgroundImage = CType(resources.GetObject("$this.BackgroundImage"), System.Drawing.Image)
		Me.ClientSize = New System.Drawing.Size(582, 356)
		Me.Controls.Add(Me.Label2)
		Me.Controls.Add(Me.PictureBox2)
		Me.Controls.Add(Me.GroupBox2)
		Me.Controls.Add(Me.lblCancel)
		Me.Controls.Add(Me.lblOK)
		Me.Controls.Add(Me.PictureBox1)
		Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
		Me.MaximizeBox = False
		Me.MinimizeBox = False
		Me.Name = "frmCopyRE"
		Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
		Me.Text = "GarveRix for The Raiser's Edge"
		Me.GroupBox2.ResumeLayout(False)
		Me.ResumeLayout(False)

	End Sub
	Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
	Friend WithEvents lblOK As System.Windows.Forms.LinkLabel
	Friend WithEvents lblCancel As System.Windows.Forms.LinkLabel
	Friend WithEvents PictureBox2 As System.Windows.Forms.PictureBox
	Friend WithEvents Label2 As System.Windows.Forms.Label
	Friend WithEvents Label1 As System.Windows.Forms.Label
	Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
	Friend WithEvents lstMatchCodes As System.Windows.Forms.CheckedListBox
#End Region 
End Class
