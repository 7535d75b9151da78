' Drives an HTML services page shown in a hosted browser document. It loads the page body from a
' file and builds one table row per service. Each row holds clickable divs whose action, service
' and enabled attributes tell a click what to do, and clicks inside the console div are routed to
' the matching service operation. The host is expected to call SetSessionContext and SetPageDoc
' before InitializeHtml and InitializeEvents, because every later step reads the session context
' and document fields. Once an operation changes a service's request state, EnableControls rereads
' that state and rewrites the row's link texts, actions and visibility.
Imports Eltelix.PIA.RE7.BBInterfaces
Imports mshtml
Imports Eltelix.PIA.RE7.RELibUI
Imports Eltelix.PIA.RE7.RELibA
Imports Eltelix.PIA.RE7.RELibB
Imports Eltelix.PIA.RE7.GiftData
Imports Eltelix.PIA.RE7.ConstitData
Imports Eltelix.PIA.RE7.ReportUI
Imports System.Runtime.InteropServices

Namespace Handler

<System.CLSCompliant(False)> _
Partial Public Class DesServicesHandler
    Inherits MarshalByRefObject
    Implements IEventHandler, IWin32Window

    ''' <summary>
    ''' Also names the markup file: InitializeHtml loads PAGE_NAME plus _HTML_EXTENSION, that is
    ''' "des_services.html".
    ''' </summary>
    Public Const PAGE_NAME As String = "des_services"

    'utility variables
    Const _HTML_EXTENSION As String = ".html"
    'interface variables
    Protected _sc As IBBSessionContext = Nothing
    ''' <summary>
    ''' When True the userguide action opens the enterprise guide instead of the standard one.
    ''' </summary>
    Private _enterprise As Boolean
    Private _hwnd As Integer
    Private _sl As CStringLocalizer
    ''' <summary>
    ''' The page document that every lookup by id, script call and event read goes through; only
    ''' SetPageDoc replaces it.
    ''' </summary>
    Private m_doc As HTMLDocument
    ''' <summary>
    ''' Built in SetPageDoc from the current document; InitializeHtml and InitializeEvents
    ''' dereference it, so SetPageDoc must run before them.
    ''' </summary>
    Protected handlerUtils As HandlerUtils = Nothing

    Private Const USER_GUIDE_URL_STANDARD As String = "http://docs.vendor.example/files/support/guides/re7/dhc.pdf"
    Private Const USER_GUIDE_URL_ENTERPRISE As String = "http://docs.vendor.example/files/support/guides/re7ent/dhc.pdf"
#Region "IEventHandler Interface"

    Public Sub SetSessionContext(ByVal sc As Eltelix.PIA.RE7.BBInterfaces.IBBSessionContext) Implements IEventHandler.SetSessionContext
        ' Compares references, so passing the same context again changes nothing.
        If _sc Is sc Then Return
        _sc = sc
    End Sub

    Public Sub SetPageDoc(ByRef doc As mshtml.HTMLDocument) Implements IEventHandler.SetPageDoc

        'Return early if the doc is not new.
        If m_doc Is doc Then Return

        ' The document is stored before HandlerUtils is built, so the helper always wraps the
        ' document this handler now uses.
        m_doc = doc

        ' Handles opening screens from navigation under version 3 handler
        handlerUtils = New HandlerUtils(m_doc)

    End Sub
    Public Function GetPageName() As String Implements IEventHandler.GetPageName
        Return PAGE_NAME
    End Function

    ''' <summary>
    ''' Replaces the whole page body with the contents of the HTML file, then shows the loading
    ''' panel until InitializeEvents has filled the console.
    ''' </summary>
    Public Sub InitializeHtml() Implements IEventHandler.InitializeHtml
        Dim body As IHTMLElement = handlerUtils.GetBodyElement() 'body element
        Dim bodyHtml As String = handlerUtils.GetHtmlBodyFromFile(PAGE_NAME & _HTML_EXTENSION) 'set body html
        ' Setting innerHTML discards the previous body, so any element references taken before
        ' this line no longer point into the page.
        body.innerHTML = bodyHtml 'inner body Html

        ' Must follow the body replacement, because ShowLoading looks up LoadingDivId and
        ' ConsoleDivId in the new markup.
        ShowLoading()
    End Sub
    ''' <summary>
    ''' Wires the console click handler and then builds the services table. Any exception from
    ''' SetupDocument or ShowConsole is turned into the error panel, so the console is never shown
    ''' half built.
    ''' </summary>
    Public Sub InitializeEvents() Implements IEventHandler.InitializeEvents
        ' Assigning the WithEvents field attaches ConsoleDivIdClickEvent; clicks on link divs
        ' inside the console bubble up to this one handler.
        consoleDivElement = handlerUtils.GetDivElementForEvent("ConsoleDivId")
        Try
            SetupDocument()
            ShowConsole()
        Catch ex As Exception
            ShowError(ex.Message)
        End Try
    End Sub
    Private WithEvents consoleDivElement As HTMLElementEvents_Event

    ''' <summary>
    ''' Setting the WithEvents field to Nothing detaches ConsoleDivIdClickEvent from the console
    ''' div.
    ''' </summary>
    Private Sub CloseEvents() Implements IEventHandler.CloseEvents
        consoleDivElement = Nothing
    End Sub

    Private Sub CloseHandler() Implements IEventHandler.CloseHandler
        CloseEvents()
    End Sub
    ''' <summary>
    ''' Changes navigation highlight when page loads
    ''' </summary>
    ''' <remarks></remarks>
    Overridable Sub UpdateNavBar() Implements IEventHandler.UpdateNavBar
        ' Runs a script function that the hosting page must define; the string argument selects
        ' which navigation entry is highlighted.
        With (CType(m_doc, DispHTMLDocument)).parentWindow
            .execScript("changeNavBarHighlight('data-health-center-link');", "javascript")
        End With
    End Sub
#End Region

#Region "Href Event Handlers"
    ''' <summary>
    ''' Reads the clicked element's action, enabled and service attributes and dispatches. Named
    ''' actions (diagnostics, ftpcreds, helpfile, userguide) go first, then the address accelerator
    ''' and credit card updater services, then a generic switch on the action. When accept,
    ''' download, submit or update succeed, the row of that service is redrawn.
    ''' </summary>
    Private Function ConsoleDivIdClickEvent() As Boolean Handles consoleDivElement.onclick
        Logger.Log("services clicked: " + DateTime.Now.ToLongDateString())
        ' srcElement is the innermost element clicked, so only clicks that land directly on a div
        ' carrying an id and an action attribute do anything.
        Dim srcElement As HTMLBaseElement = CType(m_doc, DispHTMLDocument).parentWindow.event.srcElement
        Dim strId As String = srcElement.id
        Dim action As String = ""
        Dim enabled As Boolean

        Dim service As ServiceId
        Dim refresh As Boolean = False

        ' Changed all IDs in DHC to being action based instead of service based, and added attributes
        ' for action (string explaining the action to be taken: accept, download, submit, etc)
        ' and service (numerical id copied from DES Service class ServiceId enumeration

        If strId.Length > 0 AndAlso Not IsDBNull(srcElement.getAttribute("action", 0)) Then
            ' An id alone is not enough: elements without an action attribute return DBNull and
            ' are skipped by the check above.
            action = CType(srcElement.getAttribute("action", 0), String)
            ' The attribute holds the strings "true" or "false" written by this class, which
            ' convert directly to Boolean.
            enabled = CType(srcElement.getAttribute("enabled", 0), Boolean)
            Try
                ' Val reads the leading number, so service="3" gives ServiceId 3 and a non-numeric
                ' value gives 0. A failing conversion is swallowed, leaving service at its zero
                ' default.
                service = CType(Val(srcElement.getAttribute("service", 0)), ServiceId)
            Catch ex As Exception
            End Try
        End If
        ' A link whose enabled attribute is "false" ignores clicks even though it still carries an
        ' action.
        If action.Length > 0 And enabled Then

            If action.ToLower() = "diagnostics" Then
                ' Using disposes the diagnostics form once its modal dialog closes.
                Using f As New DiagnosticsForm(_sc, Me.Version, DES.Utils.DesUtils.GetInstance(Me._sc).GetServices)
                    f.ShowDialog()
                End Using
            ElseIf action.ToLower() = "ftpcreds" Then
                ' The property bag outlives the credentials form that uses it, and both are
                ' disposed when the dialog closes.
                Using props As New CDHCPropertyBag(Me._sc)
                    Using ftpCreds As New FtpCredentialsForm(Me._sc, props)
                        ftpCreds.AllowBlanks = True
                        ftpCreds.ShowDialog()
                    End Using
                End Using
            ElseIf action.ToLower() = "helpfile" Then
                ' A throwaway control serves as the parent window that Help.ShowHelp requires.
                Dim c As New System.Windows.Forms.Control
                Help.ShowHelp(c, g_helpFile, HelpNavigator.TableOfContents)
            ElseIf action.ToLower() = "userguide" Then
                Dim user_guide_url As String = IIf(_enterprise, USER_GUIDE_URL_ENTERPRISE, USER_GUIDE_URL_STANDARD)
                Process.Start(user_guide_url)
            ElseIf service = ServiceId.AddressAccelerator Then
                AddressAcceleratorAction(action)
            ElseIf service = ServiceId.CreditCardUpdater Then
                CreditCardUpdaterAction(action)
            Else
                ' Unknown action strings do nothing. Only accept, download, submit and update can
                ' set refresh; checkup, info and report leave it False.
                Select Case action.ToLower()
                    Case "accept"
                        refresh = AcceptResponse(service)
                    Case "checkup"
                        RequestCheckup()
                    Case "download"
                        refresh = DownloadResponse(service)
                    Case "info"
                        OpenInfoUrl(service)
                    Case "report"
                        RunReport(service)
                    Case "submit"
                        refresh = CreateRequest(service)
                    Case "update"
                        refresh = ImportResponse(service)
                End Select
            End If
        End If
        ' Only the row of the clicked service is redrawn, from that service's current request
        ' status.
        If refresh Then
            EnableControls(service)
        End If
    End Function
#End Region

#Region "Public Interface"
    Public ReadOnly Property HelpFileName() As String
        Get
            ' The same help file that the helpfile action opens.
            Return g_helpFile
        End Get
    End Property
#End Region


#Region "Remote / Local Action"

    ''' <summary>
    ''' Changes the lease time so the object does not expire.
    ''' </summary>
    ''' <remarks></remarks>
    Public Overloads Overrides Function InitializeLifetimeService() As Object
        ' Lease properties can only be changed while the lease is still in the Initial state, so
        ' later calls return the lease unchanged.
        Dim l As System.Runtime.Remoting.Lifetime.ILease = CType(MyBase.InitializeLifetimeService(), System.Runtime.Remoting.Lifetime.ILease)
        If l.CurrentState = System.Runtime.Remoting.Lifetime.LeaseState.Initial Then
            ' 1440 minutes is 24 hours before first expiry. Each remote call then extends the
            ' lease to at least 20 minutes from that call.
            l.InitialLeaseTime = TimeSpan.FromMinutes(1440)
            l.SponsorshipTimeout = TimeSpan.FromMinutes(1440)
            l.RenewOnCallTime = TimeSpan.FromMinutes(20)
        End If
        Return l
    End Function

    Private ReadOnly Property Handle() As IntPtr Implements IWin32Window.Handle
        Get
            ' The window handle comes from the DesUtils instance of this session, so dialogs
            ' parented to this handler sit over that window.
            Dim hwnd As Integer = DES.Utils.DesUtils.GetInstance(_sc).Handle
            Dim ptr As New IntPtr(hwnd)
            Return ptr
        End Get
    End Property

    ''' <summary>
    ''' Dispatches the same way as ConsoleDivIdClickEvent but has no ftpcreds or credit card updater
    ''' branches and does not check the action attribute for DBNull.
    ''' </summary>
    Private Function m_doc_onclick() As Boolean
        Dim srcElement As HTMLBaseElement = CType(m_doc, DispHTMLDocument).parentWindow.event.srcElement
        Dim strId As String = srcElement.id
        Dim action As String = ""
        Dim enabled As Boolean

        Dim service As ServiceId
        Dim refresh As Boolean = False

        ' Changed all IDs in DHC to being action based instead of service based, and added attributes
        ' for action (string explaining the action to be taken: accept, download, submit, etc)
        ' and service (numerical id copied from DES Service class ServiceId enumeration)

        If strId.Length > 0 Then
            action = CType(srcElement.getAttribute("action", 0), String)
            enabled = CType(srcElement.getAttribute("enabled", 0), Boolean)
            Try
                service = CType(Val(srcElement.getAttribute("service", 0)), ServiceId)
            Catch ex As Exception
            End Try
        End If
        If action.Length > 0 And enabled Then

            If action.ToLower() = "diagnostics" Then
                Dim f As New DiagnosticsForm(_sc, Version, DES.Utils.DesUtils.GetInstance(_sc).GetServices)
                f.ShowDialog()
            ElseIf action.ToLower() = "helpfile" Then
                Dim c As New Control
                Help.ShowHelp(c, g_helpFile, HelpNavigator.TableOfContents)
            ElseIf action.ToLower() = "userguide" Then
                Dim user_guide_url As String = IIf(_enterprise, USER_GUIDE_URL_ENTERPRISE, USER_GUIDE_URL_STANDARD)
                Process.Start(user_guide_url)
            ElseIf service = ServiceId.AddressAccelerator Then
                AddressAcceleratorAction(action)
            Else
                Select Case action.ToLower()
                    Case "accept"
                        refresh = AcceptResponse(service)
                    Case "checkup"
                        RequestCheckup()
                    Case "download"
                        refresh = DownloadResponse(service)
                    Case "info"
                        OpenInfoUrl(service)
                    Case "report"
                        RunReport(service)
                    Case "submit"
                        refresh = CreateRequest(service)
                    Case "update"
                        refresh = ImportResponse(service)
                End Select
            End If
        End If
        If refresh Then
            EnableControls(service)
        End If

    End Function
#End Region

#Region "Actions"
    Function Version() As String
        ' Gives the executing assembly's four-part version string, shown in VersionDivId and
        ' passed to the diagnostics form.
        Return System.Reflection.Assembly.GetExecutingAssembly().GetName().Version.ToString()
    End Function

    ''' <summary>
    ''' Asks for confirmation before calling the service's AcceptResponse. It returns True after the
    ''' prompt whether or not the user pressed OK, so the row redraws either way. A cancellation or
    ''' any other exception returns False.
    ''' </summary>
    Private Function AcceptResponse(ByVal service As ServiceId) As Boolean
        Try
            Dim msg As String = Localize(_sc, _
                "This feature should only be used if you have received instructions " _
                & "from Eltelix indicating there was an issue with the normal return process " _
                & "and the file has been transferred to your organization using a different method." _
                & vbCrLf & vbCrLf _
                & "To work with this file, click OK.")
            ' Button2 (Cancel) is the default, so pressing Enter does not start the manual return.
            If MessageBox.Show(msg, _sc.MsgBoxCaption, _
                System.Windows.Forms.MessageBoxButtons.OKCancel, _
                System.Windows.Forms.MessageBoxIcon.Information, _
                System.Windows.Forms.MessageBoxDefaultButton.Button2) = DialogResult.OK Then
                GetService(service).AcceptResponse()
            End If
            Return True
        Catch ex As ProcessCanceledException
            ' Nothing special to do, just exit gracefully
        Catch ex As Exception
            MessageBox.Show("Unable to accept response: " & vbCrLf & ex.Message, _sc.MsgBoxCaption, _
                MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Try
        Return False
    End Function

    ''' <summary>
    ''' Creates a new updater for each click and releases its unmanaged resources in Finally.
    ''' "update" runs only when VersionCheck passes. Nothing is returned, so the click handler never
    ''' redraws a row after this action.
    ''' </summary>
    Private Sub CreditCardUpdaterAction(ByVal action As String)
        Dim updater As CreditCardUpdater = Nothing
        Dim ex As Exception = Nothing
        Try
            updater = New CreditCardUpdater(_sc)
            Select Case action.ToLower()
                Case "update"
                    If updater.VersionCheck Then
                        updater.UpdateCreditCards()
                    End If
                Case "info"
                    Me.OpenInfoUrl(updater.MoreInfoUrl)
            End Select
        Catch ex2 As ProcessCanceledException
            ' Nothing special to do, just exit gracefully
        Catch ex3 As Exception
            ex = ex3
            MessageBox.Show(ex.Message, _sc.MsgBoxCaption, _
                MessageBoxButtons.OK, MessageBoxIcon.Information)
        Finally
            updater.ReleaseUnmanagedResources()
            updater = Nothing
        End Try
    End Sub

    ''' <summary>
    ''' Creates a new AddressAccelerator for each click and releases it in Finally. "report" and
    ''' "update" run only after PromptForPath returns True; a ProcessCanceledException closes
    ''' silently and other errors show their message.
    ''' </summary>
    Private Sub AddressAcceleratorAction(ByVal action As String)
        Dim addrAccel As AddressAccelerator = Nothing
        Dim ex As Exception = Nothing
        Try
            addrAccel = New AddressAccelerator(_sc)
            Select Case action.ToLower()
                Case "download"
                    addrAccel.Download()
                Case "info"
                    OpenInfoUrl(addrAccel.MoreInfoUrl)
                Case "report"
                    If addrAccel.PromptForPath() Then
                        addrAccel.RunReport()
                    End If
                Case "update"
                    If addrAccel.PromptForPath() Then
                        addrAccel.Validate()
                    End If
            End Select
        Catch ex2 As ProcessCanceledException
            ' Nothing special to do, just exit gracefully
        Catch ex3 As Exception
            ex = ex3
            MessageBox.Show(ex.Message, _sc.MsgBoxCaption, _
                MessageBoxButtons.OK, MessageBoxIcon.Information)
        Finally
            addrAccel.ReleaseUnmanagedResources()
            addrAccel = Nothing
        End Try
    End Sub

    ''' <summary>
    ''' Inserts a row at position index with four cells: info link, submit link, report link, and a
    ''' status cell holding the update, accept, last-updated and newer divs. Every div id follows
    ''' "Service" + numeric id + role, for example "Service3SubmitLinkDivId" for id 3, which
    ''' EnableControls depends on to find them again.
    ''' </summary>
    Private Sub AddServiceToTable(ByVal service As Service, _
            ByVal table As HTMLTable, ByVal index As Integer)
        Dim cell As HTMLTableCell
        Dim row As HTMLTableRow = CType(table.insertRow(index), HTMLTableRow)
        Dim div As HTMLDivElement = AddDivElement(m_doc)

        div.id = "Service" & CType(service.Id, Integer).ToString() & "InfoLinkDivId"
        div.setAttribute("action", "info", 1)
        ' The click handler reads this attribute back with Val to recover the ServiceId.
        div.setAttribute("service", service.Id, 1)
        ' Info and submit links are always enabled; EnableControls sets the enabled state of the
        ' report and update links from the request status.
        div.setAttribute("enabled", "true", 1)
        div.className = "styLinkEmphasized"
        div.noWrap = True
        div.innerText = service.Name
        div.title = service.Text
        AddTableCell(row, "styServiceRow").appendChild(div)

        div = AddDivElement(m_doc)
        div.id = "Service" & CType(service.Id, Integer).ToString() & "SubmitLinkDivId"
        div.setAttribute("action", "submit", 1)
        div.setAttribute("service", service.Id, 1)
        div.setAttribute("enabled", "true", 1)
        div.className = "styLink"
        div.noWrap = True
        div.innerText = "Submit for Update..."
        cell = AddTableCell(row, "styServiceRow")
        With cell
            ' Change style for display only
            .style.textAlign = "center"
            .style.width = "25%"
            .appendChild(div)
        End With

        ' The report div gets no class or enabled attribute here; SetLinkElementEnabled supplies
        ' both when EnableControls runs.
        With AddTableCell(row, "styServiceRow")
            .style.textAlign = "center"
            div = AddDivElement(m_doc)
            div.id = "Service" & CType(service.Id, Integer).ToString() & "ReportLinkDivId"
            div.setAttribute("action", "report", 1)
            div.setAttribute("service", service.Id, 1)
            div.innerText = service.ReportTitle
            div.noWrap = True
            .appendChild(div)
        End With

        ' Left without text or action; EnableControls fills it in according to the request status.
        div = AddDivElement(m_doc)
        div.id = "Service" & CType(service.Id, Integer).ToString() & "UpdateLinkDivId"
        div.setAttribute("service", service.Id, 1)
        div.noWrap = True
        cell = AddTableCell(row, "styServiceRow")
        With cell
            .style.textAlign = "center"
            .appendChild(div)
        End With

        ' The accept, last-updated and newer divs share the fourth cell with the update div and
        ' start hidden once EnableControls runs.
        div = AddDivElement(m_doc)
        div.id = "Service" & CType(service.Id, Integer).ToString() & "AcceptLinkDivId"
        div.setAttribute("service", service.Id, 1)
        div.className = "styLinkSmall"
        div.noWrap = True
        cell.appendChild(div)

        div = AddDivElement(m_doc)
        div.id = "Service" & CType(service.Id, Integer).ToString() & "LastUpdatedDivId"
        div.setAttribute("service", service.Id, 1)
        div.className = "styTextSmall"
        div.noWrap = True
        cell.appendChild(div)

        div = AddDivElement(m_doc)
        div.id = "Service" & CType(service.Id, Integer).ToString() & "NewerLinkDivId"
        div.setAttribute("service", service.Id, 1)
        div.className = "styLinkSmall"
        div.noWrap = True
        cell.appendChild(div)

        ' Called right away so the new row matches the service's current status.
        EnableControls(service.Id)
    End Sub

    ''' <summary>
    ''' First hides and disables the newer and accept links. It then reads CurrentRequest.Status to
    ''' set the submit text, enable the report and update links, and show the accept or newer link
    ''' again where they apply. The last-updated line is shown only for ReadyLocal with a real run
    ''' date. The status is read again from GetService each time.
    ''' </summary>
    Private Sub EnableControls(ByVal service As ServiceId)
        Dim div As HTMLDivElement

        div = GetDivElement(m_doc, "Service" & CType(service, Integer).ToString() & "NewerLinkDivId")
        With div
            .setAttribute("action", "none", 1)
            .setAttribute("enabled", "false", 1)
            .innerText = ""
            .style.display = "none"
            .style.visibility = "hidden"
        End With
        div = Nothing

        div = GetDivElement(m_doc, "Service" & CType(service, Integer).ToString() & "AcceptLinkDivId")
        With div
            .setAttribute("action", "none", 1)
            .setAttribute("enabled", "false", 1)
            .innerText = ""
            .style.display = "none"
            .style.visibility = "hidden"
        End With
        div = Nothing

        ' Submitted, ReadyLocal and Complete read "Submit New Data..."; every other status,
        ' ReadyRemote included, reads "Submit Your Data...".
        Select Case GetService(service).CurrentRequest.Status
            Case Request.ResponseStatus.Submitted, _
                Request.ResponseStatus.ReadyLocal, _
                Request.ResponseStatus.Complete
                GetDivElement(m_doc, "Service" & CType(service, Integer).ToString() & "SubmitLinkDivId").innerText = "Submit New Data..."
            Case Else
                GetDivElement(m_doc, "Service" & CType(service, Integer).ToString() & "SubmitLinkDivId").innerText = "Submit Your Data..."
        End Select

        Select Case GetService(service).CurrentRequest.Status
            ' Results are not back yet, so report and update are disabled and only the manual
            ' return link is offered.
            Case Request.ResponseStatus.Submitted
                SetLinkElementEnabled("Service" & CType(service, Integer).ToString() & "ReportLinkDivId", False)
                SetLinkElementEnabled("Service" & CType(service, Integer).ToString() & "UpdateLinkDivId", False)

                With GetDivElement(m_doc, "Service" & CType(service, Integer).ToString() & "UpdateLinkDivId")
                    .setAttribute("action", "none", 1)
                    .innerText = "Awaiting Update Results"
                End With

                With GetDivElement(m_doc, "Service" & CType(service, Integer).ToString() & "AcceptLinkDivId")
                    .setAttribute("action", "accept", 1)
                    .setAttribute("enabled", "true", 1)
                    .innerText = "(Manual Data Return)"
                    .style.display = "block"
                    .style.visibility = ""
                End With

            ' Results wait remotely: the update link turns into a download action and manual
            ' return stays available.
            Case Request.ResponseStatus.ReadyRemote
                SetLinkElementEnabled("Service" & CType(service, Integer).ToString() & "ReportLinkDivId", False)
                SetLinkElementEnabled("Service" & CType(service, Integer).ToString() & "UpdateLinkDivId", True)

                With GetDivElement(m_doc, "Service" & CType(service, Integer).ToString() & "UpdateLinkDivId")
                    .setAttribute("action", "download", 1)
                    .innerText = "Download Update Results"
                End With

                With GetDivElement(m_doc, "Service" & CType(service, Integer).ToString() & "AcceptLinkDivId")
                    .setAttribute("action", "accept", 1)
                    .setAttribute("enabled", "true", 1)
                    .innerText = "(Manual Data Return)"
                    .style.display = "block"
                    .style.visibility = ""
                End With

            Case Request.ResponseStatus.ReadyLocal
                Dim enableReport As Boolean = True
                ' GivingScore also needs ReportAvailable and report access for the neighbors
                ' group; the cast requires that service's object to be a GivingScore.
                If service = ServiceId.GivingScore Then
                    enableReport = CType(GetService(ServiceId.GivingScore), GivingScore).ReportAvailable _
                        AndAlso _sc.Security.AccessToReports(0, GrpReportBase.SecureGroupId.rgNeighbors, 0, 0)
                End If
                SetLinkElementEnabled("Service" & CType(service, Integer).ToString() & "ReportLinkDivId", enableReport)
                SetLinkElementEnabled("Service" & CType(service, Integer).ToString() & "UpdateLinkDivId", True)

                With GetDivElement(m_doc, "Service" & CType(service, Integer).ToString() & "UpdateLinkDivId")
                    .setAttribute("action", "update", 1)
                    .innerText = "Update Data"
                End With

                With GetService(service)
                    ' The newer-results link appears only here, when local results exist and a
                    ' newer version is available for download.
                    If .CurrentRequest.Response.NewerVersionAvailable Then
                        With GetDivElement(m_doc, "Service" & CType(service, Integer).ToString() & "NewerLinkDivId")
                            .setAttribute("action", "download", 1)
                            .setAttribute("enabled", "true", 1)
                            .innerText = "(Download Updated Results)"
                            .style.display = "block"
                            .style.visibility = ""
                        End With
                    End If
                End With

            ' Covers Complete and any other status: report and update are disabled and the update
            ' div's action becomes none.
            Case Else
                SetLinkElementEnabled("Service" & CType(service, Integer).ToString() & "ReportLinkDivId", False)
                SetLinkElementEnabled("Service" & CType(service, Integer).ToString() & "UpdateLinkDivId", False)

                With GetDivElement(m_doc, "Service" & CType(service, Integer).ToString() & "UpdateLinkDivId")
                    .setAttribute("action", "none", 1)
                    .innerHTML = "&nbsp;"
                End With

        End Select

        With GetService(service)
            If .CurrentRequest.Status = Request.ResponseStatus.ReadyLocal Then
                div = GetDivElement(m_doc, "Service" & CType(service, Integer).ToString() & "LastUpdatedDivId")
                ' 1/1/1900 counts as never run, so the line stays hidden; otherwise it shows, for
                ' example, "Updated on 3/4/2021".
                If .CurrentRequest.LastUpdateRunDate <> #1/1/1900# Then
                    div.innerHTML = "Updated on " & .CurrentRequest.LastUpdateRunDate.ToShortDateString()
                    If .CurrentRequest.LastUpdateCanceled Then
                        ' Adds a second line under the date when the last run was canceled.
                        div.innerHTML &= "<BR>(update was canceled)"
                    End If
                    div.style.display = "block"
                    div.style.visibility = ""
                Else
                    div.style.display = "none"
                    div.style.visibility = "hidden"
                End If
            Else
                With GetDivElement(m_doc, "Service" & CType(service, Integer).ToString() & "LastUpdatedDivId")
                    .style.display = "none"
                    .style.visibility = "hidden"
                End With
            End If
        End With
    End Sub

    Private Function GetService(ByVal service As ServiceId) As Service
        ' Looks up the service by the enum's name, so ServiceId.GivingScore uses the key
        ' "GivingScore".
        Return CType(DES.Utils.DesUtils.GetInstance(_sc).GetServices()(CType(service, ServiceId).ToString()), Service)
    End Function

    ''' <summary>
    ''' Returns True only when the import finished, so a canceled or failed import leaves the row as
    ''' it was.
    ''' </summary>
    Private Function ImportResponse(ByVal service As ServiceId) As Boolean
        Try
            GetService(service).ImportResponse()
            Return True
        Catch ex As ProcessCanceledException
            ' Nothing special to do, just exit gracefully
        Catch ex As Exception
            MessageBox.Show("Unable to import response: " & vbCrLf & ex.Message, _sc.MsgBoxCaption, _
                MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Try
        Return False
    End Function

    ''' <summary>
    ''' Any failure, including the service lookup, is shown as a message instead of being thrown.
    ''' </summary>
    Private Sub OpenInfoUrl(ByVal service As ServiceId)
        Try
            System.Diagnostics.Process.Start(GetService(service).MoreInfoUrl)
        Catch ex As Exception
            MessageBox.Show("Unable to open URL: " & ex.Message, _sc.MsgBoxCaption, _
                MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Try
    End Sub

    ''' <summary>
    ''' Overload for callers that already hold the URL, such as the address accelerator and credit
    ''' card updater actions.
    ''' </summary>
    Private Sub OpenInfoUrl(ByVal url As String)
        Try
            System.Diagnostics.Process.Start(url)
        Catch ex As Exception
            MessageBox.Show("Unable to open URL: " & ex.Message, _sc.MsgBoxCaption, _
                MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Try
    End Sub

    ''' <summary>
    ''' Submits a checkup only while NumberRemainingThisYear is above zero; otherwise it shows a
    ''' message naming the date from EndOfThisYear. A missing-records error puts its message on the
    ''' same line, while other errors start it on a new line.
    ''' </summary>
    Private Sub RequestCheckup()
        Dim checkup As New Checkup(_sc)
        If checkup.NumberRemainingThisYear > 0 Then
            Try
                checkup.CreateRequest()
            Catch ex As ProcessCanceledException
                ' Nothing special to do, just exit gracefully
            Catch ex As NoRecordsFoundException
                MessageBox.Show("Unable to submit request: " & ex.Message, _sc.MsgBoxCaption, _
                    MessageBoxButtons.OK, MessageBoxIcon.Information)
            Catch ex As Exception
                MessageBox.Show("Unable to submit request: " & vbCrLf & ex.Message, _sc.MsgBoxCaption, _
                    MessageBoxButtons.OK, MessageBoxIcon.Information)
            End Try
        Else
            MessageBox.Show("You have used up your free checkup for the year ending " _
                & EndOfThisYear().ToShortDateString() & ".  If you submitted a request for " _
                & "a free checkup recently, and have not yet heard back from Eltelix, " _
                & "you will shortly.  " & vbCrLf & vbCrLf _
                & "You may submit a new request for a free checkup next year.", _
                _sc.MsgBoxCaption, MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If
    End Sub

    ''' <summary>
    ''' The click handler ignores the return value, so running a report never redraws the row.
    ''' </summary>
    Private Function RunReport(ByVal service As ServiceId) As Boolean
        Try
            GetService(service).RunReport()
            Return True
        Catch ex As ProcessCanceledException
            ' Nothing special to do, just exit gracefully
        Catch ex As Exception
            MessageBox.Show("Unable to display report: " & vbCrLf & ex.Message, _sc.MsgBoxCaption, _
                MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Try
        Return False
    End Function

#End Region

#Region "Interface Modification"

    ''' <summary>
    ''' The enabled attribute written here is what the click handler checks. Any lookup failure,
    ''' such as an id not in the page, is swallowed, so the call then has no effect.
    ''' </summary>
    Private Sub SetLinkElementEnabled(ByVal id As String, ByVal enabled As Boolean)
        Try
            Dim el As HTMLDivElement = GetDivElement(m_doc, id)
            If enabled Then
                el.className = "styLink"
                el.setAttribute("enabled", "true", 1)
            Else
                el.className = ""
                el.setAttribute("enabled", "false", 1)
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Writes the version, then inserts rows from position 2 onward: services that support a
    ''' checkup first, the rest after a gap of two. For example, with three checkup services they
    ''' take rows 2, 3 and 4; index then reaches 5, and the other services start at row 7, leaving
    ''' two markup rows between the groups.
    ''' </summary>
    Private Sub SetupDocument()

        ' Add version number to page
        GetDivElement(m_doc, "VersionDivId").innerText = Version()

        Dim addrAccel As AddressAccelerator
        Dim table As HTMLTable = GetTable(m_doc, "ServicesTableId")
        Dim index As Integer = 2

        For Each service As Service In DES.Utils.DesUtils.GetInstance(_sc).GetServices()
            If service.SupportsCheckup Then
                AddServiceToTable(service, table, index)
                index += 1
            End If
        Next service
        index += 2
        For Each service As Service In DES.Utils.DesUtils.GetInstance(_sc).GetServices()
            If Not service.SupportsCheckup Then
                AddServiceToTable(service, table, index)
                index += 1
            End If
        Next service

        ' A temporary AddressAccelerator supplies the text and tooltip of the Service1 info link
        ' and is released right after.
        addrAccel = New AddressAccelerator(_sc)
        With GetDivElement(m_doc, "Service1InfoLinkDivId")
            .innerText = addrAccel.Name
            .title = addrAccel.Text
        End With

        addrAccel.ReleaseUnmanagedResources()
    End Sub

#End Region

#Region "Division"

    ''' <summary>
    ''' Visibility and display are set together on each panel, so a panel is hidden or shown by both
    ''' properties.
    ''' </summary>
    Private Sub ShowLoading()
        GetDivElement(m_doc, "LoadingDivId").style.visibility = ""
        GetDivElement(m_doc, "LoadingDivId").style.display = "block"
        GetDivElement(m_doc, "ConsoleDivId").style.visibility = "hidden"
        GetDivElement(m_doc, "ConsoleDivId").style.display = "none"
    End Sub

    ''' <summary>
    ''' Hides the loading panel, shows the console, and adds the bottom background image repeated
    ''' across the page width.
    ''' </summary>
    Private Sub ShowConsole()

        GetDivElement(m_doc, "LoadingDivId").style.visibility = "hidden"
        GetDivElement(m_doc, "LoadingDivId").style.display = "none"

        GetDivElement(m_doc, "ConsoleDivId").style.visibility = ""
        GetDivElement(m_doc, "ConsoleDivId").style.display = "block"

        With CType(m_doc, DispHTMLDocument).body.style
            .backgroundImage = "url(desHtml\img\des_bottom.jpg)"
            .backgroundPositionY = "bottom"
            .backgroundRepeat = "repeat-x"
        End With
    End Sub

    ''' <summary>
    ''' Hides the loading and console panels and shows the error panel, with the message appended
    ''' after a bold heading as HTML.
    ''' </summary>
    Private Sub ShowError(ByVal message As String)
        GetDivElement(m_doc, "LoadingDivId").style.visibility = "hidden"
        GetDivElement(m_doc, "LoadingDivId").style.display = "none"

        GetDivElement(m_doc, "ErrorDivId").style.visibility = ""
        GetDivElement(m_doc, "ErrorDivId").style.display = "block"

        GetDivElement(m_doc, "ConsoleDivId").style.visibility = "hidden"
        GetDivElement(m_doc, "ConsoleDivId").style.display = "none"
        With GetDivElement(m_doc, "ErrorDivId")
            .style.visibility = ""
            .style.display = "block"
            .innerHTML = "<B>Unable to load Data Health Center:</B><BR><BR>" & message
        End With
    End Sub

#End Region
End Class
End Namespace
