#Region " Configure Logging "

Namespace Logging
    ''' <summary>
    ''' Contains the various levels at which we can log
    ''' </summary>
    Public Enum LogLevel
        ''' <summary>
        ''' General logging
        ''' </summary>
        Core = 0

        ''' <summary>
        ''' Unusual data has been detected
        ''' </summary>
        Warning = 1

        ''' <summary>
        '''  A significant method entering and exiting point is logged along with the significant method's parameters
        ''' </summary>
        Verbose = 2

        ''' <summary>
        ''' When more information is needed to facilitate the debugging process
        ''' </summary>
        Debug = 3

        ' Spellings the callers use, each an alias of one level above.
        [Error] = Core
        Errors = Core
        Info = Core
        All = Debug
    End Enum
End Namespace

#End Region

''' <summary>
''' Shared helpers only. The private constructor prevents instances.
''' </summary>
Public NotInheritable Class ServiceHelper

    Public Const SERVICE_NAMESPACE As String = "http://eltelix.com/"

    Private Sub New()
    End Sub


    ''' <summary>
    ''' Pulls the database description to describe the database (i.e. Accounting, Marketing, etc.)
    ''' </summary>
    ''' <param name="dbNumber">Database number</param>
    ''' <returns>String to describe the database</returns>
    ''' <remarks>If it failed to access the registry it means the database is not registered in the registry, so we fake a description!</remarks>
    Public Shared ReadOnly Property REDatabaseDescription(ByVal dbNumber As Int32) As String
        Get
            Try
                Dim RetStr As String = String.Empty

                ' Get database Registry entries
                Const REI As String = "Software\Eltelix\REINI_"
                ' Example: dbNumber 3 reads HKLM\Software\Eltelix\REINI_3\General, value
                ' DB_Description.
                Dim LocalMachineHivePath As String = REI & dbNumber.ToString()

                ' OpenSubKey returns Nothing when the key is missing. The next line then
                ' throws, and the Catch supplies the fallback.
                ' Mono's registry is not safe for threads: one reader at a time, as the adapter's readers do.
                SyncLock GetType(Microsoft.Win32.Registry)
                Using RegistryKey As Microsoft.Win32.RegistryKey = Microsoft.Win32.Registry.LocalMachine.OpenSubKey(LocalMachineHivePath & "\General")
                    ' A missing DB_Description value also returns Nothing and fails on ToString,
                    ' which ends in the fallback.
                    RetStr = RegistryKey.GetValue("DB_Description").ToString()
                End Using
                End SyncLock

                Return RetStr
            Catch ex As Exception
                ' Any failure, including lack of read access, gives "Database 3" for dbNumber
                ' 3. Callers cannot tell this fallback from a real description.
                Return String.Format("Database {0}", dbNumber)
            End Try
        End Get
    End Property

End Class
