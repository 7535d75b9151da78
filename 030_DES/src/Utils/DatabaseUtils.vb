' Looks up connection details for the current session. The constructor reads a DSN name from the
' session's registry root, and GetServerName and GetDatabaseName read that DSN's ODBC entry under
' the local machine hive. GetSerialNumber asks a CCommonCode object created in the session's
' apartment.
Imports Eltelix.PIA.RE7.BBInterfaces
Imports Eltelix.PIA.RE7.RELibB
Imports DES.Utils
Imports Microsoft.Win32


Namespace Utils
<CLSCompliant(False)>
Public Class DatabaseUtils
    Private Const _REGISTRY_PATH As String = "Software\ODBC\ODBC.INI\"

    Private _sc As IBBSessionContext
    Protected _cc As CCommonCode
    Private _dsn As String

    Public Sub New(ByVal sc As Eltelix.PIA.RE7.BBInterfaces.IBBSessionContext)
        Me._sc = sc
        Me._dsn = Common.GetRegistryValue(RegistryHive.LocalMachine, Me._sc.RegRoot & "\General", "DSN", "")
    End Sub

    Public Function GetSerialNumber() As String
        Dim ret As String

        ' A new CCommonCode is created and initialised on each call and kept in _cc.
        Me._cc = DirectCast(Common.CreateInSameApartment(Me._sc, "RELibB7.CCommonCode"), CCommonCode)
        Me._cc.Init(Me._sc)

        ret = CType(Me._cc.GenInfo_GetField(EGENINFOFields.geiSerialNumber), String)
        Logger.Log("SerialNumber: " & ret)
        Return ret
    End Function

    Public Function isHosted() As Boolean
        Dim val As String = Common.GetRegistryValue(RegistryHive.LocalMachine, "SOFTWARE\Eltelix\REINI\", "BBHOSTING", "")

        ' Only the exact string "-1" counts as hosted; a missing value gives "" and False.
        If val = "-1" Then
            Return True
        End If
        Return False
    End Function

    Public Function GetServerName() As String
        Dim ret As String = Common.GetRegistryValue(RegistryHive.LocalMachine, _REGISTRY_PATH & Me._dsn, "Server", "")

        ' Keeps the part before the first backslash, so "host\instance" becomes "host".
        Dim index As Integer = ret.IndexOf("\")

        If index > -1 Then
            Return ret.Substring(0, index)
        Else
            Return ret
        End If
    End Function

    Public Function GetDatabaseName() As String
        Return Common.GetRegistryValue(RegistryHive.LocalMachine, _REGISTRY_PATH & Me._dsn, "Database", "")
    End Function

End Class
End Namespace
