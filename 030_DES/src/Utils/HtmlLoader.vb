' Loads pages into a shared HTML document. A page name selects a handler class by reflection,
' which receives the session context and document, builds its HTML, updates the navigation bar and
' wires its events before being registered. The content page's handler is kept so it can be closed
' when the next page loads, but the navigation bar's handler is not kept. Other members insert
' snippet files with placeholder values and switch fixed page regions between shown and hidden.
Imports System.IO

Imports System.Runtime.InteropServices
Imports System.Text
Imports System.Web
Imports DES.Handler
Imports Microsoft.Win32
Imports mshtml
Imports System.Reflection

Imports DES.Utils
Imports Eltelix.PIA.RE7.BBInterfaces


Namespace Utils
<CLSCompliant(False)>
Public Class HtmlLoader
    Public Const INSERT_BEFORE_BEGIN As String = "beforebegin"
    Public Const INSERT_BEFORE_END As String = "beforeend"

    Public Const SCORECARD_PAGE As String = "dhc_scorecard"

    Private Const TOP_NAVBAR As String = "des_navbar"
    Public Const AVAILABLE_SERVICES As String = "des_available_services"
    Public Const DATA_HEALTH_CENTER As String = "des_services"
    Public Const SCORECARD_ERROR_PAGE As String = "des_scorecard_error"


    Private Const _htmlExtension As String = ".html"
    Private Const _cssExtension As String = ".css"

    Private Shared isInitialized As Boolean = False

    Private _sc As IBBSessionContext
    Private _doc As HTMLDocument

    Private Shared loader As HtmlLoader = Nothing

    ''' <summary>
    ''' One shared instance is kept, but its session context and document are overwritten on each
    ''' call, so later work acts on the last document passed in.
    ''' </summary>
    Public Shared Function GetInstance(ByVal sc As IBBSessionContext, ByRef doc As HTMLDocument) As HtmlLoader
        If loader Is Nothing Then
            loader = New HtmlLoader
        End If

        loader._sc = sc
        loader._doc = doc
        Return loader
    End Function

    ''' <summary>
    ''' The content page handler whose events LoadPage or CloseHandler close before another page
    ''' replaces it.
    ''' </summary>
    Dim lastHandler As IEventHandler = Nothing

    Public Sub New()
    End Sub

    Public Sub LoadNavbar()
        LoadPage(TOP_NAVBAR)
    End Sub

    Public Sub LoadPage(ByVal pageName As String)
        If (lastHandler IsNot Nothing) Then
            lastHandler.CloseEvents()
            lastHandler = Nothing
        End If

        LoadPageHelper(pageName)

    End Sub

    Public Sub LoadPageHelper(ByVal pageName As String)
        Try
            Dim asm As Assembly
            Dim handlerClassType As Type
            Dim handlerClass As IEventHandler
            Dim registry As HandlerRegistry


            Logger.Debug("PageLoader: Begin")
            asm = Assembly.GetExecutingAssembly()

            Logger.Debug("PageLoader: Assembly retreived")

            ' "des_available_services" becomes "DesAvailableServices", so the type looked up is
            ' DES.Handler.DesAvailableServicesHandler. A page without such a class is only logged.
            handlerClassType = asm.GetType("DES.Handler." & Me.toPascalCase(pageName) & "Handler")

            If handlerClassType Is Nothing Then
                'page hasn't be implemented yet
                Logger.Log("PageLoader: Could not Find handler for page: " & pageName)
                Return
            End If

            ' The handler needs a public parameterless constructor and must implement
            ' IEventHandler; otherwise the exception is caught below and logged.
            handlerClass = CType(Activator.CreateInstance(handlerClassType), IEventHandler)

            registry = HandlerRegistry.GetInstance

            handlerClass.SetSessionContext(Me._sc)

            Logger.Debug("PageLoader: Finished SetSessionContext -> " & pageName)

            handlerClass.SetPageDoc(Me._doc)

            Logger.Debug("PageLoader: Finished SetPageDoc -> " & pageName)


            ' Context and document are set before InitializeHtml so the handler can build into the
            ' page. Events are wired only after its HTML and the navigation bar are in place.
            handlerClass.InitializeHtml()

            Logger.Debug("PageLoader: Finished InitializeHtml -> " & pageName)

            handlerClass.UpdateNavBar()

            Logger.Debug("PageLoader: Finished UpdateNavBar -> " & pageName)


            handlerClass.InitializeEvents()
            ' The navigation bar stays joined while the pages under it change.
            If pageName <> TOP_NAVBAR Then lastHandler = handlerClass
            registry.Register(handlerClass)

            Logger.Debug("PageLoader: Finished Loading Page -> " & pageName)


        Catch ex As Exception
            ' Failures at any step are logged and swallowed. A handler that throws before the
            ' lastHandler assignment is neither kept nor registered.
            Logger.Log("PageLoader: " & ex.ToString())
        End Try
    End Sub
    Public Function toPascalCase(ByVal str As String) As String

        Dim returnString As StringBuilder = New StringBuilder()
        ' Each underscore-separated part gets an upper-case first letter. An empty part, as from
        ' "a__b" or a trailing underscore, makes Substring throw.
        For Each s As String In str.Split("_"c)
            returnString.Append(s.Substring(0, 1).ToUpper() & s.Substring(1, s.Length - 1))
        Next
        Return returnString.ToString()
    End Function

    Public Sub CloseHandler()
        'close event handlers
        If (lastHandler IsNot Nothing) Then
            lastHandler.CloseEvents()
            lastHandler = Nothing
        End If

    End Sub

    Public Sub CloseAll()
        'close event handlers
        CloseHandler()
    End Sub

    Public Sub AppendSnippet(ByVal htmlDoc As HTMLDocument, ByVal containerId As String, ByVal snippetFile As String, ByVal metadata As Dictionary(Of String, String), Optional ByVal appendType As String = INSERT_BEFORE_END)
        ' Snippets are read from deshtml\snippets under Console.Paths. If no element has the given
        ' id, nothing is inserted.
        snippetFile = Me.PathString & "deshtml\snippets\" & snippetFile
        Dim doc = CType(htmlDoc, DispHTMLDocument)
        Dim insertHere As IHTMLElement = doc.getElementById(containerId)
        If insertHere IsNot Nothing Then

            Dim snippetString As String = GetHtmlStringFromSnippet(snippetFile, metadata)
            ' beforeend puts the snippet inside the container after its last child; beforebegin
            ' puts it just before the container.
            insertHere.insertAdjacentHTML(appendType, snippetString)
        End If
    End Sub

    Public Function GetHtmlStringFromSnippet(ByVal snippetFile As String, ByVal metadata As Dictionary(Of String, String)) As String
        Dim snippetString As String = Me.ReadHtml(snippetFile)

        ' Each key is replaced literally wherever it appears, with the value HTML-encoded, so a
        ' value of "A&B" is inserted as "A&amp;B".
        For Each key As String In metadata.Keys
            snippetString = snippetString.Replace(key, HttpUtility.HtmlEncode(metadata.Item(key)))
        Next

        Return snippetString
    End Function

    Public Function ReadHtml(ByVal path As String) As String
        Return File.ReadAllText(path).TrimEnd(ControlChars.NullChar)
    End Function


    Public Sub ShowError(ByVal message As String)
        Dim errorDiv As HTMLDivElement = Common.GetDivElement(_doc, "ErrorDivId")
        With errorDiv
            .style.visibility = ""
            .style.display = "block"
            ' The message is added as markup, not encoded, after a fixed heading.
            .innerHTML = "<B>Unable to load Data Health Center:</B><BR><BR>" & message
        End With
    End Sub



    Public Sub ShowBody()
        Dim div As HTMLDivElement = Common.GetDivElement(_doc, "body-content")
        With div
            ' Clearing visibility removes the inline value, and display block puts the element
            ' back into the layout.
            .style.visibility = ""
            .style.display = "block"
        End With
    End Sub

    Public Sub HideBody()
        Dim div As HTMLDivElement = Common.GetDivElement(_doc, "body-content")
        With div
            .style.visibility = "hidden"
            .style.display = "none"
        End With
    End Sub

    Public Sub ShowLoading()
        Dim div As HTMLDivElement = Common.GetDivElement(_doc, "scorecard-loading")
        With div
            .style.visibility = ""
            .style.display = "block"

        End With
        ' The loading panels and body-content are opposites: showing a loading panel hides the
        ' body, and hiding it shows the body again.
        Me.HideBody()
    End Sub

    Public Sub HideLoading()
        Dim div As HTMLDivElement = Common.GetDivElement(_doc, "scorecard-loading")
        With div
            .style.visibility = "hidden"
            .style.display = "none"
        End With
        ShowBody()
    End Sub

    Public Sub ShowDhcLoading()
        Dim div As HTMLDivElement = Common.GetDivElement(_doc, "dhc-loading")
        With div
            .style.visibility = ""
            .style.display = "block"
        End With
        Me.HideBody()
    End Sub

    Public Sub HideDhcLoading()
        Dim div As HTMLDivElement = Common.GetDivElement(_doc, "dhc-loading")
        With div
            .style.visibility = "hidden"
            .style.display = "none"
        End With
        ShowBody()
    End Sub

    Public Sub HideNavBar()
        Dim div As HTMLDivElement = Common.GetDivElement(_doc, "top-nav")
        With div
            .style.visibility = "hidden"
            .style.display = "none"
        End With
    End Sub

    Private ReadOnly Property PathString() As String
        Get
            ' Snippet paths are built by appending folder names straight onto this value, so it
            ' needs a trailing separator.
            Return Console.Paths
        End Get
    End Property

End Class

End Namespace
