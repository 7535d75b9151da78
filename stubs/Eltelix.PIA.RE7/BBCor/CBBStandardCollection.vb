' Stand-in for the RE7 host's keyed collection (BBCor7.CBBStandardCollection, as IBBSortedCollection
' and IBBStandardCollection): items by key, kept in the order of their sort keys (then of adding).
Imports System.Runtime.InteropServices

Namespace BBCor

    <ProgId("BBCor7.CBBStandardCollection")>
    Public Class CBBStandardCollection
        Implements IBBSortedCollection, IBBStandardCollection

        Private ReadOnly _items As New List(Of Tuple(Of String, Object, Object))

        Public Sub Add(ByVal Item As Object, Optional ByVal Key As Object = Nothing, Optional ByVal SortKey As Object = Nothing) Implements IBBSortedCollection.Add
            Dim k As String = If(Key Is Nothing, CStr(_items.Count + 1), CStr(Key))
            If Exists(k) Then Throw New ArgumentException("The key is already in the collection: " & k)
            _items.Add(Tuple.Create(k, Item, SortKey))
        End Sub

        Private Function Sorted() As List(Of Tuple(Of String, Object, Object))
            Return _items.Select(Function(t, i) New With {t, i}).OrderBy(Function(x) If(x.t.Item3 Is Nothing, Double.MaxValue, Val(x.t.Item3))).ThenBy(Function(x) x.i).Select(Function(x) x.t).ToList()
        End Function

        ''' <summary>By key, or by 1-based position.</summary>
        Default Public ReadOnly Property Item(ByVal Key As Object) As Object Implements IBBSortedCollection.Item
            Get
                If TypeOf Key Is String Then Return _items.First(Function(t) String.Equals(t.Item1, CStr(Key), StringComparison.OrdinalIgnoreCase)).Item2
                Return Sorted()(CInt(Key) - 1).Item2
            End Get
        End Property

        Public ReadOnly Property Count As Integer Implements IBBSortedCollection.Count
            Get
                Return _items.Count
            End Get
        End Property

        Public Function Exists(ByVal Key As Object) As Boolean Implements IBBSortedCollection.Exists
            Return _items.Any(Function(t) String.Equals(t.Item1, CStr(Key), StringComparison.OrdinalIgnoreCase))
        End Function

        Public Function Keys() As Object Implements IBBSortedCollection.Keys
            Return Sorted().Select(Function(t) t.Item1).ToArray()
        End Function

        Public Sub RemoveAll() Implements IBBSortedCollection.RemoveAll
            _items.Clear()
        End Sub

        ' The same collection through the host's standard collection interface.
        Private Sub IBBStandardCollection_Add(ByRef Item As Object, ByVal Key As String) Implements IBBStandardCollection.Add
            Add(Item, Key)
        End Sub
        Private Property IBBStandardCollection_Item(ByVal Index As Object) As Object Implements IBBStandardCollection.Item
            Get
                Return Item(Index)
            End Get
            Set(ByVal value As Object)
                Dim i As Integer = If(TypeOf Index Is String, _items.FindIndex(Function(t) String.Equals(t.Item1, CStr(Index), StringComparison.OrdinalIgnoreCase)), _items.IndexOf(Sorted()(CInt(Index) - 1)))
                _items(i) = Tuple.Create(_items(i).Item1, value, _items(i).Item3)
            End Set
        End Property
        Private ReadOnly Property IBBStandardCollection_Count As Integer Implements IBBStandardCollection.Count
            Get
                Return Count
            End Get
        End Property
        Private Function IBBStandardCollection_Exists(ByVal Key As Object) As Boolean Implements IBBStandardCollection.Exists
            Return Exists(Key)
        End Function
        Private Sub IBBStandardCollection_RemoveAll() Implements IBBStandardCollection.RemoveAll
            RemoveAll()
        End Sub

        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return Sorted().Select(Function(t) t.Item2).GetEnumerator()
        End Function
    End Class

End Namespace
