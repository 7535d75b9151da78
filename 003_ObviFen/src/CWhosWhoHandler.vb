' Renders the Who's Who rows of a result DataSet's "WW" table as an HTML panel in a hosted
' document, and builds plain-text notes from a single row for transfer into a record. renderPanel
' writes one HTML block per row into the "WhoPanel" div and then shows it, while Notes writes the
' same fields as text. Both rely on addWhosWhoSection, which skips empty fields and emits either
' HTML or text depending on its flag. HtmlText escapes field text before it enters markup. Clicks
' on the panel arrive through the WithEvents div field and are handed to standardREClickHandler
' together with the session context and record given at construction.
Option Strict Off
Option Explicit On
Imports System.Text
Imports System.Data
Imports Eltelix.PIA.RE7.BBInterfaces

Friend Class CWhosWhoHandler
    Implements IRETransfer

    Private WithEvents moDoc As mshtml.HTMLDocument
    Private moDS As DataSet
    Private WithEvents moDG As System.Windows.Forms.DataGrid 'New on pointing everything to a data grid
    Private moSC As IBBSessionContext
    Private moRec As Eltelix.PIA.RE7.ConstitData.CRecord
    ''' <summary>
    ''' The panel element that renderPanel fills; it is declared WithEvents so that its onclick
    ''' reaches moDiv_onclick.
    ''' </summary>
    Private WithEvents moDiv As mshtml.HTMLDivElement

    Public Sub New(ByVal oDs As DataSet, ByVal oDoc As mshtml.HTMLDocument, ByVal oDG As System.Windows.Forms.DataGrid, ByVal osc As IBBSessionContext, ByVal oRec As Eltelix.PIA.RE7.ConstitData.CRecord)
        moRec = oRec
        moSC = osc
        moDG = oDG
        moDoc = oDoc
        moDS = oDs
        ' Looks the panel up by the id "WhoPanel", so the document must already contain that
        ' element when the handler is built, or renderPanel has nowhere to write.
        moDiv = moDoc.all.item("WhoPanel")
    End Sub

    Public Sub renderPanel()
        'Interacts with the moDoc, moDg, the datatable and this form, renders the html 
        moDoc.all.item("PanelTitle").innerText = "Who's Who"
        moDoc.all.item("PanelTitle").style.display = "block"

        'begin rendering the web page.
        Dim dt As DataTable
        ' The same table name that resultTable and srcDataTable report; renderPanel expects the
        ' DataSet to hold it.
        dt = moDS.Tables("WW")
        Dim sb As StringBuilder
        sb = New StringBuilder
        Dim dr As DataRow
        ' Every row adds a rule and its own table to one shared builder, and the whole string is
        ' assigned to the panel only once, after the loop.
        For Each dr In dt.Rows
            With sb

                .Append("<HR style='height:1px;color:rgb(66,101,126)'>")
                .Append("<TABLE border=1 style='border-collapse:collapse' border=0 width=495>")

                .Append("<TR>")
                ' The name is escaped, but the match code goes through buildMatchCodeHTML
                ' unescaped because that call's result is inserted as markup.
                .Append("<TD colspan=2 style='color:black;font-weight:bold' colspan=2 align=left>" & _
                                HtmlText(GetStringValue(dr, "FullName")) & _
                            "</TD>" & _
                            "<TD align=right style='font-weight:normal'>" & _
                                "Match Code:" & _
                            "</TD>" & _
                            "<TD align=left>" & _
                              buildMatchCodeHTML(GetStringValue(dr, "MC")) & _
                            "</TD>")
                .Append("</TR>")

                .Append("<TR>")
                .Append("<TD style='font-weight:normal' valign=top align=right>" & _
                            "DOB:&nbsp;" & _
                        "</TD>" & _
                        "<TD valign=top colspan=1 align=left>" & HtmlText(GetStringValue(dr, "DOB")) & "</TD>")
                .Append("</TR>")

                .Append("<TR>")
                .Append("<TD style='font-weight:normal' valign=top align=right>" & _
                            "Birth Place:&nbsp;" & _
                        "</TD>" & _
                        "<TD valign=top align=left>" & HtmlText(GetStringValue(dr, "BP")) & "</TD>")
                .Append("</TR>")

                .Append("<TR>")
                .Append("<TD style='font-weight:normal' valign=top align=right>" & _
                            "Deceased:&nbsp;" & _
                        "</TD>" & _
                        "<TD valign=top align=left>" & HtmlText(GetStringValue(dr, "DT")) & "</TD>")
                .Append("</TR>")

                .Append("<TR>")
                ' An empty spacer row spanning six columns separates the personal details from the
                ' address block.
                .Append("<TD colspan=6>" & _
                             "&nbsp;" & _
                         "</TD>")
                .Append("</TR>")

                .Append("<TR style='font-weight:normal'>")
                .Append("<TD colspan=3 align=left width=100>" & _
                            "Home Address:&nbsp;" & _
                        "</TD>")
                .Append("<TD colspan=3 align=left width=100>" & _
                   "Bus Address:&nbsp;" & _
                    "</TD>")
                .Append("</TR>")

                .Append("<TR>")
                .Append("<TD colspan=3 align=left width=300>")

                .Append("<DIV style='display:block'>" & HtmlText(GetStringValue(dr, "Line1")) & "</DIV>")
                ' The comma appears only when a city is present. City "", State "NY", Zip "10001"
                ' renders as "NY&nbsp;&nbsp;10001".
                .Append("<DIV>" & HtmlText(GetStringValue(dr, "City")) & IIf(Len(GetStringValue(dr, "City")) <> 0, ", ", "") & HtmlText(GetStringValue(dr, "State")) & "&nbsp;&nbsp;" & HtmlText(GetStringValue(dr, "Zip")) & "</DIV>")
                .Append("</TD>")

                .Append("<TD colspan=3 align=left width=300>")

                .Append("<DIV style='display:block'>" & HtmlText(GetStringValue(dr, "A2Line1")) & "</DIV>")
                .Append("<DIV>" & HtmlText(GetStringValue(dr, "A2City")) & IIf(Len(GetStringValue(dr, "A2City")) <> 0, ", ", "") & HtmlText(GetStringValue(dr, "A2State")) & "&nbsp;&nbsp;" & HtmlText(GetStringValue(dr, "A2Zip")) & "</DIV>")
                .Append("</TD>")

                .Append("</TR>")

                .Append("<TR>")
                .Append("<TD colspan=6>" & _
                             "&nbsp;" & _
                         "</TD>")
                .Append("</TR>")

                ' Sections follow this fixed order, which Notes repeats; any section whose field
                ' is empty is left out entirely, title included.
                addWhosWhoSection(dr, sb, "Education", "ED")
                addWhosWhoSection(dr, sb, "Occupation", "OCC")
                addWhosWhoSection(dr, sb, "Personal", "TR")
                addWhosWhoSection(dr, sb, "Family", "PR")
                addWhosWhoSection(dr, sb, "Positions Held", "PO")
                addWhosWhoSection(dr, sb, "Certifications", "CE")
                addWhosWhoSection(dr, sb, "Career", "CR")
                addWhosWhoSection(dr, sb, "Awards", "HA")
                addWhosWhoSection(dr, sb, "Memberships", "MEMINFO")
                addWhosWhoSection(dr, sb, "Avocations/Research/Interests", "RI")
                addWhosWhoSection(dr, sb, "Political/Religious Affiliations", "AF")
                addWhosWhoSection(dr, sb, "Civic/Military Service", "CP")
                addWhosWhoSection(dr, sb, "Law", "LW")
                addWhosWhoSection(dr, sb, "Thoughts on Life", "TH")
            End With
            ' Pumps pending window messages between rows so the window stays responsive while many
            ' rows are built.
            System.Windows.Forms.Application.DoEvents()
        Next

        With moDiv
            Dim oStyle As mshtml.IHTMLStyle
            ' Setting innerHTML replaces whatever the panel showed before, so a second render does
            ' not stack onto the first.
            .innerHTML = sb.ToString
            oStyle = .style
            oStyle.display = "block" 'Here just make it visible, since everything is contained within there
            ' A z-index of 999 draws the panel above positioned elements with lower z-index
            ' values.
            oStyle.zIndex = 999
        End With
    End Sub
    ''' <summary>
    ''' An empty field appends nothing. In HTML mode it writes a title row, a content row and a
    ''' spacer row; in text mode it writes a blank line and then "Title: text".
    ''' </summary>
    Private Sub addWhosWhoSection(ByVal oRow As DataRow, ByVal sb As StringBuilder, ByVal sTitle As String, ByVal sFldName As String, Optional ByVal bUseHTML As Boolean = True)
        Dim sWhosWho As String
        sWhosWho = GetStringValue(oRow, sFldName)
        If Len(sWhosWho) = 0 Then Exit Sub

        If bUseHTML Then
            sb.Append("<TR>")
            sb.Append("<TD style='font-weight:normal;' colspan=6>" & _
                        sTitle & ":" & _
                      "</TD>")
            sb.Append("</TR>")

            sb.Append("<TR>")
            ' The text is escaped first and then only the uppercase tag is restored, so "A<BR>B &
            ' C" becomes "A<BR>B &amp; C", while "<br>" stays escaped because Replace compares
            ' case-sensitively by default.
            sb.Append("<TD style='color:rgb(67,101,126)' colspan=6>" & _
                        Replace(HtmlText(sWhosWho), "&lt;BR&gt;", "<BR>") & _
                      "</TD>")
            sb.Append("</TR>")

            sb.Append("<TR>")
            sb.Append("<TD colspan=6>" & _
                         "&nbsp;" & _
                     "</TD>")
            sb.Append("</TR>")
        Else
            sb.Append(vbCrLf)
            ' The text-mode path works on the raw field, so only uppercase <BR> becomes a line
            ' break and any other markup is kept as literal text.
            sWhosWho = Replace(sWhosWho, "<BR>", vbCrLf) 'Turn the HTML line breaks into new lines
            sb.Append(sTitle & ": " & sWhosWho & vbCrLf)
        End If
    End Sub
    ''' <summary>
    ''' Nothing yields "", so callers can concatenate without checks.
    ''' </summary>
    Private Function HtmlText(ByVal s As String) As String
        If s Is Nothing Then Return ""
        ' The ampersand is replaced first so the entities added by the later steps are not escaped
        ' a second time; "a<b" becomes "a&lt;b" rather than "a&amp;lt;b".
        s = Replace(s, "&", "&amp;")
        s = Replace(s, "<", "&lt;")
        s = Replace(s, ">", "&gt;")
        s = Replace(s, """", "&quot;")
        s = Replace(s, "'", "&#39;")
        Return s
    End Function
    ''' <summary>
    ''' Who's Who rows carry no monetary value, so every row reports zero.
    ''' </summary>
    Public Function amount(ByVal oRow As System.Data.DataRow) As Decimal Implements IRETransfer.amount
        Return 0
    End Function

    Public Function infoType() As Utils.RECodeTypes Implements IRETransfer.infoType
        Return Utils.RECodeTypes.recodeWhosWhoNotes
    End Function

    ''' <summary>
    ''' Writes one "Label: value" line for each of DOB, birth place and death that is non-empty,
    ''' then the address blocks, then the same sections as the panel in text form.
    ''' </summary>
    Public Function Notes(ByVal oRow As System.Data.DataRow) As String Implements IRETransfer.Notes
        'This builds the notes for pasting into the RE notes of bio
        Dim sb As StringBuilder
        sb = New StringBuilder

        With sb
            If Len(GetStringValue(oRow, "DOB")) <> 0 Then .Append("DOB: " & GetStringValue(oRow, "DOB") & vbCrLf)
            If Len(GetStringValue(oRow, "BP")) <> 0 Then .Append("Birth Place: " & GetStringValue(oRow, "BP") & vbCrLf)
            If Len(GetStringValue(oRow, "DT")) <> 0 Then .Append("Deceased: " & GetStringValue(oRow, "DT") & vbCrLf)

            Dim sBusAdd As String = ""
            Dim sHomeAddr As String = ""
            ' The home block appears only when Line1 is present; the city, state and zip line is
            ' then written even if those fields are empty.
            If Len(GetStringValue(oRow, "Line1")) <> 0 Then
                sHomeAddr = "Home Address:" & vbCrLf
                sHomeAddr = sHomeAddr & GetStringValue(oRow, "Line1") & vbCrLf
                ' City "Boston", State "MA", Zip "02101" gives "Boston, MA  02101"; with no city
                ' the comma is dropped, giving "MA  02101".
                sHomeAddr = sHomeAddr & GetStringValue(oRow, "City") & IIf(Len(GetStringValue(oRow, "City")) <> 0, ", ", "") & GetStringValue(oRow, "State") & "  " & GetStringValue(oRow, "Zip") & vbCrLf
            End If

            If Len(sHomeAddr) <> 0 Then .Append(sHomeAddr)

            If Len(GetStringValue(oRow, "A2Line1")) <> 0 Then
                sBusAdd = "Bus Address:" & vbCrLf
                sBusAdd = sBusAdd & GetStringValue(oRow, "A2Line1") & vbCrLf
                ' Unlike the home block, this one ends without a line break; the next section
                ' supplies one, because addWhosWhoSection in text mode begins with vbCrLf.
                sBusAdd = sBusAdd & GetStringValue(oRow, "A2City") & IIf(Len(GetStringValue(oRow, "A2City")) <> 0, ", ", "") & GetStringValue(oRow, "A2State") & "  " & GetStringValue(oRow, "A2Zip")
            End If

            If Len(sBusAdd) <> 0 Then .Append(sBusAdd)

            addWhosWhoSection(oRow, sb, "Education", "ED", False)
            addWhosWhoSection(oRow, sb, "Occupation", "OCC", False)
            addWhosWhoSection(oRow, sb, "Personal", "TR", False)
            addWhosWhoSection(oRow, sb, "Family", "PR", False)
            addWhosWhoSection(oRow, sb, "Positions Held", "PO", False)
            addWhosWhoSection(oRow, sb, "Certifications", "CE", False)
            addWhosWhoSection(oRow, sb, "Career", "CR", False)
            addWhosWhoSection(oRow, sb, "Awards", "HA", False)
            addWhosWhoSection(oRow, sb, "Memberships", "MEMINFO", False)
            addWhosWhoSection(oRow, sb, "Avocations/Research/Interests", "RI", False)
            addWhosWhoSection(oRow, sb, "Political/Religious Affiliations", "AF", False)
            addWhosWhoSection(oRow, sb, "Civic/Military Service", "CP", False)
            addWhosWhoSection(oRow, sb, "Law", "LW", False)
            addWhosWhoSection(oRow, sb, "Thoughts on Life", "TH", False)

        End With
        Return sb.ToString
    End Function

    Public Function resultTable() As String Implements IRETransfer.resultTable
        ' The caller uses this name to locate rows, so it must match the table that renderPanel
        ' reads.
        Return "WW"
    End Function

    Public Function srcDataTable() As DataTable Implements IRETransfer.srcDataTable
        'This is the raw data from the WW 
        Return moDS.Tables("WW")
    End Function

    ''' <summary>
    ''' An empty string means no valuation text for this data type.
    ''' </summary>
    Public Function ValuationMessage() As String Implements IRETransfer.ValuationMessage
        'here we just return an empty string since there is no valuation for Who's Who data
        Return ""
    End Function

    Private Function moDiv_onclick() As Boolean Handles moDiv.onclick
        ' Any click inside the panel goes to the shared handler, which receives this object as its
        ' IRETransfer source for amount, notes and table lookups.
        standardREClickHandler(moDoc, Me, moSC, moRec)
    End Function
End Class
