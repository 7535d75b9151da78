' Entry point the host application drives: OnInit hands over the hosted-app object, then OnLoad
' supplies the HTML document the plugin renders into. OnLoad requires supervisor rights and .NET
' 4, then LoadPlugin initializes globals, optionally checks for and applies updates, runs database
' revisions and shows the dashboard. Between steps, the Busy property shows or hides a processing
' overlay in the page. The session context and common code are fetched lazily and cached. The
' intermediate host system COM objects are released right after each use. Page handlers raise
' RefreshHomePage to rebuild the dashboard.
Option Explicit On
Option Strict On

Imports EEWebServicesPluginHostBase
Imports System.Runtime.InteropServices
Imports System.Windows.Forms
Imports System.IO
Imports mshtml
Imports System.Net
Imports System.Net.Http
Imports Microsoft.Win32
Imports System.Reflection
Imports Eltelix.PIA.FE7
Imports Eltelix.WebServices.Plugin.EE.Setup
Imports System.Data.SqlClient


Public Class PluginMain
    Implements IDisposable
    Implements EEWebServicesPluginHostBase.IWebServicesPluginMain

    '   *********************************************************************************************************
    '       Member Variables
    '   *********************************************************************************************************

    Public Const RELEASECOMOBJECT As Boolean = True

    ''' <summary>
    ''' Stored by OnInit; SessionContext and SetHelpKeys read its System property, so OnInit must
    ''' run before either.
    ''' </summary>
    Private moEEHost As BBShell.IBBHostedApp
    ''' <summary>
    ''' Set once in OnLoad from the first non-null document; Busy, ShowDebugLinks and the page
    ''' handlers all work against it.
    ''' </summary>
    Private moDoc As mshtml.HTMLDocument
    ''' <summary>
    ''' The dashboard currently shown; LoadDashboardPage replaces it.
    ''' </summary>
    Private WithEvents _currentDashboard As FormHandlerLocal
    Private _htmlDocumentName As String = "html\WapiHome.html"
    Private moSC As AFNInterfaces.IBBSessionContext
    Private mCommonCode As AFNLibB.CCommonCode

    Private disposedValue As Boolean ' To detect redundant calls


    '   *********************************************************************************************************
    '       Interface Implimentation
    '   *********************************************************************************************************

    '----- Main plugin interface
    Private ReadOnly Property RELEASECOMOBJECT1 As Boolean Implements EEWebServicesPluginHostBase.IWebServicesPluginMain.RELEASECOMOBJECT
        Get
            Return RELEASECOMOBJECT
        End Get
    End Property

    ReadOnly Property DocumentName() As String Implements EEWebServicesPluginHostBase.IWebServicesPluginMain.DocumentName
        Get
            Return PageBuilder.DocPath(_htmlDocumentName)
        End Get
    End Property

    Friend ReadOnly Property SessionContext() As AFNInterfaces.IBBSessionContext
        Get
            ' Fetched on first use. The IBBAppHost used to reach it is released in Finally even if
            ' the cast fails, while the context itself is cached.
            If moSC Is Nothing Then
                Dim oSys As BBShell.IBBAppHost = Nothing
                Try
                    oSys = moEEHost.System
                    moSC = DirectCast(oSys.SessionContext, AFNInterfaces.IBBSessionContext)
                Finally
                    If oSys IsNot Nothing AndAlso Marshal.IsComObject(oSys) Then Marshal.ReleaseComObject(oSys)
                    oSys = Nothing
                End Try
            End If
            Return moSC
        End Get
    End Property

    Friend ReadOnly Property CommonCode() As AFNLibB.CCommonCode
        Get
            ' Created and initialized with the session context on first access, then reused.
            If mCommonCode Is Nothing Then
                mCommonCode = New AFNLibB.CCommonCode
                mCommonCode.Init(SessionContext)
            End If
            Return mCommonCode
        End Get
    End Property

    ''' <summary>
    ''' Setting True centers the overlay, fills its headline and details, shows it and sets the wait
    ''' cursor. Setting False hides and clears it. The parameters only matter when turning on, e.g.
    ''' Busy("Running revisions...") = True.
    ''' </summary>
    Friend WriteOnly Property Busy(Optional ByVal Headline As String = "Working", Optional ByVal Details As String = "") As Boolean
        Set(value As Boolean)
            If value Then
                '--- turn on
                Cursor.Current = Cursors.WaitCursor
                CenterProcessingDiv()
                moDoc.getElementById("statusHeadline").innerHTML = Headline
                moDoc.getElementById("statusDetails").innerHTML = Details
                moDoc.getElementById("Processing").style.display = ""
            Else
                '--- turn off
                moDoc.getElementById("Processing").style.display = "none"
                moDoc.getElementById("statusHeadline").innerHTML = ""
                moDoc.getElementById("statusDetails").innerHTML = ""
                Cursor.Current = Cursors.Default
            End If

            ' Pumps messages so the page repaints before the caller continues with long-running
            ' work.
            Application.DoEvents()
        End Set
    End Property

    Public Sub OnInit(ByRef oEEHost As BBShell.IBBHostedApp, ByRef validForSystem As Boolean) Implements EEWebServicesPluginHostBase.IWebServicesPluginMain.OnInit
        moEEHost = oEEHost
        ' The plugin reports itself valid for every system.
        validForSystem = True
        SetBBHostingFlag()
    End Sub
    Private Sub SetBBHostingFlag()
        ' The Static flag makes the hosting flag load once per instance, however often OnInit is
        ' called.
        Static lDone As Boolean = False
        If Not lDone Then
            Dim EESessionContext As AFNInterfaces.IBBSessionContextEx = DirectCast(SessionContext, AFNInterfaces.IBBSessionContextEx)
            Common.BBHosting = CBool(EESessionContext.SessionEnvironment(AFNInterfaces.EBBEnvironmentOptions.ebbBBHosting))
            EESessionContext = Nothing
            lDone = True
        End If
    End Sub

    Private Function HasRights() As Boolean
        Return SessionContext.Security.HasSupervisorRights
    End Function

    Public Sub OnLoad(ByRef oDoc As Object) Implements EEWebServicesPluginHostBase.IWebServicesPluginMain.OnLoad
        ' see if rights the security manager
        If Not HasRights() Then
            MessageBox.Show(String.Format("You do not have security rights to access {0}.", "Web Services"), "Web Services", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Return
        End If

        ' Only the first non-null document is kept; later calls reuse it.
        If oDoc Is Nothing = False AndAlso moDoc Is Nothing Then moDoc = CType(oDoc, mshtml.HTMLDocument)
        Application.DoEvents()

        ' Make sure the .NET Framework 4 is installed
        If Not DotNetVersionOK() Then Return

        LoadOptions()

        LoadPlugin()
        ShowDebugLinks()
        SetHelpKeys()
    End Sub

    Public Function UpdateIsAvailable() As Boolean Implements EEWebServicesPluginHostBase.IWebServicesPluginMain.UpdateIsAvailable
        ' A successful result is cached in mblnUpdateCheck. A failed check leaves it Nothing, so
        ' the next call retries, and False is returned meanwhile.
        If mblnUpdateCheck Is Nothing Then
            Try
                Dim vm As New EE.VersionManager(Me)
                mblnUpdateCheck = vm.CheckIfNewerVersionExists()
            Catch x As Exception
                Trace.WriteLineIf(PluginListener.PluginTrace.TraceError, _
                              MethodBase.GetCurrentMethod.ReflectedType.Name & "." & MethodBase.GetCurrentMethod.Name & ": Error checking for update: " & x.Message)
            End Try
        End If
        If mblnUpdateCheck Is Nothing Then
            Return False
        Else
            Return CBool(mblnUpdateCheck)
        End If
    End Function

    Private Function DotNetVersionOK() As Boolean
        Try
            ' Reads the Install value of the v4 Full setup key. A missing key or value yields 0,
            ' so only a value of 1 passes. A read error is traced and shown, and also returns
            ' False.
            Dim result As Integer = CInt(Registry.GetValue("HKEY_LOCAL_MACHINE\SOFTWARE\Microsoft\NET Framework Setup\NDP\v4\Full", "Install", 0))
            Return result = 1
        Catch x As Exception
            Trace.WriteLineIf(PluginListener.PluginTrace.TraceError, _
                          MethodBase.GetCurrentMethod().ReflectedType.Name & "." & MethodBase.GetCurrentMethod.Name & ": Error: " & x.Message)
            MessageBox.Show("Web Services: error checking for .Net version. " & x.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return False
    End Function

    Private Sub LoadOptions()
        ' Only traces entry and exit; no options are loaded here.
        Trace.WriteLineIf(PluginListener.PluginTrace.TraceVerbose, MethodBase.GetCurrentMethod.ReflectedType.Name & "." & MethodBase.GetCurrentMethod.Name & ":Enter")
        Trace.WriteLineIf(PluginListener.PluginTrace.TraceVerbose, MethodBase.GetCurrentMethod.ReflectedType.Name & "." & MethodBase.GetCurrentMethod.Name & ":Exit")
    End Sub

    Private Sub DisplayAlertMessage()
        moDoc.getElementById("divAlertMessage").style.display = ""
    End Sub

    Friend Sub LoadPlugin()
        Application.DoEvents()
        Trace.WriteLineIf(PluginListener.PluginTrace.TraceVerbose, MethodBase.GetCurrentMethod.ReflectedType.Name & "." & MethodBase.GetCurrentMethod.Name & ":Enter")

        Try
            'Setup our global variables
            Common.InitializeGlobals(SessionContext)

            'First, update the web services if necessary
            If Common.PluginUpdateEnabled Then
                ' If the check throws, the error is traced and shown, ShouldUpdate stays False,
                ' and loading continues.
                Busy("Checking for product updates...") = True
                Application.DoEvents()
                Dim Vm As EE.VersionManager = New EE.VersionManager(Me)
                Dim ShouldUpdate As Boolean = False
                Try
                    ShouldUpdate = Vm.CheckIfNewerVersionExists
                Catch ex As Exception
                    Trace.WriteLineIf(PluginListener.PluginTrace.TraceError, _
                                      MethodBase.GetCurrentMethod.ReflectedType.Name & "." & MethodBase.GetCurrentMethod.Name & ": Error Loading Plugin: " & ex.Message)
                    MsgBox(ex.Message, MsgBoxStyle.Information Or MsgBoxStyle.OkOnly, SessionContext.MsgBoxCaption)
                End Try

                Busy() = False
                ' When a newer version exists, the update page is shown instead, and revisions and
                ' the dashboard are skipped.
                If ShouldUpdate Then
                    LoadUpdatePage(Vm)
                    Return
                Else
                    If Common.WebServiceNeedsUpdating Then
                        'Update the web services installed so that they are the most recent ones
                        Busy("Updating web services...") = True
                        ' Runs setup in Update mode through a modal progress dialog, then reloads
                        ' the service properties and clears the flag so this runs only once.
                        Dim ops As Setup.Options = New Options()
                        ops.Action = Options.ActionType.Update
                        Dim st As New SetupSteps(ops)
                        Using oForm As New Setup.Wizard.ProgressForm(New Setup.Wizard.RollbackStepsProgress With {.Steps = st})
                            oForm.Title = My.Resources.Content.Install_InstallName
                            oForm.ShowDialog()
                        End Using

                        'Reload the plugin with the new props
                        Common.LoadServiceProps()
                        'Update the flag so we don't come in here again
                        Common.WebServiceNeedsUpdating = False
                    End If
                End If
            End If

            'Second run any necessary revisions
            Busy("Running revisions...") = True
            ' Throws ApplicationException on failure; the Catch below hides the overlay and
            ' reports it, and the dashboard is not loaded.
            RunRevisions()

            'Load the dashboard page
            Busy("Loading installed services...") = True
            LoadDashboardPage(True)

            ' The rollback alert is shown once, then the flag is cleared.
            If Common.WebServiceRolledBack = True Then
                DisplayAlertMessage()
                Common.WebServiceRolledBack = False
            End If

            Busy() = False
        Catch ex As Exception
            Busy() = False
            Trace.WriteLineIf(PluginListener.PluginTrace.TraceError, _
                                      MethodBase.GetCurrentMethod.ReflectedType.Name & "." & MethodBase.GetCurrentMethod.Name & ": Error Loading Plugin: " & ex.Message)
            MsgBox(ex.Message, MsgBoxStyle.Information Or MsgBoxStyle.OkOnly, SessionContext.MsgBoxCaption)
        Finally
            Trace.WriteLineIf(PluginListener.PluginTrace.TraceVerbose, _
                                      MethodBase.GetCurrentMethod.ReflectedType.Name & "." & MethodBase.GetCurrentMethod.Name & ":Exit")
        End Try
    End Sub

    Private Sub RunRevisions()
        ' Holds -1 until the runner returns the revision it reached.
        Dim revision As Integer = -1
        Try
            Dim manager As New EEDatabaseAccess(SessionContext)
            Using conn As SqlConnection = manager.OpenSqlConnection
                revision = Eltelix.WebServices.Adapter.EE.Revisions.RevisionRunner.RunRevisions(conn, Common.Settings, Common.BBHosting, SessionContext)
            End Using
        Catch ex As Exception
            ' On failure the settings are saved without a new revision, and the error is rethrown
            ' wrapped so LoadPlugin reports it.
            WebServicesSettings.Save(Common.Settings, SessionContext)
            Trace.WriteLineIf(PluginListener.PluginTrace.TraceError, _
                                       MethodBase.GetCurrentMethod.ReflectedType.Name & "." & MethodBase.GetCurrentMethod.Name & ": Error: " & ex.Message)
            Throw New ApplicationException("Error running revisions: " & ex.Message)
        End Try
        'Update the settings
        Common.Settings.Revision = revision
        WebServicesSettings.Save(Common.Settings, SessionContext)
    End Sub

    Private Sub ShowDebugLinks()
        Dim elmDiv As HTMLDivElement = CType(moDoc.getElementById("divOverride"), HTMLDivElement)
        ' Cleared first so repeated calls do not stack text; the second override message is
        ' appended to the first.
        elmDiv.innerHTML = ""
        If CommonComponents.Utility.Consts.UrlProvisioningServiceOverriden Then
            elmDiv.innerHTML = String.Format("<br /><h4 style='color:red;'>Provisioning Service override enabled<br />{0}</h4><br />", CommonComponents.Utility.Consts.UrlProvisioningService)
        End If
        If CommonComponents.Utility.Consts.UrlPluginUpdateServiceOverriden Then
            elmDiv.innerHTML += String.Format("<h4 style='color:red;'>Plugin Update Service override enabled<br />{0}</h4>", CommonComponents.Utility.Consts.UrlPluginUpdateService)
        End If

        'Show the debug div w/ version info
        If Common.DebugMode Then
            moDoc.getElementById("divDebug").style.display = ""
            Dim oAsm As System.Reflection.Assembly = System.Reflection.Assembly.GetExecutingAssembly()
            ' CodeBase is shown with its file URI prefix stripped, alongside the assembly, plugin
            ' and service versions.
            moDoc.getElementById("spanDebugLoad").innerHTML = String.Format("version <strong>{0}</strong> loaded from <strong>{1}</strong><br/>Plugin version: {2}<br />Service version: {3}", oAsm.GetName.Version.ToString(), oAsm.CodeBase.Replace("file:///", ""), Common.InstalledPluginVersion.ToString(), Common.InstalledServiceVersion.ToString())
        End If

    End Sub

    ''' <summary>
    ''' Nothing means no update check has succeeded yet.
    ''' </summary>
    Private mblnUpdateCheck As Boolean?

    ''' <summary>
    ''' Handler for RefreshHomePage from either page handler; it rebuilds the dashboard as a
    ''' non-initial load.
    ''' </summary>
    Private Sub RefreshDashboard(ByVal sender As Object, ByVal e As System.EventArgs)
        LoadDashboardPage(False)
    End Sub

    ''' <summary>
    ''' Loads the dashboard.
    ''' </summary>
    ''' <param name="initialLoad">Represents whether this was the first time loading the page or not.</param>
    ''' <remarks></remarks>
    Public Sub LoadDashboardPage(ByVal initialLoad As Boolean)
        Application.DoEvents()

        ' The previous dashboard is closed down and dropped before a new one is built.
        If _currentDashboard IsNot Nothing Then
            _currentDashboard.CloseDown()
            _currentDashboard = Nothing
        End If
        _currentDashboard = New DashboardHandler(initialLoad)
        ' Subscribed so the dashboard's own refresh requests rebuild it through RefreshDashboard.
        AddHandler _currentDashboard.RefreshHomePage, AddressOf RefreshDashboard
        _currentDashboard.Init(moDoc, Me)
        _currentDashboard.LoadForm()

        initialLoad = False
    End Sub

    Public Sub LoadUpdatePage(ByVal Vm As EE.VersionManager)
        Application.DoEvents()

        ' The update page is not stored in _currentDashboard; its RefreshHomePage event leads back
        ' to a fresh dashboard.
        Dim VersionPage As UpdatePageHandler = New UpdatePageHandler(Vm)

        AddHandler VersionPage.RefreshHomePage, AddressOf RefreshDashboard

        VersionPage.Init(moDoc, Me)
        VersionPage.LoadForm()
    End Sub

    Private Sub CenterProcessingDiv()
        Try
            Dim bodyElem As HTMLBody = CType(moDoc.body, HTMLBody)
            Dim divProcessing As HTMLDivElement = CType(moDoc.getElementById("Processing"), HTMLDivElement)
            ' Val reads the leading number of the style size. For example, scrollTop 100,
            ' offsetHeight 600 and height "200px" give 100 + 300 - 100 = 300px, using integer
            ' division. Any error is swallowed so that showing the overlay continues.
            divProcessing.style.top = CStr(bodyElem.scrollTop + moDoc.documentElement.offsetHeight \ 2 - CLng(Val(divProcessing.style.height)) \ 2) & "px"
            divProcessing.style.left = CStr(bodyElem.scrollLeft + moDoc.documentElement.offsetWidth \ 2 - CLng(Val(divProcessing.style.width)) \ 2) & "px"

        Catch x As Exception
        End Try
    End Sub

    Private Function GetButtonElementForEvents(ByVal id As String) As HTMLButtonElementEvents_Event
        Dim ctlElem As IHTMLElement
        ctlElem = moDoc.getElementById(id)

        ' Returns the element as its button events interface, so click handlers can be attached to
        ' it.
        Return CType(ctlElem, HTMLButtonElementEvents_Event)
    End Function

    Private Sub SetHelpKeys()
        Dim oSys As BBShell.IBBAppHost = Nothing

        Try
            oSys = moEEHost.System
            ' Asks the host to load the shortcut-keys help context; the host system object is
            ' released in Finally.
            oSys.Host.DocumentRequest(BBShell.eBBHostedDocRequests.ebbHelpDocumentRequest, AFNInterfaces.ESBHelpContextIDs.Eltelix_ShortcutKeys)
        Finally
            If oSys IsNot Nothing AndAlso Marshal.IsComObject(oSys) Then Marshal.ReleaseComObject(oSys)
            oSys = Nothing
        End Try
    End Sub


    'IDisposable
    Protected Overridable Sub Dispose(disposing As Boolean)
        ' Only records the disposed state; nothing is released here.
        If Not Me.disposedValue Then
            If disposing Then
            End If
        End If
        Me.disposedValue = True
    End Sub

    ' This code added by Visual Basic to correctly implement the disposable pattern.
    Public Sub Dispose() Implements IDisposable.Dispose
        ' Do not change this code.  Put cleanup code in Dispose(disposing As Boolean) above.
        Dispose(True)
        ' Skips finalization, since Dispose has already run.
        GC.SuppressFinalize(Me)
    End Sub
End Class
