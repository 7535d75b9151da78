' Adapts a COM plugin interface set, called by a hosting shell, onto a main plugin object and a
' trace listener that are created on first use through a shared loader. Lifecycle calls are
' forwarded to the main object, and CloseDown disposes it so the next access loads a fresh one.
' OnInit or OnInitWithoutIntentToLoad caches the update and system-validity flags that Caption,
' Image and ValidForSystemState report later. CustomizeFrontEnd_UseCustomFrontEnd must run before
' CustomizeFrontEnd_CustomFrontEndItem, because it records the offset that item numbers are mapped
' through.
#Region " Imports "

Imports System.IO
Imports System.Diagnostics
Imports System.Reflection
Imports System.Runtime.InteropServices

#End Region

#Region " Plugin Host "
''' <summary>
''' The three GUIDs are the class, interface and event IDs used for COM registration, so changing
''' any of them breaks callers that were registered against the old IDs.
''' </summary>
<ComClass("DA3CB217-37BA-4839-8F98-688B21BCD45F", "0F6F4BA5-3CBA-41f6-8E07-270EDEF76A0F", "F007D70B-281D-47d3-B235-110B68BB4393")> _
<CLSCompliant(False)> _
Public Class PluginHost
    Implements Eltelix.PIA.FE7.BBShell.IBBHostedPlugin
    Implements Eltelix.PIA.FE7.BBShell.IBBHeaderInfo
    Implements Eltelix.PIA.FE7.BBShell.IBBHostedCustom
    Implements Eltelix.PIA.FE7.AFNInterfaces.IBBHeaderInfoEX
    Implements Eltelix.PIA.FE7.AFNVBAMT7.IBBMacroClass

#Region " Members "
    Private Const _pluginDescription As String = "Syncs records in the Raiser's Edge using Eltelix Web Services"
    Private Const _progID As String = "EEWebServices.PluginMain"
    Private Const _headerImage As String = "Images\AR_16.ico"
    Private Const _headerImageForUpdate As String = "Images\AR_16_Exclamation.ico"
    ''' <summary>
    ''' Cached once during initialisation and not refreshed, so Caption and Image keep the same
    ''' value until the host initialises the plugin again.
    ''' </summary>
    Private _updateIsAvailable As Boolean
#Region "Hosted Custom - Custom front end"
    ''' <summary>
    ''' Used both for the range check on item numbers and for the count reported to the host;
    ''' raising it also needs a matching Case in CustomizeFrontEnd_CustomFrontEndItem.
    ''' </summary>
    Private _numberCustomItems As Integer = 1
    Private _mbValidForSystem As Boolean
    ''' <summary>
    ''' Holds the number of custom items that already existed before this plugin added its own, so
    ''' host item numbers can be turned into local numbers starting at 1.
    ''' </summary>
    Private _startItemOffset As Integer
#End Region
#End Region

    Private _console As EEWebServicesPluginHostBase.IWebServicesPluginMain
    Private _listener As EEWebServicesPluginHostBase.IWebServicesPluginListener
    ''' <summary>
    ''' A single loader is shared by PluginMain and Listener, whichever is touched first creates it.
    ''' </summary>
    Private _loader As PluginHostBaseLoader

#Region " Main Host Methods "

    ''' <summary>
    '''   Code taken from Plugin side.
    ''' </summary>
    ''' <remarks>
    '''   Same code as was found in Plugin - moved here as host base handles all Console related Tasks
    ''' </remarks>
    Private ReadOnly Property PluginMain() As EEWebServicesPluginHostBase.IWebServicesPluginMain

        Get
            ' Lazy load: after CloseDown clears _console, the next access goes through the loader
            ' again and gets a new main object.
            If (_console Is Nothing) Then
                If (_loader Is Nothing) Then _loader = New PluginHostBaseLoader()

                _console = _loader.LoadPluginMain()
            End If

            Return _console
        End Get


    End Property

    ''' <summary>
    '''   Loads the Listener for tracing
    ''' </summary>
    ''' <remarks>
    '''   Same code as was found in Plugin - moved here as host base handles all Console related Tasks
    ''' </remarks>
    Private ReadOnly Property Listener() As EEWebServicesPluginHostBase.IWebServicesPluginListener

        Get
            ' Every traced member reads this property first, so the listener is usually the first
            ' thing loaded; it is not released by CloseDown.
            If (_listener Is Nothing) Then
                If (_loader Is Nothing) Then _loader = New PluginHostBaseLoader()

                _listener = _loader.LoadPluginListener()
            End If

            Return _listener
        End Get


    End Property

    Private Sub InitLocalVariables(ByRef oApp As Eltelix.PIA.FE7.BBShell.IBBHostedApp)
        ' _mbValidForSystem is passed to OnInit and is not assigned anywhere else in this class,
        ' so ValidForSystemState reports whatever that call leaves in it, or False before any
        ' initialisation.
        PluginMain.OnInit(oApp, _mbValidForSystem)

        _updateIsAvailable = PluginMain.UpdateIsAvailable()
    End Sub 'InitLocalVariables

    Public Sub CloseDown()
        ' The Nothing check makes repeated calls harmless, which matters because disconnection,
        ' query-unload and close-down all call this.
        If (_console IsNot Nothing) Then
            ' The cast throws if the loaded object is not IDisposable; only OnClosedown catches
            ' that, while the other callers let it propagate to the host.
            CType(_console, IDisposable).Dispose()
            _console = Nothing
        End If
    End Sub

#End Region

#Region "Implements Eltelix.PIA.FE7.BBShell.IBBHostedCustom - Custom front end"

    Public Sub CustomizeFrontEnd_CustomFrontEndItem(ByVal customItem As Integer, ByRef pluginProgId As String, ByRef reserved As Object) Implements Eltelix.PIA.FE7.BBShell.IBBHostedCustom.CustomizeFrontEnd_CustomFrontEndItem
        ' Enter and Exit lines are written only when verbose tracing is switched on.
        Trace.WriteLineIf(Listener.PluginTrace.TraceVerbose, MethodBase.GetCurrentMethod().ReflectedType.Name + "." + MethodBase.GetCurrentMethod().Name + ":Enter")

        ' customItem is ByVal, so this only changes the local copy. Example: with an offset of 3,
        ' host item 4 becomes 1 and maps to _progID, while host item 3 becomes 0 and is ignored.
        customItem = customItem - _startItemOffset

        ' Items outside this plugin's range leave pluginProgId exactly as the host passed it in.
        If customItem > 0 AndAlso customItem <= _numberCustomItems Then

            Select Case customItem
                Case 1
                    pluginProgId = _progID
            End Select
        End If

        Trace.WriteLineIf(Listener.PluginTrace.TraceVerbose, MethodBase.GetCurrentMethod().ReflectedType.Name + "." + MethodBase.GetCurrentMethod().Name + ":Exit")
    End Sub

    Public Sub CustomizeFrontEnd_UseCustomFrontEnd(ByRef useCustomFrontEnd As Boolean, ByRef replaceFrontEnd As Boolean, ByRef numCustomItems As Integer) Implements Eltelix.PIA.FE7.BBShell.IBBHostedCustom.CustomizeFrontEnd_UseCustomFrontEnd
        Trace.WriteLineIf(Listener.PluginTrace.TraceVerbose, MethodBase.GetCurrentMethod().ReflectedType.Name + "." + MethodBase.GetCurrentMethod().Name + ":Enter")

        ' Example: if the host reports 3 items already, the offset becomes 3 and the host is told
        ' 4, so this plugin's single item is number 4.
        _startItemOffset = numCustomItems
        useCustomFrontEnd = True
        numCustomItems = numCustomItems + _numberCustomItems

        Trace.WriteLineIf(Listener.PluginTrace.TraceVerbose, MethodBase.GetCurrentMethod().ReflectedType.Name + "." + MethodBase.GetCurrentMethod().Name + ":Exit")
    End Sub

#End Region

#Region "Implements Eltelix.PIA.FE7.BBShell.IBBHostedPlugin - Use Authentication"

    Public Sub Authenticate(ByRef sSerialNumber As String, ByRef sThirdPartyName As String) Implements Eltelix.PIA.FE7.BBShell.IBBHostedPlugin.Authenticate
        Trace.WriteLineIf(Listener.PluginTrace.TraceVerbose, MethodBase.GetCurrentMethod().ReflectedType.Name + "." + MethodBase.GetCurrentMethod().Name + ":Enter")

        sSerialNumber = "YOUR-SERIAL-NUMBER"
        sThirdPartyName = "Eltelix App"

        Trace.WriteLineIf(Listener.PluginTrace.TraceVerbose, MethodBase.GetCurrentMethod().ReflectedType.Name + "." + MethodBase.GetCurrentMethod().Name + ":Exit")
    End Sub

#End Region

#Region "Implements Eltelix.PIA.FE7.BBShell.IBBHostedPlugin"

    Public Sub OnConnection(ByVal Application As Eltelix.PIA.FE7.AFNVBAMT7.AFNApplicationMT) Implements Eltelix.PIA.FE7.BBShell.IBBHostedPlugin.OnConnection
        ' Reading RELEASECOMOBJECT below loads the main object if it has not been loaded yet.
        Trace.WriteLineIf(Listener.PluginTrace.TraceVerbose, MethodBase.GetCurrentMethod().ReflectedType.Name + "." + MethodBase.GetCurrentMethod().Name + ":Enter")

        ' Yes this is kind of pointless - intersting enough if you don't do it, the app pool doesn't get shut down for updates....
        If PluginMain.RELEASECOMOBJECT = True Then
            ' Release com object
            Marshal.ReleaseComObject(Application)
        End If

        Trace.WriteLineIf(Listener.PluginTrace.TraceVerbose, MethodBase.GetCurrentMethod().ReflectedType.Name + "." + MethodBase.GetCurrentMethod().Name + ":Exit")
    End Sub

    Public Sub OnDisconnection() Implements Eltelix.PIA.FE7.BBShell.IBBHostedPlugin.OnDisconnection
        Trace.WriteLineIf(Listener.PluginTrace.TraceVerbose, MethodBase.GetCurrentMethod().ReflectedType.Name + "." + MethodBase.GetCurrentMethod().Name + ":Enter")

        ' Close generic plugins down too.
        CloseDown()

        Trace.WriteLineIf(Listener.PluginTrace.TraceVerbose, MethodBase.GetCurrentMethod().ReflectedType.Name + "." + MethodBase.GetCurrentMethod().Name + ":Exit")
    End Sub

    Public Sub OnClosedown() Implements Eltelix.PIA.FE7.BBShell.IBBHostedPlugin.OnClosedown
        Trace.WriteLineIf(Listener.PluginTrace.TraceVerbose, MethodBase.GetCurrentMethod().ReflectedType.Name + "." + MethodBase.GetCurrentMethod().Name + ":Enter")

        Try

            ' Copied code from OnDisconnection
            CloseDown()

        Catch ex As Exception
            Trace.WriteLineIf(Listener.PluginTrace.TraceVerbose, MethodBase.GetCurrentMethod().ReflectedType.Name + "." + MethodBase.GetCurrentMethod().Name + ":Error " + ex.Message + " " + ex.StackTrace)
        End Try

        Trace.WriteLineIf(Listener.PluginTrace.TraceVerbose, MethodBase.GetCurrentMethod().ReflectedType.Name + "." + MethodBase.GetCurrentMethod().Name + ":Exit")
    End Sub

    Public Sub OnInit(ByVal oApp As Eltelix.PIA.FE7.BBShell.IBBHostedApp) Implements Eltelix.PIA.FE7.BBShell.IBBHostedPlugin.OnInit
        Trace.WriteLineIf(Listener.PluginTrace.TraceVerbose, MethodBase.GetCurrentMethod().ReflectedType.Name + "." + MethodBase.GetCurrentMethod().Name + ":Enter")

        InitLocalVariables(oApp)

        Trace.WriteLineIf(Listener.PluginTrace.TraceVerbose, MethodBase.GetCurrentMethod().ReflectedType.Name + "." + MethodBase.GetCurrentMethod().Name + ":Exit")
    End Sub

    Public Sub OnLoad(ByVal oDoc As Object) Implements Eltelix.PIA.FE7.BBShell.IBBHostedPlugin.OnLoad
        Trace.WriteLineIf(Listener.PluginTrace.TraceVerbose, MethodBase.GetCurrentMethod().ReflectedType.Name + "." + MethodBase.GetCurrentMethod().Name + ":Enter")

        If (PluginMain IsNot Nothing) Then
            PluginMain.OnLoad(oDoc)
        End If

        Trace.WriteLineIf(Listener.PluginTrace.TraceVerbose, MethodBase.GetCurrentMethod().ReflectedType.Name + "." + MethodBase.GetCurrentMethod().Name + ":Exit")
    End Sub

    ''' <summary>
    ''' Always shuts the main object down and never cancels the unload, whether or not the host
    ''' itself is unloading.
    ''' </summary>
    Public Sub OnQueryUnload(ByRef bCancel As Boolean, ByVal bHostIsUnloading As Boolean) Implements Eltelix.PIA.FE7.BBShell.IBBHostedPlugin.OnQueryUnload
        Trace.WriteLineIf(Listener.PluginTrace.TraceVerbose, MethodBase.GetCurrentMethod().ReflectedType.Name + "." + MethodBase.GetCurrentMethod().Name + ":Enter")

        ' Close generic plugins down too.
        CloseDown()

        bCancel = False

        Trace.WriteLineIf(Listener.PluginTrace.TraceVerbose, MethodBase.GetCurrentMethod().ReflectedType.Name + "." + MethodBase.GetCurrentMethod().Name + ":Exit")
    End Sub

    Public ReadOnly Property ProgID() As String Implements Eltelix.PIA.FE7.BBShell.IBBHostedPlugin.ProgID
        Get
            Return _progID
        End Get

    End Property

    ''' <summary>
    ''' Reading this loads the main object if needed; the Nothing check only covers a loader that
    ''' returns no object.
    ''' </summary>
    Public ReadOnly Property URL() As String Implements Eltelix.PIA.FE7.BBShell.IBBHostedPlugin.URL
        Get
            If PluginMain IsNot Nothing Then
                Return PluginMain.DocumentName
            Else
                Return String.Empty
            End If
        End Get
    End Property
#End Region

#Region " Implements Eltelix.PIA.FE7.AFNInterfaces.IBBHeaderInfoEX "


#Region " Not Used yet "

    ''' <summary>
    ''' Runs the same initialisation as OnInit, so header values that depend on the update flag are
    ''' correct even when the plugin is not loaded.
    ''' </summary>
    Public Sub OnInitWithoutIntentToLoad(ByRef oApp As Eltelix.PIA.FE7.BBShell.IBBHostedApp) Implements Eltelix.PIA.FE7.AFNInterfaces.IBBHeaderInfoEX.OnInitWithoutIntentToLoad

        Trace.WriteLineIf(Listener.PluginTrace.TraceVerbose, MethodBase.GetCurrentMethod().ReflectedType.Name + "." + MethodBase.GetCurrentMethod().Name + ":Enter")

        InitLocalVariables(oApp)

        Trace.WriteLineIf(Listener.PluginTrace.TraceVerbose, MethodBase.GetCurrentMethod().ReflectedType.Name + "." + MethodBase.GetCurrentMethod().Name + ":Exit")
    End Sub

#End Region

#Region " Used "
    ''' <summary>
    ''' Returns a fixed value to the host and does not depend on any state held by this class.
    ''' </summary>
    Public ReadOnly Property ValidSystems() As Integer Implements Eltelix.PIA.FE7.BBShell.IBBHeaderInfo.ValidSystems
        Get
            Return &H2001
        End Get
    End Property
    Public ReadOnly Property Caption() As String Implements Eltelix.PIA.FE7.BBShell.IBBHeaderInfo.Caption
        Get
            ' The caption changes only with the flag cached at initialisation, while Name stays
            ' the same.
            If _updateIsAvailable Then
                Return "Web Services Update!"
            Else
                Return "Web Services"
            End If
        End Get
    End Property

    Public ReadOnly Property Description() As String Implements Eltelix.PIA.FE7.BBShell.IBBHeaderInfo.Description
        Get
            Return _pluginDescription
        End Get
    End Property

    Public ReadOnly Property Group() As String Implements Eltelix.PIA.FE7.BBShell.IBBHeaderInfo.Group
        Get
            ' Returning Nothing gives the host no group for this plugin.
            Return Nothing
        End Get
    End Property

    Public ReadOnly Property Image() As String Implements Eltelix.PIA.FE7.BBShell.IBBHeaderInfo.Image
        Get
            Try
                Trace.WriteLineIf(Listener.PluginTrace.TraceVerbose, MethodBase.GetCurrentMethod().ReflectedType.Name + "." + MethodBase.GetCurrentMethod().Name + ":Enter")

                ' Example: if the assembly sits in folder D, the result is
                ' D\Images\AR_16_Exclamation.ico when an update is flagged, otherwise
                ' D\Images\AR_16.ico. LocalPath turns the file URI of CodeBase into an ordinary
                ' path.
                If _updateIsAvailable Then
                    Return Path.Combine(Path.GetDirectoryName(New Uri(Assembly.GetExecutingAssembly.CodeBase).LocalPath), _headerImageForUpdate)
                End If

                Return Path.Combine(Path.GetDirectoryName(New Uri(Assembly.GetExecutingAssembly.CodeBase).LocalPath), _headerImage)
            Catch ex As Exception
                ' Any failure building the path is traced and reported to the host as no image,
                ' rather than being thrown.
                Trace.WriteLineIf(Listener.PluginTrace.TraceVerbose, MethodBase.GetCurrentMethod().ReflectedType.Name + "." + MethodBase.GetCurrentMethod().Name + ":Error " + ex.Message + " " + ex.StackTrace)

                Return Nothing
            End Try
        End Get
    End Property

    Public ReadOnly Property Name() As String Implements Eltelix.PIA.FE7.BBShell.IBBHeaderInfo.Name
        Get
            Return "Web Services"
        End Get
    End Property
#End Region

#End Region

#Region "Implements Eltelix.PIA.FE7.AFNVBAMT7.IBBMacroClass"

    ''' <summary>
    ''' The value is set only through initialisation, so it is False until OnInit or
    ''' OnInitWithoutIntentToLoad has run.
    ''' </summary>
    Public ReadOnly Property ValidForSystemState() As Boolean Implements Eltelix.PIA.FE7.AFNVBAMT7.IBBMacroClass.ValidForSystemState
        Get
            Return _mbValidForSystem
        End Get
    End Property

#End Region


End Class
#End Region
