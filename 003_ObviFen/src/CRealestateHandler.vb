' Turns each row of the "LX" table in a DataSet into a block of HTML describing one property:
' owner, address, building details, sale, assessment and values. The whole panel goes into the
' "RealPanel" div of a hosted HTML document in one assignment. The full constructor stores the
' document, data and session objects and looks up the div, and renderPanel then builds and shows
' the markup. A click anywhere in the div goes to standardREClickHandler, which is passed this
' object, so the IRETransfer members (table name, source table, amount, notes, info type,
' valuation label) tell it how to treat the rows. The parameterless constructor followed by init
' sets only the data set, session context and record, so on that path the document and div stay
' unset.
Imports Eltelix.PIA.RE7.BBInterfaces
Imports Eltelix.PIA.RE7.ConstitData
Imports ObviFen.Utils

Imports System.Text
Imports System.Reflection
Imports System.Data.SqlClient
Imports System.Data.DataRow
Imports mshtml

Friend Class CRealestateHandler
    Implements IRETransfer, IMultiRecordTransfer

    '='=================================================================================================================
    Private WithEvents moDoc As HTMLDocument
    ''' <summary>
    ''' Source data, in which renderPanel and srcDataTable both read the "LX" table.
    ''' </summary>
    Private moDS As DataSet
    Private WithEvents moDG As System.Windows.Forms.DataGrid
    ''' <summary>
    ''' Session context, handed to addCopyToREButton for each row and to the click handler.
    ''' </summary>
    Private moSC As IBBSessionContext
    ''' <summary>
    ''' Record the panel belongs to, passed along with the session context to the same two helpers.
    ''' </summary>
    Private moRec As CRecord
    ''' <summary>
    ''' Declared WithEvents so that moDiv_onclick receives its clicks; assigning a new element to it
    ''' moves the handler to that element.
    ''' </summary>
    Private WithEvents moDiv As HTMLDivElement


    '='=================================================================================================================
    Sub New()
        'Empty contructor for use in call MULTI-RECORD Sync
    End Sub
    '='=================================================================================================================
    Public Sub New(ByVal oDs As DataSet, ByVal oDoc As HTMLDocument, ByVal oDG As System.Windows.Forms.DataGrid, ByVal osc As IBBSessionContext, ByVal oRec As CRecord)
        ' Assigning moDoc and moDiv, both WithEvents fields, hooks their events to this instance,
        ' so the click handler is live as soon as construction ends.
        moRec = oRec
        moSC = osc
        moDG = oDG
        moDoc = oDoc
        moDS = oDs

        ' Looks up "RealPanel" through the document's all collection, with Missing.Value filling
        ' the optional second index argument. DirectCast throws if the element found is not a div,
        ' and renderPanel writes into whatever ends up here.
        moDiv = DirectCast(CType(oDoc, DispHTMLDocument).all.item("RealPanel", Missing.Value), HTMLDivElement)

    End Sub
    '='=================================================================================================================
    Public Sub renderPanel()
        ' Update headers and totals
        CType(moDoc, DispHTMLDocument).all.item("PanelTitle").innerText = "Real Estate"
        ' Reveals the shared title element, which is reused by other panels in the same document.
        CType(moDoc, DispHTMLDocument).all.item("PanelTitle").style.display = "block"

        ' Create panel contents
        Dim oTable As DataTable = moDS.Tables("LX")
        ' Collects the markup for every row so the div is written once at the end instead of once
        ' per row. With an empty table it stays empty, and the div is still shown with no content.
        Dim sb As New StringBuilder
        Dim bFirstRow As Boolean = False
        ' Each row becomes its own block: a rule line, an owner/address/match code/valuation
        ' table, a use/legal table, then the building, sale, assessment and value tables, and
        ' finally a copy button.
        For Each oRow As DataRow In oTable.Rows
            With sb
                .Append("<HR style='height:1px;color:rgb(66,101,126)'>")
                .Append("<TABLE width=100% border=0>")
                .Append("<TR>")
                .Append("<TD colspan=3 valign=top align=left>Owner:&nbsp;")
                ' HtmlText encodes the value, so an owner such as "Smith & Sons" shows as text
                ' rather than being parsed as markup.
                .Append("<SPAN style='font-weight:bold;font-family:arial;font-size:9pt'>" & HtmlText(oRow, "Owner") & "</SPAN>")
                .Append("</TD>")
                .Append("</TR>")
                Dim sAddress1 As String = GetStringValue(oRow, "PropAddress")
                Dim sCity As String = GetStringValue(oRow, "PropCity")
                Dim sState As String = GetStringValue(oRow, "PropState")
                Dim sZip As String = GetStringValue(oRow, "PropZip")

                .Append("<TR>")
                .Append("<TD rowspan=3>")
                .Append("<DIV style='padding-left:8px;display:block;'>" & HtmlText(oRow, "PropAddress") & "</DIV>")
                ' The comma and the two spaces are always written. City "Salem", state "OR" and
                ' zip "97301" render as "Salem,OR  97301", and an empty city still leaves a
                ' leading comma.
                .Append("<DIV style='padding-left:8px;display:block;'>" & HtmlText(oRow, "PropCity") & "," & HtmlText(oRow, "PropState") & "&nbsp;&nbsp;" & HtmlText(oRow, "PropZip") & "</DIV>")
                .Append("</TD>")
                .Append("</TR>")
                .Append("<TR>")
                .Append("<TD valign=top align=right>Match Code:</TD>")
                ' The raw match code goes to buildMatchCodeHTML unencoded, and its result is
                ' inserted as markup.
                .Append("<TD valign=top align=left>" & buildMatchCodeHTML(GetStringValue(oRow, "MC")) & "</TD>")
                .Append("</TR>")
                .Append("<TR>")
                .Append("<TD valign=top align=right>Valuation:</TD>")
                ' Currency values go through GetCurrencyValue rather than HtmlText, so their
                ' output is inserted without HTML encoding.
                .Append("<TD valign=top align=left>" & GetCurrencyValue(oRow, "BB_Value", 0) & "</TD>")
                .Append("</TR>")
                .Append("</TABLE>")

                .Append("<BR><BR>")
                .Append("<TABLE width=100% border=0>")
                .Append("<TR>")
                .Append("<TD valign=top align=right>Property Use:&nbsp;</TD>")
                .Append("<TD valign=top align=left>" & HtmlText(oRow, "PropertyUse") & "</TD>")
                .Append("</TR>")
                .Append("<TR>")
                .Append("<TD valign=top align=right>Legal Description:&nbsp;</TD>")
                .Append("<TD valign=top align=left>" & HtmlText(oRow, "LegalDescription") & "</TD>")
                .Append("</TR>")
                .Append("</TABLE>")

                .Append("<BR><BR>")
                ' Building details use a fixed 495-pixel, four-column grid, with two label/value
                ' pairs per row.
                .Append("<TABLE style='border-collapse:collapse' border=1 width=495>")
                .Append("<TR>")
                .Append("<TD valign=top align=right>Year Built:&nbsp;</TD>")
                .Append("<TD valign=top align=left>" & HtmlText(oRow, "YearBuilt") & "</TD>")
                .Append("<TD valign=top align=right>No. of Buildings:</TD>")
                .Append("<TD valign=top align=left>" & HtmlText(oRow, "NoOfBuildings") & "</TD>")
                .Append("</TR>")
                .Append("<TR>")
                .Append("<TD valign=top align=right>Stories:&nbsp;</TD>")
                .Append("<TD valign=top align=left>" & HtmlText(oRow, "Stories") & "</TD>")
                .Append("<TD valign=top align=right>Style:</TD>")
                .Append("<TD valign=top align=left>" & HtmlText(oRow, "Style") & "</TD>")
                .Append("</TR>")
                .Append("<TR>")
                .Append("<TD valign=top align=right>Units:&nbsp;</TD>")
                .Append("<TD valign=top align=left>" & HtmlText(oRow, "Units") & "</TD>")
                .Append("<TD valign=top align=right>Air Conditioning:</TD>")
                .Append("<TD valign=top align=left>" & HtmlText(oRow, "AirConditioning") & "</TD>")
                .Append("</TR>")
                .Append("<TR>")
                .Append("<TD valign=top align=right>Bedrooms:&nbsp;</TD>")
                .Append("<TD valign=top align=left>" & HtmlText(oRow, "Bedrooms") & "</TD>")
                .Append("<TD valign=top align=right>Heating:</TD>")
                .Append("<TD valign=top align=left>" & HtmlText(oRow, "Heating") & "</TD>")
                .Append("</TR>")
                .Append("<TR>")
                .Append("<TD valign=top align=right>Baths:&nbsp;</TD>")
                .Append("<TD valign=top align=left>" & HtmlText(oRow, "Baths") & "</TD>")
                .Append("<TD valign=top align=right>Construction:</TD>")
                .Append("<TD valign=top align=left>" & HtmlText(oRow, "Construction") & "</TD>")
                .Append("</TR>")
                .Append("<TR>")
                .Append("<TD valign=top align=right>Partial Baths:&nbsp;</TD>")
                .Append("<TD valign=top align=left>" & HtmlText(oRow, "PartialBaths") & "</TD>")
                .Append("<TD valign=top align=right>Basement:</TD>")
                .Append("<TD valign=top align=left>" & HtmlText(oRow, "Basement") & "</TD>")
                .Append("</TR>")
                .Append("<TR>")
                .Append("<TD valign=top align=right>Total Rooms:&nbsp;</TD>")
                .Append("<TD valign=top align=left>" & HtmlText(oRow, "TotalRooms") & "</TD>")
                .Append("<TD valign=top align=right>Exterior Walls:</TD>")
                .Append("<TD valign=top align=left>" & HtmlText(oRow, "ExteriorWalls") & "</TD>")
                .Append("</TR>")
                .Append("<TR>")
                .Append("<TD valign=top align=right>Fireplace:&nbsp;</TD>")
                .Append("<TD valign=top align=left>" & HtmlText(oRow, "FirePlace") & "</TD>")
                .Append("<TD valign=top align=right>Foundation:</TD>")
                .Append("<TD valign=top align=left>" & HtmlText(oRow, "Foundation") & "</TD>")
                .Append("</TR>")
                .Append("<TR>")
                .Append("<TD valign=top align=right>Garage Type:&nbsp;</TD>")
                .Append("<TD valign=top align=left>" & HtmlText(oRow, "GarageType") & "</TD>")
                .Append("<TD valign=top align=right>Roof:</TD>")
                .Append("<TD valign=top align=left>" & HtmlText(oRow, "Roof") & "</TD>")
                .Append("</TR>")
                .Append("<TR>")
                .Append("<TD valign=top align=right>Pool/Spa:&nbsp;</TD>")
                .Append("<TD valign=top align=left>" & HtmlText(oRow, "PoolSpa") & "</TD>")
                .Append("<TD valign=top align=right>Elevator:</TD>")
                .Append("<TD valign=top align=left>" & HtmlText(oRow, "Elevator") & "</TD>")
                .Append("</TR>")
                .Append("<TR>")
                .Append("<TD valign=top align=right>Building Area:&nbsp;</TD>")
                .Append("<TD valign=top align=left>" & HtmlText(oRow, "BuildingArea") & "</TD>")
                .Append("<TD valign=top align=right>Lot Size:</TD>")
                .Append("<TD valign=top align=left>" & HtmlText(oRow, "LotSize") & "</TD>")
                .Append("</TR>")
                .Append("</TABLE>")

                .Append("<BR><BR>")
                .Append("<SPAN style='padding-left:4px;font-weight:bold;font-family:arial;font-size:10pt'>Sale Details</SPAN>")
                .Append("<BR><BR>")
                .Append("<TABLE style='border-collapse:collapse' border=1 width=495>")
                .Append("<TR>")
                .Append("<TD valign=top align=right>Sale Date:&nbsp;</TD>")
                .Append("<TD valign=top align=left>" & HtmlText(oRow, "SaleDate") & "</TD>")
                .Append("<TD valign=top align=right>Recorded Date:</TD>")
                .Append("<TD valign=top align=left>" & HtmlText(oRow, "RecordedDate") & "</TD>")
                .Append("</TR>")
                .Append("<TR>")
                .Append("<TD valign=top align=right>Sale Price:&nbsp;</TD>")
                ' colspan=3 lets a single value fill the three columns after its label, since this
                ' row has no second pair.
                .Append("<TD valign=top colspan=3 align=left>" & HtmlText(oRow, "SalePrice") & "</TD>")
                .Append("</TR>")
                .Append("<TR>")
                .Append("<TD valign=top align=right>Document Number:&nbsp;</TD>")
                .Append("<TD valign=top align=left>" & HtmlText(oRow, "DocumentNumber") & "</TD>")
                .Append("<TD valign=top align=right>Deed Type:</TD>")
                .Append("<TD valign=top align=left>" & HtmlText(oRow, "DeedType") & "</TD>")
                .Append("</TR>")
                .Append("<TR>")
                .Append("<TD valign=top align=right>Buyer:&nbsp;</TD>")
                .Append("<TD valign=top colspan=3 align=left>" & HtmlText(oRow, "Buyer") & "</TD>")
                .Append("</TR>")
                .Append("<TR>")
                .Append("<TD valign=top align=right>Seller:&nbsp;</TD>")
                .Append("<TD valign=top colspan=3 align=left>" & HtmlText(oRow, "Seller") & "</TD>")
                .Append("</TR>")
                .Append("</TABLE>")

                .Append("<BR><BR>")
                .Append("<SPAN style='padding-left:4px;font-weight:bold;font-family:arial;font-size:10pt'>Assessment</SPAN>")
                .Append("<BR><BR>")
                .Append("<TABLE style='border-collapse:collapse' border=1 width=495>")
                .Append("<TR>")
                .Append("<TD valign=top align=right>Assessor's Parcel Number:&nbsp;</TD>")
                .Append("<TD valign=top align=left>" & HtmlText(oRow, "AssessorsParcelNumber") & "</TD>")
                .Append("<TD valign=top align=right>Land Use:</TD>")
                .Append("<TD valign=top align=left>" & HtmlText(oRow, "LandUse") & "</TD>")
                .Append("</TR>")
                .Append("<TR>")
                .Append("<TD valign=top align=right>Tax Rate Code::&nbsp;</TD>")
                .Append("<TD valign=top colspan=3 align=left>" & HtmlText(oRow, "TaxRateCode") & "</TD>")
                .Append("</TR>")
                .Append("</TABLE>")

                .Append("<BR><BR>")
                .Append("<SPAN style='padding-left:4px;font-weight:bold;font-family:arial;font-size:10pt'>Value</SPAN>")
                .Append("<BR><BR>")
                .Append("<TABLE style='border-collapse:collapse' border=1 width=495>")
                .Append("<TR>")
                ' The outer table has one row with two cells, so market value (left) and assessed
                ' value (right) sit side by side, each in its own nested table.
                .Append("<TD valign=top>")
                .Append("<TABLE>")
                .Append("<TR>")
                .Append("<TD colspan=2>Market Value")
                .Append("</TD>")
                .Append("</TR>")
                .Append("<TR>")
                .Append("<TD colspan=2>&nbsp;</TD>")
                .Append("</TR>")
                .Append("<TR>")
                .Append("<TD valign=top align=right>Year:&nbsp;</TD>")
                .Append("<TD valign=top align=left>" & HtmlText(oRow, "MarketValueYear") & "</TD>")
                .Append("</TR>")
                .Append("<TR>")
                .Append("<TD valign=top align=right>Land:&nbsp;</TD>")
                .Append("<TD valign=top align=left>" & GetCurrencyValue(oRow, "MarketLandValue", 0) & "</TD>")
                .Append("</TR>")
                .Append("<TR>")
                .Append("<TD valign=top align=right>Improvements:&nbsp;</TD>")
                .Append("<TD valign=top align=left>" & GetCurrencyValue(oRow, "MarketImprovementValue", 0) & "</TD>")
                .Append("</TR>")
                .Append("<TR>")
                .Append("<TD valign=top align=right>Total:&nbsp;</TD>")
                .Append("<TD valign=top align=left>" & GetCurrencyValue(oRow, "TotalMarketValue", 0) & "</TD>")
                .Append("</TR>")
                .Append("</TABLE>")
                .Append("</TD>")
                .Append("<TD valign=top>")
                .Append("<TABLE>")
                .Append("<TR>")
                .Append("<TD valign=top colspan=2>Assessed Value")
                .Append("</TD>")
                .Append("</TR>")
                .Append("<TR>")
                .Append("<TD colspan=2>&nbsp;</TD>")
                .Append("</TR>")
                .Append("<TR>")
                .Append("<TD valign=top align=right>Year:&nbsp;</TD>")
                .Append("<TD valign=top align=left>" & HtmlText(oRow, "AssessmentYear") & "</TD>")
                .Append("</TR>")
                .Append("<TR>")
                .Append("<TD valign=top align=right>Multiplier:&nbsp;</TD>")
                .Append("<TD valign=top align=left>" & HtmlText(oRow, "AssessedMultiplier") & "</TD>")
                .Append("</TR>")
                .Append("<TR>")
                .Append("<TD valign=top align=right>Land:&nbsp;</TD>")
                .Append("<TD valign=top align=left>" & GetCurrencyValue(oRow, "AssessedLandValue", 0) & "</TD>")
                .Append("</TR>")
                .Append("<TR>")
                .Append("<TD valign=top align=right>Improvements:&nbsp;</TD>")
                .Append("<TD valign=top align=left>" & GetCurrencyValue(oRow, "AssessedImprovementValue", 0) & "</TD>")
                .Append("</TR>")
                .Append("<TR>")
                .Append("<TD valign=top align=right>Total:&nbsp;</TD>")
                .Append("<TD valign=top align=left>" & GetCurrencyValue(oRow, "AssessedTotalValue", 0) & "</TD>")
                .Append("</TR>")
                .Append("</TABLE>")
                .Append("</TD>")
                .Append("</TR>")
                .Append("</TABLE>")

                ' Show REP With BB Data Link
                addCopyToREButton(sb, moRec, oRow, moSC)

                .Append("<BR>")
            End With
            ' Lets the WinForms message loop process pending messages after each row, so a long
            ' table does not freeze the UI. Other event handlers can therefore run while the loop
            ' is still building.
            Application.DoEvents()
        Next
        ' Display built content
        With moDiv
            ' One assignment replaces any earlier content of the div with all rows at once.
            .innerHTML = sb.ToString
            .style.display = "block"    'Display Div (set up to render this)
            ' A high z-index puts the div above positioned elements that have lower values.
            .style.zIndex = 999
        End With


    End Sub

    ''' <summary>
    ''' Reads the field as a string and HTML-encodes it with WebUtility.HtmlEncode, so "&lt;" and
    ''' "&amp;" in data display literally ("A&amp;B" becomes "A&amp;amp;B").
    ''' </summary>
    Private Function HtmlText(ByVal oRow As DataRow, ByVal sField As String) As String
        Return System.Net.WebUtility.HtmlEncode(GetStringValue(oRow, sField))
    End Function

    ''' <summary>
    ''' Names the same table that renderPanel and srcDataTable read, so callers working by name and
    ''' callers using srcDataTable see the same rows.
    ''' </summary>
    Public Function resultTable() As String Implements IRETransfer.resultTable
        Return "LX"
    End Function

    '='=================================================================================================================
    Public Function srcDataTable() As DataTable Implements IRETransfer.srcDataTable
        ' The DataTableCollection name indexer returns Nothing when the data set has no "LX"
        ' table.
        Return moDS.Tables("LX")

    End Function

    '='=================================================================================================================
    Private Function moDiv_onclick() As Boolean Handles moDiv.onclick
        standardREClickHandler(moDoc, Me, moSC, moRec)
        ' Nothing converts to False for the Boolean return.
        Return Nothing
    End Function

    Public Function amount(ByVal oRow As System.Data.DataRow) As Decimal Implements IRETransfer.amount
        ' Reads the same BB_Value column that the panel shows as Valuation, here as a Decimal
        ' through GetDecimal.
        Return GetDecimal(oRow, "BB_Value")
    End Function
    '='=================================================================================================================
    Public Function infoType() As RECodeTypes Implements IRETransfer.infoType
        ' Identifies these rows as real estate to code that handles several record kinds through
        ' IRETransfer.
        Return RECodeTypes.recodeRealEstate
    End Function
    '='=================================================================================================================
    Public Function Notes(ByVal oRow As System.Data.DataRow) As String Implements IRETransfer.Notes
        ' Builds plain-text notes, one line per part. The If tests use Len, and any nonzero length
        ' counts as True.
        Dim sb As New StringBuilder
        If Len(GetStringValue(oRow, "PropAddress")) Then
            sb.Append(GetStringValue(oRow, "PropAddress") & vbCrLf)
        End If
        ' The city line is written when any of city, state or zip is non-empty. With only zip
        ' "97301" it reads ",  97301".
        If Len(GetStringValue(oRow, "PropCity") & GetStringValue(oRow, "PropState") & GetStringValue(oRow, "PropZip")) Then
            sb.Append(GetStringValue(oRow, "PropCity") & "," & GetStringValue(oRow, "PropState") & "  " & GetStringValue(oRow, "PropZip") & vbCrLf)
        End If
        ' The sale date line is last and gets no trailing line break. Address "12 Oak St", city
        ' "Salem", state "OR", zip "97301" and date "5/1/2010" give "12 Oak St", CrLf, "Salem,OR
        ' 97301", CrLf, "Sale Date: 5/1/2010".
        If Len(GetStringValue(oRow, "SaleDate")) Then
            sb.Append("Sale Date: " & GetStringValue(oRow, "SaleDate"))
        End If
        Return sb.ToString
    End Function
    '='=================================================================================================================
    Public Function ValuationMessage() As String Implements IRETransfer.ValuationMessage
        ' Label text returned through IRETransfer.ValuationMessage.
        Return "Property Value:"
    End Function

    ''' <summary>
    ''' Multi-record setup that follows the parameterless constructor. It fills only the fields the
    ''' data-side members use (the data set, session and record), without looking up the document or
    ''' the div.
    ''' </summary>
    Public Sub init(ByVal oDs As System.Data.DataSet, ByVal oSC As Eltelix.PIA.RE7.BBInterfaces.IBBSessionContext, ByVal oRec As Eltelix.PIA.RE7.ConstitData.CRecord) Implements IMultiRecordTransfer.init
        moRec = oRec
        moSC = oSC
        moDS = oDs
    End Sub
End Class
