Imports System.Data
Imports System.Data.SqlClient

Imports Eltelix.PIA.RE7.REQUEX
Imports Eltelix.PIA.RE7.BBREAPI
Imports Eltelix.PIA.RE7.BBInterfaces
Imports Eltelix.PIA.RE7.RELibA
Imports Eltelix.PIA.RE7.RELibB
Imports defaults7 = Eltelix.PIA.RE7.DefaultsData7

Imports bd = Eltelix.PIA.RE7.BatchData

''' <summary>
''' Holds one caller's session context, user ID and an already opened SQL connection; disposing
''' it closes that connection.
''' </summary>
Friend NotInheritable Class REContext
    Implements IDisposable

    Private ReadOnly _context As IBBSessionContext
    Private ReadOnly _userId As Integer
    Private ReadOnly _connection As SqlConnection
    Private ReadOnly _databaseServer As String
    Private ReadOnly _databaseName As String
    Private ReadOnly _readOnly As Boolean

    Public Sub New(applicationName As String, sessionContext As IBBSessionContext, locked As Boolean)
        _context = sessionContext
        ' ReadOnly is the inverse of locked, so an unlocked context reports itself as read
        ' only.
        _readOnly = Not locked

' The time zone offset is stored on the session user before anything else reads it; a
' missing UserTimeZone is sent as an offset of 0.
Dim user As IBBREUser = sessionContext.CurrentREUser
' Time Zone Data
' The Web Services use the DTO for the Web Service to track the contextual information about the
' client. This includes Time Zone information. The server needs to track this Time Zone data on a
' context by context basis. With that information we are able to camouflage the typical server time
' used thruought REQUEX as being UTC date/time converted into the client time zone. This would 
' create a new behavioral pattern that attempts to simplify date/time information for members outside
' of the server's time zone.
user.SetAttributeBSTR(BBCONTEXTINFO_TZ_OFFSET, $"{If(sessionContext.Meta.UserTimeZone, 0)}".ToCharArray())

_userId = user.UserID
_databaseName = DirectCast(sessionContext.Meta, IBBSessionMetaEx).DatabaseName
_databaseServer = DirectCast(sessionContext.Meta, IBBSessionMetaEx).DatabaseServer
        ' The connection is opened inside the constructor, so a failure to connect throws out
        ' of New and no context is returned.
        _connection = GetConnection(_context.CurrentUserID, applicationName, locked)
    End Sub

    Public ReadOnly Property UserId() As Integer
        Get
            Return _userId
        End Get
    End Property

    Public ReadOnly Property SessionContext() As IBBSessionContext
        Get
            Return _context
        End Get
    End Property

Public ReadOnly Property [ReadOnly] As Boolean
Get
Return _readOnly
End Get
End Property

Public Function GetDatabaseConnection() As SqlConnection
Return _connection
End Function

Public Const BBCONTEXTINFO_BBCONN_STRING_ORBS As String = "BBCONN_STRING_ORBS"
Public Const BBCONTEXTINFO_TZ_OFFSET As String = "tz_offset"


    ''' <summary>
    ''' The attribute has to be set on the user object before it is stored under CC_ORBS, and
    ''' SetBSTR has to run before the connection string is read back for that user.
    ''' </summary>
    Private Shared Function GetConnection(currentUserID As Integer, appName As String, locked As Boolean) As SqlConnection

        'The following code to access Orbs connection string was provided by Eltelix
Dim ds As New defaults7.CDataStore()

Dim user As IBBREUser = DirectCast(New ComponentObjectModel(Of bd.IBBREUser)(
Guid.Parse("0BB995A8-6AA0-11d2-9017-00C04F6489AF")
).UnmanagedObject, bd.IBBREUser)

user.SetAttributeBSTR(BBCONTEXTINFO_BBCONN_STRING_ORBS, "<ORBS_ACCESS_KEY>".ToCharArray())
        ds.SetValue(currentUserID, "CC_ORBS", user)
        user.SetBSTR("ORBS_" + appName)
' If the store returns Nothing, Convert.ToString gives an empty string and Open below
' throws.
Dim s As String = Convert.ToString(ds.GetValue(currentUserID, "CONN_STRING_ORBS", user))
Dim conn As New SqlConnection(s)

' Callers receive the connection already open and must not open it again.
conn.Open()
        Return conn

    End Function


    ''' <summary>
    ''' The disposing flag is ignored, so the connection is closed on every call.
    ''' </summary>
    Private Sub Dispose(disposing As Boolean)
If _connection IsNot Nothing Then
_connection.Close()
_connection.Dispose()
End If
End Sub


Public Sub Dispose() Implements IDisposable.Dispose
Dispose(True)
System.GC.SuppressFinalize(Me)
End Sub

End Class
