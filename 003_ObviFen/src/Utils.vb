Option Strict Off
Option Explicit On

Imports System.IO
Imports System.Reflection
Imports System.Text
Imports Eltelix.PIA.RE7.BBInterfaces
Imports Eltelix.PIA.RE7.ConstitData
Imports Eltelix.PIA.RE7.ProspectData
Imports Microsoft.Win32
Imports mshtml

Module Utils

    '
    '   CONST SECTION
    '
    Public Const FIN_FORM_OPEN_MSG As String = "The Financial Information window is already open.  Please close the existing window before attempting to copy additional records."
    '
    ' Used to identify extended dynamic properties in IBBDataObjects
    '  Extended dynamic properties are those dynamic properties that are
    '   stored in an encoded text stream in one of the IBBDataObject fields.
    '
    Public Enum RECodeTypes
        ''' <summary>
        ''' The first nine values run 1 to 9 by position, so inserting a member in the middle
        ''' renumbers every member after it. enmWealthFinderSource is pinned at 1000 apart from that
        ''' run.
        ''' </summary>
        recodeRealEstate = 1
        recodeSecurities
        recodePrivateCompanyValuation
        recodeCompensation
        recodeOtherAss
        recodePrivateFoundation
        recodeEstimatedWealth
        recodeCampaignContribution
        recodeWhosWhoNotes
        enmWealthFinderSource = 1000
    End Enum
    '
    ' Used as flags to store the indication of match codes returned in a clap
    '   result table.
    '
    Public Enum MCFilterFlags
        ''' <summary>
        ''' These are single bits, so a filter is any Or of them. Each spouse code sits 10 bits
        ''' above its plain code, so A1S = A1 * 1024. For example, mctA1 Or mctB1S = 1 + 32768 =
        ''' 32769.
        ''' </summary>
        mctA1 = 1 'a1
        mctA2 = 2 'a2
        mctA3 = 4 'a3
        mctA4 = 8 'a4
        mctA5 = 16 'a5
        mctB1 = 32 'b1
        mctB2 = 64 'b2
        mctN1 = 128 'n1
        mctZ1 = 256 'z1
        mctZ4 = 512 'z4
        mctA1S = 1024 'a1s
        mctA2S = 2048 'a2s
        mctA3S = 4096 'a3s
        mctA4S = 8192 'a4s
        mctA5S = 16384 'a5s
        mctB1S = 32768 'b1s
        mctB2S = 65536 'b2s
        mctN1S = 131072 'n1s
        mctZ1S = 262144 'z1s
        mctZ4S = 524288 'z4s
    End Enum

    ' Used to determine if the Financial Information UI Form is currently
    ' visible to avoid the user from opening multiple instances of the
    ' financial information ui form.
    Public gbFinInfoFormIsVisible As Boolean

    ' Used to identify copy targets
    Public Enum RETargetObjects
        retoFinancialInfo = 1
        retoOtherGifts = 2
    End Enum

    Public Enum gsaTypeConvs
        gsa_String = 1
        gsa_Numeric = 2
        gsa_Bool = 3
    End Enum

    Public Enum RESearchFlag
        resUninitialized = 0
        resRESearchInstalled = 1
        resRESearchNotInstalled = 2
    End Enum
    Private miSearch As RESearchFlag

    ' Returns a formatted match-code string if sMC is not empty
    Public Function buildMatchCodeHTML(ByVal sMC As String) As String
        ' Nothing and "" both have length 0, so either produces an empty string rather than an
        ' empty span.
        If Len(sMC) Then
            buildMatchCodeHTML = "<SPAN MC='" & sMC & "' " & "ssovercolor=orange style='text-decoration:underline;color:rgb(67,101,126);font-family:arial;font-size:9pt;cursor:hand' " & _
                "title='" & Utils.getMatchCodeToolTip(sMC) & "'" & ">" & sMC & "</SPAN>"
        Else
            buildMatchCodeHTML = ""
        End If
    End Function

    ' Returns a helpful description of how we determine each of the match-
    '  types returned by clap
    Public Function getMatchCodeToolTip(ByVal sMC As String) As String
        ' Codes must be uppercase and exact. An unknown code gets an empty tooltip.
        Select Case sMC
            Case "A1"
                getMatchCodeToolTip = "First Name, Last Name, Home Address, Zip Code"
            Case "A1S"
                getMatchCodeToolTip = "Spouse First Name, Spouse Last Name, Home Address, Zip Code"
            Case "A2"
                getMatchCodeToolTip = "Last Name, Home Address, Zip Code"
            Case "A2S"
                getMatchCodeToolTip = "Spouse Last Name, Home Address, Zip Code"
            Case "A3"
                getMatchCodeToolTip = "First Name, Last Name, Exact Birth Date"
            Case "A3S"
                getMatchCodeToolTip = "Spouse First Name, Spouse Last Name, Exact Birth Date"
            Case "A4"
                getMatchCodeToolTip = "First Name, Last Name, Company Name, Company Address"
            Case "A4S"
                getMatchCodeToolTip = "Spouse First Name, Spouse Last Name, Company Name, Company Address"
            Case "A5"
                getMatchCodeToolTip = "First Name, Last Name, Exact Phone Number"
            Case "A5S"
                getMatchCodeToolTip = "Spouse First Name, Spouse Last Name, Exact Phone Number"
            Case "B1"
                getMatchCodeToolTip = "Full Name, Zip Code"
            Case "B1S"
                getMatchCodeToolTip = "Spouse Full Name, Zip Code"
            Case "B2"
                getMatchCodeToolTip = "Full Name, Zip Proximity"
            Case "B2S"
                getMatchCodeToolTip = "Spouse Full Name, Zip Proximity"
            Case "N1"
                getMatchCodeToolTip = "First Name, Last Name"
            Case "N1S"
                getMatchCodeToolTip = "Spouse First Name, Spouse Last Name"
            Case "Z1"
                getMatchCodeToolTip = "First Name, Last Name, 1st three digits of Home Zip Code"
            Case "Z1S"
                getMatchCodeToolTip = "Spouse First Name, Spouse Last Name 1st three digits of Home Zip Code"
            Case "Z4"
                getMatchCodeToolTip = "First Name, Last Name, 1st three digits of Company Zip Code"
            Case "Z4S"
                getMatchCodeToolTip = "Spouse First Name, Spouse Last Name, 1st three digits of Company Zip Code"
            Case Else
                getMatchCodeToolTip = ""
        End Select
    End Function

    ' This routine provides a single point of entry for processing the RE-Click to Copy
    '  functionality we built into most of the enhanced dynamic UI's.  It was getting to be much too
    '  much work to try to code for this functionality on each enhanced dynamic UI.
    Public Function standardREClickHandler(ByVal oDoc As mshtml.HTMLDocument, ByVal oTran As IRETransfer, ByVal oSC As IBBSessionContext, ByVal oRec As CRecord) As Boolean
        Dim oEl As Object
        Dim iReID As Integer

        ' Set the result object to the default return value
        standardREClickHandler = False

        ' srcElement comes from the window's current event, so this handler must be called from
        ' inside an event raised on oDoc; otherwise there is no event to read.
        oEl = oDoc.parentWindow.event.srcElement
        If oEl Is Nothing = False Then
            ' Verify whether we do a CopyToRE or a ShowRE
            If CBool(getSafeAttr(oEl, "RETran", gsaTypeConvs.gsa_Bool)) = True Then
                ' If it is a copy action, process it
                '   First make sure that OtherGifts is listed as primary
                '   Then setup necessary info to allow the translation to happen
                '   if no errors  write the record to the database
                Try
                    ' Returns True only when the copy succeeds. On an exception the message is
                    ' shown and execution falls through to the INRE test below; the copy spans
                    ' built in this module carry no INRE attribute, so that test reads False.
                    doCopyToRE(oTran, oEl, oSC, oRec)
                    standardREClickHandler = True
                    Exit Function
                Catch eOops As Exception
                    MsgBox("Unable to copy information to The Raiser's Edge." & vbCrLf & vbCrLf & eOops.Message, MsgBoxStyle.Exclamation, Utils.getAppTitle)
                End Try
            End If
            If CBool(getSafeAttr(oEl, "INRE", gsaTypeConvs.gsa_Bool)) Then
                ' If it is a ShowRE, show the Enhanced Record Dynamic Financial Information
                '   Form pointing possessing the unique id selected by the user.
                iReID = CInt(getSafeAttr(oEl, "reid", gsaTypeConvs.gsa_Numeric))
                showFinancialInfoRec(oSC, oRec, iReID)
            End If
        End If
    End Function

    ' Copies the result row whose FULLHASH the clicked copy link carries into a new financial
    '   information record of oRec, through the panel's transfer; the link then turns into the
    '   View Raiser's Edge Record link of the new record.  A failed copy throws with its reason.
    Private Sub doCopyToRE(ByVal oTran As IRETransfer, ByVal oEl As Object, ByVal oSC As IBBSessionContext, ByVal oRec As CRecord)
        Dim oHandler As CREIntegrationUtils
        Dim sMsg As String = ""
        Dim iREID As Integer = 0

        oHandler = New CREIntegrationUtils(oTran, oSC, oRec, CStr(getSafeAttr(oEl, "fullhash", gsaTypeConvs.gsa_String)))
        Try
            If Not oHandler.addREFinancialInfoRecord(oTran, sMsg, iREID) Then Throw New Exception(sMsg)
        Finally
            oHandler.closeDown()
        End Try

        With oEl
            .setAttribute("RETran", 0)
            .setAttribute("INRE", 1)
            .setAttribute("reid", CStr(iREID))
            .innerText = "View Raiser's Edge Record"
        End With
    End Sub

    ' Adds html to display a Copy To Raiser's Edge Button.  The Button is displayed only if we don't
    '   already have a record matching the hash code.
    Public Sub addCopyToREButton(ByVal sb As StringBuilder, ByVal oRec As CRecord, ByVal oRow As DataRow, ByVal oSC As IBBSessionContext)
        Dim iReID As Integer

        iReID = 0

        ' Start by verifying that RESearch is installed
        If hasRESearch(oSC) = True Then
            ' Make sure we don't already have a copy of the current record in RE
            If oRow.IsNull("FullHash") = False Then
                ' iReID is filled ByRef with the existing record's id, which the View button below
                ' relies on.
                If REFinancialInfoRecordExists(oSC, oRec, oRow("FullHash") & "", iReID) = False Then
                    ' The Copy button is offered only for a record that can be saved; otherwise
                    ' nothing is added.
                    If oRec.CanBeSaved Then
                        ' Push the html to show the Copy to RE Button on the Reveal
                        insertCopyToREHTML(sb, oRow("FullHash"))
                    End If
                Else
                    ' The View button is shown whether or not the record can be saved, since it
                    ' only reads.
                    insertViewRERecordHTML(sb, iReID, oSC)
                End If
            End If
        End If

    End Sub

    Public Sub insertCopyToREHTML(ByVal sb As System.Text.StringBuilder, ByVal sFullHash As String)
        With sb
            .Append("<BR>")
            .Append("<CENTER>")
            .Append("<DIV>")
            ' The image is hidden, and INRE=0 reads as False, so a click on it neither copies nor
            ' views.
            .Append("<IMG style='cursor:hand;display:none' src='reicon.jpg' " & _
                "class=RETran ssovercolor=orange INRE=0 reid=0>")
            .Append("<SPAN class=RETran ssovercolor=orange RETran=1 fullhash=" & sFullHash & " reid=0>" & _
                "Copy to Raiser's Edge</SPAN><BR>")
            .Append("</DIV>")
            .Append("</CENTER>")
            .Append("<BR>")
        End With
    End Sub

    Public Sub insertViewRERecordHTML(ByVal sb As StringBuilder, ByVal id As Integer, ByVal osc As IBBSessionContext)
        ' hasRESearch is cached, so this repeat check costs nothing after the first call.
        If hasRESearch(osc) = True Then
            With sb
                .Append("<BR>")
                .Append("<CENTER>")
                .Append("<DIV>")
                .Append("<IMG style='cursor:hand;' src='reicon.jpg' " & _
                    "class=RETran ssovercolor=orange INRE=1 reid=" & id & ">" & "<BR>")
                .Append("<SPAN class=RETran ssovercolor=orange INRE=1 reid=" & id & ">" & _
                    "View Raiser's Edge Record</SPAN><BR>")
                .Append("</DIV>")
                .Append("</CENTER>")
                .Append("<BR>")
            End With
        End If
    End Sub

    ' This routine shows the Enhanced Dynamic Financial Information
    '   UI Form parented to the Prospect Maintenance Form.  It
    '   will point to the record specified in the iFinancialInfoRecordID
    Public Sub showFinancialInfoRec(ByVal oSC As IBBSessionContext, ByVal oRec As CRecord, ByVal iFinancialInfoRecordID As Integer)

        ' The flag is set just before the form is shown and cleared after it is closed, so a
        ' second request while it is open only gets the message.
        If gbFinInfoFormIsVisible = False Then
            Dim i As Integer
            Dim oFinInfo As Object = Nothing
            Dim oFinInfoRS
            Dim Item
            Dim oProspect
            Dim oFinInfoForm

            ' Initialize variables
            oFinInfoRS = Nothing
            Item = Nothing
            oProspect = Nothing
            oFinInfoForm = Nothing

            ' Use the data object we already have on this record
            oProspect = oRec.Prospect
            oFinInfoRS = oProspect.FinancialInformation

            ' The prospect collections are indexed from 1 to count.
            For i = 1 To oFinInfoRS.count
                Item = oFinInfoRS.item(i)
                ' Locate the desired record
                If Item.Fields(EFINANCIAL_INFOFields.eFINANCIAL_INFOFields_FINANCIAL_INFORMATIONID) = iFinancialInfoRecordID Then
                    ' Finally - we've found the proper FinancialInfo File
                    oFinInfo = Item
                    Exit For
                End If
            Next

            ' This would be an interesting world if we were unable to find
            '   the record we were directed to find by RE - so make sure
            '   that we found something.
            If oFinInfo Is Nothing = False Then

                ' Mark the record; otherwise Finance Info won't parent properly
                CType(oFinInfo, IBBDataObject).Tag = oRec.Fields(ERECORDSFields.kERECORDSFieldsFULLHASH)

                ' Now show the dang thing !!
                oFinInfoForm = Utils.SafeComNew(oSC, "ProspectUI7.CFinancialInfoForm")
                '  Put oRec into Read Only mode if it isn't already.
                '   Reset it to it's original state once the form is closed.
                Dim bChangeReadOnlyState As Boolean = False
                ' The prospect record is made read-only for the life of the form. It is restored
                ' below only if this routine changed it, so a record that was already read-only
                ' stays that way.
                If oRec.ReadOnlyMode = False Then
                    oRec.ReadOnlyMode = True
                    bChangeReadOnlyState = True
                End If
                '   Give it the FinInfo Record
                oFinInfoForm.FinancialInfo = oFinInfo
                gbFinInfoFormIsVisible = True
                ' Everything after this call treats the form as closed once ShowForm returns, so
                ' the form must be shown modally.
                oFinInfoForm.ShowForm(True)
                If bChangeReadOnlyState Then oRec.ReadOnlyMode = False

                oFinInfoForm.CloseDown()
                ' Releases the COM object created through SafeComNew now, rather than leaving it
                ' for the garbage collector.
                If System.Runtime.InteropServices.Marshal.IsComObject(oFinInfoForm) Then System.Runtime.InteropServices.Marshal.ReleaseComObject(oFinInfoForm)
                oFinInfoForm = Nothing
                gbFinInfoFormIsVisible = False
            End If
        Else
            MsgBox("The Financial Information window is already open.  Please close the existing window before attempting to view another record.", MsgBoxStyle.Information, Utils.getAppTitle)
        End If

    End Sub

    Public Function REFinancialInfoRecordExists(ByVal oSC As Eltelix.PIA.RE7.BBInterfaces.IBBSessionContext, ByVal oRec As Eltelix.PIA.RE7.ConstitData.CRecord, ByVal sHashCode As String, ByRef iRecordID As Integer) As Boolean
        Dim oFinInfo
        Dim iCount As Integer
        Dim oFinInfoRS

        ' Intialize the return values
        REFinancialInfoRecordExists = False
        iRecordID = 0

        ' Get the Financial Information data object from the prospect object
        oFinInfoRS = oRec.Prospect.FinancialInformation()
        For iCount = 1 To oFinInfoRS.count
            oFinInfo = oFinInfoRS.item(iCount)
            ' A copied financial record is recognised by its SOURCE_CODE holding the row's hash,
            ' compared after trimming. A null field becomes "" through & "". The first match wins,
            ' and iRecordID stays 0 when nothing matches.
            If Trim$(oFinInfo.Fields(Eltelix.PIA.RE7.ProspectData.EFINANCIAL_INFOFields.eFINANCIAL_INFOFields_SOURCE_CODE) & "") = Trim$(sHashCode) Then
                iRecordID = oFinInfo.Fields(Eltelix.PIA.RE7.ProspectData.EFINANCIAL_INFOFields.eFINANCIAL_INFOFields_FINANCIAL_INFORMATIONID)
                REFinancialInfoRecordExists = True
                Exit For
            End If
        Next iCount

    End Function

    Public Function getAppTitle() As String
        getAppTitle = "GarveRix for The Raiser's Edge"
    End Function

    Public Function SafeComNew(ByVal oSC As IBBSessionContext, ByVal sProgID As String, Optional ByVal bInitialize As Boolean = True) As Object
        Dim o As Object
        Dim ol As IBBCOMRoomate

        ' The session context must implement IBBCOMRoomate, or this cast throws. The object is
        ' created in the same COM apartment as the session.
        ol = CType(oSC, IBBCOMRoomate)
        o = ol.CreateObjectInSameApartment(sProgID)

        ' Init is late-bound, which relies on Option Strict Off. The created object must expose
        ' Init(session) unless bInitialize is False.
        If bInitialize Then o.Init(oSC)

        SafeComNew = o
    End Function

    ''' <summary>
    ''' The result is an Object whose type depends on lTypConv: a String, a Long (0 when the
    ''' attribute is missing) or a Boolean (False when missing). A Nothing element always yields "",
    ''' whatever conversion was asked for.
    ''' </summary>
    Public Function getSafeAttr(ByVal oel As Object, ByVal sAttrName As String, Optional ByVal lTypConv As gsaTypeConvs = gsaTypeConvs.gsa_String)
        Dim oNew

        ' First check for an "Nothing" object
        If oel Is Nothing Then
            getSafeAttr = ""
            Exit Function
        End If

        ' Use an object variable to query the HTML element for the attribute
        oNew = oel.getAttribute(sAttrName)
        ' A missing attribute comes back from MSHTML as DBNull and is treated the same as an empty
        ' value.
        If TypeOf oNew Is DBNull Then
            ' Store either an empty string if there is no result, then the result of the query
            getSafeAttr = ""
        Else
            ' Grab the attribute from the HTML element, shove it in a string variable and cast
            '   it to a string for delivery purposes.
            Dim oNew2 As String
            oNew2 = oel.getAttribute(sAttrName)
            getSafeAttr = oNew2 & ""
        End If

        ' Convert based on the type conversions we set up as the lTypeConv passed in...
        Select Case lTypConv
            Case gsaTypeConvs.gsa_Numeric
                If Len(getSafeAttr) > 0 Then
                    ' CLng throws on non-numeric attribute text, for example reid=abc.
                    getSafeAttr = CLng(getSafeAttr)
                Else
                    getSafeAttr = 0
                End If
            Case gsaTypeConvs.gsa_String
                ' Do nothing - strings pass through automatically
            Case gsaTypeConvs.gsa_Bool
                If Len(getSafeAttr) > 0 Then
                    ' CBool accepts numeric text as well as True/False, so RETran=1 gives True and
                    ' INRE=0 gives False. Any other text throws.
                    getSafeAttr = CBool(getSafeAttr)
                Else
                    getSafeAttr = False
                End If
            Case Else
                getSafeAttr = ""
        End Select

    End Function

    ' Returns a formatted version of a field as currency after checking for
    '   null value and determining if it's an empty currency value
    Public Function GetCurrencyValue(ByVal dr As DataRow, ByVal sField As String, _
                        Optional ByVal nNumberOfDigitsAfterDecimal As Integer = 0) As String
        If Not dr.IsNull(sField) Then
            ' Val reads only the leading numeric part, so zero, "0.00" and non-numeric text all
            ' display as blank. For example, 1234.56 with the default 0 digits shows as 1,235 with
            ' the locale's currency symbol.
            If Val(dr(sField)) = 0 Then
                GetCurrencyValue = ""
            Else
                GetCurrencyValue = FormatCurrency(dr(sField), nNumberOfDigitsAfterDecimal)
            End If
        Else
            GetCurrencyValue = ""
        End If
    End Function
    ' Returns a string from a datarow column after it checks for null values and 
    '  replaces pilcrows with <BR> to avoid having a single paragraph of data
    Public Function GetStringValue(ByVal dr As DataRow, ByVal sField As String) As String
        ' Make sure that we're not null
        If Not dr.IsNull(sField) Then
            ' Make sure it's got some content
            If Len(dr(sField)) = 0 Then
                GetStringValue = ""
            Else
                ' Replace the stupid pilcrows with <BR>'s allowing the UI to display it all nice and centered
                GetStringValue = Replace(dr(sField), Chr(182), "<BR>")
            End If
        Else
            GetStringValue = ""
        End If
    End Function

    Public Function GetDecimal(ByVal dr As DataRow, ByVal sField As String) As Decimal
        ' Add some code to make those null values pretty when viewing data
        If TypeOf dr(sField) Is DBNull Then
            GetDecimal = 0@
        Else
            ' Val always uses a period as the decimal separator and stops at the first character
            ' it cannot read, so "12.5abc" gives 12.5 and non-numeric text gives 0.
            GetDecimal = CDec(Val(dr(sField)))
        End If
    End Function

    ' Takes a text resource and writes it into a file, returning the file's path.
    Public Function extractTextResource(ByVal o As Object, ByVal sResource As String) As String
        ' Begin by reading the resource stream
        Dim strStream As Stream = [Assembly].GetExecutingAssembly().GetManifestResourceStream(o.GetType().Namespace + "." & sResource)
        Dim strReader As StreamReader = New StreamReader(strStream)

        ' Open a writer on our target file location
        Dim strtarget As String = System.AppDomain.CurrentDomain.BaseDirectory & "\" & o.GetType().Namespace + "." & sResource
        Dim strWriter As StreamWriter = New StreamWriter(strtarget)

        ' Write our buffered output to our text file
        strWriter.Write(strReader.ReadToEnd())

        ' Close the stream and the writer
        strReader.Close()
        strWriter.Close()

        ' Return the path where the file was stored.
        extractTextResource = strtarget

    End Function

    ' Embedded resources are here quite a bit.  Subroutine takes a resource and dumps
    '  it into a file for execution.
    Public Sub extractBinaryResource(ByVal o As Object, ByVal sResource As String)
        ' Begin by reading the resource stream
        Dim bytesStream As Stream = [Assembly].GetExecutingAssembly().GetManifestResourceStream(o.GetType().Namespace & "." & sResource)
        Dim reader As BinaryReader = New BinaryReader(bytesStream)

        ' Create a filestream which will write to a file with the specified name
        Dim fsTarget As FileStream = New FileStream(System.AppDomain.CurrentDomain.BaseDirectory & "\" & sResource, FileMode.Create, FileAccess.Write, FileShare.Write)

        ' Open a binary writer on the target stream to allow us to write bytes
        '  rather than characters (unicode).
        Dim binaryWriter As BinaryWriter = New BinaryWriter(fsTarget)

        ' Size up 
        Dim bytes(CType(bytesStream.Length, Integer)) As Byte
        bytes = reader.ReadBytes(CType(bytesStream.Length, Integer))

        ' Deliver the bytes to the file
        binaryWriter.Write(bytes)

        ' Close all our sources and targets
        reader.Close()
        fsTarget.Close()
        binaryWriter.Close()

    End Sub

    ' Returns true if the match code is valid.  All match codes are deemed valid if
    '   using the enhanced version of the Lookup Address Dynamic.  If using the 
    '   enhanced version of the Lookup Address Dynamic, we need build no more than
    '   one match code per MC Group.
    Public Function matchCodeValid(ByVal sMC As String, ByVal lFilter As MCFilterFlags) As Boolean
        ' The enhanced version of the extended Dynamic Lookup Address is uses Phone
        '   numbers in lieu of address in constituting an A1, A2, A3 or A4
        Select Case sMC
            ' Matching is exact and case-sensitive. "a1" or an unknown code returns False, however
            ' the filter is set. For example, with filter 32769 only "A1" and "B1S" are valid.
            Case "A1"
                matchCodeValid = (lFilter And MCFilterFlags.mctA1) > 0
            Case "A1S"
                matchCodeValid = (lFilter And MCFilterFlags.mctA1S) > 0
            Case "A2"
                matchCodeValid = (lFilter And MCFilterFlags.mctA2) > 0
            Case "A2S"
                matchCodeValid = (lFilter And MCFilterFlags.mctA2S) > 0
            Case "A3"
                matchCodeValid = (lFilter And MCFilterFlags.mctA3) > 0
            Case "A3S"
                matchCodeValid = (lFilter And MCFilterFlags.mctA3S) > 0
            Case "A4"
                matchCodeValid = (lFilter And MCFilterFlags.mctA4) > 0
            Case "A4S"
                matchCodeValid = (lFilter And MCFilterFlags.mctA4S) > 0
            Case "A5"
                matchCodeValid = (lFilter And MCFilterFlags.mctA5) > 0
            Case "A5S"
                matchCodeValid = (lFilter And MCFilterFlags.mctA5S) > 0
            Case "B1"
                matchCodeValid = (lFilter And MCFilterFlags.mctB1) > 0
            Case "B1S"
                matchCodeValid = (lFilter And MCFilterFlags.mctB1S) > 0
            Case "B2"
                matchCodeValid = (lFilter And MCFilterFlags.mctB2) > 0
            Case "B2S"
                matchCodeValid = (lFilter And MCFilterFlags.mctB2S) > 0
            Case "N1"
                matchCodeValid = (lFilter And MCFilterFlags.mctN1) > 0
            Case "N1S"
                matchCodeValid = (lFilter And MCFilterFlags.mctN1S) > 0
            Case "Z1"
                matchCodeValid = (lFilter And MCFilterFlags.mctZ1) > 0
            Case "Z1S"
                matchCodeValid = (lFilter And MCFilterFlags.mctZ1S) > 0
            Case "Z4"
                matchCodeValid = (lFilter And MCFilterFlags.mctZ4) > 0
            Case "Z4S"
                matchCodeValid = (lFilter And MCFilterFlags.mctZ4S) > 0
            Case Else
                matchCodeValid = False
        End Select
    End Function

    ' The following code is provided for viewing GPS addresses.
    Public Sub showMap(ByVal oEL As Object, ByVal oDS As DataSet)
        Dim sFullHash As String
        Dim sA As String
        Dim sN As String
        Dim sZ As String
        Dim sC As String
        Dim sS As String
        Dim sV As String
        Dim oDR As DataRow
        Dim oTargetDR As DataRow
        Dim frmMapper As frmDummy

        oTargetDR = Nothing
        sFullHash = getSafeAttr(oEL, "DataRow")
        ' The "LX" table must exist in the dataset. When no row has the hash, the map form
        ' receives Nothing for its row.
        For Each oDR In oDS.Tables("LX").Rows
            If oDR("FullHash") = sFullHash Then
                oTargetDR = oDR
                Exit For
            End If
        Next

        ' Missing attributes arrive as "", so the form may get blank address parts.
        sN = getSafeAttr(oEL, "N")
        sA = getSafeAttr(oEL, "A")
        sC = getSafeAttr(oEL, "C")
        sS = getSafeAttr(oEL, "S")
        sZ = getSafeAttr(oEL, "Z")
        sV = getSafeAttr(oEL, "V")

        frmMapper = New frmDummy(sN, sA, sC, sS, sZ, sV, oTargetDR)
        frmMapper.ShowDialog()
    End Sub

    Public Sub addCopyGiftToREButton(ByVal oRec As CRecord, ByVal sb As StringBuilder, ByVal oRow As DataRow, ByVal oSC As IBBSessionContext)
        Dim iReID As Integer

        iReID = 0

        ' Start by verifying that RESearch is installed
        If hasRESearch(oSC) = True Then
            ' Make sure we don't already have a copy of the current record in RE
            If oRow.IsNull("FullHash") = False Then
                If REOtherGiftRecordExists(oRec, oRow("FullHash") & "", iReID) = False Then
                    If oRec.CanBeSaved Then
                        ' Push the html to show the Copy to RE Button on the Reveal
                        insertCopyOtherGiftToREHTML(sb, oRow("FullHash"))
                    End If
                Else
                    ' An existing gift gets a plain note instead of a View button. RETran=0 keeps
                    ' a click on it from copying again.
                    With sb
                        .Append("<BR>")
                        .Append("<CENTER>")
                        .Append("<DIV>")
                        .Append("<SPAN class=RETran style='cursor:default;color:rgb(67,101,126)' INRE=1 RETran=0>" & _
                            "(This record has been copied to The Raiser's Edge)</SPAN><BR>")
                        .Append("</DIV>")
                        .Append("</CENTER>")
                        .Append("<BR>")
                    End With
                End If
            End If
        End If

    End Sub

    ' This routine verifies whether we already have a gift record with the passed
    '   hash code in our database.
    Public Function REOtherGiftRecordExists(ByVal oRec As CRecord, ByVal sHashCode As String, ByRef iRecordID As Integer) As Boolean
        Dim oOtherGiftRS, oOtherGift
        Dim i As Integer

        ' Get the Gift Information data object from the prospect object
        oOtherGiftRS = oRec.Prospect.OtherGifts()
        For i = 1 To oOtherGiftRS.count
            iRecordID = 0
            oOtherGift = oOtherGiftRS.Item(i)
            ' Copied gifts keep the hash in AUX_INFO rather than in SOURCE_CODE. When the
            ' collection is empty, iRecordID is never written here.
            If Trim(oOtherGift.Fields(Eltelix.PIA.RE7.ProspectData.EOTHER_GIFTFields.eOTHER_GIFTFields_AUX_INFO) & "") = Trim(sHashCode) Then
                iRecordID = oOtherGift.Fields(Eltelix.PIA.RE7.ProspectData.EOTHER_GIFTFields.eOTHER_GIFTFields_OTHER_GIFTID)
                REOtherGiftRecordExists = True
                Exit For
            End If
        Next i
    End Function ' REOtherGiftRecordExists

    Private Sub insertCopyOtherGiftToREHTML(ByVal sb As System.Text.StringBuilder, ByVal sFullHash As String)
        With sb
            .Append("<BR>")
            .Append("<CENTER>")
            .Append("<DIV>")
            .Append("<SPAN class=RETran ssovercolor=orange RETran=1 fullhash=" & sFullHash & " reid=0>" & _
                "Copy to Raiser's Edge</SPAN><BR>")
            .Append("</DIV>")
            .Append("</CENTER>")
            .Append("<BR>")
        End With
    End Sub

    Public Function positionOtherGiftDataRow(ByVal oDS As DataSet, ByVal sFullHash As String, ByVal sResultTable As String) As DataRow
        Dim oDT As DataTable
        Dim oDR As DataRow
        oDT = oDS.Tables(sResultTable) ' EG1
        For Each oDR In oDT.Rows
            ' A null hash becomes "" through & "". The first matching row is returned, and Nothing
            ' when none matches.
            If oDR("fullhash") & "" = sFullHash Then
                positionOtherGiftDataRow = oDR
                Exit Function
            End If
        Next
        positionOtherGiftDataRow = Nothing
    End Function

    Private Function hasRESearch(ByVal oSC As IBBSessionContext) As Boolean

        ' The installation check runs once per process: the first result is cached in miSearch, so
        ' later calls ignore the session they are given, and a flag cleared to resUninitialized
        ' forces a fresh check.
        If miSearch = RESearchFlag.resUninitialized Then
            Dim oCRE As CREIntegrationUtils = New CREIntegrationUtils(oSC)
            miSearch = oCRE.RESearchFlag
        End If

        hasRESearch = miSearch = RESearchFlag.resRESearchInstalled

    End Function

    Public Function GetServiceUrl() As String
        Dim sWPURL As String

        ' When the value or the key is missing, RegValue returns "", so the built-in address below
        ' is used.
        sWPURL = RegValue(Microsoft.Win32.RegistryHive.LocalMachine, _
                                "Software\Eltelix\Raisers Edge\7.0", "WPURL")
        If Len(sWPURL) = 0 Then
            sWPURL = "https://service.example/des/lookup.asmx"
        End If
        GetServiceUrl = sWPURL
    End Function

    '''****************************************************************************************************
    ''' <summary>
    '''   This routine will return the value stored in a registry key.  Use this routine to set up look
    '''    up functionality for application values for locating such things as the SQL server used to hold
    '''    way-above code.
    ''' <PARAMs Name="Hive">Must be LOCAL_MACHINE and HKEY_CLASSES_ROOT are currently supported</PARAMs>
    ''' <PARAMs Name="Key">the .Name argument of an application</PARAMs>
    ''' <PARAMs Name="ValueName">the requested value to obtain from the registry for the above application
    ''' </PARAMs>
    ''' <PARAMs Name="ErrInfo">Leave empty upon entering.  If an error occurs, you''ll find the description
    ''' here</PARAMs>
    ''' </summary>
    '''	<return> 
    '''    If the Requested Value is found, it will be returned.  Otherwise, "" will be returned.
    ''' </return>
    '''****************************************************************************************************
    Public Function RegValue(ByVal Hive As RegistryHive, ByVal Key As String, ByVal ValueName As String, _
                             Optional ByRef ErrInfo As String = "") As String
        ' LocalMachine is the fallback for any hive the Select does not list.
        Dim regh As Microsoft.Win32.RegistryKey = Microsoft.Win32.Registry.LocalMachine
        Dim regk As Microsoft.Win32.RegistryKey = Nothing
        Dim rVal As String = ""

        ' this routine will throw an error not found right
        ' away if using the default (local_machine) hive but
        ' no key
        Select Case Hive
            Case RegistryHive.ClassesRoot
                regh = Microsoft.Win32.Registry.ClassesRoot
            Case RegistryHive.CurrentConfig
                regh = Microsoft.Win32.Registry.CurrentConfig
            Case RegistryHive.CurrentUser
                regh = Microsoft.Win32.Registry.CurrentUser
            Case RegistryHive.DynData
                regh = Microsoft.Win32.Registry.DynData
            Case RegistryHive.LocalMachine
                regh = Microsoft.Win32.Registry.LocalMachine
            Case RegistryHive.PerformanceData
                regh = Microsoft.Win32.Registry.PerformanceData
            Case RegistryHive.Users
                regh = Microsoft.Win32.Registry.Users
        End Select

        Try
            ' now get value
            regk = regh.OpenSubKey(Key)
            If Not (regk Is Nothing) Then
                ' A numeric registry value comes back as its text form. A missing value gives
                ' Nothing, which is handled below.
                rVal = CStr(regk.GetValue(ValueName))
            End If
        Catch e As Exception
            ErrInfo = e.Message
        Finally
            If Not (regk Is Nothing) Then regk.Close()
            ' send back requested value
            If ErrInfo = "" AndAlso rVal = "" Then ErrInfo = "No value found for requested registry key."
        End Try

        If rVal Is Nothing Then
            RegValue = ""
        Else
            RegValue = rVal
        End If

    End Function
End Module
