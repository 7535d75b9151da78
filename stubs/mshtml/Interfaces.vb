' Stands in for the mshtml interop interfaces (the MSHTML document object model) that the parts'
' page code names: documents, elements, collections, styles, windows, event objects and the
' element and document event interfaces. Written from the callers; implemented by the classes in
' Dom.vb over HtmlAgilityPack. Every element member sits on IHTMLElement, so the typed element
' interfaces below add none of their own and one element class serves them all.
Option Strict On
Imports System.Runtime.InteropServices

Namespace mshtml

    ''' <summary>Sub delegate: a handler written as Function ... As Boolean binds to it by relaxed
    ''' delegate conversion, and its result is dropped (there is no default action to cancel).</summary>
    Public Delegate Sub HTMLElementEvents_onclickEventHandler()

    Public Interface HTMLElementEvents_Event
        Event onclick As HTMLElementEvents_onclickEventHandler
    End Interface
    Public Interface HTMLAnchorEvents_Event
        Inherits HTMLElementEvents_Event
    End Interface
    Public Interface HTMLButtonElementEvents_Event
        Inherits HTMLElementEvents_Event
    End Interface
    Public Interface HTMLTextContainerEvents_Event
        Inherits HTMLElementEvents_Event
    End Interface

    Public Interface IHTMLStyle
        Property backgroundColor As Object
        Property backgroundImage As String
        Property backgroundPositionY As Object
        Property backgroundRepeat As String
        Property color As Object
        Property cursor As String
        Property display As String
        Property fontWeight As String
        Property height As Object
        Property left As Object
        Property marginTop As Object
        Property posLeft As Single
        Property posTop As Single
        Property textAlign As String
        Property textDecoration As String
        Property top As Object
        Property visibility As String
        Property width As Object
        Property zIndex As Object
    End Interface

    Public Interface IHTMLElementCollection
        Inherits IEnumerable
        ''' <summary>
        ''' In the real interop IHTMLElementCollection.length can also be set; this stub makes it
        ''' read-only.
        ''' </summary>
        ReadOnly Property length As Integer
        Default ReadOnly Property item(name As Object, Optional index As Object = Nothing) As Object
        Function tags(tagName As Object) As Object
    End Interface

    Public Interface IHTMLElement
        Property id As String
        Property className As String
        ReadOnly Property tagName As String
        Property innerHTML As String
        Property innerText As String
        ReadOnly Property style As IHTMLStyle
        ReadOnly Property runtimeStyle As IHTMLStyle
        ReadOnly Property parentElement As IHTMLElement
        ReadOnly Property all As Object
        ReadOnly Property children As Object
        Function getAttribute(strAttributeName As String, Optional lFlags As Integer = 0) As Object
        Sub setAttribute(strAttributeName As String, AttributeValue As Object, Optional lFlags As Integer = 1)
        Sub click()
        Sub insertAdjacentHTML(where As String, html As String)
        Function appendChild(newChild As Object) As Object
        Property ondeactivate As Object
        Property title As String
        Property type As String
        Property noWrap As Boolean
        Property width As Object
        ' layout (there is none here)
        Property scrollTop As Integer
        Property scrollLeft As Integer
        ReadOnly Property offsetHeight As Integer
        ReadOnly Property offsetWidth As Integer
        ' tables
        Function insertRow(Optional index As Integer = -1) As Object
        Function insertCell(Optional index As Integer = -1) As Object
        ' form controls
        Property value As String
        Property checked As Boolean
        Property disabled As Boolean
        ' frames
        Property src As String
        ReadOnly Property contentWindow As IHTMLWindow2
    End Interface

    Public Interface DispHTMLDivElement : Inherits IHTMLElement : End Interface
    Public Interface DispHTMLSpanElement : Inherits IHTMLElement : End Interface
    Public Interface DispHTMLAnchorElement : Inherits IHTMLElement : End Interface
    Public Interface DispHTMLInputElement : Inherits IHTMLElement : End Interface
    Public Interface DispHTMLIFrame : Inherits IHTMLElement : End Interface
    Public Interface IHTMLInputElement : Inherits IHTMLElement : End Interface
    Public Interface IHTMLTable : Inherits IHTMLElement : End Interface
    Public Interface IHTMLScriptElement : Inherits IHTMLElement : End Interface

    Public Interface HTMLDivElement : Inherits DispHTMLDivElement, HTMLTextContainerEvents_Event : End Interface
    Public Interface HTMLSpanElement : Inherits DispHTMLSpanElement, HTMLTextContainerEvents_Event : End Interface
    Public Interface HTMLAnchorElement : Inherits DispHTMLAnchorElement, HTMLAnchorEvents_Event : End Interface
    Public Interface HTMLInputElement : Inherits DispHTMLInputElement, IHTMLInputElement, HTMLElementEvents_Event : End Interface
    Public Interface HTMLButtonElement : Inherits IHTMLElement, HTMLButtonElementEvents_Event : End Interface
    Public Interface HTMLFormElement : Inherits IHTMLElement, HTMLElementEvents_Event : End Interface
    Public Interface HTMLGenericElement : Inherits IHTMLElement, HTMLElementEvents_Event : End Interface
    Public Interface HTMLBaseElement : Inherits IHTMLElement, HTMLElementEvents_Event : End Interface
    Public Interface HTMLBody : Inherits IHTMLElement, HTMLTextContainerEvents_Event : End Interface
    Public Interface HTMLImg : Inherits IHTMLElement, HTMLElementEvents_Event : End Interface
    Public Interface HTMLIFrame : Inherits DispHTMLIFrame, HTMLElementEvents_Event : End Interface
    Public Interface HTMLTable : Inherits IHTMLTable, HTMLElementEvents_Event : End Interface
    Public Interface HTMLTableRow : Inherits IHTMLElement, HTMLElementEvents_Event : End Interface
    Public Interface HTMLTableCell : Inherits IHTMLElement, HTMLTextContainerEvents_Event : End Interface

    Public Interface IHTMLEventObj
        ReadOnly Property srcElement As IHTMLElement
        ReadOnly Property type As String
        Property cancelBubble As Boolean
        Property returnValue As Object
    End Interface

    Public Interface IHTMLFramesCollection2
        ReadOnly Property length As Integer
        Function item(ByRef pvarIndex As Object) As Object
    End Interface

    Public Interface IHTMLWindow2
        ReadOnly Property [event] As IHTMLEventObj
        ReadOnly Property document As IHTMLDocument2
        ReadOnly Property frames As IHTMLFramesCollection2
        Function execScript(code As String, Optional language As String = "JScript") As Object
    End Interface

    Public Interface IHTMLDocument2
        ReadOnly Property all As IHTMLElementCollection
        ReadOnly Property body As IHTMLElement
        ReadOnly Property documentElement As IHTMLElement
        ReadOnly Property parentWindow As IHTMLWindow2
        ReadOnly Property frames As IHTMLFramesCollection2
        ''' <summary>
        ''' The real IHTMLDocument2 url can also be set; this stub makes it read-only.
        ''' </summary>
        ReadOnly Property url As String
        Property onclick As Object
        ''' <summary>
        ''' In the real interop getElementById, getElementsByTagName and documentElement are
        ''' declared on IHTMLDocument3, not IHTMLDocument2; this stub puts them on IHTMLDocument2.
        ''' </summary>
        Function getElementById(v As String) As IHTMLElement
        Function getElementsByTagName(v As String) As IHTMLElementCollection
        Function createElement(eTag As String) As IHTMLElement
    End Interface
    Public Interface DispHTMLDocument : Inherits IHTMLDocument2 : End Interface
    Public Interface HTMLDocument : Inherits DispHTMLDocument : End Interface

    ''' <summary>The document's event sink interface; a sink is attached through the document's
    ''' IConnectionPointContainer with this interface's GUID, as callers do.</summary>
    <Guid("3050F613-98B5-11CF-BB82-00AA00BDCE0B")>
    Public Interface HTMLDocumentEvents2
        Function onhelp(pEvtObj As IHTMLEventObj) As Boolean
        Function onclick(pEvtObj As IHTMLEventObj) As Boolean
        Function ondblclick(pEvtObj As IHTMLEventObj) As Boolean
        Sub onkeydown(pEvtObj As IHTMLEventObj)
        Sub onkeyup(pEvtObj As IHTMLEventObj)
        Function onkeypress(pEvtObj As IHTMLEventObj) As Boolean
        Sub onmousedown(pEvtObj As IHTMLEventObj)
        Sub onmousemove(pEvtObj As IHTMLEventObj)
        Sub onmouseup(pEvtObj As IHTMLEventObj)
        Sub onmouseout(pEvtObj As IHTMLEventObj)
        Sub onmouseover(pEvtObj As IHTMLEventObj)
        Sub onreadystatechange(pEvtObj As IHTMLEventObj)
        Function onbeforeupdate(pEvtObj As IHTMLEventObj) As Boolean
        Sub onafterupdate(pEvtObj As IHTMLEventObj)
        Function onrowexit(pEvtObj As IHTMLEventObj) As Boolean
        Sub onrowenter(pEvtObj As IHTMLEventObj)
        Function ondragstart(pEvtObj As IHTMLEventObj) As Boolean
        Function onselectstart(pEvtObj As IHTMLEventObj) As Boolean
        Function onerrorupdate(pEvtObj As IHTMLEventObj) As Boolean
        Function oncontextmenu(pEvtObj As IHTMLEventObj) As Boolean
        Function onstop(pEvtObj As IHTMLEventObj) As Boolean
        Sub onrowsdelete(pEvtObj As IHTMLEventObj)
        Sub onrowsinserted(pEvtObj As IHTMLEventObj)
        Sub oncellchange(pEvtObj As IHTMLEventObj)
        Sub onpropertychange(pEvtObj As IHTMLEventObj)
        Sub ondatasetchanged(pEvtObj As IHTMLEventObj)
        Sub ondataavailable(pEvtObj As IHTMLEventObj)
        Sub ondatasetcomplete(pEvtObj As IHTMLEventObj)
        Sub onbeforeeditfocus(pEvtObj As IHTMLEventObj)
        Sub onselectionchange(pEvtObj As IHTMLEventObj)
        Function oncontrolselect(pEvtObj As IHTMLEventObj) As Boolean
        Function onmousewheel(pEvtObj As IHTMLEventObj) As Boolean
        Sub onfocusin(pEvtObj As IHTMLEventObj)
        Sub onfocusout(pEvtObj As IHTMLEventObj)
        Sub onactivate(pEvtObj As IHTMLEventObj)
        Sub ondeactivate(pEvtObj As IHTMLEventObj)
        Function onbeforeactivate(pEvtObj As IHTMLEventObj) As Boolean
        Function onbeforedeactivate(pEvtObj As IHTMLEventObj) As Boolean
    End Interface

End Namespace
