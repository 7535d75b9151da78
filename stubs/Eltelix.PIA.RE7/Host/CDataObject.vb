' Stand-in for the RE7 host's data objects (records, table entries, addresses, phones,
' attributes): one row of an RE7 table, its fields read and written by field number (the enum the
' callers pass), loaded by ID and saved in the session's transaction.

Namespace Host

    Public MustInherit Class CDataObject
        Implements IBBDataObject

        Protected _sc As Object
        Private ReadOnly _table As String
        Private ReadOnly _idColumn As String
        Private ReadOnly _columnOf As Func(Of Object, String)
        Private _row As New Dictionary(Of String, Object)(StringComparer.OrdinalIgnoreCase)
        Private ReadOnly _changed As New Dictionary(Of String, Object)(StringComparer.OrdinalIgnoreCase)
        Private _id As Integer

        ''' <summary>table: the RE7 table; columns: field number to column.</summary>
        Protected Sub New(ByVal table As String, ByVal idColumn As String, ByVal columns As IDictionary(Of Integer, String))
            Me.New(table, idColumn, Function(f)
                                        Dim col As String = Nothing
                                        If Not columns.TryGetValue(CInt(f), col) Then Throw New ArgumentException(table & " has no field " & CInt(f) & ".")
                                        Return col
                                    End Function)
        End Sub

        ''' <summary>columnOf: the column of a field ("COL", "COL@table" for a code table entry
        ''' shown as its description, "COL@-table" for a static table's item, "#NAME" for a field the object computes).</summary>
        Friend Sub New(ByVal table As String, ByVal idColumn As String, ByVal columnOf As Func(Of Object, String))
            _table = table
            _idColumn = idColumn
            _columnOf = columnOf
        End Sub

        Public Property Tag As String Implements IBBDataObject.Tag

        Private Property IBBDataObject_Fields(ByVal lFieldConstant As Integer) As Object Implements IBBDataObject.Fields
            Get
                Return Fields(lFieldConstant)
            End Get
            Set(ByVal value As Object)
                Fields(lFieldConstant) = value
            End Set
        End Property

        Public ReadOnly Property Count As Integer Implements IBBDataObject.Count
            Get
                Return _row.Count
            End Get
        End Property

        Public ReadOnly Property Initialized As Boolean Implements IBBDataObject.Initialized
            Get
                Return _sc IsNot Nothing
            End Get
        End Property

        Public ReadOnly Property MetaField As IBBMetaField Implements IBBDataObject.MetaField
            Get
                Return Nothing
            End Get
        End Property

        Public Overridable Sub Validate() Implements IBBDataObject.Validate
        End Sub

        Public Overridable Sub Init(ByVal oSessionContext As Object)
            _sc = oSessionContext
        End Sub

        ''' <summary>The row's ID; 0 until it is loaded or first saved.</summary>
        Public ReadOnly Property ID As Integer
            Get
                Return _id
            End Get
        End Property

        Public ReadOnly Property Dirty As Boolean Implements IBBDataObject.Dirty
            Get
                Return _changed.Count > 0
            End Get
        End Property

        Public Overridable Overloads Sub Load(ByVal lID As Integer)
            Dim t As DataTable = Query(_sc, "SELECT * FROM " & _table & " WHERE " & _idColumn & " = @p0", lID)
            If t.Rows.Count = 0 Then Throw New ArgumentException("There is no " & _table & " row with ID " & lID & ".")
            LoadRow(t.Rows(0))
        End Sub

        ''' <summary>Loads the row, read-only when asked; True when it was loaded.</summary>
        Public Overloads Function Load(ByVal lID As Integer, ByVal bReadOnly As Boolean) As Boolean
            Load(lID)
            SetReadOnly(bReadOnly)
            Return True
        End Function

        Protected Overridable Sub SetReadOnly(ByVal bReadOnly As Boolean)
        End Sub

        Friend Sub LoadRow(ByVal r As DataRow)
            _row = New Dictionary(Of String, Object)(StringComparer.OrdinalIgnoreCase)
            For Each c As DataColumn In r.Table.Columns
                _row(c.ColumnName) = If(r(c) Is DBNull.Value, Nothing, r(c))
            Next
            _changed.Clear()
            _id = CInt(_row(_idColumn))
        End Sub

        ''' <summary>A field by its number; a text or code-table field that holds nothing reads as "",
        ''' another kind as Nothing.</summary>
        Default Public Overridable Property Fields(ByVal lField As Object) As Object
            Get
                Return GetSpec(_columnOf(lField))
            End Get
            Set(ByVal value As Object)
                SetSpec(_columnOf(lField), value)
            End Set
        End Property

        Friend Function GetSpec(ByVal col As String) As Object
            If col.StartsWith("#") Then Return GetComputed(col)
            Dim table As Integer = 0
            If col.Contains("@") Then
                table = CInt(col.Split("@"c)(1))
                col = col.Split("@"c)(0)
            End If
            Dim v As Object = Column(col)
            If v Is Nothing Then Return If(table <> 0 OrElse IsTextColumn(col), "", Nothing)
            If table < 0 Then Return If(Host.Scalar(_sc, "SELECT DESCRIPTION FROM STATICTABLEENTRIES WHERE TABLENUMBER = @p0 AND ITEMID = @p1 AND LOCALTABLE = 0", -table, CInt(v)), "")
            If table <> 0 Then Return If(Host.Scalar(_sc, "SELECT LONGDESCRIPTION FROM TABLEENTRIES WHERE TABLEENTRIESID = @p0", CInt(v)), "")
            Return v
        End Function

        Friend Sub SetSpec(ByVal col As String, ByVal value As Object)
            If col.StartsWith("#") Then
                SetComputed(col, value)
                Return
            End If
            If col.Contains("@") Then
                Dim table As Integer = CInt(col.Split("@"c)(1))
                col = col.Split("@"c)(0)
                If value IsNot Nothing AndAlso Not IsNumeric(value) AndAlso CStr(value) <> "" Then
                    Dim id As Object = If(table < 0, Host.Scalar(_sc, "SELECT ITEMID FROM STATICTABLEENTRIES WHERE TABLENUMBER = @p0 AND DESCRIPTION = @p1 AND LOCALTABLE = 0", -table, CStr(value)),
                                          Host.Scalar(_sc, "SELECT TABLEENTRIESID FROM TABLEENTRIES WHERE CODETABLESID = @p0 AND LONGDESCRIPTION = @p1", table, CStr(value)))
                    If id Is Nothing Then Throw New ArgumentException("'" & CStr(value) & "' is not an entry of code table " & table & ".")
                    value = id
                ElseIf CStr(value) = "" Then
                    value = Nothing
                End If
            End If
            If TypeOf value Is Boolean Then value = If(CBool(value), -1, 0)
            _changed(col) = value
        End Sub

        Private Shared ReadOnly ColumnTypes As New Dictionary(Of String, DataColumnCollection)(StringComparer.OrdinalIgnoreCase)

        ''' <summary>Whether the column holds text (an empty one reads as ""; other kinds read as Nothing).</summary>
        Private Function IsTextColumn(ByVal col As String) As Boolean
            Dim cols As DataColumnCollection = Nothing
            SyncLock ColumnTypes
                If Not ColumnTypes.TryGetValue(_table, cols) Then
                    cols = Query(_sc, "SELECT * FROM " & _table & " WHERE 1 = 0").Columns
                    ColumnTypes(_table) = cols
                End If
            End SyncLock
            Return Not cols.Contains(col) OrElse cols(col).DataType Is GetType(String)
        End Function

        Protected Overridable Function GetComputed(ByVal name As String) As Object
            Throw New ArgumentException(name)
        End Function

        Protected Overridable Sub SetComputed(ByVal name As String, ByVal value As Object)
            Throw New ArgumentException(name & " is read-only.")
        End Sub

        ''' <summary>Raw column value by name (Nothing when unset).</summary>
        Protected Friend Function Column(ByVal name As String) As Object
            Dim v As Object = Nothing
            If _changed.TryGetValue(name, v) Then Return v
            _row.TryGetValue(name, v)
            Return v
        End Function

        Protected Friend Sub SetColumn(ByVal name As String, ByVal value As Object)
            _changed(name) = value
        End Sub

        ''' <summary>Writes the changed fields: a new row for an object not yet saved.</summary>
        Public Overridable Sub Save()
            If _id = 0 AndAlso Column("DATE_ADDED") Is Nothing AndAlso HasDates Then SetColumn("DATE_ADDED", Now)
            If HasDates Then SetColumn("DATE_LAST_CHANGED", Now)
            Dim values As New Dictionary(Of String, Object)(_changed, StringComparer.OrdinalIgnoreCase)
            If _id = 0 Then
                _id = InsertRow(_sc, _table, _idColumn, values)
            Else
                UpdateRow(_sc, _table, _idColumn, _id, values)
            End If
            For Each kv As KeyValuePair(Of String, Object) In values
                _row(kv.Key) = kv.Value
            Next
            _row(_idColumn) = _id
            _changed.Clear()
        End Sub

        ''' <summary>The table has DATE_ADDED and DATE_LAST_CHANGED.</summary>
        Protected Overridable ReadOnly Property HasDates As Boolean
            Get
                Return False
            End Get
        End Property

        Public Overridable Sub Delete()
            If _id <> 0 Then Exec(_sc, "DELETE FROM " & _table & " WHERE " & _idColumn & " = @p0", _id)
            _id = 0
        End Sub

        Public Overridable Sub CloseDown() Implements IBBDataObject.CloseDown
            _sc = Nothing
        End Sub

    End Class

End Namespace
