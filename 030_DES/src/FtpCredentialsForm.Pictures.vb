Partial Class FtpCredentialsForm

    ''' <summary>
    ''' The dialog's pictures (OK and Cancel, the header and the bar under the buttons), from the
    ''' part's resources, where the form's resources leave them out.
    ''' </summary>
    Protected Overrides Sub OnLoad(ByVal e As EventArgs)
        If lblOK.Image Is Nothing Then lblOK.Image = Picture("FtpOK.png")
        If lblCancel.Image Is Nothing Then lblCancel.Image = Picture("FtpCancel.png")
        If PictureBox2.Image Is Nothing Then PictureBox2.Image = Picture("FtpHeader.png")
        If PictureBox3.Image Is Nothing Then PictureBox3.Image = Picture("FtpBar.png")
        MyBase.OnLoad(e)
    End Sub

    Private Shared Function Picture(ByVal name As String) As Image
        Using s As IO.Stream = GetType(FtpCredentialsForm).Assembly.GetManifestResourceStream("DES.Forms." & name)
            Return New Bitmap(Image.FromStream(s))
        End Using
    End Function

End Class
