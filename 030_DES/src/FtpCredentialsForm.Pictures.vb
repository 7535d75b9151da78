Partial Class FtpCredentialsForm

    ''' <summary>
    ''' The dialog's pictures (OK and Cancel, the header and the bar under the buttons), from the
    ''' part's resources, where the form's resources leave them out; on Mono, OK and Cancel without
    ''' their hover border.
    ''' </summary>
    Protected Overrides Sub OnLoad(ByVal e As EventArgs)
        If lblOK.Image Is Nothing Then lblOK.Image = Picture("FtpOK.png")
        If lblCancel.Image Is Nothing Then lblCancel.Image = Picture("FtpCancel.png")
        If PictureBox2.Image Is Nothing Then PictureBox2.Image = Picture("FtpHeader.png")
        If PictureBox3.Image Is Nothing Then PictureBox3.Image = Picture("FtpBar.png")
        ' Under Mono a label's new border recreates its window, and the mouse click on it is lost
        ' (seen): the hover border is left off there, so OK and Cancel take the click.
        If Type.GetType("Mono.Runtime") IsNot Nothing Then
            RemoveHandler lblOK.MouseEnter, AddressOf ButtonHandler_MouseEnter
            RemoveHandler lblCancel.MouseEnter, AddressOf ButtonHandler_MouseEnter
            RemoveHandler lblOK.MouseLeave, AddressOf ButtonHandler_MouseLeave
            RemoveHandler lblCancel.MouseLeave, AddressOf ButtonHandler_MouseLeave
        End If
        MyBase.OnLoad(e)
    End Sub

    Private Shared Function Picture(ByVal name As String) As Image
        Using s As IO.Stream = GetType(FtpCredentialsForm).Assembly.GetManifestResourceStream("DES.Forms." & name)
            Return New Bitmap(Image.FromStream(s))
        End Using
    End Function

End Class
