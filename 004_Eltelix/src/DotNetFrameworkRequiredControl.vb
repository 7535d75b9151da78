' Launches whatever text the link label shows through the shell, so that text must be an address
' the shell can open.
Namespace WebServices.WSE.RE
Public Class DotNetFrameworkRequiredControl

  Private Sub lnkMoreInfo_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) _
      Handles lnkMoreInfo.LinkClicked
    System.Diagnostics.Process.Start(lnkMoreInfo.Text)
  End Sub
End Class
End Namespace
