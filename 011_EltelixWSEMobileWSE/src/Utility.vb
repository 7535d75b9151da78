#Region " Namespaces "
Imports System
Imports System.IO
Imports System.Drawing
Imports System.Reflection
Imports System.Diagnostics.FileVersionInfo
Imports System.Runtime.InteropServices
Imports System.DirectoryServices
Imports System.Net
Imports System.ComponentModel
Imports Direct = Eltelix.PIA.RE7.BBInterfaces
Imports Eltelix.PIA.RE7.RELibB
Imports Encrypt = Eltelix.PIA.RE7.RELibB
Imports System.Security.Cryptography
Imports Eltelix.PIA.RE7.SuperData7_2
Imports Microsoft.Win32

#End Region

''' <summary>
''' Miscellaneous functions used throughout the extension.
''' </summary>
''' <remarks></remarks>
Friend Class Utility

    ''' <summary>
    ''' Cached after first access, so the endpoint URL is chosen once per process and later registry
    ''' edits do not affect it.
    ''' </summary>
    Private Shared _provisioningService As MobileProvisioning.Service

    Private Sub New()

    End Sub

    ''' <summary>
    ''' These shared properties hold process-wide state that every caller sees.
    ''' </summary>
    Friend Shared Property DatabaseNumber As Integer
    Friend Shared Property OrganizationName As String
    Friend Shared Property MaxUsers As Integer
    Friend Shared Property SerialNumber As String
    Friend Shared Property MobileEnterprise As Boolean
    Friend Shared Property EndpointUrl As String
    Friend Shared Property BBHosting As Boolean
    Friend Shared Property CurrentUserADPath As String

    ''' <summary>
    ''' Returns an instance of the MobilePrivisioning.Service object with the URL configured to
    ''' point to the proper endpoint. Useful for testing purposes.
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Friend Shared ReadOnly Property ProvisioningService() As MobileProvisioning.Service
        Get
            If Not _provisioningService Is Nothing Then
                Return _provisioningService
            Else
                _provisioningService = New MobileProvisioning.Service()
                'We can provide an override URL for hosted users and developers. This key is not included in the RE7 installer,
                ' so the production servers must have a value in their registry that points to the private/public production
                ' endpoints.
                If String.IsNullOrEmpty(ProvisioningServiceOverrideUrl) Then
                    ' Used when the override value is missing or empty.
                    _provisioningService.Url = "https://mobileapp.provisioning.example/MobileProvisioning/Service.svc"
                Else
                    _provisioningService.Url = ProvisioningServiceOverrideUrl
                End If
                Return _provisioningService
            End If
        End Get
    End Property

    Friend Shared ReadOnly Property ProvisioningServiceOverrideUrl() As String
        Get
            ' Registry.GetValue returns Nothing when the key is missing and String.Empty when only
            ' the value is missing, and IsNullOrEmpty treats both the same. The registry is read
            ' on every access.
            Return Registry.GetValue("HKEY_LOCAL_MACHINE\SOFTWARE\Eltelix\Raisers Edge\7.0", "MobileProvisioningUrl", String.Empty)
        End Get

    End Property

    Friend Shared ReadOnly Property ServiceBusBaseUrl() As String
        Get
            ' With no override the production bus is used. An override containing "-test"
            ' (case-sensitive) selects test, and any other override selects dev, so "-Test" also
            ' selects dev.
            If String.IsNullOrEmpty(ProvisioningServiceOverrideUrl) Then
                Return "https://mobileapp.servicebus.windows.net/"
            ElseIf ProvisioningServiceOverrideUrl.Contains("-test") Then
                Return "https://mobileapp-test.servicebus.windows.net/"
            Else
                Return "https://mobileapp-dev.servicebus.windows.net/"
            End If
        End Get
    End Property

    ''' <summary>
    ''' Fits the text into targetWidth pixels by inserting a path ellipsis. Example: a 200 pixel
    ''' target with an 8 pixel last character is measured at 192.
    ''' </summary>
    Friend Shared Function ShortenStringForFixedWidth(ByVal inputString As String, targetWidth As Integer, targetFont As Font) As String
        ' ModifyString writes the shortened text into the string's buffer in place. Copying keeps
        ' the caller's string unchanged.
        Dim tempString As String = String.Copy(inputString)
        Dim lastCharWidth As Integer = TextRenderer.MeasureText(Right(inputString, 1), targetFont).Width
        'MeasureText uses the entire target width to judge how long lines can be.
        'Compensating for the measurement behavior with the trailing character by 
        'rendering as if there is one fewer character available for the entire string.
        'Any given string could be as much as one pixel wider (or less) than the
        'MeasureText function suggests if the last character is or isn't taken into
        'account by the function. Therefore, for ultimate precision some other 
        'technique will be necessary.
        targetWidth -= lastCharWidth

        ' The return value is not needed because the result lands in tempString.
        TextRenderer.MeasureText(tempString, targetFont, New Size(targetWidth, 0), TextFormatFlags.ModifyString Or TextFormatFlags.PathEllipsis)
        Return tempString
    End Function


#Region " Useful in Every Project"
    ''' <summary>
    ''' Creates a new object in the server's address space so that inproc components can be called.
    ''' You should always use this function so that you are properly calling the object. Otherwise, 
    ''' problems with COM+ on the Webservice will be a problem.
    ''' </summary>
    ''' <param name="oSC">The session context object.</param>
    ''' <param name="sProgID">The prog id of the object.</param>
    ''' <returns>The newly created object.</returns>
    ''' <remarks>This calls the Initialize function. Make sure your class has an Initialize function
    ''' that takes in a single argument which is the session context object.</remarks>
    Friend Shared Function SafeComNew(ByVal oSC As Direct.IBBSessionContext, ByVal sProgID As String) As Object
        ' This overload always calls Init on the new object.
        Return SafeComNew(oSC, sProgID, True)
    End Function

    ''' <summary>
    ''' Creates a new object in the server's address space so that inproc components can be called.
    ''' You should always use this function so that you are properly calling the object. Otherwise, 
    ''' problems with COM+ on the Webservice will be a problem.
    ''' </summary>
    ''' <param name="oSC">The session context object.</param>
    ''' <param name="sProgID">The prog id of the object.</param>
    ''' <param name="bInitialize"><b>True</b> to call the Init function. <b>False</b> otherwise.</param>
    ''' <returns>The newly created object.</returns>
    ''' <remarks>This calls the Initialize function. Make sure your class has an Initialize function
    ''' that takes in a single argument which is the session context object.</remarks>
    Friend Shared Function SafeComNew(ByVal oSC As Direct.IBBSessionContext, ByVal sProgID As String, ByVal bInitialize As Boolean) As Object

        ' The object is created in the host's apartment. Init is late-bound, so the target must
        ' expose Init taking the session context, or the call fails at run time.
        SafeComNew = CType(oSC, Direct.IBBCOMRoomate).CreateObjectInSameApartment(sProgID)
        If bInitialize Then
            SafeComNew.Init(oSC)
        End If

    End Function


    ''' <summary>
    ''' Returns a value from the system registry.
    ''' </summary>
    ''' <param name="hive">One of the RegistryHive values that represents a top-level node in the Windows Registry operating system.</param>
    ''' <param name="key">The fully qualified path of the key to open, relative to hive.</param>
    ''' <param name="valueName">The value to be retrieved.</param>
    ''' <param name="defaultValue">Will be returned when there is a problem retrieving the value.</param>
    ''' <returns>The registry value if it exists, or the default value otherwise.</returns>
    ''' <remarks>This function returns string values only.</remarks>
    Friend Shared Function RegValue(ByVal hive As RegistryHive, ByVal key As String, ByVal valueName As String, ByVal defaultValue As String) As String
        Return RegValue(hive, key, valueName, defaultValue, String.Empty)
    End Function


    ''' <summary>
    ''' Returns a value from the system registry.
    ''' </summary>
    ''' <param name="hive">One of the RegistryHive values that represents a top-level node in the Windows Registry operating system.</param>
    ''' <param name="key">The fully qualified path of the key to open, relative to hive.</param>
    ''' <param name="valueName">The value to be retrieved.</param>
    ''' <param name="defaultValue">Will be returned when there is a problem retrieving the value.</param>
    ''' <param name="errorInfo">Will contain any error message.</param>
    ''' <returns>The registry value if it exists, or the default value otherwise.</returns>
    ''' <remarks>This function returns string values only.</remarks>
    Friend Shared Function RegValue(ByVal hive As RegistryHive, ByVal key As String, _
                                    ByVal valueName As String, ByVal defaultValue As String, _
                                    ByRef errorInfo As String) As String
        ' LocalMachine remains the hive when the hive value matches no case.
        Dim regHive As RegistryKey = Registry.LocalMachine
        Dim regKey As RegistryKey
        Dim value As String = String.Empty

        ' Get the hive.
        Select Case hive
            Case RegistryHive.ClassesRoot
                regHive = Registry.ClassesRoot
            Case RegistryHive.CurrentConfig
                regHive = Registry.CurrentConfig
            Case RegistryHive.CurrentUser
                regHive = Registry.CurrentUser
            Case RegistryHive.DynData
                regHive = Registry.DynData
            Case RegistryHive.LocalMachine
                regHive = Registry.LocalMachine
            Case RegistryHive.PerformanceData
                regHive = Registry.PerformanceData
            Case RegistryHive.Users
                regHive = Registry.Users
        End Select

        Try
            ' Open the key.
            regKey = regHive.OpenSubKey(key)

            ' Get the value.
            ' If the value does not exist in the key, GetValue returns null.
            If Not regKey Is Nothing Then
                ' Convert.ToString(Nothing) gives an empty string, so a missing value and an empty
                ' value look the same.
                value = Convert.ToString(regKey.GetValue(valueName))
            End If
        Catch ex As Exception
            errorInfo = ex.Message
        Finally
            If regKey IsNot Nothing Then regKey.Close()
            ' If the registry value or key does not exist, then set the error info.
            If errorInfo = String.Empty AndAlso value = String.Empty Then
                ' errorInfo is ByRef and not cleared first, so a non-empty incoming value is kept
                ' and also suppresses this message.
                errorInfo = "No value found for requested registry key."
            End If
        End Try

        ' If the value exists and has data, return it.
        If String.IsNullOrEmpty(value) Then
            ' The default covers a missing key, a missing or empty value, and a read that threw.
            Return defaultValue
        Else
            Return value
        End If

    End Function

    ''' <summary>
    ''' Extracts a file from the executing assembly.
    ''' </summary>
    ''' <param name="source">Base type to same namespace as resource, e.g. New ServiceExtension()</param>
    ''' <param name="resource">File to extract.</param>
    ''' <param name="force">True to force overwrite of target file.</param>
    ''' <param name="targetPath">Where to extract file; defaults to current path.</param>
    ''' <remarks>Resource file must have build action set to "Embedded Resource".</remarks>
    Friend Shared Sub ExtractBinaryResource(ByVal source As Object, _
                              ByVal resource As String, _
                              ByVal force As Boolean, _
                              ByVal targetPath As String)
        Dim targetFile As String

        ' Len of Nothing is 0, so both Nothing and an empty path fall back to the base directory.
        If (Len(targetPath) = 0) Then
            targetPath = AppDomain.CurrentDomain.BaseDirectory
        End If
        targetFile = Path.Combine(targetPath, resource)
        If (force) OrElse (Not File.Exists(targetFile)) Then
            ' The resource is looked up in this library as the source type's namespace, a dot, and
            ' the file name. If it is not found the stream is Nothing, and the BinaryReader
            ' constructor throws.
            Using manifestStream As Stream = Assembly.GetExecutingAssembly().GetManifestResourceStream(source.GetType().Namespace & "." & resource)
                Dim manifestReader As New BinaryReader(manifestStream)
                ' FileMode.Create truncates an existing file before writing.
                Using targetStream As New FileStream(targetFile, FileMode.Create, FileAccess.Write, FileShare.Write)
                    Dim targetWriter As New BinaryWriter(targetStream)

                    ' The whole resource is read into memory at once. Convert.ToInt32 throws for a
                    ' stream longer than Integer.MaxValue.
                    Dim segmentLength As Integer = Convert.ToInt32(manifestStream.Length)
                    Dim buffer(Convert.ToInt32(manifestStream.Length)) As Byte
                    buffer = manifestReader.ReadBytes(segmentLength)
                    targetWriter.Write(buffer)

                    targetStream.Close()
                End Using
                manifestReader.Close()
                manifestStream.Close()
            End Using
        End If
    End Sub

    ''' <summary>
    ''' Extracts a file from the executing assembly.
    ''' </summary>
    ''' <param name="source">Base type to same namespace as resource, e.g. New TracEventType</param>
    ''' <param name="resource">File to extract.</param>
    ''' <param name="force">True to force overwrite of target file.</param>
    ''' <param name="targetPath">Where to extract file; defaults to current path.</param>
    ''' <remarks>Resource file must have build action set to "Embedded Resource".</remarks>
    Friend Shared Sub ExtractTextResource(ByVal source As Object, _
                              ByVal resource As String, _
                              ByVal force As Boolean, _
                              ByVal targetPath As String)
        Dim targetFile As String
        Dim name As String
        Dim manifestStream As Stream
        Dim manifestReader As StreamReader
        Dim targetWriter As StreamWriter

        If (Len(targetPath) = 0) Then
            targetPath = AppDomain.CurrentDomain.BaseDirectory
        End If
        targetFile = Path.Combine(targetPath, resource)
        If (force) OrElse (Not File.Exists(targetFile)) Then
            ' The resource is named the same way as in ExtractBinaryResource. Text is decoded by
            ' StreamReader and rewritten by StreamWriter as UTF-8, so the original bytes may not
            ' be preserved.
            name = source.GetType().Namespace & "." & resource
            manifestStream = Assembly.GetExecutingAssembly().GetManifestResourceStream(name)
            manifestReader = New StreamReader(manifestStream)
            targetWriter = New StreamWriter(targetFile)

            targetWriter.Write(manifestReader.ReadToEnd())
            manifestReader.Close()
            targetWriter.Close()
        End If
    End Sub

    Friend Shared Function GetSDLK() As String
        Dim x As String = "laireS"
        Return StrReverse("etaD") & StrReverse(x)
    End Function

    Friend Shared ReadOnly Property ProvisioningSDLK As String
        Get
            Return "PROVISIONING_KEY_PLACEHOLDER"
        End Get
    End Property

#End Region

End Class
