''' <summary>
''' The help and match-code pop-up: shows the help page extracted to sFile in the browser control,
''' modal to the results page.
''' </summary>
Friend Class frmMatchCodesHelp
    Inherits System.Windows.Forms.Form

    Private WithEvents AxWebBrowser1 As AxSHDocVw.AxWebBrowser

    Public Sub New(ByVal sFile As String)
        MyBase.New()
        AxWebBrowser1 = New AxSHDocVw.AxWebBrowser With {.Dock = DockStyle.Fill}
        Me.Controls.Add(AxWebBrowser1)
        Me.Name = "frmMatchCodesHelp"
        Me.Text = Utils.getAppTitle
        Me.ClientSize = New System.Drawing.Size(480, 400)
        Me.StartPosition = FormStartPosition.CenterParent
        AxWebBrowser1.Navigate2(sFile)
    End Sub

    ''' <summary>The page shown, for the caller and its tests.</summary>
    Public ReadOnly Property Document() As mshtml.HTMLDocument
        Get
            Return AxWebBrowser1.Document
        End Get
    End Property
End Class
