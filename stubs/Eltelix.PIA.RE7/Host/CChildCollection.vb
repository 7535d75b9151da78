' Stand-in for the RE7 host's child collections of a record (addresses, phones, attributes):
' 1-based items loaded from the parent's rows, added and removed in memory and written when the
' parent is saved.

Namespace Host

    Public MustInherit Class CChildCollection(Of T As CDataObject)
        Implements IEnumerable

        Protected _sc As Object
        Private _sql As String
        Private ReadOnly _parentId As Integer
        Private _items As List(Of T)
        Private ReadOnly _removed As New List(Of T)

        Friend Sub New(ByVal sc As Object, ByVal sql As String, ByVal parentId As Integer)
            _sc = sc
            _sql = sql
            _parentId = parentId
        End Sub

        Protected MustOverride Function LoadItem(ByVal id As Integer) As T
        Protected MustOverride Function NewItem() As T

        Private ReadOnly Property Items As List(Of T)
            Get
                If _items Is Nothing Then
                    _items = New List(Of T)
                    If _parentId <> 0 Then
                        For Each r As DataRow In Query(_sc, _sql, _parentId).Rows
                            _items.Add(LoadItem(CInt(r(0))))
                        Next
                    End If
                End If
                Return _items
            End Get
        End Property

        ''' <summary>Loads the items again with this SQL (another order).</summary>
        Protected Sub Reload(ByVal sql As String)
            _sql = sql
            _items = Nothing
        End Sub

        Public ReadOnly Property MetaField As IBBMetaField
            Get
                Return Nothing
            End Get
        End Property

        ''' <summary>True when an item has this ID.</summary>
        Public Function IsMember(ByVal lID As Integer) As Boolean
            Return Items.Any(Function(x) x.ID = lID)
        End Function

        Public ReadOnly Property Count As Integer
            Get
                Return Items.Count
            End Get
        End Property

        ''' <summary>By 1-based position, or by the item's ID given as a string.</summary>
        Default Public ReadOnly Property Item(ByVal Index As Object) As T
            Get
                If TypeOf Index Is String Then Return Items.First(Function(x) x.ID = CInt(Index))
                Return Items(CInt(Index) - 1)
            End Get
        End Property

        ''' <summary>A new item at the end, written when the parent is saved.</summary>
        Public Function Add() As T
            Dim x As T = NewItem()
            Items.Add(x)
            Return x
        End Function

        ''' <summary>Removes the item at this 1-based position (or the item itself).</summary>
        Public Sub Remove(ByVal Index As Object)
            Dim x As T = If(TypeOf Index Is T, DirectCast(Index, T), Item(Index))
            Items.Remove(x)
            _removed.Add(x)
        End Sub

        Friend Sub Save()
            For Each x As T In _removed
                x.Delete()
            Next
            _removed.Clear()
            For Each x As T In Items
                x.Save()
            Next
        End Sub

        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return Items.ToList().GetEnumerator()
        End Function
    End Class

End Namespace
