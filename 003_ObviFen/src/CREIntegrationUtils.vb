' Writes one financial-information entry onto a prospect record in a host CRM session, filling its
' amount, notes and hashes from the source DataTable row whose fullhash matches the hash given to
' the constructor. The full constructor opens a COM code-table server, which AddRECode uses to
' check that each code description exists before the entry refers to it, creating missing ones
' through AddReTableEntry. addREFinancialInfoRecord therefore needs the four-argument constructor.
' The session-only constructor leaves the record, data table and server unset, so it serves only
' methods that use the session alone, such as RESearchFlag. closeDown releases the server and
' drops the record and session references.
Imports Eltelix.PIA.RE7.BBInterfaces
Imports Eltelix.PIA.RE7.ProspectData

Friend Class CREIntegrationUtils

    'RE codetable description constants...
    Private Const RE_CodeTable_FinInfo_RealEstate As String = "Real Estate - WP"
    Private Const RE_CodeTable_FinInfo_Securities As String = "Securities - WP"
    Private Const RE_CodeTable_FinInfo_PrivateCoValuation As String = "Private Co. Valuation - WP"
    Private Const RE_CodeTable_FinInfo_IncomeComp As String = "Income/Compensation - WP"
    Private Const RE_CodeTable_FinInfo_OtherAssets As String = "Other Assets - WP"
    Private Const RE_CodeTable_FinInfo_PrivFdn As String = "Private Foundation Assets - WP"
    Private Const RE_CodeTable_Rating_NetWealth As String = "Estimated Wealth Rating - WP"
    Private Const RE_CodeTable_FinInfo_CampaignContrib As String = "Political Contribution - WP"
    Private Const RE_CodeTable_FinInfo_WhosWhoNotes As String = "Who's Who Notes - WP"
    ''' <summary>
    ''' Public, and also written into the entry's source field once the matching source code exists.
    ''' </summary>
    Public Const RE_CodeTable_InfoSource_WF As String = "GarveRix for The Raiser's Edge"

    ''' <summary>
    ''' Created by the full constructor and used by AddRECode; it stays Nothing after the
    ''' session-only constructor.
    ''' </summary>
    Private moCodeTableServer As Eltelix.PIA.RE7.RELibB.CCodeTablesServer
    Private moSC As Eltelix.PIA.RE7.BBInterfaces.IBBSessionContext
    Private moRec As Eltelix.PIA.RE7.ConstitData.CRecord
    Private moDT As DataTable
    Private moTran As IRETransfer

    Private miWPID As Integer
    Private msResultTable As String
    ''' <summary>
    ''' Key that positionDataRow matches against the data table's fullhash column.
    ''' </summary>
    Private msFullHash As String
    Private miRESearch As Utils.RESearchFlag

    ''' <summary>
    ''' The transfer kept here supplies amount, notes and valuation text; addREFinancialInfoRecord
    ''' reads only infoType from its own oTran parameter.
    ''' </summary>
    Public Sub New(ByVal oTran As IRETransfer, ByVal oSc As Eltelix.PIA.RE7.BBInterfaces.IBBSessionContext, ByVal oRec As Eltelix.PIA.RE7.ConstitData.CRecord, ByVal sFullHash As String)

        moTran = oTran
        msResultTable = oTran.resultTable
        msFullHash = sFullHash
        moDT = oTran.srcDataTable
        moRec = oRec
        moSC = oSc
        moCodeTableServer = CType(SafeComNew(moSC, "RELibB7.CCodeTablesServer", True), Eltelix.PIA.RE7.RELibB.CCodeTablesServer)

    End Sub

    Public Sub New(ByVal oSc As Eltelix.PIA.RE7.BBInterfaces.IBBSessionContext)

        moSC = oSc

    End Sub

    ''' <summary>
    ''' The Nothing check lets this run after the session-only constructor or a second time without
    ''' touching the server again; CloseDown is called before the COM reference is released.
    ''' </summary>
    Public Sub closeDown()

        If moCodeTableServer IsNot Nothing Then
            moCodeTableServer.CloseDown()
            If System.Runtime.InteropServices.Marshal.IsComObject(moCodeTableServer) Then System.Runtime.InteropServices.Marshal.ReleaseComObject(moCodeTableServer)
            moCodeTableServer = Nothing
        End If
        moRec = Nothing
        moSC = Nothing

    End Sub

    ''' <summary>
    ''' Failures are reported through sErrorMsg rather than thrown, and iREID is set only after a
    ''' successful save; bSilentMode suppresses the oversize-amount message box.
    ''' </summary>
    Public Function addREFinancialInfoRecord(ByVal oTran As IRETransfer, ByRef sErrorMsg As String, ByRef iREID As Integer, Optional ByVal bSilentMode As Boolean = False) As Boolean

        Dim oRE As Object = Nothing
        Dim oFinancialInfoRecords As Object
        Dim oReProspect As Object = Nothing

        oFinancialInfoRecords = Nothing
        sErrorMsg = ""

        Try

            ' The info type's description must exist in the financial info type table before the
            ' entry can refer to it.
            If AddRECode(oTran.infoType, ECodeTableNumbers.eFinancialInfoType) Then

                Dim oInfoDR As DataRow = positionDataRow()

                oReProspect = moRec.Prospect
                oFinancialInfoRecords = oReProspect.FinancialInformation
                oRE = oFinancialInfoRecords.Add

                Dim bValuationThresholdExceeded As Boolean = False

                Dim dAMount As Decimal
                With oRE
                    dAMount = moTran.amount(oInfoDR)
                    ' Out-of-range amounts store 0 and move the real value into the notes; for
                    ' example 12,000,000,000 exceeds 9,999,999,999 and so does any negative
                    ' amount. An amount of exactly 0 matches neither branch and leaves the field
                    ' unset.
                    If dAMount < 0 Or dAMount > 9999999999D Then
                        If Not bSilentMode Then MsgBox("Warning: the amount on this financial information record value is too large to be transferred to The Raiser's Edge.  The amount will be stored in the notes field.", MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, getAppTitle())
                        .Fields(EFINANCIAL_INFOFields.EFI_AmountLimit) = 0
                        bValuationThresholdExceeded = True
                    ElseIf dAMount > 0 Then
                        .Fields(EFINANCIAL_INFOFields.EFI_AmountLimit) = CStr(dAMount)
                    End If

                    .Fields(EFINANCIAL_INFOFields.EFI_Last_Updated_Date) = FormatDateTime(Now, DateFormat.ShortDate)
                    .Fields(EFINANCIAL_INFOFields.EFI_FullHash) = oInfoDR("FullHash")
                    .Fields(EFINANCIAL_INFOFields.EFI_Hash) = oInfoDR("PartialHash")
                    .Fields(EFINANCIAL_INFOFields.EFI_Info_Type) = GetCodeDescByID(moTran.infoType)

                    Dim sMatchCodeNotes As String = ""
                    sMatchCodeNotes = moTran.Notes(oInfoDR)

                    If bValuationThresholdExceeded Then
                        ' The amount is formatted as currency with no decimals using the current
                        ' culture, so 12000000000 appears with grouping separators and no cents.
                        sMatchCodeNotes = sMatchCodeNotes + vbCrLf + moTran.ValuationMessage() + FormatCurrency(moTran.amount(oInfoDR), 0)
                    End If

                    Dim sMatchCode As String = "Match Code: " & GetStringValue(oInfoDR, "MC") & " (" & getMatchCodeToolTip(GetStringValue(oInfoDR, "MC")) & ")"

                    ' FixupNotes keeps notes plus match code within 1000 characters.
                    sMatchCodeNotes = FixupNotes(sMatchCodeNotes, sMatchCode)

                    .Fields(EFINANCIAL_INFOFields.EFI_Notes) = sMatchCodeNotes
                    ' If the source code cannot be created, the source field is left empty without
                    ' any error being reported.
                    If AddRECode(RECodeTypes.enmWealthFinderSource, ECodeTableNumbers.eFinancialInfoSource) Then
                        .Fields(EFINANCIAL_INFOFields.EFI_Source) = RE_CodeTable_InfoSource_WF
                    End If
                End With
                ' The whole record is saved before the ID is read, because the entry is given its
                ' ID only on save.
                moRec.Save()
                iREID = oRE.Fields(EFINANCIAL_INFOFields.EFI_ID)
            Else
                sErrorMsg = "Unable to add code table entry: " & GetCodeDescByID(moTran.infoType)
            End If

        Catch e As Exception

            sErrorMsg = e.Message

        Finally

            ' COM objects are released in reverse order of acquisition on both success and
            ' failure; moRec is left alone because it belongs to the caller.
            If oRE IsNot Nothing Then If System.Runtime.InteropServices.Marshal.IsComObject(oRE) Then System.Runtime.InteropServices.Marshal.ReleaseComObject(oRE)
            oRE = Nothing
            If oFinancialInfoRecords IsNot Nothing Then If System.Runtime.InteropServices.Marshal.IsComObject(oFinancialInfoRecords) Then System.Runtime.InteropServices.Marshal.ReleaseComObject(oFinancialInfoRecords)
            oFinancialInfoRecords = Nothing
            If oReProspect IsNot Nothing Then If System.Runtime.InteropServices.Marshal.IsComObject(oReProspect) Then System.Runtime.InteropServices.Marshal.ReleaseComObject(oReProspect)
            oReProspect = Nothing

        End Try

        Return (sErrorMsg.Length = 0)

    End Function

    ''' <summary>
    ''' A table entry ID of 0 means the description is absent from that table, so it is added; an
    ''' existing entry counts as success.
    ''' </summary>
    Public Function AddRECode(ByVal CodeType As Utils.RECodeTypes, ByVal TableNum As ECodeTableNumbers) As Boolean

        Dim bResult As Boolean

        With moCodeTableServer
            If .GetTableEntryID(GetCodeDescByID(CodeType), TableNum, False) = 0 Then
                bResult = AddReTableEntry(TableNum, GetCodeDescByID(CodeType))
            Else
                bResult = True
            End If
        End With

        Return bResult

    End Function

    ''' <summary>
    ''' Any exception is captured into ex by the Catch clause, so the result is True only when the
    ''' entry saved without error, and the exception detail is discarded.
    ''' </summary>
    Public Function AddReTableEntry(ByVal TableNumber As ECodeTableNumbers, ByVal CodeDescription As String) As Boolean

        Dim ex As Exception = Nothing

        Dim NewTableEntry As Eltelix.PIA.RE7.RELibB.CTableEntry = Nothing

        Try

            NewTableEntry = CType(SafeComNew(moSC, "RELibB7.CTableEntry", True), Eltelix.PIA.RE7.RELibB.CTableEntry)

            With NewTableEntry

                .Fields(Eltelix.PIA.RE7.RELibB.ETableEntryFields.TE_Table_no) = TableNumber
                .Fields(Eltelix.PIA.RE7.RELibB.ETableEntryFields.TE_Description) = CodeDescription
                ' The short description is the first two characters plus "WF"; for example
                ' "Securities - WP" gives "SeWF".
                .Fields(Eltelix.PIA.RE7.RELibB.ETableEntryFields.TE_Short_Desc) = Left(CodeDescription, 2) & "WF"
                .Fields(Eltelix.PIA.RE7.RELibB.ETableEntryFields.TE_Parent) = -1

                ' Only rating-category entries receive a display type of "Text".
                If TableNumber = ECodeTableNumbers.eRatingCategory Then
                    .Fields(Eltelix.PIA.RE7.RELibB.ETableEntryFields.TE_Display_IN) = "Text"
                End If

                .Save()

            End With

        Catch ex

        Finally

            If NewTableEntry IsNot Nothing Then
                NewTableEntry.CloseDown()
                If System.Runtime.InteropServices.Marshal.IsComObject(NewTableEntry) Then System.Runtime.InteropServices.Marshal.ReleaseComObject(NewTableEntry)
                NewTableEntry = Nothing
            End If

        End Try

        Return (ex Is Nothing)

    End Function

    ''' <summary>
    ''' Code types not listed fall through to the literal description "0".
    ''' </summary>
    Private Function GetCodeDescByID(ByVal ID As Utils.RECodeTypes) As String

        Select Case ID
            Case Utils.RECodeTypes.recodeWhosWhoNotes
                GetCodeDescByID = RE_CodeTable_FinInfo_WhosWhoNotes
            Case Utils.RECodeTypes.recodeCampaignContribution
                GetCodeDescByID = RE_CodeTable_FinInfo_CampaignContrib
            Case Utils.RECodeTypes.recodeRealEstate
                GetCodeDescByID = RE_CodeTable_FinInfo_RealEstate
            Case Utils.RECodeTypes.recodeSecurities
                GetCodeDescByID = RE_CodeTable_FinInfo_Securities
            Case Utils.RECodeTypes.recodePrivateCompanyValuation
                GetCodeDescByID = RE_CodeTable_FinInfo_PrivateCoValuation
            Case Utils.RECodeTypes.recodeCompensation
                GetCodeDescByID = RE_CodeTable_FinInfo_IncomeComp
            Case Utils.RECodeTypes.recodeOtherAss
                GetCodeDescByID = RE_CodeTable_FinInfo_OtherAssets
            Case Utils.RECodeTypes.recodePrivateFoundation
                GetCodeDescByID = RE_CodeTable_FinInfo_PrivFdn
            Case Utils.RECodeTypes.recodeEstimatedWealth
                GetCodeDescByID = RE_CodeTable_Rating_NetWealth
            Case Utils.RECodeTypes.enmWealthFinderSource
                GetCodeDescByID = RE_CodeTable_InfoSource_WF
            Case Else
                GetCodeDescByID = "0"
        End Select

    End Function

    ''' <summary>
    ''' Creates a temporary common-code object, initialises it with the session, asks whether the
    ''' bbprodRESearch product is present, then closes and releases it before mapping the answer to
    ''' the enum.
    ''' </summary>
    Public Function RESearchFlag() As Utils.RESearchFlag
        Dim objCLic As Eltelix.PIA.RE7.RELibB.CCommonCode
        Dim bResult As Boolean
        objCLic = CType(SafeComNew(moSC, "RELibB7.CCommonCode", True), Eltelix.PIA.RE7.RELibB.CCommonCode)
        objCLic.Init(moSC)
        bResult = objCLic.ProductIs(EBBProductTypes.bbprodRESearch)
        objCLic.CloseDown()
        If System.Runtime.InteropServices.Marshal.IsComObject(objCLic) Then System.Runtime.InteropServices.Marshal.ReleaseComObject(objCLic)
        objCLic = Nothing
        If bResult Then
            Return Utils.RESearchFlag.resRESearchInstalled
        Else
            Return Utils.RESearchFlag.resRESearchNotInstalled
        End If
    End Function

    ''' <summary>
    ''' Linear scan that returns the first row whose fullhash equals msFullHash, or Nothing when no
    ''' row matches; DataTable column lookup falls back to a case-insensitive match, so "fullhash"
    ''' finds a "FullHash" column.
    ''' </summary>
    Private Function positionDataRow() As DataRow

        For Each dr As DataRow In moDT.Rows
            If dr("fullhash") = msFullHash Then
                Return dr
            End If
        Next dr
        Return Nothing

    End Function

    Private Function FixupNotes(ByVal notes As String, ByVal matchCodeNotes As String) As String

        ' A total of exactly 1000 also takes the truncation branch. Example: 980 characters of
        ' notes and a 30-character match code give 980+2+30=1012, so the notes are cut to
        ' 1000-(33+2+30)=935 characters; adding the 33-character marker, CRLF and match code
        ' brings the result back to exactly 1000.
        If (notes.Length + vbCrLf.Length + matchCodeNotes.Length) >= 1000 Then

            notes = notes.Substring(0, (1000 - ("... (exceeds maximum note length)".Length + vbCrLf.Length + matchCodeNotes.Length)))
            notes = notes + "... (exceeds maximum note length)" + vbCrLf + matchCodeNotes
        Else
            notes = notes + vbCrLf + matchCodeNotes
        End If

        Return notes

    End Function

End Class
