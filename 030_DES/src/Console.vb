' Hosts a plug-in entry point that the host builds with a session context, invokes to show HTML
' pages in a host-supplied document, and shuts down through CloseDown. The session constructor
' picks an install folder into the shared pathString, extracts resources there and sets the help
' path. Invoke then checks security access, wires a string localizer and the window handle into
' the DesUtils singleton, and loads a page through HtmlLoader. The folder path, the COM paths
' object and the HTML document are Shared, so every instance reads and replaces the same values.
' Calls must run constructor, Invoke, then CloseDown, which releases the COM objects once.
Imports Microsoft.VisualBasic
Imports System
Imports System.Drawing
Imports System.Windows.Forms
Imports Eltelix.PIA.RE7.BBInterfaces
Imports Eltelix.PIA.RE7.RELibA

''' <summary>
''' Derives from MarshalByRefObject so the host can call it across application domains; implementing
''' IWin32Window lets the instance serve as an owner window built from the handle that Invoke saves.
''' </summary>
<System.CLSCompliant(False)> Public NotInheritable Class Console
    Inherits MarshalByRefObject
    Implements WSECore.IBBWebServiceExtension
    Implements WSECore.IBBWebServiceExtensionPage
    Implements System.Windows.Forms.IWin32Window

#Region " PRIVATE FIELDS "

    ''' <summary>
    ''' Set only at the end of the session constructor and cleared by CloseDown, so cleanup runs at
    ''' most once and never for an instance made with the parameterless constructor.
    ''' </summary>
    Private _initialized As Boolean = False

    Private _sc As IBBSessionContext

    Private _enterprise As Boolean

    ''' <summary>
    ''' Shared across all instances: the constructor releases any earlier instance's object before
    ''' creating a new one, and ReleaseUnmanagedResources clears it for every instance.
    ''' </summary>
    Private Shared _paths As CPaths

    Private _hwnd As Integer

    Private _sl As CStringLocalizer

    Private _htmlLoader As Utils.HtmlLoader

    Private _services As Collection = New Collection()

    ''' <summary>
    ''' Shared document supplied by the host on each Invoke; Document exposes it to other code and
    ''' CloseDown releases it.
    ''' </summary>
    Private Shared m_doc As mshtml.HTMLDocument

    ''' <summary>
    ''' Install folder chosen by the constructor and used as the base of HtmlFileName, the help file
    ''' path and resource extraction.
    ''' </summary>
    Private Shared pathString As String

    Private Const DHC_NAME As String = "Data Health Center"
    Private Const PLUGIN_UUID As String = "2607DE3B-A473-4afa-A03F-BFD2D5A25F62"

    Private Const USER_GUIDE_URL_STANDARD As String = "http://www.vendor.example/files/support/guides/re7/dhc.pdf"
    Private Const USER_GUIDE_URL_ENTERPRISE As String = "http://www.vendor.example/files/support/guides/re7ent/dhc.pdf"
#End Region

    Public Sub New()
        MyBase.New()
    End Sub

    ''' <summary>
    ''' Builds the COM helpers in the session's apartment, records the _enterprise flag from a
    ''' product check, picks a folder by host major version and extracts files there before marking
    ''' the instance initialized.
    ''' </summary>
    Public Sub New(ByVal sc As IBBSessionContext)
        Me.New()
        _sc = sc

        If (Not _paths Is Nothing) Then
            Marshal.ReleaseComObject(_paths)
        End If
        _paths = CreateInSameApartment(_sc, "RELibA7.CPaths")

        ' The common-code object serves only the one ProductIs check; it is closed and released at
        ' once so no reference outlives the constructor.
        Dim ccode As Eltelix.PIA.RE7.RELibB.CCommonCode = CreateInSameApartment(_sc, "RELibB7.CCommonCode")
        ccode.Init(_sc)
        _enterprise = ccode.ProductIs(40)
        ccode.CloseDown()
        Marshal.ReleaseComObject(ccode)
        ccode = Nothing

        ' Hosts whose major version is 782 or higher use the image folder and older ones the root
        ' folder; either result feeds every later path.
        If (_sc.VersionInfo(BBVersionInfo.bbviMajorVersion) >= 782) Then
            pathString = _paths.BBPath(bbPaths.bbBBImageFolder)
        Else
            pathString = _paths.BBPath(bbPaths.bbRootFolder)
        End If

        ' Pointing help file to dhc help file
        g_helpFile = pathString + "dhc.chm"

        ' Extraction failures are swallowed, so construction still completes and _initialized is
        ' set even when files could not be written.
        Try
            Dim extractor As ExtractResources = New ExtractResources
            extractor.Extract(pathString)
        Catch ex As Exception
        End Try

        _initialized = True
    End Sub

    Public ReadOnly Property HelpFileName() As String Implements WSECore.IBBWebServiceExtensionPage.HelpFileName
        Get
            Return g_helpFile
        End Get
    End Property

    Public ReadOnly Property HtmlFileName() As String Implements WSECore.IBBWebServiceExtensionPage.HtmlFileName
        Get
            ' Plain concatenation with no separator added, so pathString must end in one; for
            ' example "C:\App\" gives "C:\App\deshtml\des_index.html".
            Return pathString + "deshtml\des_index.html"
        End Get
    End Property

    ''' <summary>
    ''' Needs _htmlLoader and m_doc already set by Invoke. Hosted databases get a modal loading form
    ''' over the shared document, disposed once it closes; otherwise the navigation bar is hidden
    ''' and the des_services page is loaded.
    ''' </summary>
    Private Sub SetupDocument()

        Dim dbu As Utils.DatabaseUtils = New Utils.DatabaseUtils(_sc)

        If (dbu.isHosted()) Then
            'HTML file is in Manifest for ClickOnce deployment so no need to extract
            Dim slf As ScorecardLoadingForm = New ScorecardLoadingForm(_sc, m_doc)
            slf.ShowDialog()
            slf.Dispose()
        Else
            _htmlLoader.HideNavBar()
            _htmlLoader.LoadPage("des_services")
        End If
    End Sub

    ''' <summary>
    ''' The singletons are shut down first, then each COM object is released in its own Try so one
    ''' failure cannot skip the rest, and each Finally clears the field regardless.
    ''' </summary>
    Private Sub ReleaseUnmanagedResources()
        'do all of the unmanaged cleanup
        Dim desutil As DES.Utils.DesUtils = Utils.DesUtils.GetInstance(_sc)
        desutil.CloseDown()

        Dim hReg As DES.Handler.HandlerRegistry = Handler.HandlerRegistry.GetInstance
        hReg.CloseDown()

        Try
            If (Not _sl Is Nothing) Then
                Marshal.ReleaseComObject(_sl)
            End If
        Catch ex As Exception
            'eat it
        Finally
            _sl = Nothing
        End Try
        Try
            If (Not _paths Is Nothing) Then
                Marshal.ReleaseComObject(_paths)
            End If
        Catch ex As Exception
            'eat it
        Finally
            _paths = Nothing
        End Try

        Try
            If (Not m_doc Is Nothing) Then
                Marshal.ReleaseComObject(m_doc)
            End If
        Catch ex As Exception
        Finally
            Try
                m_doc = Nothing
            Catch ex As System.Reflection.TargetInvocationException
                'do nothing
            End Try
        End Try
        ' Cleared last, after DesUtils.GetInstance above has still used it.
        _sc = Nothing

    End Sub

    ''' <summary>
    ''' Shared accessor that lets other classes build paths under the same folder without holding an
    ''' instance.
    ''' </summary>
    Public Shared ReadOnly Property Paths() As String
        Get
            Return pathString
        End Get
    End Property

    Public Shared ReadOnly Property Document() As mshtml.HTMLDocument
        Get
            Return m_doc
        End Get
    End Property

    ' Overriding this method here keeps our object alive even after the first Remoting call ends.
    ' Therefore, we must call CloseDown when we are done with our object so that the 
    ' finalizer will get called.
    Public Overrides Function InitializeLifetimeService() As Object
        ' Lease settings can only be changed while the lease is in its Initial state, hence the
        ' check. The object first lives 1440 minutes (24 hours), and each remote call extends the
        ' remaining time to at least 20 minutes.
        Dim lease As System.Runtime.Remoting.Lifetime.ILease = CType(MyBase.InitializeLifetimeService(), System.Runtime.Remoting.Lifetime.ILease)

        If (lease.CurrentState = System.Runtime.Remoting.Lifetime.LeaseState.Initial) Then
            lease.InitialLeaseTime = System.TimeSpan.FromMinutes(1440)
            lease.SponsorshipTimeout = System.TimeSpan.FromMinutes(1440)
            lease.RenewOnCallTime = System.TimeSpan.FromMinutes(20)
        End If

        Return lease
    End Function

#Region " IBBWebServiceExtension Methods and Properties "

    Private Function IBBWebServiceExtension_AdditionalFileCount() As Integer Implements WSECore.IBBWebServiceExtension.AdditionalFileCount
        Return 0
    End Function

    Private Function IBBWebServiceExtension_AdditionalFileName(ByVal iFileIndex As Integer) As String Implements WSECore.IBBWebServiceExtension.AdditionalFileName
        Return ""
    End Function

    Private Function IBBWebServiceExtension_AdditonalInfoStrings(ByVal i As Integer) As String Implements WSECore.IBBWebServiceExtension.AdditonalInfoStrings
        Return ""
    End Function

    ''' <summary>
    ''' A second call, or a call on an instance built without a session, does nothing because
    ''' _initialized is false.
    ''' </summary>
    Public Sub CloseDown() Implements WSECore.IBBWebServiceExtension.CloseDown
        If (_initialized) Then
            'release unmanaged resources
            ReleaseUnmanagedResources()
            _initialized = False
        End If
    End Sub

    Private Function IBBWebServiceExtension_ExtensionType() As WSECore.WSEExtensionTypes Implements WSECore.IBBWebServiceExtension.ExtensionType
        Return WSECore.WSEExtensionTypes.wseExternalExecutable ' et_ExternalExecutable
    End Function

    Private Function IBBWebServiceExtension_ID() As String Implements WSECore.IBBWebServiceExtension.ID
        Return PLUGIN_UUID
    End Function

    ''' <summary>
    ''' Replaces the shared document only when the host passes a different object. With access, it
    ''' builds the localizer, hands it and the window handle to DesUtils and loads the page; without
    ''' access, or on any exception, an error is shown in the document instead.
    ''' </summary>
    Public Function Invoke(ByVal iHwnd As Integer, ByVal oSessionContext As Object, Optional ByVal oDataObject As Object = Nothing, Optional ByVal sMenuTag As String = "", Optional ByVal oDoc As Object = Nothing) As Boolean Implements WSECore.IBBWebServiceExtension.Invoke
        If Not m_doc Is oDoc Then
            m_doc = oDoc
        End If

        Try

            If (_sc.Security.AccessTo(ESecuritySectorTypes.bbsstDataHealthCenter, 0)) Then

                _sl = CreateInSameApartment(_sc, "RELibA7.CStringLocalizer")
                ' Registered under a fixed key in the session's global objects so other code can
                ' look up the same localizer.
                _sc.GlobalObjects.Add(_sl, "DES.CStringLocalizer")

                _hwnd = iHwnd

                Dim desutil As DES.Utils.DesUtils = Utils.DesUtils.GetInstance(_sc)
                desutil.StringLogger = _sl
                desutil.Handle = _hwnd

                _htmlLoader = Utils.HtmlLoader.GetInstance(_sc, m_doc)

                SetupDocument()
            Else
                ' The loader may not exist yet when access is denied on the first call, so it is
                ' created here against the current document before the message is shown.
                If _htmlLoader Is Nothing Then
                    _htmlLoader = Utils.HtmlLoader.GetInstance(_sc, m_doc)
                End If
                _htmlLoader.ShowError("You do not have the security access rights required to use the Data Health Center.")
            End If

        Catch ex As Exception
            ' Same lazy creation as the denied path, since the exception may be thrown before the
            ' loader was obtained.
            If _htmlLoader Is Nothing Then
                _htmlLoader = Utils.HtmlLoader.GetInstance(_sc, m_doc)
            End If
            _htmlLoader.ShowError(ex.Message)
        End Try

    End Function

    ''' <summary>
    ''' Matches SupportsConfiguration returning False; InvokeUsageStatistics below pairs the same
    ''' way with SupportsUsageStatistics.
    ''' </summary>
    Private Function IBBWebServiceExtension_InvokeConfiguration(ByVal iHwnd As Integer, ByVal oSC As Object) As Boolean Implements WSECore.IBBWebServiceExtension.InvokeConfiguration
        Throw New NotSupportedException
    End Function

    Private Function IBBWebServiceExtension_InvokeUsageStatistics(ByVal iHwnd As Integer, ByVal oSC As Object) As Boolean Implements WSECore.IBBWebServiceExtension.InvokeUsageStatistics
        Throw New NotSupportedException
    End Function

    Private Function IBBWebServiceExtension_MenuItemCount() As Integer Implements WSECore.IBBWebServiceExtension.MenuItemCount
        Return 0
    End Function

    Private Function IBBWebServiceExtension_MenuTag(ByVal i As Integer) As String Implements WSECore.IBBWebServiceExtension.MenuTag
        Return ""
    End Function

    Private Function IBBWebServiceExtension_MenuText(ByVal i As Integer) As String Implements WSECore.IBBWebServiceExtension.MenuText
        Return ""
    End Function

    Private Function IBBWebServiceExtension_MoreInfoURL() As String Implements WSECore.IBBWebServiceExtension.MoreInfoURL
        Return "http://www.vendor.example/services/des.aspx"
    End Function

    Private Function IBBWebServiceExtension_Name() As String Implements WSECore.IBBWebServiceExtension.Name
        Return DHC_NAME
    End Function

    ''' <summary>
    ''' One requirement is reported, as the count below says: index 1 gives 20, and any other index
    ''' falls out of the Select and returns Integer's default of 0.
    ''' </summary>
    Private Function IBBWebServiceExtension_ProductIsRequirement(ByVal i As Integer) As Integer Implements WSECore.IBBWebServiceExtension.ProductIsRequirement
        Select Case i
            Case (1)
                Return 20
            Case Else
        End Select
    End Function

    Private Function IBBWebServiceExtension_ProductIsRequirementCount() As Integer Implements WSECore.IBBWebServiceExtension.ProductIsRequirementCount
        Return 1
    End Function

    Private Function IBBWebServiceExtension_SupportsConfiguration() As Boolean Implements WSECore.IBBWebServiceExtension.SupportsConfiguration
        Return False
    End Function

    Private Function IBBWebServiceExtension_SupportsUsageStatistics() As Boolean Implements WSECore.IBBWebServiceExtension.SupportsUsageStatistics
        Return False
    End Function

    Private Function IBBWebServiceExtension_Verbiage() As String Implements WSECore.IBBWebServiceExtension.Verbiage
        Return "Various services provided to maintain the health and completeness of your Raiser's Edge database."
    End Function

    Public Function Version() As String Implements WSECore.IBBWebServiceExtension.Version
        Return System.Reflection.Assembly.GetExecutingAssembly.GetName.Version.ToString
    End Function

    Private ReadOnly Property Handle() As System.IntPtr Implements System.Windows.Forms.IWin32Window.Handle
        Get
            ' Rebuilds a handle from the integer stored by Invoke; it is zero until Invoke runs.
            Return New IntPtr(_hwnd)
        End Get
    End Property

#End Region

End Class
