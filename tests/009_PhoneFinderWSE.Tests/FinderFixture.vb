Imports System.Data.SqlClient
Imports System.IO
Imports System.Net
Imports Eltelix.PIA.RE7.ConstitData

''' <summary>
''' The host side of the plug-in: the SQL Server stand-in on a free port with the RE7 tables of
''' database number 109 (a US installation: product kPIF; and kPRE, the product the plug-in
''' requires, as a purchase leaves it), the remote services stand-in on a free
''' port with the registry value PHFURL pointing at its phone finder, and a session of user
''' Supervisor (ID 1) as the RE7 host opens it.
''' </summary>
Public NotInheritable Class FinderFixture
    Implements IDisposable

    Public Const DatabaseNumber As Integer = 109
    Public Const Serial As String = "WRE11111"
    Private ReadOnly _server As SqlServerStandIn.Server
    Private ReadOnly _services As RemoteServices.RemoteServicesHost
    Public ReadOnly ConnectionString As String
    Public ReadOnly ServiceUrl As String

    Public Sub New()
        Dim data As String = Path.Combine(Path.GetTempPath(), "phonefinder-" & Guid.NewGuid().ToString("N"))
        _server = New SqlServerStandIn.Server(data, 0)
        _server.Create("RE7Phone")
        Dim port As Integer = _server.Start()
        ConnectionString = "Data Source=127.0.0.1," & port & ";Initial Catalog=RE7Phone;User ID=REUser;Password=any;Pooling=False"
        SqlServerStandIn.Program.Main({"--registry", DatabaseNumber.ToString(), "RE7Phone", "127.0.0.1," & port, "RE7Phone", "re"})
        Eltelix.PIA.RE7.Host.StandIn.OpenSession(DatabaseNumber, "Supervisor", True).CloseDown()
        Scalar("insert into dbo.PRODUCTS (PRODUCTID) values (@p0)", CInt(Eltelix.PIA.RE7.BBInterfaces.EBBProductTypes.kPIF))
        Scalar("insert into dbo.PRODUCTS (PRODUCTID) values (@p0)", CInt(Eltelix.PIA.RE7.BBInterfaces.EBBProductTypes.kPRE))

        Dim listener As New Sockets.TcpListener(IPAddress.Loopback, 0)
        listener.Start()
        Dim servicePort As Integer = CType(listener.LocalEndpoint, IPEndPoint).Port
        listener.Stop()
        _services = New RemoteServices.RemoteServicesHost(servicePort)
        _services.Start()
        ServiceUrl = _services.UrlOf("/phonefinder/")
        SqlServerStandIn.Program.Main({"--registry-value", "SOFTWARE\Eltelix\Raisers Edge\7.0", "PHFURL", ServiceUrl & "phonefinder.asmx"})
    End Sub

    Public Function OpenSession() As Eltelix.PIA.RE7.RELibA.CStandardSessionContext
        Return Eltelix.PIA.RE7.Host.StandIn.OpenSession(DatabaseNumber, "Supervisor")
    End Function

    ''' <summary>The accounts and people the service holds (its data document), put there as the
    ''' service's owner would.</summary>
    Public Sub ServiceHolds(ByVal document As String)
        Using client As New WebClient()
            client.UploadString(ServiceUrl & "data", "PUT", document)
        End Using
    End Sub

    ''' <summary>The account settings the options dialog leaves for the user (the property bag stream).</summary>
    Public Sub UserAccount(ByVal user As String, ByVal password As String)
        Dim sc = OpenSession()
        Dim bag As New PhoneFinderWSE.CPhoneFinderPropertyBag(sc)
        bag.UserName = user
        bag.Password = password
        bag.savePropertyBag()
        sc.CloseDown()
    End Sub

    ''' <summary>A new individual with one preferred address of the given type (and a Home phone); its record ID.</summary>
    Public Function AddConstituent(ByVal first As String, ByVal last As String, ByVal street As String, ByVal city As String, ByVal state As String, ByVal zip As String, Optional ByVal addressType As String = "Home", Optional ByVal homePhone As String = "") As Integer
        Dim sc = OpenSession()
        Dim r As New CRecord()
        r.Init(sc)
        r.Fields(Eltelix.PIA.RE7.BBInterfaces.ERECORDSFields.kFieldFirstName) = first
        r.Fields(Eltelix.PIA.RE7.BBInterfaces.ERECORDSFields.kFieldLastName) = last
        Dim a As CConstitAddress = r.PreferredAddress
        a.Fields(Eltelix.PIA.RE7.BBInterfaces.ECONSTIT_ADDRESSFields.ADDRESS) = street
        a.Fields(Eltelix.PIA.RE7.BBInterfaces.ECONSTIT_ADDRESSFields.POSTCITY) = city
        a.Fields(Eltelix.PIA.RE7.BBInterfaces.ECONSTIT_ADDRESSFields.POSTSTATE) = state
        a.Fields(Eltelix.PIA.RE7.BBInterfaces.ECONSTIT_ADDRESSFields.POSTZIP) = zip
        a.Fields(Eltelix.PIA.RE7.BBInterfaces.ECONSTIT_ADDRESSFields.ADDRESSTYPE) = addressType
        If homePhone <> "" Then
            Dim p As CConstitAddressPhone = a.Phones.Add()
            p.Fields(ECONSTIT_ADDRESS_PHONEFields.PhoneType) = "Home"
            p.Fields(ECONSTIT_ADDRESS_PHONEFields.Number) = homePhone
        End If
        r.Save()
        Dim id As Integer = r.ID
        r.CloseDown()
        sc.CloseDown()
        Return id
    End Function

    Public Function Query(ByVal sql As String, ParamArray values As Object()) As DataTable
        Using connection As New SqlConnection(ConnectionString)
            connection.Open()
            Using command As SqlCommand = connection.CreateCommand()
                command.CommandText = sql
                For i As Integer = 0 To values.Length - 1
                    command.Parameters.AddWithValue("@p" & i, values(i))
                Next
                Dim t As New DataTable()
                Using reader = command.ExecuteReader()
                    t.Load(reader)
                End Using
                Return t
            End Using
        End Using
    End Function

    Public Function Scalar(ByVal sql As String, ParamArray values As Object()) As Object
        Dim t As DataTable = Query(sql, values)
        Return If(t.Rows.Count = 0, Nothing, t.Rows(0)(0))
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        _services.Dispose()
        _server.Stop()
    End Sub

End Class

<CollectionDefinition("Finder")>
Public Class FinderCollection
    Implements ICollectionFixture(Of FinderFixture)
End Class
