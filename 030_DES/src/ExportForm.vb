' Runs a tabbed wizard that collects export options for one external data service, writes them
' into a report instance's parameters and a saved property bag, and, for the email-finder service,
' previews an opt-out email in an embedded browser. The constructor builds and lays out controls,
' binds them to report parameters through a ReportFormHandler, then pushes stored values into
' them. Tab visibility events load the email page or rebuild the summary as the user moves through
' the tabs. Submit copies control values back, validates tab by tab, captures the email's plain
' text, saves the property bag and clears the canceled flag. The host must call
' ReleaseUnmanagedResources to free the COM objects the form holds.
#Region "Imports Statements"
Imports Eltelix.PIA.RE7
Imports Eltelix.PIA.RE7.REQUEX
Imports RepBo18 = Eltelix.PIA.RE7.RepBo18
Imports System.Text.RegularExpressions
Imports System.Runtime.InteropServices
Imports System.ComponentModel
Imports System.Reflection
#End Region

''' <summary>
'''   Unmanaged Resources:  Yes
''' </summary>
''' <remarks></remarks>
Partial Friend NotInheritable Class ExportForm
  Implements BBInterfaces.IBBReportCustomForm, BBInterfaces.IBBReportCustomFormHelp, IMessageFilter


#Region "Member Variables"

  ''' <summary>
  ''' Session context shared by every COM object the form creates; the constructor reads it from the
  ''' service before anything else uses it.
  ''' </summary>
  Private _sc As BBInterfaces.IBBSessionContext
  Private _service As Service
  Private _ri As BBInterfaces.IBBReportInstance
  Private _fd As BBInterfaces.IBBFormMetaData
  Private _helper As ReportUI.CDotNetHelper
  Private _customTabs As BBInterfaces.IBBSortedCollection
  ''' <summary>
  ''' Holds the contact and opt-out email fields that are saved outside the report parameters;
  ''' LoadProperties fills controls from it and SaveProperties writes them back.
  ''' </summary>
  Private _properties As ExportFormPropertyBag
  ''' <summary>
  ''' Binds controls to report-specific parameters; it is created in SetupFormHandler, so handlers
  ''' that fire before that point must check it for Nothing.
  ''' </summary>
  Private _fh As ReportFormHandler
  ''' <summary>
  ''' Starts True so that closing by Cancel, the title bar or any path other than a successful
  ''' submit reports the form as canceled; only btnSubmit_Click sets it to False.
  ''' </summary>
  Private _canceled As Boolean = True
  ''' <summary>
  ''' Background color for required inputs, taken from a user preference in the constructor before
  ''' SetupControls applies it.
  ''' </summary>
  Private _requiredColor As Color
  ''' <summary>
  ''' Set when the product is the search product; it gates adding the haphazard query type to the
  ''' query lookup.
  ''' </summary>
  Private _hasSearch As Boolean
  ''' <summary>
  ''' One-time guard for LoadEmailDocument, so the browser navigates and the message filter is
  ''' registered only once per form.
  ''' </summary>
  Private _documentLoaded As Boolean = False
  ''' <summary>
  ''' Cleared by NavigateTo and set by browser_DocumentComplete; NavigateTo pumps messages until it
  ''' turns True.
  ''' </summary>
  Private _navigateComplete As Boolean = False
  ''' <summary>
  ''' The loaded email page; it stays Nothing until the first DocumentComplete, and every span
  ''' refresh or bolding helper does nothing while it is Nothing.
  ''' </summary>
  Private _docEmail As mshtml.HTMLDocument
  Private _optOutEmailBody As String
  ''' <summary>
  ''' True while Backspace is held down inside the browser, so browser_BeforeNavigate2 cancels any
  ''' navigation started during that time.
  ''' </summary>
  Private _eatKeystroke As Boolean = False
  ''' <summary>
  ''' Tracks whether Ctrl is held in the browser, so F, P and N are swallowed only as Ctrl shortcuts
  ''' and not as plain typing.
  ''' </summary>
  Private _controlDown As Boolean = False

#End Region

#Region "Constructors/Destructors"

  ''' <summary>
  ''' The order matters: the user preferences must be read before SetupControls colors the required
  ''' fields, the combos must be filled by SetupControls before the form handler pushes stored
  ''' values, and _fd must exist before the address selection menu can open the custom parameter
  ''' form.
  ''' </summary>
  Public Sub New(ByVal service As Service, ByVal ri As BBInterfaces.IBBReportInstance)
    MyBase.New()

    'This call is required by the Windows Form Designer.
    InitializeComponent()

    _service = service
    _sc = _service.SessionContext
    _ri = ri
    _properties = New ExportFormPropertyBag(_sc)

    ' The common-code object is used here only to read two values, then it is closed and released
    ' at once so the form does not hold it.
    Dim x As RELibB.CCommonCode = CreateInSameApartment(_sc, "RELibB7.CCommonCode")
    x.Init(_sc)

    ' The preference comes back as a string; Val turns text that is not numeric into 0, and that
    ' is then converted to a color.
    _requiredColor = CColor(CLng(Val(x.Users_GetUserPref(BBInterfaces.EUSERFields.USERSFld_ColorReqDataEntries))))
    _hasSearch = x.ProductIs(BBInterfaces.EBBProductTypes.ebbSearch)

    x.CloseDown()
    Marshal.ReleaseComObject(x)
    x = Nothing

    SetupControls()
    SetupFormHandler()
    TransferDataToControls()

    _helper = CreateInSameApartment(_sc, "REReportUI7.CDotNetHelper")
    _helper.Init(_sc)
    ' The form definition is kept for the life of the form because mnuIncludeAddresses_Click
    ' passes it to the custom parameter form.
    _fd = _helper.GetFormDefinitionObject("CFrmDef_DESIntegration")
    _fd.Init(_sc, _ri)
  End Sub

#End Region

#Region "Properties"

  ''' <summary>
  ''' Read by the caller after the dialog closes; True unless the submit path ran to the end.
  ''' </summary>
  Public ReadOnly Property Canceled() As Boolean
    Get
      Return _canceled
    End Get
  End Property

  ''' <summary>
  ''' Plain text of the opt-out email body as it was shown when Submit succeeded; it stays Nothing
  ''' if the form was canceled.
  ''' </summary>
  Public ReadOnly Property OptOutEmailBody() As String
    Get
      Return _optOutEmailBody
    End Get
  End Property

#End Region

#Region "Destructors"

  ''' <summary>
  ''' Each COM release has its own Try block so that one failure cannot skip the others, and each
  ''' Finally clears the field so a second call does nothing. The handler and the property bag
  ''' release their own resources last, then the plain references are dropped.
  ''' </summary>
  Public Sub ReleaseUnmanagedResources() Implements BBInterfaces.IBBReportCustomForm.ReleaseUnmanagedResources
    Try
      If Not _customTabs Is Nothing Then
        _customTabs.RemoveAll()
        Marshal.ReleaseComObject(_customTabs)
      End If
    Catch ex As Exception
    Finally
      _customTabs = Nothing
    End Try

    Try
      If Not _fd Is Nothing Then
        _fd.CloseDown()
        Marshal.ReleaseComObject(_fd)
      End If
    Catch ex As Exception
    Finally
      _fd = Nothing
    End Try

    Try
      If Not _helper Is Nothing Then
        _helper.CloseDown()
        Marshal.ReleaseComObject(_helper)
      End If
    Catch ex As Exception
    Finally
      _helper = Nothing
    End Try

    Try
      If Not _docEmail Is Nothing Then
        Marshal.ReleaseComObject(_docEmail)
      End If
    Catch ex As Exception
    Finally
      _docEmail = Nothing
    End Try

    If Not _fh Is Nothing Then
      _fh.ReleaseUnmanagedResources()
    End If
    _fh = Nothing


    If Not _properties Is Nothing Then
      _properties.ReleaseUnmanagedResources()
    End If
    _properties = Nothing

    _ri = Nothing
    _sc = Nothing
  End Sub

#End Region

#Region "Interface Implementations"

#Region "BBInterfaces.IBBReportCustomForm Implementations"

  ''' <summary>
  ''' Built lazily on first request. Tab positions are numbered from 1 in the order added, so with
  ''' both the individuals and organizations flags in the key indicator mask the tabs are
  ''' Individuals at 1 and Organizations at 2, and with only organizations it is Organizations at 1.
  ''' The tags 6 and 7 are the keys HelpContextId switches on.
  ''' </summary>
  Private ReadOnly Property CustomTabs() As BBInterfaces.IBBSortedCollection Implements BBInterfaces.IBBReportCustomForm.CustomTabs
    Get
      If IsNothing(_customTabs) Then
        Dim iKey As Integer = 1
        Dim oTab As BBInterfaces.IBBTabDefinition

        ' Each tab definition is released once it is added, so after this block the collection is
        ' the only holder the form keeps.
        _customTabs = CreateInSameApartment(_sc, "BBCor7.CBBStandardCollection")

        If (_service.KeyIndicatorMask And KIMASK_INDS) = KIMASK_INDS Then
          oTab = _helper.GetTabDefinition("&Individuals", iKey, 6)
          _customTabs.Add(oTab, "K" & 6, iKey)
          Marshal.ReleaseComObject(oTab)
          oTab = Nothing
          iKey = iKey + 1
        End If
        If (_service.KeyIndicatorMask And KIMASK_ORGS) = KIMASK_ORGS Then
          oTab = _helper.GetTabDefinition("&Organizations", iKey, 7)
          _customTabs.Add(oTab, "K" & 7, iKey)
          Marshal.ReleaseComObject(oTab)
          oTab = Nothing
        End If
      End If

      Return _customTabs
    End Get
  End Property

  Private ReadOnly Property CustomFormText() As String Implements BBInterfaces.IBBReportCustomForm.Text
    Get
      Return "Addresses to Check"
    End Get
  End Property

  Private ReadOnly Property CustomFormValueSet() As String Implements BBInterfaces.IBBReportCustomForm.ValueSet
    Get
      Return "AddressesToInclude"
    End Get
  End Property

#End Region

#Region "BBInterfaces.IBBReportCustomFormHelp Implementations"

  ''' <summary>
  ''' Maps a tab tag to a help topic: 6 and 7 are the tab tags set in CustomTabs, and -1 is the
  ''' General tab. Any other tag leaves the Integer at its default and returns 0.
  ''' </summary>
  Private ReadOnly Property HelpContextId(ByVal eTabKey As Integer) As Integer Implements BBInterfaces.IBBReportCustomFormHelp.HelpContextId
    Get
      Dim iContextId As Integer
      Select Case eTabKey
        Case 6
          iContextId = _service.HelpContextId(Common.HelpContext.IndividualAddressSelection)
        Case 7
          iContextId = _service.HelpContextId(Common.HelpContext.OrganizationAddressSelection)
        Case -1 ' NOTE:  -1 is the tag of the General tab
          iContextId = ReportUI.EReR_ProfileCustomizationTabs.ReR_bbtCustomGeneralTab0
      End Select
      Return iContextId
    End Get
  End Property

  Private ReadOnly Property HelpFile() As String Implements BBInterfaces.IBBReportCustomFormHelp.HelpFile
    Get
      Return g_helpFile
    End Get
  End Property

#End Region

#Region "System.Windows.Forms.IMessageFilter Implementations"

  ''' <summary>
  ''' Sees every message before it is dispatched; returning True swallows it. Filtering happens only
  ''' while the opt-out email tab is shown and the target window is not one of the form's own
  ''' controls on that tab, so the text boxes still get their keys while the browser loses
  ''' navigation, print, find and context-menu input.
  ''' </summary>
  Private Function PreFilterMessage(ByRef message As System.Windows.Forms.Message) As Boolean Implements System.Windows.Forms.IMessageFilter.PreFilterMessage
    Dim key As Keys

    If tabEmail2.Visible AndAlso IsProbablyBrowserHWnd(message.HWnd) Then
      ' For key messages the low 16 bits of WParam hold the virtual-key code, which maps straight
      ' onto the Keys enumeration.
      key = CType(message.WParam.ToInt32() And &HFFFF, System.Windows.Forms.Keys)

      ' WM_KEYDOWN, WM_KEYUP, WM_SYSKEYDOWN, WM_SYSKEYUP
      If message.Msg = WM_KEYDOWN OrElse message.Msg = WM_KEYUP OrElse message.Msg = WM_SYSKEYDOWN OrElse message.Msg = WM_SYSKEYUP Then
        Select Case key
          Case Keys.RButton
            ' Right click
            Return True
          Case Keys.BrowserBack, Keys.BrowserFavorites, Keys.BrowserForward, Keys.BrowserHome, Keys.BrowserRefresh, Keys.BrowserSearch, Keys.BrowserStop _
            , Keys.F5
            ' Standard browser hotkeys and F5 refresh
            Return True
          Case Keys.F, Keys.P, Keys.N
            ' Control+F, Control+P and Control+N
            If _controlDown Then
              Return True
            End If
          ' Backspace is not swallowed here, since the browser may still need it for editing; it
          ' only raises the flag that makes BeforeNavigate2 cancel a back navigation while the key
          ' is down.
          Case Keys.Back
            ' Backspace navigation to previous document
            If message.Msg = WM_KEYDOWN Then
              _eatKeystroke = True
            ElseIf message.Msg = WM_KEYUP Then
              _eatKeystroke = False
            End If
          Case Keys.ControlKey
            ' Ctrl key state is tracked so that eating only applies when shortcut keys involved
            If message.Msg = WM_KEYDOWN Then
              _controlDown = True
            ElseIf message.Msg = WM_KEYUP Then
              _controlDown = False
            End If
          Case Keys.F1
        End Select
      ElseIf message.Msg = WM_RBUTTONDOWN OrElse message.Msg = WM_RBUTTONUP OrElse message.Msg = WM_RBUTTONDBLCLK Then
        ' Right mouse button
        Return True
      End If
    End If

    ' Anything not matched above passes through to normal dispatch.
    Return False
  End Function

#End Region

#End Region

#Region "Event Handlers"

#Region "Browser Event Handlers"

  ''' <summary>
  ''' Puts the cursor back to the default arrow whenever the form gets focus, clearing any wait
  ''' cursor left by earlier work.
  ''' </summary>
  Private Sub ExportForm_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Activated
    System.Windows.Forms.Cursor.Current = Cursors.Default
  End Sub

  ''' <summary>
  ''' Removes the message filter so the application stops routing messages to a closing form; errors
  ''' are ignored because the filter is added only once the email page has loaded.
  ''' </summary>
  Private Sub ExportForm_Closing(ByVal sender As Object, ByVal e As CancelEventArgs) Handles MyBase.Closing
    Try
      Application.RemoveMessageFilter(Me)
    Catch ex As Exception
    End Try
  End Sub

  ''' <summary>
  ''' Shows the create-request help topic whatever tab is active, and marks the event handled so the
  ''' default help handling does not also run.
  ''' </summary>
  Private Sub ExportForm_HelpRequested(ByVal sender As Object, ByVal helpevent As System.Windows.Forms.HelpEventArgs) Handles MyBase.HelpRequested
    Help.ShowHelp(Me, g_helpFile, HelpNavigator.TopicId, _service.HelpContextId(Common.HelpContext.CreateRequest).ToString)
    helpevent.Handled = True
  End Sub

  Private Sub ExportForm_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
    CenterFormOnMain(_sc, Me)
  End Sub

  ''' <summary>
  ''' Cancels browser navigation only while Backspace is held, which blocks backspace going to the
  ''' previous page without stopping the initial page load.
  ''' </summary>
  Private Sub browser_BeforeNavigate2(ByVal sender As Object, ByVal e As AxSHDocVw.DWebBrowserEvents2_BeforeNavigate2Event) Handles browser.BeforeNavigate2
    If _eatKeystroke Then
      e.cancel = True
    End If
  End Sub

  ''' <summary>
  ''' Runs once the page finishes loading. The page background is set to the system control color so
  ''' it blends with the form; for example a control color of R=240, G=240, B=240 gives the string
  ''' rgb(240,240,240). The spans are then filled from the text boxes, and the completion flag is
  ''' set last so NavigateTo returns only after the document is ready.
  ''' </summary>
  Private Sub browser_DocumentComplete(ByVal sender As Object, ByVal e As AxSHDocVw.DWebBrowserEvents2_DocumentCompleteEvent) Handles browser.DocumentComplete
    Dim bodyBackgroundColor As String

    _docEmail = CType(browser.Document, mshtml.HTMLDocument)
    bodyBackgroundColor = "rgb(" & System.Drawing.SystemColors.Control.R & "," & System.Drawing.SystemColors.Control.G & "," & System.Drawing.SystemColors.Control.B & ")"
    CType(_docEmail, mshtml.DispHTMLDocument).documentElement.style.backgroundColor = bodyBackgroundColor

    RefreshEmailDocument()

    _navigateComplete = True
  End Sub

#End Region

#Region "Tab Event Handlers"

  Private Sub tabGeneral_VisibleChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles tabGeneral.VisibleChanged
    EnableNavigationButtons()
  End Sub

  Private Sub tabContact_VisibleChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles tabContact.VisibleChanged
    EnableNavigationButtons()
  End Sub

  Private Sub tabEmail_VisibleChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles tabEmail.VisibleChanged
    EnableNavigationButtons()
  End Sub

  ''' <summary>
  ''' The navigation buttons are disabled before loading because the load pumps messages while it
  ''' waits; EnableNavigationButtons then restores them from the selected index.
  ''' </summary>
  Private Sub tabEmail2_VisibleChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles tabEmail2.VisibleChanged
    If tabEmail2.Visible Then
      btnNext.Enabled = False
      btnBack.Enabled = False
      LoadEmailDocument()
    End If

    EnableNavigationButtons()
  End Sub

  Private Sub tabSummary_VisibleChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles tabSummary.VisibleChanged
    ' The handler check covers visibility changes raised while the constructor is still building
    ' controls, before SetupFormHandler creates _fh. Control values are copied to the report first
    ' so the summary reads current values.
    If tabSummary.Visible And Not _fh Is Nothing Then
      _fh.TransferDataToObject()
      ShowSummary()
    End If

    EnableNavigationButtons()
  End Sub

#End Region

#Region "General Tab Event Handlers"

  ''' <summary>
  ''' Opens a two-item drop-down below the button; both items share one handler, which uses the
  ''' item's index to tell them apart.
  ''' </summary>
  Private Sub btnIncludeRecords_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnIncludeRecords.Click
    Dim mnu As New ButtonContextMenu(CType(sender, Windows.Forms.Button))
    Dim handler As EventHandler

    handler = AddressOf mnuIncludeRecords_Click

    mnu.MenuItems.Add("All records", handler)
    mnu.MenuItems.Add("Selected records...", handler)

    mnu.Show()
  End Sub

  ''' <summary>
  ''' Index 0 points the limiting query at all records; index 1 lets the user pick a query and
  ''' writes the same four parameters with the chosen query's values. The label tracks whichever
  ''' choice was stored.
  ''' </summary>
  Private Sub mnuIncludeRecords_Click(ByVal sender As Object, ByVal e As System.EventArgs)
    Dim mnu As MenuItem = CType(sender, MenuItem)
    Dim rimd As BBInterfaces.IBBReportMetaData = CType(_ri, BBInterfaces.IBBReportMetaData)
    Dim qs As CQueryServer
    Dim qAll As BBInterfaces.bbQueryTypes
    Dim ql As CQueryLookup
    Dim arr As System.Array
    Dim lastQueryGroupID As Integer
    Dim lastQueryName As String
    Dim lastQueryID, i As Integer
    Dim parameters() As Object

    Select Case mnu.Index

#Region "index 0 - All populations"
      ' FldRI_All -1 with value-set column 0 and search type 0 together mean no limiting query;
      ' ShowSummary later reads the query type to print All constituents.
      Case 0  ' All populations
        ' Query
        SetQueryProperty(rimd, BBInterfaces.EReR_QueryParamters.ReR_QueryParameter_LimitingQuery, _
                         BBInterfaces.EReR_ParameterValuesFields.FldRI_All, -1)
        SetQueryProperty(rimd, BBInterfaces.EReR_QueryParamters.ReR_QueryParameter_LimitingQuery, _
                         BBInterfaces.EReR_ParameterValuesFields.FldRI_ValueSetColumn, 0)

        ' Search type
        SetQueryProperty(rimd, BBInterfaces.EReR_QueryParamters.ReR_QueryParameter_ProcessingParameters, _
                         BBInterfaces.EReR_ParameterValuesFields.FldRI_Value, 0)

        ' Query type
        SetQueryProperty(rimd, BBInterfaces.EReR_QueryParamters.ReR_QueryParameter_QueryType, _
                             BBInterfaces.EReR_ParameterValuesFields.FldRI_Value, _
                             BBInterfaces.EReR_QueryType.ekeQT_AllRecords)

        lblIncludeRecords.Text = "All records"

#End Region

#Region "index 1 - A query"
      Case 1  ' A query
        ' Both query objects are created only for this choice and released at the end of the case,
        ' the lookup before the server.
        qs = CType(CreateInSameApartment(_sc, "REQuEx7.CQueryServer"), CQueryServer)
        qs.Init(_sc)

        ql = CType(CreateInSameApartment(_sc, "REQuEx7.CQueryLookup"), CQueryLookup)
        ql.Init(_sc)

        arr = rimd.SearchTypes

        ' The report's allowed search types become the query types offered in the lookup, so users
        ' can pick only queries that fit this report.
        For i = arr.GetLowerBound(0) To arr.GetUpperBound(0)
          qAll = qs.MapSearchTypeToQType(CType(arr(i), BBInterfaces.bbSearchTypes))
          ql.AddQueryType(qAll)

          ' Add Haphazard query option if processing order is enabled
          If qAll = BBInterfaces.bbQueryTypes.qtProcessingOrder AndAlso _hasSearch Then
            ql.AddQueryType(BBInterfaces.bbQueryTypes.qtHaphazard)
          End If
        Next i

        ReDim parameters(1)
        ql.NoAllowAddnew = False
        ' ShowForm returns True only when the user confirmed a choice; on cancel nothing changes.
        If ql.ShowForm("", Nothing) Then
          lastQueryGroupID = 0

          lastQueryID = 0
          lastQueryName = ""
          ' The group ID, query ID and name are filled through ByRef arguments. All three must be
          ' set (both IDs above 0 and a non-empty name) before anything is written, so a query
          ' that cannot be resolved leaves the earlier setting in place.
          qs.GetQueryTypeFormatandName(ql.SelectedQueryID, lastQueryGroupID, lastQueryID, _
                                       lastQueryName, 0)
          If lastQueryGroupID > 0 And lastQueryID > 0 And lastQueryName.Length > 0 Then
            ' Query
            SetQueryProperty(rimd, BBInterfaces.EReR_QueryParamters.ReR_QueryParameter_LimitingQuery, _
                             BBInterfaces.EReR_ParameterValuesFields.FldRI_All, -1)
            SetQueryProperty(rimd, BBInterfaces.EReR_QueryParamters.ReR_QueryParameter_LimitingQuery, _
                             BBInterfaces.EReR_ParameterValuesFields.FldRI_ValueSetColumn, ql.SelectedQueryID)

            ' Search type
            SetQueryProperty(rimd, BBInterfaces.EReR_QueryParamters.ReR_QueryParameter_ProcessingParameters, _
                             BBInterfaces.EReR_ParameterValuesFields.FldRI_Value, ql.SelectedSearchType)

            ' Query type
            SetQueryProperty(rimd, BBInterfaces.EReR_QueryParamters.ReR_QueryParameter_QueryType, _
                                 BBInterfaces.EReR_ParameterValuesFields.FldRI_Value, _
                                 BBInterfaces.EReR_QueryType.ekeQT_Query)

            lblIncludeRecords.Text = ql.SelectedQueryName
          End If
        End If

        ql.CloseDown()
        Marshal.ReleaseComObject(ql)
        ql = Nothing
        qs.CloseDown()
        Marshal.ReleaseComObject(qs)
        qs = Nothing

#End Region

    End Select

    rimd = Nothing
  End Sub

  Private Sub btnIncludeAddresses_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnIncludeAddresses.Click
    Dim mnu As New ButtonContextMenu(CType(sender, Windows.Forms.Button))
    Dim handler As EventHandler

    handler = AddressOf mnuIncludeAddresses_Click

    mnu.MenuItems.Add("All addresses", handler)
    mnu.MenuItems.Add("Selected addresses...", handler)

    mnu.Show()
  End Sub

  ''' <summary>
  ''' Index 0 stores False in the include-all-addresses parameter. Index 1 opens the custom address
  ''' form and stores True only if the user did not cancel it. Either way the label is refreshed
  ''' from the stored value afterward.
  ''' </summary>
  Private Sub mnuIncludeAddresses_Click(ByVal sender As Object, ByVal e As System.EventArgs)
    Dim mnu As MenuItem = CType(sender, MenuItem)
    Dim cpf As ReportUI.CCustomParameterForm

    Select Case mnu.Index
      Case 0  ' All addresses
        SetSpecificProperty(_ri, RepBo18.EReR_DESIntegration_SpecificParams.FctDESIntegration_IncludeAllAddresses, BBInterfaces.EReR_ParameterValuesFields.FldRI_BooleanValue, False)
      Case 1  ' Selected addresses
        cpf = CType(CreateInSameApartment(_sc, "REReportUI7.CCustomParameterForm"), ReportUI.CCustomParameterForm)
        ' The form passes itself as the owner so the custom parameter form can show over it.
        cpf.Init(_sc, _ri, _fd, Me)
        cpf.Show()
        If Not cpf.Canceled Then
          SetSpecificProperty(_ri, RepBo18.EReR_DESIntegration_SpecificParams.FctDESIntegration_IncludeAllAddresses, BBInterfaces.EReR_ParameterValuesFields.FldRI_BooleanValue, True)
        End If
        cpf.CloseDown()
        Marshal.ReleaseComObject(cpf)
        cpf = Nothing
    End Select

    HandleIncludeAddressesLabel()
  End Sub

#End Region

#Region "Button Event Handlers"

  ''' <summary>
  ''' Moves one tab back; the VisibleChanged handlers then reset the buttons, so Back never runs
  ''' from the first tab while it is disabled.
  ''' </summary>
  Private Sub btnBack_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBack.Click
    tabs.SelectedIndex -= 1
  End Sub

  Private Sub btnNext_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNext.Click
    tabs.SelectedIndex += 1
  End Sub

  Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
    Me.Close()
  End Sub

  ''' <summary>
  ''' Control values are copied to the report first so validation and the saved result see the same
  ''' data. Tabs are checked in wizard order (General, then the two email tabs for the email finder
  ''' only, then Contact), and tabToSelect tracks the tab that owns the failing control.
  ''' </summary>
  Private Sub btnSubmit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSubmit.Click
    Dim tabToSelect As TabPage = Nothing
    Dim controlToFocus As Control = Nothing
    Dim success As Boolean
    Dim emailValidated As Boolean = False

    _fh.TransferDataToObject()
    success = True
    tabToSelect = tabGeneral
    success = ValidateGeneralTab(controlToFocus)
    If success And _service.Id = Common.ServiceId.EmailFinder Then
      tabToSelect = tabEmail
      success = ValidateEmailTab(controlToFocus)
    End If
    If success And _service.Id = Common.ServiceId.EmailFinder Then
      tabToSelect = tabEmail2
      success = ValidateEmail2Tab(controlToFocus)
    End If
    If success Then
      tabToSelect = tabContact
      success = ValidateContactTab(controlToFocus)
    End If
    If success Then
      Dim frm As NCOAForm

      ' The address and deceased-record services need an extra NCOA dialog to be confirmed;
      ' canceling it leaves this form open with nothing saved.
      Select Case _service.Id
        Case Common.ServiceId.AddressFinder, Common.ServiceId.DeceasedRecordFinder
          frm = New NCOAForm(_service)
          frm.ShowDialog()
          If Not frm.Canceled Then
            emailValidated = True
          End If
        Case Else
          emailValidated = True
      End Select

      If emailValidated Then
        ' LoadEmailDocument does nothing once the page has loaded, so _docEmail is set before its
        ' body text is read, and RefreshEmailDocument makes sure the text reflects the latest
        ' field values.
        LoadEmailDocument()
        RefreshEmailDocument()
        _optOutEmailBody = CType(_docEmail, mshtml.DispHTMLDocument).body.innerText
        SaveProperties()
        _canceled = False
        Me.Close()
      End If
    Else
      ' On failure the wizard jumps to the tab holding the bad control and focuses it, selecting
      ' all text in a text box. Errors from that are swallowed so a failed validation never throws
      ' out of the click.
      If Not controlToFocus Is Nothing Then
        Try
          tabs.SelectedTab = tabToSelect
          controlToFocus.Focus()
          If TypeOf controlToFocus Is Windows.Forms.TextBox Then
            CType(controlToFocus, Windows.Forms.TextBox).SelectAll()
          End If
        Catch ex As Exception
        End Try
      End If
    End If
  End Sub

#End Region

#Region "Opt Out Email Event Handlers"

  ''' <summary>
  ''' Preview and Print options apply only when a control report is requested.
  ''' </summary>
  Private Sub chkCreateControlReport_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkCreateControlReport.CheckedChanged
    pnlPreviewPrint.Enabled = chkCreateControlReport.Checked
  End Sub

  ''' <summary>
  ''' Each org field's GotFocus handler clears all bolding, then bolds the spans fed by that field,
  ''' so the preview shows where the text will appear.
  ''' </summary>
  Private Sub txtOrgAddress_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtOrgAddress.GotFocus
    ResetDocumentFontWeight()
    SetClientAddressSpanFontWeight(True)
  End Sub

  ''' <summary>
  ''' Each org field's TextChanged handler updates its preview span as the user types.
  ''' </summary>
  Private Sub txtOrgAddress_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtOrgAddress.TextChanged
    RefreshClientAddressSpan()
  End Sub

  Private Sub txtOrgName_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtOrgName.GotFocus
    ResetDocumentFontWeight()
    SetClientNameSpansFontWeight(True)
  End Sub

  Private Sub txtOrgName_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtOrgName.TextChanged
    RefreshClientNameSpans()
  End Sub

  Private Sub txtOrgPhone_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtOrgPhone.GotFocus
    ResetDocumentFontWeight()
    SetClientPhoneSpanFontWeight(True)
  End Sub

  Private Sub txtOrgPhone_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtOrgPhone.TextChanged
    RefreshClientPhoneSpan()
  End Sub

  Private Sub txtOrgWebSite_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtOrgWebSite.GotFocus
    ResetDocumentFontWeight()
    SetClientWebSiteSpansFontWeight(True)
  End Sub

  Private Sub txtOrgWebSite_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtOrgWebSite.TextChanged
    RefreshClientWebSiteSpans()
  End Sub

  ''' <summary>
  ''' Clicking a tab refreshes the whole preview, which also clears any bolding left from a focused
  ''' field.
  ''' </summary>
  Private Sub tabs_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tabs.Click
    RefreshEmailDocument()
  End Sub

#End Region

#End Region

#Region "Methods"

  ''' <summary>
  ''' Enables Back on any tab but the first and Next on any tab but the last; with five tabs, index
  ''' 0 disables Back and index 4 disables Next.
  ''' </summary>
  Private Sub EnableNavigationButtons()
    btnBack.Enabled = (tabs.SelectedIndex > 0)
    btnNext.Enabled = (tabs.SelectedIndex < tabs.TabCount - 1)
  End Sub

  ''' <summary>
  ''' Reads the include-all-addresses parameter that mnuIncludeAddresses_Click writes: True, stored
  ''' after a confirmed custom selection, shows Selected addresses, and False shows All addresses.
  ''' </summary>
  Private Sub HandleIncludeAddressesLabel()
    If GetSpecificProperty(_ri, RepBo18.EReR_DESIntegration_SpecificParams.FctDESIntegration_IncludeAllAddresses, BBInterfaces.EReR_ParameterValuesFields.FldRI_Value) Then
      lblIncludeAddresses.Text = "Selected addresses"
    Else
      lblIncludeAddresses.Text = "All addresses"
    End If
  End Sub

  ''' <summary>
  ''' Treats any window other than the opt-out tab itself and its labels and text boxes as part of
  ''' the browser; only those windows are eligible for filtering in PreFilterMessage.
  ''' </summary>
  Private Function IsProbablyBrowserHWnd(ByVal hwnd As IntPtr) As Boolean
    ' My attempt to identify if a hwnd belongs to the browser
    ' Such messages are eligible for pre-filtering

    Return hwnd <> Me.tabEmail2.Handle And _
          hwnd <> Me.lblOrgAddress.Handle And _
          hwnd <> Me.lblOrgName.Handle And _
          hwnd <> Me.lblOrgPhone.Handle And _
          hwnd <> Me.lblOrgWebSite.Handle And _
          hwnd <> Me.txtOrgAddress.Handle And _
          hwnd <> Me.txtOrgName.Handle And _
          hwnd <> Me.txtOrgPhone.Handle And _
          hwnd <> Me.txtOrgWebSite.Handle

  End Function

  ''' <summary>
  ''' Removing the filter first means it is never registered twice. The HTML page comes from a
  ''' folder that depends on the desktop build number (build 782 or later uses the 7x path), and
  ''' NavigateTo blocks until DocumentComplete has filled the page.
  ''' </summary>
  Private Sub LoadEmailDocument()
    Dim path As String
    Dim pathApi As RELibA.CPaths

    If Not _documentLoaded Then
      Try
        Application.RemoveMessageFilter(Me)
      Catch ex As Exception
      End Try
      Application.AddMessageFilter(Me)

      pathApi = CType(CreateInSameApartment(_sc, "RELibA7.CPaths"), RELibA.CPaths)
      If _sc.VersionInfo(BBInterfaces.BBVersionInfo.bbvDesktopBuildVersionNumber) >= 782 Then
        path = pathApi.BBPath(RELibA.bbPaths.ePath_7x)
      Else
        path = pathApi.BBPath(RELibA.bbPaths.ePath_SystemShare)
      End If

      Marshal.ReleaseComObject(pathApi)
      pathApi = Nothing

      NavigateTo(path & "deshtml\des_email.htm")
      browser.Enabled = True

      _documentLoaded = True
    End If
  End Sub

  ''' <summary>
  ''' Finds the code table behind a report parameter from the report metadata, then reads it as a
  ''' two-column array of code and description. Rows whose code is not above 0 after Val are
  ''' skipped, so a code of "0", an empty code or text that is not numeric adds no item. Nothing is
  ''' preselected, which forces the user to choose; the result is True if at least one item was
  ''' added.
  ''' </summary>
  Private Function LoadPhoneCombo(ByRef cbo As ComboBox, ByVal parameter As RepBo18.EReR_DESIntegration_SpecificParams) As Boolean
    Dim rimd As BBInterfaces.IBBReportMetaData = CType(_ri, BBInterfaces.IBBReportMetaData)
    Dim tableNumber As Integer = rimd.PropertyMetaData(BBInterfaces.EReR_ParameterTypeOffSets.ereProcessingParametersType, parameter, "1").FieldTableNumber(BBInterfaces.EReR_ParameterValuesFields.FldRI_Value)
    Dim arr As System.Array = CType(CType(_ri, BBInterfaces.IBBStaticDataServer).StaticGetTableDataArray(tableNumber), System.Array)

    For r As Integer = arr.GetLowerBound(0) To arr.GetUpperBound(0)
      If CLng(Val(arr(r, 0))) > 0 Then
        cbo.Items.Add(New CodeTableEntry(arr(r, 0), arr(r, 1)))
      End If
    Next

    If cbo.Items.Count > 0 Then
      cbo.SelectedIndex = -1
      Return True
    Else
      Return False
    End If
  End Function

  ''' <summary>
  ''' Contact fields load for every service; the email and organization fields load only for the
  ''' email finder, since their tabs exist only there.
  ''' </summary>
  Private Sub LoadProperties()
    _properties.Load()
    txtContactName.Text = _properties.ContactName
    txtContactPhone.Text = _properties.ContactPhone
    txtContactEmail.Text = _properties.ContactEmail
    If _service.Id = Common.ServiceId.EmailFinder Then
      txtEmailFrom.Text = _properties.EmailFrom
      txtEmailSubject.Text = _properties.EmailSubject
      txtEmailReplyTo.Text = _properties.EmailReplyTo
      txtOrgName.Text = _properties.OrgName
      txtOrgAddress.Text = _properties.OrgAddress
      txtOrgPhone.Text = _properties.OrgPhone
      txtOrgWebSite.Text = _properties.OrgWebSite
    End If
  End Sub

  Private Function IsValidEmailAddress(ByVal emailAddress As String) As Boolean
    Dim validateEmailRegex As Regex

    validateEmailRegex = New System.Text.RegularExpressions.Regex("^([\w-\.]+)@((\[[0-9]{1,3}\.[0-9]{1,3}\.[0-9]{1,3}\.)|(([\w-]+\.)+))([a-zA-Z]{2,4}|[0-9]{1,3})(\]?)$")

    Return validateEmailRegex.IsMatch(emailAddress)
  End Function

  ''' <summary>
  ''' Clears the old document and the flag, starts navigation, then pumps messages until
  ''' browser_DocumentComplete sets _navigateComplete, so callers can use _docEmail as soon as this
  ''' returns.
  ''' </summary>
  Private Sub NavigateTo(ByVal url As String)
    _docEmail = Nothing
    _navigateComplete = False
    browser.Navigate2(url)

    Do
      Application.DoEvents()
    Loop Until _navigateComplete
  End Sub

  ''' <summary>
  ''' Pushes every text box into the preview, then clears bolding so a full refresh never leaves a
  ''' highlighted field.
  ''' </summary>
  Private Sub RefreshEmailDocument()
    RefreshClientNameSpans()
    RefreshClientAddressSpan()
    RefreshClientPhoneSpan()
    RefreshClientWebSiteSpans()
    RefreshClientEmailSpan()
    ResetDocumentFontWeight()
  End Sub

  ''' <summary>
  ''' The organization name appears in two places, ClientName1SpanId and ClientName2SpanId, and both
  ''' get the same text; Nothing is treated as an empty string.
  ''' </summary>
  Private Sub RefreshClientNameSpans()
    Dim span As mshtml.HTMLSpanElement
    Dim name As String

    If Not _docEmail Is Nothing Then
      name = txtOrgName.Text
      If name Is Nothing Then
        name = ""
      End If
      For i As Integer = 1 To 2
        span = CType(CType(_docEmail, mshtml.DispHTMLDocument).all.item("ClientName" & i & "SpanId", System.Reflection.Missing.Value), mshtml.HTMLSpanElement)
        CType(span, mshtml.DispHTMLSpanElement).innerText = name
      Next
    End If
  End Sub

  Private Sub RefreshClientAddressSpan()
    Dim span As mshtml.HTMLSpanElement
    Dim address As String

    If Not _docEmail Is Nothing Then
      address = txtOrgAddress.Text
      If address Is Nothing Then
        address = ""
      End If
      span = CType(CType(_docEmail, mshtml.DispHTMLDocument).all.item("ClientAddress1SpanId", System.Reflection.Missing.Value), mshtml.HTMLSpanElement)
      CType(span, mshtml.DispHTMLSpanElement).innerText = address
    End If
  End Sub

  Private Sub RefreshClientPhoneSpan()
    Dim span As mshtml.HTMLSpanElement
    Dim phone As String

    If Not _docEmail Is Nothing Then
      phone = txtOrgPhone.Text
      If phone Is Nothing Then
        phone = ""
      End If
      span = CType(CType(_docEmail, mshtml.DispHTMLDocument).all.item("ClientPhone1SpanId", System.Reflection.Missing.Value), mshtml.HTMLSpanElement)
      CType(span, mshtml.DispHTMLSpanElement).innerText = phone
    End If
  End Sub

  ''' <summary>
  ''' The website clause is hidden when the website is empty and shown inline otherwise, so an empty
  ''' field removes the whole sentence rather than leaving a blank; the value span is then set to
  ''' the text.
  ''' </summary>
  Private Sub RefreshClientWebSiteSpans()
    Dim span As mshtml.HTMLSpanElement
    Dim webSite As String

    If Not _docEmail Is Nothing Then
      webSite = txtOrgWebSite.Text
      If webSite Is Nothing Then
        webSite = ""
      End If
      span = CType(CType(_docEmail, mshtml.DispHTMLDocument).all.item("ClientWebSiteClause1SpanId", System.Reflection.Missing.Value), mshtml.HTMLSpanElement)
      CType(span, mshtml.DispHTMLSpanElement).style.display = IIf(webSite.Length = 0, "none", "inline")
      span = CType(CType(_docEmail, mshtml.DispHTMLDocument).all.item("ClientWebSite1SpanId", System.Reflection.Missing.Value), mshtml.HTMLSpanElement)
      CType(span, mshtml.DispHTMLSpanElement).innerText = webSite
    End If
  End Sub

  Private Sub RefreshClientMissionSpan()
    Dim span As mshtml.HTMLSpanElement
    Dim missionName As String
    Dim foundationName As String

    If Not _docEmail Is Nothing Then
      missionName = txtOrgName.Text
      If missionName Is Nothing Then
        missionName = ""
      End If
      foundationName = ""
      span = CType(CType(_docEmail, mshtml.DispHTMLDocument).all.item("ClientMissionClause1SpanId", System.Reflection.Missing.Value), mshtml.HTMLSpanElement)
      CType(span, mshtml.DispHTMLSpanElement).style.display = "none"
      span = CType(CType(_docEmail, mshtml.DispHTMLDocument).all.item("ClientMissionClause2SpanId", System.Reflection.Missing.Value), mshtml.HTMLSpanElement)
      CType(span, mshtml.DispHTMLSpanElement).style.display = "none"
      span = CType(CType(_docEmail, mshtml.DispHTMLDocument).all.item("ClientMission1SpanId", System.Reflection.Missing.Value), mshtml.HTMLSpanElement)
      CType(span, mshtml.DispHTMLSpanElement).innerText = missionName
      span = CType(CType(_docEmail, mshtml.DispHTMLDocument).all.item("ClientMission2SpanId", System.Reflection.Missing.Value), mshtml.HTMLSpanElement)
      CType(span, mshtml.DispHTMLSpanElement).innerText = foundationName
    End If
  End Sub

  ''' <summary>
  ''' Fills the preview's contact email from the Reply To field, not from the contact email on the
  ''' Contact tab.
  ''' </summary>
  Private Sub RefreshClientEmailSpan()
    Dim span As mshtml.HTMLSpanElement
    Dim email As String

    If Not _docEmail Is Nothing Then
      email = txtEmailReplyTo.Text
      If email Is Nothing Then
        email = ""
      End If
      span = CType(CType(_docEmail, mshtml.DispHTMLDocument).all.item("ClientEmail1SpanId", System.Reflection.Missing.Value), mshtml.HTMLSpanElement)
      CType(span, mshtml.DispHTMLSpanElement).innerText = email
    End If
  End Sub

  ''' <summary>
  ''' Mirrors LoadProperties: contact fields are always written, email and organization fields only
  ''' for the email finder, then the bag is saved in one call.
  ''' </summary>
  Private Sub SaveProperties()
    _properties.ContactName = txtContactName.Text
    _properties.ContactPhone = txtContactPhone.Text
    _properties.ContactEmail = txtContactEmail.Text
    If _service.Id = Common.ServiceId.EmailFinder Then
      _properties.EmailFrom = txtEmailFrom.Text
      _properties.EmailSubject = txtEmailSubject.Text
      _properties.EmailReplyTo = txtEmailReplyTo.Text
      _properties.OrgName = txtOrgName.Text
      _properties.OrgAddress = txtOrgAddress.Text
      _properties.OrgPhone = txtOrgPhone.Text
      _properties.OrgWebSite = txtOrgWebSite.Text
    End If
    _properties.Save()
  End Sub

  ''' <summary>
  ''' Passing False sets an empty font weight, which drops the inline style so the page's own weight
  ''' applies again.
  ''' </summary>
  Private Sub SetClientNameSpansFontWeight(ByVal bold As Boolean)
    If Not _docEmail Is Nothing Then
      Dim span As mshtml.HTMLSpanElement

      For i As Integer = 1 To 2
        span = CType(CType(_docEmail, mshtml.DispHTMLDocument).all.item("ClientName" & i & "SpanId", System.Reflection.Missing.Value), mshtml.HTMLSpanElement)
        CType(span, mshtml.DispHTMLSpanElement).style.fontWeight = IIf(bold, "bold", "")
      Next
    End If
  End Sub

  Private Sub SetClientAddressSpanFontWeight(ByVal bold As Boolean)
    If Not _docEmail Is Nothing Then
      Dim span As mshtml.HTMLSpanElement

      span = CType(CType(_docEmail, mshtml.DispHTMLDocument).all.item("ClientAddress1SpanId", System.Reflection.Missing.Value), mshtml.HTMLSpanElement)
      CType(span, mshtml.DispHTMLSpanElement).style.fontWeight = IIf(bold, "bold", "")
    End If
  End Sub

  Private Sub SetClientPhoneSpanFontWeight(ByVal bold As Boolean)
    If Not _docEmail Is Nothing Then
      Dim span As mshtml.HTMLSpanElement

      span = CType(CType(_docEmail, mshtml.DispHTMLDocument).all.item("ClientPhone1SpanId", System.Reflection.Missing.Value), mshtml.HTMLSpanElement)
      CType(span, mshtml.DispHTMLSpanElement).style.fontWeight = IIf(bold, "bold", "")
    End If
  End Sub

  Private Sub SetClientWebSiteSpansFontWeight(ByVal bold As Boolean)
    If Not _docEmail Is Nothing Then
      Dim span As mshtml.HTMLSpanElement

      span = CType(CType(_docEmail, mshtml.DispHTMLDocument).all.item("ClientWebSite1SpanId", System.Reflection.Missing.Value), mshtml.HTMLSpanElement)
      CType(span, mshtml.DispHTMLSpanElement).style.fontWeight = IIf(bold, "bold", "")
    End If
  End Sub

  Private Sub SetClientMissionSpanFontWeight(ByVal bold As Boolean)
    If Not _docEmail Is Nothing Then
      Dim span As mshtml.HTMLSpanElement

      For i As Integer = 1 To 2
        span = CType(CType(_docEmail, mshtml.DispHTMLDocument).all.item("ClientMission" & i & "SpanId", System.Reflection.Missing.Value), mshtml.HTMLSpanElement)
        CType(span, mshtml.DispHTMLSpanElement).style.fontWeight = IIf(bold, "bold", "")
      Next
    End If
  End Sub

  Private Sub SetEmailSpanFontWeight(ByVal bold As Boolean)
    If Not _docEmail Is Nothing Then
      Dim span As mshtml.HTMLSpanElement

      span = CType(CType(_docEmail, mshtml.DispHTMLDocument).all.item("ClientEmail1SpanId", System.Reflection.Missing.Value), mshtml.HTMLSpanElement)
      CType(span, mshtml.DispHTMLSpanElement).style.fontWeight = IIf(bold, "bold", "")
    End If
  End Sub

  ''' <summary>
  ''' Clears bolding on every span the focus handlers can bold, so only one field's spans are
  ''' highlighted at a time.
  ''' </summary>
  Private Sub ResetDocumentFontWeight()
    If Not _docEmail Is Nothing Then
      SetClientNameSpansFontWeight(False)
      SetClientAddressSpanFontWeight(False)
      SetClientPhoneSpanFontWeight(False)
      SetClientWebSiteSpansFontWeight(False)
      SetClientMissionSpanFontWeight(False)
    End If
  End Sub

  ''' <summary>
  ''' Shapes the form for the current service: title, visible groups, which tabs remain, and the
  ''' phone and email combos. Captions set here are localized at the end, so changes to them must
  ''' come before LocalizeControlCaptions.
  ''' </summary>
  Private Sub SetupControls()
    With Me
      .Text = "Create " & _service.Name & " Export File"
      grpPhoneFinder.Visible = _service.Id = Common.ServiceId.PhoneFinder
    End With

    Dim pathApi As RELibA.CPaths = CType(CreateInSameApartment(_sc, "RELibA7.CPaths"), RELibA.CPaths)

    ' Uses the same build-number rule as LoadEmailDocument to find the folder for the summary
    ' image.
    If _sc.VersionInfo(BBInterfaces.BBVersionInfo.bbvDesktopBuildVersionNumber) >= 782 Then
      wbiSummary.PictureFile = pathApi.BBPath(RELibA.bbPaths.ePath_7x) & "desHtml\img\des_main.jpg"
    Else
      wbiSummary.PictureFile = pathApi.BBPath(RELibA.bbPaths.ePath_SystemShare) & "desHtml\img\des_main.jpg"
    End If

    Marshal.ReleaseComObject(pathApi)
    pathApi = Nothing

    txtContactName.BackColor = _requiredColor
    txtContactPhone.BackColor = _requiredColor
    txtContactEmail.BackColor = _requiredColor
    ' The From field is shown but cannot be edited; its value comes only from the saved
    ' properties.
    txtEmailFrom.Enabled = False

    If _service.Id = Common.ServiceId.EmailFinder Then
      ' With the two email tabs present the contact and summary tabs shift to steps 4 and 5.
      tabContact.Text = "4: Contact Information"
      tabSummary.Text = "5: Summary"
      txtEmailSubject.BackColor = _requiredColor
      txtOrgName.BackColor = _requiredColor
      txtOrgAddress.BackColor = _requiredColor
      txtOrgPhone.BackColor = _requiredColor
    Else
      tabs.TabPages.Remove(tabEmail)  ' Option tab
      tabs.TabPages.Remove(tabEmail2)  ' Opt Out Email document tab
      ' The giving score service keeps only the contact tab. General and Summary are removed and
      ' disposed, the tab control is clipped and moved up 25 pixels, and the form shrinks by 230
      ' wide and 150 high. For example a contact tab 500 wide by 400 high is clipped to 270 by
      ' 250.
      If _service.Id = Common.ServiceId.GivingScore Then
        Dim widthToRemove As Integer = -230
        Dim heightToRemove As Integer = -150
        Dim region As System.Drawing.RectangleF

        tabs.TabPages.Remove(tabGeneral)
        tabGeneral.Dispose()
        tabs.TabPages.Remove(tabSummary)
        tabSummary.Dispose()

        region = New Drawing.RectangleF(tabContact.Left, tabContact.Top, tabContact.Width + widthToRemove, tabContact.Height + heightToRemove)
        tabs.Region = New System.Drawing.Region(region)

        With tabs
          .Top = .Top - 25
        End With

        btnCancel.Left = btnBack.Left
        btnBack.Visible = False
        btnNext.Visible = False

        Width = Width + widthToRemove
        Height = Height + heightToRemove
      End If
    End If

    ' Without individuals in the key indicator mask the head-of-household group is hidden, and the
    ' include-constituents group moves into its place; the PhoneFinder group is then aligned
    ' beside it and sized to match its height.
    If (_service.KeyIndicatorMask And KIMASK_INDS) <> KIMASK_INDS Then
      grpHoH.Visible = False
      grpIncludeConstituents.Location = New System.Drawing.Point(grpHoH.Location.X, grpHoH.Location.Y)
      If grpPhoneFinder.Visible Then
        grpPhoneFinder.Location = New System.Drawing.Point(grpPhoneEmail.Location.X, grpIncludeConstituents.Location.Y)
        grpPhoneFinder.Size = New System.Drawing.Size(grpPhoneFinder.Size.Width, grpIncludeConstituents.Size.Height)
      End If
    End If

    ' When deceased records are not offered the box is forced unchecked as well as disabled, so a
    ' stored True cannot appear.
    If _service.ShowDeceased Then
      chkIncludeConstituents_Deceased.Enabled = True
    Else
      chkIncludeConstituents_Deceased.Checked = False
      chkIncludeConstituents_Deceased.Enabled = False
    End If

    If Not _service.IncludePhone And Not _service.IncludeEmail Then
      grpPhoneEmail.Visible = False
    Else
      ' When only one of phone or email is used, the remaining label and combo move into the first
      ' slot and the group caption names the one left.
      If Not _service.IncludePhone Then
        lblPhoneType.Visible = False
        cboPhone.Visible = False
        lblEmailType.Location = New System.Drawing.Point(lblPhoneType.Location.X, lblPhoneType.Location.Y)
        cboEmail.Location = New System.Drawing.Point(cboPhone.Location.X, cboPhone.Location.Y)
        grpPhoneEmail.Text = "Email Type to Use"
      ElseIf Not _service.IncludeEmail Then
        lblEmailType.Visible = False
        cboEmail.Visible = False
        grpPhoneEmail.Text = "Phone Type to Use"
      End If
      ' Each combo is filled from its parameter's code table and marked required;
      ' ValidateGeneralTab later insists on a choice when items exist.
      If _service.IncludePhone Then
        LoadPhoneCombo(cboPhone, RepBo18.EReR_DESIntegration_SpecificParams.FctDESIntegration_PhoneType)
        cboPhone.BackColor = _requiredColor
      End If
      If _service.IncludeEmail Then
        LoadPhoneCombo(cboEmail, RepBo18.EReR_DESIntegration_SpecificParams.FctDESIntegration_EmailType)
        cboEmail.BackColor = _requiredColor
      End If
    End If

    LocalizeControlCaptions(_sc, Me)
  End Sub

  ''' <summary>
  ''' Binds each control to its report parameter. The bindings follow the same service conditions
  ''' SetupControls uses for visibility, so hidden controls are never bound. Option buttons that
  ''' share one parameter are told apart by their value-set column: 1, 2 and 3 for head-of-household
  ''' handling, and 0 and 1 for preview and print.
  ''' </summary>
  Private Sub SetupFormHandler()
    _fh = New ReportFormHandler(CType(_ri, BBInterfaces.IBBReportMetaData))

    If _service.IncludePhone Then
      _fh.AddControl(cboPhone, RepBo18.EReR_DESIntegration_SpecificParams.FctDESIntegration_PhoneType)
    End If

    If _service.IncludeEmail Then
      _fh.AddControl(cboEmail, RepBo18.EReR_DESIntegration_SpecificParams.FctDESIntegration_EmailType)
    End If

    If (_service.KeyIndicatorMask And KIMASK_INDS) = KIMASK_INDS Then
      _fh.AddControl(optHoH_HoHOnly, RepBo18.EReR_DESIntegration_SpecificParams.FctDESIntegration_HoHProcessingOption, BBInterfaces.EReR_ParameterValuesFields.FldRI_ValueSetColumn, 1)
      _fh.AddControl(optHoH_FirstFound, RepBo18.EReR_DESIntegration_SpecificParams.FctDESIntegration_HoHProcessingOption, BBInterfaces.EReR_ParameterValuesFields.FldRI_ValueSetColumn, 2)
      _fh.AddControl(optHoH_BothSeparately, RepBo18.EReR_DESIntegration_SpecificParams.FctDESIntegration_HoHProcessingOption, BBInterfaces.EReR_ParameterValuesFields.FldRI_ValueSetColumn, 3)
    End If

    _fh.AddControl(chkIncludeConstituents_Inactive, RepBo18.EReR_DESIntegration_SpecificParams.FctDESIntegration_IncludeInactiveConstituents)

    If _service.ShowDeceased Then
      _fh.AddControl(chkIncludeConstituents_Deceased, RepBo18.EReR_DESIntegration_SpecificParams.FctDESIntegration_IncludeDeceasedConstituents)
    End If

    _fh.AddControl(chkIncludeConstituents_NoValidAddress, RepBo18.EReR_DESIntegration_SpecificParams.FctDESIntegration_IncudeWithoutValidAddress, BBInterfaces.EReR_ParameterValuesFields.FldRI_BooleanValue)

    _fh.AddControl(chkCreateControlReport, RepBo18.EReR_DESIntegration_SpecificParams.FctDESIntegration_CreateControlReport)
    _fh.AddControl(optPreview, RepBo18.EReR_DESIntegration_SpecificParams.FctDESIntegration_PreviewPrint, BBInterfaces.EReR_ParameterValuesFields.FldRI_ValueSetColumn, 0)
    _fh.AddControl(optPrint, RepBo18.EReR_DESIntegration_SpecificParams.FctDESIntegration_PreviewPrint, BBInterfaces.EReR_ParameterValuesFields.FldRI_ValueSetColumn, 1)

    _fh.AddControl(chkCreateOutputQuery, RepBo18.EReR_DESIntegration_SpecificParams.FctDESIntegration_CreateOutputQuery)
    _fh.AddControl(chkCreateExceptionQuery, RepBo18.EReR_DESIntegration_SpecificParams.FctDESIntegration_CreateExceptionQuery)

    If _service.Id = Common.ServiceId.PhoneFinder Then
      _fh.AddControl(chkPhoneFinder_Verify, RepBo18.EReR_DESIntegration_SpecificParams.FctDESIntegration_PhoneFinder_VerifyPhoneNumbers)
      _fh.AddControl(chkPhoneFinder_DoNotCall, RepBo18.EReR_DESIntegration_SpecificParams.FctDESIntegration_PhoneFinder_ReturnDoNotCall)
    End If
  End Sub

  ''' <summary>
  ''' Rebuilds the summary text from the stored report parameters and the current control states,
  ''' then localizes the whole text in one pass at the end.
  ''' </summary>
  Private Sub ShowSummary()
    Dim rimd As BBInterfaces.IBBReportMetaData = CType(_ri, BBInterfaces.IBBReportMetaData)
    Dim value As String
    Dim queryType As BBInterfaces.EReR_QueryType
    Dim searchType As BBInterfaces.bbSearchTypes

    txtSummary.Text = "Summary of Criteria for " & _service.Name & " Export"
    AppendSummaryText(txtSummary, "Records to include:  ", 2)

    ' The query type and search type are stored as strings and turned into numbers with Val; a
    ' query type other than all records or a query adds nothing after the heading.
    queryType = CLng(Val(GetQueryProperty(rimd, BBInterfaces.EReR_QueryParamters.ReR_QueryParameter_QueryType, BBInterfaces.EReR_ParameterValuesFields.FldRI_Value)))
    Select Case queryType
      Case BBInterfaces.EReR_QueryType.ekeQT_AllRecords
        AppendSummaryText(txtSummary, "All constituents", 0)
      Case BBInterfaces.EReR_QueryType.ekeQT_Query
        searchType = CLng(Val(GetQueryProperty(rimd, BBInterfaces.EReR_QueryParamters.ReR_QueryParameter_ProcessingParameters, BBInterfaces.EReR_ParameterValuesFields.FldRI_Value)))
        Select Case searchType
          Case BBInterfaces.bbSearchTypes.bbsTypeAllAlumni
            AppendSummaryText(txtSummary, "Constituents", 0)
          Case BBInterfaces.bbSearchTypes.bbsTypeIndivids
            AppendSummaryText(txtSummary, "Individuals", 0)
          Case BBInterfaces.bbSearchTypes.bbsTypeOrgs
            AppendSummaryText(txtSummary, "Organizations", 0)
        End Select
        ' An empty name for the stored query is shown as a deleted query rather than as a blank.
        value = GetQueryProperty(rimd, BBInterfaces.EReR_QueryParamters.ReR_QueryParameter_LimitingQuery, BBInterfaces.EReR_ParameterValuesFields.FldRI_Value)
        If Len(value) > 0 Then
          AppendSummaryText(txtSummary, " in query '" & value & "'", 0)
        Else
          AppendSummaryText(txtSummary, " in query '<query deleted>'", 0)
        End If
    End Select

    AppendSummaryText(txtSummary, "Addresses to include:  " & lblIncludeAddresses.Text, 2)

    If _service.IncludePhone Then
      If cboPhone.SelectedItem Is Nothing Then
        AppendSummaryText(txtSummary, "Phone type to use:  <No phone type selected>", 1)
      Else
        AppendSummaryText(txtSummary, "Phone type to use:  " & cboPhone.SelectedItem.ToString, 1)
      End If
    End If
    If _service.IncludeEmail Then
      If cboEmail.SelectedItem Is Nothing Then
        AppendSummaryText(txtSummary, "Email type to use:  <No email type selected>", 1)
      Else
        AppendSummaryText(txtSummary, "Email type to use:  " & cboEmail.SelectedItem.ToString, 1)
      End If
    End If

    If (_service.KeyIndicatorMask And KIMASK_INDS) = KIMASK_INDS Then
      ' Prints the stored head-of-household value straight from the parameter, and only when the
      ' individuals flag is set, matching where SetupFormHandler binds those options.
      AppendSummaryText(txtSummary, "If a constituent is married:  " & GetSpecificProperty(_ri, RepBo18.EReR_DESIntegration_SpecificParams.FctDESIntegration_HoHProcessingOption, BBInterfaces.EReR_ParameterValuesFields.FldRI_Value), 2)
    End If

    AppendSummaryText(txtSummary, "Include constituents who...", 2)
    AppendSummaryText(txtSummary, "  ...are inactive?  " & IIf(chkIncludeConstituents_Inactive.Checked, "Yes", "No"), 1)
    If _service.ShowDeceased Then
      AppendSummaryText(txtSummary, "  ...are deceased?  " & IIf(chkIncludeConstituents_Deceased.Checked, "Yes", "No"), 1)
    End If
    AppendSummaryText(txtSummary, "  ...have no valid address?  " & IIf(chkIncludeConstituents_NoValidAddress.Checked, "Yes", "No"), 1)

    If chkCreateControlReport.Checked Then
      AppendSummaryText(txtSummary, "Create control report?  Yes (" & IIf(optPreview.Checked, "Preview", "Print") & ")", 2)
    Else
      AppendSummaryText(txtSummary, "Create control report?  No", 2)
    End If

    AppendSummaryText(txtSummary, "Create exception query?  " & IIf(chkCreateExceptionQuery.Checked, "Yes", "No"), 1)
    AppendSummaryText(txtSummary, "Create output query?  " & IIf(chkCreateOutputQuery.Checked, "Yes", "No"), 1)

    If _service.Id = Common.ServiceId.PhoneFinder Then
      AppendSummaryText(txtSummary, "PhoneFinder options:", 2)
      AppendSummaryText(txtSummary, "  Verify phone numbers?  " & IIf(chkPhoneFinder_Verify.Checked, "Yes", "No"), 1)
      AppendSummaryText(txtSummary, "  Return 'Do Not Call' information?  " & IIf(chkPhoneFinder_DoNotCall.Checked, "Yes", "No"), 1)
    End If

    If _service.Id = Common.ServiceId.EmailFinder Then
      AppendSummaryText(txtSummary, "Opt Out Email:", 2)
      AppendSummaryText(txtSummary, "  From:  " & txtEmailFrom.Text, 1)
      AppendSummaryText(txtSummary, "  Subject:  " & txtEmailSubject.Text, 1)
      AppendSummaryText(txtSummary, "  Reply To:  " & txtEmailReplyTo.Text, 1)
    End If

    AppendSummaryText(txtSummary, "Contact Information:", 2)
    AppendSummaryText(txtSummary, "  Your Name:  " & txtContactName.Text, 1)
    AppendSummaryText(txtSummary, "  Phone Number:  " & txtContactPhone.Text, 1)
    AppendSummaryText(txtSummary, "  Email Address:  " & txtContactEmail.Text, 1)

    rimd = Nothing
    txtSummary.Text = Localize(_sc, txtSummary.Text)
  End Sub

  ''' <summary>
  ''' Pushes bound parameter values into controls, sets the address label from the stored flag, then
  ''' loads the property bag fields; the constructor calls it once after the handler exists.
  ''' </summary>
  Private Sub TransferDataToControls()
    _fh.TransferDataToControls()
    HandleIncludeAddressesLabel()
    LoadProperties()
  End Sub

  ''' <summary>
  ''' Checks the required rule first and the email format only on a non-blank value, and shows at
  ''' most one message. For example "  " in a required field gives Required field missing, "abc" in
  ''' an email field gives Invalid email address, and a blank optional field passes.
  ''' </summary>
  Private Function ValidateTextBox(ByVal control As TextBox, ByVal required As Boolean, ByVal emailAddress As Boolean) As Boolean
    Dim success As Boolean = True
    Dim msg As String = ""

    If required Then
      If control.Text.Trim.Length = 0 Then
        msg = "Required field missing."
        success = False
      End If
    End If
    If success Then
      If emailAddress And control.Text.Trim.Length > 0 Then
        msg = "Invalid email address."
        success = IsValidEmailAddress(control.Text.Trim)
      End If
    End If
    If Not success Then
      MessageBox.Show(msg, _sc.MsgBoxCaption, MessageBoxButtons.OK, MessageBoxIcon.Information)
    End If

    Return success
  End Function

  ''' <summary>
  ''' invalidControl is set before each check so the caller focuses the combo that failed. With no
  ''' types defined the user may still continue, and Cancel is the default answer; with types
  ''' present but none chosen, validation fails.
  ''' </summary>
  Private Function ValidateGeneralTab(ByRef invalidControl As System.Windows.Forms.Control) As Boolean
    Dim success As Boolean = True

    invalidControl = cboPhone
    If _service.IncludePhone And cboPhone.SelectedItem Is Nothing Then
      If cboPhone.Items.Count = 0 Then
        If MessageBox.Show("You have no phone types defined, so no phone numbers will be included in this submission." & vbCrLf & vbCrLf & "Are you sure you want to continue?", _sc.MsgBoxCaption, MessageBoxButtons.OKCancel, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = DialogResult.Cancel Then
          success = False
        End If
      Else
        MessageBox.Show("Please select a phone type representing the phone number you would like included for each address in this submission.", _sc.MsgBoxCaption, MessageBoxButtons.OK, MessageBoxIcon.Information)
        success = False
      End If
    End If
    If success Then
      invalidControl = cboEmail
      If _service.IncludeEmail And cboEmail.SelectedItem Is Nothing Then
        If cboEmail.Items.Count = 0 Then
          If MessageBox.Show("You have no email types defined, so no email addresses will be included in this submission" & vbCrLf & vbCrLf & "Are you sure you want to continue?", _sc.MsgBoxCaption, MessageBoxButtons.OKCancel, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = DialogResult.Cancel Then
            success = False
          End If
        Else
          MessageBox.Show("Please select an email type representing the email address you would like included for each address in this submission.", _sc.MsgBoxCaption, MessageBoxButtons.OK, MessageBoxIcon.Information)
          success = False
        End If
      End If
    End If

    Return success
  End Function

  ''' <summary>
  ''' Checks name, phone and email in that order and stops at the first failure, leaving
  ''' invalidControl on that box.
  ''' </summary>
  Private Function ValidateContactTab(ByRef invalidControl As System.Windows.Forms.Control) As Boolean
    Dim success As Boolean = True

    invalidControl = txtContactName
    success = ValidateTextBox(txtContactName, True, False)
    If success Then
      invalidControl = txtContactPhone
      success = ValidateTextBox(txtContactPhone, True, False)
    End If
    If success Then
      invalidControl = txtContactEmail
      success = ValidateTextBox(txtContactEmail, True, True)
    End If

    Return success
  End Function

  ''' <summary>
  ''' Checks From, Subject and Reply To, with Reply To also checked as an email address.
  ''' </summary>
  Private Function ValidateEmailTab(ByRef invalidControl As System.Windows.Forms.Control) As Boolean
    Dim success As Boolean = True

    invalidControl = txtEmailFrom
    success = ValidateTextBox(txtEmailFrom, True, False)
    If success Then
      invalidControl = txtEmailSubject
      success = ValidateTextBox(txtEmailSubject, True, False)
    End If
    If success Then
      invalidControl = txtEmailReplyTo
      success = ValidateTextBox(txtEmailReplyTo, True, True)
    End If

    Return success
  End Function

  ''' <summary>
  ''' Requires the organization name, address and phone; the website is optional, and
  ''' RefreshClientWebSiteSpans hides its clause when it is empty.
  ''' </summary>
  Private Function ValidateEmail2Tab(ByRef invalidControl As System.Windows.Forms.Control) As Boolean
    Dim success As Boolean = True

    invalidControl = txtOrgName
    success = ValidateTextBox(txtOrgName, True, False)
    If success Then
      invalidControl = txtOrgAddress
      success = ValidateTextBox(txtOrgAddress, True, False)
    End If
    If success Then
      invalidControl = txtOrgPhone
      success = ValidateTextBox(txtOrgPhone, True, False)
    End If

    Return success
  End Function

#Region "ButtonContextMenu Class"

  ''' <summary>
  ''' A context menu that remembers the button it belongs to, so Show needs no arguments.
  ''' </summary>
  Private Class ButtonContextMenu
    Inherits System.Windows.Forms.ContextMenu

    Private _parent As System.Windows.Forms.Button

#Region "Constructors"

    Public Sub New(ByVal parent As Windows.Forms.Button)
      MyBase.New()

      _parent = parent
    End Sub

    Public Sub New(ByVal parent As Windows.Forms.Button, ByVal menuItems() As System.Windows.Forms.MenuItem)
      MyBase.New(menuItems)

      _parent = parent
    End Sub

#End Region

#Region "Properties"

    Public Property Parent() As Windows.Forms.Button
      Get
        Return _parent
      End Get
      Set(ByVal Value As Windows.Forms.Button)
        _parent = Value
      End Set
    End Property

#End Region

#Region "Methods"

    ''' <summary>
    ''' Opens the menu at the button's lower-left corner, in button coordinates, so it drops down
    ''' just below the button.
    ''' </summary>
    Public Overloads Sub Show()
      MyBase.Show(_parent, New System.Drawing.Point(0, _parent.Height))
    End Sub

#End Region

  End Class

#End Region

#End Region

End Class
