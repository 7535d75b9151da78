''' <summary>
''' Three handlers turn tables of a DataSet (GS, MG and LS) into HTML panels inside an mshtml
''' document. Each renderPanel sets the shared PanelTitle element, loops over the rows, builds
''' markup in a StringBuilder from HTML-encoded cell values, and then writes it into a named div
''' that is made visible and brought to the front. The MarketGuide and Million handlers also
''' implement IRETransfer and IMultiRecordTransfer. They append a copy button for each row and send
''' clicks on their div to standardREClickHandler, passing themselves in. Through the interfaces
''' they supply the table name, source table, amount, info type and notes text for a row.
''' </summary>
Friend Class CGuideStarHandler
    Dim moDS As DataSet
    ''' <summary>
    ''' renderPanel finds PanelTitle and GSPanel in this document by id, so both elements must exist
    ''' before it runs.
    ''' </summary>
    Private WithEvents moDoc As mshtml.HTMLDocument
    Private WithEvents moDG As DataGrid
    Private moSC As Eltelix.PIA.RE7.BBInterfaces.IBBSessionContext
    Private moRec As Eltelix.PIA.RE7.ConstitData.CRecord
    Public Sub New(ByVal oDs As DataSet, _
              ByVal oDoc As mshtml.HTMLDocument, _
              ByVal oDG As DataGrid, _
              ByVal oSC As Eltelix.PIA.RE7.BBInterfaces.IBBSessionContext, _
              ByVal oRec As Eltelix.PIA.RE7.ConstitData.CRecord)
        Me.moRec = oRec
        Me.moSC = oSC
        Me.moDG = oDG
        Me.moDoc = oDoc
        Me.moDS = oDs
    End Sub

    ''' <summary>
    ''' Encodes the cell text so that characters such as &lt; and &amp; in the data appear as text
    ''' instead of becoming markup; a Title of R&amp;D is written as R&amp;amp;D.
    ''' </summary>
    Private Function htmlValue(ByVal dr As DataRow, ByVal sColumn As String) As String
        Return System.Net.WebUtility.HtmlEncode(GetStringValue(dr, sColumn))
    End Function

    ''' <summary>
    ''' Builds one block per row of the GS table and replaces the panel content in a single write at
    ''' the end. With no rows, the panel is still shown, empty apart from the title.
    ''' </summary>
    Public Sub renderPanel()
        ' Every handler writes this same PanelTitle element, so the title shows whichever panel
        ' was rendered last.
        moDoc.all.item("PanelTitle").innerText = "Non-Profit Officer"
        moDoc.all.item("PanelTitle").style.display = "block"

        Dim oSB As New Text.StringBuilder
        Dim dt As DataTable = moDS.Tables("GS")
        Dim dr As DataRow

        For Each dr In dt.Rows
            With oSB
                .Append("<HR style='height:1px;color:rgb(66,101,126)'>")
                .Append("<TABLE width=495>")
                .Append("<TR>")
                .Append("<TD valign=top align=right width=100>Name:&nbsp;</TD><TD align=left valign=top width=200>" & htmlValue(dr, "FullName") & "</TD>" & _
                        "<TD valign=top align=right width=100>Title:&nbsp;</TD><TD align=left valign=top width=200>" & htmlValue(dr, "Title") & "</TD>")
                .Append("</TR>")
                .Append("<TR>")
                .Append("<TD valign=top align=right width=100>Organization:&nbsp;</TD><TD align=left width=200>" & htmlValue(dr, "DN_Organization") & "</TD>" & _
                        "<TD valign=top align=right width=100>EIN:&nbsp;</TD><TD align=left valign=top width=200>" & htmlValue(dr, "EIN") & "</TD>")
                .Append("</TR>")
                .Append("<TR>")
                .Append("<TD>&nbsp;</TD><TD>" & htmlValue(dr, "Line1") & "</TD>" & _
                        "<TD align=right>Revenue:&nbsp;</TD><TD>" & Utils.GetCurrencyValue(dr, "Revenue", 0) & "</TD>")
                .Append("</TR>")
                .Append("<TR>")
                ' MC goes through buildMatchCodeHTML rather than htmlValue because that function
                ' returns markup. City and State are joined with a comma even when one of them is
                ' empty.
                .Append("<TD>&nbsp;</TD><TD>" & htmlValue(dr, "City") & ", " & htmlValue(dr, "State") & "&nbsp;&nbsp;" & htmlValue(dr, "Zip") & "</TD>" & _
                        "<TD align=right>Match Code:&nbsp;</TD><TD>" & buildMatchCodeHTML(GetStringValue(dr, "MC")) & "</TD>")
                .Append("</TR>")
                .Append("<TR>")
                .Append("<TD>&nbsp;</TD><TD colspan=3>" & htmlValue(dr, "Phone") & "</TD>")
                .Append("</TR>")
                .Append("</TABLE>")
                .Append("<BR><BR>")
            End With

            ' Lets the Windows Forms message loop handle pending messages between rows, so other
            ' event handlers may run while the loop is still in progress.
            System.Windows.Forms.Application.DoEvents()
        Next

        ' The whole string is assigned once after the loop. A z-index of 999 places the panel
        ' above positioned elements with lower values.
        With moDoc.all.item("GSPanel")
            .innerHtml = oSB.ToString
            .style.display = "block"
            .style.zindex = 999
        End With
    End Sub
End Class

''' <summary>
''' Renders the MG table and also serves as the transfer source for it. Because the click handler
''' passes this object, resultTable, srcDataTable, amount, infoType and Notes all describe MG rows.
''' </summary>
Friend Class CMarketGuideHandler : Implements IRETransfer, IMultiRecordTransfer

Private WithEvents moDoc As mshtml.HTMLDocument
Private moDS As DataSet
Private WithEvents moDG As DataGrid
Private moSC As Eltelix.PIA.RE7.BBInterfaces.IBBSessionContext
Private moRec As Eltelix.PIA.RE7.ConstitData.CRecord

''' <summary>
''' Declared WithEvents so that moDiv_onclick is wired when the constructor assigns MGPanel. Clicks
''' on child elements, including the copy buttons, bubble up to it.
''' </summary>
Private WithEvents moDiv As mshtml.HTMLDivElement

''' <summary>
''' Builds an empty handler meant to be filled by init. moDoc and moDiv stay Nothing here, so
''' renderPanel cannot run on such an instance.
''' </summary>
Public Sub New()
End Sub

Public Sub New(ByVal oDs As DataSet, _
		  ByVal oDoc As mshtml.HTMLDocument, _
		  ByVal oDG As DataGrid, _
		  ByVal oSC As Eltelix.PIA.RE7.BBInterfaces.IBBSessionContext, _
		  ByVal oRec As Eltelix.PIA.RE7.ConstitData.CRecord)
Me.moRec = oRec
Me.moSC = oSC
Me.moDG = oDG
Me.moDoc = oDoc
Me.moDS = oDs
' Looks up MGPanel by id only once, so the div must already exist in the document when the handler
' is constructed.
Me.moDiv = moDoc.all.item("MGPanel")
End Sub

Private Function htmlValue(ByVal dr As DataRow, ByVal sColumn As String) As String
Return System.Net.WebUtility.HtmlEncode(GetStringValue(dr, sColumn))
End Function

Public Sub renderPanel()
moDoc.all.item("PanelTitle").innerText = "MarketGuide"
moDoc.all.item("PanelTitle").style.display = "block"

Dim dt As DataTable
dt = moDS.Tables("MG")

Dim dr As DataRow
Dim oSB As New Text.StringBuilder

For Each dr In dt.Rows
With oSB
	.Append("<HR style='height:1px;color:rgb(66,101,126)'>")

	.Append("<TABLE width=495>")
	.Append("<TR>")
	.Append("<TD style='font-weight:bold' colspan=2 align=left>" & htmlValue(dr, "Company") & "</TD>" & _
			"<TD align=right>Ticker:</TD><TD align=left>" & htmlValue(dr, "Ticker") & "</TD>")
	.Append("</TR>")
	.Append("<TR>")
	.Append("<TD align=right valign=top width=100>Name:&nbsp;</TD><TD align=left width=200>" & htmlValue(dr, "BB_FullName") & "</TD>" & _
			"<TD align=right valign=top width=100>Officer Start:&nbsp;</TD><TD align=left width=200>" & htmlValue(dr, "OffStartY") & "</TD>")
	.Append("</TR>")
	.Append("<TR>")
	.Append("<TD align=right valign=top width=100>Title:&nbsp;</TD><TD align=left valign=top width=200>" & htmlValue(dr, "LongTitle") & "</TD>" & _
			"<TD align=right valign=top width=100>Director Start:&nbsp;</TD><TD align=left width=200 valign=top>" & htmlValue(dr, "DirStartY") & "</TD>")
	.Append("</TR>")
	.Append("<TR>")
	' Adds four fiscal-year columns and then formats the sum with no decimals. For example, salary
	' 300000, bonus 50000, short term 0 and long term 25000 show as 375,000 in the current
	' culture's currency format.
	.Append("<TD align=right width=100>Compensation:&nbsp;</TD><TD align=left width=200 valign=top>" & _
			FormatCurrency((Utils.GetDecimal(dr, "LatestFiscalYearSalary") + Utils.GetDecimal(dr, "LatestFiscalYearBonus") + _
			Utils.GetDecimal(dr, "LatestFiscalYearOtherShortTermCompensation") + Utils.GetDecimal(dr, "LatestFiscalYearOtherLongTermCompensation")), 0) & _
			"</TD>" & _
			"<TD align=right width=100>Match Code:&nbsp;</TD><TD align=left width=200 valign=top>" & _
			buildMatchCodeHTML(GetStringValue(dr, "MC")) & _
			"</TD>")
	.Append("</TR>")
	.Append("<TR>")
	.Append("<TD colspan=4>&nbsp;</TD>")
	.Append("</TR>")
	.Append("<TR>")
	.Append("<TD colspan=4>")
	.Append("<TABLE border=0 style='border-collapse:no-collapse' width=100%>")
	.Append("<TR>")
	.Append("<TD colspan=2 style='border-bottom:1px solid black' align=center width=33%>Compensation</TD>" & _
			"<TD colspan=2 style='border-bottom:1px solid black' align=center width=33%>Other Comp</TD>" & _
			"<TD colspan=2 style='border-bottom:1px solid black' align=center width=33%>Options</TD>")
	.Append("</TR>")
	.Append("<TR>")
	.Append("<TD align=right>Salary:</TD><TD align=left>" & _
			Utils.GetCurrencyValue(dr, "LatestFiscalYearSalary", 0) & "</TD>" & _
			"<TD align=right>Short Term:</TD><TD align=left>" & _
			Utils.GetCurrencyValue(dr, "LatestFiscalYearOtherShortTermCompensation", 0) & "</TD>" & _
			"<TD align=right>Exercised:</TD><TD align=left>" & _
			Utils.GetCurrencyValue(dr, "ValueOfOptionsExercised", 0) & "</TD>")
	.Append("</TR>")
	.Append("<TR>")
	.Append("<TD align=right>Bonus:</TD><TD align=left>" & _
			Utils.GetCurrencyValue(dr, "LatestFiscalYearBonus", 0) & "</TD>" & _
			"<TD align=right>Long Term:</TD><TD align=left>" & _
			Utils.GetCurrencyValue(dr, "LatestFiscalYearOtherLongTermCompensation", 0) & "</TD>" & _
			"<TD align=right>Unexercised:</TD><TD align=left>" & _
			FormatCurrency((Utils.GetDecimal(dr, "ValueOfOptionsUnExercised_Exercisable") + Utils.GetDecimal(dr, "ValueOfOptionsUnExercised_UnExercisable")), 0) & "</TD>")
	.Append("</TR>")
	.Append("</TABLE>")
	.Append("</TD>")
	.Append("</TR>")

	.Append("<TR>")
	.Append("<TD valign=top align=right>Bio:&nbsp;<TD valign=top colspan=5>" & _
			htmlValue(dr, "Biography") & _
			"</TD>")
	.Append("</TR>")

	.Append("</TABLE>")

	' Appends the copy button markup after this row's table, passing the current row together with
	' the record and session.
	Call addCopyToREButton(oSB, moRec, dr, moSC)

	.Append("<BR>")


End With
Next

oSB.Append("</TABLE>")
With moDiv
.innerHTML = oSB.ToString
.style.display = "block"
.style.zIndex = 999
End With

End Sub

''' <summary>
''' Uses the same four-column total as the panel's Compensation line, formatted with no decimals,
''' and returns it as the Decimal result.
''' </summary>
Public Function amount(ByVal oRow As System.Data.DataRow) As Decimal Implements IRETransfer.amount
Return FormatCurrency(Utils.GetDecimal(oRow, "LatestFiscalYearSalary") + Utils.GetDecimal(oRow, "LatestFiscalYearBonus") + _
		Utils.GetDecimal(oRow, "LatestFiscalYearOtherShortTermCompensation") + Utils.GetDecimal(oRow, "LatestFiscalYearOtherLongTermCompensation"), 0)
End Function

''' <summary>
''' Marks transfers from this handler as compensation, while CMillionHandler returns recodeOtherAss.
''' </summary>
Public Function infoType() As Utils.RECodeTypes Implements IRETransfer.infoType
Return RECodeTypes.recodeCompensation
End Function

''' <summary>
''' Builds plain-text notes in this order: company, title, a breakdown of the positive compensation
''' parts, then the biography. Any part without a value is left out, so a row with nothing set gives
''' an empty string.
''' </summary>
Public Function Notes(ByVal oRow As DataRow) As String Implements IRETransfer.Notes
Dim oSB As New System.Text.StringBuilder

' Len gives a nonzero count for non-empty text, and VB treats that as True; empty text skips the
' line.
If Len(GetStringValue(oRow, "Company")) Then
oSB.Append(GetStringValue(oRow, "Company") & vbNewLine)
End If

If Len(GetStringValue(oRow, "LongTitle")) Then
oSB.Append("Title: " & GetStringValue(oRow, "LongTitle") & vbNewLine)
End If

'Break down the compensation into a string
Dim oSBComp As New System.Text.StringBuilder
' Zero or negative amounts are left out, so salary 200000 with bonus 0 produces only a Salary
' line.
If GetDecimal(oRow, "LatestFiscalYearSalary") > 0 Then
oSBComp.Append("Salary: " & GetCurrencyValue(oRow, "LatestFiscalYearSalary", 0) & vbNewLine)
End If
If GetDecimal(oRow, "LatestFiscalYearBonus") > 0 Then
oSBComp.Append("Bonus: " & GetCurrencyValue(oRow, "LatestFiscalYearBonus", 0) & vbNewLine)
End If
If GetDecimal(oRow, "LatestFiscalYearOtherShortTermCompensation") > 0 Then
oSBComp.Append("Other Short Term Comp: " & GetCurrencyValue(oRow, "LatestFiscalYearOtherShortTermCompensation", 0) & vbNewLine)
End If
If GetDecimal(oRow, "LatestFiscalYearOtherLongTermCompensation") > 0 Then
oSBComp.Append("Other Long Term Comp: " & GetCurrencyValue(oRow, "LatestFiscalYearOtherLongTermCompensation", 0) & vbNewLine)
End If

' The heading is added only when at least one part was positive, so an empty Compensation
' Breakdown section never appears.
If Len(oSBComp.ToString) Then
oSB.Append(vbNewLine & "Compensation Breakdown" & vbNewLine & oSBComp.ToString)
End If

If Len(GetStringValue(oRow, "Biography")) Then
oSB.Append(vbNewLine & GetStringValue(oRow, "Biography"))
End If

Return oSB.ToString

End Function

''' <summary>
''' Must match the table name that srcDataTable and renderPanel read.
''' </summary>
Public Function resultTable() As String Implements IRETransfer.resultTable
Return "MG"
End Function

Public Function srcDataTable() As System.Data.DataTable Implements IRETransfer.srcDataTable
Return moDS.Tables("MG")
End Function

''' <summary>
''' An empty string means this source supplies no valuation text.
''' </summary>
Public Function ValuationMessage() As String Implements IRETransfer.ValuationMessage
Return ""
End Function


''' <summary>
''' Passes any click inside the panel on, together with this handler, the session and the record.
''' Since the function never assigns a result, it returns False.
''' </summary>
Private Function moDiv_onclick() As Boolean Handles moDiv.onclick
standardREClickHandler(moDoc, Me, moSC, moRec)
End Function


''' <summary>
''' Sets only the data set, session and record. That is enough for resultTable, srcDataTable, amount
''' and Notes, but moDoc and moDiv are left unset.
''' </summary>
Public Sub init(ByVal oDs As DataSet, _
		  ByVal oSC As Eltelix.PIA.RE7.BBInterfaces.IBBSessionContext, _
		  ByVal oRec As Eltelix.PIA.RE7.ConstitData.CRecord) _
Implements IMultiRecordTransfer.init

Me.moRec = oRec
Me.moSC = oSC
Me.moDS = oDs
End Sub

End Class

''' <summary>
''' Follows the same pattern as CMarketGuideHandler, applied to the LS table, the MillionPanel div
''' and retirement plan assets.
''' </summary>
Friend Class CMillionHandler : Implements IRETransfer, IMultiRecordTransfer

    Private WithEvents moDoc As mshtml.HTMLDocument
    Private moDS As DataSet
Private WithEvents moDG As DataGrid

Private moSC As Eltelix.PIA.RE7.BBInterfaces.IBBSessionContext
Private moRec As Eltelix.PIA.RE7.ConstitData.CRecord

Private WithEvents moDiv As mshtml.HTMLDivElement

Public Sub New()
End Sub

Public Sub New(ByVal oDs As DataSet, _
		  ByVal oDoc As mshtml.HTMLDocument, _
		  ByVal oDG As DataGrid, _
		  ByVal oSC As Eltelix.PIA.RE7.BBInterfaces.IBBSessionContext, _
		  ByVal oRec As Eltelix.PIA.RE7.ConstitData.CRecord)
Me.moRec = oRec
Me.moSC = oSC
Me.moDG = oDG
Me.moDoc = oDoc
Me.moDS = oDs
' Assigning MillionPanel to the WithEvents field wires moDiv_onclick to that element.
Me.moDiv = moDoc.all.item("MillionPanel")
End Sub

    Private Function htmlValue(ByVal dr As DataRow, ByVal sColumn As String) As String
        Return System.Net.WebUtility.HtmlEncode(GetStringValue(dr, sColumn))
    End Function

    Public Sub renderPanel()
        moDoc.all.item("PanelTitle").innerText = "Millionaire/Pension"
        moDoc.all.item("PanelTitle").style.display = "block"

        Dim dt As DataTable
        dt = moDS.Tables("LS")


        Dim dr As DataRow
        Dim oSB As New Text.StringBuilder

        For Each dr In dt.Rows
            With oSB
                .Append("<HR style='height:1px;color:rgb(66,101,126)'>")
                .Append("<DIV style='height:1px;color:black;font-size:10pt;font-weight:bold;font-family:arial'>")
                .Append(htmlValue(dr, "FullName"))
                .Append("</DIV>")
                .Append("</BR>")

                .Append("<TABLE style='border-collapse:collapse' border=0 width=495>")
                .Append("<TR>")
                .Append("<TD width=25% align=right>Name:&nbsp;</TD><TD width=50%>" & htmlValue(dr, "FullName") & "</TD>" & _
                        "<TD align=right>Match Code:</TD><TD align=left>" & buildMatchCodeHTML(GetStringValue(dr, "MC")) & "</TD>")
                .Append("</TR>")
                .Append("<TR>")
                .Append("<TD width=25% align=right>Phone:&nbsp;</TD><TD width=50%>" & htmlValue(dr, "Phone") & "</TD>" & _
                        "<TD align=right>Gender:</TD><TD align=left>" & htmlValue(dr, "Gender") & "</TD>")
                .Append("</TR>")
                .Append("<TR>")
                ' MultiMilln, RPAssets and WealthInd are shown as encoded text exactly as stored,
                ' with no currency formatting.
                .Append("<TD width=25% align=right>Millionaire Code:&nbsp;</TD><TD colspan=4>" & htmlValue(dr, "MultiMilln") & "</TD>")
                .Append("</TR>")
                .Append("<TR>")
                .Append("<TD width=25% align=right>Ret. Plan Assets:&nbsp;</TD><TD colspan=4>" & htmlValue(dr, "RPAssets") & "</TD>")
                .Append("</TR>")
                .Append("<TR>")
                .Append("<TD width=25% align=right>Wealth Indicators:&nbsp;</TD><TD colspan=4>" & htmlValue(dr, "WealthInd") & "</TD>")
                .Append("</TR>")
                .Append("</TABLE>")

                Call addCopyToREButton(oSB, moRec, dr, moSC)

            End With
            ' Although the loop yields after each row, nothing appears until the loop ends,
            ' because the div is written only afterwards.
            System.Windows.Forms.Application.DoEvents()
        Next

        moDiv.innerHTML = oSB.ToString
        moDiv.style.display = "block"
        moDiv.style.zIndex = 999

    End Sub

    ''' <summary>
    ''' Returns the retirement plan assets value unformatted as the transfer amount, unlike the
    ''' rounded MarketGuide total.
    ''' </summary>
    Public Function amount(ByVal oRow As System.Data.DataRow) As Decimal Implements IRETransfer.amount
        Return GetDecimal(oRow, "RPAssets")
    End Function

    Public Function infoType() As Utils.RECodeTypes Implements IRETransfer.infoType
        Return RECodeTypes.recodeOtherAss
    End Function

    ''' <summary>
    ''' Produces up to three lines. The assets line comes last and has no trailing newline, so a row
    ''' with only a code and assets gives two lines.
    ''' </summary>
    Public Function Notes(ByVal oRow As DataRow) As String Implements IRETransfer.Notes
        Dim oSB As New System.Text.StringBuilder

        If Len(GetStringValue(oRow, "MultiMilln")) Then
            oSB.Append("Millionaire Code: " & GetStringValue(oRow, "MultiMilln") & vbNewLine)
        End If

        If Len(GetStringValue(oRow, "WealthInd")) Then
            oSB.Append("Wealth Indicators: " & GetStringValue(oRow, "WealthInd") & vbNewLine)
        End If

        ' The line is written only for a positive asset amount; zero leaves it out.
        If GetDecimal(oRow, "RPAssets") > 0 Then
            oSB.Append("Retirement Plan Assets: " & GetCurrencyValue(oRow, "RPAssets", 0))
        End If

        Return oSB.ToString

    End Function

    ''' <summary>
    ''' Must match the LS table that srcDataTable and renderPanel read.
    ''' </summary>
    Public Function resultTable() As String Implements IRETransfer.resultTable
        Return "LS"
    End Function

    Public Function srcDataTable() As System.Data.DataTable Implements IRETransfer.srcDataTable
        Return moDS.Tables("LS")
    End Function

    Public Function ValuationMessage() As String Implements IRETransfer.ValuationMessage
        Return ""
    End Function

    ''' <summary>
    ''' Reports the click with this handler, so the LS source, the recodeOtherAss type and the
    ''' assets amount are what is passed on.
    ''' </summary>
    Private Function moDiv_onclick() As Boolean Handles moDiv.onclick

        standardREClickHandler(moDoc, Me, moSC, moRec)
    End Function


    ''' <summary>
    ''' As in the MarketGuide handler, this sets only the data set, session and record, leaving the
    ''' document and panel unset.
    ''' </summary>
    Public Sub init(ByVal oDs As DataSet, _
                      ByVal oSC As Eltelix.PIA.RE7.BBInterfaces.IBBSessionContext, _
                      ByVal oRec As Eltelix.PIA.RE7.ConstitData.CRecord) _
    Implements IMultiRecordTransfer.init

        Me.moRec = oRec
        Me.moSC = oSC
        Me.moDS = oDs
    End Sub

End Class
