' Stand-in for the RE7 host's gift collection (GiftData): the gifts of one constituent
' (FilterObject.ConstitRecordID), read from the GIFT table as BBREAPI gift objects.
Imports System.Runtime.InteropServices

Namespace GiftData

    Public Enum TopViewFilter_Gift
        GF_TVF_ALLGIFTS = 0
    End Enum

    Public Class CGiftFilter
        Public Property ConstitRecordID As Integer
    End Class

    Public Class CGift
        Inherits BBREAPI.CGift
    End Class

    <ProgId("GiftData7.CGifts")>
    Public Class CGifts
        Implements IEnumerable, IBBFieldDefer

        Private _sc As Object
        Public ReadOnly Property FilterObject As New CGiftFilter

        Public Sub Init(ByVal sc As Object, Optional ByVal filter As TopViewFilter_Gift = TopViewFilter_Gift.GF_TVF_ALLGIFTS, Optional ByVal extra As Object = Nothing, Optional ByVal readOnlyMode As Boolean = True)
            _sc = sc
        End Sub

        Public Sub DeferFields() Implements IBBFieldDefer.DeferFields
        End Sub
        Public Sub RequestException(ByVal lField As Object) Implements IBBFieldDefer.RequestException
        End Sub

        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Dim result As New List(Of CGift)
            For Each r As DataRow In Host.Query(_sc, "SELECT ID FROM GIFT WHERE CONSTIT_ID = @p0 ORDER BY ID", FilterObject.ConstitRecordID).Rows
                Dim g As New CGift()
                g.Init(_sc)
                g.Load(CInt(r(0)))
                result.Add(g)
            Next
            Return result.GetEnumerator()
        End Function

        Public Sub CloseDown()
            _sc = Nothing
        End Sub
    End Class

End Namespace
