Imports System.IO

''' <summary>
''' The console as the RE7 host runs it: the plug-in made with the session, its page (HtmlFileName)
''' opened as the host's document, Invoke with that document; clicks go to the page's elements.
''' Made and used on the driver's UI thread.
''' </summary>
Public Class HostedConsole
    Implements IDisposable

    Public ReadOnly Session As Eltelix.PIA.RE7.RELibA.CStandardSessionContext
    Public ReadOnly Plugin As DES.Console
    Public ReadOnly Page As mshtml.HTMLDocumentClass
    Private ReadOnly _main As Form

    Public Sub New(ByVal fixture As DesFixture)
        Session = fixture.OpenSession()
        _main = New Form With {.Text = "RE7"}
        Session.MainForm = _main
        Dim ext As WSECore.IBBWebServiceExtension = New DES.Console(Session)
        Plugin = DirectCast(ext, DES.Console)
        Page = mshtml.HTMLDocumentClass.Open(DirectCast(ext, WSECore.IBBWebServiceExtensionPage).HtmlFileName)
        ext.Invoke(_main.Handle.ToInt32(), Session, Nothing, "", Page)
    End Sub

    Public Sub Click(ByVal id As String)
        Dim el = Page.getElementById(id)
        If el Is Nothing Then Throw New InvalidOperationException("The page has no element " & id)
        el.click()
    End Sub

    Public Function Text(ByVal id As String) As String
        Dim el = Page.getElementById(id)
        Return If(el Is Nothing, Nothing, el.innerText)
    End Function

    Public Function Attribute(ByVal id As String, ByVal name As String) As String
        Return CStr(Page.getElementById(id).getAttribute(name))
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        DirectCast(Plugin, WSECore.IBBWebServiceExtension).CloseDown()
        Session.CloseDown()
        _main.Dispose()
    End Sub

End Class
