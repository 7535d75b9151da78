<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FinishedForm_GivingScore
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
        Dim lblDashboard As System.Windows.Forms.Label
        Dim lblDashboardHeader As System.Windows.Forms.Label
        Dim lblNewFeatures As System.Windows.Forms.Label
        Dim lblProcessComplete As System.Windows.Forms.Label
        Dim lblQueryType As System.Windows.Forms.Label
        Dim lblQueryTypeHeader As System.Windows.Forms.Label
        Dim lblRecordsScoredCaption As System.Windows.Forms.Label
        Dim lblReport As System.Windows.Forms.Label
        Dim lblReportHeader As System.Windows.Forms.Label
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FinishedForm_GivingScore))
        Me.btnGoToQuery = New System.Windows.Forms.Button()
        Me.btnGoToDashboards = New System.Windows.Forms.Button()
        Me.btnViewReport = New System.Windows.Forms.Button()
        Me.lblRecordsScored = New System.Windows.Forms.Label()
        lblRecordsScoredCaption = New System.Windows.Forms.Label()
        lblProcessComplete = New System.Windows.Forms.Label()
        lblNewFeatures = New System.Windows.Forms.Label()
        lblReportHeader = New System.Windows.Forms.Label()
        lblReport = New System.Windows.Forms.Label()
        lblQueryTypeHeader = New System.Windows.Forms.Label()
        lblQueryType = New System.Windows.Forms.Label()
        lblDashboardHeader = New System.Windows.Forms.Label()
        lblDashboard = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'lblRecordsScoredCaption
        '
        lblRecordsScoredCaption.AutoSize = True
        lblRecordsScoredCaption.Location = New System.Drawing.Point(36, 39)
        lblRecordsScoredCaption.Name = "lblRecordsScoredCaption"
        lblRecordsScoredCaption.Size = New System.Drawing.Size(85, 13)
        lblRecordsScoredCaption.TabIndex = 1
        lblRecordsScoredCaption.Text = "Records scored:"
        '
        'lblProcessComplete
        '
        lblProcessComplete.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Underline), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        lblProcessComplete.Location = New System.Drawing.Point(12, 9)
        lblProcessComplete.Name = "lblProcessComplete"
        lblProcessComplete.Size = New System.Drawing.Size(505, 24)
        lblProcessComplete.TabIndex = 0
        lblProcessComplete.Text = "Your Giving Score data was successfully updated!"
        lblProcessComplete.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblNewFeatures
        '
        lblNewFeatures.AutoSize = True
        lblNewFeatures.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Underline), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        lblNewFeatures.Location = New System.Drawing.Point(36, 69)
        lblNewFeatures.Name = "lblNewFeatures"
        lblNewFeatures.Size = New System.Drawing.Size(107, 16)
        lblNewFeatures.TabIndex = 3
        lblNewFeatures.Text = "New Features:"
        '
        'lblReportHeader
        '
        lblReportHeader.AutoSize = True
        lblReportHeader.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        lblReportHeader.Location = New System.Drawing.Point(60, 94)
        lblReportHeader.Name = "lblReportHeader"
        lblReportHeader.Size = New System.Drawing.Size(92, 16)
        lblReportHeader.TabIndex = 4
        lblReportHeader.Text = "View Report"
        '
        'lblReport
        '
        lblReport.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        lblReport.Location = New System.Drawing.Point(77, 112)
        lblReport.Name = "lblReport"
        lblReport.Size = New System.Drawing.Size(516, 38)
        lblReport.TabIndex = 5
        lblReport.Text = "You can access the full breakdown of this Giving Score run by clicking on 'View R" & _
            "eport' below. You can always access it later under Reports > Analytical Reports."
        '
        'lblQueryTypeHeader
        '
        lblQueryTypeHeader.AutoSize = True
        lblQueryTypeHeader.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        lblQueryTypeHeader.Location = New System.Drawing.Point(60, 163)
        lblQueryTypeHeader.Name = "lblQueryTypeHeader"
        lblQueryTypeHeader.Size = New System.Drawing.Size(123, 16)
        lblQueryTypeHeader.TabIndex = 6
        lblQueryTypeHeader.Text = "New Query Type"
        '
        'lblQueryType
        '
        lblQueryType.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        lblQueryType.Location = New System.Drawing.Point(77, 181)
        lblQueryType.Name = "lblQueryType"
        lblQueryType.Size = New System.Drawing.Size(516, 53)
        lblQueryType.TabIndex = 7
        lblQueryType.Text = resources.GetString("lblQueryType.Text")
        '
        'lblDashboardHeader
        '
        lblDashboardHeader.AutoSize = True
        lblDashboardHeader.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        lblDashboardHeader.Location = New System.Drawing.Point(60, 245)
        lblDashboardHeader.Name = "lblDashboardHeader"
        lblDashboardHeader.Size = New System.Drawing.Size(230, 16)
        lblDashboardHeader.TabIndex = 8
        lblDashboardHeader.Text = "Giving Score Dashboard Panels"
        '
        'lblDashboard
        '
        lblDashboard.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        lblDashboard.Location = New System.Drawing.Point(77, 263)
        lblDashboard.Name = "lblDashboard"
        lblDashboard.Size = New System.Drawing.Size(516, 53)
        lblDashboard.TabIndex = 9
        lblDashboard.Text = resources.GetString("lblDashboard.Text")
        '
        'btnGoToQuery
        '
        Me.btnGoToQuery.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnGoToQuery.Location = New System.Drawing.Point(352, 340)
        Me.btnGoToQuery.Name = "btnGoToQuery"
        Me.btnGoToQuery.Size = New System.Drawing.Size(105, 23)
        Me.btnGoToQuery.TabIndex = 11
        Me.btnGoToQuery.Text = "Take me to Query"
        Me.btnGoToQuery.UseVisualStyleBackColor = True
        '
        'btnGoToDashboards
        '
        Me.btnGoToDashboards.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnGoToDashboards.Location = New System.Drawing.Point(463, 340)
        Me.btnGoToDashboards.Name = "btnGoToDashboards"
        Me.btnGoToDashboards.Size = New System.Drawing.Size(135, 23)
        Me.btnGoToDashboards.TabIndex = 12
        Me.btnGoToDashboards.Text = "Take me to Dashboards"
        Me.btnGoToDashboards.UseVisualStyleBackColor = True
        '
        'btnViewReport
        '
        Me.btnViewReport.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnViewReport.Location = New System.Drawing.Point(271, 340)
        Me.btnViewReport.Name = "btnViewReport"
        Me.btnViewReport.Size = New System.Drawing.Size(75, 23)
        Me.btnViewReport.TabIndex = 10
        Me.btnViewReport.Text = "View Report"
        Me.btnViewReport.UseVisualStyleBackColor = True
        '
        'lblRecordsScored
        '
        Me.lblRecordsScored.AutoSize = True
        Me.lblRecordsScored.Location = New System.Drawing.Point(127, 39)
        Me.lblRecordsScored.Name = "lblRecordsScored"
        Me.lblRecordsScored.Size = New System.Drawing.Size(37, 13)
        Me.lblRecordsScored.TabIndex = 2
        Me.lblRecordsScored.Text = "10000"
        '
        'FinishedForm_GivingScore
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(610, 375)
        Me.Controls.Add(lblDashboard)
        Me.Controls.Add(lblDashboardHeader)
        Me.Controls.Add(lblQueryType)
        Me.Controls.Add(lblQueryTypeHeader)
        Me.Controls.Add(lblReport)
        Me.Controls.Add(lblReportHeader)
        Me.Controls.Add(lblNewFeatures)
        Me.Controls.Add(Me.lblRecordsScored)
        Me.Controls.Add(lblRecordsScoredCaption)
        Me.Controls.Add(lblProcessComplete)
        Me.Controls.Add(Me.btnViewReport)
        Me.Controls.Add(Me.btnGoToDashboards)
        Me.Controls.Add(Me.btnGoToQuery)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FinishedForm_GivingScore"
        Me.ShowInTaskbar = False
        Me.Text = "Welcome to Giving Score"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Private WithEvents lblRecordsScored As System.Windows.Forms.Label
    Private WithEvents btnViewReport As System.Windows.Forms.Button
    Private WithEvents btnGoToQuery As System.Windows.Forms.Button
    Private WithEvents btnGoToDashboards As System.Windows.Forms.Button
End Class
