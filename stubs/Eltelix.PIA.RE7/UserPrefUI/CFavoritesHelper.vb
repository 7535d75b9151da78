' Stand-in for the RE7 host's favourites helper (UserPrefUI7.CFavoritesHelper): marks a record as one
' of the current user's favourites (USERFAVORITES: USERSID, RECORDID, RECORDTYPE).
Imports System.Runtime.InteropServices

Namespace UserPrefUI

    <ProgId("UserPrefUI7.CFavoritesHelper")>
    Public Class CFavoritesHelper

        ''' <summary>Adds the data object's record to the session user's favourites (once).</summary>
        Public Sub QuickDataObjectFavorite(ByVal oSessionContext As Object, ByVal oDataObject As Object, Optional ByVal sDescription As String = "",
                                           Optional ByVal lReserved1 As Integer = 0, Optional ByVal lReserved2 As Integer = 0, Optional ByVal bSilent As Boolean = True)
            Dim userId As Integer = Host.SessionOf(oSessionContext).CurrentUserID
            Dim recordId As Integer = DirectCast(oDataObject, Host.CDataObject).ID
            If CInt(Host.Scalar(oSessionContext, "SELECT COUNT(*) FROM USERFAVORITES WHERE USERSID = @p0 AND RECORDID = @p1", userId, recordId)) > 0 Then Return
            Host.InsertRow(oSessionContext, "USERFAVORITES", "USERFAVORITESID", New Dictionary(Of String, Object) From {{"USERSID", userId}, {"RECORDID", recordId}, {"RECORDTYPE", 1}})
        End Sub

    End Class

End Namespace
