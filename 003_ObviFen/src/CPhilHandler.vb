' Shows the rows of the "WM" table of a DataSet as HTML blocks in the "PhilPanel" div of a hosted
' HTML document, and copies those rows into the record's prospect other-gift collection. The full
' constructor stores the dataset, document, grid, session and record, and hooks the div.
' renderPanel then writes one block per row, each with a copy control. A click on that control
' reaches moDiv_onclick, which reads the element's fullhash attribute and calls copyOtherGiftToRE.
' transferAll runs the same copy over every eligible row, after init has supplied fresh data.
#Region "Imports"
Imports System.Text
Imports Eltelix.PIA.RE7.ProspectData
#End Region


Friend Class CPhilHandler
	Implements IMultiRecordTransfer

	''' <summary>
	''' WithEvents on the document and div lets moDiv_onclick receive clicks once moDiv is assigned
	''' in the full constructor.
	''' </summary>
	Private WithEvents moDoc As mshtml.HTMLDocument
	Private moDS As DataSet
	Private WithEvents moDG As System.Windows.Forms.DataGrid
	Private moSC As Eltelix.PIA.RE7.BBInterfaces.IBBSessionContext
	Private moRec As Eltelix.PIA.RE7.ConstitData.CRecord
	Private WithEvents moDiv As mshtml.HTMLDivElement
	''' <summary>
	''' Filled from CREIntegrationUtils during construction, and only while it still holds
	''' resUninitialized.
	''' </summary>
	Private miSearch As Utils.RESearchFlag

#Region "Constructors"

	''' <summary>
	''' Leaves every field unset; init can supply dataset, session and record, but moDoc and moDiv
	''' stay Nothing, so renderPanel needs the full constructor.
	''' </summary>
	Public Sub New()

	End Sub

	Public Sub New(ByVal oDs As DataSet, ByVal oDoc As mshtml.HTMLDocument, ByVal oDG As System.Windows.Forms.DataGrid, ByVal osc As Eltelix.PIA.RE7.BBInterfaces.IBBSessionContext, ByVal oRec As Eltelix.PIA.RE7.ConstitData.CRecord)

		moRec = oRec
		moSC = osc
		moDG = oDG
		moDoc = oDoc
		moDS = oDs
		' Looks up the panel element by its id; assigning it to the WithEvents field attaches the
		' onclick handler.
		moDiv = moDoc.all.item("PhilPanel")

		'Determine if gift transfers slider should be displayed on the Philantropic page or not
		If miSearch = Utils.RESearchFlag.resUninitialized Then
			Dim oURT As New CREIntegrationUtils(osc)
			miSearch = oURT.RESearchFlag
		End If
	End Sub
#End Region

#Region "Submethods - Render UI"

	''' <summary>
	''' Builds all markup in one StringBuilder and assigns it to the div once at the end, so the
	''' panel is replaced as a whole rather than growing row by row.
	''' </summary>
	Public Sub renderPanel()

		Dim dt As DataTable
		Dim sbHtml As StringBuilder
		Dim dr As DataRow

        moDoc.all.item("PanelTitle").innerText = "Philanthropic Gifts"
        moDoc.all.item("PanelTitle").style.display = "block"

		'get datatable for wm
		dt = moDS.Tables("WM")

		sbHtml = New StringBuilder
		With sbHtml
            ' An empty table produces an empty string, which still clears the div and makes it
            ' visible.
            For Each dr In dt.Rows()
                .Append("<HR style='height:1px;color:rgb(66,101,126)'>")
                .Append("<TABLE width=495>")
                .Append("<TR>")
                ' Field values go through HtmlText so that markup characters in the data display
                ' as text instead of changing the table.
                .Append("<TD style='font-weight:bold' align=left valign=top colspan=2>" & HtmlText(CStr(Utils.GetStringValue(dr, "Organization"))) & "</TD>")
                .Append("<TD valign=top align=right width=100>Location:&nbsp;</TD><TD align=left valign=top width=200>" & HtmlText(CStr(Utils.GetStringValue(dr, "Location"))) & "</TD>")
                .Append("</TR>")
                .Append("<TR>")
                .Append("<TD valign=top align=right width=100>Full Name:&nbsp;</TD><TD align=left valign=top width=200>" & HtmlText(CStr(Utils.GetStringValue(dr, "Name"))) & "</TD>")
                .Append("<TD valign=top align=right width=100>Gift Year:&nbsp;</TD><TD align=left valign=top width=200>" & HtmlText(CStr(Utils.GetStringValue(dr, "GiftYear"))) & "</TD>")
                .Append("</TR>")
                .Append("<TR>")
                .Append("<TD valign=top align=right width=100>Type:&nbsp;</TD><TD align=left valign=top width=200>" & HtmlText(CStr(Utils.GetStringValue(dr, "Type"))) & "</TD>")
                .Append("<TD valign=top align=right width=100>Gift Range:&nbsp;</TD><TD align=left valign=top width=200>" & HtmlText(CStr(Utils.GetStringValue(dr, "GiftRange"))) & "</TD>")
                .Append("</TR>")
                .Append("<TR>")
                .Append("<TD colspan=4 align=right>Match Code:&nbsp;</TD><TD align=left>" & Utils.buildMatchCodeHTML(Utils.GetStringValue(dr, "MC")) & "</TD>")
                .Append("</TR>")
                .Append("</TABLE>")

                ' Appends this row's copy control to the same builder, after the row's table,
                ' using the record and session.
                Utils.addCopyGiftToREButton(moRec, sbHtml, dr, moSC)

                .Append("<BR>")
                ' Lets the window process pending messages between rows, keeping the UI responsive
                ' for long tables.
                System.Windows.Forms.Application.DoEvents()
            Next
		End With
        'looping through the Philantropic gifts will end
        'Philantropic gifts table will end with </TABLE> at this step

		moDiv.innerHTML = sbHtml.ToString
		moDiv.style.display = "block"
		' A high z-index keeps the panel above other positioned elements on the page.
		moDiv.style.zIndex = 999
	End Sub

	''' <summary>
	''' Builds multi-line text from the row, adding each line only when its checked field is
	''' non-empty.
	''' </summary>
	Private Function Notes(ByVal oRow As DataRow) As String
		Dim Note As New StringBuilder()

        If Len(Utils.GetStringValue(oRow, "Organization")) <> 0 Then Note.Append(Utils.GetStringValue(oRow, "Organization") & vbCrLf)
        If Len(Utils.GetStringValue(oRow, "Name")) <> 0 Then Note.Append("Full Name: " & Utils.GetStringValue(oRow, "Name") & vbCrLf)
        If Len(Utils.GetStringValue(oRow, "GiftYear")) <> 0 Then Note.Append("Year: " & Utils.GetStringValue(oRow, "GiftYear") & vbCrLf)
        If Len(Utils.GetStringValue(oRow, "Type")) <> 0 Then Note.Append("Year: " & Utils.GetStringValue(oRow, "Type") & vbCrLf)
        If Len(Utils.GetStringValue(oRow, "GiftYear")) <> 0 Then Note.Append("Gift Range: " & Utils.GetStringValue(oRow, "GiftRange") & vbCrLf)

		Return Note.ToString()
	End Function

	''' <summary>
	''' Nothing becomes an empty string. Ampersands are replaced first so the entities added later
	''' are not escaped again, e.g. "A&amp;B&lt;C" becomes "A&amp;amp;B&amp;lt;C".
	''' </summary>
	Private Shared Function HtmlText(ByVal sValue As String) As String
		If sValue Is Nothing Then Return ""
		Return sValue.Replace("&", "&amp;").Replace("<", "&lt;").Replace(">", "&gt;").Replace("""", "&quot;").Replace("'", "&#39;")
	End Function

#End Region

#Region "Html Element Events"

	''' <summary>
	''' Takes the clicked element from the window event and acts only when its RETran attribute
	''' converts to True; the return stays False unless the copy succeeds.
	''' </summary>
	Private Function moDiv_onclick() As Boolean Handles moDiv.onclick

		Dim oSrc As Object
		Dim iRow As Integer
		Dim sFullHash As String

		oSrc = Me.moDoc.parentWindow.event.srcElement

		'RETran contains FULLHASH for WM
		If Not oSrc Is Nothing Then
			If CBool(Utils.getSafeAttr(oSrc, "RETran", Utils.gsaTypeConvs.gsa_Bool)) Then
				sFullHash = CStr(Utils.getSafeAttr(oSrc, "fullhash", Utils.gsaTypeConvs.gsa_String))

				'Try/Catch Block around copyOtherGiftToRE will prevent Exceptions
				'from crashing the WSE.
				Try
					'Call the addOtherGift function on the RE record based on the full hash.
					If Not copyOtherGiftToRE(sFullHash) Then Exit Function

					' After a successful copy, RETran is set to 0 so a second click on the same
					' element does nothing, and its colour, cursor and text show that it was
					' copied.
					With oSrc
						.setattribute("RETran", 0)
						.setattribute("SSOverColor", "rgb(67,101,126)")
						.setattribute("INRE", 1)
						.setattribute("reid", CStr(iRow))

						With .style
							.color = "rgb(67,101,126)"
							.cursor = "default"
						End With

						.innerText = "(" & "This record has been copied to The Raiser's Edge" & ")"
					End With
					moDiv_onclick = True
				Catch ex As Exception
					' The element is left unchanged here, so the user can click again to retry.
					MsgBox("Unable to copy information to The Raiser's Edge." & vbCrLf & vbCrLf & ex.Message, MsgBoxStyle.Exclamation, Utils.getAppTitle)
				End Try
			End If
		End If
	End Function

#End Region

#Region "IMultiRecordTransfer Implementation"
	''' <summary>
	''' Used after a mass transfer to obtain records still available for transfer
	''' </summary>
	''' <param name="oDs"></param>
	''' <param name="oSC"></param>
	''' <param name="oRec"></param>
	Public Sub init(ByVal oDs As System.Data.DataSet, ByVal oSC As Eltelix.PIA.RE7.BBInterfaces.IBBSessionContext, ByVal oRec As Eltelix.PIA.RE7.ConstitData.CRecord) Implements IMultiRecordTransfer.init
		' Replaces only the record, session and dataset; the document, div and grid keep their
		' earlier values.
		moRec = oRec
		moSC = oSC
		moDS = oDs
	End Sub

	''' <summary>
	'''   Transfers all available records according to the supplied filter
	''' </summary>
	''' <param name="lFilter">The match code filter flags.</param>
	''' <returns>Integer denoting the number of records transferred</returns>
	''' Added logic so the WSE not transfer gifts already in the RE.
	Friend Function transferAll(ByVal lFilter As Utils.MCFilterFlags) As Integer

		Dim dt As DataTable
		Dim dr As DataRow
		Dim iCount As Integer
		Dim iREIndex As Integer

        'get datatable for wm
        dt = moDS.Tables("WM")
		iCount = 0

		' A row is counted only if it has a FullHash, the record has no other gift with that hash,
		' its match code passes lFilter, and the save succeeds. For example, with three rows where
		' one has a null hash and one is already present, the result is at most 1.
		For Each dr In dt.Rows
            If dr.IsNull("FullHash") = False Then
                ' Perform Re-Duplicate Check
				If Not Utils.REOtherGiftRecordExists(moRec, CStr(dr.Item("FullHash") & ""), iREIndex) Then
					If Utils.matchCodeValid(CStr(dr.Item("MC") & ""), lFilter) Then
						If copyOtherGiftToRE(CStr(dr.Item("FullHash"))) Then iCount = iCount + 1
					End If
				End If
			End If
		Next

		Return iCount

	End Function

#End Region

#Region "Submethods- Movement of data from Dynamic Div to RE"
	''' <summary>
	''' The function result defaults to False and becomes True only after Save returns, so both
	''' callers see False for any save failure.
	''' </summary>
	Private Function copyOtherGiftToRE(ByVal sFullHash As String) As Boolean

		Dim dr As DataRow
		Dim oOtherGift As Object
		Dim ofo As Object
		Dim sNotes As String

        ' Finds the "WM" row whose hash matches, the same value the click handler and transferAll
        ' pass in.
        dr = Utils.positionOtherGiftDataRow(moDS, sFullHash, "WM")

		' The new gift is added to the record's collection before its fields are filled; nothing
		' is persisted until Save.
		oOtherGift = moRec.Prospect.OtherGifts.Add()
        oOtherGift.Fields(EOTHER_GIFTFields.Organization) = Utils.GetStringValue(dr, "Organization")

        ' A formatter COM object is created through the session, used once to store GiftYear as a
        ' fuzzy date, then closed and released so it is not held until garbage collection.
        ofo = Utils.SafeComNew(moSC, "RELibA7.CFieldFormater", True)
		oOtherGift.Fields(EOTHER_GIFTFields.Year) = ofo.FormatField(Eltelix.PIA.RE7.BBInterfaces.EFormatDescriptors.EF_FUZZY_DATE, Utils.GetStringValue(dr, "GiftYear"))
		ofo.CloseDown()
        If System.Runtime.InteropServices.Marshal.IsComObject(ofo) Then System.Runtime.InteropServices.Marshal.ReleaseComObject(ofo)
        ofo = Nothing
		' The stored FullHash is the value transferAll later passes to REOtherGiftRecordExists to
		' skip rows already copied.
		oOtherGift.Fields(EOTHER_GIFTFields.FULL_HASH) = Utils.GetStringValue(dr, "FullHash")
		oOtherGift.Fields(EOTHER_GIFTFields.PARTIAL_HASH) = Utils.GetStringValue(dr, "PartialHash")

		sNotes = ""

        ' Notes gets only the non-empty parts. For example, GiftRange "X", an empty Type and MC
        ' "A" give "Range: X", a line break, then "Match Code: A (tooltip text)". Notes1 is set
        ' only when something was collected.
        If Len(Utils.GetStringValue(dr, "GiftRange")) <> 0 Then sNotes = sNotes & "Range: " & Utils.GetStringValue(dr, "GiftRange") & vbCrLf
        If Len(Utils.GetStringValue(dr, "Type")) <> 0 Then sNotes = sNotes & "Type: " & Utils.GetStringValue(dr, "Type") & vbCrLf

        If Len(Utils.GetStringValue(dr, "MC")) <> 0 Then sNotes = sNotes & "Match Code: " & Utils.GetStringValue(dr, "MC") & " (" & Utils.getMatchCodeToolTip(Utils.GetStringValue(dr, "MC")) & ")"

        If Len(sNotes) <> 0 Then oOtherGift.Fields(EOTHER_GIFTFields.Notes1) = sNotes

		oOtherGift = Nothing

		'commit changes
		Try
			' Exceptions from Save are shown here and not rethrown; the copy then returns False,
			' so the click handler does not mark the link and transferAll does not count the row.
			moRec.Save()
			copyOtherGiftToRE = True
		Catch ex As Exception
			MsgBox(ex.Message, MsgBoxStyle.Exclamation, Utils.getAppTitle)
		End Try
	End Function
#End Region
End Class
