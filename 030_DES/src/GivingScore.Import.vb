Partial Friend Class GivingScore

    ' Caches of the rating texts, data entry source ids and prospect rating code ids.
    Private _ratings As Dictionary(Of Integer, String)
    Private _ratingIDs As Dictionary(Of Integer, Integer)
    Private _prCodeIDs As Dictionary(Of Integer, Integer)

    ''' <summary>Code table of the constituents' prospect ratings.</summary>
    Private Const PR_CODE_TABLE As String = "Prospect Ratings"

    ''' <summary>Whether the host has the Giving Score report.</summary>
    Public ReadOnly Property ReportAvailable() As Boolean
        Get
            Try
                Dim report As Object = Common.CreateInSameApartment(_sc, Common.RepBo5_7_ProgID_GivingScoreReport)
                Marshal.ReleaseComObject(report)
                Return True
            Catch ex As Exception
                Return False
            End Try
        End Get
    End Property

    ''' <summary>
    ''' The prospect rating code ids of the four ratings, indexed by Common.DESRating (0 when the
    ''' code table has no entry of that text).
    ''' </summary>
    Private Function GetPRCodeTableGSID() As Integer()
        Dim ids(4) As Integer
        ids(Common.DESRating.VIP) = _cts.GetTableEntryID("VIP", PR_CODE_TABLE)
        ids(Common.DESRating.Fan) = _cts.GetTableEntryID("Fan", PR_CODE_TABLE)
        ids(Common.DESRating.Acquaintance) = _cts.GetTableEntryID("Acquaintance", PR_CODE_TABLE)
        ids(Common.DESRating.Longshot) = _cts.GetTableEntryID("Long-Shot", PR_CODE_TABLE)
        Return ids
    End Function

    ''' <summary>
    ''' One result row: SystemRecordID (column 0) and the rating 1 to 4 (last column). The
    ''' rating goes onto the constituent as an attribute (its text, with the rating's prospect
    ''' rating code as comment) and the report shows its text.
    ''' </summary>
    Protected Overrides Sub ImportRow(ByVal data As DataRow, ByRef report As ControlReportValues, ByVal reportOnly As Boolean)
        Dim key As String = CStr(data.Item(0))
        Dim rating As Long = CLng(Val(data.Item(data.Table.Columns.Count - 1)))
        report = New ControlReportValues(key, GetRatingText(rating))
        Dim rec As Eltelix.PIA.RE7.ConstitData.CRecord = Nothing
        Try
            rec = GetReDataObjects(key, "")
            report.SetValues(Val(rec.Fields(Eltelix.PIA.RE7.BBInterfaces.ERECORDSFields.EServ_Recordid_14)), rec.Fields(Eltelix.PIA.RE7.BBInterfaces.ERECORDSFields.EServ_Strsort_59), rec.Fields(Eltelix.PIA.RE7.BBInterfaces.ERECORDSFields.EServ_Namece_5), "", GetRatingText(rating))
            report.Change = "Update"
            AddAttribute(rec.Attributes, AddAttributeType(CType(1, Eltelix.PIA.RE7.BBInterfaces.bbAttributeRecordTypes)), GetRatingText(rating), CStr(GetPRCodeID(rating)), False)
            If reportOnly Then
                rec.Validate()
            Else
                rec.Save()
            End If
        Finally
            If rec IsNot Nothing Then
                rec.CloseDown()
                Marshal.ReleaseComObject(rec)
            End If
        End Try
    End Sub

End Class

''' <summary>Data entry source entries of the Giving Score ratings.</summary>
Friend Enum Data As Integer
    LongShot = 1
    Acquaintance = 2
    Fan = 3
    VIP = 4
End Enum
