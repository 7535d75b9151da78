' Base class for page event handlers: it holds a session context and an HTML document, fills the
' page body from an HTML file named after the page, and highlights a navigation bar entry through
' JavaScript. Subclasses supply the page name, the event wiring and teardown, and may supply a nav
' bar id.
Namespace Handler
    <CLSCompliant(False)> _
    Public MustInherit Class BaseEventHandler
        Implements IEventHandler

        Protected _sc As Eltelix.PIA.RE7.BBInterfaces.IBBSessionContext = Nothing
        Protected _doc As mshtml.HTMLDocument = Nothing

        Protected Const _HTML_EXTENSION As String = ".html"

        Public MustOverride Function GetPageName() As String Implements IEventHandler.GetPageName
        Public MustOverride Sub InitializeEvents() Implements IEventHandler.InitializeEvents
        Public MustOverride Sub CloseEvents() Implements IEventHandler.CloseEvents

        Public Sub SetSessionContext(ByVal sc As Eltelix.PIA.RE7.BBInterfaces.IBBSessionContext) Implements IEventHandler.SetSessionContext

            If _sc IsNot sc Then
                _sc = sc
            End If
        End Sub

        ''' <summary>
        ''' The document is only read when handlerUtils is first built, so it must be set before
        ''' that first access. A later call does not reach an already created utility object.
        ''' </summary>
        Public Sub SetPageDoc(ByRef doc As mshtml.HTMLDocument) Implements IEventHandler.SetPageDoc
            _doc = doc
        End Sub
        Public Overridable Sub InitializeHtml() Implements IEventHandler.InitializeHtml
            Dim body As mshtml.IHTMLElement = handlerUtils.GetBodyElement()
            ' The file name is the page name plus ".html", so a page named "Search" loads
            ' "Search.html".
            body.innerHTML = handlerUtils.GetHtmlBodyFromFile(GetPageName() & _HTML_EXTENSION)
        End Sub
        Public Overridable Sub CloseHandler() Implements IEventHandler.CloseHandler
            CloseEvents()
        End Sub

        Public Overridable Sub UpdateNavBar() Implements IEventHandler.UpdateNavBar

            ' The default navBarId is Nothing, so subclasses that do not override it skip the
            ' highlight call.
            If Not IsNothing(Me.navBarId) Then
                handlerUtils.ExecuteJavascript("changeNavBarHighlight('" & Me.navBarId & "');")
            End If
        End Sub

        Private _handlerUtils As IHandlerUtils
        Public Property handlerUtils() As IHandlerUtils
            Get
                ' Built lazily around the current _doc. A value assigned through the setter takes
                ' its place, which lets another IHandlerUtils be supplied.
                If _handlerUtils Is Nothing Then
                    _handlerUtils = New HandlerUtils(_doc)
                End If
                Return _handlerUtils
            End Get
            Set(ByVal value As IHandlerUtils)
                _handlerUtils = value
            End Set
        End Property

        Public Overridable ReadOnly Property navBarId() As String
            Get
                Return Nothing
            End Get
        End Property

    End Class
End Namespace
