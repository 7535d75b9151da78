' Stands in for the SHDocVw browser interface and the AxSHDocVw.AxWebBrowser control (the Internet
' Explorer control on a form): it navigates to about:blank, a file or an http(s) page, holds the
' loaded document (an mshtml.HTMLDocumentClass) and raises BeforeNavigate2 and DocumentComplete,
' once for each frame and then for the page, during Navigate2. It draws only the page's text, a line
' for each block.
Option Strict On
Imports System.ComponentModel
Imports System.Windows.Forms

Namespace SHDocVw
    Public Interface IWebBrowser2
        ReadOnly Property Document As Object
    End Interface

    ''' <summary>A frame's browser: what DocumentComplete passes as pDisp for a frame.</summary>
    Public Class FrameBrowser
        Implements IWebBrowser2
        Private ReadOnly _doc As Object
        Friend Sub New(doc As Object)
            _doc = doc
        End Sub
        Public ReadOnly Property Document As Object Implements IWebBrowser2.Document
            Get
                Return _doc
            End Get
        End Property
    End Class
End Namespace

Namespace AxSHDocVw
    Public Class DWebBrowserEvents2_DocumentCompleteEvent
        Public pDisp As Object
        Public uRL As Object
        Public Sub New(pDisp As Object, uRL As Object)
            Me.pDisp = pDisp
            Me.uRL = uRL
        End Sub
    End Class

    Public Class DWebBrowserEvents2_BeforeNavigate2Event
        Public pDisp As Object
        Public uRL As Object
        Public cancel As Boolean
        Public Sub New(pDisp As Object, uRL As Object, cancel As Boolean)
            Me.pDisp = pDisp
            Me.uRL = uRL
            Me.cancel = cancel
        End Sub
    End Class

    Public Delegate Sub DWebBrowserEvents2_DocumentCompleteEventHandler(sender As Object, e As DWebBrowserEvents2_DocumentCompleteEvent)
    Public Delegate Sub DWebBrowserEvents2_BeforeNavigate2EventHandler(sender As Object, e As DWebBrowserEvents2_BeforeNavigate2Event)

    Public Class AxWebBrowser
        Inherits Control
        Implements ISupportInitialize, SHDocVw.IWebBrowser2

        Private _document As mshtml.HTMLDocumentClass

        Public Event DocumentComplete As DWebBrowserEvents2_DocumentCompleteEventHandler
        Public Event BeforeNavigate2 As DWebBrowserEvents2_BeforeNavigate2EventHandler

        ''' <summary>The loaded page (an mshtml.HTMLDocument), or Nothing before the first navigation.</summary>
        <Browsable(False)>
        Public ReadOnly Property Document As Object Implements SHDocVw.IWebBrowser2.Document
            Get
                Return _document
            End Get
        End Property

        ''' <summary>Kept for the designer code; there are no script error dialogs to suppress.</summary>
        Public Property Silent As Boolean

        ''' <summary>Kept for the designer code; the control has no saved ActiveX state.</summary>
        <Browsable(False)>
        Public Property OcxState As AxHost.State

        <Browsable(False)>
        Public ReadOnly Property HWND As Integer
            Get
                Return Handle.ToInt32()
            End Get
        End Property

        ''' <summary>Loads URL: BeforeNavigate2 may cancel; the document and its frames load, each
        ''' frame raises DocumentComplete, then the page does. Both happen before this returns.</summary>
        Public Sub Navigate2(URL As Object, Optional Flags As Object = Nothing, Optional TargetFrameName As Object = Nothing, Optional PostData As Object = Nothing, Optional Headers As Object = Nothing)
            Dim address = Convert.ToString(URL)
            Dim before As New DWebBrowserEvents2_BeforeNavigate2Event(Me, address, False)
            RaiseEvent BeforeNavigate2(Me, before)
            If before.cancel Then Return
            Dim doc = mshtml.HTMLDocumentClass.Open(address)
            doc.FrameLoaded = Sub(frameDoc, frameUrl) RaiseEvent DocumentComplete(Me, New DWebBrowserEvents2_DocumentCompleteEvent(New SHDocVw.FrameBrowser(frameDoc), frameUrl))
            _document = doc
            doc.LoadFrames()
            RaiseEvent DocumentComplete(Me, New DWebBrowserEvents2_DocumentCompleteEvent(Me, address))
            Invalidate()
        End Sub

        ''' <summary>Draws the page's text as it is now: a line for each block, table cells side by
        ''' side, headings in bold. No styles, images or script.</summary>
        Protected Overrides Sub OnPaint(e As PaintEventArgs)
            MyBase.OnPaint(e)
            If _document Is Nothing OrElse _document.body Is Nothing Then Return
            Dim page As New HtmlAgilityPack.HtmlDocument()
            page.LoadHtml(_document.body.innerHTML)
            Dim lines As New List(Of KeyValuePair(Of String, Boolean)), line As New System.Text.StringBuilder(), bold As Boolean = False
            Dim flush = Sub()
                            Dim text = Net.WebUtility.HtmlDecode(line.ToString()).Trim()
                            If text <> "" Then lines.Add(New KeyValuePair(Of String, Boolean)(text, bold))
                            line.Clear()
                            bold = False
                        End Sub
            Dim walk As Action(Of HtmlAgilityPack.HtmlNode) = Nothing
            walk = Sub(node)
                       For Each child In node.ChildNodes
                           If child.NodeType = HtmlAgilityPack.HtmlNodeType.Text Then
                               line.Append(System.Text.RegularExpressions.Regex.Replace(child.InnerText, "\s+", " "))
                               Continue For
                           End If
                           Dim block = {"div", "p", "tr", "table", "br", "li", "ul", "h1", "h2", "h3", "h4", "h5", "h6"}.Contains(child.Name)
                           If block Then flush()
                           If child.Name.Length = 2 AndAlso child.Name(0) = "h"c AndAlso Char.IsDigit(child.Name(1)) Then bold = True
                           walk(child)
                           If child.Name = "td" OrElse child.Name = "th" Then line.Append("    ")
                           If block Then flush()
                       Next
                   End Sub
            walk(page.DocumentNode)
            flush()
            Dim y As Single = 8
            For Each l In lines
                Using f As New Drawing.Font(Font.FontFamily, Font.Size * If(l.Value, 1.5F, 1.0F), If(l.Value, Drawing.FontStyle.Bold, Drawing.FontStyle.Regular))
                    e.Graphics.DrawString(l.Key, f, Drawing.Brushes.Black, 8, y)
                    y += f.GetHeight(e.Graphics) + 4
                End Using
            Next
        End Sub

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class
End Namespace
