' Shows the campaign contribution rows of the dataset's FEC table as HTML in a panel of the hosted
' document, and copies chosen rows into the constituent record as outside gifts. The full
' constructor ties the panel div's click event to moDiv_onclick. renderPanel writes one block per
' row, each with a copy control. A click on a control whose RETran attribute is set either adds a
' gift through CopyContributionToRE or, when a gift with the same full hash already exists, raises
' its count through IncrementMultiplier. transferAll does the same for every row passing a
' match-code filter, with no screen involved.
Imports Eltelix.PIA.RE7
Imports Eltelix.PIA.RE7.ProspectData

Class CFECHandler
    Implements IRETransfer
    Implements IMultiRecordTransfer

    ''' <summary>
    ''' Declared WithEvents so that clicks inside the panel reach moDiv_onclick; it stays Nothing
    ''' when the object is set up through init alone.
    ''' </summary>
    Private WithEvents moDiv As mshtml.HTMLDivElement
    Private WithEvents moDoc As mshtml.HTMLDocument
    Private moDS As DataSet
    Private WithEvents moDG As DataGrid
    Private moSC As BBInterfaces.IBBSessionContext
    ''' <summary>
    ''' The constituent record that gifts are added to and saved on, and that is searched for
    ''' existing gifts by hash.
    ''' </summary>
    Private moRec As ConstitData.CRecord
    Public Sub New()
    End Sub

    Public Sub New(ByVal oDs As DataSet, ByVal oDoc As mshtml.HTMLDocument, ByVal oDG As DataGrid, ByVal oSC As BBInterfaces.IBBSessionContext, ByVal oRec As ConstitData.CRecord)
        moRec = oRec
        moSC = oSC
        moDG = oDG
        moDoc = oDoc
        moDS = oDs

        ' The panel is found by its element id, so the document must already contain an element
        ' named FECPanel before this handler is built.
        moDiv = oDoc.all.item("FECPanel")

    End Sub
    ''' <summary>
    ''' Needs the full constructor, because after init alone moDoc and moDiv are Nothing. Each call
    ''' rebuilds the whole panel from the current FEC rows, replacing any earlier output.
    ''' </summary>
    Public Sub renderPanel()
        'render the FEC info to the screen

        moDoc.all.item("PanelTitle").innerText = "Campaign Contributions"
        moDoc.all.item("PanelTitle").style.display = "block"


        Dim sBuilder As New System.Text.StringBuilder
        Dim oTable As DataTable = moDS.Tables("FEC")
        Dim oRow As DataRow

        For Each oRow In oTable.Rows
            With sBuilder

            .Append("<HR style='height:1px;color:rgb(66,101,126)'>")
            .Append("<TABLE width=495>")
            .Append("<TR>")
            ' Row text goes through HtmlField, so characters such as < or & in the data are shown
            ' as text instead of being read as markup.
            .Append("<TD style='font-weight:bold' align=left valign=top colspan=2>" & HtmlField(oRow, "DN_OrganizationName") & "</TD>")
            .Append("<TD valign=top align=right width=100>Title:&nbsp;</TD><TD align=left valign=top width=200>" & HtmlField(oRow, "TransactionDate") & "</TD>")
            .Append("</TR>")
            .Append("<TR>")
            .Append("<TD valign=top align=right width=100>Full Name:&nbsp;</TD><TD align=left valign=top width=200>" & HtmlField(oRow, "FullName") & "</TD>")
            .Append("<TD valign=top align=right width=100>Occupation:&nbsp;</TD><TD align=left valign=top width=200>" & HtmlField(oRow, "Occupation") & "</TD>")
            .Append("</TR>")
            .Append("<TR>")
            ' A DBNull amount is passed to GetCurrencyValue with a default of 0.
            .Append("<TD valign=top align=right width=100>Amount:</TD><TD  align=left valign=top width=200>" & GetCurrencyValue(oRow, "Amount", 0) & "</TD><TD align=right>Match Code:&nbsp;</TD><TD>" & buildMatchCodeHTML(GetStringValue(oRow, "MC")) & "</TD>")
            .Append("</TR>")
            .Append("</TABLE>")

            ' Appends the row's copy control; its RETran and fullhash attributes are what
            ' moDiv_onclick reads when it is clicked.
            addCopyGiftToREButton(moRec, sBuilder, oRow, moSC)
            .Append("<BR>")
            ' Lets the window process pending messages between rows, so a long list does not
            ' freeze the screen while the HTML is built.
            Application.DoEvents()
            End With
        Next

        sBuilder.Append("</TABLE>")
        With moDiv
            ' The panel is filled with a single innerHTML write after the loop, not once per row.
            .innerHTML = sBuilder.ToString
            .style.display = "block"
            .style.backgroundColor = "white"
        End With


    End Sub

    ''' <summary>
    ''' Reads the field as a string through GetStringValue, then HTML-encodes it.
    ''' </summary>
    Private Function HtmlField(ByVal oRow As DataRow, ByVal sField As String) As String
        Return System.Net.WebUtility.HtmlEncode(GetStringValue(oRow, sField))
    End Function

    Public Function resultTable() As String Implements IRETransfer.resultTable
        'Only legitimate choice for this is "LX" 
        Return ("LX")
    End Function
    Public Function srcDataTable() As System.Data.DataTable Implements IRETransfer.srcDataTable
        Return moDS.Tables("FEC")
    End Function
    Private Function moDiv_onclick() As Boolean Handles moDiv.onclick
        '(returns True if presumed handled, False if default bubble-up should be invoked) 
        'need to see if the div or it's parents was transfer aware
        'since we have a data grid , we will need to see if the div
        'can handle the click , otherwise , we should try its parent
        Dim el As Object = moDoc.parentWindow.event.srcElement

        Dim lREID As Integer

        Dim sHash As String
        Dim lOtherGiftId As Integer
        ' Clicks on anything without a true RETran attribute fall through, and the function keeps
        ' its default False.
        If Not el Is Nothing AndAlso getSafeAttr(el, "RETran", gsaTypeConvs.gsa_Bool) Then
            'found a div to handle the click
            sHash = getSafeAttr(el, "fullhash", gsaTypeConvs.gsa_String)
            Try

                ' The row's full hash is stored as the gift number, so finding it again means this
                ' contribution was already copied. It is then counted again on the existing gift
                ' instead of being added twice.
                If Utils.REOtherGiftRecordExists(moRec, sHash, lOtherGiftId) = True Then
                    'increment the other gift
                    IncrementMultiplier(lOtherGiftId)
                Else
                    'normal processing - add record
                    If Not CopyContributionToRE(sHash) Then Exit Function
                End If


                'successful add
                With el
                    ' Clearing RETran turns the control into a plain label, so a second click on
                    ' it fails the check above and does not copy the row again.
                    .setAttribute("RETran", 0)
                    .setAttribute("SSOverColor", "rgb(67,101,126)")
                    .setAttribute("INRE", 1)
                    .setAttribute("reid", CStr(lREID))
                    .style.color = "rgb(67,101,126)"
                    .style.cursor = "default"
                    .innerText = "(This record has been copied to The Raiser's Edge)"
                End With

                ' True is set only after the copy or increment and the relabelling succeed; a
                ' failed save exits earlier and leaves False.
                moDiv_onclick = True
            Catch ex As Exception
                ' Exceptions from the lookup or the copy are reported to the user and not
                ' rethrown, and the element keeps its clickable state.
                MsgBox("Unable to copy information to The Raiser's Edge." & vbNewLine & vbNewLine & ex.Message, MsgBoxStyle.OkOnly Or MsgBoxStyle.Exclamation, getAppTitle())
            End Try
        End If
    End Function

    Public Function amount(ByVal oRow As System.Data.DataRow) As Decimal Implements IRETransfer.amount
        ' A DBNull amount gives zero instead of letting CDec throw.
        If TypeOf oRow("Amount") Is DBNull Then Return Decimal.Zero
        Return CDec(oRow("Amount"))
    End Function

    Public Function infoType() As Utils.RECodeTypes Implements IRETransfer.infoType
        Return RECodeTypes.recodeCampaignContribution
    End Function

    ''' <summary>
    ''' Builds one line for the organization name and one for the date, each only when non-empty; a
    ''' row with neither gives an empty string.
    ''' </summary>
    Public Function Notes(ByVal oRow As System.Data.DataRow) As String Implements IRETransfer.Notes
        Dim sb As New System.Text.StringBuilder
        If Len(GetStringValue(oRow, "DN_OrganizationName")) <> 0 Then
            sb.Append(GetStringValue(oRow, "DN_OrganizationName") & ControlChars.NewLine)
        End If
        If Len(GetStringValue(oRow, "TransactionDate")) <> 0 Then
            sb.Append("Date: " & GetStringValue(oRow, "TransactionDate") & ControlChars.NewLine)
        End If
        Return sb.ToString

    End Function

    Public Function ValuationMessage() As String Implements IRETransfer.ValuationMessage
        Return "Amount:"
    End Function
    ''' <summary>
    ''' Sets only the dataset, session and record, which is enough for transferAll and the copy
    ''' methods but not for rendering or clicks.
    ''' </summary>
    Public Sub init(ByVal oDs As System.Data.DataSet, ByVal oSC As BBInterfaces.IBBSessionContext, ByVal oRec As ConstitData.CRecord) Implements IMultiRecordTransfer.init
        moRec = oRec
        moSC = oSC
        moDS = oDs

    End Sub

#Region "Transfer All Records"
    ''' <summary>
    ''' Returns the number of new gifts saved. Rows that only raise the count on an existing gift
    ''' are not included in the result.
    ''' </summary>
    Friend Function transferAll(ByVal lFilter As MCFilterFlags) As Integer

        Dim otable As DataTable = moDS.Tables("FEC")
        Dim retIdx As Integer = 0
        For Each orow As DataRow In otable.Rows
            ' Rows without a full hash, or whose match code the filter rejects, are skipped
            ' entirely.
            If orow.IsNull("FullHash") = False AndAlso matchCodeValid(CType(orow("MC") & "", String), lFilter) Then
                'check if it already exists as another gift
                Dim iOtherGiftId As Integer
                If Utils.REOtherGiftRecordExists(moRec, orow("FullHash") & "", iOtherGiftId) = True Then
                    'increment the other gift
                    IncrementMultiplier(iOtherGiftId)
                Else
                    ' A failed save returns False here, so that row is simply not counted and the
                    ' loop goes on with the next row.
                    If CopyContributionToRE(CType(orow("FullHash"), String)) Then retIdx += 1
                End If
            End If
        Next
        Return retIdx

    End Function
#End Region

#Region "Copy Contribution"
    ''' <summary>
    ''' Adds a new outside gift built from the FEC row with this full hash, then saves the
    ''' record. Returns True when the record was saved.
    ''' </summary>
    Public Function CopyContributionToRE(ByVal sFullHash As String) As Boolean
        ' Finds the FEC row whose hash matches, and reads every field below from that row.
        Dim oRow As DataRow = Utils.positionOtherGiftDataRow(moDS, sFullHash, "FEC")

        Dim reOtherGift
        reOtherGift = moRec.Prospect.OtherGifts.Add

        With reOtherGift
            .Fields(EOTHER_GIFTFields.OTHER_GIFT_fld_SOURCE) = GetStringValue(oRow, "DN_OrganizationName")

            Dim oFormater
            oFormater = Utils.SafeComNew(moSC, "RELibA7.CFieldFormater", True)
            .Fields(EOTHER_GIFTFields.OTHER_GIFT_fld_DATE) = oFormater.FormatField(BBInterfaces.EFormatDescriptors.edDateLong, GetStringValue(oRow, "TransactionDate"))

            ' Only a positive amount is stored in the amount field. Zero or a negative value is
            ' written into the note as formatted money instead, so the gift carries no amount.
            If Val(CStr(GetDecimal(oRow, "Amount"))) > 0 Then
                'Amount
                .Fields(EOTHER_GIFTFields.OTHER_GIFT_fld_AMOUNT) = CStr(GetDecimal(oRow, "Amount"))
            Else
                .Fields(EOTHER_GIFTFields.OTHER_GIFT_fld_NOTE) = oFormater.FormatField(BBInterfaces.EFormatDescriptors.edMoneyDollars, CStr(GetDecimal(oRow, "Amount")))
            End If

            oFormater.CloseDown()
            ' The COM formatter is closed and released right after use, instead of waiting for
            ' garbage collection.
            If System.Runtime.InteropServices.Marshal.IsComObject(oFormater) Then System.Runtime.InteropServices.Marshal.ReleaseComObject(oFormater)
            oFormater = Nothing

            ' The full hash goes into the gift number field and the partial hash into the letter
            ' date field; the existence check in the click handler and transferAll searches these
            ' values.
            .Fields(EOTHER_GIFTFields.OTHER_GIFT_fld_GIFT_NUMBER) = GetStringValue(oRow, "FullHash")
            .Fields(EOTHER_GIFTFields.OTHER_GIFT_fld_LETTER_DATE) = GetStringValue(oRow, "PartialHash")
        End With

        ' A failed save is shown in a message box and not rethrown; the copy then returns
        ' False, so transferAll and the click handler neither count nor mark the row.
        Try
            moRec.Save()
            CopyContributionToRE = True
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.OkOnly Or MsgBoxStyle.Exclamation, getAppTitle())
        End Try

    End Function

    ''' <summary>
    ''' Does nothing when the id is not among the prospect's other gifts. The change is made only to
    ''' the note field, and no save is called here.
    ''' </summary>
    Private Sub IncrementMultiplier(ByVal otherGiftId As Integer)
        If moRec.Prospect.OtherGifts.IsMember(otherGiftId) Then
            Dim vGift = moRec.Prospect.OtherGifts.Item(CStr(otherGiftId))
            Dim sCurrentNote As String = vGift.Fields(EOTHER_GIFTFields.OTHER_GIFT_fld_NOTE)
            ' An empty note becomes "x2", since this is the second time the contribution is seen.
            If sCurrentNote.Length = 0 Then
                sCurrentNote = "x2"
            Else
                ' Check for the "xNN" notation at the end.  
                Dim reMatch As New System.Text.RegularExpressions.Regex("x(\d+)$")
                ' A note ending in a count is raised by one: "Spouse x3" gives "Spouse x4". The
                ' pattern is anchored at the end, so only the trailing count changes.
                If reMatch.Matches(sCurrentNote).Count > 0 Then
                    Dim iVal As Integer = CInt(Val(reMatch.Matches(sCurrentNote)(0).Groups(1).Value)) + 1
                    sCurrentNote = reMatch.Replace(sCurrentNote, "x" & iVal)
                Else
                    ' Any other note keeps its text and gains a count: "Spouse" becomes "Spouse,
                    ' x2", which the pattern above then matches next time.
                    sCurrentNote = sCurrentNote & ", x2"
                End If
            End If
            vGift.Fields(EOTHER_GIFTFields.OTHER_GIFT_fld_NOTE) = sCurrentNote

        End If
    End Sub
#End Region
End Class
