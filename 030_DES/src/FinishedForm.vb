''' <summary>
''' Shown when a service's database update has finished: records processed, updated, with
''' exceptions and (interactive runs) skipped.
''' </summary>
Friend Class FinishedForm
    Inherits Form

    Private ReadOnly _service As Service
    ''' <summary>
    ''' The label fills whatever space the docked button leaves, and its padding keeps the summary
    ''' text away from the dialog's edges.
    ''' </summary>
    Friend ReadOnly lblSummary As New Label With {.AutoSize = False, .Dock = DockStyle.Fill, .Padding = New Padding(12)}
    Friend WithEvents btnOK As New Button With {.Text = "OK", .DialogResult = DialogResult.OK, .Dock = DockStyle.Bottom}

    Public Sub New(ByVal service As Service, ByVal recordsProcessed As Integer, ByVal recordsUpdated As Integer, ByVal exceptions As Integer)
        ' Passing -1 for skipped tells the five-argument constructor to leave the skipped line
        ' out, so only interactive runs show it.
        Me.New(service, recordsProcessed, recordsUpdated, exceptions, -1)
    End Sub

    Public Sub New(ByVal service As Service, ByVal recordsProcessed As Integer, ByVal recordsUpdated As Integer, ByVal exceptions As Integer, ByVal skipped As Integer)
        _service = service
        Text = service.Name & " Update"
        FormBorderStyle = FormBorderStyle.FixedDialog
        MaximizeBox = False
        MinimizeBox = False
        StartPosition = FormStartPosition.CenterParent
        ClientSize = New Size(360, 160)
        Dim summary As String = "The update of your database is complete." & vbCrLf & vbCrLf &
            "Records processed: " & recordsProcessed & vbCrLf &
            "Records updated: " & recordsUpdated & vbCrLf &
            "Exceptions: " & exceptions
        ' Only a negative count hides the line: skipped = 0 still shows "Records skipped: 0", and
        ' the -1 from the four-argument constructor hides it.
        If skipped >= 0 Then summary &= vbCrLf & "Records skipped: " & skipped
        lblSummary.Text = summary
        ' Docking is laid out from the last-added control back, so the button takes the bottom
        ' strip first and the filling label gets the rest. Swapping these two adds would let the
        ' label cover the button.
        Controls.Add(lblSummary)
        Controls.Add(btnOK)
        ' Pressing Enter clicks OK, and its DialogResult closes the dialog when it is shown
        ' modally.
        AcceptButton = btnOK
    End Sub

End Class
