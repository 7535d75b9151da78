' Stand-in for the RE7 host's data layer: every host object reaches the RE7 database through the
' SQL connection of its session (opened by SuperData7_2.CSuperData.Init), inside the session's
' transaction when the Transactor has one open. Values always go in as parameters.
Imports System.Data.SqlClient
Imports Eltelix.PIA.RE7.RELibA

Namespace Host

    Friend Module HostDb

        ''' <summary>The stand-in session behind a session object the callers pass around.</summary>
        Friend Function SessionOf(ByVal sc As Object) As CStandardSessionContext
            Dim s As CStandardSessionContext = TryCast(sc, CStandardSessionContext)
            If s Is Nothing Then Throw New InvalidOperationException("Not a session of the RE7 host stand-in.")
            Return s
        End Function

        Friend Function NewCommand(ByVal sc As Object, ByVal sql As String, ByVal ParamArray values() As Object) As SqlCommand
            Dim s As CStandardSessionContext = SessionOf(sc)
            Dim cmd As SqlCommand = s.Connection.CreateCommand()
            cmd.CommandText = sql
            cmd.Transaction = s.CurrentTransaction
            For i As Integer = 0 To values.Length - 1
                Dim v As Object = values(i)
                cmd.Parameters.AddWithValue("@p" & i, If(v Is Nothing, DBNull.Value, v))
            Next
            Return cmd
        End Function

        Friend Function Query(ByVal sc As Object, ByVal sql As String, ByVal ParamArray values() As Object) As DataTable
            Using cmd As SqlCommand = NewCommand(sc, sql, values)
                Using r As SqlDataReader = cmd.ExecuteReader()
                    Dim t As New DataTable()
                    t.Load(r)
                    Return t
                End Using
            End Using
        End Function

        Friend Function Scalar(ByVal sc As Object, ByVal sql As String, ByVal ParamArray values() As Object) As Object
            Using cmd As SqlCommand = NewCommand(sc, sql, values)
                Dim o As Object = cmd.ExecuteScalar()
                Return If(o Is DBNull.Value, Nothing, o)
            End Using
        End Function

        Friend Function Exec(ByVal sc As Object, ByVal sql As String, ByVal ParamArray values() As Object) As Integer
            Using cmd As SqlCommand = NewCommand(sc, sql, values)
                Return cmd.ExecuteNonQuery()
            End Using
        End Function

        ''' <summary>Inserts a row built from the column/value pairs and returns its new ID.</summary>
        Friend Function InsertRow(ByVal sc As Object, ByVal table As String, ByVal values As IDictionary(Of String, Object)) As Integer
            Return InsertRow(sc, table, "ID", values)
        End Function

        Friend Function InsertRow(ByVal sc As Object, ByVal table As String, ByVal idColumn As String, ByVal values As IDictionary(Of String, Object)) As Integer
            Dim cols As New List(Of String)(values.Keys)
            Dim names As String = String.Join(", ", cols)
            Dim marks As String = String.Join(", ", cols.Select(Function(c, i) "@p" & i))
            ' The new row's ID comes back in the same batch (SCOPE_IDENTITY is this connection's).
            If cols.Count = 0 Then
                Return CInt(Scalar(sc, "INSERT INTO " & table & " DEFAULT VALUES; SELECT SCOPE_IDENTITY()"))
            End If
            Return CInt(Scalar(sc, "INSERT INTO " & table & " (" & names & ") VALUES (" & marks & "); SELECT SCOPE_IDENTITY()", cols.Select(Function(c) values(c)).ToArray()))
        End Function

        ''' <summary>Updates the given columns of the row with this ID.</summary>
        Friend Sub UpdateRow(ByVal sc As Object, ByVal table As String, ByVal idColumn As String, ByVal id As Integer, ByVal values As IDictionary(Of String, Object))
            If values.Count = 0 Then Return
            Dim cols As New List(Of String)(values.Keys)
            Dim sets As String = String.Join(", ", cols.Select(Function(c, i) c & " = @p" & i))
            Dim args As New List(Of Object)(cols.Select(Function(c) values(c)))
            args.Add(id)
            Exec(sc, "UPDATE " & table & " SET " & sets & " WHERE " & idColumn & " = @p" & cols.Count, args.ToArray())
        End Sub

        ''' <summary>A row's value by column name, Nothing for DBNull or a column the table doesn't have.</summary>
        Friend Function ValueOf(ByVal row As DataRow, ByVal column As String) As Object
            If row Is Nothing OrElse column Is Nothing OrElse Not row.Table.Columns.Contains(column) Then Return Nothing
            Dim v As Object = row(column)
            Return If(v Is DBNull.Value, Nothing, v)
        End Function

    End Module

End Namespace
