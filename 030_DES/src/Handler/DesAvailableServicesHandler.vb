Imports DES.Utils

Namespace Handler

    Partial Public Class DesAvailableServicesHandler

        Private Const AVAILABLE_SERVICES_CONTAINER As String = "available-services-list"
        Private Const AVAILABLE_SERVICE_SNIPPET As String = "AvailableServiceSnippet.html"

        ''' <summary>
        ''' Adds one service's entry (name, what it finds, price, description, icon) to the page and
        ''' joins its links: "get-data-NAME" opens the service's information, "submit-data-NAME"
        ''' goes to the services console.
        ''' </summary>
        Private Sub AppendAvailableServiceSnippet(ByVal loader As HtmlLoader, ByVal name As String, ByVal availableText As String, ByVal price As String, ByVal longDesc As String, ByVal icon As String)
            Dim slug As String = name.ToLowerInvariant().Replace(" ", "-")
            Dim metadata As New Dictionary(Of String, String) From {
                {"{{SERVICE_ID}}", slug},
                {"{{SERVICE_NAME}}", name},
                {"{{AVAILABLE_TEXT}}", availableText},
                {"{{PRICE}}", price},
                {"{{LONG_DESC}}", longDesc},
                {"{{ICON}}", icon}}
            loader.AppendSnippet(_doc, AVAILABLE_SERVICES_CONTAINER, AVAILABLE_SERVICE_SNIPPET, metadata)

            Dim infoLink As mshtml.HTMLAnchorEvents_Event = handlerUtils.GetAnchorElementForEvents("get-data-" & slug)
            If infoLink IsNot Nothing Then AddHandler infoLink.onclick, AddressOf OpenMoreInfoUrlEvent
            Dim submitLink As mshtml.HTMLAnchorEvents_Event = handlerUtils.GetAnchorElementForEvents("submit-data-" & slug)
            If submitLink IsNot Nothing Then AddHandler submitLink.onclick, AddressOf SubmitDataClickEvent
        End Sub

    End Class

    ''' <summary>
    ''' The data quality scorecard page: the page file's body, with the navigation bar on the
    ''' scorecard link.
    ''' </summary>
    <CLSCompliant(False)> _
    Public Class DhcScorecardHandler
        Inherits BaseEventHandler

        Public Const PAGE_NAME As String = "dhc_scorecard"

        Public Overrides ReadOnly Property navBarId() As String
            Get
                Return "data-quality-scorecard-link"
            End Get
        End Property

        Public Overrides Function GetPageName() As String
            Return PAGE_NAME
        End Function

        ''' <summary>
        ''' The page's body, then the findings of the scorecard chosen last (the first one when
        ''' none was): each count with the share of similar organizations. Reading it makes it the
        ''' current scorecard, which the available services page prices from.
        ''' </summary>
        Public Overrides Sub InitializeHtml()
            MyBase.InitializeHtml()
            Dim parser As New ScorecardParser(_sc)
            Dim names As List(Of String) = parser.ScorecardNames
            If names.Count = 0 Then
                handlerUtils.SetElementHtmlById("scorecard-content", "No scorecard is available for your database.")
                Return
            End If
            Dim name As String = parser.GetCurrentFilterType()
            If String.IsNullOrEmpty(name) OrElse Not names.Contains(name) Then name = names(0)
            Dim data As Dictionary(Of String, Dictionary(Of String, String)) = parser.FilteredScorecardData(name)
            Dim html As New Text.StringBuilder()
            html.Append("<h3 id=""scorecard-name"">" & Web.HttpUtility.HtmlEncode(name) & "</h3><table id=""scorecard-findings"">")
            For Each key As String In data.Keys
                If key = "Metadata" OrElse Not data(key).ContainsKey("count") Then Continue For
                Dim similar As String = Nothing
                data(key).TryGetValue("similarOrgPercent", similar)
                html.Append("<tr><td>" & Web.HttpUtility.HtmlEncode(key) & "</td><td>" & Web.HttpUtility.HtmlEncode(data(key)("count")) & "</td><td>" &
                            If(String.IsNullOrEmpty(similar), "", Web.HttpUtility.HtmlEncode(similar) & "% of similar organizations") & "</td></tr>")
            Next
            html.Append("</table>")
            handlerUtils.SetElementHtmlById("scorecard-content", html.ToString())
        End Sub

        Public Overrides Sub InitializeEvents()
        End Sub

        Public Overrides Sub CloseEvents()
        End Sub

    End Class

End Namespace
