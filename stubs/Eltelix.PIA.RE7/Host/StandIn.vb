' Stand-in setup of the RE7 host: opens a session the way the host does on start (registry root of
' the database number, its DSN, the SuperData under the host's access key, the user) and creates
' the RE7 tables of the host objects (with try data in an empty database).
Imports System.IO
Imports System.Reflection
Imports Microsoft.Win32
Imports Eltelix.PIA.RE7.RELibA
Imports Eltelix.PIA.RE7.SuperData7_2

Namespace Host

    Public Module StandIn

        ''' <summary>The key the host registers its SuperData under (the one 003 asks for).</summary>
        Public Const SuperDataKey As String = "DateSerial"

        ''' <summary>A session on database number n (HKLM Software\Eltelix\REINI_n\General\DSN) for the
        ''' named user; the tables are created first when createTables is set.</summary>
        Public Function OpenSession(ByVal databaseNumber As Integer, ByVal userName As String, Optional ByVal createTables As Boolean = False) As CStandardSessionContext
            Dim sc As New CStandardSessionContext()
            sc.RegRoot = "Software\Eltelix\REINI_" & databaseNumber
            Dim dsn As String
            SyncLock GetType(Registry)
                Using k As RegistryKey = Registry.LocalMachine.OpenSubKey(sc.RegRoot & "\General")
                    If k Is Nothing OrElse k.GetValue("DSN") Is Nothing Then Throw New InvalidOperationException("No DSN for database " & databaseNumber & " (HKLM\" & sc.RegRoot & "\General).")
                    dsn = CStr(k.GetValue("DSN"))
                End Using
            End SyncLock
            Dim sd As New CSuperData()
            If Not sd.Init(dsn, "REUSER", "", Nothing) Then Throw New InvalidOperationException("Cannot open the database of DSN " & dsn & ".")
            sc.SetSuperData(SuperDataKey, sd)
            If createTables Then StandIn.CreateTables(sc)
            Dim id As Object = Scalar(sc, "SELECT USER_ID FROM USERS WHERE NAME = @p0", userName)
            If id Is Nothing Then Throw New InvalidOperationException("No user " & userName & " in the RE7 database.")
            sc.CurrentUserID = CInt(id)
            Return sc
        End Function

        ''' <summary>Creates the RE7 tables that are missing; loads the try data into an empty database.</summary>
        Public Sub CreateTables(ByVal sc As CStandardSessionContext)
            RunScript(sc, "re7-schema.sql")
            If CInt(Scalar(sc, "SELECT COUNT(*) FROM GENERAL_INFORMATION")) = 0 Then RunScript(sc, "re7-sample.sql")
        End Sub

        Private Sub RunScript(ByVal sc As CStandardSessionContext, ByVal name As String)
            Dim text As String
            Using s As Stream = GetType(StandIn).Assembly.GetManifestResourceStream(name)
                Using r As New StreamReader(s)
                    text = r.ReadToEnd()
                End Using
            End Using
            For Each batch As String In text.Split({vbLf & "GO" & vbLf, vbLf & "GO" & vbCrLf}, StringSplitOptions.RemoveEmptyEntries)
                Dim sql As String = String.Join(vbLf, batch.Split({vbLf}, StringSplitOptions.None).Where(Function(l) Not l.TrimStart().StartsWith("--")))
                Dim m As System.Text.RegularExpressions.Match = System.Text.RegularExpressions.Regex.Match(sql, "^\s*create (?:table|view) (dbo\.\w+)", System.Text.RegularExpressions.RegexOptions.IgnoreCase)
                If m.Success AndAlso TableExists(sc, m.Groups(1).Value) Then Continue For
                Dim proc As System.Text.RegularExpressions.Match = System.Text.RegularExpressions.Regex.Match(sql, "^\s*create (?:procedure|function) (dbo\.\w+)", System.Text.RegularExpressions.RegexOptions.IgnoreCase)
                If proc.Success AndAlso ProcedureExists(sc, proc.Groups(1).Value) Then Continue For
                If sql.Trim().Length > 0 Then Exec(sc, sql)
            Next
        End Sub

        ''' <summary>Whether the procedure or function is there (as sysobjects lists it).</summary>
        Private Function ProcedureExists(ByVal sc As CStandardSessionContext, ByVal name As String) As Boolean
            Try
                Return CInt(Scalar(sc, "SELECT COUNT(*) FROM sysobjects WHERE name = @p0", name.Substring(4))) > 0
            Catch ex As SqlClient.SqlException
                Return False
            End Try
        End Function

        Private Function TableExists(ByVal sc As CStandardSessionContext, ByVal table As String) As Boolean
            Try
                Query(sc, "SELECT COUNT(*) FROM " & table)
                Return True
            Catch ex As SqlClient.SqlException
                Return False
            End Try
        End Function

    End Module

End Namespace
