' Registers GarveRix with the host as a web service extension that offers one search menu item, a
' configuration dialog and a usage-statistics dialog. Each of these entry points first calls
' USSystem, which asks a COM CCommonCode object whether product code 20 is present. Before a
' dialog is shown with Me as its owner, the entry point stores the host window handle in _hwnd,
' and the IWin32Window Handle returns that handle. The search form opens only for individual
' records. The remoting lease is extended so the object lasts through long host sessions.
Imports WSECore
Imports Eltelix.PIA.RE7.BBInterfaces
Imports Eltelix.PIA.RE7.ConstitData
Imports System.Windows.Forms

Public NotInheritable Class CService
    Inherits MarshalByRefObject
    Implements IBBWebServiceExtension
    Implements IWin32Window

    Private _record As CRecord
    Private _sc As IBBSessionContext
    ''' <summary>
    ''' Holds the window handle from the latest entry point; Handle reads it whenever a dialog is
    ''' shown with Me as its owner.
    ''' </summary>
    Private _hwnd As Integer

    Public Function AdditionalFileCount() As Integer Implements WSECore.IBBWebServiceExtension.AdditionalFileCount
        'none
        Return 0
    End Function

    Public Function AdditionalFileName(ByVal iFileIndex As Integer) As String Implements WSECore.IBBWebServiceExtension.AdditionalFileName
        'none
        Return ""
    End Function

    Public Function AdditonalInfoStrings(ByVal i As Integer) As String Implements WSECore.IBBWebServiceExtension.AdditonalInfoStrings
        'none
        Return ""
    End Function

    Public Sub CloseDown() Implements WSECore.IBBWebServiceExtension.CloseDown
        'none
    End Sub

    Public Function ExtensionType() As WSECore.WSEExtensionTypes Implements WSECore.IBBWebServiceExtension.ExtensionType
        'special, anything goes
        Return WSEExtensionTypes.wset_Special
    End Function

    Public Function ID() As String Implements WSECore.IBBWebServiceExtension.ID
        'unique to this WSE
        Return "E3DD510A-682D-498e-8C83-8BB21918EBD1"
    End Function

    ''' <summary>
    ''' Returns False on every path: the result is set at the start and never changed.
    ''' </summary>
    Public Function Invoke(ByVal iHwnd As Integer,
                           ByVal oSC As Object,
                           Optional ByVal oDataObject As Object = Nothing,
                           Optional ByVal sMenuTag As String = "",
                           Optional ByVal oDoc As Object = Nothing) As Boolean Implements WSECore.IBBWebServiceExtension.Invoke

        Dim oRecord As CRecord

        Invoke = False

        'make sure we are WPRE
        If USSystem(oSC) = False Then
            MsgBox("GarveRix for The Raiser's Edge is not compatible with the current installed country.",
                    MsgBoxStyle.Information, getAppTitle)
            Exit Function
        End If

        ' The host's data object is used as a CRecord, and its type field decides whether the
        ' search form opens.
        oRecord = oDataObject

        'only individuals
        If oRecord.Fields(ERECORDSFields.e_typeID) = ERECORDTypes.e_Individual Then
            'store info regarding current session
            _sc = oSC
            ' Must be set before ShowDialog(Me), because the form's owner comes from Handle, which
            ' reads _hwnd.
            _hwnd = iHwnd

            Dim frmReports As New frmGarveRixSummary(oDataObject, _sc)
            frmReports.ShowDialog(Me)
            ' Forms shown with ShowDialog aren't disposed when they close, so they are disposed
            ' explicitly here.
            frmReports.Dispose()

        Else
            MsgBox(getAppTitle() & " searches may only be performed on individuals.",
                    MsgBoxStyle.Information, getAppTitle)
        End If

        oRecord = Nothing

    End Function

    Public Function InvokeConfiguration(ByVal iHwnd As Integer,
                                        ByVal oSC As Object) As Boolean Implements WSECore.IBBWebServiceExtension.InvokeConfiguration

        'make sure we are WPRE
        If USSystem(oSC) = False Then
            MsgBox("GarveRix for The Raiser's Edge is not compatible with the current installed country.",
                    MsgBoxStyle.Information, getAppTitle)
            Return False
        End If

        ' Dialogs here are owned by the host window handle passed in iHwnd.
        _hwnd = iHwnd
        Dim frmOpts As New frmOptions(oSC, False)
        Dim userCanceled As Boolean

        frmOpts.ShowDialog(Me)
        ' Read after the modal dialog returns; the confirmation message is shown only when the
        ' user didn't cancel.
        userCanceled = frmOpts.Canceled

        If userCanceled Then
            Return False
        Else
            MsgBox("These options will be applied the next time a search is performed.",
                    MsgBoxStyle.Information, getAppTitle)
            Return True
        End If

    End Function

    Public Function InvokeUsageStatistics(ByVal iHwnd As Integer, ByVal oSC As Object) As Boolean Implements WSECore.IBBWebServiceExtension.InvokeUsageStatistics

        'make sure we are WPRE
        If USSystem(oSC) = False Then
            MsgBox("GarveRix for The Raiser's Edge is not compatible with the current installed country.",
                    MsgBoxStyle.Information, getAppTitle)
            Return False
        End If

        _hwnd = iHwnd
        Dim frmU As New frmUsage(oSC)

        ' This parses as (result = Cancel) = False. A result of OK gives (False) = False, which is
        ' True; Cancel gives False.
        Return (frmU.ShowDialog(Me) = DialogResult.Cancel = False)

    End Function

    Public Function MenuItemCount() As Integer Implements WSECore.IBBWebServiceExtension.MenuItemCount
        'one menu item
        Return 1
    End Function

    Public Function MenuTag(ByVal i As Integer) As String Implements WSECore.IBBWebServiceExtension.MenuTag
        ' Menu indexes start at 1, matching MenuItemCount; any other index returns an empty tag.
        Select Case i
            Case 1
                Return "wp_search"
            Case Else
                Return ""
        End Select
    End Function

    Public Function MenuText(ByVal i As Integer) As String Implements WSECore.IBBWebServiceExtension.MenuText
        Select Case i
            Case 1
                Return "GarveRix Search..."
            Case Else
                Return ""
        End Select
    End Function

    Public Function MoreInfoURL() As String Implements WSECore.IBBWebServiceExtension.MoreInfoURL
        'WP website
        Return "http://www.vendor.example/garverixforre.aspx"
    End Function

    Public Function Name() As String Implements WSECore.IBBWebServiceExtension.Name
        Return "GarveRix for The Raiser's Edge (tm)"
    End Function

    Public Function ProductIsRequirementCount() As Integer Implements WSECore.IBBWebServiceExtension.ProductIsRequirementCount
        'only one
        Return 1
    End Function

    ''' <summary>
    ''' Requirement 1 is the same product code 20 that USSystem checks. Any other index runs no
    ''' Return, so the function gives Integer's default, 0.
    ''' </summary>
    Public Function ProductIsRequirement(ByVal i As Integer) As Integer Implements WSECore.IBBWebServiceExtension.ProductIsRequirement
        Select Case i
            Case 1
                'US
                Return 20
            Case Else
                'None
        End Select
    End Function

    Public Function SupportsConfiguration() As Boolean Implements WSECore.IBBWebServiceExtension.SupportsConfiguration
        Return True
    End Function

    Public Function SupportsUsageStatistics() As Boolean Implements WSECore.IBBWebServiceExtension.SupportsUsageStatistics
        Return True
    End Function

    Public Function Verbiage() As String Implements WSECore.IBBWebServiceExtension.Verbiage
        Return "Perform an online wealth profile search directly from a Raiser's Edge constituent record using the GarveRix for The Raiser's Edge service."
    End Function

    Public Function Version() As String Implements WSECore.IBBWebServiceExtension.Version
        'assembly version
        Return Reflection.Assembly.GetExecutingAssembly().GetName().Version.ToString
    End Function

    ''' <summary>
    ''' Sets a longer lifetime for the remoting lease, so the host's proxy doesn't lose this object
    ''' between calls.
    ''' </summary>
    Public Overrides Function InitializeLifetimeService() As Object
        'extend the lifetime of this object.

        Dim oLease As System.Runtime.Remoting.Lifetime.ILease

        oLease = MyBase.InitializeLifetimeService()

        ' Lease times can only be changed while the lease is still in the Initial state; after
        ' that, setting them would throw.
        If oLease.CurrentState = System.Runtime.Remoting.Lifetime.LeaseState.Initial Then
            'use our timspans as needed; This should allow the object to
            'stay in memory during the entire RE session.
            oLease.InitialLeaseTime = TimeSpan.FromMinutes(1440)
            ' 1440 minutes is 24 hours, for both the initial lease and the wait for sponsors.
            oLease.SponsorshipTimeout = TimeSpan.FromMinutes(1440)
            ' Each call renews the lease so that at least 20 minutes remain.
            oLease.RenewOnCallTime = TimeSpan.FromMinutes(20)
        End If

        Return oLease

    End Function

    ''' <summary>
    ''' Creates a COM CCommonCode for the session, asks it about product code 20, and then releases
    ''' it.
    ''' </summary>
    Private Function USSystem(ByVal oSC As IBBSessionContext) As Boolean
        Dim oCC As CCommonCode

        'make sure we are WPRE
        oCC = SafeComNew(oSC, "RELibB7.CCommonCode", True)
        oCC.Init(oSC)
        USSystem = oCC.ProductIs(20)
        ' CloseDown runs before the COM reference is released, so the object is shut down while it
        ' is still reachable.
        oCC.CloseDown()
        If Runtime.InteropServices.Marshal.IsComObject(oCC) Then Runtime.InteropServices.Marshal.ReleaseComObject(oCC)
        oCC = Nothing
    End Function

#Region "IWin32Window Implementation"

    Public ReadOnly Property Handle() As System.IntPtr Implements System.Windows.Forms.IWin32Window.Handle
        Get
            ' Wraps the stored integer handle for WinForms, which uses it as the owner of dialogs
            ' shown with Me.
            Return New System.IntPtr(_hwnd)
        End Get
    End Property

#End Region

End Class
