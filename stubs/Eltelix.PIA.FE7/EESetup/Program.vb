' Stands in for the EE host's database setup: EESetup.exe [dbNumber] opens the database that
' HKLM\Software\Eltelix\AFNINI_<dbNumber>\General DSN names (ODBC.INI Server/Database) and creates the EE tables.
Imports Microsoft.Win32

Module Program
    Function Main(ByVal args() As String) As Integer
        Dim dbNumber = If(args.Length > 0, args(0), "1")
        Using key = Registry.LocalMachine.OpenSubKey("Software\Eltelix\AFNINI_" & dbNumber & "\General")
            If key Is Nothing Then
                Console.Error.WriteLine("No DSN under HKLM\Software\Eltelix\AFNINI_" & dbNumber & "\General")
                Return 1
            End If
            Dim dsn = CStr(key.GetValue("DSN"))
            Dim superData As New Eltelix.PIA.FE7.AFNSuperData.CSuperData()
            If Not superData.Init(dsn, "EESetup", "standin", Nothing) Then
                Console.Error.WriteLine("Cannot open the database of DSN " & dsn)
                Return 1
            End If
            Console.WriteLine("EE tables ready in the database of DSN " & dsn)
        End Using
        Return 0
    End Function
End Module
