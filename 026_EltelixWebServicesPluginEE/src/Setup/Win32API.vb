Imports System.Runtime.InteropServices

Namespace Setup
''' <summary>
''' P/Invoke declarations and constants for the service control manager calls used by SetupSteps.
''' </summary>
Module Win32Api 'This file was converted from VB 6 code within the instup.frm form from the original install/update

    ''' <summary>
    ''' Each value is a single bit, so they combine with Or, for example aInstall Or aSilent = 5.
    ''' </summary>
    Enum svcAction
        aNoAction = 0 'Default for the _Action parameter
        aInstall = 1
        aUnInstall = 2
        aSilent = 4
    End Enum

    ''' <summary>
    ''' Values match the SERVICE_*_START constants, for example ServiceAutoStart equals
    ''' SERVICE_AUTO_START, 2.
    ''' </summary>
    Public Enum ServiceStartType
        ServiceBootStart = &H0
        ServiceSystemStart = &H1
        ServiceAutoStart = &H2
        ServiceDemandStart = &H3
        ServiceDisabled = &H4
    End Enum

    Public Const STANDARD_RIGHTS_REQUIRED = &HF0000

    'SC_MANAGER_ALL_ACCESS Combines the following access
    Public Const SC_MANAGER_CONNECT = &H1  ' Connect to service control manager
    Public Const SC_MANAGER_CREATE_SERVICE = &H2  ' Create a service
    Public Const SC_MANAGER_ENUMERATE_SERVICE = &H4  ' Enumerate services
    Public Const SC_MANAGER_LOCK = &H8  ' Lock service database
    Public Const SC_MANAGER_QUERY_LOCK_STATUS = &H10 ' Query service database lock status
    Public Const SC_MANAGER_MODIFY_BOOT_CONFIG = &H20 ' Modify boot configuration
    ''' <summary>
    ''' &amp;HF003F is STANDARD_RIGHTS_REQUIRED &amp;HF0000 plus the six bits above, which add up to
    ''' &amp;H3F.
    ''' </summary>
    Public Const SC_MANAGER_ALL_ACCESS = &HF003F ' Standard rights plus everything else (This is 983103 in decimals)

    'SERVICE_ALL_ACCESS Combines the standard rights plus all other accesses
    Public Const SERVICE_QUERY_CONFIG = &H1 ' Query service configuration
    Public Const SERVICE_CHANGE_CONFIG = &H2 ' Change service configuration
    Public Const SERVICE_QUERY_STATUS = &H4 ' Query service status
    Public Const SERVICE_ENUMERATE_DEPENDENTS = &H8 ' Enumerate dependent services
    Public Const SERVICE_START = &H10 ' Start service
    Public Const SERVICE_STOP = &H20 ' Stop service
    Public Const SERVICE_PAUSE_CONTINUE = &H40 ' Pause or continue
    Public Const SERVICE_INTERROGATE = &H80 ' Interogate device
    Public Const SERVICE_USER_DEFINED_CONTROL = &H100 ' User-defined control code
    ''' <summary>
    ''' The bits are distinct, so adding them equals Or: &amp;HF0000 + &amp;H1FF = &amp;HF01FF.
    ''' </summary>
    Public Const SERVICE_ALL_ACCESS = STANDARD_RIGHTS_REQUIRED + SERVICE_QUERY_CONFIG + SERVICE_CHANGE_CONFIG + SERVICE_QUERY_STATUS + SERVICE_ENUMERATE_DEPENDENTS + SERVICE_START + SERVICE_STOP + SERVICE_PAUSE_CONTINUE + SERVICE_INTERROGATE + SERVICE_USER_DEFINED_CONTROL

    Public Const SERVICE_WIN32_OWN_PROCESS = &H10
    Public Const SERVICE_AUTO_START = &H2
    Public Const SERVICE_DEMAND_START = &H3
    Public Const SERVICE_ERROR_NORMAL = &H1
    Public Const SERVICE_CONFIG_DESCRIPTION = &H1

    Public Enum InfoLevel
        SERVICE_CONFIG_DESCRIPTION = 1
        SERVICE_CONFIG_FAILURE_ACTIONS = 2
    End Enum

    ''' <summary>
    ''' Handles come back as IntPtr, and zero means failure. VBByRefStr passes each string by
    ''' reference, and Nothing passes a null pointer.
    ''' </summary>
    Public Declare Auto Function OpenSCManager Lib "advapi32.dll" (
                   <MarshalAs(UnmanagedType.VBByRefStr)> ByRef sMachName As String,
                   <MarshalAs(UnmanagedType.VBByRefStr)> ByRef sDbName As String,
                   ByVal iAccess As Integer) As IntPtr

    Public Declare Auto Function CloseServiceHandle Lib "advapi32.dll" (ByVal sHandle As IntPtr) As Integer

    Public Declare Auto Function CreateService Lib "advapi32.dll" (
       ByVal hSCM As IntPtr,
      <MarshalAs(UnmanagedType.VBByRefStr)> ByRef sName As String,
      <MarshalAs(UnmanagedType.VBByRefStr)> ByRef sDisplay As String,
       ByVal iAccess As Integer, ByVal iSvcType As Integer, ByVal iStartType As Integer,
       ByVal iError As Integer,
      <MarshalAs(UnmanagedType.VBByRefStr)> ByRef sPath As String,
      <MarshalAs(UnmanagedType.VBByRefStr)> ByRef sGroup As String,
       ByVal iTag As IntPtr,
      <MarshalAs(UnmanagedType.VBByRefStr)> ByRef sDepends As String,
      <MarshalAs(UnmanagedType.VBByRefStr)> ByRef sUser As String,
      <MarshalAs(UnmanagedType.VBByRefStr)> ByRef sPass As String) As IntPtr

    Public Declare Auto Function OpenService Lib "advapi32.dll" (ByVal hSCManager As IntPtr, <MarshalAs(UnmanagedType.VBByRefStr)> ByRef lpServiceName As String, ByVal dwDesiredAccess As Integer) As IntPtr
    Public Declare Auto Function DeleteService Lib "advapi32.dll" (ByVal hSvc As IntPtr) As Boolean
    Public Function GetLastError() As Integer
        Return Marshal.GetLastWin32Error()
    End Function
    ''' <summary>
    ''' The layout must match the native struct, which holds a single string pointer.
    ''' </summary>
    Public Structure SERVICE_DESCRIPTION
        Dim lpDescription As String
    End Structure

    ''' <summary>
    ''' The alias binds the ANSI entry point of ChangeServiceConfig2.
    ''' </summary>
    Public Declare Auto Function ChangeServiceConfig2 Lib "advapi32.dll" Alias "ChangeServiceConfig2A" (ByVal hService As IntPtr, ByVal dwInfoLevel As InfoLevel, <MarshalAs(UnmanagedType.Struct)> ByRef lpInfo As SERVICE_DESCRIPTION) As Boolean

End Module
End Namespace
