' Renders each row of the "DB" table in a shared DataSet as an HTML block inside the "DandBPanel"
' div, and exposes those rows to record transfer through the IRETransfer members. The full
' constructor wires the HTML document, grid, session, record and panel div. init only replaces the
' dataset, session and record. Each renderPanel call rebuilds the whole panel from the current
' rows. Clicks on the panel div reach Utils.standardREClickHandler with this instance as the
' transfer source.
Imports Eltelix.PIA.RE7.BBInterfaces
Imports Eltelix.PIA.RE7.ConstitData
Imports System.Text
Imports mshtml
Imports System.Type
Imports System.Data
Imports System.Net

Friend Class CDandBHandler
    Implements IRETransfer, IMultiRecordTransfer

    Dim WithEvents moDoc As mshtml.HTMLDocument
    Dim moDS As DataSet
    Dim WithEvents moDG As System.Windows.Forms.DataGrid
    Dim moSC As IBBSessionContext
    Dim moRec As CRecord
    ''' <summary>
    ''' Declared WithEvents so that moDiv_onclick, bound with Handles, receives the div's onclick
    ''' events.
    ''' </summary>
    Dim WithEvents moDiv As mshtml.HTMLDivElement

    Public Sub New()

    End Sub
    Public Sub New( _
                    ByVal oDs As DataSet, _
                    ByVal oDoc As mshtml.HTMLDocument, _
                    ByVal oDG As System.Windows.Forms.DataGrid, _
                    ByVal oSC As IBBSessionContext, _
                    ByVal oRec As CRecord)
        moRec = oRec
        moSC = oSC
        moDG = oDG
        moDoc = oDoc
        moDS = oDs
        ' This is the same element that renderPanel fills, so clicks on the rendered content reach
        ' moDiv_onclick.
        moDiv = CType(oDoc.all.item("DandBPanel"), HTMLDivElement)
    End Sub

    Public Sub renderPanel()

        Dim oDt As DataTable
        Dim sCurrentNote As StringBuilder
        Dim sb As StringBuilder

        'Make the Panel Title visible and assign it.
        moDoc.all.item("PanelTitle").innerHtml = "Dun &amp; Bradstreet"
        moDoc.all.item("PanelTitle").style.display = "block"

        'Get the data table.
        sb = New StringBuilder()
        ' The "DB" table must exist, because Tables returns Nothing for an unknown name and the
        ' loop would then throw.
        oDt = moDS.Tables("DB")

        'General processing.  Create a the panel from scratch
        'each time.
        For Each oRow As DataRow In oDt.Rows

            With sb
                .Append("<HR style='height:1px;color:rgb(66,101,126)'>")

                .Append("<DIV style='color:black;padding-left:8px;display:block;font-weight:bold'>" & htmlText(oRow, "Company") & "</DIV>")
                .Append("<DIV style='color:black;padding-left:8px;display:block;'>" & htmlText(oRow, "Line1") & "</DIV>")
                ' The comma is added only when City has text, giving "Springfield,
                ' IL&nbsp;&nbsp;62701" or just "IL&nbsp;&nbsp;62701" without a leading comma.
                .Append("<DIV style='color:black;padding-left:8px;display:block;'>" & htmlText(oRow, "City") & IIf(Len(Utils.GetStringValue(oRow, "City")) <> 0, ", ", "") & htmlText(oRow, "State") & "&nbsp;&nbsp;" & htmlText(oRow, "Zip") & "</DIV>")
                .Append("<DIV style='color:black;padding-left:8px;display:block;'>" & htmlText(oRow, "Phone") & "</DIV>")
                .Append("<BR>")
                .Append("<TABLE style='border-collapse:collapse' border=1 width=495>")

                .Append("<TR>")
                .Append("<TD width=100px valign=top align=right>Name:&nbsp;</TD>")
                .Append("<TD valign=top colspan=3>" & htmlText(oRow, "FullName") & "</TD>")
                .Append("<TD valign=top colspan=1 align=right>Match Code:</TD>")
                .Append("<TD valign=top align=left>" & Utils.buildMatchCodeHTML(Utils.GetStringValue(oRow, "MC")) & "</TD>")

                .Append("</TR>")
                .Append("<TR>")

                .Append("<TD valign=top align=right>Title:&nbsp;</TD>")
                .Append("<TD valign=top align=left colspan=5>" & htmlText(oRow, "Title") & "</TD>")

                .Append("</TR>")

                .Append("<TR>")
                .Append("<TD valign=top align=right>Line of Business:&nbsp;</TD>")
                .Append("<TD valign=top align=left>" & htmlText(oRow, "Line_of_Business_Description") & "</TD>")

                .Append("<TD valign=top align=right>Sales:&nbsp;</TD>")
                .Append("<TD valign=top align=left colspan=3>" & Utils.GetCurrencyValue(oRow, "sales_volume", 0) & "</TD>")

                .Append("</TR>")
                .Append("<TR>")

                .Append("<TD valign=top align=right>Public/Private:&nbsp;</TD>")
                .Append("<TD valign=top align=left width=100px>" & htmlText(oRow, "PublicPrivate") & "</TD>")

                .Append("<TD valign=top align=right>Valuation:&nbsp;</TD>")
                .Append("<TD valign=top align=left>" & Utils.GetCurrencyValue(oRow, "Valuation", 0) & "</TD>")
                .Append("<TD valign=top align=right>Ownership:&nbsp;</TD>")
                ' The percentage and its "%" appear only when the column's string value is
                ' non-empty, so 12.5 becomes "12.50%". Otherwise the cell stays empty.
                ' FormatNumber uses the current culture's separators.
                .Append("<TD valign=top align=left>" & IIf(Len(Utils.GetStringValue(oRow, "Percentage")) <> 0, FormatNumber(Utils.GetDecimal(oRow, "Percentage"), 2), "") & IIf(Len(Utils.GetStringValue(oRow, "Percentage")) <> 0, "%", "") & "</TD>")
                .Append("</TR>")


                .Append("<TR>")
                .Append("<TD valign=top align=right>Bio:&nbsp;</TD>")
                .Append("<TD colspan=5 valign=top align=left>" & htmlText(oRow, "Bio") & "</TD>")
                .Append("</TR>")

                .Append("</TABLE>")
                'We need to add the copy to RE Button.
                Utils.addCopyToREButton(sb, moRec, oRow, moSC)
                .Append("<BR>")
            End With

        Next

        ' Assigning innerHtml replaces the previous content, so repeated renders do not pile up.
        With moDoc.all.item("DandBPanel")

            .innerHtml = sb.ToString
            .style.display = "block"
            'Give br zIndex

            .style.zindex = 999

        End With


    End Sub

    ''' <summary>
    ''' Encodes the column's string value so that markup characters in the data show as text;
    ''' "A&amp;B" becomes "A&amp;amp;B". Values from Utils are otherwise inserted as given.
    ''' </summary>
    Private Shared Function htmlText(ByVal oRow As DataRow, ByVal sColumn As String) As String
        Return WebUtility.HtmlEncode(CStr(Utils.GetStringValue(oRow, sColumn)))
    End Function

    ''' <summary>
    ''' A DBNull valuation gives 0. Any other value goes through CDec, which throws if it cannot be
    ''' converted to Decimal.
    ''' </summary>
    Public Function amount(ByVal oRow As DataRow) As Decimal Implements IRETransfer.amount
        If TypeOf oRow("Valuation") Is DBNull Then
            amount = 0
        Else
            amount = CDec(oRow("Valuation"))
        End If
    End Function

    Public Function infoType() As Utils.RECodeTypes Implements IRETransfer.infoType
        infoType = Utils.RECodeTypes.recodePrivateCompanyValuation
    End Function

    Public Function Notes(ByVal oRow As DataRow) As String Implements IRETransfer.Notes
        ' Builds plain-text notes with one line each for company, sales and public/private status,
        ' added only when the value has length. Each line ends in vbNewLine, and an empty row
        ' gives an empty string.
        Dim sbNote As New StringBuilder()
        With sbNote
            If Len(Utils.GetStringValue(oRow, "Company")) <> 0 Then
                .Append(Utils.GetStringValue(oRow, "Company") & vbNewLine)
            End If
            If Len(Utils.GetCurrencyValue(oRow, "sales_volume", 0)) <> 0 Then
                .Append("Sales: " & Utils.GetCurrencyValue(oRow, "sales_volume", 0) & vbNewLine)
            End If
            If Len(Utils.GetStringValue(oRow, "PublicPrivate")) <> 0 Then
                .Append("Public/Private: " & Utils.GetStringValue(oRow, "PublicPrivate") & vbNewLine)
            End If
        End With
        Notes = sbNote.ToString
    End Function

    Public Function ValuationMessage() As String Implements IRETransfer.ValuationMessage
        ValuationMessage = "Valuation:"
    End Function

    'datatable name
    Public Function resultTable() As String Implements IRETransfer.resultTable
        ' This name must match the table read by renderPanel and srcDataTable.
        resultTable = "DB"
    End Function

    Public Function srcDataTable() As System.Data.DataTable Implements IRETransfer.srcDataTable
        srcDataTable = moDS.Tables("DB")
    End Function
    ''' <summary>
    ''' Clicks on child elements such as the per-row buttons bubble up to this div, so any click
    ''' inside the panel runs the standard handler.
    ''' </summary>
    Private Function moDiv_onclick() As Boolean Handles moDiv.onclick
        Utils.standardREClickHandler(moDoc, Me, moSC, moRec)
    End Function

    ''' <summary>
    ''' The document, grid and div are left as they are, so only the data source, session and target
    ''' record change.
    ''' </summary>
    Public Sub init(ByVal oDs As DataSet, ByVal oSC As IBBSessionContext, ByVal oRec As CRecord) Implements IMultiRecordTransfer.init
        moRec = oRec
        moSC = oSC
        moDS = oDs
    End Sub
End Class
