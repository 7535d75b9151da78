Imports Eltelix.PIA.RE7.BBInterfaces
Imports DES.Services
Imports System.Web
Imports Microsoft.Win32


Namespace Utils
<CLSCompliant(False)>
Public Class DesUtils

    ''' <summary>
    ''' ReleaseUnmanagedResources clears this shared instance, so the next GetInstance builds a
    ''' fresh one with new services.
    ''' </summary>
    Private Shared _utils As DesUtils = Nothing
    Private _sc As IBBSessionContext = Nothing

    Private _services As New Microsoft.VisualBasic.Collection

    Private _sl As Eltelix.PIA.RE7.RELibA.CStringLocalizer
    Private _hwnd As Integer    'handle to the main window for RE.Net
    Private pathString As String


    ''' <summary>
    ''' Static method 
    ''' </summary>
    ''' <param name="sessionContext"></param>
    ''' <returns>DesUtils constructed with session context</returns>
    ''' <remarks></remarks>
    Public Shared Function GetInstance(ByVal sessionContext As IBBSessionContext) As DesUtils
        ' The session context is used only on first creation. Later calls return the existing
        ' instance and ignore the argument.
        If _utils Is Nothing Then
            _utils = New DesUtils(sessionContext)
        End If
        Return _utils
    End Function

    Public Function CloseDown() As Boolean
        ReleaseUnmanagedResources()
        Return True
    End Function

    ''' <summary>
    ''' Constructor - private to ensure only one is instantiated
    ''' </summary>
    ''' <param name="sessionContext"></param>
    Private Sub New(ByVal sessionContext As IBBSessionContext)
        Me._sc = sessionContext
        LoadServices()
    End Sub

    ''' <summary>
    ''' Add each Service to the Services collection.
    ''' As each Service is added it is instantiated, attached to the db and the 
    ''' session context is set
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub LoadServices()
        ' Services are keyed by their Id text, so a duplicate Id makes Collection.Add throw.
        ' GetServices enumerates them in the order they are added here.
        Dim service As Service = New AddressFinder(Me._sc)
        _services.Add(service, service.Id.ToString)
        service = Nothing

        service = New GivingScore(Me._sc)
        _services.Add(service, service.Id.ToString)
        service = Nothing

        service = New DeceasedRecordFinder(Me._sc)
        _services.Add(service, service.Id.ToString)
        service = Nothing

        service = New EmailFinder(Me._sc)
        _services.Add(service, service.Id.ToString)
        service = Nothing

        service = New PhoneFinder(Me._sc)
        _services.Add(service, service.Id.ToString)
        service = Nothing
    End Sub

    ''' <summary>
    ''' Use this procedure to manage resources that need to be explicitly removed from memeory
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub ReleaseUnmanagedResources()


        Dim service As Service
        ' Each service releases its own resources before the collection is emptied.
        For Each service In _services
            service.ReleaseUnmanagedResources()
        Next

        'remove all items from the collection
        While _services.Count > 0
            ' Collection indexes start at 1, so this always removes the current first item.
            _services.Remove(1)
        End While

        'closing the local string objects
        _sl = Nothing

        'closing strings to help gc
        pathString = Nothing

        'closing the services (so that access to them is rebuilt next time)
        _services = Nothing

        'closing the session context
        _sc = Nothing

        ' After this, _services and _sc are Nothing, so the instance must not be used again. A
        ' second call fails at the For Each above.
        _utils = Nothing
    End Sub

    ''' <summary>
    ''' Returns the live collection, which is Nothing after ReleaseUnmanagedResources.
    ''' </summary>
    Public Function GetServices() As Microsoft.VisualBasic.Collection
        Return Me._services
    End Function

    Public Property StringLogger() As Eltelix.PIA.RE7.RELibA.CStringLocalizer
        Get
            Return _sl
        End Get
        Set(ByVal Value As Eltelix.PIA.RE7.RELibA.CStringLocalizer)
            _sl = Value
        End Set
    End Property

    Public Property Paths() As String
        Get
            Return pathString
        End Get
        Set(ByVal Value As String)
            pathString = Value
        End Set
    End Property

    Public Property Handle() As Integer
        Get
            Return _hwnd
        End Get
        Set(ByVal Value As Integer)
            _hwnd = Value
        End Set
    End Property
End Class
End Namespace
