' Declares the helpers a page handler works through on an mshtml document: lookups by id or name,
' some typed for reading or writing and some typed for attaching event handlers. It also covers
' loading HTML text from files, showing or hiding an error, opening a link outside the hosted
' page, and running script in it.
Namespace Handler
    <CLSCompliant(False)>
    Public Interface IHandlerUtils

        ReadOnly Property Document As mshtml.HTMLDocument

        Function GetHtmlPath() As String

        ''' <summary>
        ''' These three lookups return the element cast to an mshtml event interface, so callers can
        ''' attach handlers with AddHandler.
        ''' </summary>
        Function GetButtonElementForEvents(ByVal id As String) As mshtml.HTMLButtonElementEvents_Event

        Function GetAnchorElementForEvents(ByVal id As String) As mshtml.HTMLAnchorEvents_Event

        Function GetDivElementForEvent(ByVal id As String) As mshtml.HTMLElementEvents_Event

        Function GetElementById(ByVal id As String) As mshtml.IHTMLElement

        Function GetTableById(ByVal id As String) As mshtml.IHTMLTable

        Sub SetElementHtmlById(ByVal id As String, ByVal value As String)

        Function GetBodyElement() As mshtml.IHTMLElement

        Function GetFileText(ByVal fileName As String) As String

        Function GetHtmlBodyFromFile(ByVal fileName As String) As String

        Sub ShowError(ByVal errorString As String)

        Sub HideError()

        Function GetCheckedInputByName(ByVal name As String) As mshtml.IHTMLElement

        Sub OpenLinkInExternalBrowser(ByVal link As String)

        Sub ExecuteJavascript(ByVal javascriptCall As String)

    End Interface
End Namespace
