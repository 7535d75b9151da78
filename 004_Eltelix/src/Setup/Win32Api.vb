Namespace WebServices.WSE.RE.Setup
Module Win32Api

    'Access Flags 
    Public Const STANDARD_RIGHTS_REQUIRED As Integer = 983040

    Public Const SC_MANAGER_CONNECT As Integer = 1 '   /* Able to connect to the service controller        */
    Public Const SC_MANAGER_CREATE_SERVICE As Integer = 2 '/* Able to create services                          */
    Public Const SC_MANAGER_ENUMERATE_SERVICE As Integer = 4 '/* Able to enumerate services                */
    Public Const SC_MANAGER_LOCK As Integer = 8 '           /* Able to lock the service database                 */
    Public Const SC_MANAGER_QUERY_LOCK_STATUS As Integer = 16 '/* Able to query the service lock status    */
    Public Const SC_MANAGER_MODIFY_BOOT_CONFIG As Integer = 32
    ''' <summary>
    ''' 983040 Or 63 gives 983103 (&amp;HF003F), which covers all six manager rights listed above.
    ''' </summary>
    Public Const SC_MANAGER_ALL_ACCESS As Integer = (STANDARD_RIGHTS_REQUIRED Or SC_MANAGER_CONNECT Or SC_MANAGER_CREATE_SERVICE Or SC_MANAGER_ENUMERATE_SERVICE Or _
        SC_MANAGER_LOCK Or SC_MANAGER_QUERY_LOCK_STATUS Or SC_MANAGER_MODIFY_BOOT_CONFIG)

    Public Const SERVICE_QUERY_CONFIG As Integer = 1 '        /* Able to query service config                       */  
    Public Const SERVICE_CHANGE_CONFIG As Integer = 2 '       /* Able to change the service config                 */
    Public Const SERVICE_QUERY_STATUS As Integer = 4 '        /* Able to query the services status                 */
    Public Const SERVICE_ENUMERATE_DEPENDENTS As Integer = 8 ' /* Able to enumerate a services dependents        */
    Public Const SERVICE_START As Integer = 16 '              /* Able to start the service                         */
    Public Const SERVICE_STOP As Integer = 32 '               /* Able to stop the service                          */
    Public Const SERVICE_PAUSE_CONTINUE As Integer = 64 '     /* Able to pause / continue the service              */
    Public Const SERVICE_INTERROGATE As Integer = 128 '       /* Able to interrogate the service                   */
    Public Const SERVICE_USER_DEFINED_CONTROL As Integer = 256 '/* Able to issue user-defined control commands     */
    ''' <summary>
    ''' 983040 Or 511 gives 983551 (&amp;HF01FF), which covers all nine service rights listed above.
    ''' </summary>
    Public Const SERVICE_ALL_ACCESS As Integer = (STANDARD_RIGHTS_REQUIRED Or SERVICE_QUERY_CONFIG Or SERVICE_CHANGE_CONFIG Or SERVICE_QUERY_STATUS Or _
        SERVICE_ENUMERATE_DEPENDENTS Or SERVICE_START Or SERVICE_STOP Or _
        SERVICE_PAUSE_CONTINUE Or SERVICE_INTERROGATE Or _
        SERVICE_USER_DEFINED_CONTROL)

    ''' <summary>
    ''' &amp;H10 is 16. The service runs in its own process.
    ''' </summary>
    Public Const SERVICE_WIN32_OWN_PROCESS As Integer = &H10
    Public Const SERVICE_AUTO_START As Integer = 2
    Public Const SERVICE_DEMAND_START As Integer = 3

    Public Const SERVICE_ERROR_NORMAL As Integer = 1 '/* The startup program logs the error in the event    */
    '/* log, if possible. If the last-known-good        */
    '/* configuration is being started, the startup    */
    '/* operation fails. Otherwise, the system is    */
    '/* restarted with the last-known-good           */
    '/* configuration.                               */

    Public Const SERVICE_CONFIG_DESCRIPTION As Integer = &H1

    ''' <summary>
    ''' OpenSCManager, OpenService and CreateService return 0 on failure. Check for 0 before using
    ''' the handle, and pass every nonzero handle to CloseServiceHandle.
    ''' </summary>
    Public Declare Auto Function OpenSCManager Lib "advapi32.dll" (ByVal sMachName As String, ByVal sDbName As String, ByVal iAccess As Integer) As IntPtr
    Public Declare Auto Function CloseServiceHandle Lib "advapi32.dll" (ByVal sHandle As IntPtr) As Integer
    Public Declare Auto Function CreateService Lib "advapi32.dll" (ByVal hSCM As IntPtr, ByVal sName As String, ByVal sDisplay As String, ByVal iAccess As Integer, ByVal iSvcType As Integer, ByVal iStartType As Integer, ByVal iError As Integer, ByVal sPath As String, ByVal sGroup As String, ByVal iTag As IntPtr, ByVal sDepends As String, ByVal sUser As String, ByVal sPass As String) As IntPtr
    Public Declare Auto Function OpenService Lib "advapi32.dll" (ByVal hSCManager As IntPtr, ByVal lpServiceName As String, ByVal dwDesiredAccess As Integer) As IntPtr
    Public Declare Auto Function DeleteService Lib "advapi32.dll" (ByVal hSvc As IntPtr) As Boolean
    Public Declare Auto Function GetLastError Lib "KERNEL32" () As Integer

    ''' <summary>
    ''' These values match the Win32 start types: ServiceAutoStart equals SERVICE_AUTO_START (2) and
    ''' ServiceDemandStart equals SERVICE_DEMAND_START (3).
    ''' </summary>
    Public Enum ServiceStartType
        ServiceBootStart = 0
        ServiceSystemStart = 1
        ServiceAutoStart = 2
        ServiceDemandStart = 3
        ServiceDisabled = 4
    End Enum

    ''' <summary>
    ''' Values are distinct bits, so aSilent can be combined with an action. For example, aInstall
    ''' Or aSilent = 5.
    ''' </summary>
    Public Enum svcAction
        aNoAction = 0
        aInstall = 1
        aUnInstall = 2
        aSilent = 4
    End Enum

    Public Enum InfoLevel
        SERVICE_CONFIG_DESCRIPTION = 1
        SERVICE_CONFIG_FAILURE_ACTIONS = 2
    End Enum

    <Runtime.InteropServices.StructLayout(Runtime.InteropServices.LayoutKind.Sequential)> _
     Public Structure SERVICE_DESCRIPTION
        Dim lpDescription As String
    End Structure

    ''' <summary>
    ''' Only InfoLevel SERVICE_CONFIG_DESCRIPTION matches the SERVICE_DESCRIPTION structure passed
    ''' here. SERVICE_CONFIG_FAILURE_ACTIONS expects a different structure.
    ''' </summary>
    Public Declare Auto Function ChangeServiceConfig2 Lib "advapi32.dll" Alias _
      "ChangeServiceConfig2A" (ByVal hService As IntPtr, _
      ByVal dwInfoLevel As InfoLevel, ByRef lpInfo As SERVICE_DESCRIPTION) _
        As Boolean

End Module
End Namespace
