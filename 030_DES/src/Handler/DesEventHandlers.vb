' Three page handlers for an HTML user interface driven through mshtml, each derived from
' BaseEventHandler and keyed by its PAGE_NAME. InitializeEvents looks up elements by id through
' handlerUtils and stores them in WithEvents fields, which activates the matching Handles methods,
' and CloseEvents sets those fields to Nothing to detach them. Navigation clicks call
' HtmlLoader.GetInstance(_sc, _doc).LoadPage with a target page name. The available-services page
' builds its list in InitializeHtml from scorecard data, then fills in service types left out from
' ServiceConstants.
Imports System.Windows.Forms
Imports DES.Services
Imports DES.Utils

Namespace Handler

    <CLSCompliant(False)> _
    Public Class DesNavbarHandler
        Inherits BaseEventHandler

        Public Const PAGE_NAME As String = "des_navbar"

        Private Const TOP_NAV_ID As String = "top-nav"
        Private Const DATA_QUALITY_SCORECARD_LINK As String = "data-quality-scorecard-link"
        Private Const AVAILABLE_SERVICES_LINK As String = "available-services-link"
        Private Const DATA_HEALTH_CENTER_LINK As String = "data-health-center-link"

        ''' <summary>
        ''' Assigning one of these WithEvents fields subscribes its Handles method to onclick, and
        ''' setting it to Nothing unsubscribes it.
        ''' </summary>
        Private WithEvents scorecardButtonEvent As mshtml.HTMLElementEvents_Event
        Private WithEvents servicesButtonEvent As mshtml.HTMLElementEvents_Event
        Private WithEvents dataHealthCenterButtonEvent As mshtml.HTMLElementEvents_Event

        Private WithEvents m_doc As mshtml.HTMLDocument


        Public Overrides Function GetPageName() As String
            Return PAGE_NAME
        End Function

        ''' <summary>
        ''' The navbar adds no markup of its own and only wires click events.
        ''' </summary>
        Public Overrides Sub InitializeHtml()
        End Sub

        Public Overrides Sub InitializeEvents()
            'Select top nav elements to the events.
            scorecardButtonEvent = handlerUtils.GetDivElementForEvent(DATA_QUALITY_SCORECARD_LINK)
            servicesButtonEvent = handlerUtils.GetDivElementForEvent(AVAILABLE_SERVICES_LINK)
            dataHealthCenterButtonEvent = handlerUtils.GetDivElementForEvent(DATA_HEALTH_CENTER_LINK)
        End Sub

        ''' <summary>
        ''' Clearing the fields drops the onclick subscriptions, so the link handlers stop firing
        ''' once the page is closed.
        ''' </summary>
        Public Overrides Sub CloseEvents()
            scorecardButtonEvent = Nothing
            servicesButtonEvent = Nothing
            dataHealthCenterButtonEvent = Nothing
        End Sub

        Private Function ScorecardClickEvent() As Boolean Handles scorecardButtonEvent.onclick
            Logger.Log("redirect to scorecard link")

            Dim loader As HtmlLoader = HtmlLoader.GetInstance(_sc, _doc)
            loader.LoadPage("dhc_scorecard")

            Return True
        End Function

        Private Function ServicesClickEvent() As Boolean Handles servicesButtonEvent.onclick
            Logger.Log("redirect to services link")

            Dim loader As HtmlLoader = HtmlLoader.GetInstance(_sc, _doc)
            loader.LoadPage("des_available_services")

            Return True
        End Function

        ''' <summary>
        ''' The loading dialog is modal, so des_services loads only after the dialog closes. The
        ''' form is disposed explicitly because a form shown with ShowDialog is not disposed when it
        ''' closes.
        ''' </summary>
        Private Function DataHealthCenterClickEvent() As Boolean Handles dataHealthCenterButtonEvent.onclick
            Logger.Log("redirect to services link")

            Dim loader As HtmlLoader = HtmlLoader.GetInstance(_sc, _doc)
            Dim loadingForm = New DhcLoadingForm(_sc, _doc)
            loadingForm.ShowDialog()
            loadingForm.Dispose()

            loader.LoadPage("des_services")

            Return True
        End Function

    End Class


    <CLSCompliant(False)> _
    Partial Public Class DesAvailableServicesHandler
        Inherits BaseEventHandler

        Public Const PAGE_NAME As String = "des_available_services"

        Private m_scorecardParser As ScorecardParser = Nothing
        Private m_scorecardServices As ScorecardServices = Nothing


        Private WithEvents chatWithSalesLink As mshtml.HTMLAnchorEvents_Event

        ''' <summary>
        ''' Matches the navbar's AVAILABLE_SERVICES_LINK id.
        ''' </summary>
        Public Overrides ReadOnly Property navBarId() As String
            Get
                Return "available-services-link"
            End Get
        End Property

        Public Overrides Sub CloseEvents()
        End Sub

        Public Overrides Function GetPageName() As String
            Return PAGE_NAME
        End Function

        ''' <summary>
        ''' Appends one snippet per scorecard service in SortedServices order, with its yearly
        ''' price, and records each ServiceClassType. Every entry of ServiceConstants.ServiceTypes
        ''' not recorded then gets a snippet with an empty price.
        ''' </summary>
        Public Overrides Sub InitializeHtml()
            MyBase.InitializeHtml()

            Try
                Dim addedServices As List(Of String) = New List(Of String)()
                Dim loader As HtmlLoader = HtmlLoader.GetInstance(_sc, _doc)

                ' This inner Try keeps the fallback loop running when scorecard parsing fails. In
                ' that case addedServices holds only the services added before the failure, or
                ' none at all, so the remaining types still render from constants.
                Try
                    m_scorecardParser = New ScorecardParser(_sc)
                    Dim filterType As String = m_scorecardParser.GetCurrentFilterType()

                    m_scorecardServices = New ScorecardServices(m_scorecardParser.FilteredScorecardData(filterType))

                    For Each service As ServiceBase In m_scorecardServices.SortedServices
                        Dim name = service.ServiceName
                        Dim priceString = service.YearlyPriceString

                        AppendAvailableServiceSnippet(loader, name, service.AvailableText, priceString, service.LongDesc, service.Icon)
                        addedServices.Add(service.ServiceClassType)
                    Next
                Catch ex As Exception
                    Logger.Log(ex.ToString())
                End Try

                Dim constants As ServiceConstants = New ServiceConstants()

                ' CallByName builds property names from the type string. For a type "X" it reads
                ' XServiceName, XAvailableText, XLongDesc and XIcon. A missing property throws to
                ' the outer Catch, which skips every later type.
                For Each serviceType As String In ServiceConstants.ServiceTypes

                    ' List.Contains compares strings exactly and case-sensitively, so
                    ' ServiceClassType must match the ServiceTypes entry character for character.
                    If Not addedServices.Contains(serviceType) Then
                        AppendAvailableServiceSnippet(loader,
                                                  CStr(CallByName(constants, serviceType & "ServiceName", CallType.Get)),
                                                  CStr(CallByName(constants, serviceType & "AvailableText", CallType.Get)),
                                                  "",
                                                  CStr(CallByName(constants, serviceType & "LongDesc", CallType.Get)),
                                                  CStr(CallByName(constants, serviceType & "Icon", CallType.Get)))
                    End If
                Next

            Catch ex As Exception
                Logger.Log(ex.ToString())
            End Try
        End Sub

        Public Overrides Sub InitializeEvents()
            chatWithSalesLink = handlerUtils.GetAnchorElementForEvents("chat-with-sales-link")
        End Sub

        Private Function ChatWithSalesClickEvent() As Boolean Handles chatWithSalesLink.onclick
            Try
                handlerUtils.OpenLinkInExternalBrowser("https://www.vendor.example/chat-sales")
            Catch ex As Exception
                ' A launch failure is shown as an informational message box instead of being
                ' raised to the page.
                MessageBox.Show("Unable to open URL: " & ex.Message, _sc.MsgBoxCaption, MessageBoxButtons.OK, MessageBoxIcon.Information)
            End Try
        End Function

        ''' <summary>
        ''' Sends the browser to des_services. Any loader failure is reported with a plain message
        ''' box.
        ''' </summary>
        Private Function SubmitDataClickEvent() As Boolean
            Try
                Logger.Log("Redirect to services link")
                Dim loader As HtmlLoader = HtmlLoader.GetInstance(_sc, _doc)
                loader.LoadPage("des_services")
            Catch ex As Exception
                MessageBox.Show("Unable to redirect to services link")
            End Try
        End Function

        Private Function OpenMoreInfoUrlEvent() As Boolean
            Try
                ' The clicked anchor is read from the window's current event, so this method gives
                ' a result only while a click on an anchor is being handled. Otherwise the cast or
                ' the access throws and is caught below.
                Dim serviceLink As mshtml.HTMLAnchorElement = CType(_doc.parentWindow.[event].srcElement, mshtml.HTMLAnchorElement)
                ' The anchor id becomes a service name. For example, "get-data-foo-bar" becomes
                ' "foo-bar", then "foo bar", then "Foo Bar" under the current culture's title
                ' casing.
                Dim serviceName = System.Globalization.CultureInfo.CurrentCulture.TextInfo.ToTitleCase(DirectCast(serviceLink, mshtml.DispHTMLAnchorElement).id.Replace("get-data-", "").Replace("-", " "))

                handlerUtils.OpenLinkInExternalBrowser(DES.Services.ScorecardServices.GetInfoUrlFromServiceName(serviceName))
            Catch ex As Exception
                MessageBox.Show("Unable to open URL: " & ex.Message, _sc.MsgBoxCaption, MessageBoxButtons.OK, MessageBoxIcon.Information)
            End Try
        End Function
    End Class


    <CLSCompliant(False)> _
    Public Class DesScorecardErrorHandler
        Inherits BaseEventHandler

        Public Const PAGE_NAME As String = "des_scorecard_error"

        ''' <summary>
        ''' Wired to the "case-central-link" anchor in InitializeEvents.
        ''' </summary>
        Private WithEvents caseCentralElement As mshtml.HTMLAnchorEvents_Event

        Public Overrides Sub CloseEvents()
        End Sub

        Public Overrides Sub InitializeEvents()
            caseCentralElement = handlerUtils.GetAnchorElementForEvents("case-central-link")
        End Sub

        Public Overrides Function GetPageName() As String
            Return PAGE_NAME
        End Function

        ''' <summary>
        ''' Process.Start passes the URL to the system's default handler, and this method has no Try
        ''' block of its own.
        ''' </summary>
        Private Function CaseCentralClickEvent() As Boolean Handles caseCentralElement.onclick
            System.Diagnostics.Process.Start("https://www.vendor.example/casecentral/createacase.aspx")
        End Function
    End Class


End Namespace
