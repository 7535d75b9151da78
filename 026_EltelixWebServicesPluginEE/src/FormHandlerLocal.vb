' Base class for form handlers that draw into a hosted MSHTML document. Init supplies the document
' and plugin. LoadForm inserts the form named by FormPath, and OnFormLoaded then sends document
' clicks to HandleDocumentClick. Subclasses call the protected Raise helpers to ask the host to
' redraw or switch the home page. The class also fills the divSysInfo panel from XML literal rows
' and runs jQuery modals by swapping markup into GenericModalPlaceholder and executing script in
' the page window. Every element helper reads the shared document, so Init must run before any of
' them.
Imports System.Net.Http
Imports System.Web.Services
Imports Eltelix.PIA.FE7.AFNInterfaces7x
Imports EEWebServicesPluginHostBase

Public MustInherit Class FormHandlerLocal
    Inherits FormHandlers.FormHandlerBase

    ''' <summary>
    ''' Set only by Init; stays Nothing until Init is called.
    ''' </summary>
    Protected moPlugin As PluginMain
    Protected InitialLoad As Boolean
    'Most handlers start with an existing config for editing, but also have possiblity to be the initial config (used to get data from & add to org db)
    Sub New(initialLoad As Boolean)
        Me.InitialLoad = initialLoad
    End Sub


    ''' <summary>
    ''' Must be called before LoadForm or any element, span or modal helper, because each of them
    ''' reads _htmlDoc.
    ''' </summary>
    Sub Init(ByVal doc As mshtml.HTMLDocument, ByVal oPlugin As PluginMain)
        _htmlDoc = doc
        moPlugin = oPlugin
    End Sub

    ''' <summary>
    ''' Achieves the functionality of requiring a subclass constant, but using Must Override instead
    ''' </summary>
    ''' <remarks></remarks>
    Public MustOverride ReadOnly Property FormPath() As String

    ''' <summary>
    ''' Gets called whenever the UI needs to reload the main window form (generally due to a config refresh or state change.)
    ''' </summary>
    ''' <remarks></remarks>
    Public Event RefreshHomePage(ByVal sender As Object, ByVal e As RefreshHomePageEventArgs)

    ''' <summary>
    ''' Provides data necessary to specify what needs to be refreshed on the updated Homepage.
    ''' </summary>
    ''' <remarks></remarks>
    Public Class RefreshHomePageEventArgs
        Inherits EventArgs
        ''' <summary>
        ''' Left False by the parameterless constructor, which RaiseRefreshHomePageEvent(sender)
        ''' uses.
        ''' </summary>
        Public RefreshCodeTables As Boolean
        Public Sub New()
        End Sub
        Public Sub New(ByVal refreshCodeTables As Boolean)
            Me.RefreshCodeTables = refreshCodeTables
        End Sub
    End Class

    Public Event NavigateHomePage(ByVal sender As Object, ByVal e As NavigateHomePageEventArgs)

    Public Class NavigateHomePageEventArgs
        Inherits EventArgs
        Public PageToLoad As eHomePages
        Public Sub New()
        End Sub
        Public Sub New(ByVal GotoPage As eHomePages)
            Me.PageToLoad = GotoPage
        End Sub
    End Class

    ''' <summary>
    ''' Has one member, so FormDashboard is the only page a NavigateHomePage event can request.
    ''' </summary>
    Public Enum eHomePages
        FormDashboard
    End Enum

    ''' <summary>
    ''' COM-visible so MSHTML can call it as an event property value; DispId(0) makes Call the
    ''' default member that the browser invokes.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(True)>
    Public Class DHTMLEventHandler
        ''' <summary>
        ''' Must be assigned before the event fires, or Call throws on a Nothing delegate.
        ''' </summary>
        Public Handler As DHTMLEvent
        Private _document As mshtml.HTMLDocument
        Public Sub New(ByVal doc As mshtml.HTMLDocument)
            _document = doc
        End Sub
        <System.Runtime.InteropServices.DispId(0)>
        Public Sub [Call]()
            ' MSHTML passes no arguments to the handler, so the current event object is read from
            ' the document's window at the moment of the call.
            Handler.Invoke(_document.parentWindow.event)
        End Sub
    End Class

    Public Delegate Sub DHTMLEvent(ByVal e As mshtml.IHTMLEventObj)

    Protected Sub RaiseRefreshHomePageEvent(ByVal sender As Object)
        RaiseEvent RefreshHomePage(sender, New RefreshHomePageEventArgs)
    End Sub

    Protected Sub RaiseRefreshHomePageEvent(ByVal sender As Object, ByVal refreshCodeTables As Boolean)
        RaiseEvent RefreshHomePage(sender, New RefreshHomePageEventArgs(refreshCodeTables))
    End Sub

    Protected Sub RaiseNavigateHomePageEvent(ByVal sender As Object, ByVal GotoPage As eHomePages)
        RaiseEvent NavigateHomePage(sender, New NavigateHomePageEventArgs(GotoPage))
    End Sub

    ''' <summary>
    ''' Inserts the form first, so OnFormLoaded overrides can find its elements.
    ''' </summary>
    Sub LoadForm()
        PageBuilder.AddForm(_htmlDoc, FormPath)
        OnFormLoaded(_htmlDoc)
    End Sub
    ''' <summary>
    ''' Overrides that do not call this base method lose click routing to HandleDocumentClick.
    ''' </summary>
    Overridable Sub OnFormLoaded(doc As mshtml.HTMLDocument)

        Dim eventHandler As DHTMLEventHandler = New DHTMLEventHandler(doc)
        eventHandler.Handler = AddressOf HandleDocumentClick
        doc.onclick = eventHandler
    End Sub


    ''' <summary>
    ''' Empty here; overrides provide any teardown.
    ''' </summary>
    Overridable Sub CloseDown()

    End Sub

    Protected Function GetElementByID(ByVal id As String) As mshtml.IHTMLElement
        Return _htmlDoc.getElementById(id)
    End Function

    ''' <summary>
    ''' Depends on an implicit conversion, so the element with this id must support the input
    ''' interface.
    ''' </summary>
    Protected Function GetInputElementByID(ByVal id As String) As mshtml.IHTMLInputElement
        Return _htmlDoc.getElementById(id)
    End Function

    ''' <summary>
    ''' Throws if no element has spanID, because GetElementByID then returns Nothing.
    ''' </summary>
    Protected Friend Sub SetSpanText(ByVal spanID As String, ByVal text As String)
        GetElementByID(spanID).innerText = text
    End Sub

    ''' <summary>
    ''' Zero or negative denominators show 0; for example 3 over 4 gives 0.75, which "P2" shows as
    ''' 75.00 with the culture's percent sign.
    ''' </summary>
    Protected Friend Sub SetSpanTextRate(spanID As String, numerator As Decimal, denominator As Decimal)
        Dim rate As Decimal = 0
        If denominator > 0 Then
            rate = numerator / denominator
        End If
        SetSpanText(spanID, rate.ToString("P2"))
    End Sub

    ''' <summary>
    ''' Handles a click on the document, determined by the command of the element that was clicked
    ''' </summary>
    ''' <param name="e"></param>
    ''' <returns></returns>
    Protected Friend Overridable Function HandleDocumentClick(ByVal e As mshtml.IHTMLEventObj) As Boolean
        Dim strCommand As String = ""
        Dim element As mshtml.IHTMLElement = Nothing
        If TryGetEventElementCommand(element, strCommand) Then
            Select Case strCommand
                Case "HelpVideoLink"
                    ' Opens the link's href with the system's default handler, then stops bubbling
                    ' and the default navigation so the embedded page stays where it is.
                    Process.Start(element.getAttribute("href", 0).ToString)
                    e.cancelBubble = True
                    e.returnValue = False
                Case "debugHTML"
                    ' Writes the current document markup to a file and opens it in Internet
                    ' Explorer for inspection.
                    Dim filePath As String = PageBuilder.DocPath("html\foo.html")
                    System.IO.File.WriteAllText(filePath, _htmlDoc.documentElement.innerHTML)
                    Process.Start("iexplore.exe", filePath)
                Case Else
                    Return True
            End Select
            Return False
        End If
        Return True
    End Function

    ''' <summary>
    ''' Use this to show the system info panel. Most likely to be visible when the user is installing/uninstalling revisions.
    ''' </summary>
    Protected Sub ShowSystemInfo()
        Dim sysTable As XElement

        sysTable = Me.GetSysInfoTable()

        'add Plugin Version
        sysTable.Add(Me.GetSysInfoRow("Plugin version", Eltelix.WebServices.Plugin.EE.Common.InstalledPluginVersion.ToString))
        ' When BBHosting is set, no service version row is added.
        If Not Common.BBHosting Then
            If Eltelix.WebServices.Plugin.EE.Common.ServiceIsInstalledLocally Then
                'add Service Version
                sysTable.Add(Me.GetSysInfoRow("Service version", Eltelix.WebServices.Plugin.EE.Common.InstalledServiceVersion.ToString))
            Else
                'it's a remote WSDL
                sysTable.Add(Me.GetSysInfoRow("Service version", My.Resources.Content.ServiceNotAvailable))
            End If
        End If
        sysTable.Add(Me.GetSysInfoRow("Revision ID", Eltelix.WebServices.Plugin.EE.Common.Settings.Revision))

        Dim infoPanel As mshtml.HTMLDivElement
        ' Replaces the whole panel contents, so each call rebuilds the table from scratch.
        infoPanel = _htmlDoc.getElementById("divSysInfo")
        infoPanel.innerHTML = GetSysInfoContainer(sysTable).ToString
    End Sub

    ''' <summary>
    ''' Creates the container/wrapper for the system info table
    ''' </summary>
    ''' <param name="table"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Protected Function GetSysInfoContainer(table As XElement) As XElement

        ' The table is embedded as an element, so the result is one XElement that ShowSystemInfo
        ' serialises into innerHTML.
        Dim sysInfoContainer = _
            <div class="col-md-9" style="padding:16px;">
                    <div class="DashboardSectionContent gradient">
                        <div class="row" style="border-bottom: 1px solid #aaa; margin-bottom: 16px;">
                            <div class="col-md-6 DashboardSectionContentHeading">
                                <strong><i>Status</i></strong>
                            </div>
                        </div>
                        <div id="divSysInfoTable">
                            <%= table %>
                        </div>
                    </div>
                </div>

        Return sysInfoContainer
    End Function
    ''' <summary>
    ''' Creates the table container for the system info table
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Protected Function GetSysInfoTable() As XElement
        Return <table class="table table-striped table-bordered" id="tblSysInfo"></table>
    End Function

    ''' <summary>
    ''' Given the name and value of a system setting, returns the row to insert in the system info table for that setting/value
    ''' </summary>
    ''' <param name="name"></param>
    ''' <param name="description"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function GetSysInfoRow(name As String, description As String) As XElement
        ' Embedded values become escaped text nodes, so a name or value containing markup
        ' characters shows as text.
        Dim row = <tr>
                          <td><%= name %></td>
                          <td><%= description %></td>
                      </tr>
        Return row
    End Function

#Region "Modal"

    ''' <summary>
    ''' Modal or "Dialog Box". Standard HTML window pops in front of the current window and covers it.
    ''' See: http://getbootstrap.com/javascript/#modals
    ''' </summary>
    ''' <remarks></remarks>
    Friend Sub ShowModal(ByVal modalId As String)
        ' Hides any instance with this id first, then reapplies the modal options and shows it,
        ' attaches the deactivate handler, and pumps pending window messages so the change renders
        ' before returning.
        Dim win = _htmlDoc.parentWindow
        HideModal(modalId)
        win.execScript(ToggleModalScript(modalId), "javascript")
        HandleModalClose(modalId)

        Application.DoEvents()
    End Sub

    Friend Sub HideModal(ByVal modalId As String)
        Dim win = _htmlDoc.parentWindow
        Dim strQuery = String.Format("$('#{0}')", modalId)
        UnregisterModalClose(modalId)
        ' The length check makes this a no-op when no element matches; the doubled braces survive
        ' String.Format as single braces in the script.
        win.execScript(String.Format("if(" & strQuery & ".length){{" & strQuery & ".modal('hide');}}", modalId), "javascript")
    End Sub

    ''' <summary>
    ''' Wraps the toggle script in a jQuery document-ready callback so it runs only once the page
    ''' has loaded.
    ''' </summary>
    Private Shared Function ModalDocReadyScript(ByVal modalId As String) As XElement
        Return _
            <script type="text/javascript" id="jsModal">
        $(function () {
            
            //$("#UpdateModal").find("button.close").toggle(false);//hides the 'x' button
        <%= ToggleModalScript(modalId) %>
        });
    </script>
    End Function

    Private Shared Function ToggleModalScript(ByVal modalId As String) As String
        ' Clearing the cached 'modal' data makes the new options take effect; a static backdrop
        ' and keyboard:false stop outside clicks and Escape from closing the dialog.
        Return String.Format("var mdl = $('#{0}'); mdl.removeData('modal').modal({{backdrop:   'static', keyboard: false}}); ", modalId)
    End Function

    Private ReadOnly Property ModalScript(ByVal modalId As String) As String
        Get
            ' Value returns the script element's text content, which is the JavaScript without the
            ' tag.
            Return ModalDocReadyScript(modalId).Value
        End Get
    End Property

    ''' <summary>
    ''' All dialog builders write into the same placeholder, so each replaces the markup of any
    ''' earlier modal.
    ''' </summary>
    Friend Sub CreateCustomModal(id As String, title As String, ByVal message As String)
        Dim m As mshtml.HTMLDivElement
        m = _htmlDoc.getElementById("GenericModalPlaceholder")
        HideModal(id)
        m.innerHTML = Modal.Build(id, title, New ModalData(<div><%= message %></div>), False).Markup.ToString
    End Sub
    Private Sub HandleModalClose(id As String)
        Dim m As mshtml.HTMLDivElement
        ' Throws if the modal markup with this id has not been placed in the document yet.
        m = _htmlDoc.getElementById(id)

        Dim eventHandler As DHTMLEventHandler = New DHTMLEventHandler(_htmlDoc)
        eventHandler.Handler = AddressOf ModalBlur
        m.ondeactivate = eventHandler
    End Sub
    Private Sub UnregisterModalClose(id As String)

    End Sub

    Private Function ModalBlur(e As mshtml.IHTMLEventObj) As Boolean
        Return True
    End Function

    Friend Sub CreateCustomDialog(ByVal id As String, ByVal title As String, ByVal message As String, ByVal includeCloseButton As Boolean, Optional ByVal saveText As String = Nothing, Optional ByVal closeText As String = Nothing)
        Dim m As mshtml.HTMLDivElement
        m = _htmlDoc.getElementById("GenericModalPlaceholder")
        HideModal(id)
        m.innerHTML = Modal.Build(id, title, New ModalData(<div><%= message %></div>), includeCloseButton, saveText, closeText).Markup.ToString
    End Sub
    ''' <summary>
    ''' Hides a visible copy before replacing the markup; the caller matches the returned handlers'
    ''' Command values against clicked cmd attributes.
    ''' </summary>
    Friend Function SetModal(ByVal id As String, ByVal modal As ModalData) As List(Of ModalHandler)
        Dim m As mshtml.HTMLDivElement
        m = _htmlDoc.getElementById("GenericModalPlaceholder")
        HideModal(id)
        m.innerHTML = modal.Markup.ToString
        Return modal.Handlers
    End Function
    ''' <summary>
    ''' Rebuilds the markup through the subclass's Build, places it, and shows it, so the dialog on
    ''' screen always matches the latest data.
    ''' </summary>
    Friend Function RefreshModal(ByVal modal As Modal) As List(Of ModalHandler)
        Dim data = modal.Build()
        SetModal(modal.Id, data)
        ShowModal(modal.Id)
        Return data.Handlers
    End Function

#End Region
End Class
