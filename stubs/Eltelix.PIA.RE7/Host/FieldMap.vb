' Part of the RE7 host objects stand-in: which table column a field number of a host enum is kept
' in, found through the enum's member names (every spelling the callers use is one of them).

Namespace Host

    Friend Class FieldMap
        Private ReadOnly _enumName As String
        Private ReadOnly _aliases As Dictionary(Of String, String)
        Private ReadOnly _cache As New Dictionary(Of Integer, String)
        Private _enumType As Type

        ''' <summary>enumName: the host enum a plain number is read in (an enum value is read in its own
        ''' enum, so the aliases may name members of several enums); aliases: member name
        ''' to column ("COL", "COL@table" for a code table entry shown as its description, "#NAME" computed).</summary>
        Friend Sub New(ByVal enumName As String, ByVal aliases As String)
            _enumName = enumName
            _aliases = New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase)
            For Each line As String In aliases.Split({";"c}, StringSplitOptions.RemoveEmptyEntries)
                Dim kv() As String = line.Split("="c)
                For Each name As String In kv(1).Split({","c}, StringSplitOptions.RemoveEmptyEntries)
                    _aliases(name.Trim()) = kv(0).Trim()
                Next
            Next
        End Sub

        Private Function EnumType(ByVal field As Object) As Type
            If field IsNot Nothing AndAlso field.GetType().IsEnum Then Return field.GetType()
            If _enumType Is Nothing Then
                For Each a As Reflection.Assembly In AppDomain.CurrentDomain.GetAssemblies()
                    If a.IsDynamic OrElse Not a.GetName().Name.StartsWith("Eltelix.PIA.RE7", StringComparison.Ordinal) Then Continue For
                    _enumType = a.GetTypes().FirstOrDefault(Function(t) t.IsEnum AndAlso t.Name = _enumName)
                    If _enumType IsNot Nothing Then Exit For
                Next
            End If
            Return _enumType
        End Function

        Friend Function ColumnOf(ByVal field As Object) As String
            Dim n As Integer = CInt(field)
            Dim col As String = Nothing
            Dim byDefault As Boolean = field Is Nothing OrElse Not field.GetType().IsEnum OrElse field.GetType().Name = _enumName
            If byDefault AndAlso _cache.TryGetValue(n, col) Then Return col
            Dim t As Type = EnumType(field)
            Dim names As New List(Of String)
            If t IsNot Nothing Then
                For Each name As String In [Enum].GetNames(t)
                    If Convert.ToInt64([Enum].Parse(t, name)) = n Then names.Add(name)
                Next
            End If
            For Each name As String In names
                If _aliases.TryGetValue(name, col) Then
                    If byDefault Then _cache(n) = col
                    Return col
                End If
            Next
            Throw New ArgumentException(If(t Is Nothing, _enumName, t.Name) & " field " & n & " (" & String.Join(", ", names) & ") is not kept by the RE7 host stand-in.")
        End Function
    End Class

End Namespace
