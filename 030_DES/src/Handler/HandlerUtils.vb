Imports System.IO
Imports mshtml

Namespace Handler
    ''' <summary>
    ''' Helpers over the loaded page document (IHandlerUtils): elements by id for their events,
    ''' the page files' HTML from the extracted deshtml folder, the error box and outside links.
    ''' </summary>
    <CLSCompliant(False)>
    Public Class HandlerUtils
        Implements IHandlerUtils

        ''' <summary>
        ''' Every lookup, script call and error box below goes through this one document, fixed when
        ''' the object is built.
        ''' </summary>
        Private ReadOnly _doc As HTMLDocument

        Public Sub New(ByVal doc As HTMLDocument)
            _doc = doc
        End Sub

        Public ReadOnly Property Document As HTMLDocument Implements IHandlerUtils.Document
            Get
                Return _doc
            End Get
        End Property

        Public Function GetHtmlPath() As String Implements IHandlerUtils.GetHtmlPath
            ' The path is built by plain concatenation, so Console.Paths must end with a path
            ' separator for deshtml to come out as a subfolder.
            Return Console.Paths & "deshtml\"
        End Function

        Public Function GetButtonElementForEvents(ByVal id As String) As HTMLButtonElementEvents_Event Implements IHandlerUtils.GetButtonElementForEvents
            ' When no element has the id, Nothing comes back, and callers check for it before
            ' adding handlers. An element that lacks this event interface makes the cast throw
            ' instead.
            Return CType(GetElementById(id), HTMLButtonElementEvents_Event)
        End Function

        Public Function GetAnchorElementForEvents(ByVal id As String) As HTMLAnchorEvents_Event Implements IHandlerUtils.GetAnchorElementForEvents
            Return CType(GetElementById(id), HTMLAnchorEvents_Event)
        End Function

        Public Function GetDivElementForEvent(ByVal id As String) As HTMLElementEvents_Event Implements IHandlerUtils.GetDivElementForEvent
            Return CType(GetElementById(id), HTMLElementEvents_Event)
        End Function

        Public Function GetElementById(ByVal id As String) As IHTMLElement Implements IHandlerUtils.GetElementById
            ' The cast reaches the document's getElementById, which gives Nothing for an unknown
            ' id.
            Return CType(_doc, DispHTMLDocument).getElementById(id)
        End Function

        Public Function GetTableById(ByVal id As String) As IHTMLTable Implements IHandlerUtils.GetTableById
            Return CType(GetElementById(id), IHTMLTable)
        End Function

        Public Sub SetElementHtmlById(ByVal id As String, ByVal value As String) Implements IHandlerUtils.SetElementHtmlById
            Dim el As IHTMLElement = GetElementById(id)
            ' A missing element is skipped without an error.
            If el IsNot Nothing Then el.innerHTML = value
        End Sub

        Public Function GetBodyElement() As IHTMLElement Implements IHandlerUtils.GetBodyElement
            Dim content As IHTMLElement = GetElementById("body-content")
            ' Pages that have a body-content element get it as their body. Other pages fall back
            ' to the document's real body.
            Return If(content, CType(_doc, DispHTMLDocument).body)
        End Function

        Public Function GetFileText(ByVal fileName As String) As String Implements IHandlerUtils.GetFileText
            ' Trailing NUL characters are cut off, so a file padded with zero bytes reads as its
            ' text alone.
            Return File.ReadAllText(GetHtmlPath() & fileName).TrimEnd(ControlChars.NullChar)
        End Function

        ''' <summary>The inner HTML of the file's body (the whole text when it has no body tag).</summary>
        Public Function GetHtmlBodyFromFile(ByVal fileName As String) As String Implements IHandlerUtils.GetHtmlBodyFromFile
            Dim text As String = GetFileText(fileName)
            ' Singleline lets the dot cross line breaks. The greedy group runs to the last closing
            ' body tag, so a body split over many lines comes back whole.
            Dim m As System.Text.RegularExpressions.Match = System.Text.RegularExpressions.Regex.Match(text, "<body[^>]*>(.*)</body>", System.Text.RegularExpressions.RegexOptions.IgnoreCase Or System.Text.RegularExpressions.RegexOptions.Singleline)
            Return If(m.Success, m.Groups(1).Value, text)
        End Function

        Public Sub ShowError(ByVal errorString As String) Implements IHandlerUtils.ShowError
            Dim el As IHTMLElement = GetElementById("ErrorDivId")
            If el Is Nothing Then Return
            ' Both visibility and display are set, so the box appears whichever of the two the
            ' page hides it by. HideError reverses both.
            el.style.visibility = ""
            el.style.display = "block"
            ' The text is set as innerHTML, so any markup in it is rendered.
            el.innerHTML = errorString
        End Sub

        Public Sub HideError() Implements IHandlerUtils.HideError
            Dim el As IHTMLElement = GetElementById("ErrorDivId")
            If el Is Nothing Then Return
            el.style.visibility = "hidden"
            el.style.display = "none"
        End Sub

        Public Function GetCheckedInputByName(ByVal name As String) As IHTMLElement Implements IHandlerUtils.GetCheckedInputByName
            For Each el As IHTMLElement In CType(_doc, DispHTMLDocument).getElementsByTagName("input")
                ' Inputs are checked in document order, and the name is compared ignoring case, so
                ' the first checked one wins, such as the chosen radio button of a group.
                If String.Equals(CStr(el.getAttribute("name")), name, StringComparison.OrdinalIgnoreCase) AndAlso el.checked Then Return el
            Next
            ' When no input of that name is checked, Nothing comes back.
            Return Nothing
        End Function

        Public Sub OpenLinkInExternalBrowser(ByVal link As String) Implements IHandlerUtils.OpenLinkInExternalBrowser
            ' The shell opens the link with its default handler, so an http link goes to the
            ' user's browser rather than the embedded page.
            Process.Start(link)
        End Sub

        Public Sub ExecuteJavascript(ByVal javascriptCall As String) Implements IHandlerUtils.ExecuteJavascript
            ' The string runs as JavaScript in the page's own window, so it can call the page's
            ' script functions.
            CType(_doc, DispHTMLDocument).parentWindow.execScript(javascriptCall, "javascript")
        End Sub

    End Class
End Namespace
