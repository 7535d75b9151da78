' Declares a page handler's contract: report its page name, take the session context and mshtml
' document, then set up and tear down its HTML, events and navigation bar.
Imports Eltelix.PIA.RE7.BBInterfaces

Namespace Handler
    <CLSCompliant(False)>
    Public Interface IEventHandler

        Function GetPageName() As String

        Sub SetSessionContext(ByVal sc As IBBSessionContext)

        Sub SetPageDoc(ByRef doc As mshtml.HTMLDocument)

        Sub InitializeHtml()

        Sub InitializeEvents()

        Sub CloseEvents()

        Sub CloseHandler()

        Sub UpdateNavBar()

    End Interface
End Namespace
