<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Friend NotInheritable Class CreditCardUpdaterForm
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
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
        Me.pnlCCUPreviewPrint = New System.Windows.Forms.Panel()
        Me.optCCUPrint = New System.Windows.Forms.RadioButton()
        Me.optCCUPreview = New System.Windows.Forms.RadioButton()
        Me.chkCCUCreateOutputQueries = New System.Windows.Forms.CheckBox()
        Me.chkCCUCreateControlReport = New System.Windows.Forms.CheckBox()
        Me.btnSubmit = New System.Windows.Forms.Button()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.chkCCUAddAttributes = New System.Windows.Forms.CheckBox()
        Me.pnlCCUPreviewPrint.SuspendLayout()
        Me.SuspendLayout()
        '
        'pnlCCUPreviewPrint
        '
        Me.pnlCCUPreviewPrint.Controls.Add(Me.optCCUPrint)
        Me.pnlCCUPreviewPrint.Controls.Add(Me.optCCUPreview)
        Me.pnlCCUPreviewPrint.Location = New System.Drawing.Point(140, 13)
        Me.pnlCCUPreviewPrint.Name = "pnlCCUPreviewPrint"
        Me.pnlCCUPreviewPrint.Size = New System.Drawing.Size(136, 16)
        Me.pnlCCUPreviewPrint.TabIndex = 1
        '
        'optCCUPrint
        '
        Me.optCCUPrint.Location = New System.Drawing.Point(80, 2)
        Me.optCCUPrint.Name = "optCCUPrint"
        Me.optCCUPrint.Size = New System.Drawing.Size(48, 14)
        Me.optCCUPrint.TabIndex = 1
        Me.optCCUPrint.Text = "Print"
        '
        'optCCUPreview
        '
        Me.optCCUPreview.Checked = True
        Me.optCCUPreview.Location = New System.Drawing.Point(8, 2)
        Me.optCCUPreview.Name = "optCCUPreview"
        Me.optCCUPreview.Size = New System.Drawing.Size(64, 14)
        Me.optCCUPreview.TabIndex = 0
        Me.optCCUPreview.TabStop = True
        Me.optCCUPreview.Text = "Preview"
        '
        'chkCCUCreateOutputQueries
        '
        Me.chkCCUCreateOutputQueries.Checked = True
        Me.chkCCUCreateOutputQueries.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkCCUCreateOutputQueries.Location = New System.Drawing.Point(12, 34)
        Me.chkCCUCreateOutputQueries.Name = "chkCCUCreateOutputQueries"
        Me.chkCCUCreateOutputQueries.Size = New System.Drawing.Size(152, 16)
        Me.chkCCUCreateOutputQueries.TabIndex = 2
        Me.chkCCUCreateOutputQueries.Text = "Create output queries"
        '
        'chkCCUCreateControlReport
        '
        Me.chkCCUCreateControlReport.Checked = True
        Me.chkCCUCreateControlReport.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkCCUCreateControlReport.Location = New System.Drawing.Point(12, 12)
        Me.chkCCUCreateControlReport.Name = "chkCCUCreateControlReport"
        Me.chkCCUCreateControlReport.Size = New System.Drawing.Size(128, 16)
        Me.chkCCUCreateControlReport.TabIndex = 0
        Me.chkCCUCreateControlReport.Text = "Create control report"
        '
        'btnSubmit
        '
        Me.btnSubmit.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnSubmit.Location = New System.Drawing.Point(130, 82)
        Me.btnSubmit.Name = "btnSubmit"
        Me.btnSubmit.Size = New System.Drawing.Size(152, 24)
        Me.btnSubmit.TabIndex = 5
        Me.btnSubmit.Text = "Update Credit Cards"
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Location = New System.Drawing.Point(12, 82)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(72, 24)
        Me.btnCancel.TabIndex = 4
        Me.btnCancel.Text = "Cancel"
        '
        'chkCCUAddAttributes
        '
        Me.chkCCUAddAttributes.AutoSize = True
        Me.chkCCUAddAttributes.Checked = True
        Me.chkCCUAddAttributes.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkCCUAddAttributes.Location = New System.Drawing.Point(12, 57)
        Me.chkCCUAddAttributes.Name = "chkCCUAddAttributes"
        Me.chkCCUAddAttributes.Size = New System.Drawing.Size(183, 17)
        Me.chkCCUAddAttributes.TabIndex = 3
        Me.chkCCUAddAttributes.Text = "Add attributes to updated records"
        Me.chkCCUAddAttributes.UseVisualStyleBackColor = True
        '
        'CreditCardUpdaterForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(294, 118)
        Me.Controls.Add(Me.chkCCUAddAttributes)
        Me.Controls.Add(Me.btnSubmit)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.pnlCCUPreviewPrint)
        Me.Controls.Add(Me.chkCCUCreateOutputQueries)
        Me.Controls.Add(Me.chkCCUCreateControlReport)
        Me.MaximumSize = New System.Drawing.Size(302, 152)
        Me.MinimumSize = New System.Drawing.Size(302, 152)
        Me.Name = "CreditCardUpdaterForm"
        Me.ShowIcon = False
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Hide
        Me.Text = "Credit Card Updater"
        Me.pnlCCUPreviewPrint.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents pnlCCUPreviewPrint As System.Windows.Forms.Panel
    Friend WithEvents optCCUPrint As System.Windows.Forms.RadioButton
    Friend WithEvents optCCUPreview As System.Windows.Forms.RadioButton
    Friend WithEvents chkCCUCreateOutputQueries As System.Windows.Forms.CheckBox
    Friend WithEvents chkCCUCreateControlReport As System.Windows.Forms.CheckBox
    Friend WithEvents btnSubmit As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents chkCCUAddAttributes As System.Windows.Forms.CheckBox
End Class
