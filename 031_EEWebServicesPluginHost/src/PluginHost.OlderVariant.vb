Imports BBShell = Eltelix.PIA.FE7.BBShell
Imports BBNetConnector = Eltelix.PIA.FE7.AFNInterfaces
Imports BBVBAMT = Eltelix.PIA.FE7.AFNVBAMT7

''' <summary>
''' The three GUIDs are the COM class, interface and event IDs. Changing any of them breaks
''' registrations and callers that use the old IDs.
''' </summary>
<System.CLSCompliant(False), _
 ComClass("DA3CB217-37BA-4839-8F98-688B21BCD45F", "0F6F4BA5-3CBA-41f6-8E07-270EDEF76A0F", "F007D70B-281D-47d3-B235-110B68BB4393")> _
Public Class PluginHost
  Implements BBShell.IBBHostedPlugin, BBShell.IBBHeaderInfo, BBShell.IBBHostedCustom, BBNetConnector.IBBHeaderInfoEX, BBVBAMT.IBBMacroClass

  ' This is the class that is created when it is time to start loading this plug-in.
  ' The real work of the plug-in is done by objects that are created by this one later.
  ' This consturctor is required to initialize the number of client commands (side
  ' buttons or menu items) that this PlugInHost implements. This number must match the
  ' length of the constant table for that same data.
  Public Sub New()
    MyBase.New()
  End Sub

#Region "Local Variables"
  Private Const _pluginDescription As String = "Elderex"

  Private _console As EEWebServicesPluginHostBase.IWebServicesPluginMain
  Private _loader As PluginHostBaseLoader

  Private _listener As EEWebServicesPluginHostBase.IWebServicesPluginListener

  Private Const _headerImage As String = "EEWebServicesPluginHost.ico"

  'image to load when there is an upgrade
  Private Const _headerImageForUpdate As String = "EEWebServicesPluginHost.ico"

  'Update is Available
  Private _updateIsAvailable As Boolean

  'helps to distinguish between custom links pluginID
  Private _progID As String

  'number of custom pluginID's to load
  Private _numberCustomItems As Integer = 1

  'offset that will allow finding the custom front end pluginID's
  Private _startItemOffset As Integer

  'boolean variable for the software system
  Private _mbValidForSystem As Boolean
#End Region

#Region "Initialization"
  ''' <summary>
  ''' OnInit and OnInitWithoutIntentToLoad both use this. _mbValidForSystem is assigned nowhere
  ''' else in this class, so ValidForSystemState reports False unless PluginMain.OnInit sets it
  ''' through this argument. The update flag is read only here, so Caption and Image show the
  ''' normal text and icon until one of the two init events has run.
  ''' </summary>
  Private Sub InitLocalVariables(ByRef oApp As BBShell.IBBHostedApp)
    PluginMain.OnInit(oApp, _mbValidForSystem)

    ' Update Available - Get from PluginMain
    _updateIsAvailable = PluginMain.UpdateIsAvailable()

  End Sub
  ''' <summary>
  ''' The console is loaded on first use and then reused. After CloseDown clears _console, the
  ''' next read loads a new instance through the loader. The loader is shared with Listener, so
  ''' whichever property is read first creates it and runs its folder scan.
  ''' </summary>
  Private ReadOnly Property PluginMain() As EEWebServicesPluginHostBase.IWebServicesPluginMain
    Get
      If _console Is Nothing Then
        If _loader Is Nothing Then
          _loader = New EEWebServicesPluginHost.PluginHostBaseLoader()
        End If

        _console = _loader.LoadPluginMain()
      End If

      Return _console
    End Get
  End Property

  ''' <summary>
  ''' Every trace line reads this property. So the first traced call of any member loads the
  ''' listener, and the loader with it, before that member does its own work.
  ''' </summary>
  Private ReadOnly Property Listener() As EEWebServicesPluginHostBase.IWebServicesPluginListener
    Get
      If _listener Is Nothing Then
        If _loader Is Nothing Then
          _loader = New EEWebServicesPluginHost.PluginHostBaseLoader()
        End If

        _listener = _loader.LoadPluginListener()
      End If

      Return _listener
    End Get
  End Property

#End Region

#Region "Implemented Functions"

  ''' <summary>
  ''' Disposes the loaded console and forgets it. A second call finds _console empty and does
  ''' nothing. This matters because three separate shell events call it.
  ''' </summary>
  Public Sub CloseDown()
    If _console IsNot Nothing Then
      _console.Dispose() ' Will handle cleanup of application-specific objects
      _console = Nothing
    End If

  End Sub


  ''' <summary>
  ''' Item numbers arrive counted across all plug-ins. Subtracting _startItemOffset makes ours
  ''' start at 1, so with an offset of 2 an incoming 3 becomes 1. Any number outside 1 to
  ''' _numberCustomItems leaves pluginProgId as the caller passed it.
  ''' </summary>
  Public Sub CustomizeFrontEnd_CustomFrontEndItem(ByVal customItem As Integer, ByRef pluginProgId As String, ByRef reserved As Object) Implements BBShell.IBBHostedCustom.CustomizeFrontEnd_CustomFrontEndItem
    System.Diagnostics.Trace.WriteLineIf(Listener.PluginTrace().TraceVerbose, System.Reflection.MethodBase.GetCurrentMethod().ReflectedType.Name + "." + System.Reflection.MethodBase.GetCurrentMethod().Name + ":Enter")
    ' We make this function 1 based
    customItem -= _startItemOffset
    ' Sanity check
    If customItem > 0 AndAlso customItem <= _numberCustomItems Then
      ' Assign the CreateOrder plug-in's ProgID to
      ' plugInProgID and the appropriate number will be loaded
      Select Case customItem
        ' Every value up to _numberCustomItems needs its own Case here. A higher count without a
        ' matching Case would leave pluginProgId unchanged.
        Case 1
          'Create the plugin using the progID
          pluginProgId = _progID
        Case Else
      End Select
    Else
      ' If the number of custom items does not match or the offset was messed
      ' up by other plug-ins doing the same trick.

    End If
    System.Diagnostics.Trace.WriteLineIf(Listener.PluginTrace().TraceVerbose, System.Reflection.MethodBase.GetCurrentMethod().ReflectedType.Name + "." + System.Reflection.MethodBase.GetCurrentMethod().Name + ":Exit")
  End Sub

  ''' <summary>
  ''' The shell passes in how many custom front-end items earlier plug-ins have already claimed.
  ''' That count becomes this host's offset before our items are added. For example, with 2 items
  ''' already claimed the offset becomes 2 and numCustomItems comes back as 3. This must run
  ''' before CustomizeFrontEnd_CustomFrontEndItem, which depends on the offset.
  ''' </summary>
  Public Sub CustomizeFrontEnd_UseCustomFrontEnd(ByRef useCustomFrontEnd As Boolean, ByRef replaceFrontEnd As Boolean, ByRef numCustomItems As Integer) Implements BBShell.IBBHostedCustom.CustomizeFrontEnd_UseCustomFrontEnd
    System.Diagnostics.Trace.WriteLineIf(Listener.PluginTrace().TraceVerbose, System.Reflection.MethodBase.GetCurrentMethod().ReflectedType.Name + "." + System.Reflection.MethodBase.GetCurrentMethod().Name + ":Enter")
    'Set custom units offset
    _startItemOffset = numCustomItems

    ' Want to customize the front end to look slightly different
    useCustomFrontEnd = True
    ' Want to add a number of custom front end units - one for each
    ' plug-in directly controlled by this instance of the host.
    numCustomItems += _numberCustomItems
    System.Diagnostics.Trace.WriteLineIf(Listener.PluginTrace().TraceVerbose, System.Reflection.MethodBase.GetCurrentMethod().ReflectedType.Name + "." + System.Reflection.MethodBase.GetCurrentMethod().Name + ":Exit")
  End Sub

  Public Sub Authenticate(ByRef sSerialNumber As String, ByRef sThirdPartyName As String) Implements BBVBAMT.IBBMacroClass.Authenticate
    System.Diagnostics.Trace.WriteLineIf(Listener.PluginTrace().TraceVerbose, System.Reflection.MethodBase.GetCurrentMethod().ReflectedType.Name + "." + System.Reflection.MethodBase.GetCurrentMethod().Name + ":Enter")
    sSerialNumber = "YOUR-DEVELOPER-SERIAL-NUMBER" ' Developer Network
    sThirdPartyName = "Eltelix App"
    System.Diagnostics.Trace.WriteLineIf(Listener.PluginTrace().TraceVerbose, System.Reflection.MethodBase.GetCurrentMethod().ReflectedType.Name + "." + System.Reflection.MethodBase.GetCurrentMethod().Name + ":Exit")
  End Sub

  Public Sub OnConnection(ByVal Application As BBVBAMT.AFNApplicationMT) Implements BBVBAMT.IBBMacroClass.OnConnection
    System.Diagnostics.Trace.WriteLineIf(Listener.PluginTrace().TraceVerbose, System.Reflection.MethodBase.GetCurrentMethod().ReflectedType.Name + "." + System.Reflection.MethodBase.GetCurrentMethod().Name + ":Enter")
    If PluginMain.RELEASECOMOBJECT Then
      Runtime.InteropServices.Marshal.ReleaseComObject(CType(Application, Object))
    End If
    System.Diagnostics.Trace.WriteLineIf(Listener.PluginTrace().TraceVerbose, System.Reflection.MethodBase.GetCurrentMethod().ReflectedType.Name + "." + System.Reflection.MethodBase.GetCurrentMethod().Name + ":Exit")
  End Sub

  Public Sub OnDisconnection() Implements BBVBAMT.IBBMacroClass.OnDisconnection
    System.Diagnostics.Trace.WriteLineIf(Listener.PluginTrace().TraceVerbose, System.Reflection.MethodBase.GetCurrentMethod().ReflectedType.Name + "." + System.Reflection.MethodBase.GetCurrentMethod().Name + ":Enter")
    CloseDown()
    System.Diagnostics.Trace.WriteLineIf(Listener.PluginTrace().TraceVerbose, System.Reflection.MethodBase.GetCurrentMethod().ReflectedType.Name + "." + System.Reflection.MethodBase.GetCurrentMethod().Name + ":Exit")
  End Sub

  Public Sub OnClosedown() Implements _
    BBShell.IBBHostedPlugin.OnClosedown

    System.Diagnostics.Trace.WriteLineIf(Listener.PluginTrace().TraceVerbose, System.Reflection.MethodBase.GetCurrentMethod().ReflectedType.Name + "." + System.Reflection.MethodBase.GetCurrentMethod().Name + ":Enter")
    ' Shutdown errors are traced here and kept from the shell. The other callers of CloseDown
    ' let such errors through.
    Try
      CloseDown()
    Catch ex As Exception
      System.Diagnostics.Trace.WriteLineIf(Listener.PluginTrace().TraceVerbose, System.Reflection.MethodBase.GetCurrentMethod().ReflectedType.Name + "." + System.Reflection.MethodBase.GetCurrentMethod().Name + ":Error " + ex.Message + " " + ex.StackTrace)
    End Try
    System.Diagnostics.Trace.WriteLineIf(Listener.PluginTrace().TraceVerbose, System.Reflection.MethodBase.GetCurrentMethod().ReflectedType.Name + "." + System.Reflection.MethodBase.GetCurrentMethod().Name + ":Exit")
  End Sub

  Public Sub OnInit(ByVal oApp As BBShell.IBBHostedApp) Implements BBShell.IBBHostedPlugin.OnInit
    System.Diagnostics.Trace.WriteLineIf(Listener.PluginTrace().TraceVerbose, System.Reflection.MethodBase.GetCurrentMethod().ReflectedType.Name + "." + System.Reflection.MethodBase.GetCurrentMethod().Name + ":Enter")
    InitLocalVariables(oApp)
    System.Diagnostics.Trace.WriteLineIf(Listener.PluginTrace().TraceVerbose, System.Reflection.MethodBase.GetCurrentMethod().ReflectedType.Name + "." + System.Reflection.MethodBase.GetCurrentMethod().Name + ":Exit")
  End Sub

  Public Sub OnLoad(ByVal oDoc As Object) Implements BBShell.IBBHostedPlugin.OnLoad
    System.Diagnostics.Trace.WriteLineIf(Listener.PluginTrace().TraceVerbose, System.Reflection.MethodBase.GetCurrentMethod().ReflectedType.Name + "." + System.Reflection.MethodBase.GetCurrentMethod().Name + ":Enter")

    ' PluginMain is cached, so the check and the call use the same instance.
    If PluginMain IsNot Nothing Then
      PluginMain.OnLoad(oDoc)
    End If

    System.Diagnostics.Trace.WriteLineIf(Listener.PluginTrace().TraceVerbose, System.Reflection.MethodBase.GetCurrentMethod().ReflectedType.Name + "." + System.Reflection.MethodBase.GetCurrentMethod().Name + ":Exit")
  End Sub

  ''' <summary>
  ''' Unload is never cancelled, and the console is disposed whatever bHostIsUnloading says.
  ''' Reading PluginMain after this loads a fresh instance.
  ''' </summary>
  Public Sub OnQueryUnload(ByRef bCancel As Boolean, ByVal bHostIsUnloading As Boolean) Implements BBShell.IBBHostedPlugin.OnQueryUnload
    System.Diagnostics.Trace.WriteLineIf(Listener.PluginTrace().TraceVerbose, System.Reflection.MethodBase.GetCurrentMethod().ReflectedType.Name + "." + System.Reflection.MethodBase.GetCurrentMethod().Name + ":Enter")
    CloseDown()
    bCancel = False
    System.Diagnostics.Trace.WriteLineIf(Listener.PluginTrace().TraceVerbose, System.Reflection.MethodBase.GetCurrentMethod().ReflectedType.Name + "." + System.Reflection.MethodBase.GetCurrentMethod().Name + ":Exit")

  End Sub

  Public ReadOnly Property ProgID() As String Implements BBShell.IBBHostedCustom.ProgID
    Get
      Return _progID
    End Get
  End Property

  Public ReadOnly Property URL() As String Implements BBShell.IBBHostedPlugin.URL
    Get
      ' Reading PluginMain loads the add-in if it is not loaded yet, including after CloseDown.
      ' An empty string comes back only when the loader yields no instance.
      If PluginMain IsNot Nothing Then
        Return PluginMain.DocumentName
      Else
        Return String.Empty
      End If
    End Get
  End Property

#End Region

#Region "IBBHeaderInfoEX"
  'Sets up other stuff (makes everything work) - but this is used only when hosting inside FE7
  Public Sub OnInitWithoutIntentToLoad(ByRef oApp As BBShell.IBBHostedApp) Implements BBNetConnector.IBBHeaderInfoEX.OnInitWithoutIntentToLoad
    ' Runs the same setup as OnInit, so the header properties reflect the add-in's state even
    ' when the shell does not go on to load it.
    System.Diagnostics.Trace.WriteLineIf(Listener.PluginTrace().TraceVerbose, System.Reflection.MethodBase.GetCurrentMethod().ReflectedType.Name + "." + System.Reflection.MethodBase.GetCurrentMethod().Name + ":Enter")
    InitLocalVariables(oApp)
    System.Diagnostics.Trace.WriteLineIf(Listener.PluginTrace().TraceVerbose, System.Reflection.MethodBase.GetCurrentMethod().ReflectedType.Name + "." + System.Reflection.MethodBase.GetCurrentMethod().Name + ":Exit")
  End Sub

#End Region

#Region " Derived Properties "
  Public ReadOnly Property ValidSystems() As Integer Implements _
    BBShell.IBBHeaderInfo.ValidSystems
    Get
      ' Assign the value that specifies the accounting systems this plug-in works with
      Return 8192
    End Get
  End Property

  Public ReadOnly Property Caption() As String Implements _
    BBShell.IBBHeaderInfo.Caption
    Get
      ' Assign the Constant, or if an update is available - change the caption
      If _updateIsAvailable Then
        Return "Web Services Update!"
      Else
        Return "Web Services"
      End If
    End Get
  End Property

  Public ReadOnly Property Description() As String Implements _
    BBShell.IBBHeaderInfo.Description
    Get
      Return _pluginDescription
    End Get
  End Property

  Public ReadOnly Property Group() As String Implements _
    BBShell.IBBHeaderInfo.Group
    Get
      Return Nothing
    End Get
  End Property

  ''' <summary>
  ''' The icon is looked up beside this assembly's file. CodeBase is a file URI, so it goes
  ''' through Uri.LocalPath to get a plain directory. Both constants name the same file. Any error
  ''' is traced and the property returns Nothing.
  ''' </summary>
  Public ReadOnly Property Image() As String Implements _
    BBShell.IBBHeaderInfo.Image
    Get
      Try
        System.Diagnostics.Trace.WriteLineIf(Listener.PluginTrace().TraceVerbose, System.Reflection.MethodBase.GetCurrentMethod().ReflectedType.Name + "." + System.Reflection.MethodBase.GetCurrentMethod().Name + ":Enter")
        If _updateIsAvailable Then
          Dim ul As New Uri(System.Reflection.Assembly.GetExecutingAssembly().CodeBase)
          Return System.IO.Path.Combine(System.IO.Path.GetDirectoryName(ul.LocalPath), _headerImageForUpdate)
        Else
          Dim ul As New Uri(System.Reflection.Assembly.GetExecutingAssembly().CodeBase)
          Return System.IO.Path.Combine(System.IO.Path.GetDirectoryName(ul.LocalPath), _headerImage)
        End If
      Catch ex As Exception
        System.Diagnostics.Trace.WriteLineIf(Listener.PluginTrace().TraceVerbose, System.Reflection.MethodBase.GetCurrentMethod().ReflectedType.Name + "." + System.Reflection.MethodBase.GetCurrentMethod().Name + ":Error " + ex.Message + " " + ex.StackTrace)
      End Try

      Return Nothing
    End Get
  End Property

  Public ReadOnly Property Name() As String Implements _
    BBShell.IBBHeaderInfo.Name
    Get
      Return "Web Services"
    End Get
  End Property

  Public ReadOnly Property ValidForSystemState() As Boolean Implements _
    BBShell.IBBHeaderInfo.ValidForSystemState
    Get
      Return _mbValidForSystem
    End Get
  End Property

#End Region


End Class
