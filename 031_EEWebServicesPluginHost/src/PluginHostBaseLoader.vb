' Finds every copy of the plugin UI assembly in this assembly's folder, in each subfolder of its
' "versions" folder and in a per-user application data folder, and indexes the copies by assembly
' version. Types are then created by reflection from the copy with the highest version. The scan
' runs once in the constructor, so files added later are not seen by this instance. Each load also
' hooks AssemblyResolve, so that the chosen assembly's dependencies are found beside it or beside
' this assembly.
Imports System.IO
Imports System.Reflection

Public Class PluginHostBaseLoader
  ''' <summary>
  ''' Appended directly to each probe directory, so the leading backslash supplies the separator.
  ''' </summary>
  Private Const PLUGIN_UI_ASSEMBLY As String = "\Eltelix.WebServices.Plugin.EE.dll"

  Private _foundVersionPaths As Dictionary(Of System.Version, String)
  Private _foundRevisionVersionPaths As Dictionary(Of System.Version, String)

  Public Sub New()
    Dim probingPaths As List(Of String) = GetProbingPaths()
    _foundVersionPaths = CollectFoundVersionPaths(probingPaths)
  End Sub

  Private Shared Function GetProbingPaths() As List(Of String)
    Dim versionsPath As String
    Dim exePath As String
    Dim baseVersionPath As String

    Dim pathList As New List(Of String)()

    ' This is the folder of this loader assembly, not of the host process executable.
    exePath = Path.GetDirectoryName(System.Reflection.Assembly.GetExecutingAssembly().Location)
    pathList.Add(exePath)

    baseVersionPath = exePath + "\versions"

    If Directory.Exists(baseVersionPath) Then
      ' Every subfolder becomes a probe path, whatever its name.
      pathList.AddRange(Directory.GetDirectories(baseVersionPath))
    End If

    versionsPath = Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData) + "\Eltelix\EEWebServices\"

    If Directory.Exists(versionsPath) Then
      pathList.Add(versionsPath)
    End If

    Return pathList
  End Function

  Private Function CollectFoundVersionPaths(ByVal paths As IEnumerable(Of String)) As System.Collections.Generic.Dictionary(Of Version, String)
    Dim dict As New Dictionary(Of Version, String)()

    For Each path As String In paths
      Dim versionPath As String = path + PLUGIN_UI_ASSEMBLY

      If System.IO.File.Exists(versionPath) Then
        Try
          Dim asmName As AssemblyName = AssemblyName.GetAssemblyName(versionPath)
          ' Keyed by assembly version, so a later path with the same version replaces an earlier
          ' one. Only FileLoadException and BadImageFormatException are swallowed, and that file is left out.
          dict(asmName.Version) = versionPath
        Catch ex As System.IO.FileLoadException
        Catch ex As BadImageFormatException
        End Try
      End If
    Next

    Return dict
  End Function

  Private Function LoadPluginType(Of T)(ByVal typeName As String, ByVal constructorParams() As System.Object) As T
    Dim pluginDLL As System.Reflection.Assembly
    Dim typ As Type
    Dim ci As ConstructorInfo

    ' If no copy was found, the path is Nothing and LoadFile throws.
    pluginDLL = System.Reflection.Assembly.LoadFile(GetLatestVersionAssemblyPath())

    ' Removing before adding keeps a single subscription, even though both loaders below pass
    ' through here.
    RemoveHandler AppDomain.CurrentDomain.AssemblyResolve, AddressOf ResolveAssembly
    AddHandler AppDomain.CurrentDomain.AssemblyResolve, AddressOf ResolveAssembly

    typ = pluginDLL.GetType(typeName)
    ' Both callers below pass an empty array, so the parameterless constructor is the one invoked.
    ci = typ.GetConstructor((New System.Type() {}))
    If constructorParams.Length > 0 Then
      ci = typ.GetConstructor(CType(constructorParams.[Select](Function(p) p.GetType()), Type()))
    End If

    Return CType(ci.Invoke(constructorParams), T)
  End Function

  Public Function LoadPluginMain() As EEWebServicesPluginHostBase.IWebServicesPluginMain
    Return LoadPluginType(Of EEWebServicesPluginHostBase.IWebServicesPluginMain)("Eltelix.WebServices.Plugin.EE.PluginMain", New System.Object() {})
  End Function

  Public Function LoadPluginListener() As EEWebServicesPluginHostBase.IWebServicesPluginListener
    Return LoadPluginType(Of EEWebServicesPluginHostBase.IWebServicesPluginListener)("Eltelix.WebServices.Plugin.EE.PluginListener", New System.Object() {})
  End Function


  Private Function GetLatestVersionAssemblyPath() As String
    Return _foundVersionPaths.OrderByDescending(Function(versionPath) versionPath.Key).Select(Function(versionPath) versionPath.Value).FirstOrDefault()
  End Function

  Private Function ResolveAssembly(ByVal sender As Object, ByVal e As ResolveEventArgs) As System.Reflection.Assembly
    Dim assemblyName As String
    Dim asm As System.Reflection.Assembly

    assemblyName = e.Name.Split(","c)(0).Trim()

    ' Returning Nothing tells the runtime this handler has no match for the plugin UI assembly.
    If assemblyName = "Eltelix.WebServices.Plugin.EE" Then
      Return Nothing
    End If

    Dim folder As String = ""
    Dim assemblyPath As String = ""

    ' Revisions come from the chosen version's folder, and every other dependency comes from this
    ' assembly's folder.
    If assemblyName = "Eltelix.WebServices.Revisions.EE" Then
      folder = Path.GetDirectoryName(GetLatestVersionAssemblyPath())
    Else
      folder = Path.GetDirectoryName(System.Reflection.Assembly.GetExecutingAssembly().Location)
    End If

    assemblyPath = Path.Combine(folder, assemblyName) + ".dll"

    If File.Exists(assemblyPath) Then
      Try
        asm = System.Reflection.Assembly.LoadFrom(assemblyPath)
      Catch ex As Exception
        ' A load failure is reported as no match, the same as a missing file.
        asm = Nothing
      End Try
    Else
      Return Nothing
    End If

    Return asm
  End Function

End Class
