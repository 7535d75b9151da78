Imports System.Data.SqlClient
Imports System.IO
Imports Eltelix.WebServices.DTO

''' <summary>
''' The RE7 database the adapter reaches: the SQL Server stand-in on a free port, the registry
''' values of database number 71 pointing at it, the RE7 tables of the host stand-in, and the
''' settings and mobile key streams as an activation leaves them (written through the adapter's
''' settings class and the host's text streams), so requests pass the system-key check.
''' </summary>
Public NotInheritable Class REDatabaseFixture
    Implements IDisposable

    Public Const DatabaseNumber As Integer = 71
    Public Const Key As String = "3B9E6C1D-71A4-4F2B-8D05-6A7C2E91B071"
    Private ReadOnly _server As SqlServerStandIn.Server
    Public ReadOnly ConnectionString As String

    Public Sub New()
        Dim data As String = Path.Combine(Path.GetTempPath(), "adapter-re-" & Guid.NewGuid().ToString("N"))
        _server = New SqlServerStandIn.Server(data, 0)
        _server.Create("RE7Adapter")
        Dim port As Integer = _server.Start()
        ConnectionString = "Data Source=127.0.0.1," & port & ";Initial Catalog=RE7Adapter;User ID=REUser;Password=any;Pooling=False"
        SqlServerStandIn.Program.Main({"--registry", DatabaseNumber.ToString(), "RE7Adapter", "127.0.0.1," & port, "RE7Adapter", "re"})
        Dim session = Eltelix.PIA.RE7.Host.StandIn.OpenSession(DatabaseNumber, "User1", True)
        Using settings As New Eltelix.WebServices.Adapter.RE.WebServicesSettings(session)
            For Each app In {Eltelix.WebServices.Adapter.RE.Application.RELO, Eltelix.WebServices.Adapter.RE.Application.REEvents, Eltelix.WebServices.Adapter.RE.Application.RERP}
                settings.Applications(app).Key = Key
            Next
            settings.Save()
        End Using
        Dim streams As New Eltelix.PIA.RE7.REAPI.CDBTextStreams
        streams.Init(session)
        Dim mobileStream = streams.OpenStream("Eltelix\System\MobileWSE")
        session.Transactor.BeginTrans()
        mobileStream.Clear()
        mobileStream.WriteText("<?xml version=""1.0""?><MobileWSEPropertyBag><ServerName /><Key>" & Key & "</Key><EndpointUrl /></MobileWSEPropertyBag>")
        session.Transactor.Commit()
        mobileStream.CloseDown()
        streams.CloseDown()
        session.CloseDown()
    End Sub

    Public Function Credentials(ByVal user As String, ByVal password As String, Optional ByVal deviceId As String = "") As UserCredentials
        Return New UserCredentials With {.User = user, .Password = password, .DatabaseNumber = DatabaseNumber, .Key = Key, .DeviceId = deviceId}
    End Function

    Public Function Scalar(ByVal sql As String, ParamArray values As Object()) As Object
        Using connection As New SqlConnection(ConnectionString)
            connection.Open()
            Using command As SqlCommand = connection.CreateCommand()
                command.CommandText = sql
                For i As Integer = 0 To values.Length - 1
                    command.Parameters.AddWithValue("@p" & i, values(i))
                Next
                Return command.ExecuteScalar()
            End Using
        End Using
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        _server.Stop()
    End Sub

End Class

''' <summary>The test classes share one database (and the registry values pointing at it).</summary>
<CollectionDefinition("RE database")>
Public Class REDatabaseCollection
    Implements ICollectionFixture(Of REDatabaseFixture)
End Class
