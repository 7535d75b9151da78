' Stand-in for the RE7 host's database text streams (REAPI7.CDBTextStreams / CDBTextStream): named
' texts kept in TXTSTREAM (ID, NAME) and TXTBLOCK (ID, TXTSTREAMID, TXT, SEQUENCE), one block per
' stream, written in the session's transaction. The plug-ins keep their settings in them.

Namespace REAPI

    Public Class CDBTextStreams
        Private _sc As Object

        Public Sub Init(ByVal oSessionContext As Object)
            _sc = oSessionContext
        End Sub

        ''' <summary>The stream of this name; it is created (empty) when it doesn't exist yet.</summary>
        Public Function OpenStream(ByVal sName As String) As CDBTextStream
            Return New CDBTextStream(_sc, StreamID(sName))
        End Function

        Private Function StreamID(ByVal sName As String) As Integer
            Dim id As Object = Host.Scalar(_sc, "SELECT ID FROM TXTSTREAM WHERE NAME = @p0", sName)
            If id Is Nothing Then
                id = Host.InsertRow(_sc, "TXTSTREAM", New Dictionary(Of String, Object) From {{"NAME", sName}})
            End If
            Return CInt(id)
        End Function

        Public Sub CloseDown()
            _sc = Nothing
        End Sub
    End Class

    Public Class CDBTextStream
        Private _sc As Object
        Private ReadOnly _id As Integer

        Friend Sub New(ByVal sc As Object, ByVal id As Integer)
            _sc = sc
            _id = id
        End Sub

        Public Function ReadAll() As String
            Dim t As DataTable = Host.Query(_sc, "SELECT TXT FROM TXTBLOCK WHERE TXTSTREAMID = @p0 ORDER BY SEQUENCE", _id)
            Return String.Concat(t.Rows.Cast(Of DataRow)().Select(Function(r) If(r(0) Is DBNull.Value, "", CStr(r(0)))))
        End Function

        Public Sub Clear()
            Host.Exec(_sc, "DELETE FROM TXTBLOCK WHERE TXTSTREAMID = @p0", _id)
        End Sub

        ''' <summary>Appends the text as the stream's next block.</summary>
        Public Sub WriteText(ByVal sText As String)
            Dim seq As Object = Host.Scalar(_sc, "SELECT MAX(SEQUENCE) FROM TXTBLOCK WHERE TXTSTREAMID = @p0", _id)
            Host.InsertRow(_sc, "TXTBLOCK", New Dictionary(Of String, Object) From {{"TXTSTREAMID", _id}, {"TXT", sText}, {"SEQUENCE", If(seq Is Nothing, 1, CInt(seq) + 1)}})
        End Sub

        Public Sub CloseDown()
            _sc = Nothing
        End Sub
    End Class

End Namespace
