''' <summary>
''' Control on the install wizard to inform the user of the error with the version of .NET Framework Installed
''' </summary>
Public Class DotNetFrameworkRequiredControl

    Private Sub lnkMoreInfo_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkMoreInfo.LinkClicked
        ' The link text is the download address itself, so clicking opens it in the default
        ' browser.
        System.Diagnostics.Process.Start(lnkMoreInfo.Text)
    End Sub
End Class
