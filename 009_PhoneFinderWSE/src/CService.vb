' The plug-in's start class: the RE7 host's web-service-extension entry for PhoneFinder, built as
' 018's CService (the same host contract) with PhoneFinder's forms.
Option Strict Off

Imports Eltelix.PIA.RE7
Imports Eltelix.PIA.RE7.BBInterfaces
Imports System.Reflection

''' <summary>
''' Answers the host's queries about the extension (name, menu, product requirement, version) with
''' fixed values and opens PhoneFinder's dialogs from the three Invoke entry points; it also acts as
''' the owner window of those dialogs through IWin32Window.
''' </summary>
Public NotInheritable Class CService
    Inherits MarshalByRefObject
    Implements WSECore.IBBWebServiceExtension
    Implements IWin32Window

    ''' <summary>
    ''' Kept from the last search invocation and handed to frmInputForm; the configuration and usage
    ''' paths use the context they are passed instead.
    ''' </summary>
    Dim moSC As IBBSessionContext
    ''' <summary>
    ''' Host window handle that each Invoke entry point stores before ShowDialog(Me), so Handle
    ''' returns it and the dialog is owned by the host window; it is 0 until the first such call.
    ''' </summary>
    Dim miHwnd As Integer

    ''' <summary>
    ''' Lease values may only be set while the lease is still Initial, which is why the check guards
    ''' them; the object first lives 1440 minutes (24 hours), and each call through the proxy raises
    ''' the remaining time to at least 20 minutes.
    ''' </summary>
    Public Overloads Overrides Function InitializeLifetimeService() As Object
        Dim lease As System.Runtime.Remoting.Lifetime.ILease = CType(MyBase.InitializeLifetimeService(), System.Runtime.Remoting.Lifetime.ILease)
        If lease.CurrentState = System.Runtime.Remoting.Lifetime.LeaseState.Initial Then
            lease.InitialLeaseTime = TimeSpan.FromMinutes(1440)
            lease.SponsorshipTimeout = TimeSpan.FromMinutes(1440)
            lease.RenewOnCallTime = TimeSpan.FromMinutes(20)
        End If
        Return lease
    End Function

    Public ReadOnly Property Handle() As System.IntPtr Implements System.Windows.Forms.IWin32Window.Handle
        Get
            Return New IntPtr(miHwnd)
        End Get
    End Property

    Public Function Name() As String Implements WSECore.IBBWebServiceExtension.Name
        Return ModHelper.getAppTitle()
    End Function
    Public Function Verbiage() As String Implements WSECore.IBBWebServiceExtension.Verbiage
        Return "Look up the phone number listed at a constituent's address directly from the constituent record using the PhoneFinder service."
    End Function
    Public Function ID() As String Implements WSECore.IBBWebServiceExtension.ID
        Return "3C9A6E41-7D25-4F0B-9B8E-2E6F1A4D5C70"
    End Function
    Public Sub CloseDown() Implements WSECore.IBBWebServiceExtension.CloseDown
    End Sub
    Public Function ExtensionType() As WSECore.WSEExtensionTypes Implements WSECore.IBBWebServiceExtension.ExtensionType
        ExtensionType = WSECore.WSEExtensionTypes.wseConstituentExtension
    End Function
    Public Function MenuItemCount() As Integer Implements WSECore.IBBWebServiceExtension.MenuItemCount
        MenuItemCount = 1
    End Function
    ''' <summary>
    ''' Menu indexes are 1-based to match MenuItemCount of 1: index 1 yields "phf_search" and any
    ''' other index an empty string; MenuText uses the same numbering.
    ''' </summary>
    Public Function MenuTag(i As Integer) As String Implements WSECore.IBBWebServiceExtension.MenuTag
        Select Case i
            Case 1
                MenuTag = "phf_search"
            Case Else
                MenuTag = ""
        End Select
    End Function

    Public Function MenuText(i As Integer) As String Implements WSECore.IBBWebServiceExtension.MenuText
        Select Case i
            Case 1
                MenuText = "PhoneFinder..."
            Case Else
                MenuText = ""
        End Select
    End Function

    Public Function Version() As String Implements WSECore.IBBWebServiceExtension.Version
        Dim oAssembly As [Assembly]
        oAssembly = [Assembly].GetExecutingAssembly()
        Version = oAssembly.GetName.Version.ToString
    End Function
    Public Function AdditionalFileCount() As Integer Implements WSECore.IBBWebServiceExtension.AdditionalFileCount
        AdditionalFileCount = 0
    End Function
    Public Function AdditionalFileName(iFileIndex As Integer) As String Implements WSECore.IBBWebServiceExtension.AdditionalFileName
        AdditionalFileName = ""
    End Function

    Public Function ProductIsRequirementCount() As Integer Implements WSECore.IBBWebServiceExtension.ProductIsRequirementCount
        ProductIsRequirementCount = 1
    End Function

    ''' <summary>
    ''' Only index 1 is assigned (kPRE); any other index returns the Integer default 0 because Case
    ''' Else is empty.
    ''' </summary>
    Public Function ProductIsRequirement(i As Integer) As Integer Implements WSECore.IBBWebServiceExtension.ProductIsRequirement
        Select Case i
            Case 1
                ProductIsRequirement = BBInterfaces.EBBProductTypes.kPRE
            Case Else
        End Select
    End Function
    Public Function AdditonalInfoStrings(i As Integer) As String Implements WSECore.IBBWebServiceExtension.AdditonalInfoStrings
        AdditonalInfoStrings = ""
    End Function

    ''' <summary>
    ''' Search entry point: after the product check, the data object must be an individual
    ''' constituent with no unsaved changes before frmInputForm opens modally over the host window;
    ''' the function value is never assigned, so the host receives False on every path.
    ''' </summary>
    Public Function Invoke(iHwnd As Integer, oSC As Object, Optional oDataObject As Object = Nothing, Optional sMenuTag As String = "", Optional oDoc As Object = Nothing) As Boolean Implements WSECore.IBBWebServiceExtension.Invoke

        If (USSystem(CType(oSC, IBBSessionContext)) = False) Then
            MsgBox(ModHelper.getAppTitle() & " is not compatible with the current installed country.", MsgBoxStyle.ApplicationModal + MsgBoxStyle.Information, ModHelper.getAppTitle())
            Return False
        End If

        Dim oRec As Eltelix.PIA.RE7.ConstitData.CRecord
        ' Under Option Strict Off the plain Object is converted to CRecord at run time.
        oRec = oDataObject
        Dim oData As Eltelix.PIA.RE7.BBInterfaces.IBBDataObject
        'Check if object type is individual....
        If oRec.Fields(BBInterfaces.ERECORDSFields.erIndividual) = True Then
            oData = oRec
            ' Unsaved edits end the call before any form opens, and the user is told to save
            ' first.
            If oData.Dirty = True Then
                MsgBox("The current constituent must be saved before accessing " & ModHelper.getAppTitle() & ".", MsgBoxStyle.ApplicationModal + MsgBoxStyle.Information, ModHelper.getAppTitle())
                oData = Nothing
                oRec = Nothing
                Return False
            End If

            ' Context and handle are stored just before the dialog so that ShowDialog(Me) parents
            ' it on the window that invoked the menu.
            moSC = CType(oSC, IBBSessionContext)
            miHwnd = iHwnd
            Dim oForm As New frmInputForm(oRec, moSC)
            ' The form is shown only when it reports ContinueLoading after construction, but it is
            ' disposed either way.
            If oForm.ContinueLoading Then
                oForm.ShowDialog(Me)
            End If
            oForm.Dispose()
        Else
            MsgBox(ModHelper.getAppTitle() & " searches may only be performed on individuals.", MsgBoxStyle.ApplicationModal + MsgBoxStyle.Information, ModHelper.getAppTitle)
        End If

        oData = Nothing
        oRec = Nothing
    End Function

    Public Function MoreInfoURL() As String Implements WSECore.IBBWebServiceExtension.MoreInfoURL
        Return "http://www.vendor.example/app/phonefinder.aspx"
    End Function

    ''' <summary>
    ''' The False argument tells frmOptions it is not handling a rejected login, so the service
    ''' checks a login only when the user changed it; the result is True only when OK finished,
    ''' since Canceled stays True for Cancel, Escape and the close box.
    ''' </summary>
    Public Function InvokeConfiguration(iHwnd As Integer, oSC As Object) As Boolean Implements WSECore.IBBWebServiceExtension.InvokeConfiguration
        Dim oForm As frmOptions
        If (USSystem(CType(oSC, IBBSessionContext)) = False) Then
            MsgBox(ModHelper.getAppTitle() & " is not compatible with the current installed country.", MsgBoxStyle.ApplicationModal + MsgBoxStyle.Information, ModHelper.getAppTitle())
            Return False
        End If
        miHwnd = iHwnd
        oForm = New frmOptions(CType(oSC, IBBSessionContext), False)
        oForm.ShowDialog(Me)

        If oForm.Canceled Then
            InvokeConfiguration = False
        Else
            MsgBox("These options will be applied the next time a search is performed.", MsgBoxStyle.ApplicationModal + MsgBoxStyle.Information, ModHelper.getAppTitle())
            InvokeConfiguration = True
        End If
        oForm.Dispose()
    End Function

    ''' <summary>
    ''' Passing Nothing makes frmUsage build its own short-lived web service client to fetch the
    ''' usage figures in its constructor; any dialog result other than Cancel counts as success.
    ''' </summary>
    Public Function InvokeUsageStatistics(iHwnd As Integer, oSC As Object) As Boolean Implements WSECore.IBBWebServiceExtension.InvokeUsageStatistics

        If (USSystem(CType(oSC, IBBSessionContext)) = False) Then
            MsgBox(ModHelper.getAppTitle() & " is not compatible with the current installed country.", MsgBoxStyle.ApplicationModal + MsgBoxStyle.Information, ModHelper.getAppTitle())
            Return False
        End If
        Dim oForm As frmUsage
        Dim oSearchObject As CPhoneFinderClass = Nothing
        miHwnd = iHwnd
        oForm = New frmUsage(CType(oSC, IBBSessionContext), oSearchObject)

        InvokeUsageStatistics = (oForm.ShowDialog(Me) <> System.Windows.Forms.DialogResult.Cancel)
        oForm.Dispose()
    End Function

    Public Function SupportsConfiguration() As Boolean Implements WSECore.IBBWebServiceExtension.SupportsConfiguration
        SupportsConfiguration = True
    End Function

    Public Function SupportsUsageStatistics() As Boolean Implements WSECore.IBBWebServiceExtension.SupportsUsageStatistics
        SupportsUsageStatistics = True
    End Function

    ''' <summary>
    ''' Gates every entry point: creates the host's common-code object in the session's apartment,
    ''' asks whether product kPIF is installed, then closes it down and releases the COM reference
    ''' so nothing outlives the check.
    ''' </summary>
    Private Function USSystem(oSC As IBBSessionContext) As Boolean
        Dim oCC As RELibB.CCommonCode
        oCC = safeCOMNew(oSC, "RELibB7.CCommonCode")
        oCC.Init(oSC)
        USSystem = oCC.ProductIs(EBBProductTypes.kPIF)
        oCC.CloseDown()

        ModHelper.safeCOMRelease(oCC)
    End Function

    ' Make sure we get the right session context here...
    Private Function safeCOMNew(ByVal oSC As IBBSessionContext, ByVal sProgID As String) As Object
        ' Objects are created through the session context's IBBCOMRoomate so they live in the
        ' host's COM apartment, and each new object is initialised with the same session before it
        ' is returned.
        Dim oCO As Object
        Dim oBBRoomate As IBBCOMRoomate
        oBBRoomate = CType(oSC, IBBCOMRoomate)
        oCO = oBBRoomate.CreateObjectInSameApartment(sProgID)
        oCO.Init(oSC)
        Return oCO
    End Function
End Class
