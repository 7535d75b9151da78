' Stands in for the FE7 host's data layer: the stand-in objects read and write the EE database through
' the session's super-data connection (System.Data.SqlClient on the SQL Server stand-in).
Imports System.Reflection

Namespace FE7

    ''' <summary>Creates the EE tables the stand-in objects and the web-services code use (plainest form).</summary>
    Public Module EEDatabase
        Public Sub EnsureSchema(ByVal conn As SqlConnection)
            Dim script As String
            Using s = GetType(EEDatabase).Assembly.GetManifestResourceStream("EESchema.sql")
                Using r As New IO.StreamReader(s)
                    script = r.ReadToEnd()
                End Using
            End Using
            For Each batch In Text.RegularExpressions.Regex.Split(script, "^\s*GO\s*$", Text.RegularExpressions.RegexOptions.Multiline)
                Dim m = Text.RegularExpressions.Regex.Match(batch, "^-- object: (\S+)\s*$", Text.RegularExpressions.RegexOptions.Multiline)
                If Not m.Success Then Continue For
                Using cmd = conn.CreateCommand()
                    cmd.CommandText = "select object_id(@name)"
                    cmd.Parameters.AddWithValue("@name", m.Groups(1).Value)
                    Dim id = cmd.ExecuteScalar()
                    If id IsNot Nothing AndAlso Not TypeOf id Is DBNull Then Continue For
                End Using
                Using cmd = conn.CreateCommand()
                    cmd.CommandText = batch.Substring(m.Index + m.Length).Trim()
                    cmd.ExecuteNonQuery()
                End Using
            Next
        End Sub
    End Module

    Friend Module Db
        Friend Function Data(ByVal sc As Object) As AFNSuperData.CSuperData
            Dim s = TryCast(sc, AFNLibA.cSimpleSessionContextClass)
            If s Is Nothing OrElse s.SuperData Is Nothing Then
                Throw New InvalidOperationException("The session context has no super data (database connection).")
            End If
            Return s.SuperData
        End Function

        Friend Function Cmd(ByVal sc As Object, ByVal sql As String, ByVal args() As Object) As SqlCommand
            Dim sd = Data(sc)
            Dim c = sd.Connection.CreateCommand()
            c.Transaction = sd.Transaction
            c.CommandText = sql
            For i = 0 To args.Length - 1
                c.Parameters.AddWithValue("@p" & i, If(args(i), DBNull.Value))
            Next
            Return c
        End Function

        Friend Function Rows(ByVal sc As Object, ByVal sql As String, ByVal ParamArray args() As Object) As List(Of Dictionary(Of String, Object))
            Dim result As New List(Of Dictionary(Of String, Object))
            Using c = Cmd(sc, sql, args)
                Using r = c.ExecuteReader()
                    While r.Read()
                        Dim row As New Dictionary(Of String, Object)(StringComparer.OrdinalIgnoreCase)
                        For i = 0 To r.FieldCount - 1
                            row(r.GetName(i)) = If(r.IsDBNull(i), Nothing, r.GetValue(i))
                        Next
                        result.Add(row)
                    End While
                End Using
            End Using
            Return result
        End Function

        Friend Function Scalar(ByVal sc As Object, ByVal sql As String, ByVal ParamArray args() As Object) As Object
            Using c = Cmd(sc, sql, args)
                Dim v = c.ExecuteScalar()
                Return If(TypeOf v Is DBNull, Nothing, v)
            End Using
        End Function

        Friend Sub Exec(ByVal sc As Object, ByVal sql As String, ByVal ParamArray args() As Object)
            Using c = Cmd(sc, sql, args)
                c.ExecuteNonQuery()
            End Using
        End Sub
    End Module

    ''' <summary>
    ''' One record of an EE table: fields (the host's Fields enums) map to columns; Load, Save and Delete
    ''' run parameterized SQL through the session's connection.
    ''' </summary>
    Public MustInherit Class EEDataObject
        Implements AFNInterfaces.IBBDataObject, AFNInterfaces.IBBOverride, AFNInterfaces.IBBWarningRule, AFNInterfaces.IBBSpecificRule

        Friend Sc As Object
        Private ReadOnly _table As String
        Private _keyField As Integer
        Private ReadOnly _cols As New Dictionary(Of Integer, String)
        Private ReadOnly _readOnly As New HashSet(Of Integer)
        Protected ReadOnly Vals As New Dictionary(Of Integer, Object)
        Private _dirty As Boolean
        Private _warnings As Boolean

        Protected Sub New(ByVal table As String)
            _table = table
        End Sub

        Protected Sub Map(ByVal field As Object, ByVal column As String, Optional ByVal isKey As Boolean = False, Optional ByVal isReadOnly As Boolean = False)
            _cols(CInt(field)) = column
            If isKey Then _keyField = CInt(field)
            If isReadOnly Then _readOnly.Add(CInt(field))
        End Sub

        Friend ReadOnly Property Id As Integer
            Get
                Dim v = GetField(_keyField)
                Return If(v Is Nothing, 0, CInt(v))
            End Get
        End Property

        ''' <summary>The select that reads one record by key (@p0); the columns carry the mapped names.</summary>
        Protected Overridable Function LoadSql() As String
            Return "select * from dbo." & _table & " where " & _cols(_keyField) & " = @p0"
        End Function

        Protected Function GetField(ByVal field As Object) As Object
            Dim v As Object = Nothing
            Vals.TryGetValue(CInt(field), v)
            Return v
        End Function

        Protected Sub SetField(ByVal field As Object, ByVal value As Object)
            If TypeOf value Is DBNull Then value = Nothing
            Dim old = GetField(field)
            If Not Object.Equals(old, value) Then
                Vals(CInt(field)) = value
                _dirty = True
            End If
        End Sub

        Friend Sub Fill(ByVal row As Dictionary(Of String, Object))
            For Each kv In _cols
                If row.ContainsKey(kv.Value) Then Vals(kv.Key) = row(kv.Value)
            Next
            _dirty = False
        End Sub

        Protected Sub DoLoad(ByVal id As Integer)
            Dim rows = Db.Rows(Sc, LoadSql(), id)
            If rows.Count = 0 Then Throw New Exception(String.Format("The {0} record with ID {1} does not exist.", _table, id))
            Vals.Clear()
            Fill(rows(0))
        End Sub

        ''' <summary>Values the record gets when it is first written (column -> value).</summary>
        Protected Overridable Sub OnInsert(ByVal values As Dictionary(Of String, Object))
        End Sub

        Protected Overridable Sub OnSave()
        End Sub

        Protected Sub DoSave()
            OnSave()
            Dim cols As New Dictionary(Of String, Object)(StringComparer.OrdinalIgnoreCase)
            For Each kv In _cols
                If kv.Key <> _keyField AndAlso Not _readOnly.Contains(kv.Key) AndAlso Vals.ContainsKey(kv.Key) Then cols(kv.Value) = Vals(kv.Key)
            Next
            Dim args = cols.Values.ToList()
            If Id = 0 Then
                OnInsert(cols)
                args = cols.Values.ToList()
                Dim names = cols.Keys.ToList()
                Dim sql = "insert into dbo." & _table & " (" & String.Join(", ", names) & ") values (" &
                          String.Join(", ", Enumerable.Range(0, names.Count).Select(Function(i) "@p" & i)) & "); select scope_identity()"
                Vals(_keyField) = CInt(Db.Scalar(Sc, sql, args.ToArray()))
            ElseIf cols.Count > 0 Then
                Dim names = cols.Keys.ToList()
                args.Add(Id)
                Dim sql = "update dbo." & _table & " set " & String.Join(", ", Enumerable.Range(0, names.Count).Select(Function(i) names(i) & " = @p" & i)) &
                          " where " & _cols(_keyField) & " = @p" & names.Count
                Db.Exec(Sc, sql, args.ToArray())
            End If
            _dirty = False
        End Sub

        Protected Sub DoDelete()
            Db.Exec(Sc, "delete from dbo." & _table & " where " & _cols(_keyField) & " = @p0", Id)
        End Sub

        Public Sub CloseDown() Implements AFNInterfaces.IBBDataObject.CloseDown
            Sc = Nothing
        End Sub

        Public ReadOnly Property Dirty As Boolean Implements AFNInterfaces.IBBDataObject.Dirty
            Get
                Return _dirty
            End Get
        End Property

        Private Property OverrideFields(ByVal field As Integer, ByVal overrideKey As String) As Object Implements AFNInterfaces.IBBOverride.Fields
            Get
                Return GetField(field)
            End Get
            Set(ByVal value As Object)
                SetField(field, value)
            End Set
        End Property

        Public Property OverrideAllWarnings As Boolean Implements AFNInterfaces.IBBWarningRule.OverrideAllWarnings
            Get
                Return _warnings
            End Get
            Set(ByVal value As Boolean)
                _warnings = value
            End Set
        End Property

        Public Overridable Function Valid(ByVal ruleNumber As Integer, ByRef result As Integer) As Boolean Implements AFNInterfaces.IBBSpecificRule.Valid
            result = 0
            Return True
        End Function
    End Class

    ''' <summary>A read-only row of an extended (joined) view; Fields(x) reads the column named after the enum member.</summary>
    Public MustInherit Class EEViewRow
        Implements AFNInterfaces.IBBDataObject
        Private ReadOnly _row As Dictionary(Of String, Object)

        Protected Sub New(ByVal row As Dictionary(Of String, Object))
            _row = row
        End Sub

        Protected Function GetField(ByVal field As [Enum]) As Object
            Dim name = field.ToString()
            name = name.Substring(name.LastIndexOf("_"c) + 1)
            Dim v As Object = Nothing
            _row.TryGetValue(name, v)
            Return v
        End Function

        Public Sub CloseDown() Implements AFNInterfaces.IBBDataObject.CloseDown
        End Sub

        Public ReadOnly Property Dirty As Boolean Implements AFNInterfaces.IBBDataObject.Dirty
            Get
                Return False
            End Get
        End Property
    End Class

    ''' <summary>The filter object of a host collection: FilterProperties(x) = value.</summary>
    Public Class EEFilter(Of T)
        Friend ReadOnly Values As New Dictionary(Of T, Object)

        Public Property FilterProperties(ByVal prop As T) As Object
            Get
                Dim v As Object = Nothing
                Values.TryGetValue(prop, v)
                Return v
            End Get
            Set(ByVal value As Object)
                Values(prop) = value
            End Set
        End Property

        Friend Function Value(ByVal prop As T, ByVal defaultValue As Object) As Object
            Dim v As Object = Nothing
            Return If(Values.TryGetValue(prop, v) AndAlso v IsNot Nothing, v, defaultValue)
        End Function
    End Class

End Namespace
