' The shell's window: the plug-in's page in the browser stand-in (stubs/mshtml, which draws nothing), shown here
' as the page's visible text, and a list of what on the page can be clicked (elements with a "cmd" attribute,
' buttons, check boxes, links); double-click or Enter clicks one, as a user clicks the page.
Imports System.Drawing
Imports System.Reflection
Imports Eltelix.PIA.FE7.BBShell

Public Class ShellForm
    Inherits Form

    Private ReadOnly _host As HostedApp
    Private ReadOnly _pageView As New TextBox With {.Multiline = True, .ReadOnly = True, .ScrollBars = ScrollBars.Vertical, .Dock = DockStyle.Fill, .BackColor = Color.White, .Font = New Font(FontFamily.GenericSansSerif, 10)}
    Private ReadOnly _clickable As New ListBox With {.Dock = DockStyle.Right, .Width = 300}
    Private _elements As New List(Of mshtml.IHTMLElement)
    Private _shownHtml As String

    Public ReadOnly Property Browser As New AxSHDocVw.AxWebBrowser With {.Visible = False}
    Public ReadOnly Property Plugin As IBBHostedPlugin

    Public Sub New(host As HostedApp, pluginPath As String)
        _host = host
        Text = "FE7"
        Size = New Size(1000, 700)
        Controls.Add(_pageView)
        Controls.Add(_clickable)
        Controls.Add(Browser)
        AddHandler _clickable.DoubleClick, Sub() ClickSelected()
        AddHandler _clickable.KeyDown, Sub(s, e) If e.KeyCode = Keys.Enter Then ClickSelected()
        AddHandler Browser.DocumentComplete, Sub(s, e) If e.pDisp Is Browser Then Plugin.OnLoad(Browser.Document)
        ' The page changes on its own too (a download finishing): show it again when it has.
        Dim redraw As New Timer With {.Interval = 1000, .Enabled = True}
        AddHandler redraw.Tick, Sub() If Document IsNot Nothing AndAlso Document.body.innerHTML <> _shownHtml Then RefreshPage()

        Plugin = LoadPlugin(pluginPath)
        Plugin.OnInit(host)
        ShowHeader()
    End Sub

    ''' <summary>Creates 031's COM class (ProgID EEWebServices.PluginMain) from its file, as the registered class would be.</summary>
    Public Shared Function LoadPlugin(pluginPath As String) As IBBHostedPlugin
        Dim asm = Assembly.LoadFrom(pluginPath)
        Return DirectCast(Activator.CreateInstance(asm.GetType("EEWebServicesPluginHost.PluginHost", True)), IBBHostedPlugin)
    End Function

    ''' <summary>The header the plug-in gives the host: caption ("Web Services Update!" with an update) and icon.</summary>
    Private Sub ShowHeader()
        Dim header = TryCast(Plugin, IBBHeaderInfo)
        If header Is Nothing Then Return
        Text = "FE7 - " & header.Caption
        Dim image = header.Image
        If Not String.IsNullOrEmpty(image) Then
            image = image.Replace("\"c, IO.Path.DirectorySeparatorChar)
            If IO.File.Exists(image) Then Icon = New Icon(image)
        End If
    End Sub

    Protected Overrides Sub OnShown(e As EventArgs)
        MyBase.OnShown(e)
        ShowPlugin()
    End Sub

    ''' <summary>Navigates to the plug-in's document; DocumentComplete hands the document to OnLoad.</summary>
    Public Sub ShowPlugin()
        Browser.Navigate2(Plugin.URL)
        RefreshPage()
    End Sub

    Public ReadOnly Property Document As mshtml.HTMLDocument
        Get
            Return DirectCast(Browser.Document, mshtml.HTMLDocument)
        End Get
    End Property

    ''' <summary>Clicks the element as the user would and shows the page as it is afterwards.</summary>
    Public Sub ClickElement(element As mshtml.IHTMLElement)
        element.click()
        RefreshPage()
    End Sub

    Private Sub ClickSelected()
        If _clickable.SelectedIndex >= 0 Then ClickElement(_elements(_clickable.SelectedIndex))
    End Sub

    ''' <summary>Shows the page's visible text and its clickable elements.</summary>
    Public Sub RefreshPage()
        If Document Is Nothing Then Return
        _shownHtml = Document.body.innerHTML
        _pageView.Text = PageText(_shownHtml)
        _elements = New List(Of mshtml.IHTMLElement)
        _clickable.Items.Clear()
        For Each element As mshtml.IHTMLElement In DirectCast(Document.body.all, IEnumerable)
            If IsClickable(element) AndAlso IsShown(element) Then
                _elements.Add(element)
                _clickable.Items.Add(String.Format("{0}  [{1}]", element.innerText.Trim(), If(Attribute(element, "cmd"), element.id)))
            End If
        Next
    End Sub

    Private Shared Function Attribute(element As mshtml.IHTMLElement, name As String) As String
        Dim v = element.getAttribute(name)
        Return If(TypeOf v Is String AndAlso CStr(v) <> "", CStr(v), Nothing)
    End Function

    Private Shared Function IsClickable(element As mshtml.IHTMLElement) As Boolean
        Dim tag = element.tagName.ToLowerInvariant()
        Return Attribute(element, "cmd") IsNot Nothing OrElse tag = "button" OrElse (tag = "input" AndAlso Attribute(element, "type") = "checkbox")
    End Function

    Private Shared Function IsShown(element As mshtml.IHTMLElement) As Boolean
        While element IsNot Nothing
            If String.Equals(CStr(element.style.display), "none", StringComparison.OrdinalIgnoreCase) Then Return False
            element = element.parentElement
        End While
        Return True
    End Function

    ''' <summary>The text a browser shows for the markup: hidden elements left out, blocks on lines of their own.</summary>
    Public Shared Function PageText(html As String) As String
        Dim doc As New HtmlAgilityPack.HtmlDocument()
        doc.LoadHtml(html)
        Dim sb As New Global.System.Text.StringBuilder()
        AppendText(doc.DocumentNode, sb)
        Dim lines = sb.ToString().Split({vbLf}, StringSplitOptions.None).Select(Function(l) Global.System.Text.RegularExpressions.Regex.Replace(l, "\s+", " ").Trim())
        Return String.Join(vbCrLf, lines.Where(Function(l) l <> ""))
    End Function

    Private Shared ReadOnly Blocks As New HashSet(Of String)({"div", "p", "br", "tr", "table", "h1", "h2", "h3", "h4", "li", "ul", "form", "pre"})

    Private Shared Sub AppendText(node As HtmlAgilityPack.HtmlNode, sb As Global.System.Text.StringBuilder)
        Select Case node.NodeType
            Case HtmlAgilityPack.HtmlNodeType.Text
                sb.Append(Global.System.Text.RegularExpressions.Regex.Replace(HtmlAgilityPack.HtmlEntity.DeEntitize(node.InnerText), "\s+", " "))
                Return
            Case HtmlAgilityPack.HtmlNodeType.Comment
                Return
        End Select
        If node.Name = "script" OrElse node.Name = "style" Then Return
        If Global.System.Text.RegularExpressions.Regex.IsMatch(node.GetAttributeValue("style", ""), "display\s*:\s*none", Global.System.Text.RegularExpressions.RegexOptions.IgnoreCase) Then Return
        Dim block = Blocks.Contains(node.Name)
        If block Then sb.Append(vbLf)
        If node.Name = "td" OrElse node.Name = "th" Then sb.Append(" | ")
        If node.Name = "input" AndAlso node.GetAttributeValue("type", "") = "checkbox" Then sb.Append(If(node.Attributes("checked") IsNot Nothing, "[x] ", "[ ] "))
        If node.Name = "button" OrElse node.Attributes("cmd") IsNot Nothing Then sb.Append("[")
        For Each child In node.ChildNodes
            AppendText(child, sb)
        Next
        If node.Name = "button" OrElse node.Attributes("cmd") IsNot Nothing Then sb.Append("]")
        If block Then sb.Append(vbLf)
    End Sub

    Protected Overrides Sub OnFormClosing(e As FormClosingEventArgs)
        MyBase.OnFormClosing(e)
        If Not UnloadPlugin() Then e.Cancel = True
    End Sub

    ''' <summary>Asks the plug-in whether it may unload; if so, closes it down and the session. False when it refused.</summary>
    Public Function UnloadPlugin() As Boolean
        Dim cancel As Boolean = False
        Plugin.OnQueryUnload(cancel, True)
        If cancel Then Return False
        Plugin.OnClosedown()
        _host.CloseDown()
        Return True
    End Function

End Class

