''' <summary>
''' Hooks HTML document events of a hosted web browser control so the form's summary page can react
''' to the mouse. When a document finishes loading, IEEvents asks it for the connection point named
''' by the GUID and advises the CIEHTMLDocumentEvents sink it built in its constructor. The
''' connection point field doubles as an "already attached" flag, so only the first completed
''' document gets the sink. The sink recolors hovered elements that carry an ssovercolor attribute,
''' opens a match-code help dialog for elements with an MC attribute, and calls showMap for elements
''' whose Action is MAP, using the form's data set.
''' </summary>
Class IEEvents

    Event ShowHelp()

    ''' <summary>
    ''' WithEvents is what lets the Handles clause below receive DocumentComplete from the control
    ''' passed to the constructor.
    ''' </summary>
    WithEvents moWB As AxSHDocVw.AxWebBrowser
    Private mopConPt As System.Runtime.InteropServices.ComTypes.IConnectionPoint
    Private mopConPtCon As System.Runtime.InteropServices.ComTypes.IConnectionPointContainer
    ''' <summary>
    ''' Created once in the constructor and handed to Advise, so one sink object serves the document
    ''' for the life of this instance.
    ''' </summary>
    Private moDocumentEvents As mshtml.HTMLDocumentEvents2

    Sub New(ByRef ie As AxSHDocVw.AxWebBrowser, ByVal o As frmGarveRixSummary)
        moWB = ie
        moDocumentEvents = New CIEHTMLDocumentEvents(o)
    End Sub
    ' once the IE control is ready, attach our html event interface to it

    Private Sub moWB_DocumentComplete(ByVal sender As Object, ByVal e As AxSHDocVw.DWebBrowserEvents2_DocumentCompleteEvent) Handles moWB.DocumentComplete
        Dim ohtmlDoc As mshtml.HTMLDocument

        ' Any later DocumentComplete, such as one for a frame or a later navigation, returns here,
        ' so the sink stays on the first document that completed.
        If Not mopConPt Is Nothing Then Exit Sub
        ' pDisp is the browser object whose document just completed; casting it to IWebBrowser2
        ' gives access to that document.
        ohtmlDoc = CType(e.pDisp, SHDocVw.IWebBrowser2).Document
        ' Assigning to the container interface is a COM interface cast; it throws if the document
        ' does not expose that interface.
        mopConPtCon = ohtmlDoc

        ' get the html connection point object

        mopConPtCon.FindConnectionPoint( _
        New Guid("3050F613-98B5-11CF-BB82-00AA00BDCE0B"), _
        mopConPt)

        ' Attach our event sink object to the html document

        mopConPt.Advise(moDocumentEvents, 42)


    End Sub

End Class

' Event Sink for Web control (implement methods your interested in only)

Class CIEHTMLDocumentEvents
    Implements mshtml.HTMLDocumentEvents2

    ' handle the events for any IE control

    Private moForm As frmGarveRixSummary

    ''' <summary>
    ''' The form is kept so map clicks can reach its thisDataSet.
    ''' </summary>
    Sub New(ByVal o As frmGarveRixSummary)

        moForm = o

    End Sub
    Public Sub onmouseout(ByVal pEvtObj As mshtml.IHTMLEventObj) Implements mshtml.HTMLDocumentEvents2.onmouseout

        ' Events with no source element are ignored before any attribute lookup.
        If pEvtObj.srcElement Is Nothing Then Exit Sub

        ' From here on, an error from a late-bound call on the element, such as a missing
        ' runtimeStyle, is skipped rather than raised back into the browser.
        On Error Resume Next
        Dim oElement As Object
        oElement = pEvtObj.srcElement

        If Not oElement Is Nothing Then

            ' Grab our mirrors
            If Len(getSafeAttr(oElement, "ssovercolor", gsaTypeConvs.gsa_String)) Then

                ' An empty runtimeStyle color drops the hover color, so the element falls back to
                ' its own style. For example, a span from buildMatchCodeHTML turns orange on hover
                ' and returns to rgb(67,101,126) here.
                oElement.runtimeStyle.color = ""

            End If
        End If


    End Sub
    Public Sub onmouseover(ByVal pEvtObj As mshtml.IHTMLEventObj) Implements mshtml.HTMLDocumentEvents2.onmouseover

        If pEvtObj.srcElement Is Nothing Then Exit Sub

        On Error Resume Next
        Dim oElement As Object
        oElement = pEvtObj.srcElement

        If Not oElement Is Nothing Then

            ' Grab our mirrors.
            If Len(getSafeAttr(oElement, "ssovercolor", gsaTypeConvs.gsa_String)) Then

                ' The attribute value itself becomes the color, so ssovercolor=orange paints the
                ' element orange.
                oElement.runtimeStyle.color = getSafeAttr(oElement, "ssovercolor", gsaTypeConvs.gsa_String)

            End If

        End If

    End Sub
    ''' <summary>
    ''' No result is assigned on any path, so the function returns False.
    ''' </summary>
    Public Function onclick(ByVal pEvtObj As mshtml.IHTMLEventObj) As Boolean Implements mshtml.HTMLDocumentEvents2.onclick

        If pEvtObj.srcElement Is Nothing Then Exit Function

        On Error Resume Next
        Dim oElement As Object
        oElement = pEvtObj.srcElement

        If Not oElement Is Nothing Then
            ' look for pop-ups or map requests
            Dim oHelp As frmMatchCodesHelp

            ' Any non-empty MC value opens the same help page, whatever the code is.
            If Len(getSafeAttr(oElement, "MC", gsaTypeConvs.gsa_String)) Then
                ' extractTextResource writes the embedded mc.html to the application base
                ' directory and returns its path. ShowDialog blocks this event until the dialog
                ' closes.
                oHelp = New frmMatchCodesHelp(extractTextResource(Me, "mc.html"))
                oHelp.ShowDialog()
            End If

            ' UCase makes the test case-insensitive, so "map" and "Map" both match. This check
            ' runs independently of the MC check, so an element carrying both opens the help and
            ' then the map.
            If UCase(getSafeAttr(oElement, "Action", gsaTypeConvs.gsa_String)) = "MAP" Then
                ' showMap looks up the row in the LX table whose FullHash equals the element's
                ' DataRow attribute.
                showMap(oElement, moForm.thisDataSet)
            End If

        End If

    End Function
    ''' <summary>
    ''' The empty members exist only because implementing the interface requires every member.
    ''' </summary>
    Public Sub onactivate(ByVal pEvtObj As mshtml.IHTMLEventObj) Implements mshtml.HTMLDocumentEvents2.onactivate
    End Sub

    Public Sub onafterupdate(ByVal pEvtObj As mshtml.IHTMLEventObj) Implements mshtml.HTMLDocumentEvents2.onafterupdate
    End Sub

    ''' <summary>
    ''' The Boolean stubs return True, which lets the event continue unchanged.
    ''' </summary>
    Public Function onbeforeactivate(ByVal pEvtObj As mshtml.IHTMLEventObj) As Boolean Implements mshtml.HTMLDocumentEvents2.onbeforeactivate
        Return True
    End Function

    Public Function onbeforedeactivate(ByVal pEvtObj As mshtml.IHTMLEventObj) As Boolean Implements mshtml.HTMLDocumentEvents2.onbeforedeactivate
        Return True
    End Function

    Public Sub onbeforeeditfocus(ByVal pEvtObj As mshtml.IHTMLEventObj) Implements mshtml.HTMLDocumentEvents2.onbeforeeditfocus
    End Sub

    Public Function onbeforeupdate(ByVal pEvtObj As mshtml.IHTMLEventObj) As Boolean Implements mshtml.HTMLDocumentEvents2.onbeforeupdate
        Return True
    End Function

    Public Sub oncellchange(ByVal pEvtObj As mshtml.IHTMLEventObj) Implements mshtml.HTMLDocumentEvents2.oncellchange
    End Sub

    Public Function oncontextmenu(ByVal pEvtObj As mshtml.IHTMLEventObj) As Boolean Implements mshtml.HTMLDocumentEvents2.oncontextmenu
        Return True
    End Function

    Public Function oncontrolselect(ByVal pEvtObj As mshtml.IHTMLEventObj) As Boolean Implements mshtml.HTMLDocumentEvents2.oncontrolselect
        Return True
    End Function

    Public Sub ondataavailable(ByVal pEvtObj As mshtml.IHTMLEventObj) Implements mshtml.HTMLDocumentEvents2.ondataavailable
    End Sub

    Public Sub ondatasetchanged(ByVal pEvtObj As mshtml.IHTMLEventObj) Implements mshtml.HTMLDocumentEvents2.ondatasetchanged
    End Sub

    Public Sub ondatasetcomplete(ByVal pEvtObj As mshtml.IHTMLEventObj) Implements mshtml.HTMLDocumentEvents2.ondatasetcomplete
    End Sub

    Public Function ondblclick(ByVal pEvtObj As mshtml.IHTMLEventObj) As Boolean Implements mshtml.HTMLDocumentEvents2.ondblclick
        Return True
    End Function

    Public Sub ondeactivate(ByVal pEvtObj As mshtml.IHTMLEventObj) Implements mshtml.HTMLDocumentEvents2.ondeactivate
    End Sub

    Public Function ondragstart(ByVal pEvtObj As mshtml.IHTMLEventObj) As Boolean Implements mshtml.HTMLDocumentEvents2.ondragstart
        Return True
    End Function

    Public Function onerrorupdate(ByVal pEvtObj As mshtml.IHTMLEventObj) As Boolean Implements mshtml.HTMLDocumentEvents2.onerrorupdate
        Return True
    End Function

    Public Sub onfocusin(ByVal pEvtObj As mshtml.IHTMLEventObj) Implements mshtml.HTMLDocumentEvents2.onfocusin
    End Sub

    Public Sub onfocusout(ByVal pEvtObj As mshtml.IHTMLEventObj) Implements mshtml.HTMLDocumentEvents2.onfocusout
    End Sub

    Public Function onhelp(ByVal pEvtObj As mshtml.IHTMLEventObj) As Boolean Implements mshtml.HTMLDocumentEvents2.onhelp
        Return True
    End Function

    Public Sub onkeydown(ByVal pEvtObj As mshtml.IHTMLEventObj) Implements mshtml.HTMLDocumentEvents2.onkeydown
    End Sub

    Public Function onkeypress(ByVal pEvtObj As mshtml.IHTMLEventObj) As Boolean Implements mshtml.HTMLDocumentEvents2.onkeypress
        Return True
    End Function


    Public Sub onkeyup(ByVal pEvtObj As mshtml.IHTMLEventObj) Implements mshtml.HTMLDocumentEvents2.onkeyup
    End Sub

    Public Sub onmousedown(ByVal pEvtObj As mshtml.IHTMLEventObj) Implements mshtml.HTMLDocumentEvents2.onmousedown
    End Sub

    Public Sub onmousemove(ByVal pEvtObj As mshtml.IHTMLEventObj) Implements mshtml.HTMLDocumentEvents2.onmousemove
    End Sub

    Public Sub onmouseup(ByVal pEvtObj As mshtml.IHTMLEventObj) Implements mshtml.HTMLDocumentEvents2.onmouseup
    End Sub

    Public Function onmousewheel(ByVal pEvtObj As mshtml.IHTMLEventObj) As Boolean Implements mshtml.HTMLDocumentEvents2.onmousewheel
        Return True
    End Function

    Public Sub onpropertychange(ByVal pEvtObj As mshtml.IHTMLEventObj) Implements mshtml.HTMLDocumentEvents2.onpropertychange
    End Sub

    Public Sub onreadystatechange(ByVal pEvtObj As mshtml.IHTMLEventObj) Implements mshtml.HTMLDocumentEvents2.onreadystatechange
    End Sub

    Public Sub onrowenter(ByVal pEvtObj As mshtml.IHTMLEventObj) Implements mshtml.HTMLDocumentEvents2.onrowenter
    End Sub

    Public Function onrowexit(ByVal pEvtObj As mshtml.IHTMLEventObj) As Boolean Implements mshtml.HTMLDocumentEvents2.onrowexit
        Return True
    End Function

    Public Sub onrowsdelete(ByVal pEvtObj As mshtml.IHTMLEventObj) Implements mshtml.HTMLDocumentEvents2.onrowsdelete
    End Sub

    Public Sub onrowsinserted(ByVal pEvtObj As mshtml.IHTMLEventObj) Implements mshtml.HTMLDocumentEvents2.onrowsinserted
    End Sub

    Public Sub onselectionchange(ByVal pEvtObj As mshtml.IHTMLEventObj) Implements mshtml.HTMLDocumentEvents2.onselectionchange
    End Sub

    Public Function onselectstart(ByVal pEvtObj As mshtml.IHTMLEventObj) As Boolean Implements mshtml.HTMLDocumentEvents2.onselectstart
        ' Returning False here cancels selectstart, so text in the document cannot be selected.
        Return False
    End Function

    Public Function onstop(ByVal pEvtObj As mshtml.IHTMLEventObj) As Boolean Implements mshtml.HTMLDocumentEvents2.onstop
        Return True
    End Function
End Class
