' Stands in for the MSHTML document object model behind the mshtml interop interfaces: a document,
' its elements, collections, styles, window and event object, kept as an HtmlAgilityPack DOM.
' Nothing is rendered and no page script runs (see HTMLWindowClass.execScript). Clicking an element
' (click()) raises the element's onclick and its ancestors', then the document's onclick handler
' object and the sinks advised on the document's HTMLDocumentEvents2 connection point, with
' parentWindow.event holding the event while they run.
Option Strict On
Imports System.Reflection
Imports System.Runtime.InteropServices
Imports System.Runtime.InteropServices.ComTypes
Imports HtmlAgilityPack

Namespace mshtml

    Public Class HTMLDocumentClass
        Implements HTMLDocument, IConnectionPointContainer

        Private ReadOnly _doc As New HtmlAgilityPack.HtmlDocument()
        Private ReadOnly _url As String
        Private ReadOnly _wrappers As New Dictionary(Of HtmlNode, HTMLElementClass)
        Private ReadOnly _window As HTMLWindowClass
        Friend ReadOnly Sinks As New List(Of HTMLDocumentEvents2)
        ''' <summary>Called when a frame of this document (or of its frames) has loaded; the browser
        ''' control raises DocumentComplete for it.</summary>
        Friend FrameLoaded As Action(Of HTMLDocumentClass, String)

        Shared Sub New()
            ' HtmlAgilityPack treats FORM as an empty element by default; a browser keeps its content inside.
            HtmlNode.ElementsFlags.Remove("form")
        End Sub

        ''' <summary>A document holding the given markup; url is what relative frame sources resolve against.</summary>
        Public Sub New(html As String, Optional url As String = "about:blank")
            _url = url
            _doc.LoadHtml(If(html, ""))
            If _doc.DocumentNode.Descendants("body").FirstOrDefault() Is Nothing Then
                Dim root = _doc.DocumentNode.Descendants("html").FirstOrDefault()
                If root Is Nothing Then
                    _doc.LoadHtml("<html><head></head><body>" & html & "</body></html>")
                Else
                    root.AppendChild(_doc.CreateElement("body"))
                End If
            End If
            _window = New HTMLWindowClass(Me)
        End Sub

        ''' <summary>Loads the page at url: about:blank, a file path or file: URL, or an http(s) page.</summary>
        Public Shared Function Open(url As String) As HTMLDocumentClass
            Return New HTMLDocumentClass(ReadUrl(url), url)
        End Function

        Friend Shared Function ReadUrl(url As String) As String
            If String.IsNullOrEmpty(url) OrElse url.StartsWith("about:", StringComparison.OrdinalIgnoreCase) Then Return ""
            If url.StartsWith("http:", StringComparison.OrdinalIgnoreCase) OrElse url.StartsWith("https:", StringComparison.OrdinalIgnoreCase) Then
                Try
                    Using wc As New Net.WebClient()
                        Return wc.DownloadString(url)
                    End Using
                Catch ex As Net.WebException
                    ' An unreachable page loads as an empty one, as a browser shows its error page.
                    Return ""
                End Try
            End If
            Return IO.File.ReadAllText(LocalPath(url))
        End Function

        Friend Shared Function LocalPath(url As String) As String
            Dim p = url
            If p.StartsWith("file:", StringComparison.OrdinalIgnoreCase) Then p = New Uri(p).LocalPath
            If IO.Path.DirectorySeparatorChar = "/"c Then p = p.Replace("\"c, "/"c)
            Return p
        End Function

        ''' <summary>Resolves a frame source against this document's address.</summary>
        Friend Function Resolve(src As String) As String
            If String.IsNullOrEmpty(src) OrElse src.Contains("://") OrElse src.StartsWith("about:", StringComparison.OrdinalIgnoreCase) Then Return src
            If IO.Path.IsPathRooted(LocalPath(src)) OrElse (src.Length > 1 AndAlso src(1) = ":"c) Then Return src
            If _url.StartsWith("http", StringComparison.OrdinalIgnoreCase) Then Return New Uri(New Uri(_url), src).ToString()
            If _url.StartsWith("about:", StringComparison.OrdinalIgnoreCase) Then Return src
            Return IO.Path.Combine(IO.Path.GetDirectoryName(LocalPath(_url)), src)
        End Function

        ''' <summary>Loads every FRAME and IFRAME of the page, in document order.</summary>
        Friend Sub LoadFrames()
            For Each n In _doc.DocumentNode.Descendants().Where(Function(x) x.Name = "iframe" OrElse x.Name = "frame").ToList()
                Wrap(n).LoadFrame(n.GetAttributeValue("src", ""))
            Next
        End Sub

        Friend Function Wrap(n As HtmlNode) As HTMLElementClass
            If n Is Nothing OrElse n.NodeType <> HtmlNodeType.Element Then Return Nothing
            Dim w As HTMLElementClass = Nothing
            If Not _wrappers.TryGetValue(n, w) Then
                w = New HTMLElementClass(Me, n)
                _wrappers(n) = w
            End If
            Return w
        End Function

        Friend Function Collect(nodes As IEnumerable(Of HtmlNode)) As HTMLElementCollectionClass
            Return New HTMLElementCollectionClass(Me, nodes.Where(Function(x) x.NodeType = HtmlNodeType.Element).Select(Function(x) Wrap(x)).ToList())
        End Function

        Public ReadOnly Property url As String Implements IHTMLDocument2.url
            Get
                Return _url
            End Get
        End Property

        Public ReadOnly Property all As IHTMLElementCollection Implements IHTMLDocument2.all
            Get
                Return Collect(_doc.DocumentNode.Descendants())
            End Get
        End Property

        Public ReadOnly Property body As IHTMLElement Implements IHTMLDocument2.body
            Get
                Return Wrap(_doc.DocumentNode.Descendants("body").FirstOrDefault())
            End Get
        End Property

        Public ReadOnly Property documentElement As IHTMLElement Implements IHTMLDocument2.documentElement
            Get
                Return Wrap(_doc.DocumentNode.Descendants("html").FirstOrDefault())
            End Get
        End Property

        Public ReadOnly Property parentWindow As IHTMLWindow2 Implements IHTMLDocument2.parentWindow
            Get
                Return _window
            End Get
        End Property

        Public ReadOnly Property frames As IHTMLFramesCollection2 Implements IHTMLDocument2.frames
            Get
                Return _window.frames
            End Get
        End Property

        ''' <summary>Handler object for clicks that reach the document: a delegate, or an object whose
        ''' DispId(0) method is called.</summary>
        Public Property onclick As Object Implements IHTMLDocument2.onclick

        Public Function getElementById(v As String) As IHTMLElement Implements IHTMLDocument2.getElementById
            Return Wrap(_doc.DocumentNode.Descendants().FirstOrDefault(Function(x) x.NodeType = HtmlNodeType.Element AndAlso String.Equals(x.GetAttributeValue("id", CStr(Nothing)), v, StringComparison.OrdinalIgnoreCase)))
        End Function

        Public Function getElementsByTagName(v As String) As IHTMLElementCollection Implements IHTMLDocument2.getElementsByTagName
            Return Collect(_doc.DocumentNode.Descendants()).tagsOf(v)
        End Function

        Public Function createElement(eTag As String) As IHTMLElement Implements IHTMLDocument2.createElement
            Return Wrap(_doc.CreateElement(eTag.ToLowerInvariant()))
        End Function

        Friend Function CreateFragment(html As String) As List(Of HtmlNode)
            Dim frag As New HtmlAgilityPack.HtmlDocument()
            frag.LoadHtml(html)
            Return frag.DocumentNode.ChildNodes.ToList()
        End Function

        ''' <summary>Runs a click on el: the element's and its ancestors' onclick, then the document's.</summary>
        Friend Sub DispatchClick(el As HTMLElementClass)
            Dim evt As New HTMLEventObjClass("click", el)
            Dim previous = _window.CurrentEvent
            _window.CurrentEvent = evt
            Try
                Dim n = el.Node
                While n IsNot Nothing AndAlso Not evt.cancelBubble
                    Dim w As HTMLElementClass = Nothing
                    If _wrappers.TryGetValue(n, w) Then w.RaiseClick()
                    n = n.ParentNode
                End While
                If evt.cancelBubble Then Return
                CallHandler(onclick)
                For Each s In Sinks.ToArray()
                    If s IsNot Nothing Then s.onclick(evt)
                Next
            Finally
                _window.CurrentEvent = previous
            End Try
        End Sub

        ''' <summary>Calls an event-property handler as MSHTML does: its default (DispId 0) member.</summary>
        Friend Shared Sub CallHandler(h As Object)
            If h Is Nothing Then Return
            Dim d = TryCast(h, [Delegate])
            If d IsNot Nothing Then
                d.DynamicInvoke()
                Return
            End If
            Dim m = h.GetType().GetMethods(BindingFlags.Public Or BindingFlags.Instance).FirstOrDefault(
                Function(x) x.GetParameters().Length = 0 AndAlso x.GetCustomAttributes(GetType(DispIdAttribute), True).Cast(Of DispIdAttribute)().Any(Function(a) a.Value = 0))
            If m IsNot Nothing Then m.Invoke(h, Nothing)
        End Sub

        ''' <summary>
        ''' This stub hands back no enumerator. MSHTML enumerates the document's connection points.
        ''' Here a sink can be found only through FindConnectionPoint.
        ''' </summary>
        Public Sub EnumConnectionPoints(ByRef ppEnum As IEnumConnectionPoints) Implements IConnectionPointContainer.EnumConnectionPoints
            ppEnum = Nothing
        End Sub

        Public Sub FindConnectionPoint(ByRef riid As Guid, ByRef ppCP As IConnectionPoint) Implements IConnectionPointContainer.FindConnectionPoint
            ' Only HTMLDocumentEvents2 is offered in this stub. Any other IID, HTMLDocumentEvents
            ' among them, gets CONNECT_E_NOCONNECTION, whereas an MSHTML document also offers
            ' HTMLDocumentEvents.
            If riid <> GetType(HTMLDocumentEvents2).GUID Then Throw New COMException("No connection point for " & riid.ToString(), &H80040200)
            ppCP = New DocumentEventsConnectionPoint(Me)
        End Sub
    End Class

    ''' <summary>The document's HTMLDocumentEvents2 connection point: advised sinks get its events.</summary>
    Friend Class DocumentEventsConnectionPoint
        Implements IConnectionPoint
        Private ReadOnly _doc As HTMLDocumentClass
        Public Sub New(doc As HTMLDocumentClass)
            _doc = doc
        End Sub
        Public Sub GetConnectionInterface(ByRef pIID As Guid) Implements IConnectionPoint.GetConnectionInterface
            pIID = GetType(HTMLDocumentEvents2).GUID
        End Sub
        Public Sub GetConnectionPointContainer(ByRef ppCPC As IConnectionPointContainer) Implements IConnectionPoint.GetConnectionPointContainer
            ppCPC = _doc
        End Sub
        Public Sub Advise(pUnkSink As Object, ByRef pdwCookie As Integer) Implements IConnectionPoint.Advise
            ' The sink must implement HTMLDocumentEvents2 itself, or the cast throws
            ' InvalidCastException. MSHTML calls its sinks through IDispatch, so it takes any
            ' dispatch sink. The cookie is the sink's 1-based slot in Sinks, and a slot is never
            ' reused.
            _doc.Sinks.Add(DirectCast(pUnkSink, HTMLDocumentEvents2))
            pdwCookie = _doc.Sinks.Count
        End Sub
        Public Sub Unadvise(dwCookie As Integer) Implements IConnectionPoint.Unadvise
            ' A cookie outside the advised range is ignored without error in this stub. The
            ' IConnectionPoint contract answers it with CONNECT_E_NOCONNECTION.
            If dwCookie >= 1 AndAlso dwCookie <= _doc.Sinks.Count Then _doc.Sinks(dwCookie - 1) = Nothing
        End Sub
        Public Sub EnumConnections(ByRef ppEnum As IEnumConnections) Implements IConnectionPoint.EnumConnections
            ppEnum = Nothing
        End Sub
    End Class

    Public Class HTMLElementClass
        Implements HTMLDivElement, HTMLSpanElement, HTMLAnchorElement, HTMLInputElement, HTMLButtonElement,
            HTMLFormElement, HTMLGenericElement, HTMLBaseElement, HTMLBody, HTMLImg, HTMLIFrame, HTMLTable,
            HTMLTableRow, HTMLTableCell, IHTMLScriptElement

        Friend ReadOnly Doc As HTMLDocumentClass
        Friend ReadOnly Node As HtmlNode
        Private ReadOnly _runtimeStyle As New HTMLStyleClass(Nothing)
        Private _frameWindow As HTMLWindowClass

        Friend Sub New(doc As HTMLDocumentClass, node As HtmlNode)
            Me.Doc = doc
            Me.Node = node
        End Sub

        Public Event onclick As HTMLElementEvents_onclickEventHandler Implements HTMLElementEvents_Event.onclick

        Friend Sub RaiseClick()
            RaiseEvent onclick()
        End Sub

        ''' <summary>Clicks the element: a check box or radio button changes its checked state first.</summary>
        Public Sub click() Implements IHTMLElement.click
            If Node.Name = "input" Then
                Select Case InputType
                    Case "checkbox" : checked = Not checked
                    ' Only this radio button is set. The other buttons of its name group stay
                    ' checked in this stub, unlike MSHTML, which clears them.
                    Case "radio" : checked = True
                End Select
            End If
            ' The click is dispatched even for a disabled control, whereas MSHTML fires no onclick
            ' on a disabled form control. No default action follows the handlers either: an anchor
            ' is not followed and a submit button submits no form.
            Doc.DispatchClick(Me)
        End Sub

        Private ReadOnly Property InputType As String
            Get
                Return Node.GetAttributeValue("type", "text").ToLowerInvariant()
            End Get
        End Property

        Private Function Attr(name As String) As String
            Dim a = Node.Attributes(name)
            Return If(a Is Nothing, Nothing, HtmlEntity.DeEntitize(a.Value))
        End Function

        Private Sub SetAttr(name As String, value As String)
            If value Is Nothing Then
                Node.Attributes.Remove(name)
            Else
                Node.SetAttributeValue(name, Net.WebUtility.HtmlEncode(value))
            End If
        End Sub

        Public Property id As String Implements IHTMLElement.id
            Get
                Return If(Attr("id"), "")
            End Get
            Set(value As String)
                SetAttr("id", value)
            End Set
        End Property

        Public Property className As String Implements IHTMLElement.className
            Get
                Return If(Attr("class"), "")
            End Get
            Set(value As String)
                SetAttr("class", value)
            End Set
        End Property

        Public ReadOnly Property tagName As String Implements IHTMLElement.tagName
            Get
                Return Node.Name.ToUpperInvariant()
            End Get
        End Property

        Public Property innerHTML As String Implements IHTMLElement.innerHTML
            Get
                Return Node.InnerHtml
            End Get
            Set(value As String)
                Node.InnerHtml = If(value, "")
            End Set
        End Property

        Public Property innerText As String Implements IHTMLElement.innerText
            Get
                Return HtmlEntity.DeEntitize(Node.InnerText)
            End Get
            Set(value As String)
                Node.RemoveAllChildren()
                Node.AppendChild(Node.OwnerDocument.CreateTextNode(Net.WebUtility.HtmlEncode(If(value, ""))))
            End Set
        End Property

        Public ReadOnly Property style As IHTMLStyle Implements IHTMLElement.style
            Get
                Return New HTMLStyleClass(Node)
            End Get
        End Property

        ''' <summary>Run-time overrides: kept on the element, not written into its style attribute.</summary>
        Public ReadOnly Property runtimeStyle As IHTMLStyle Implements IHTMLElement.runtimeStyle
            Get
                Return _runtimeStyle
            End Get
        End Property

        Public ReadOnly Property parentElement As IHTMLElement Implements IHTMLElement.parentElement
            Get
                Return Doc.Wrap(Node.ParentNode)
            End Get
        End Property

        Public ReadOnly Property all As Object Implements IHTMLElement.all
            Get
                Return Doc.Collect(Node.Descendants())
            End Get
        End Property

        Public ReadOnly Property children As Object Implements IHTMLElement.children
            Get
                Return Doc.Collect(Node.ChildNodes)
            End Get
        End Property

        ''' <summary>The attribute's text, or DBNull when the element has no such attribute.</summary>
        Public Function getAttribute(strAttributeName As String, Optional lFlags As Integer = 0) As Object Implements IHTMLElement.getAttribute
            ' lFlags is ignored in this stub, and setAttribute ignores it too. MSHTML treats a
            ' flag of 1 as a request for a case-sensitive match of the attribute name.
            Dim v = Attr(strAttributeName)
            Return If(v Is Nothing, CObj(DBNull.Value), v)
        End Function

        Public Sub setAttribute(strAttributeName As String, AttributeValue As Object, Optional lFlags As Integer = 1) Implements IHTMLElement.setAttribute
            ' An enum value reaches the page as its number, as through COM.
            If AttributeValue IsNot Nothing AndAlso AttributeValue.GetType().IsEnum Then AttributeValue = Convert.ChangeType(AttributeValue, [Enum].GetUnderlyingType(AttributeValue.GetType()), Globalization.CultureInfo.InvariantCulture)
            SetAttr(strAttributeName, If(AttributeValue Is Nothing, "", Convert.ToString(AttributeValue, Globalization.CultureInfo.InvariantCulture)))
        End Sub

        Public Sub insertAdjacentHTML(where As String, html As String) Implements IHTMLElement.insertAdjacentHTML
            Dim nodes = Doc.CreateFragment(html)
            Select Case where.ToLowerInvariant()
                Case "beforebegin"
                    For Each n In nodes : Node.ParentNode.InsertBefore(n, Node) : Next
                Case "afterbegin"
                    Dim first = Node.FirstChild
                    For Each n In nodes
                        If first Is Nothing Then Node.AppendChild(n) Else Node.InsertBefore(n, first)
                    Next
                Case "beforeend"
                    For Each n In nodes : Node.AppendChild(n) : Next
                Case "afterend"
                    Dim nextNode = Node.NextSibling
                    For Each n In nodes
                        If nextNode Is Nothing Then Node.ParentNode.AppendChild(n) Else Node.ParentNode.InsertBefore(n, nextNode)
                    Next
                Case Else
                    Throw New ArgumentException("Invalid position: " & where, NameOf(where))
            End Select
        End Sub

        ''' <summary>Appends an element (one made by createElement, or moved from elsewhere in the page).</summary>
        Public Function appendChild(newChild As Object) As Object Implements IHTMLElement.appendChild
            Dim child = DirectCast(newChild, HTMLElementClass)
            If child.Node.ParentNode IsNot Nothing Then child.Node.Remove()
            Node.AppendChild(child.Node)
            Return child
        End Function

        Public Property title As String Implements IHTMLElement.title
            Get
                Return If(Attr("title"), "")
            End Get
            Set(value As String)
                SetAttr("title", value)
            End Set
        End Property

        Public Property type As String Implements IHTMLElement.type
            Get
                Return If(Attr("type"), "")
            End Get
            Set(value As String)
                SetAttr("type", value)
            End Set
        End Property

        Public Property noWrap As Boolean Implements IHTMLElement.noWrap
            Get
                Return Node.Attributes("nowrap") IsNot Nothing
            End Get
            Set(value As Boolean)
                SetAttr("nowrap", If(value, "nowrap", Nothing))
            End Set
        End Property

        Public Property width As Object Implements IHTMLElement.width
            Get
                Return If(Attr("width"), "")
            End Get
            Set(value As Object)
                SetAttr("width", If(value Is Nothing, Nothing, Convert.ToString(value, Globalization.CultureInfo.InvariantCulture)))
            End Set
        End Property

        ''' <summary>Nothing is laid out or scrolled: these read 0, and a scroll position set is ignored.</summary>
        Public Property scrollTop As Integer Implements IHTMLElement.scrollTop
            Get
                Return 0
            End Get
            Set(value As Integer)
            End Set
        End Property
        Public Property scrollLeft As Integer Implements IHTMLElement.scrollLeft
            Get
                Return 0
            End Get
            Set(value As Integer)
            End Set
        End Property
        Public ReadOnly Property offsetHeight As Integer Implements IHTMLElement.offsetHeight
            Get
                Return 0
            End Get
        End Property
        Public ReadOnly Property offsetWidth As Integer Implements IHTMLElement.offsetWidth
            Get
                Return 0
            End Get
        End Property

        ''' <summary>A table's new row at index (-1: at the end), in its body when it has one.</summary>
        Public Function insertRow(Optional index As Integer = -1) As Object Implements IHTMLElement.insertRow
            Dim rows = Node.Descendants("tr").Where(Function(r) r.Ancestors("table").FirstOrDefault() Is Node).ToList()
            Dim row = Node.OwnerDocument.CreateElement("tr")
            If index >= 0 AndAlso index < rows.Count Then
                rows(index).ParentNode.InsertBefore(row, rows(index))
            Else
                Dim body = If(Node.Elements("tbody").LastOrDefault(), Node)
                body.AppendChild(row)
            End If
            Return Doc.Wrap(row)
        End Function

        ''' <summary>A row's new cell at index (-1: at the end).</summary>
        Public Function insertCell(Optional index As Integer = -1) As Object Implements IHTMLElement.insertCell
            Dim cells = Node.Elements("td").Concat(Node.Elements("th")).ToList()
            Dim cell = Node.OwnerDocument.CreateElement("td")
            If index >= 0 AndAlso index < cells.Count Then Node.InsertBefore(cell, cells(index)) Else Node.AppendChild(cell)
            Return Doc.Wrap(cell)
        End Function

        ''' <summary>Held only: there is no focus here, so it is never called.</summary>
        Public Property ondeactivate As Object Implements IHTMLElement.ondeactivate

        ''' <summary>An input's value attribute ("on" for a check box without one), a text area's
        ''' text, a list's selected option.</summary>
        Public Property value As String Implements IHTMLElement.value
            Get
                Select Case Node.Name
                    Case "textarea"
                        Return innerText
                    Case "select"
                        Dim opts = Node.Descendants("option").ToList()
                        Dim sel = If(opts.FirstOrDefault(Function(o) o.Attributes("selected") IsNot Nothing), opts.FirstOrDefault())
                        Return If(sel Is Nothing, "", Doc.Wrap(sel).OptionValue)
                End Select
                Dim v = Attr("value")
                If v Is Nothing AndAlso (InputType = "checkbox" OrElse InputType = "radio") Then Return "on"
                Return If(v, "")
            End Get
            Set(value As String)
                If Node.Name = "textarea" Then innerText = value Else SetAttr("value", If(value, ""))
            End Set
        End Property

        Friend ReadOnly Property OptionValue As String
            Get
                Return If(Attr("value"), innerText)
            End Get
        End Property

        Public Property checked As Boolean Implements IHTMLElement.checked
            Get
                Return Node.Attributes("checked") IsNot Nothing
            End Get
            Set(value As Boolean)
                SetAttr("checked", If(value, "checked", Nothing))
            End Set
        End Property

        Public Property disabled As Boolean Implements IHTMLElement.disabled
            Get
                Return Node.Attributes("disabled") IsNot Nothing
            End Get
            Set(value As Boolean)
                SetAttr("disabled", If(value, "disabled", Nothing))
            End Set
        End Property

        ''' <summary>Setting a frame's source loads the frame.</summary>
        Public Property src As String Implements IHTMLElement.src
            Get
                Return If(Attr("src"), "")
            End Get
            Set(value As String)
                SetAttr("src", value)
                If IsFrame Then LoadFrame(value)
            End Set
        End Property

        Private ReadOnly Property IsFrame As Boolean
            Get
                Return Node.Name = "iframe" OrElse Node.Name = "frame"
            End Get
        End Property

        Public ReadOnly Property contentWindow As IHTMLWindow2 Implements IHTMLElement.contentWindow
            Get
                If _frameWindow Is Nothing AndAlso IsFrame Then LoadFrame(src)
                Return _frameWindow
            End Get
        End Property

        Friend ReadOnly Property FrameWindow As HTMLWindowClass
            Get
                Return DirectCast(contentWindow, HTMLWindowClass)
            End Get
        End Property

        Friend Sub LoadFrame(source As String)
            Dim url = If(String.IsNullOrEmpty(source), "about:blank", Doc.Resolve(source))
            Dim child = HTMLDocumentClass.Open(url)
            child.FrameLoaded = Doc.FrameLoaded
            _frameWindow = DirectCast(child.parentWindow, HTMLWindowClass)
            child.LoadFrames()
            If Doc.FrameLoaded IsNot Nothing Then Doc.FrameLoaded.Invoke(child, url)
        End Sub
    End Class

    Public Class HTMLElementCollectionClass
        Implements IHTMLElementCollection

        Private ReadOnly _doc As HTMLDocumentClass
        Private ReadOnly _items As List(Of HTMLElementClass)

        Friend Sub New(doc As HTMLDocumentClass, items As List(Of HTMLElementClass))
            _doc = doc
            _items = items
        End Sub

        Public ReadOnly Property length As Integer Implements IHTMLElementCollection.length
            Get
                Return _items.Count
            End Get
        End Property

        ''' <summary>By position, or by id or name: one element, a collection when several share
        ''' it (index then picks one), Nothing when none does.</summary>
        Default Public ReadOnly Property item(name As Object, Optional index As Object = Nothing) As Object Implements IHTMLElementCollection.item
            Get
                If TypeOf name Is Integer OrElse TypeOf name Is Short OrElse TypeOf name Is Long Then
                    Dim i = Convert.ToInt32(name)
                    Return If(i >= 0 AndAlso i < _items.Count, _items(i), Nothing)
                End If
                Dim key = Convert.ToString(name)
                Dim found = _items.Where(Function(e) String.Equals(e.id, key, StringComparison.OrdinalIgnoreCase) OrElse
                                                     String.Equals(e.Node.GetAttributeValue("name", CStr(Nothing)), key, StringComparison.OrdinalIgnoreCase)).ToList()
                If index IsNot Nothing AndAlso Not TypeOf index Is Reflection.Missing AndAlso IsNumeric(index) Then
                    Dim i = Convert.ToInt32(index)
                    Return If(i >= 0 AndAlso i < found.Count, found(i), Nothing)
                End If
                If found.Count = 0 Then Return Nothing
                If found.Count = 1 Then Return found(0)
                Return New HTMLElementCollectionClass(_doc, found)
            End Get
        End Property

        Public Function tags(tagName As Object) As Object Implements IHTMLElementCollection.tags
            Return tagsOf(Convert.ToString(tagName))
        End Function

        Friend Function tagsOf(tagName As String) As HTMLElementCollectionClass
            If tagName = "*" Then Return Me
            Return New HTMLElementCollectionClass(_doc, _items.Where(Function(e) String.Equals(e.Node.Name, tagName, StringComparison.OrdinalIgnoreCase)).ToList())
        End Function

        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return _items.GetEnumerator()
        End Function
    End Class

    ''' <summary>An element's inline style, read from and written to its style attribute (or, for
    ''' runtimeStyle, held on its own).</summary>
    Public Class HTMLStyleClass
        Implements IHTMLStyle

        Private ReadOnly _node As HtmlNode
        Private ReadOnly _own As New List(Of KeyValuePair(Of String, String))

        Friend Sub New(node As HtmlNode)
            _node = node
        End Sub

        Private Function Read() As List(Of KeyValuePair(Of String, String))
            If _node Is Nothing Then Return _own
            Dim list As New List(Of KeyValuePair(Of String, String))
            For Each part In HtmlEntity.DeEntitize(_node.GetAttributeValue("style", "")).Split(";"c)
                Dim colon = part.IndexOf(":"c)
                If colon > 0 Then list.Add(New KeyValuePair(Of String, String)(part.Substring(0, colon).Trim().ToLowerInvariant(), part.Substring(colon + 1).Trim()))
            Next
            Return list
        End Function

        Friend Function GetValue(cssName As String) As String
            Return Read().Where(Function(p) p.Key = cssName).Select(Function(p) p.Value).LastOrDefault()
        End Function

        Friend Sub SetValue(cssName As String, value As Object)
            Dim list = Read()
            Dim text = If(value Is Nothing, "", Convert.ToString(value, Globalization.CultureInfo.InvariantCulture))
            Dim at = list.FindIndex(Function(p) p.Key = cssName)
            list.RemoveAll(Function(p) p.Key = cssName)
            If text <> "" Then list.Insert(If(at < 0, list.Count, at), New KeyValuePair(Of String, String)(cssName, text))
            If _node IsNot Nothing Then
                Dim css = String.Join("; ", list.Select(Function(p) p.Key & ": " & p.Value))
                If css = "" Then _node.Attributes.Remove("style") Else _node.SetAttributeValue("style", Net.WebUtility.HtmlEncode(css))
            End If
        End Sub

        Private Function Pos(cssName As String) As Single
            Dim v = If(GetValue(cssName), "")
            Return CSng(Val(v))
        End Function

        Public Property backgroundColor As Object Implements IHTMLStyle.backgroundColor
            Get
                Return If(GetValue("background-color"), "")
            End Get
            Set(v As Object)
                SetValue("background-color", v)
            End Set
        End Property
        Public Property backgroundPositionY As Object Implements IHTMLStyle.backgroundPositionY
            Get
                Return If(GetValue("background-position-y"), "")
            End Get
            Set(v As Object)
                SetValue("background-position-y", v)
            End Set
        End Property
        Public Property backgroundRepeat As String Implements IHTMLStyle.backgroundRepeat
            Get
                Return If(GetValue("background-repeat"), "")
            End Get
            Set(v As String)
                SetValue("background-repeat", v)
            End Set
        End Property
        Public Property backgroundImage As String Implements IHTMLStyle.backgroundImage
            Get
                Return If(GetValue("background-image"), "")
            End Get
            Set(v As String)
                SetValue("background-image", v)
            End Set
        End Property
        Public Property color As Object Implements IHTMLStyle.color
            Get
                Return If(GetValue("color"), "")
            End Get
            Set(v As Object)
                SetValue("color", v)
            End Set
        End Property
        Public Property cursor As String Implements IHTMLStyle.cursor
            Get
                Return If(GetValue("cursor"), "")
            End Get
            Set(v As String)
                SetValue("cursor", v)
            End Set
        End Property
        Public Property display As String Implements IHTMLStyle.display
            Get
                Return If(GetValue("display"), "")
            End Get
            Set(v As String)
                SetValue("display", v)
            End Set
        End Property
        Public Property fontWeight As String Implements IHTMLStyle.fontWeight
            Get
                Return If(GetValue("font-weight"), "")
            End Get
            Set(v As String)
                SetValue("font-weight", v)
            End Set
        End Property
        Public Property height As Object Implements IHTMLStyle.height
            Get
                Return If(GetValue("height"), "")
            End Get
            Set(v As Object)
                SetValue("height", v)
            End Set
        End Property
        Public Property left As Object Implements IHTMLStyle.left
            Get
                Return If(GetValue("left"), "")
            End Get
            Set(v As Object)
                SetValue("left", v)
            End Set
        End Property
        Public Property marginTop As Object Implements IHTMLStyle.marginTop
            Get
                Return If(GetValue("margin-top"), "")
            End Get
            Set(v As Object)
                SetValue("margin-top", v)
            End Set
        End Property
        ''' <summary>left as a number of pixels.</summary>
        Public Property posLeft As Single Implements IHTMLStyle.posLeft
            Get
                Return Pos("left")
            End Get
            Set(v As Single)
                SetValue("left", v.ToString(Globalization.CultureInfo.InvariantCulture) & "px")
            End Set
        End Property
        ''' <summary>top as a number of pixels.</summary>
        Public Property posTop As Single Implements IHTMLStyle.posTop
            Get
                Return Pos("top")
            End Get
            Set(v As Single)
                SetValue("top", v.ToString(Globalization.CultureInfo.InvariantCulture) & "px")
            End Set
        End Property
        Public Property textAlign As String Implements IHTMLStyle.textAlign
            Get
                Return If(GetValue("text-align"), "")
            End Get
            Set(v As String)
                SetValue("text-align", v)
            End Set
        End Property
        Public Property textDecoration As String Implements IHTMLStyle.textDecoration
            Get
                Return If(GetValue("text-decoration"), "")
            End Get
            Set(v As String)
                SetValue("text-decoration", v)
            End Set
        End Property
        Public Property top As Object Implements IHTMLStyle.top
            Get
                Return If(GetValue("top"), "")
            End Get
            Set(v As Object)
                SetValue("top", v)
            End Set
        End Property
        Public Property visibility As String Implements IHTMLStyle.visibility
            Get
                Return If(GetValue("visibility"), "")
            End Get
            Set(v As String)
                SetValue("visibility", v)
            End Set
        End Property
        Public Property width As Object Implements IHTMLStyle.width
            Get
                Return If(GetValue("width"), "")
            End Get
            Set(v As Object)
                SetValue("width", v)
            End Set
        End Property
        Public Property zIndex As Object Implements IHTMLStyle.zIndex
            Get
                Return If(GetValue("z-index"), "")
            End Get
            Set(v As Object)
                SetValue("z-index", v)
            End Set
        End Property
    End Class

    Public Class HTMLEventObjClass
        Implements IHTMLEventObj
        Private ReadOnly _type As String
        Private ReadOnly _src As IHTMLElement
        Friend Sub New(type As String, src As IHTMLElement)
            _type = type
            _src = src
        End Sub
        Public ReadOnly Property srcElement As IHTMLElement Implements IHTMLEventObj.srcElement
            Get
                Return _src
            End Get
        End Property
        Public ReadOnly Property type As String Implements IHTMLEventObj.type
            Get
                Return _type
            End Get
        End Property
        Public Property cancelBubble As Boolean Implements IHTMLEventObj.cancelBubble
        Public Property returnValue As Object Implements IHTMLEventObj.returnValue
    End Class

    Public Class HTMLWindowClass
        Implements IHTMLWindow2

        Private ReadOnly _doc As HTMLDocumentClass
        Friend CurrentEvent As IHTMLEventObj

        Friend Sub New(doc As HTMLDocumentClass)
            _doc = doc
        End Sub

        ''' <summary>The event being dispatched, or Nothing outside an event.</summary>
        Public ReadOnly Property [event] As IHTMLEventObj Implements IHTMLWindow2.event
            Get
                Return CurrentEvent
            End Get
        End Property

        Public ReadOnly Property document As IHTMLDocument2 Implements IHTMLWindow2.document
            Get
                Return _doc
            End Get
        End Property

        Public ReadOnly Property frames As IHTMLFramesCollection2 Implements IHTMLWindow2.frames
            Get
                Return New FramesCollectionClass(_doc)
            End Get
        End Property

        ''' <summary>There is no script engine: page functions and plug-ins (jQuery's modal, the pages'
        ''' own functions) run nothing. Statements on $('#id') that change the document are carried
        ''' out, because a job reads their result: append(html), val(), val(x), serialize(), length.</summary>
        Public Function execScript(code As String, Optional language As String = "JScript") As Object Implements IHTMLWindow2.execScript
            ScriptRunner.Run(_doc, code)
            Return Nothing
        End Function
    End Class

    Public Class FramesCollectionClass
        Implements IHTMLFramesCollection2
        Private ReadOnly _frames As List(Of HTMLElementClass)
        Friend Sub New(doc As HTMLDocumentClass)
            _frames = doc.all.Cast(Of HTMLElementClass)().Where(Function(e) e.Node.Name = "iframe" OrElse e.Node.Name = "frame").ToList()
        End Sub
        Public ReadOnly Property length As Integer Implements IHTMLFramesCollection2.length
            Get
                Return _frames.Count
            End Get
        End Property
        ''' <summary>The frame's window, by position or by name or id.</summary>
        Public Function item(ByRef pvarIndex As Object) As Object Implements IHTMLFramesCollection2.item
            Dim key = pvarIndex
            Dim f As HTMLElementClass
            If TypeOf key Is String Then
                f = _frames.FirstOrDefault(Function(e) String.Equals(e.id, CStr(key), StringComparison.OrdinalIgnoreCase) OrElse String.Equals(e.Node.GetAttributeValue("name", CStr(Nothing)), CStr(key), StringComparison.OrdinalIgnoreCase))
            Else
                Dim i = Convert.ToInt32(key)
                f = If(i >= 0 AndAlso i < _frames.Count, _frames(i), Nothing)
            End If
            Return If(f Is Nothing, Nothing, f.FrameWindow)
        End Function
    End Class

End Namespace
