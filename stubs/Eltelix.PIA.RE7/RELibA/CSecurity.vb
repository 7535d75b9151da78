' Stand-in for the RE7 host's security object (IBBSecurityAccess): supervisors
' (USERS.HASSUPERVISORRIGHTS) may do everything; another user too, except where USERRIGHTS
' (USER_ID, SECTOR, ACCESS) holds ACCESS = 0 for that sector.

Namespace RELibA

    Partial Friend Class CSecurity
        Implements IBBSecurityAccess

        Private ReadOnly _session As CStandardSessionContext

        Friend Sub New(ByVal session As CStandardSessionContext)
            _session = session
        End Sub

        Public Function HasSuperVisorRights(Optional ByVal UserID As Integer = 0) As Boolean Implements IBBSecurityAccess.HasSuperVisorRights
            If UserID = 0 Then UserID = _session.CurrentUserID
            Dim v As Object = Host.Scalar(_session, "SELECT HASSUPERVISORRIGHTS FROM USERS WHERE USER_ID = @p0", UserID)
            Return v IsNot Nothing AndAlso CInt(v) <> 0
        End Function

        ''' <summary>Access the current user has to a sector (a supervisor: all).</summary>
        Private Function Rights(ByVal sector As Integer) As Integer
            If HasSuperVisorRights() OrElse _session.Bypasses("BYPASS_ALL", "BYPASS_SECURITY", "DV_BYPASS_SECURITY_CHECKS") Then Return -1
            Dim v As Object = Host.Scalar(_session, "SELECT ACCESS FROM USERRIGHTS WHERE USER_ID = @p0 AND SECTOR = @p1", _session.CurrentUserID, sector)
            Return If(v Is Nothing, -1, CInt(v))
        End Function

        Public Function AccessTo(ByVal lSector As Integer, Optional ByVal lSpecific As Integer = 0) As Boolean
            Return Rights(lSector) <> 0
        End Function

        Public Function AccessToConstituent(ByVal lSector As Integer, ByVal lAccess As Integer, ByVal lRecordID As Integer) As Integer
            Return If(Rights(lSector) <> 0, 1, 0)
        End Function

        Public Function AccessToCodeTables(ByVal lTableNumber As Integer, ByVal lSpecific As Integer) As Boolean
            Return Rights(lTableNumber) <> 0
        End Function

        Public Function AccessToReports(ByVal lProduct As Integer, ByVal lGroup As Integer, ByVal lReport As Integer, ByVal lSpecific As Integer) As Boolean
            Return Rights(lGroup) <> 0
        End Function

        Public Function AccessToDashboards(ByVal lAccess As Integer) As Boolean
            Return HasSuperVisorRights()
        End Function

        ''' <summary>True where a non-supervisor has a USERRIGHTS row that takes a right away.</summary>
        Public Function HasFeatureAccessRestrictions(Optional ByVal lFeature As Object = Nothing, Optional ByVal lSpecific As Object = Nothing, Optional ByVal bUnused As Boolean = False) As Boolean
            If HasSuperVisorRights() OrElse _session.Bypasses("BYPASS_ALL", "BYPASS_SECURITY", "DV_BYPASS_SECURITY_CHECKS") Then Return False
            Return CInt(Host.Scalar(_session, "SELECT COUNT(*) FROM USERRIGHTS WHERE USER_ID = @p0 AND ACCESS = 0", _session.CurrentUserID)) > 0
        End Function

    End Class

End Namespace
