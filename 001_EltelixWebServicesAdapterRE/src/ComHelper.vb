' Small COM helpers: one creates an object by a known prog ID in the same apartment as a session
' context, and one releases a runtime callable wrapper. ReleaseComObject returns the remaining
' reference count, or -1 for Nothing or a non-COM object.
Imports Eltelix.PIA.RE7.BBInterfaces

Friend Class ComHelper
    Private Sub New()
    End Sub

    Public Shared Function CreateInSameApartment(Of T)(sessionContext As IBBSessionContext, progId As ProgId) As T
        ' The session context must also implement IBBCOMRoomate; if it does not, the cast throws
        ' InvalidCastException.
        Return DirectCast(DirectCast(sessionContext, IBBCOMRoomate).CreateObjectInSameApartment(GetProgId(progId)), T)
    End Function


    Public Shared Function ReleaseComObject(obj As Object) As Integer
        If obj IsNot Nothing AndAlso System.Runtime.InteropServices.Marshal.IsComObject(obj) Then
            Return System.Runtime.InteropServices.Marshal.ReleaseComObject(obj)
        Else
            'No object, return something silly
            Return -1
        End If

    End Function

    Private Shared Function GetProgId(progId As ProgId) As String
        Select Case progId
            Case ComHelper.ProgId.CQueryServer
                Return "requex7.cqueryserver"
            Case ComHelper.ProgId.CSqlStmt
                Return "requex7.csqlstmt"
            ' An unknown enum value maps to an empty prog ID.
            Case Else
                Return String.Empty
        End Select
    End Function


    Public Enum ProgId
        CQueryServer
        CSqlStmt
    End Enum
End Class
