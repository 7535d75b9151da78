''' <summary>
''' Creates COM objects from this class's ProgId enum through the session's same-apartment factory,
''' and releases COM references. CreateInSameApartment maps the enum to a ProgId string with
''' GetProgId, asks the session context's roommate interface to build the object, and casts the
''' result to T. ReleaseComObject is the matching cleanup call.
''' </summary>
Friend Class ComHelper
    Private Sub New()
    End Sub
    Public Enum ProgId
        CQueryServer = 0
        CSqlStmt = 1
    End Enum

    Public Shared Function CreateInSameApartment(Of T)(ByVal sessionContext As Eltelix.PIA.RE7.BBInterfaces.IBBSessionContext, ByVal progId As ComHelper.ProgId) As T
        Dim comRoommate As Eltelix.PIA.RE7.BBInterfaces.IBBCOMRoomate
        comRoommate = DirectCast(sessionContext, Eltelix.PIA.RE7.BBInterfaces.IBBCOMRoomate)
        Return DirectCast(comRoommate.CreateObjectInSameApartment(ComHelper.GetProgId(progId)), T)
    End Function

    Public Shared Function ReleaseComObject(ByVal obj As Object) As Integer
        If obj IsNot Nothing Then
            Return System.Runtime.InteropServices.Marshal.ReleaseComObject(obj)
        Else
            ' Marshal.ReleaseComObject returns the remaining reference count, which is never
            ' negative, so -1 marks that no object was passed.
            Return -1
        End If
    End Function

    Private Shared Function GetProgId(ByVal id As ComHelper.ProgId) As String
        Select Case id
            Case ComHelper.ProgId.CQueryServer
                Return "requex7.cqueryserver"
            Case ComHelper.ProgId.CSqlStmt
                Return "requex7.csqlstmt"
            Case Else
                Return String.Empty
        End Select
    End Function
End Class
