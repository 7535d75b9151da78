' Builds an HTML panel of SEC stock holdings from the "VI" table of the shared DataSet, and
' exposes each row's holdings to the host through IRETransfer. The full constructor binds the
' document, the "SECPanel" div, the session and the record. renderPanel then writes one block per
' row, and each block ends in a copy button from addCopyToREButton. A click anywhere in the div
' goes to standardREClickHandler along with this handler. init sets only the data set, session and
' record, so renderPanel still depends on the document and div supplied by the full constructor.
Option Explicit On 

Imports System.Text
Imports System.Net
Imports Eltelix.PIA.RE7.BBInterfaces
Imports Eltelix.PIA.RE7.ConstitData
Imports Eltelix.PIA.RE7.RELibB

''' <summary>
''' Handles SEC portion of GarveRix data
''' </summary>
''' <remarks></remarks>
Friend Class CSECHandler
    Implements IRETransfer, IMultiRecordTransfer

    ''' <summary>
    ''' Only moDiv's onclick is handled in this class; moDoc is used to reach the PanelTitle element
    ''' and to find the panel div.
    ''' </summary>
    Private WithEvents moDoc As mshtml.HTMLDocument

    Private moDS As DataSet
    Private WithEvents moDG As DataGrid
    Private WithEvents moDiv As mshtml.HTMLDivElement
    Private moSC As IBBSessionContext
    Private moRec As CRecord

    Public Sub New()
        MyBase.New()
    End Sub

    Public Sub New(ByVal oDs As DataSet, ByVal oDoc As mshtml.HTMLDocument, ByVal oDG As System.Windows.Forms.DataGrid,
                   ByVal oSC As IBBSessionContext, ByVal oRec As CRecord)
        MyBase.New()

        moRec = oRec
        moSC = oSC

        moDG = oDG
        moDoc = oDoc
        moDS = oDs
        ' Looked up once, by element id. If the page has no SECPanel element, moDiv stays Nothing
        ' and renderPanel fails when it sets the div's style and innerHTML.
        moDiv = oDoc.all.item("SECPanel")

    End Sub

    ''' <summary>
    ''' Sums the direct and indirect values of every row that isn't deleted, and returns the sum as
    ''' currency with no decimals.
    ''' </summary>
    Private Function GetTotalHoldings() As String

        Dim oTable As DataTable
        Dim oRow As DataRow
        Dim sRet As String

        oTable = moDS.Tables("VI")
        sRet = ""
        If oTable Is Nothing = False Then
            Dim curTotal As Decimal

            curTotal = 0
            For Each oRow In oTable.Rows
                ' Reading fields from a row in the Deleted state throws, so such rows are skipped
                ' rather than counted.
                If oRow.RowState <> DataRowState.Deleted Then
                    curTotal += GetDecimal(oRow, "ValueDirect")
                    curTotal += GetDecimal(oRow, "ValueIndirect")
                End If
            Next

            ' A zero total gives an empty string, so the caller shows nothing rather than a zero
            ' amount.
            If curTotal = 0 Then
                sRet = ""
            Else
                ' For example, 1500.40 direct plus 2000 indirect gives 3500.40, shown as "$3,500"
                ' under a US culture.
                sRet = FormatCurrency(curTotal, 0)
            End If

        End If

        Return sRet

    End Function

    Public Sub renderPanel()

        ' Turns off any active error handler, so a missing table, element or column raises to the
        ' caller instead of leaving a half-built panel.
        On Error GoTo 0

        Dim sbHtml As StringBuilder
        Dim oTable As DataTable
        Dim oRow As DataRow

        moDoc.all.item("PanelTitle").innerText = "SEC Stock Information"
        moDoc.all.item("PanelTitle").style.display = "block"

        sbHtml = New StringBuilder

        oTable = moDS.Tables("VI")

        For Each oRow In oTable.Rows

            With sbHtml

                .Append("<HR style='height:1px;color:rgb(66,101,126)'>")

                'top table---------------------------------------------
                .Append("<TABLE>")

                Dim sTicker As String = ""
                ' Len is used as a Boolean here: any nonzero length is True. A raw " abc" becomes
                ' "&nbsp;(ABC)" after trimming, upper-casing and encoding.
                If Len(GetStringValue(oRow, "Ticker")) Then
                    sTicker = "&nbsp;(" & WebUtility.HtmlEncode(UCase(Trim(GetStringValue(oRow, "Ticker")))) & ")"
                End If

                ' Issuer name and ticker are HTML-encoded so that data text can't inject markup
                ' into the panel.
                .Append("<TR><TD align=left colspan=2><DIV class=detailData style='font-weight:bold'>" & WebUtility.HtmlEncode(GetStringValue(oRow, "IssuerName")) & sTicker & "</DIV></TD></TR>")

                .Append("<TR><TD align=right><DIV class=detailLabel>Name:&nbsp;</DIV></TD><TD align=left><DIV class=detailData>" & WebUtility.HtmlEncode(GetStringValue(oRow, "FullName")) & "</DIV></TD></TR>")
                .Append("<TR><TD align=right><DIV class=detailLabel>Relationship:&nbsp;</DIV></TD><TD align=left><DIV class=detailData>" & WebUtility.HtmlEncode(GetStringValue(oRow, "Relationship")) & "</DIV></TD></TR>")
                ' The match code cell holds whatever buildMatchCodeHTML returns, inserted without
                ' further encoding.
                .Append("<TR><TD align=right><DIV class=detailLabel>Match Code:&nbsp;</DIV></TD><TD align=left><DIV class=detailData>" & buildMatchCodeHTML(GetStringValue(oRow, "MC")) & "</DIV></TD></TR>")

                .Append("</TABLE>")

                'Holding details--------------------------------------------------------------
                .Append("<TABLE width=495 style='border-collapse:collapse' border=1>" &
                                 "<TR class=headerTableRow>" &
                                 "<TD align=center>Type</TD><TD align=center>Reported</TD>" &
                                 "<TD align=center>Shares</TD><TD align=center>Price</TD>" &
                                 "<TD align=center>Value</TD><TD align=center>Updated Value</TD>" &
                                 "</TR>")

                'direct
                Dim sShares As String
                .Append("<TR>")
                'type name
                .Append("<TD>Direct:</TD>")
                'report date
                .Append("<TD class=detailData>" & WebUtility.HtmlEncode(GetStringValue(oRow, "ReportdateDirect")) & "</TD>")
                'shares
                If IsDBNull(oRow("AmountOwnedDirect")) = True Then
                    ' A DBNull share count leaves the cell blank instead of showing 0.
                    sShares = ""
                Else
                    ' Rounds to whole shares with grouping; for example, 1234.6 becomes "1,235".
                    sShares = FormatNumber(oRow("AmountOwnedDirect"), 0, False)
                End If
                .Append("<TD align=right class=detailData>" & sShares & "</TD>")
                'price given shares
                .Append("<TD align=right class=detailData>" & GetCurrencyValue(oRow, "PriceDirect", 0) & "</TD>")
                'value
                .Append("<TD align=right class=detailData>" & GetCurrencyValue(oRow, "ValueDirect", 0) & "</TD>")
                'updated value
                .Append("<TD align=right class=detailData>" & GetCurrencyValue(oRow, "UpdatedValueDirect", 0) & "</TD>")
                ' The indirect row below follows the same layout. Its report date is read as
                ' oRow(...) & "", which turns DBNull into an empty string before encoding.
                .Append("</TR>")

                'indirect
                .Append("<TR>")
                'type name
                .Append("<TD>Indirect:</TD>")
                'report date
                .Append("<TD class=detailData>" & WebUtility.HtmlEncode(oRow("ReportdateInDirect") & "") & "</TD>")
                'shares
                If IsDBNull(oRow("AmountOwnedInDirect")) = True Then
                    sShares = ""
                Else
                    sShares = FormatNumber(oRow("AmountOwnedInDirect"), 0, False)
                End If
                .Append("<TD align=right class=detailData>" & sShares & "</TD>")
                'price given shares
                .Append("<TD align=right class=detailData>" & GetCurrencyValue(oRow, "PriceInDirect", 0) & "</TD>")
                'value
                .Append("<TD align=right class=detailData>" & GetCurrencyValue(oRow, "ValueInDirect", 0) & "</TD>")
                'updated value
                .Append("<TD align=right class=detailData>" & GetCurrencyValue(oRow, "UpdatedValueInDirect", 0) & "</TD>")
                .Append("</TR>")

                .Append("</TABLE>")

            End With

            ' Appends this row's copy button to the same builder, right after the row's holding
            ' table.
            addCopyToREButton(sbHtml, moRec, oRow, moSC)

            ' Lets the UI process pending messages between rows, so a long table doesn't freeze
            ' the window while the HTML is built.
            System.Windows.Forms.Application.DoEvents()

        Next

        With moDiv
            .style.display = "block"
            .style.color = "black"
            ' The whole HTML is assigned in one step, after every row has been built.
            .innerHTML = sbHtml.ToString
        End With

    End Sub

    Private Function moDiv_onclick() As Boolean Handles moDiv.onclick
        ' Passes the document, this handler, the session and the record to the shared click
        ' routine.
        standardREClickHandler(moDoc, Me, moSC, moRec)
    End Function

    ''' <summary>
    ''' The amount is the sum of the direct and indirect values, with no check on whether the row is
    ''' deleted.
    ''' </summary>
    Function amount(ByVal oRow As DataRow) As Decimal Implements IRETransfer.amount

        'direct plus indirect value of securities
        Return GetDecimal(oRow, "ValueDirect") + GetDecimal(oRow, "ValueInDirect")

    End Function

    Function infoType() As Utils.RECodeTypes Implements IRETransfer.infoType

        Return Utils.RECodeTypes.recodeSecurities

    End Function

    Function Notes(ByVal oRow As DataRow) As String Implements IRETransfer.Notes

        Dim sb As StringBuilder
        Dim sReported As String

        sb = New StringBuilder

        With sb

            'issuer, ticker
            .Append(GetStringValue(oRow, "IssuerName") & vbNewLine &
                    "Ticker: " & UCase(GetStringValue(oRow, "Ticker")))

            .Append(vbNewLine)
            .Append(vbNewLine)

            'stock positions
            If Convert.ToBoolean(GetDecimal(oRow, "AmountOwnedDirect")) Then
                ' Convert.ToBoolean on a Decimal is True only when the value is nonzero, so a zero
                ' share count leaves out the whole Direct block.
                .Append("Direct:" & vbNewLine)
                .Append(FormatNumber(GetStringValue(oRow, "AmountOwnedDirect"), 0, False) &
                       " shares at " & GetCurrencyValue(oRow, "PriceDirect", 0) & " per share.")
            End If

            If Convert.ToBoolean(GetDecimal(oRow, "AmountOwnedInDirect")) Then
                ' A blank line goes between the two blocks only when the Direct block was written.
                If Convert.ToBoolean(GetDecimal(oRow, "AmountOwnedDirect")) Then .Append(vbNewLine)
                .Append("Indirect:" & vbNewLine)
                .Append(FormatNumber(GetStringValue(oRow, "AmountOwnedInDirect"), 0, False) &
                        " shares at " & GetCurrencyValue(oRow, "PriceInDirect", 0) & " per share.")
            End If

            'reported
            sReported = GetStringValue(oRow, "ReportdateDirect")
            ' Only the direct report date goes into the notes; the indirect date is never
            ' included.
            If Len(sReported) Then
                .Append(vbNewLine & "Reported: " & sReported)
            End If

        End With

        Return sb.ToString

    End Function

    Public Function ValuationMessage() As String Implements IRETransfer.ValuationMessage
        Return "Total Value:"
    End Function

    Public Function resultTable() As String Implements IRETransfer.resultTable
        ' This name must match the table that renderPanel and srcDataTable read, or transfers
        ' would use a different table than the one shown.
        Return "VI"
    End Function

    Public Function srcDataTable() As DataTable Implements IRETransfer.srcDataTable
        Return moDS.Tables("VI")
    End Function

    ''' <summary>
    ''' Sets up an instance made with the empty constructor for multi-record transfer. moDoc, moDG
    ''' and moDiv stay unset.
    ''' </summary>
    Public Sub init(ByVal oDs As DataSet, ByVal oSC As IBBSessionContext, ByVal oRec As CRecord) Implements IMultiRecordTransfer.init
        moRec = oRec
        moSC = oSC
        moDS = oDs
    End Sub

End Class
