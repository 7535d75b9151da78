' Shows the results of a remote search for one constituent record inside an embedded web browser,
' and lets the user move between a summary and several per-source panels. Control starts in
' OnActivated: a blank page is loaded, a busy spinner is drawn, and DoSearch builds a one-row
' request DataSet from the record and sends it through CGarveRix. ParseAndDisplayResult then loads
' the summary HTML, fills its fields from the returned DataSet and binds HTML element click events
' to the handlers. Each source link hides every panel, builds its handler object once, renders it
' and remembers it in moActivePanel, while mbBusy blocks re-entry during that work. A message
' filter swallows browser navigation keys, and NavigateBlocked pumps messages until
' DocumentComplete sets mbLoaded, so moDoc is only usable after it returns.
Option Strict Off
Option Explicit On

Imports Eltelix.PIA.RE7

Partial Friend Class frmGarveRixSummary
	Implements System.Windows.Forms.IMessageFilter

	''' <summary>
	''' Windows message codes compared with Message.Msg in PreFilterMessage. Key-up matters as well
	''' as key-down, so that F1 acts once per press and the Control and Backspace flags can be
	''' cleared again.
	''' </summary>
	Private Const WM_KEYDOWN As Integer = &H100
	Private Const WM_KEYUP As Integer = &H101
	Private Const WM_SYSKEYDOWN As Integer = &H104
	Private Const WM_RBUTTONDOWN As Integer = &H204

	''' <summary>
	''' Help page resource names. Each panel click stores one in msHelp, and moHelp_onclick extracts
	''' that resource and shows it, so F1 always opens the page for the panel last rendered.
	''' </summary>
	Private Const HELP_SUMMARY As String = "Summary.htm"
	Private Const HELP_CAMPAIGN As String = "Campaign.htm"
	Private Const HELP_DANDB As String = "Dunbradstreet.htm"
	Private Const HELP_FOUNDATION As String = "Foundation.htm"
	Private Const HELP_MARKETGUIDE As String = "Marketguide.htm"
	Private Const HELP_MILLION As String = "Millionaire.htm"
	Private Const HELP_NONPROFIT As String = "NonProfitofficer.htm"
	Private Const HELP_PHIL As String = "Philanthropicgifts.htm"
	Private Const HELP_REAL As String = "Realestate.htm"
	Private Const HELP_SEC As String = "SEC.htm"
	Private Const HELP_WHO As String = "Whoswho.htm"

	''' <summary>
	''' Starts at the summary page, so help works before any panel has been chosen.
	''' </summary>
	Private msHelp As String = HELP_SUMMARY

	''' <summary>
	''' True while Backspace is held in the browser. BeforeNavigate2 cancels every navigation while
	''' it is set.
	''' </summary>
	Private mbStop As Boolean
	''' <summary>
	''' Re-entry guard for panel switching. hideAllPanels sets it and each click handler clears it
	''' in Finally, so clicks that arrive during Application.DoEvents are ignored instead of
	''' starting a second render.
	''' </summary>
	Private mbBusy As Boolean

	''' <summary>
	''' Computed from the record's CanBeSaved in the constructor. When True, wireupEventHandlers
	''' hides the copy button.
	''' </summary>
	Private mbReadOnly As Boolean

	Private msXMLSearch As String
	''' <summary>
	''' Current browser document. NavigateBlocked resets it to Nothing and DocumentComplete
	''' reassigns it, so it is only valid once a navigation has finished.
	''' </summary>
	Private moDoc As mshtml.HTMLDocument
  ''' <summary>
  ''' Handshake flag: NavigateBlocked clears it and spins until DocumentComplete sets it.
  ''' </summary>
  Private mbLoaded As Boolean = False

	'/Data members to hold the constit record object and the result dataset...
	Private moRec As ConstitData.CRecord
	''' <summary>
	''' Results returned by CGarveRix.RetrieveResults. The same DataSet is passed to every panel
	''' handler and to frmCopyRE, and it is exposed through thisDataSet.
	''' </summary>
	Private moDS As DataSet

  ''' <summary>
  ''' Container element whose clicks moSink_onclick routes according to the id of the clicked child.
  ''' </summary>
  Private WithEvents moSink As mshtml.HTMLDivElement
	''' <summary>
	''' Menu links. wireupEventHandlers binds each one only when its DIS attribute is not set, so
	''' disabled entries raise no click events here.
	''' </summary>
	Private WithEvents moGeneral As mshtml.HTMLDivElement
	Private WithEvents moSEC As mshtml.HTMLDivElement
	Private WithEvents moDandB As mshtml.HTMLDivElement
	Private WithEvents moRealestate As mshtml.HTMLDivElement
	Private WithEvents moFEC As mshtml.HTMLDivElement
	Private WithEvents moGS As mshtml.HTMLDivElement
	Private WithEvents moMG As mshtml.HTMLDivElement
	Private WithEvents moPhil As mshtml.HTMLDivElement
	Private WithEvents moWho As mshtml.HTMLDivElement
  Private WithEvents moLark As mshtml.HTMLDivElement
  Private WithEvents moFoundation As mshtml.HTMLDivElement
	''' <summary>
	''' Toolbar elements, bound without the DIS check.
	''' </summary>
	Private WithEvents moCopyAllToRE As mshtml.HTMLDivElement
	Private WithEvents moProfile As mshtml.HTMLDivElement
	Private WithEvents moOptions As mshtml.HTMLDivElement
	Private WithEvents moUsage As mshtml.HTMLDivElement
	Private WithEvents moHelp As mshtml.HTMLDivElement

  Private moSC As Eltelix.PIA.RE7.BBInterfaces.IBBSessionContext
  Private moPrimaryBiz As ConstitData.COrganization2

  ''' <summary>
  ''' Panel handlers are created on the first click of their link and reused afterwards. Later
  ''' clicks render the existing object without rebuilding it, and every handler shares moDS, moDoc,
  ''' DataGrid1, moSC and moRec.
  ''' </summary>
  Private moSECHandler As CSECHandler
  Private moDandBHandler As CDandBHandler
  Private moRealestateHandler As CRealestateHandler
  Private moFECHandler As CFECHandler
  Private moGSHandler As CGuideStarHandler
  Private moMGHandler As CMarketGuideHandler
  Private moPhilHandler As CPhilHandler
  Private moWhoHandler As CWhosWhoHandler
  Private moLarkHandler As CMillionHandler
  Private moFoundationHandler As CFoundationHandler
  ''' <summary>
  ''' Late-bound reference to whatever was rendered last: this form or one of the handlers. The copy
  ''' and profile actions call renderPanel on it, so anything stored here must expose that method.
  ''' </summary>
  Private moActivePanel As Object

  ''' <summary>
  ''' Cached PDF result. Once it is set, DoSearch(True) returns True without issuing another
  ''' request.
  ''' </summary>
  Private moPDF As DataSet

  Private mbHasRESearch As Boolean

  ''' <summary>
  ''' Search proxy. DoSearch creates it on first use and rebuilds it when the search mode changes or
  ''' when the address check fails.
  ''' </summary>
  Private moWP As CGarveRix

  Public Sub New()
    MyBase.New()

    'This call is required by the Windows Form Designer.
    InitializeComponent()

    'Add any initialization after the InitializeComponent() call

  End Sub

  ''' <summary>
  ''' Main constructor. mbReadOnly is read from the record immediately, so the record must be usable
  ''' before the form is created.
  ''' </summary>
  Public Sub New(ByVal oRec As ConstitData.CRecord, ByVal oSC As BBInterfaces.IBBSessionContext)
    Me.New()
    moRec = oRec
    moSC = oSC
    mbReadOnly = Not moRec.CanBeSaved
  End Sub

  ''' <summary>
  ''' Runs the whole search sequence once, on the first activation only. Later activations, such as
  ''' returning from a dialog, find the Static flag set and do nothing.
  ''' </summary>
  Protected Overloads Overrides Sub OnActivated(ByVal e As System.EventArgs)
    Static bIsActivated As Boolean
    Try
      If Not bIsActivated Then
        bIsActivated = True

        'Make sure the form is displayed and in its normal state before 
        'we load and display the output from our search.
        Me.Refresh()
        ' Pumping messages lets the form paint in its normal state before the blocking work
        ' starts.
        Application.DoEvents()

        'Make sure our UI is loaded before beginning the search.
        LoadUIDoc()

        ' Writes to moDoc.body, which exists because LoadUIDoc waited for about:blank to finish
        ' loading.
        BuildBusyUI()

        'Do the actual search via our proxy then parse and display results.
        If DoSearch() Then
          ' Hidden while the summary page loads and fills. ParseAndDisplayResult shows the form
          ' again only when at least one row has hits.
          Me.Visible = False
          ParseAndDisplayResult()
        Else
          ' DoSearch has already shown its own message, or the user declined to switch to relaxed
          ' search, so the form just closes.
          Me.Close()
        End If
      End If
    Catch ex As Exception
      'Hide the form to present a friendly error message.
      Me.Visible = False
      ' Any exception from loading, searching or rendering ends here. The user sees only the
      ' exception text, and the form closes.
      MsgBox(ex.Message, MsgBoxStyle.Information, Utils.getAppTitle)
      Me.Close()
    Finally
      'Do nothing
    End Try
  End Sub

  Private Function buildSearchPayload(ByVal oConstit As ConstitData.CRecord, ByRef bContainsAddressInfo As Boolean) As DataSet
    Dim ds As New DataSet
    Dim bCity, bState, bZip As Boolean

    ds.DataSetName = "GarveRix"
    Dim dt As New DataTable("CLIENTDATA")

    'Add the columns necessary in the constituent table.
    With dt.Columns
      .Add("FN", GetType(System.String))
      .Add("LN", GetType(System.String))
      .Add("MN", GetType(System.String))
      .Add("Line1", GetType(System.String))
      .Add("City", GetType(System.String))
      .Add("State", GetType(System.String))
      .Add("Zip", GetType(System.String))
      .Add("Phone", GetType(System.String))
      .Add("DOB", GetType(System.String))
      .Add("Company", GetType(System.String))
      .Add("A2Line1", GetType(System.String))
      .Add("A2City", GetType(System.String))
      .Add("A2State", GetType(System.String))
      .Add("A2Zip", GetType(System.String))
      .Add("SP_FN", GetType(System.String))
      .Add("SP_MN", GetType(System.String))
      .Add("SP_LN", GetType(System.String))
    End With

    'Add the table to the dataset...
    ds.Tables.Add(dt)

    Dim dr As DataRow
    dr = dt.NewRow
    ' These two columns are assigned without the emptiness check that conditionalCritAdd applies
    ' to the others.
    dr("FN") = oConstit.Fields(11) : dr("LN") = oConstit.Fields(22)
    Call conditionalCritAdd(dr, oConstit, 30, "MN")

    'Retrieve the preferred address (home or home-like), phone 
    'number and date of birth.
    Dim oAdd As ConstitData.CConstitAddress
    Dim oPhone As ConstitData.CConstitAddressPhone
    Dim lPref As Int64
    Dim oFoundationAddress As ConstitData.CConstitAddress
    Dim oSpouseBio As ConstitData.CRecord

    ' lPref stays 0 if the business lookup throws, which changes the outcome of the
    ' preferred-address comparison below.
    oFoundationAddress = Nothing : lPref = 0

    'see if there's a primary business
    Dim sAddressLine1 As String
    Dim oPrimaryBiz As ConstitData.COrganization2
    Const gsCOMPANY As String = "ConstitData7.COrganization2"

    oPrimaryBiz = Nothing
    ' The organization object comes from Utils.SafeComNew and is closed and released in Finally,
    ' whether or not the load succeeds.
    oPrimaryBiz = CType(Utils.SafeComNew(moSC, gsCOMPANY, True), ConstitData.COrganization2)
    oPrimaryBiz.Init(moSC)
    Try

      ' A failed load lands in the empty Catch, so Company and the A2 columns simply stay unset
      ' and the search continues.
      oPrimaryBiz.LoadPrimaryBusiness(oConstit.Fields(14), False)
      dr("Company") = oPrimaryBiz.Fields(58)

      ' Kept so the business address can be compared with the same field of the preferred address.
      lPref = Val(oPrimaryBiz.Address.Fields(6))

      'get whatever is in the "Line1" of this record and dump that into the link.
      sAddressLine1 = Me.getAddressLine1(oPrimaryBiz.Address)
      ' Len of Nothing is 0, so a missing first line leaves the column DBNull.
      If Len(sAddressLine1) Then
        dr("A2Line1") = sAddressLine1
      End If

      Call conditionalCritAdd(dr, oPrimaryBiz.Address, 24, "A2City")
      Call conditionalCritAdd(dr, oPrimaryBiz.Address, 29, "A2State")
      Call conditionalCritAdd(dr, oPrimaryBiz.Address, 27, "A2Zip")

    Catch exPB As Exception

    Finally
      oPrimaryBiz.CloseDown()
      If System.Runtime.InteropServices.Marshal.IsComObject(oPrimaryBiz) Then System.Runtime.InteropServices.Marshal.ReleaseComObject(oPrimaryBiz)
      oPrimaryBiz = Nothing
    End Try

    ' When the preferred address matches the business address on this field, the first home-type
    ' address whose field 15 evaluates to 0 is taken instead, falling back to the preferred
    ' address when none exists. For example, if the business lookup failed (lPref 0) and the
    ' preferred field is empty, Val gives 0 and this branch is taken.
    If CLng(Val(oConstit.PreferredAddress.Fields(6))) = lPref Then
      For Each oAdd In oConstit.Addresses()
        If LCase(oAdd.Fields(14)) = "home" Then

          '/Test for Primary = Yes (make call via late binding, we may
          '/need to support WSE/Argent prior to 7.02).
          If Val(oAdd.Fields(15)) = 0 Then
            oFoundationAddress = oAdd
            Exit For
          End If
        End If
      Next oAdd
      oAdd = Nothing

      '/If no home address (we round robin home/important, don't
      '/see "primary address" as an option so just go with preferred
      '/since it could be home or address of importance).
      If oFoundationAddress Is Nothing Then oFoundationAddress = oConstit.PreferredAddress
    Else
      oFoundationAddress = oConstit.PreferredAddress
    End If

    '/Retrieve preferred address' address block and put it in the grid
    '/data table. We'll use this to build the quick, relaxed
    '/select/report labels.
    sAddressLine1 = Me.getAddressLine1(oFoundationAddress)
    If Len(sAddressLine1) Then
      dr("Line1") = sAddressLine1
    End If

    bCity = conditionalCritAdd(dr, oFoundationAddress, 24, "City")
    bState = conditionalCritAdd(dr, oFoundationAddress, 29, "State")
    bZip = conditionalCritAdd(dr, oFoundationAddress, 27, "Zip")
    ' All four parts are required. With city, state and zip present but no street line, the flag
    ' is False.
    bContainsAddressInfo = bCity And bState And bZip And Len(sAddressLine1) > 0

    '/Retrieve home/home-like phone number. Note, just 1 (if we ever 
    '/allow more than one the dataset has already been designed to
    '/transfer an array of phone nbrs; however, we still load just 1 
    '/(first one we find on home/home-like record)).

    For Each oPhone In oFoundationAddress.Phones()
      ' Only the first phone on the chosen address whose type field reads home, in any case, is
      ' copied.
      If LCase(oPhone.Fields(6)) = "home" Then
        Call conditionalCritAdd(dr, oPhone, 7, "Phone")
        Exit For
      End If
    Next oPhone
    ' Released here because the chosen address is not needed after the phone lookup.
    If System.Runtime.InteropServices.Marshal.IsComObject(oFoundationAddress) Then System.Runtime.InteropServices.Marshal.ReleaseComObject(oFoundationAddress)
    oFoundationAddress = Nothing

    'Retrieve date of birth.
    If Len(oConstit.Fields(4)) Then dr("DOB") = oConstit.Fields(4)

    'Add spouse info if applicable...
    Dim lSpouseID As Integer
    ' Appending an empty string turns a null field into "", which Val converts to 0, so a null
    ' means no spouse lookup.
    lSpouseID = Val(oConstit.Fields(51) & "")
    If (lSpouseID <> 0) Then

      'Use client caps since this is an internal object.
      oSpouseBio = CType(Utils.SafeComNew(moSC, "ConstitData7.CRecord", True), ConstitData.CRecord)
      oSpouseBio.Load(lSpouseID, False)
      Call conditionalCritAdd(dr, oSpouseBio, 11, "SP_FN")
      Call conditionalCritAdd(dr, oSpouseBio, 30, "SP_MN")
      Call conditionalCritAdd(dr, oSpouseBio, 22, "SP_LN")

      oSpouseBio.CloseDown()
      If System.Runtime.InteropServices.Marshal.IsComObject(oSpouseBio) Then System.Runtime.InteropServices.Marshal.ReleaseComObject(oSpouseBio)
      oSpouseBio = Nothing
    End If

    'Add the row to the table.
    dt.Rows.Add(dr)

    'Return the resulting dataset.
    Return ds

  End Function

  ''' <summary>
  ''' Completes the NavigateBlocked handshake: it stores the new document and sets mbLoaded, which
  ''' ends the wait loop.
  ''' </summary>
  Private Sub AxWebBrowser1_DocumentComplete(ByVal sender As System.Object, ByVal e As AxSHDocVw.DWebBrowserEvents2_DocumentCompleteEvent) Handles AxWebBrowser1.DocumentComplete
    'Cast the document for easy access.
    moDoc = AxWebBrowser1.Document
    mbLoaded = True

    'Bring the form and the browser to the front.
    On Error Resume Next
    Me.Activate()
    AxWebBrowser1.Focus()
    On Error GoTo 0
  End Sub

  ''' <summary>
  ''' Application-wide filter, registered in ParseAndDisplayResult and removed in the Closed
  ''' handler. It acts only on messages addressed to the browser window, and returning True discards
  ''' the message.
  ''' </summary>
  Public Function PreFilterMessage(ByRef m As System.Windows.Forms.Message) As Boolean Implements System.Windows.Forms.IMessageFilter.PreFilterMessage
    ' Remembers whether Control is held, across calls, so that Ctrl+F, Ctrl+P and Ctrl+N can be
    ' swallowed.
    Static mbControlKeyDown As Boolean
    ' For key messages, the low 16 bits of WParam carry the virtual-key code.
    Dim KeyPressed As Keys = CType(m.WParam.ToInt32 And &HFFFF, Keys)
    Dim lHWnd As Integer

    On Error Resume Next
    ' The handle is compared with AxWebBrowser1.HWND so that messages for other windows pass
    ' through untouched.
    lHWnd = m.HWnd.ToInt32
    If Err.Number Then
      lHWnd = m.HWnd.ToInt64
    End If

    ' Messages for other windows skip this block and return the default False, so they are
    ' dispatched normally.
    If (lHWnd = AxWebBrowser1.HWND) Then
      Select Case m.Msg
        Case WM_KEYDOWN, WM_KEYUP
          Select Case KeyPressed
            Case Keys.F1
              If m.Msg = WM_KEYUP Then
                ' Help opens on key-up only, so one press shows one dialog.
                moHelp_onclick()
              End If

            ' Browser navigation, refresh and F5 keys are swallowed, so the generated page cannot
            ' be left or reloaded from the keyboard.
            Case Keys.BrowserBack, Keys.BrowserFavorites, Keys.BrowserForward, _
                 Keys.BrowserHome, Keys.BrowserRefresh, Keys.BrowserSearch, _
                 Keys.BrowserStop, Keys.RButton, Keys.F5
              Return True

            ' Backspace sets mbStop on key-down and clears it on key-up. The key itself is not
            ' swallowed, so text boxes still receive it, while BeforeNavigate2 cancels any
            ' back-navigation it would trigger.
            Case Keys.Back
              If m.Msg = WM_KEYDOWN Then
                mbStop = True

                'Kill this backspace since we're in navigation prohib. mode - we'll leave
                'it in on the text boxen - right now...    
              ElseIf m.Msg = WM_KEYUP Then
                mbStop = False
              End If

            Case Keys.ControlKey
              If m.Msg = WM_KEYDOWN Then
                mbControlKeyDown = True
              ElseIf m.Msg = WM_KEYUP Then
                mbControlKeyDown = False
              End If

            ' With Control held these letters are swallowed; without it they reach the page.
            Case Keys.F, Keys.P, Keys.N
              If mbControlKeyDown Then
                Return True
              End If

            Case Else
          End Select
        ' Every system key-down sent to the browser, such as Alt combinations, is discarded.
        Case WM_SYSKEYDOWN
          Return True

        ' Right-button presses on the browser window are discarded.
        Case WM_RBUTTONDOWN
          Return True

        Case Else
          'Fall thru
          Return False
      End Select

    End If

  End Function

	''' <summary>
	''' Cancels navigations that start while Backspace is held.
	''' </summary>
	Private Sub AxWebBrowser1_BeforeNavigate2(ByVal sender As Object, ByVal e As AxSHDocVw.DWebBrowserEvents2_BeforeNavigate2Event) Handles AxWebBrowser1.BeforeNavigate2
		'//Cancel if stop requested (via squashed tab or backspace).
		If mbStop Then
			e.cancel = True
		End If
	End Sub

  ''' <summary>
  ''' Copies field lFld of any data object into the named column only when its text is non-empty,
  ''' and returns whether it did. A null field becomes "" through the concatenation, so it counts as
  ''' empty and the column stays DBNull.
  ''' </summary>
  Private Function conditionalCritAdd(ByVal oRow As DataRow, ByVal oRec As BBInterfaces.IBBDataObject, ByVal lFld As Integer, ByVal sWPFieldName As String) As Boolean

    If Len(oRec.Fields(lFld) & "") Then
      oRow.Item(sWPFieldName) = oRec.Fields(lFld)
      Return True
		Else
			Return False
		End If
  End Function

  ''' <summary>
  ''' Creates an element in oDoc and appends it under oParent, returning the appended node.
  ''' </summary>
  Private Function CreateAndAppendChild(ByVal oDoc As System.Xml.XmlDocument, ByVal oParent As System.Xml.XmlNode, ByVal sChild As String) As System.Xml.XmlElement
    Dim oElement As Xml.XmlElement
    oElement = oDoc.CreateElement(sChild)
    Return oParent.AppendChild(oElement)
  End Function

  ''' <summary>
  ''' With bPDF False: builds the request, applies the strict-search address rule, runs the search
  ''' and keeps the results in moDS. It then requests the PDF and stores it as media when any row
  ''' has hits. With bPDF True it only fetches the PDF, once, caching it in moPDF. Returns True when
  ''' results are ready.
  ''' </summary>
  Private Function DoSearch(Optional ByVal bPDF As Boolean = False) As Boolean
    'Do the actual search via our web service proxy 
    If moWP Is Nothing Then
      moWP = New CGarveRix(moSC)
    End If

    Dim bReturn As Boolean, oDs As DataSet = Nothing, bGotAddressInfo As Boolean = False

    ' In PDF mode no request is built, and oDs is passed to Search as Nothing.
    If Not bPDF Then
      oDs = buildSearchPayload(moRec, bGotAddressInfo)
    End If


    bReturn = True

    ' Checked only for a normal search. In strict mode without a full address, stored credentials
    ' lead to an offer to switch to relaxed search; otherwise the search is refused outright.
    If Not bGotAddressInfo And Not bPDF Then
      Dim oFinderPropertyBag As CWealthFinderPropertyBag
      oFinderPropertyBag = New CWealthFinderPropertyBag(moSC)

      If oFinderPropertyBag.UseStrictSearch Then
        If Len(oFinderPropertyBag.UserName) > 0 AndAlso Len(oFinderPropertyBag.Password) > 0 Then
          If MsgBox("Address information is required when using the strict search method.  Would you like to change your default search method to relaxed?", MsgBoxStyle.Question Or MsgBoxStyle.YesNo, Utils.getAppTitle) = MsgBoxResult.Yes Then

            ' The setting is saved and the proxy rebuilt, so the new mode applies to this same
            ' search.
            oFinderPropertyBag.UseStrictSearch = False
            oFinderPropertyBag.savePropertyBag()
            moWP = Nothing
            moWP = New CGarveRix(moSC)


          Else
            ' Declining leaves bReturn False, which releases the proxy below and makes OnActivated
            ' close the form.
            bReturn = False
          End If
        Else
          MsgBox("Address information is required when using the strict search method.", MsgBoxStyle.Information, Utils.getAppTitle)
          bReturn = False
        End If
      End If

    End If

    If bReturn Then

      If bPDF Then
        If moPDF Is Nothing Then
          If moWP.Search(oDs, True) Then
            moPDF = moWP.PDFDataset()
            Return True
          Else
            MsgBox("Error processing request." & vbCrLf & vbCrLf & moWP.ErrorMessage, MsgBoxStyle.Information, Utils.getAppTitle)
            Return False
          End If
        Else
          Return True
        End If
      Else
        ' The first Search supplies the displayed data. If it fails, the search ends with the
        ' proxy's error message.
        If moWP.Search(oDs) Then
          moDS = moWP.RetrieveResults()

          ' A second request with the PDF flag. Its failure only warns that the media copy could
          ' not be saved; the search still counts as successful.
          If moWP.Search(oDs, True) Then
            If MatchesWereFound(moDS) Then
              moPDF = moWP.PDFDataset
              ' A PDF from a search with no hits is never stored on the record.
              Me.StoreSearchPdfAsMedia()
            End If
          Else
            MessageBox.Show("Unable to save search results as media." & vbCrLf & vbCrLf & moWP.ErrorMessage, Utils.getAppTitle, MessageBoxButtons.OK, MessageBoxIcon.Information)
          End If

          Return True
        Else
          MsgBox("Error processing request." & vbCrLf & vbCrLf & moWP.ErrorMessage, MsgBoxStyle.Information, Utils.getAppTitle)
          Return False
        End If
      End If

    Else
      ' Reached only when the address rule stopped the search. The proxy's server resources are
      ' released, and the next call creates a new proxy.
      moWP.ReleaseServerResources()
      moWP = Nothing
    End If

    Return False

  End Function

  ''' <summary>
  ''' True when the ClientData table has at least one row whose Hits value is non-null and above 0.
  ''' A missing DataSet or table gives False. Example: Hits values DBNull, 0, 3 give True at the
  ''' third row.
  ''' </summary>
  Private Function MatchesWereFound(ByVal ds As DataSet) As Boolean
    Dim bReturn As Boolean

    bReturn = False

    If Not ds Is Nothing Then
      If Not ds.Tables("ClientData") Is Nothing Then
        For Each dr As DataRow In ds.Tables("ClientData").Rows
          If Not IsDBNull(dr.Item("Hits")) Then
            If CInt(dr.Item("Hits")) > 0 Then
              bReturn = True
              Exit For
            End If
          End If
        Next dr
      End If
    End If
    Return bReturn

  End Function

  ''' <summary>
  ''' Writes the cached PDF bytes to a temp file and adds a media record to moRec that describes it.
  ''' The media handler then imports the file and the record is saved. On any failure the new media
  ''' entry is removed again, and the temp files are deleted and the COM objects released in every
  ''' case.
  ''' </summary>
  Private Sub StoreSearchPdfAsMedia()
    Dim oMedia As Eltelix.PIA.RE7.BBInterfaces.IBBMedia = Nothing
    Dim oCFormatter As RELibA.CFieldFormater = Nothing
    Dim oMediaHandler As Eltelix.PIA.RE7.BBInterfaces.IBBMediaObjectHandler = Nothing

    ' A fixed prefix plus a timestamp to the second keeps the file name distinct between runs.
    Dim sCopyTo As String = IO.Path.GetTempPath & "GarveRixProfile" & System.DateTime.Now.ToString("yyyyMMddhhmmss") & ".pdf"
    Dim sTempFileName, sReturn As String
    Dim lPageCount, lTotalPages As Int64

    'Initialize locals.
    sTempFileName = sCopyTo : sReturn = "" : lPageCount = 0
    lTotalPages = 0

    '/Save byte array to a disk file, add the media record, store the temp 
    '/disk file via the handler then delete the temp file.
    Try
      Dim ba As Byte()
      ' Reads the PDF column of the first ClientDataPDF row. A missing table or row throws into
      ' the Catch below, which removes any media entry.
      ba = CType(Me.moPDF.Tables("ClientDataPDF").Rows(0).Item("PDF"), Byte())

      Dim fstream As New System.IO.FileStream(sCopyTo, System.IO.FileMode.Create, System.IO.FileAccess.Write, System.IO.FileShare.Write)
      Dim br As New System.IO.BinaryWriter(fstream)
      br.Write(ba)
      br.Close()
      fstream.Close()

      oMedia = moRec.Media.Add()
      'And respect text character limit for description (30).
      oMedia.Fields(8) = "GarveRix Profile"
      ' The description records today's date and the current time of the save.
      oMedia.Fields(3) = "Results of GarveRix Search on " & _
          Date.Today.ToShortDateString & " at " & System.DateTime.Now.ToShortTimeString
      ' GetMediaType makes sure the code table entry exists before the media record refers to it,
      ' and it rethrows on failure.
      oMedia.Fields(5) = Me.GetMediaType()
      oCFormatter = CType(Utils.SafeComNew(moSC, "RELibA7.CFieldFormater", True), RELibA.CFieldFormater)
      oMedia.Fields(6) = _
        oCFormatter.FormatField(CType(5, Eltelix.PIA.RE7.BBInterfaces.EFormatDescriptors), _
             Date.Today.ToShortDateString, False)
      oMediaHandler = CType(Utils.SafeComNew(moSC, "RELibUI7.CMediaObjectHandler", False), _
                            Eltelix.PIA.RE7.BBInterfaces.IBBMediaObjectHandler)
      oMediaHandler.Init(moSC)
      ' Field 11 is set only when the handler reports success. The record is saved either way.
      If oMediaHandler.SaveToOleFile(sCopyTo, sTempFileName, sReturn, lPageCount, lTotalPages) Then
        oMedia.Fields(11) = _
              oMediaHandler.GetOleObjectString(sTempFileName, sReturn, lPageCount, lTotalPages)
      End If
      moRec.Save()

    Catch ex As Exception
      'Remove the media record since we encountered an error trying to save
      'the media file.
      If Not (oMedia Is Nothing) Then
        ' Removing the entry keeps a media record without a stored file from remaining on the
        ' record.
        moRec.Media.Remove(oMedia)
      End If

      MessageBox.Show("Unable to save search results as media: " & ex.Message, Utils.getAppTitle, MessageBoxButtons.OK, MessageBoxIcon.Information)
    Finally
      'Cleanup disk artifacts.
      Try
        ' Both deletions share one Try, so if the first Kill throws, the second is skipped.
        Kill(sCopyTo)
        Kill(sTempFileName)
      Catch ex As Exception
        'Dont' care if file was/wasn't there.
      End Try

      If Not oMedia Is Nothing Then
        If Runtime.InteropServices.Marshal.IsComObject(oMedia) Then Runtime.InteropServices.Marshal.ReleaseComObject(oMedia)
        oMedia = Nothing
      End If

      If Not oMediaHandler Is Nothing Then
        oMediaHandler.CloseDown()
        If Runtime.InteropServices.Marshal.IsComObject(oMediaHandler) Then Runtime.InteropServices.Marshal.ReleaseComObject(oMediaHandler)
        oMediaHandler = Nothing
      End If

      If Not oCFormatter Is Nothing Then
        oCFormatter.CloseDown()
        If Runtime.InteropServices.Marshal.IsComObject(oCFormatter) Then Runtime.InteropServices.Marshal.ReleaseComObject(oCFormatter)
        oCFormatter = Nothing
      End If
    End Try

  End Sub

  ''' <summary>
  ''' Makes sure an entry with the fixed description exists in code table 5073, creating and saving
  ''' one when the lookup returns 0, and returns that description. Any exception is held until both
  ''' COM objects are closed and released, then rethrown.
  ''' </summary>
  Private Function GetMediaType() As String
    Const sDESC_GARVERIX As String = "GarveRix Profile"

    Dim oCodeTables As RELibB.CCodeTablesServer = Nothing
    Dim oTableEntry As RELibB.CTableEntry = Nothing
    Dim oEx As Exception = Nothing

    'Make sure we have a media type.
    Try
      oCodeTables = CType(Utils.SafeComNew(moSC, "RELibB7.CCodeTablesServer", True), RELibB.CCodeTablesServer)

      If oCodeTables.GetTableEntryID(sDESC_GARVERIX, CType(5073, BBInterfaces.ECodeTableNumbers), False) = 0 Then
        'Save the media type.
        oTableEntry = CType(Utils.SafeComNew(moSC, "RELibB7.CTableEntry", True), RELibB.CTableEntry)
        oTableEntry.Fields(6) = CType(5073, BBInterfaces.ECodeTableNumbers)
        oTableEntry.Fields(8) = sDESC_GARVERIX
        oTableEntry.Save()
      End If
    Catch ex As Exception
      oEx = ex

    Finally
      '/Release ASAP....
      If Not oTableEntry Is Nothing Then
        oTableEntry.CloseDown()
        If Runtime.InteropServices.Marshal.IsComObject(oTableEntry) Then Runtime.InteropServices.Marshal.ReleaseComObject(oTableEntry)
        oTableEntry = Nothing
      End If

      If Not oCodeTables Is Nothing Then
        oCodeTables.CloseDown()
        If Runtime.InteropServices.Marshal.IsComObject(oCodeTables) Then Runtime.InteropServices.Marshal.ReleaseComObject(oCodeTables)
        oCodeTables = Nothing
      End If

      ' Rethrowing after cleanup sends the error on to StoreSearchPdfAsMedia, whose Catch removes
      ' the half-built media record.
      If Not oEx Is Nothing Then
        'Jump out of here
        Throw oEx
      End If
    End Try
    Return sDESC_GARVERIX

  End Function

  ''' <summary>
  ''' The four images are written out before the page that uses them is loaded. The value returned
  ''' for summary.html is passed to NavigateBlocked, which returns only after DocumentComplete.
  ''' </summary>
  Private Sub NavigateToSummaryDoc()
    Dim sData As String

    'Extract the image resource files to our app data directory.
    Utils.extractBinaryResource(Me, "main.jpg")
    Utils.extractBinaryResource(Me, "reicon.jpg")
    Utils.extractBinaryResource(Me, "help.jpg")
    Utils.extractBinaryResource(Me, "silverButton.jpg")
    sData = Utils.extractTextResource(Me, "summary.html")

    Call Me.NavigateBlocked(sData)
  End Sub

  ''' <summary>
  ''' Registers the key filter, loads the summary page and titles the form. Then, for every
  ''' ClientData row with hits, it fills the name, the aggregate figures and the menu counts. Events
  ''' are bound even when nothing matched. With no hits the form closes with a message; otherwise
  ''' the summary panel is shown.
  ''' </summary>
  Private Sub ParseAndDisplayResult()
    Dim sFirstName, sMiddleName, sLastName, sFullName As String
    Dim lCount As Integer
    Dim sb As New System.Text.StringBuilder

    Const gsZERO_RESULTS As String = "No results found for "
    Const gsTITLE_RESULTS As String = "Search results for "

    System.Windows.Forms.Cursor.Current = Cursors.WaitCursor

    ' Registered here and removed in the Closed handler.
    Application.AddMessageFilter(Me)
    Call NavigateToSummaryDoc()


    ' The same record field supplies the title and the no-results message.
    Me.Text = gsTITLE_RESULTS & moRec.Fields(59)
    lCount = 0

    If Not moDS Is Nothing Then
      If Not moDS.Tables("ClientData") Is Nothing Then
        For Each dr As DataRow In moDS.Tables("ClientData").Rows
          If Not IsDBNull(dr.Item("Hits")) Then
            If CInt(dr.Item("Hits")) > 0 Then
              lCount += 1
              ' Null name parts become empty strings, so BuildProspectName skips them.
              If IsDBNull(dr.Item("FN")) Then
                sFirstName = ""
              Else
                sFirstName = dr.Item("FN")
              End If
              If IsDBNull(dr.Item("MN")) Then
                sMiddleName = ""
              Else
                sMiddleName = dr.Item("MN")
              End If
              If IsDBNull(dr.Item("LN")) Then
                sLastName = ""
              Else
                sLastName = dr.Item("LN")
              End If

              sFullName = BuildProspectName(sFirstName, sMiddleName, sLastName)


              Call setDocText("Constit1", sFullName)
              Call setDocText("Constit2", sFullName)

              ' getAggregateData always reads the first row of AggData and ClientData, whichever
              ' row matched.
              Call Me.getAggregateData()

              Call Me.updateMenuBarData("mLinkDandB", "DB")
              Call Me.updateMenuBarData("mLinkRealEstate", "LX")
              Call Me.updateMenuBarData("mLinkSEC", "VI")
              Call Me.updateMenuBarData("mLinkFEC", "FEC")
              Call Me.updateMenuBarData("mLinkGuidestar", "GS")
              Call Me.updateMenuBarData("mLinkMarketguide", "MG")
              Call Me.updateMenuBarData("mLinkGiving", "WM")
              Call Me.updateMenuBarData("mLinkWhosWho", "WW")
              Call Me.updateMenuBarData("mLinkLarkspur", "LS")
              Call Me.updateMenuBarData("mLinkFoundation", "FA")

            End If
          End If
        Next dr
      End If
    End If

    'hook 'em up
    Call wireupEventHandlers()

    System.Windows.Forms.Cursor.Current = Cursors.Default

    ' lCount counts only rows whose Hits is above 0, so rows with null or zero hits still end in
    ' the no-results message.
    If lCount = 0 Then
      Me.Visible = False
      MsgBox(gsZERO_RESULTS & moRec.Fields(59) & ".", MsgBoxStyle.Information, Utils.getAppTitle)
      Me.Close()
    Else
      ' The summary panel is made visible only after its fields and menu entries have been filled.
      moDoc.all.item("SummaryPanel").style.display = "block"
      Me.Visible = True
    End If

  End Sub

  ''' <summary>
  ''' Replaces the blank page's body with a heading and the animated spinner. The spinner is
  ''' referenced by a file URL under the application base directory, after being extracted from the
  ''' embedded resources.
  ''' </summary>
  Private Sub BuildBusyUI()
    Dim sb As New System.Text.StringBuilder
    Dim sGifLoc As String

    '/Since user won't close this form until processing is complete
    '/we'll build this display one time and use the busy spinner gif.
    Utils.extractBinaryResource(Me, "processingani.gif")

    sb.Append("<DIV style='position:absolute;top:179;left:285'>")
    sb.Append("<DIV style='font-family:tahoma;font-size:14pt;color:rgb(33,60,81)'>Processing Request</DIV>")
    sGifLoc = "file://" & System.AppDomain.CurrentDomain.BaseDirectory & "\processingani.gif"
    sb.Append("<IMG style='position:relative;top:10px;left:40px' src='" & sGifLoc & "'>")
    sb.Append("</DIV>")

    Me.moDoc.body.innerHTML = sb.ToString
  End Sub

  ''' <summary>
  ''' Loading about:blank through NavigateBlocked gives moDoc a body before BuildBusyUI writes to
  ''' it.
  ''' </summary>
  Private Sub LoadUIDoc()
    Call NavigateBlocked("about:blank")
  End Sub

	''' <summary>
	''' Unregisters the message filter and releases the record's COM proxy. Errors are ignored so
	''' that closing always completes.
	''' </summary>
	Private Sub frmGarveRixSummary_Closed(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Closed
    'Release the moRec COM proxy...
    On Error Resume Next
    Application.RemoveMessageFilter(Me)
    If Not moRec Is Nothing Then
			If System.Runtime.InteropServices.Marshal.IsComObject(moRec) Then System.Runtime.InteropServices.Marshal.ReleaseComObject(moRec)
			moRec = Nothing
		End If
	End Sub

  ''' <summary>
  ''' Appends a heading bar to the container's existing HTML. The title is written twice, two pixels
  ''' apart, in black and white, for a shadow effect. sTit is inserted as raw HTML.
  ''' </summary>
  Private Sub addTitleDiv(ByVal sContainerID As String, ByVal sTit As String)
    Dim sb As New System.Text.StringBuilder(CStr(moDoc.all.item(sContainerID).innerHTML()))

    With sb
      .Append("<DIV style=""position:relative;height:20px;font-size:11pt;color:white;font-weight:bold;font-family:Arial;width:100%;filter:progid:DXImageTransform.Microsoft.gradient(GradientType='0', startColorstr='green', endColorstr='black')"">")
      .Append("<DIV style='color:black;position:absolute;left:4;top:3'>" & sTit & "</DIV>")
      .Append("<DIV style='color:white;position:absolute;left:2;top:1'>" & sTit & "</DIV>")
      .Append("</DIV>")
      moDoc.all.item(sContainerID).innerHTML = .ToString
    End With
  End Sub

	''' <summary>
	''' Joins the first name, middle initial and last name with single spaces, skipping empty parts.
	''' Example: " Ann ", "marie", "Lee" gives "Ann m. Lee"; a middle name alone gives "m.".
	''' </summary>
	Private Function BuildProspectName(ByVal sFirstName As String, _
									   ByVal sMiddleName As String, _
									   ByVal sLastName As String) As String

		Dim sb As New System.Text.StringBuilder()

		With sb
      If Len(sFirstName) > 0 Then .Append(Trim(sFirstName))
			If Len(sMiddleName) > 0 Then
				If .Length > 0 Then
					.Append(" ")
				End If
        .Append(Strings.Left(Trim(sMiddleName), 1))
				.Append(".")
			End If
      If Len(sLastName) > 0 Then
        If .Length > 0 Then .Append(" ")
        .Append(Trim(sLastName))
      End If
    End With


		Return sb.ToString

	End Function

	''' <summary>
	''' Fills missing parts with bracketed placeholders. Example: "", "OH", "" gives "[City], OH
	''' [Zip]".
	''' </summary>
	Protected Function BuildCityStateZip(ByVal sCity As String, _
											 ByVal sState As String, _
											 ByVal sZip As String) As String
    Dim sReturn As String

    If Len(sCity) > 0 Then sReturn = sCity Else sReturn = "[City]"
    If Len(sState) > 0 Then sReturn &= ", " & sState Else sReturn &= ", [State]"
    If Len(sZip) > 0 Then sReturn &= " " & sZip Else sReturn &= " [Zip]"

    Return sReturn

  End Function

  Protected Function BuildAddress(ByVal sLine1 As String) As String
    Dim sReturn As String

    If Len(sLine1) > 0 Then sReturn = sLine1 Else sReturn = "[Address]"
    Return sReturn

  End Function

  ''' <summary>
  ''' Same placeholder pattern for the phone, date of birth and company: the value if non-empty,
  ''' otherwise its bracketed label.
  ''' </summary>
  Protected Function BuildPhone(ByVal sPhone As String) As String
    If Len(sPhone) > 0 Then
      Return sPhone
    Else
      Return "[Phone]"
    End If

  End Function

  Protected Function BuildDOB(ByVal sDOB As String) As String

    If Len(sDOB) > 0 Then
      Return sDOB
    Else
      Return "[Date of Birth]"
    End If

  End Function

  Protected Function BuildCompany(ByVal sCompany As String) As String

    If Len(sCompany) > 0 Then
      Return sCompany
    Else
      Return "[Company]"
    End If

  End Function

  ''' <summary>
  ''' Writes plain text into the element with the given id. A missing element or document is
  ''' ignored.
  ''' </summary>
  Private Sub setDocText(ByVal sID As String, ByVal sValue As String)
    On Error Resume Next
    moDoc.all.item(sID).innerText = sValue
  End Sub

  ''' <summary>
  ''' Writes sValue as HTML. For link elements, a non-empty value gets underline, hand cursor and
  ''' colour, while an empty one hides the element. Non-link elements are only filled. Errors are
  ''' ignored.
  ''' </summary>
  Private Sub setDocValue(ByVal sID As String, ByVal sValue As String, Optional ByVal bLink As Boolean = False)

    On Error Resume Next
    moDoc.all.item(sID).innerHtml = sValue

    If Len(sValue) > 0 And bLink Then
      With moDoc.all.item(sID)
        .style.textDecoration = "underline"
        .style.cursor = "hand"
        .style.color = "rgb(66,101,126)"
      End With
    Else
			If bLink Then
				moDoc.all.item(sID).style.display = "none"
			End If
		End If

  End Sub

	''' <summary>
	''' Fills the summary figures from the first rows of AggData and ClientData. Amount links are
	''' hidden by setDocValue when their value comes back empty. The property and public-affiliation
	''' counts are written only when non-zero, leaving the page text otherwise.
	''' </summary>
	Private Sub getAggregateData()
    Dim drRow As DataRow
		Dim drCliRow As DataRow
    Dim dt As DataTable
    Dim dtCli As DataTable

    dt = moDS.Tables("AggData")

    ' Rows(0) throws when AggData or ClientData is empty or missing. ParseAndDisplayResult runs
    ' inside OnActivated's Try, so that failure closes the form with the message.
    drRow = dt.Rows(0)

    dtCli = moDS.Tables("ClientData")
    drCliRow = dtCli.Rows(0)

    Call setDocValue("LinkRealEstate", Utils.GetCurrencyValue(drRow, "RealEstateValue", 0), True)
    Call setDocValue("LinkSecurities", Utils.GetCurrencyValue(drRow, "TotalSecurity", 0), True)
    Call setDocValue("LinkIncomeCompensation", Utils.GetCurrencyValue(drRow, "TotalComp", 0), True)
    Call setDocValue("LabelPrivateCompanyOwnership", Utils.GetCurrencyValue(drRow, "TotalPCV", 0))
    Call setDocValue("LabelTotalIdentifiedAssets", Utils.GetCurrencyValue(drRow, "TotalIA", 0))

    Call setDocValue("LinkNumberOfCompanies", Me.GetDBCompanies(drCliRow, "DB"), True)

    ' The link shows the text Yes only when its count is positive; otherwise it is hidden
    ' directly.
    If UCase(Me.GetWhosWho(drCliRow, "WW")) = "YES" Then
      Call setDocValue("LinkWhosWhoData", Me.GetWhosWho(drCliRow, "WW"), True)
    Else
      moDoc.all.item("LinkWhosWhoData").style.display = "none"
    End If

    Call setDocValue("LinkRetirementPlanAssets", Utils.GetCurrencyValue(drRow, "TotalRPAssets", 0), True)

    Call setDocValue("LinkContributions", Utils.GetCurrencyValue(drRow, "TotalContribution", 0), True)

    If Me.GetIntegerValue(drCliRow, "LX_Count") > 0 Then
      Me.setDocValue("LabelNumberOfProperties", Me.GetIntegerValue(drCliRow, "LX_Count").ToString, False)
    End If

    ' Under Option Strict Off the Integer is tested as a Boolean, so any non-zero count passes.
    If Me.GetIntegerValue(drCliRow, "VI_Count") Then
      Me.setDocValue("LabelNumberOfPublicCompanyAffiliations", Me.GetIntegerValue(drCliRow, "VI_Count").ToString, False)
    End If


  End Sub

  ''' <summary>
  ''' Formats a company count: null or 0 gives "", which hides the link; 1 gives "1 Company"; 3
  ''' gives "3 Companies".
  ''' </summary>
  Private Function GetDBCompanies(ByVal dr As DataRow, ByVal sField As String) As String
    Dim lVal As Integer

    If Not dr.IsNull(sField) Then
      lVal = Me.GetIntegerValue(dr, sField)
      Select Case lVal
        Case 0 : Return ""
        Case 1 : Return "1 Company"
        Case Else
          Return lVal.ToString & " Companies"
      End Select
    Else
      Return ""
    End If

  End Function

  ''' <summary>
  ''' "Yes" when the field is non-null and above 0; otherwise an empty string.
  ''' </summary>
  Private Function GetWhosWho(ByVal dr As DataRow, ByVal sField As String) As String

    If Not dr.IsNull(sField) Then
      If CInt(dr(sField)) > 0 Then
        Return "Yes"
      Else
        Return ""
      End If
    Else
      Return ""
    End If

  End Function

  ''' <summary>
  ''' Null becomes 0. Other values are converted implicitly under Option Strict Off, so a
  ''' non-numeric value throws.
  ''' </summary>
  Protected Function GetIntegerValue(ByVal dr As DataRow, ByVal sField As String) As Integer
    If Not dr.IsNull(sField) Then
      Return dr(sField)
    Else
      Return 0
    End If
  End Function

	''' <summary>
	''' Looks up the result table named by the second argument. With rows, it appends the row count
	''' in small text to the menu entry. With none, it greys the entry out and sets DIS, so
	''' wireupEventHandlers leaves it unbound and menuOnmouseover gives it no highlight. A missing
	''' table throws.
	''' </summary>
	Private Sub updateMenuBarData(ByVal sElementID As String, ByVal sResultTableConst As String)
		Dim dt As DataTable
		dt = moDS.Tables(sResultTableConst)

		Dim lCount As Integer
		lCount = dt.Rows.Count

		If lCount > 0 Then
			moDoc.all.item(sElementID).innerHTML = _
			moDoc.all.item(sElementID).innerHTML() & " <SPAN style='cursor:hand;font-size:7pt;font-family:arial;font-weight:normal'>(" & lCount & ")</SPAN>"

		Else
			moDoc.all.item(sElementID).style.color = "rgb(172,195,191)"
			moDoc.all.item(sElementID).style.cursor = "default"
			moDoc.all.item(sElementID).setAttribute("DIS", -1)

		End If
	End Sub

  ''' <summary>
  ''' Sets mbBusy, hides the grid and every panel, and shows WaitPanel. DoEvents paints that state
  ''' before the caller's slower rendering. Callers must afterwards hide WaitPanel and clear mbBusy.
  ''' </summary>
  Private Sub hideAllPanels()
    Dim all As mshtml.IHTMLElementCollection

    mbBusy = True


    DataGrid1.Visible = False

    all = moDoc.all

    '/Hide all panels.
    all.item("SummaryPanel").style.display = "none"
    all.item("PhilPanel").style.display = "none"
    all.item("DandBPanel").style.display = "none"
    all.item("FECPanel").style.display = "none"
    all.item("FoundationPanel").style.display = "none"
    all.item("GSPanel").style.display = "none"
    all.item("MGPanel").style.display = "none"
    all.item("MillionPanel").style.display = "none"
    all.item("RealPanel").style.display = "none"
    all.item("WhoPanel").style.display = "none"
    all.item("SECPanel").style.display = "none"
    all.item("PanelTitle").style.display = "none"
    all.item("WaitPanel").style.display = "block"
    Application.DoEvents()
    all = Nothing

	End Sub

	''' <summary>
	''' Moves the menuHL highlight to four pixels above an enabled menupanel element and shows it.
	''' Elements with DIS set get no highlight.
	''' </summary>
	Private Sub menuOnmouseover()

		Dim src As Object  'Source element.

		src = moDoc.parentWindow.event.srcElement

		If LCase(src.className) = "menupanel" Then
      If Not Utils.getSafeAttr(src, "DIS", Utils.gsaTypeConvs.gsa_Bool) Then
        src.runtimeStyle.cursor = "hand"

        With CType(moDoc.all.item("menuHL"), mshtml.HTMLDivElement)
          .runtimeStyle.top = src.style.posTop - 4
          .runtimeStyle.display = "block"

        End With
      End If
    End If
	End Sub

	''' <summary>
	''' Moves toolBarHL over the hovered toolbutton element, one pixel higher, and shows it.
	''' </summary>
	Private Sub toolbarOnmouseover()
		Dim src As Object  'Source element.

		src = moDoc.parentWindow.event.srcElement

		If LCase(src.className) = "toolbutton" Then
			With CType(moDoc.all.item("toolBarHL"), mshtml.HTMLDivElement)
				.runtimeStyle.top = src.style.posTop - 1
				.runtimeStyle.left = src.style.posLeft
				.runtimeStyle.display = "block"
      End With

    End If

  End Sub

  ''' <summary>
  ''' Hides toolBarHL whichever element raised the event.
  ''' </summary>
  Private Sub toolbarOnmouseOut()
    Dim src As Object  'Source element.

    src = moDoc.parentWindow.event.srcElement
    With CType(moDoc.all.item("toolBarHL"), mshtml.HTMLDivElement)
      .runtimeStyle.display = "none"
    End With
  End Sub

  ''' <summary>
  ''' Hides menuHL whichever element raised the event.
  ''' </summary>
  Private Sub menuOnmouseout()
    Dim src As Object  'Source element.

    src = moDoc.parentWindow.event.srcElement
    With CType(moDoc.all.item("menuHL"), mshtml.HTMLDivElement)
      .runtimeStyle.display = "none"
    End With

  End Sub

  ''' <summary>
  ''' Binds the WithEvents fields to page elements once the summary page is filled. Menu links
  ''' carrying DIS, set by updateMenuBarData, stay Nothing, so clicks on them have no handler. The
  ''' copy button is hidden for read-only records and whenever RESearchFlag does not return
  ''' resRESearchInstalled.
  ''' </summary>
  Private Sub wireupEventHandlers()
    Dim oInterstitial As CREIntegrationUtils

    moSink = AxWebBrowser1.Document.all("EventSink")

    If Not Utils.getSafeAttr(AxWebBrowser1.Document.all("mLinkGeneral"), "DIS", Utils.gsaTypeConvs.gsa_Bool) Then
      moGeneral = AxWebBrowser1.Document.all("mLinkGeneral")
    End If

    If Not Utils.getSafeAttr(AxWebBrowser1.Document.all("mLinkSEC"), "DIS", Utils.gsaTypeConvs.gsa_Bool) Then
      moSEC = AxWebBrowser1.Document.all("mLinkSEC")
    End If

    If Not Utils.getSafeAttr(AxWebBrowser1.Document.all("mLinkDandB"), "DIS", Utils.gsaTypeConvs.gsa_Bool) Then
      moDandB = AxWebBrowser1.Document.all("mLinkDandB")
    End If

    If Not Utils.getSafeAttr(AxWebBrowser1.Document.all("mLinkRealEstate"), "DIS", Utils.gsaTypeConvs.gsa_Bool) Then
      moRealestate = AxWebBrowser1.Document.all("mLinkRealEstate")
    End If

    If Not Utils.getSafeAttr(AxWebBrowser1.Document.all("mLinkFEC"), "DIS", Utils.gsaTypeConvs.gsa_Bool) Then
      moFEC = AxWebBrowser1.Document.all("mLinkFEC")
    End If

    If Not Utils.getSafeAttr(AxWebBrowser1.Document.all("mLinkGuidestar"), "DIS", Utils.gsaTypeConvs.gsa_Bool) Then
      moGS = AxWebBrowser1.Document.all("mLinkGuidestar")
    End If

    If Not Utils.getSafeAttr(AxWebBrowser1.Document.all("mLinkMarketguide"), "DIS", Utils.gsaTypeConvs.gsa_Bool) Then
      moMG = AxWebBrowser1.Document.all("mLinkMarketguide")
    End If

    If Not Utils.getSafeAttr(AxWebBrowser1.Document.all("mLinkGiving"), "DIS", Utils.gsaTypeConvs.gsa_Bool) Then
      moPhil = AxWebBrowser1.Document.all("mLinkGiving")
    End If

    If Not Utils.getSafeAttr(AxWebBrowser1.Document.all("mLinkWhosWho"), "DIS", Utils.gsaTypeConvs.gsa_Bool) Then
      moWho = AxWebBrowser1.Document.all("mLinkWhosWho")
    End If

    If Not Utils.getSafeAttr(AxWebBrowser1.Document.all("mLinkLarkspur"), "DIS", Utils.gsaTypeConvs.gsa_Bool) Then
      moLark = AxWebBrowser1.Document.all("mLinkLarkspur")
    End If

    If Not Utils.getSafeAttr(AxWebBrowser1.Document.all("mLinkFoundation"), "DIS", Utils.gsaTypeConvs.gsa_Bool) Then
      moFoundation = AxWebBrowser1.Document.all("mLinkFoundation")
    End If

    moCopyAllToRE = AxWebBrowser1.Document.all("TransferWiz")
    moProfile = AxWebBrowser1.Document.all("Profile")
    moOptions = AxWebBrowser1.Document.all("Options")
    moUsage = AxWebBrowser1.Document.all("Usage")
    moHelp = AxWebBrowser1.Document.all("Help")

    oInterstitial = New CREIntegrationUtils(moSC)

    If mbReadOnly Then
      Me.moCopyAllToRE.style.display = "none"
    ElseIf oInterstitial.RESearchFlag() <> Utils.RESearchFlag.resRESearchInstalled Then
      Me.moCopyAllToRE.style.display = "none"
    End If

  End Sub

  ''' <summary>
  ''' Shows the summary panel with no handler object and makes the form itself the active panel, so
  ''' calling renderPanel on moActivePanel comes back here. It does nothing while mbBusy is set.
  ''' </summary>
  Private Function moGeneral_onclick() As Boolean Handles moGeneral.onclick
		If Not mbBusy Then
			hideAllPanels()

			moDoc.all.item("PanelTitle").innerText = "Summary"
			moDoc.all.item("PanelTitle").style.display = "block"

			moDoc.all.item("WaitPanel").style.display = "none"

			moDoc.all.item("SummaryPanel").style.display = "block"

      msHelp = HELP_SUMMARY
      moActivePanel = Me

      mbBusy = False
    End If

  End Function


  ''' <summary>
  ''' Pattern shared by every source link. It checks mbBusy, hides everything, builds the handler
  ''' once from the shared DataSet, document, grid, session and record, renders it, and remembers it
  ''' along with its help page. Unlike the others, this one shows the exception text before the
  ''' standard error. Finally always hides WaitPanel and clears mbBusy.
  ''' </summary>
  Private Function moSEC_onclick() As Boolean Handles moSEC.onclick
    If Not mbBusy Then
      Try
        hideAllPanels()

        '/If this is our first time in, build the
        '/panel handler.
        If moSECHandler Is Nothing Then
          moSECHandler = New CSECHandler(moDS, moDoc, DataGrid1, moSC, moRec)
        End If

        msHelp = HELP_SEC

        '/Load/draw the panel and set the active
        '/panel to our sec handler.

        moSECHandler.renderPanel()
        moActivePanel = moSECHandler

      Catch ex As Exception
        MsgBox(ex.Message)
        standardPanelError()
      Finally

        moDoc.all.item("WaitPanel").style.display = "none"
        mbBusy = False
      End Try
    End If

  End Function

  ''' <summary>
  ''' Same pattern as moSEC_onclick, without showing the exception text.
  ''' </summary>
  Private Function moDandB_onclick() As Boolean Handles moDandB.onclick
    If Not mbBusy Then
      Try
        hideAllPanels()

        '/If this is our first time in, build the
        '/panel handler.
        If moDandBHandler Is Nothing Then
          moDandBHandler = New CDandBHandler(moDS, moDoc, DataGrid1, moSC, moRec)
        End If

        msHelp = HELP_DANDB

        '/Load/draw the panel and set the active
        '/panel to our handler.
        moDandBHandler.renderPanel()
        moActivePanel = moDandBHandler

      Catch ex As Exception
        standardPanelError()
      Finally
        moDoc.all.item("WaitPanel").style.display = "none"
        mbBusy = False
      End Try
    End If
  End Function

  Private Function moRealestate_onclick() As Boolean Handles moRealestate.onclick
    If Not mbBusy Then
      Try
        hideAllPanels()

        '/If this is our first time in, build the
        '/panel handler.
        If moRealestateHandler Is Nothing Then
          moRealestateHandler = New CRealestateHandler(moDS, moDoc, DataGrid1, moSC, moRec)
        End If

        msHelp = HELP_REAL

        '/Load/draw the panel and set the active
        '/panel to our handler.
        moRealestateHandler.renderPanel()
        moActivePanel = moRealestateHandler

      Catch ex As Exception

        standardPanelError()
      Finally
        moDoc.all.item("WaitPanel").style.display = "none"
        mbBusy = False
      End Try
    End If
  End Function

  Private Function moFEC_onclick() As Boolean Handles moFEC.onclick
    If Not mbBusy Then
      Try
        mbBusy = True
        hideAllPanels()

        '/If this is our first time in, build the
        '/panel handler.
        If moFECHandler Is Nothing Then
          moFECHandler = New CFECHandler(moDS, moDoc, DataGrid1, moSC, moRec)
        End If

        msHelp = HELP_CAMPAIGN

        '/Load/draw the panel and set the active
        '/panel to our handler.

        moFECHandler.renderPanel()
        moActivePanel = moFECHandler
      Catch ex As Exception
        standardPanelError()
      Finally
        moDoc.all.item("WaitPanel").style.display = "none"
        mbBusy = False
      End Try
    End If
  End Function

  Private Function moGS_onclick() As Boolean Handles moGS.onclick
    If Not mbBusy Then
      Try
        mbBusy = True
        hideAllPanels()

        '/If this is our first time in, build the
        '/panel handler.
        If moGSHandler Is Nothing Then
          moGSHandler = New CGuideStarHandler(moDS, moDoc, DataGrid1, moSC, moRec)
        End If

        msHelp = HELP_NONPROFIT

        '/Load/draw the panel and set the active
        '/panel to our handler.
        moGSHandler.renderPanel()
        moActivePanel = moGSHandler
      Catch ex As Exception
        standardPanelError()
      Finally
        moDoc.all.item("WaitPanel").style.display = "none"
        mbBusy = False
      End Try
    End If
  End Function

  Private Function moMG_onclick() As Boolean Handles moMG.onclick
    If Not mbBusy Then
      Try
        mbBusy = True
        hideAllPanels()

        '/If this is our first time in, build the
        '/panel handler.
        If moMGHandler Is Nothing Then
          moMGHandler = New CMarketGuideHandler(moDS, moDoc, DataGrid1, moSC, moRec)
        End If

        msHelp = HELP_MARKETGUIDE

        '/Load/draw the panel and set the active
        '/panel to our handler.
        moMGHandler.renderPanel()
        moActivePanel = moMGHandler
      Catch ex As Exception
        standardPanelError()
      Finally
        moDoc.all.item("WaitPanel").style.display = "none"
        mbBusy = False
      End Try
    End If
  End Function

  Private Function moPhil_onclick() As Boolean Handles moPhil.onclick
    If Not mbBusy Then
      Try
        mbBusy = True
        hideAllPanels()

        '/If this is our first time in, build the
        '/panel handler.
        If moPhilHandler Is Nothing Then
          moPhilHandler = New CPhilHandler(moDS, moDoc, DataGrid1, moSC, moRec)
        End If

        Me.msHelp = HELP_PHIL

        '/Load/draw the panel and set the active
        '/panel to our handler.
        moPhilHandler.renderPanel()
        moActivePanel = moPhilHandler
      Catch ex As Exception
        standardPanelError()
      Finally
        moDoc.all.item("WaitPanel").style.display = "none"
        mbBusy = False
      End Try
    End If
  End Function

  Private Function moWho_onclick() As Boolean Handles moWho.onclick
    If Not mbBusy Then
      Try
        mbBusy = True
        hideAllPanels()

        '/If this is our first time in, build the
        '/panel handler.
        If moWhoHandler Is Nothing Then
          moWhoHandler = New CWhosWhoHandler(moDS, moDoc, DataGrid1, moSC, moRec)
        End If

        msHelp = HELP_WHO

        '/Load/draw the panel and set the active
        '/panel to our handler.
        moWhoHandler.renderPanel()
        moActivePanel = moWhoHandler
      Catch ex As Exception
        standardPanelError()
      Finally
        moDoc.all.item("WaitPanel").style.display = "none"
        mbBusy = False
      End Try
    End If
  End Function

  Private Function moLark_onclick() As Boolean Handles moLark.onclick
    If Not mbBusy Then
      Try
        mbBusy = True
        hideAllPanels()

        '/If this is our first time in, build the
        '/panel handler.
        If moLarkHandler Is Nothing Then
          moLarkHandler = New CMillionHandler(moDS, moDoc, DataGrid1, moSC, moRec)
        End If

        msHelp = HELP_MILLION

        '/Load/draw the panel and set the active
        '/panel to our handler.
        moLarkHandler.renderPanel()
        moActivePanel = moLarkHandler
      Catch ex As Exception
        standardPanelError()
      Finally
        moDoc.all.item("WaitPanel").style.display = "none"
        mbBusy = False
      End Try
    End If
  End Function

  Private Function moFoundation_onclick() As Boolean Handles moFoundation.onclick
    If Not mbBusy Then
      Try
        mbBusy = True
        hideAllPanels()

        '/If this is our first time in, build the
        '/panel handler.
        If moFoundationHandler Is Nothing Then
          moFoundationHandler = New CFoundationHandler(moDS, moDoc, DataGrid1, moSC, moRec)
        End If
        msHelp = HELP_FOUNDATION

        '/Load/draw the panel and set the active
        '/panel to our handler.
        moFoundationHandler.renderPanel()
        moActivePanel = moFoundationHandler
      Catch ex As Exception
        standardPanelError()
      Finally
        moDoc.all.item("WaitPanel").style.display = "none"
        mbBusy = False
      End Try
    End If
  End Function


  ''' <summary>
  ''' Routes clicks inside the sink element to a panel handler, chosen by the lower-cased id of the
  ''' source element. Each handler keeps its own mbBusy check. Unknown ids and errors are ignored.
  ''' </summary>
  Private Function moSink_onclick() As Boolean Handles moSink.onclick
    Dim src As Object  'Source element.
    Dim sID As String

    On Error Resume Next
    src = moDoc.parentWindow.event.srcElement
    sID = LCase(src.id)

    Select Case sID
      Case "linkwhoswhodata"
        Me.moWho_onclick()
      Case "linkrealestate"
        Me.moRealestate_onclick()
      Case "linknumberofcompanies"
        Me.moDandB_onclick()
      Case "linksecurities"
        Me.moSEC_onclick()
      Case "linkincomecompensation"
        Me.moMG_onclick()
      Case "linkcontributions"
        Me.moFEC_onclick()
      Case Else
    End Select


  End Function

  'Gets our prime bizness - given a GEO preference.
  Private Function getPrimaryBiz(ByVal oRec As ConstitData.CRecord) As Object

    ' Looks for the first address whose field 18 reads business, and loads the primary business
    ' only when one exists. Returns Nothing when there is none or when loading throws.
    Dim oaBiz As ConstitData.CConstitAddress = Nothing
    Dim oAdd As ConstitData.CConstitAddress
    Dim oBiz As ConstitData.COrganization2

    '/Find the first address of type "business"; if there is one,
    '/retrieve the primary business.
    For Each oAdd In oRec.Addresses()
      If LCase(oAdd.Fields(18)) = "business" Then

        oaBiz = oAdd
        Exit For

      End If
    Next oAdd

    If Not oaBiz Is Nothing Then

      oBiz = New ConstitData.COrganization2Class
      Try
        oBiz.Init(moSC)
        oBiz.LoadPrimaryBusiness(oRec.Fields(14), False)
        Return oBiz
      Catch ex As Exception
        'no biz (or we don't care to get the biz to begin with)
        Return Nothing
      Finally
        If Not oBiz Is Nothing Then
          oBiz.CloseDown()
          If System.Runtime.InteropServices.Marshal.IsComObject(oBiz) Then System.Runtime.InteropServices.Marshal.ReleaseComObject(oBiz)
          oBiz = Nothing
        End If
      End Try

      Return Nothing

    End If

  End Function

  ''' <summary>
  ''' Returns the text before the first CRLF of field 22; for example "12 Main St" from "12 Main St"
  ''' CRLF "Apt 4". An empty or null field gives Nothing, which callers test with Len.
  ''' </summary>
  Private Function getAddressLine1(ByVal oAdd As ConstitData.CConstitAddress) As String
    Dim sAddress As Object
    If Len(oAdd.Fields(22) & "") Then
      sAddress = Split(oAdd.Fields(22), vbCrLf)
      Return sAddress(0)
    Else
      Return Nothing
    End If
  End Function

  Protected Overrides Sub OnLoad(ByVal e As System.EventArgs)


    Dim eVents As IEEvents
    ' The IEEvents object is created over the browser control and this form, and is held only in a
    ' local.
    eVents = New IEEvents(Me.AxWebBrowser1, Me)

  End Sub


  ''' <summary>
  ''' Clears moDoc and mbLoaded, starts navigation to s, then pumps messages until DocumentComplete
  ''' sets mbLoaded. There is no timeout, so a navigation that never completes keeps this looping.
  ''' </summary>
  Private Sub NavigateBlocked(ByVal s As String)


    If Not moDoc Is Nothing Then
      moDoc = Nothing
    End If

    mbLoaded = False

    Call AxWebBrowser1.Navigate2(s)

    Do
      Application.DoEvents()
    Loop While Not mbLoaded

  End Sub

  ''' <summary>
  ''' Opens the options dialog modally. Changes take effect only on the next search, because the
  ''' proxy is not rebuilt here.
  ''' </summary>
  Private Function moOptions_onclick() As Boolean Handles moOptions.onclick
    If mbBusy Then Exit Function
    Dim oOptions As New frmOptions(moSC, False)
    oOptions.ShowDialog(Me)
    If Not oOptions.Canceled Then
      MsgBox("These options will be applied the next time a search is performed.", MsgBoxStyle.Information, Utils.getAppTitle)
    End If
  End Function

  ''' <summary>
  ''' Opens the copy dialog when no financial information window is open and the record can be
  ''' saved. Without the security right checked here, the user may still continue after a warning.
  ''' The active panel is re-rendered afterwards so it reflects the copied data.
  ''' </summary>
  Private Function moCopyAllToRE_onclick() As Boolean Handles moCopyAllToRE.onclick
    If mbBusy Then Exit Function

    Dim lvalidate As Long, sReason As String
    lvalidate = 0 : sReason = ""

    If Not Utils.gbFinInfoFormIsVisible Then
      If moRec.CanBeSaved(lvalidate, sReason) Then
        ' A Val result of 0 from the access check means the user lacks that right.
        If Val(moSC.Security.AccessToConstituent(324, 2, 0)) = 0 Then
          If MessageBox.Show("You do not have security access rights to add Financial Information records; as a result, some information may not be copied to The Raiser's Edge." & vbCrLf & vbCrLf & "Do you want to continue?", Utils.getAppTitle, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.No Then
            Exit Function
          End If
        End If

        Dim oRE As New frmCopyRE(moSC, moRec, moDS)
        oRE.ShowDialog()

        If Not moActivePanel Is Nothing Then
          moActivePanel.renderPanel()
        End If
      Else
        MsgBox("Unable to copy information to The Raiser's Edge." & vbCrLf & vbCrLf & sReason, MsgBoxStyle.Information, Utils.getAppTitle)
      End If
    Else
      MsgBox("The Financial Information window is already open.  Please close the existing window before attempting to copy additional records.", MsgBoxStyle.Information, Utils.getAppTitle)

    End If

  End Function

  ''' <summary>
  ''' Fetches the PDF once (cached in moPDF), writes it to a temp .pdf path and restores the
  ''' previous panel. It then opens the file with the program the shell associates with .pdf.
  ''' </summary>
  Private Function moProfile_onclick() As Boolean Handles moProfile.onclick
    If mbBusy Then Exit Function
    hideAllPanels()
    Dim fstream As System.IO.FileStream = Nothing
    Dim br As IO.BinaryWriter = Nothing
    Dim sCopyTo As String = getPDFFileName()

    'Save byte array to a disk file.
    Try
      ' A Return inside the Try still runs Finally, so the panel is restored and WaitPanel hidden
      ' on every path.
      If DoSearch(True) Then
        Dim ba As Byte()
        ba = CType(Me.moPDF.Tables("ClientDataPDF").Rows(0).Item("PDF"), Byte())

        fstream = New System.IO.FileStream(sCopyTo, System.IO.FileMode.Create, System.IO.FileAccess.Write, System.IO.FileShare.Write)
        br = New System.IO.BinaryWriter(fstream)
        br.Write(ba)
      Else
        Return False
      End If
    Catch ex As Exception
      MsgBox("Unable to generate PDF profile.", MsgBoxStyle.Information, Utils.getAppTitle)
      Return False
    Finally
      If Not fstream Is Nothing Then fstream.Close()
      If Not br Is Nothing Then br.Close()
      mbBusy = False

      If Not moActivePanel Is Nothing Then
        moActivePanel.renderPanel()
      Else
        ' With no active panel the summary is shown. mbBusy was cleared just before, so that call
        ' is not ignored.
        Me.showSummaryPanel()
      End If

      moDoc.all.item("WaitPanel").style.display = "none"
    End Try

    'If no viewer is registered for PDF files, starting the process throws.
    Dim proc As New Process
    ' UseShellExecute opens the file through its registered association rather than running it as
    ' a program.
    proc.StartInfo.UseShellExecute = True
    proc.StartInfo.FileName = sCopyTo
    Try
      proc.Start()
    Catch ex4 As System.ComponentModel.Win32Exception
      MsgBox("You must have Adobe Acrobat Reader 5.0 or greater installed to view PDF files.", _
            MsgBoxStyle.Information, Utils.getAppTitle)
    End Try

    ' Hides the menu highlight left over from the click that started the profile.
    moDoc.all.item("menuHL").style.display = "none"

    Return True
  End Function

  ''' <summary>
  ''' Reserves a unique temp file name, deletes the empty file it creates, and replaces the last
  ''' four characters with .pdf. For example, tmp1A2B.tmp becomes tmp1A2B.pdf. A name shorter than
  ''' four characters gives "".
  ''' </summary>
  Private Function getPDFFileName() As String

    Dim oString As String

    oString = System.IO.Path.GetTempFileName
    System.IO.File.Delete(oString)

    If Len(oString) < 4 Then
      Return ""


    Else
      Return Strings.Left(oString, Len(oString) - 4) & ".pdf"
    End If

  End Function

  ''' <summary>
  ''' Shows a generic error, then asks moGeneral_onclick to show the summary.
  ''' </summary>
  Private Sub standardPanelError()
    MsgBox("Error processing request.", MsgBoxStyle.Information, Utils.getAppTitle)
    Me.showSummaryPanel()

  End Sub

  Private Sub showSummaryPanel()
    moGeneral_onclick()
  End Sub

  ''' <summary>
  ''' Lets this form serve as moActivePanel: rendering it re-shows the summary.
  ''' </summary>
  Public Sub renderPanel()
    moGeneral_onclick()
  End Sub

  ''' <summary>
  ''' Opens the usage dialog modally. It is not gated by mbBusy.
  ''' </summary>
  Private Function moUsage_onclick() As Boolean Handles moUsage.onclick
    Dim tx As New frmUsage(moSC)
    tx.ShowDialog()
  End Function

	''' <summary>
	''' Extracts the help page named by msHelp, shows it in a modal dialog, and deletes the
	''' extracted file afterwards. The Static flag stops a second dialog when F1 and the toolbar
	''' button both fire while one is open. Errors are ignored.
	''' </summary>
	Private Function moHelp_onclick() As Boolean Handles moHelp.onclick
    Static mbHelpVisible As Boolean
    On Error Resume Next

    Dim shelpfile As String = Utils.extractTextResource(Me, msHelp)

    If mbHelpVisible Then Exit Function
    mbHelpVisible = True

    Dim oDlg As New frmMatchCodesHelp(shelpfile)
    oDlg.ShowDialog(Me)

    'Cleanup NOW
    Kill(shelpfile)
    mbHelpVisible = False
  End Function

  ''' <summary>
  ''' Exposes the current results DataSet. It is Nothing until a search has returned results.
  ''' </summary>
  Public ReadOnly Property thisDataSet() As DataSet
    Get
      Return moDS
    End Get
  End Property


  Private Sub AxWebBrowser1_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AxWebBrowser1.Enter

  End Sub
End Class
