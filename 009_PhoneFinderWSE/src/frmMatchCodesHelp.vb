''' <summary>
''' Shows one of the help pages the forms extract from the assembly (the file named to the
''' constructor): the page is read as the host browser's document and its text is shown.
''' </summary>
Friend Class frmMatchCodesHelp
    Inherits System.Windows.Forms.Form

    Friend WithEvents txtHelp As System.Windows.Forms.TextBox

    Public Sub New(ByVal sFileName As String)
        MyBase.New()
        txtHelp = New System.Windows.Forms.TextBox
        txtHelp.Multiline = True
        txtHelp.ReadOnly = True
        txtHelp.ScrollBars = ScrollBars.Vertical
        txtHelp.BackColor = Color.White
        txtHelp.Font = New Font("Arial", 9.0!)
        txtHelp.Dock = DockStyle.Fill
        Dim oDoc As New mshtml.HTMLDocumentClass(IO.File.ReadAllText(sFileName), sFileName)
        txtHelp.Text = oDoc.body.innerText.Replace(vbLf, vbCrLf)
        Me.Controls.Add(txtHelp)
        Me.ClientSize = New Size(560, 420)
        Me.StartPosition = FormStartPosition.CenterScreen
        Me.Text = ModHelper.getAppTitle() & " - Help"
    End Sub

End Class
