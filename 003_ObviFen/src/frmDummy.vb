' Shows an address on Google Maps in this form's hosted web browser, then rewrites the loaded
' page. One constructor takes a bare address, a value and a DataRow of property details; the other
' takes a CRecord and maps its preferred address. Both end in mapIt, which navigates, waits until
' DocumentComplete sets mbLoaded, hides page elements and fills the page's "rhs" element with
' either the record's other addresses or the property details. Clicks on those addresses reach
' moDoc_onclick and call mapIt again, and the added view toggle and the map marker raise events
' through WithEvents fields that mapIt assigns.
Imports mshtml
Imports System.Security
Imports System.Runtime.InteropServices.Marshal
Imports System.Data.SqlTypes
Imports Eltelix.PIA.RE7.BBInterfaces
Imports Eltelix.PIA.RE7.ConstitData
Imports System.Windows.Forms
Imports InteropServices = System.Runtime.InteropServices

Friend Class frmDummy
  Public Sub New()
    InitializeComponent()
  End Sub

  ''' <summary>
  ''' Property mode: moRec stays Nothing, which later selects zoom 4, puts the name above the page
  ''' body, builds a table from moRow and shows sValue in the caption bubble. Mapping runs inside
  ''' the constructor, after InitializeComponent has created the browser.
  ''' </summary>
  Public Sub New(ByVal sName As String, ByVal sAddr1 As String, ByVal sCity As String, ByVal sState As String, ByVal sZip As String, ByVal sValue As String, ByVal oDR As DataRow)
    Me.New()

    msName = sName
    msAddr1 = sAddr1
    msCity = sCity
    msState = sState
    msZip = sZip
    msValue = sValue
    moRow = oDR
    miView = views.viewMap
    mapIt()
  End Sub

  Public Sub New(ByVal oRec As CRecord)
    Me.New()

    ' moRec must be set before getAddressFromConstit, which reads the record's name from it; the
    ' preferred address becomes the active one that the list of other addresses leaves out.
    moRec = oRec
    miView = views.viewMap
    getAddressFromConstit(oRec.PreferredAddress)
    mapIt()
  End Sub

  Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
    Close()
  End Sub

  ''' <summary>
  ''' Replaced on every DocumentComplete, so moToggle, moMarker, moMap and moSat are looked up again
  ''' by each mapIt against the new page.
  ''' </summary>
  Private WithEvents moDoc As mshtml.HTMLDocument
  ''' <summary>
  ''' Cleared at the start of mapIt and set by DocumentComplete; mapIt waits on it.
  ''' </summary>
  Dim mbLoaded As Boolean
  Dim msUrl As String
  Dim moRec As CRecord
  ''' <summary>
  ''' ADDRESS_ID of the address currently mapped, so mapIt skips it when listing the other
  ''' addresses.
  ''' </summary>
  Dim miActiveID As Integer
  Private WithEvents moMarker As mshtml.HTMLDivElement
  Private WithEvents moToggle As mshtml.HTMLDivElement
  Dim moAddr As CConstitAddress
  Dim moMap As mshtml.HTMLAnchorElement
  Dim moSat As mshtml.HTMLAnchorElement
  ''' <summary>
  ''' Set at the end of the first mapIt and never cleared; before then getCaptionBubble keeps
  ''' retrying, afterwards it searches once.
  ''' </summary>
  Dim mbInitialLoadComplete As Boolean

  Private Enum views
    viewSat = 1
    viewMap = 2
  End Enum

  Dim miView As views
  Dim miZoom As Integer
  Dim msAddr1 As String
  Dim msCity As String
  Dim msState As String
  Dim msZip As String
  Dim msName As String
  Dim msType As String
  Dim msValue As String
  Dim moRow As DataRow

  Private Sub AxWebBrowser1_DocumentComplete(ByVal sender As System.Object, ByVal e As AxSHDocVw.DWebBrowserEvents2_DocumentCompleteEvent) Handles AxWebBrowser1.DocumentComplete
    ' Navigation to a new page replaces the document, so the handler is attached again on each
    ' load.
    moDoc = CType(AxWebBrowser1.Document, mshtml.HTMLDocument)
    ' The page's document-level click handler, as document.onclick.
    moDoc.onclick = New Func(Of Boolean)(AddressOf moDoc_onclick)
    mbLoaded = True
  End Sub

  Private Function moDoc_onclick() As Boolean
    ' Errors are skipped and the next statement runs, for example a source element without the
    ' expected attributes.
    On Error Resume Next

    Dim oSrc As Object = moDoc.parentWindow.event.srcElement
    Dim oAddrRow As Object = Nothing
    Dim lAddrID As Integer
    Dim oAddr As CConstitAddress

    ' Only the address DIVs built by mapIt carry ACTION=MAPIT; their AID holds the ADDRESS_ID to
    ' map. The handler then waits inside mapIt until the new page has loaded.
    If getSafeAttr(oSrc, "ACTION", gsaTypeConvs.gsa_String) = "MAPIT" Then
      lAddrID = getSafeAttr(oSrc, "AID", gsaTypeConvs.gsa_Numeric)
      For Each oAddr In moRec.Addresses
        If oAddr(ECONSTIT_ADDRESSFields.ADDRESS_ID) = lAddrID Then
          getAddressFromConstit(oAddr)
          mapIt()
          Exit For
        End If
      Next
    End If

    ' A click on an image hides the element holding the "to here" link, the same bubble that
    ' getCaptionBubble looks for. The function never sets its result, so it returns False.
    If oSrc.tagName = "IMG" Then
      Dim oAnchor As mshtml.HTMLAnchorElement
      For Each oAnchor In moDoc.getElementsByTagName("A")
        If InStr(LCase(oAnchor.innerText), "to here") Then
          oAddrRow = oAnchor.parentElement
          Exit For
        End If
      Next
    End If

    If Not oAddrRow Is Nothing Then oAddrRow.style.display = "none"
  End Function

  Private Sub mapIt()
    mbLoaded = False
    Dim sUrl As String, lTop As Integer
    Dim sMarker As String, sType As String
    Dim oAddr As CConstitAddress
    Dim sView As String, sHead As String, sOther As String

    ' "&t=k" asks for the satellite view; map view adds nothing. miView is kept between calls, so
    ' a remap keeps the view chosen with the toggle.
    If miView = views.viewSat Then
      sView = "&t=k"
      sType = "Satellite View"
    Else
      sView = ""
      sType = "Map View"
    End If

    ' Record mode zooms closer (8) than property mode (4).
    If moRec Is Nothing Then
      miZoom = 4
    Else
      miZoom = 8
    End If

    ' For example, "1 Main St", "Springfield", "IL", "62701" in map view gives
    ' q=1+Main+St%20Springfield,%20 IL%2062701&z=8. Satellite view adds &t=k. Each part is URL-encoded,
    ' so an "&", "#" or "+" in it stays text.
    msUrl = "http://maps.google.com/maps?q=" & System.Web.HttpUtility.UrlEncode(msAddr1) & "%20" & System.Web.HttpUtility.UrlEncode(msCity) & ",%20 " & System.Web.HttpUtility.UrlEncode(msState) & "%20" & System.Web.HttpUtility.UrlEncode(msZip) & "&z=" & miZoom & sView

    ' The browser is moved off screen while the page loads and its elements are hidden, then put
    ' back at its old Top.
    lTop = AxWebBrowser1.Top
    AxWebBrowser1.Top = -10000
    AxWebBrowser1.Navigate2(msUrl)
    AxWebBrowser1.Silent = True

    'wait for load
    Do Until mbLoaded
      System.Windows.Forms.Application.DoEvents()
    Loop

    Dim ocol As mshtml.IHTMLElementCollection
    ocol = moDoc.all
    ' These look up elements by ID or name; the last call instead hides the first element whose
    ' whole text is "help".
    hideGoogleElement("q")
    hideGoogleElement("btng")
    hideGoogleElement("help")
    hideGoogleElement("logo")
    hideGoogleElement("links")
    hideGoogleElement("headertitle")
    hideGoogleElement("form")
    hideGoogleElement("local")
    hideGoogleElement("maps")
    hideGoogleElement("directions")
    hideGoogleElement("maps_form")
    hideGoogleElement("help", True)
    ocol = Nothing

    AxWebBrowser1.Top = lTop
    updateCaptionBubble()

    sHead = "<SPAN style='color:black;font-family:tahoma;font-size:10pt;font-weight:bold'>" & htmlText(msName) & "</SPAN>"
    ' Cleared first so the panel holds only what this call builds.
    moDoc.all.item("rhs").innerhtml = ""

    If Not moRec Is Nothing Then
      sHead = sHead & "<DIV style='color:black;font-family:arial;font-size:12pt;font-weight:bold'>" & htmlText(msType) & "</DIV>"
      sOther = "<DIV style='color:black;font-family:arial;font-size:11pt'>Additional Addresses</DIV><BR>"
      For Each oAddr In moRec.Addresses
        ' Every address except the active one becomes a clickable entry whose attributes carry the
        ' ID and parts, each HTML-escaped so quotes in the data stay inside the attribute value.
        If oAddr(ECONSTIT_ADDRESSFields.ADDRESS_ID) <> miActiveID Then
          sOther = sOther & "<DIV style='color:black;font-family:arial;font-size:9pt;font-weight:bold'>" & htmlText(oAddr(ECONSTIT_ADDRESSFields.ADDRESS_TYPE)) & "</DIV>"
          sOther = sOther & "<DIV style='color:blue;text-decoration:underline;cursor:hand;font-size:9pt;font-family:arial' "
          sOther = sOther & " ACTION=MAPIT AID=" & Chr(34) & htmlText(oAddr(ECONSTIT_ADDRESSFields.ADDRESS_ID)) & Chr(34)
          sOther = sOther & " A1=" & Chr(34) & htmlText(oAddr(ECONSTIT_ADDRESSFields.ADDRESS_LINE_1)) & Chr(34) & " "
          sOther = sOther & " CITY=" & Chr(34) & htmlText(oAddr(ECONSTIT_ADDRESSFields.ADDRESS_CITY)) & Chr(34) & " "
          sOther = sOther & " ST=" & Chr(34) & htmlText(oAddr(ECONSTIT_ADDRESSFields.ADDRESS_STATE)) & Chr(34) & " "
          sOther = sOther & " ZIP=" & Chr(34) & htmlText(oAddr(ECONSTIT_ADDRESSFields.ADDRESS_ZIP)) & Chr(34) & ">"
          sOther = sOther & htmlText(oAddr(ECONSTIT_ADDRESSFields.ADDRESS_LINE_1)) & " " & htmlText(oAddr(ECONSTIT_ADDRESSFields.ADDRESS_CITY)) & ",&nbsp;&nbsp;" & htmlText(oAddr(ECONSTIT_ADDRESSFields.ADDRESS_STATE)) & " " & htmlText(oAddr(ECONSTIT_ADDRESSFields.ADDRESS_ZIP))
          sOther = sOther & "</DIV><BR>"
        End If
      Next
      sHead = sHead & sOther
      moDoc.all.item("rhs").innerhtml = sHead
    Else
      ' In property mode the name heading goes at the top of the page body, and the panel gets
      ' only the details table.
      moDoc.body.insertAdjacentHTML("afterbegin", sHead)
      sHead = ""
      sHead = "<TABLE style='position:relative;top:-40px' CellPadding=1 CellSpacing=1 Border=1>"

        sHead = "<TABLE>"

        ' A row is added only when the column's text is not empty, so a row with no details yields
        ' an empty table.
        If Len(GetStringValue(moRow, "Bedrooms")) Then
          sHead = sHead & "<TR>"

          sHead = sHead & "<TD Aligin=right>"
          sHead = sHead & "<SPAN style='font-size:9pt;font-weight:bold;'>Bedrooms:&nbsp;</SPAN>"
          sHead = sHead & "</TD>"

          sHead = sHead & "<TD>"
          sHead = sHead & "<SPAN style='font-size:9pt;font-weight:normal;'>" & htmlText(GetStringValue(moRow, "Bedrooms")) & "</SPAN>"
          sHead = sHead & "</TD>"

          sHead = sHead & "</TR>"
        End If

        If Len(GetStringValue(moRow, "Baths")) Then
          sHead = sHead & "<TR>"

          sHead = sHead & "<TD Aligin=right>"
          sHead = sHead & "<SPAN style='font-size:9pt;font-weight:bold;'>Baths:&nbsp;</SPAN>"
          sHead = sHead & "</TD>"

          sHead = sHead & "<TD Aligin=left>"
          sHead = sHead & "<SPAN style='font-size:9pt;font-weight:normal;'>" & htmlText(GetStringValue(moRow, "Baths")) & "</SPAN>"
          sHead = sHead & "</TD>"

          sHead = sHead & "</TR>"
        End If

        If Len(GetStringValue(moRow, "BuildingArea")) Then
          sHead = sHead & "<TR>"

          sHead = sHead & "<TD Aligin=right>"
          sHead = sHead & "<SPAN style='font-size:9pt;font-weight:bold;'>Building Area:&nbsp;</SPAN>"
          sHead = sHead & "</TD>"

          sHead = sHead & "<TD Aligin=left>"
          sHead = sHead & "<SPAN style='font-size:9pt;font-weight:normal;'>" & htmlText(GetStringValue(moRow, "BuildingArea")) & "</SPAN>"
          sHead = sHead & "</TD>"

          sHead = sHead & "</TR>"
        End If

        If Len(GetStringValue(moRow, "LotSize")) Then
          sHead = sHead & "<TR>"

          sHead = sHead & "<TD Aligin=Right>"
          sHead = sHead & "<SPAN style='font-size:9pt;font-weight:bold;'>Lot Size:&nbsp;</SPAN>"
          sHead = sHead & "</TD>"

          sHead = sHead & "<TD Aligin=left>"
          sHead = sHead & "<SPAN style='font-size:9pt;font-weight:normal;'>" & htmlText(GetStringValue(moRow, "LotSize")) & "</SPAN>"
          sHead = sHead & "</TD>"

          sHead = sHead & "</TR>"
        End If

        sHead = sHead & "</TABLE>"


      moDoc.all.item("rhs").innerhtml = sHead
    End If

    ' The toggle DIV starts empty; updateToggleCap sets its caption once it exists, and DoEvents
    ' lets the page take the new markup before the lookup by ID.
    moDoc.all.item("rhs").insertAdjacentHTML("beforeend", "<BR><BR><DIV ID=ssToggle style='text-decoration:underline;color:blue;cursor:hand;font-size:10pt'></DIV>")
    System.Windows.Forms.Application.DoEvents()

    ' Assigning the WithEvents field connects its onclick to moToggle_onclick.
    moToggle = moDoc.all.item("ssToggle")
    updateToggleCap()
    ' These are the page's own view links, which the toggle clicks.
    moMap = getAnchorByInnerText("Map")
    moSat = getAnchorByInnerText("Satellite")
    hookMarker()

    mbInitialLoadComplete = True
  End Sub

  Private Sub frmDummy_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing

  End Sub

  ''' <summary>
  ''' Hides page elements either by ID or name, through document.all, or by inner text compared
  ''' lowercased and trimmed, whole or, with bPartialMatch, as a substring. The text search skips
  ''' HTML and BODY, since their text contains everything, hides and returns the first matching
  ''' element, and returns Nothing when none matches. The ID path hides every element sharing the ID
  ''' and returns Nothing.
  ''' </summary>
  Private Function hideGoogleElement(ByVal sID As String, Optional ByVal bFindByInnerText As Boolean = False, Optional ByVal bPartialMatch As Boolean = False)
    Dim oEl As Object = Nothing

    If bFindByInnerText Then
      For Each oEl In Me.moDoc.all
        If (oEl.tagname <> "HTML") And (oEl.tagName <> "BODY") Then
          ' Entries of document.all that are collections have each member tested, but none is
          ' returned.
          If TypeOf (oEl) Is mshtml.IHTMLElementCollection Then
            Dim oTemp As Object
            For Each oTemp In oEl
              If bPartialMatch Then
                If InStr(Trim(LCase(oTemp.innertext)), LCase(sID)) Then
                  oTemp.style.display = "none"
                End If
              Else
                If Trim(LCase(oTemp.innertext)) = LCase(sID) Then
                  oTemp.style.display = "none"
                End If
              End If
            Next
            Continue For
          End If

          If bPartialMatch Then
            If InStr(Trim(LCase(oEl.innertext)), LCase(sID)) = 0 Then
              Continue For
            Else
              oEl.style.display = "none"
              Return oEl
            End If
          Else
            If Trim(LCase(oEl.innertext)) = LCase(sID) Then
              oEl.style.display = "none"
              Return oEl
            End If
          End If

        End If
      Next
      ' No element matched: the loop variable still holds the page's last element.
      oEl = Nothing
    Else
      oEl = Me.moDoc.all.item(sID)
    End If

    Try
      ' document.all.item returns a collection when several elements share the ID. Errors from the
      ' late-bound style access are caught and dropped.
      If TypeOf (oEl) Is mshtml.IHTMLElementCollection Then
        Dim oTemp As Object
        For Each oTemp In oEl
          oTemp.style.display = "none"
        Next
        Exit Function
      End If
      If Not oEl Is Nothing Then
        oEl.style.display = "none"
      End If
    Catch ex As Exception
      'no matches - return just in case
    End Try

  End Function

  ''' <summary>
  ''' An ancestor DIV's innerHTML includes its children's markup, so the first match in document
  ''' order is the outermost DIV containing the marker text; its clicks go to moMarker_onclick.
  ''' </summary>
  Private Sub hookMarker()
    Dim oDiv As mshtml.HTMLDivElement
    For Each oDiv In moDoc.getElementsByTagName("DIV")
      If InStr(LCase(oDiv.innerHTML), "markertransparent") Then
        moMarker = oDiv
        Exit Sub
      End If
    Next
  End Sub

  ''' <summary>
  ''' Returns the parent of the first link whose text contains "to here", or Nothing. Before the
  ''' first load completes it rescans with DoEvents for up to 5000 ms; afterwards it scans once.
  ''' </summary>
  Private Function getCaptionBubble() As mshtml.HTMLDivElement
    Dim lStart As Integer
    Dim oTemp As Object = Nothing

    lStart = System.Environment.TickCount

    Do
      Dim oAnchor As mshtml.HTMLAnchorElement
      For Each oAnchor In moDoc.getElementsByTagName("A")
        If InStr(LCase(oAnchor.innerText), "to here") Then
          Return oAnchor.parentElement
        End If
      Next

      System.Windows.Forms.Application.DoEvents()
      If System.Environment.TickCount - lStart >= 5000 Then
        Exit Function
      End If
    Loop Until mbInitialLoadComplete Or Not oTemp Is Nothing

  End Function

  ''' <summary>
  ''' Returns the first link whose whole text equals sText ignoring case, or Nothing.
  ''' </summary>
  Private Function getAnchorByInnerText(ByVal sText As String) As mshtml.HTMLAnchorElement
    Dim oAnchor As mshtml.HTMLAnchorElement
    For Each oAnchor In moDoc.getElementsByTagName("A")
      If LCase(oAnchor.innerText) = LCase(sText) Then
        Return oAnchor
      End If
    Next
  End Function

  ''' <summary>
  ''' The caption names the view the toggle switches to, the opposite of miView.
  ''' </summary>
  Private Sub updateToggleCap()
    If miView = views.viewMap Then
      moDoc.all.item("ssToggle").innerText = "Switch to Satellite View"
    Else
      moDoc.all.item("ssToggle").innerText = "Switch to Map View"
    End If
  End Sub

  ''' <summary>
  ''' Switches view by clicking the page's own link, without reloading through mapIt, then flips the
  ''' caption.
  ''' </summary>
  Private Function moToggle_onclick() As Boolean Handles moToggle.onclick
    If miView = views.viewMap Then
      miView = views.viewSat
      moSat.click()
    Else
      miView = views.viewMap
      moMap.click()
    End If

    updateToggleCap()
  End Function

  ''' <summary>
  ''' Clicking the marker can show the bubble again, so it is rewritten each time.
  ''' </summary>
  Private Function moMarker_onclick() As Boolean Handles moMarker.onclick
    updateCaptionBubble()
  End Function

  ''' <summary>
  ''' Copies one address's fields into the fields mapIt reads; moRec must already be set, since the
  ''' name comes from the record.
  ''' </summary>
  Private Sub getAddressFromConstit(ByVal oAddr As CConstitAddress)
    With oAddr
      moAddr = oAddr
      miActiveID = .Fields(ECONSTIT_ADDRESSFields.ADDRESS_ID)
      msAddr1 = .Fields(ECONSTIT_ADDRESSFields.ADDRESS_LINE_1)
      msCity = .Fields(ECONSTIT_ADDRESSFields.ADDRESS_CITY)
      msState = .Fields(ECONSTIT_ADDRESSFields.ADDRESS_STATE)
      msZip = .Fields(ECONSTIT_ADDRESSFields.ADDRESS_ZIP)
      msName = moRec.Fields(ERECORDSFields.Name)
      msType = .Fields(ECONSTIT_ADDRESSFields.ADDRESS_TYPE)
    End With
  End Sub

  ''' <summary>
  ''' Record mode hides the bubble; property mode replaces its content with the escaped property
  ''' value.
  ''' </summary>
  Private Sub updateCaptionBubble()
    Dim oData As mshtml.HTMLDivElement = getCaptionBubble()

    If Not oData Is Nothing Then
      If Not moRec Is Nothing Then
        oData.style.display = "none"
      Else
        oData.innerHTML = "<SPAN style='font-weight:normal'>Property Value:</SPAN><SPAN style='font-weight:bold'>" & htmlText(msValue) & "</SPAN>"
      End If
    End If
  End Sub

  ''' <summary>
  ''' Nothing and DBNull give an empty string; anything else is converted to text and has its XML
  ''' special characters escaped for safe insertion into HTML.
  ''' </summary>
  Private Function htmlText(ByVal oValue As Object) As String
    If oValue Is Nothing OrElse IsDBNull(oValue) Then Return ""
    Return SecurityElement.Escape(CStr(oValue))
  End Function

  Private Sub frmDummy_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

  End Sub

End Class
