Imports Eltelix.PIA.RE7.BBInterfaces
Imports System.Runtime.InteropServices
Imports System.Net
Imports System.IO
Imports System.Reflection
Imports System.Runtime.CompilerServices
Imports Microsoft.Win32

Friend Class Utility

	Private Sub New()
		' Nobody assembles me, I'm a utility module
	End Sub

	Friend Shared Function SafeComNew(ByVal oSC As IBBSessionContext, ByVal sProgID As String) As Object
		Return SafeComNew(oSC, sProgID, True)
	End Function
	''' <summary>
	''' The session must also implement IBBCOMRoomate, or this cast throws. The object is created in
	''' the session's apartment, and Init is late-bound, so it is only called when bInitialize is
	''' True.
	''' </summary>
	Friend Shared Function SafeComNew(ByVal oSC As IBBSessionContext, ByVal sProgID As String, ByVal bInitialize As Boolean) As Object
		Dim oObject As Object
		Dim oCOMRoomate As IBBCOMRoomate = oSC
		oObject = oCOMRoomate.CreateObjectInSameApartment(sProgID)
		If bInitialize Then
			oObject.Init(oSC)
		End If
		Return oObject
	End Function

    Friend Shared Function GetServiceUrl() As String
        'Give me a way to pick up the web service url... be shy!
        Return RegValue(RegistryHive.LocalMachine, My.Resources.Content.WebServiceUrlRegistryLocation, "NPCURL", My.Resources.Content.WebServiceEndPoint)
    End Function

    Friend Shared Function GetServiceDatabase() As String
        'Give me a way to pick up the database... no peeking!
        Return RegValue(RegistryHive.LocalMachine, My.Resources.Content.WebServiceUrlRegistryLocation, "NPCDatabase", My.Resources.Content.WebServiceDatabase)
    End Function

    ''' <summary>
    ''' errorInfo is passed a throwaway empty string here, so callers of this overload never see the
    ''' error text.
    ''' </summary>
    Friend Shared Function RegValue(ByVal hive As RegistryHive, ByVal key As String, ByVal valueName As String, ByVal defaultValue As String) As String
        Return RegValue(hive, key, valueName, defaultValue, String.Empty)
    End Function
    Friend Shared Function RegValue(ByVal hive As RegistryHive, ByVal key As String, ByVal valueName As String, ByVal defaultValue As String, ByRef errorInfo As String) As String
        'A Windows Registry function wrapper
        Dim registryRoot As Microsoft.Win32.RegistryKey = Microsoft.Win32.Registry.LocalMachine
        'Search the 7 roots of the registry for our start point (default to LocalMachine)
        Select Case hive
            Case RegistryHive.ClassesRoot
                registryRoot = Registry.ClassesRoot
            Case RegistryHive.CurrentConfig
                registryRoot = Registry.CurrentConfig
            Case RegistryHive.CurrentUser
                registryRoot = Registry.CurrentUser
            Case RegistryHive.DynData
                registryRoot = Registry.DynData
            Case RegistryHive.LocalMachine
                registryRoot = Registry.LocalMachine
            Case RegistryHive.PerformanceData
                registryRoot = Registry.PerformanceData
            Case RegistryHive.Users
                registryRoot = Registry.Users
        End Select

        'Open the specified key below the hive root and return the default value if none is found
        Dim registryInfo As Microsoft.Win32.RegistryKey = Nothing
        Dim thisKeyValue As String = String.Empty
        Try
            registryInfo = registryRoot.OpenSubKey(key)
            If registryInfo IsNot Nothing Then
                ' A missing value returns Nothing, so ToString throws. The catch then records that
                ' message, and the default is still returned.
                thisKeyValue = registryInfo.GetValue(valueName).ToString()
            End If
        Catch ex As Exception
            errorInfo = ex.Message
        Finally
            If registryInfo IsNot Nothing Then registryInfo.Close()
            'This ensures that if there's no error we still update the errorInfo parameter
            If errorInfo = String.Empty AndAlso thisKeyValue = String.Empty Then
                errorInfo = "No value found for requested registry key."
            End If
        End Try
        ' A value that exists but is empty also falls back to the default.
        If String.IsNullOrEmpty(thisKeyValue) Then thisKeyValue = defaultValue

        Return thisKeyValue
    End Function

    Friend Shared Function GetSDLK() As String
        'low-tech encrypted-lite ... this could be our next _top secret_ property element
        ' if it matters use an appropriate source resource, not this simple string
        Dim m1 As String = "laireS"
        Dim m2 As String = "etaD"
        Dim m3 As String = StrReverse(m2) & StrReverse(m1)
        Return m3
    End Function

    Friend Shared Function GetProxy(ByVal credentials As ICredentials) As NonprofitCentralServiceProxy.AppFxWebService
        Dim ws As New NonprofitCentralServiceProxy.AppFxWebService
        ' Each proxy gets its own cookie container, so session cookies last across calls on this
        ' instance but are not shared between proxies.
        ws.CookieContainer = New CookieContainer
        ws.Credentials = credentials
        'In-house world ( as needed )
        ws.Url = GetServiceUrl()
        Return ws
    End Function


    Friend Shared Function GetClientAppInfo() As NonprofitCentralServiceProxy.ClientAppInfoHeader
        Dim hdr As New NonprofitCentralServiceProxy.ClientAppInfoHeader
        'NOTE: this ability of the service is likely going to change soon, this will retrieve correctly for now though
        hdr.ClientAppName = My.Resources.Content.WebServiceName
        'Keep this for possible smoothing code later.
        hdr.REDatabaseToUse = GetServiceDatabase()
        Return hdr
    End Function


    Friend Shared Sub ExtractBinaryResource(ByVal source As Object, ByVal resource As String)
        ExtractBinaryResource(source, resource, False)
    End Sub
    Friend Shared Sub ExtractBinaryResource(ByVal source As Object, ByVal resource As String, ByVal force As Boolean)
        ' The file is written to the application base directory, not the add-in folder.
        Dim filePath As String = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, resource)
        'To save load time on a per app call basis, only extract if the file is not already laying around.
        If force OrElse Not File.Exists(filePath) Then
            ' The resource name is the namespace of source's type, a dot, then the file name, so
            ' source must live in the namespace where the file was embedded.
            Using resourceStream As Stream = Assembly.GetExecutingAssembly().GetManifestResourceStream(source.GetType().Namespace & "." & resource)
                'use the stream to read the resource
                Dim reader As BinaryReader = New BinaryReader(resourceStream)
                Using fileStream As FileStream = New FileStream(filePath, FileMode.Create, FileAccess.Write, FileShare.Write)
                    Dim writer As BinaryWriter = New BinaryWriter(fileStream)
                    'get the size to read
                    Dim bytesToRead As Integer = Convert.ToInt32(resourceStream.Length)
                    'and create the array this big
                    Dim bytes(Convert.ToInt32(resourceStream.Length)) As Byte

                    'now go read it from the resource stream
                    bytes = reader.ReadBytes(bytesToRead)

                    'now write it to the disk as a file
                    writer.Write(bytes)

                    'close the writer
                    fileStream.Close()
                End Using

                reader.Close()
                resourceStream.Close()
            End Using
        End If
    End Sub
End Class
