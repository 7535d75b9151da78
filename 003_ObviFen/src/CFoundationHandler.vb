' Shows the private foundation rows of the dataset's FA table in a panel of the hosted document,
' giving each row a copy control. Copying is passed on to shared helpers. The full constructor
' ties the FoundationPanel div's click event to moDiv_onclick, which hands the click to
' standardREClickHandler along with this object. The IRETransfer members then supply the table
' name, amount, notes and code type for each row. init sets up only the data side, without any
' document.
Imports Eltelix.PIA.RE7

Class CFoundationHandler
    Implements IRETransfer
    Implements IMultiRecordTransfer

    Private WithEvents moDiv As mshtml.HTMLDivElement
    Private WithEvents moDoc As mshtml.HTMLDocument
    Private moDS As DataSet
    Private WithEvents moDG As DataGrid
    Private moSC As BBInterfaces.IBBSessionContext
    Private moRec As ConstitData.CRecord

    Public Sub New()
    End Sub

    Public Sub New(ByVal oDs As DataSet, ByVal oDoc As mshtml.HTMLDocument, ByVal oDG As DataGrid, ByVal oSC As BBInterfaces.IBBSessionContext, ByVal oRec As ConstitData.CRecord)
        moRec = oRec
        moSC = oSC
        moDG = oDG
        moDoc = oDoc
        moDS = oDs

        ' The panel is looked up by element id, so FoundationPanel must exist in the document
        ' before construction.
        moDiv = moDoc.all.item("FoundationPanel")
    End Sub

    ''' <summary>
    ''' Requires the full constructor, since moDoc and moDiv are Nothing after init alone. Each call
    ''' replaces the panel's contents with one block per FA row.
    ''' </summary>
    Public Sub renderPanel()
        'render the FA info to the screen

        moDoc.all.item("PanelTitle").innerText = "Foundation"
        moDoc.all.item("PanelTitle").style.display = "block"


        Dim sBuilder As New System.Text.StringBuilder
        Dim oTable As DataTable = moDS.Tables("FA")
        Dim oRow As DataRow

        For Each oRow In oTable.Rows
            sBuilder.Append("<HR style='height:1px;color:rgb(66,101,126)'>")
            sBuilder.Append(" <DIV style='padding-left:8px;display:block;font-weight:bold'>" & HtmlField(oRow, "Company") & "</DIV>")
            sBuilder.Append("<DIV style='color:black;padding-left:8px;display:block;'>" & HtmlField(oRow, "Line1") & "</DIV>")
            ' The comma is added only when City is non-empty, so a row with only a state and zip
            ' shows "State  Zip" with no stray leading comma.
            sBuilder.Append("<DIV style='color:black;padding-left:8px;display:block;'>" & HtmlField(oRow, "City") & IIf(Len(GetStringValue(oRow, "City")) <> 0, ", ", "") & HtmlField(oRow, "State") & "&nbsp;&nbsp;" & HtmlField(oRow, "Zip") & "</DIV>")
            sBuilder.Append("<DIV style='color:black;padding-left:8px;display:block;'>" & HtmlField(oRow, "Phone") & "</DIV>")

            sBuilder.Append("<TABLE style='border-collapse:collapse' border=1 width=495>")
            sBuilder.Append("<TR>")
            sBuilder.Append("<TD width=100px valign=top align=right>Name:&nbsp;</TD>")
            sBuilder.Append("<TD valign=top width=200px >" & HtmlField(oRow, "FullName") & "</TD>")
            sBuilder.Append("<TD valign=top align=right>Match Code:</TD>")
            sBuilder.Append("<TD valign=top align=left>" & buildMatchCodeHTML(GetStringValue(oRow, "MC")) & "</TD>")
            sBuilder.Append("</TR>")
            sBuilder.Append("<TR>")
            sBuilder.Append("<TD valign=top align=right>Title:&nbsp;</TD>")
            sBuilder.Append("<TD valign=top align=left>" & HtmlField(oRow, "Title") & "</TD>")
            sBuilder.Append("<TD valign=top align=right>EIN:&nbsp;</TD>")
            sBuilder.Append("<TD valign=top align=left>" & HtmlField(oRow, "EIN") & "</TD>")
            sBuilder.Append("</TR>")
            sBuilder.Append("<TR>")
            sBuilder.Append("<TD valign=top align=right>Ruling Year:&nbsp;</TD>")
            sBuilder.Append("<TD valign=top align=left width=100px>" & HtmlField(oRow, "Ruling_Year") & "</TD>")
            sBuilder.Append("<TD valign=top align=right>Year Ending:&nbsp;</TD>")
            sBuilder.Append("<TD valign=top align=left>" & HtmlField(oRow, "Year_Ending") & "</TD>")
            sBuilder.Append("</TR>")
            sBuilder.Append("<TR>")
            sBuilder.Append("<TD valign=top align=right>Total Assets:&nbsp;</TD>")
            sBuilder.Append("<TD valign=top align=left width=100px>" & GetCurrencyValue(oRow, "TotalAssets_FMV", 0) & "</TD>")
            sBuilder.Append("<TD valign=top align=right>Salary:&nbsp;</TD>")
            sBuilder.Append("<TD valign=top align=left>" & GetCurrencyValue(oRow, "Comp", 0) & "</TD>")
            sBuilder.Append("</TR>")
            sBuilder.Append("</TABLE>")

            ' Appends the row's copy control, which the shared click handler later reads.
            addCopyToREButton(sBuilder, moRec, oRow, moSC)
            sBuilder.Append("<BR><BR>")
        Next

        With moDiv
            .innerHTML = sBuilder.ToString
            .style.display = "block"
            ' The high z-index keeps the panel drawn above other positioned elements in the
            ' document.
            .style.zIndex = 999
        End With


    End Sub

    ''' <summary>
    ''' Reads the field as a string through GetStringValue, then HTML-encodes it so data characters
    ''' are shown as text rather than read as markup.
    ''' </summary>
    Private Function HtmlField(ByVal oRow As DataRow, ByVal sField As String) As String
        Return System.Net.WebUtility.HtmlEncode(GetStringValue(oRow, sField))
    End Function

    Public Function resultTable() As String Implements IRETransfer.resultTable
        'Only legitimate choice for this is "FA"
        Return ("FA")

    End Function
    Public Function srcDataTable() As System.Data.DataTable Implements IRETransfer.srcDataTable
        Return moDS.Tables("FA")
    End Function

    Private Function moDiv_onclick() As Boolean Handles moDiv.onclick
        '(returns True if presumed handled, False if default bubble-up should be invoked) 
        'need to see if the div or it's parents was transfer aware
        'since we have a data grid , we will need to see if the div
        'can handle the click , otherwise , we should try its parent
        standardREClickHandler(moDoc, Me, moSC, moRec)

    End Function

    ''' <summary>
    ''' The amount reported for a foundation row is its total assets value; DBNull gives zero
    ''' instead of letting CDec throw.
    ''' </summary>
    Public Function amount(ByVal oRow As System.Data.DataRow) As Decimal Implements IRETransfer.amount
        If TypeOf oRow("TotalAssets_FMV") Is DBNull Then Return Decimal.Zero
        Return CDec(oRow("TotalAssets_FMV"))
    End Function

    Public Function infoType() As Utils.RECodeTypes Implements IRETransfer.infoType
        Return RECodeTypes.recodePrivateFoundation
    End Function

    ''' <summary>
    ''' Adds lines for company, name and title, each only when non-empty, and returns an empty
    ''' string when nothing applies.
    ''' </summary>
    Public Function Notes(ByVal oRow As System.Data.DataRow) As String Implements IRETransfer.Notes
        Dim sb As New System.Text.StringBuilder
        If Len(GetStringValue(oRow, "Company")) <> 0 Then
            sb.Append(GetStringValue(oRow, "Company") & ControlChars.NewLine)
        End If
        If Len(GetStringValue(oRow, "FullName")) <> 0 Then
            sb.Append("Name: " & GetStringValue(oRow, "FullName") & ControlChars.NewLine)
        End If
        If Len(GetStringValue(oRow, "Title")) <> 0 Then
            sb.Append("Title: " & GetStringValue(oRow, "Title") & ControlChars.NewLine)
        End If
        ' Compensation is added only when above zero, and without a trailing newline, so it always
        ' ends the text.
        If GetDecimal(oRow, "Comp") > 0 Then
            sb.Append("Compensation: " & GetCurrencyValue(oRow, "Comp", 0))
        End If
        Return sb.ToString

    End Function
    ''' <summary>
    ''' Returns an empty label, unlike the FEC handler, which returns "Amount:".
    ''' </summary>
    Public Function ValuationMessage() As String Implements IRETransfer.ValuationMessage
        Return ("")
    End Function

    ''' <summary>
    ''' Sets only the data and record, leaving moDoc, moDiv and moDG unset.
    ''' </summary>
    Public Sub init(ByVal oDs As System.Data.DataSet, ByVal oSC As BBInterfaces.IBBSessionContext, ByVal oRec As ConstitData.CRecord) Implements IMultiRecordTransfer.init
        moRec = oRec
        moSC = oSC
        moDS = oDs


    End Sub

End Class
