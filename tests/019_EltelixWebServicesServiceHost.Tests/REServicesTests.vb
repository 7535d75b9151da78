Imports System.Threading
Imports System.Xml.Linq
Imports Newtonsoft.Json.Linq

''' <summary>
''' The four RE services as their clients reach them: JSON over REST (and SOAP on LO) on the started
''' host, answered by 020's services through 001's facades on the stand-in database.
''' </summary>
<Collection("RE host")>
Public Class REServicesTests

    ''' <summary>
    ''' xUnit supplies the one REHostFixture shared by every class in the "RE host" collection, so
    ''' all tests here use the same running host and database.
    ''' </summary>
    Private ReadOnly _host As REHostFixture

    Public Sub New(ByVal host As REHostFixture)
        _host = host
    End Sub

    ''' <summary>
    ''' In these tests, 1 in response.returnCode means success and 0 means a refused request.
    ''' </summary>
    Private Shared Function Code(ByVal answer As JObject) As Integer
        Return CInt(answer("response")("returnCode"))
    End Function

    <Fact>
    Public Sub RE1_EveryServiceAnswersPing_LoAnswersVersionAndDBPing()
        For Each service In {"EltelixMobileService", "EltelixEventsService", "EltelixRPService"}
            ' The query value a%3Cb decodes to a<b. These three services return it as a JSON
            ' string with < written as &lt;.
            Assert.Equal("""a&lt;b""", _host.Get(service & "/Ping?value=a%3Cb"))
        Next
        ' The RELuminate REST endpoint echoes the value unescaped. DB_Ping runs under User2,
        ' following the fixture's rule that LO requests use their own user.
        Assert.Equal("""a<b""", _host.Get("RELuminate/Rest/Ping?value=a%3Cb"))
        Assert.Equal("4", _host.Get("RELuminate/Rest/GetVersion"))
        Assert.StartsWith("""db-success , time in seconds:", _host.Get("RELuminate/Rest/DB_Ping?value=db&user=User2&password=user2&databaseNumber=" & REHostFixture.DatabaseNumber))
    End Sub

    <Fact>
    Public Sub RE2_AuthenticateWithTheDatabaseKey_LockRowForTheDevice_UserDetails_StaleLocksCleaned()
        Assert.Equal(1, Code(_host.Post("EltelixRPService/AuthenticateUser", _host.Creds())))
        Assert.Equal(1, Code(_host.Post("EltelixEventsService/AuthenticateUser", _host.Creds())))
        ' The three AuthenticateUser calls use the same user and device. The check that follows
        ' finds the mobile lock row by machine names ending in ":PHONE-19", which is the device ID
        ' from Creds in upper case.
        Assert.Equal(1, Code(_host.Post("EltelixMobileService/AuthenticateUser", _host.Creds())))
        Assert.NotEqual(0, CInt(_host.Scalar("select count(*) from dbo.LOCKCONNECTIONS where MACHINENAME like @p0 and DESCRIPTION = @p1", "%:PHONE-19", REHostFixture.MobileDescription)))

        Dim details As JObject = _host.Post("EltelixMobileService/GetUserDetails", _host.Creds())
        Assert.Equal(1, Code(details))
        Assert.Equal("User1", CStr(details("user")("userName")))

        ' The mobile host cleans this machine's mobile lock rows when it starts (on a pool thread).
        Dim stale As Integer = 1
        ' The host removes the stale row on a pool thread after starting, so the loop polls once a
        ' second for up to 60 tries before asserting.
        For i As Integer = 1 To 60
            stale = CInt(_host.Scalar("select count(*) from dbo.LOCKCONNECTIONS where LOCKCONNECTIONSID = @p0", _host.StaleLockId))
            If stale = 0 Then Exit For
            Thread.Sleep(1000)
        Next
        Assert.Equal(0, stale)
    End Sub

    <Fact>
    Public Sub RE2_WrongKeyIsRefused()
        ' Only the key differs from the working credentials, so the refusal and its message come
        ' from the key check.
        Dim answer As JObject = _host.Post("EltelixRPService/AuthenticateUser", _host.Creds(callerKey:="not-the-key"))
        Assert.Equal(0, Code(answer))
        Assert.Contains("Invalid system key", CStr(answer("response")("message")))
    End Sub

    <Fact>
    Public Sub RE2_WrongPasswordIsRefused()
        ' Only the password differs from the working credentials, and the message is checked by
        ' its start.
        Dim answer As JObject = _host.Post("EltelixEventsService/AuthenticateUser", _host.Creds(password:="wrong"))
        Assert.Equal(0, Code(answer))
        Assert.StartsWith("Invalid username or password.", CStr(answer("response")("message")))
    End Sub

    <Fact>
    Public Sub RE3_CodeTables_StaticCodeTables_AndOverSoap()
        ' Code table 5002 answers with objects that carry a name, while table 5014 on the Mobile
        ' service answers with plain strings. Both lists are expected in their stored order.
        Dim addressTypes As JObject = _host.Post("EltelixRPService/GetCodeTableEntries?tableNumber=5002", _host.Creds())
        Assert.Equal(1, Code(addressTypes))
        Assert.Equal({"Home", "Business"}, addressTypes("tableEntries").Select(Function(e) CStr(e("name"))).ToArray())
        Dim phoneTypes As JObject = _host.Post("EltelixMobileService/GetCodeTableEntries?tableNumber=5014", _host.Creds())
        Assert.Equal({"Home", "Business", "Email"}, phoneTypes("tableEntries").Select(Function(e) CStr(e)).ToArray())

        ' Static table 7 has no entries until this test adds them, so the answer should be exactly
        ' these two titles.
        _host.Scalar("insert into dbo.STATICTABLEENTRIES (TABLENUMBER, ITEMID, DESCRIPTION, LOCALTABLE) values (7, 1, 'Mr.', 0)")
        _host.Scalar("insert into dbo.STATICTABLEENTRIES (TABLENUMBER, ITEMID, DESCRIPTION, LOCALTABLE) values (7, 2, 'Mrs.', 0)")
        Dim titles As JObject = _host.Post("EltelixMobileService/GetStaticCodeTableEntries?tableNumber=7", _host.Creds())
        Assert.Equal(1, Code(titles))
        Assert.Equal({"Mr.", "Mrs."}, titles("tableEntries").Select(Function(e) CStr(e)).ToArray())

        ' SOAP passes the credentials and table number as child elements. The operation is called
        ' as User2, the user that RELuminate requests go under.
        Dim soap As XDocument = _host.Soap("RELuminate/", "ILoService/GetCodeTableEntries",
            "<GetCodeTableEntries xmlns=""http://eltelix.com/""><user>User2</user><password>user2</password><databaseNumber>" & REHostFixture.DatabaseNumber &
            "</databaseNumber><tag>soap</tag><tableNumber>5002</tableNumber></GetCodeTableEntries>")
        ' Elements are matched by local name only, so the test does not depend on the namespaces
        ' in the reply.
        Assert.Equal("1", soap.Descendants().First(Function(e) e.Name.LocalName = "returnCode").Value)
        Assert.Equal({"Home", "Business"}, soap.Descendants().Where(Function(e) e.Name.LocalName = "name").Select(Function(e) e.Value).ToArray())
    End Sub

    <Fact>
    Public Sub RE23_NumberFormat_DefaultSets_OpenGiftBatches()
        ' Set type 1 is listed by GetIndividualDefaultSets and type 2 by GetDefaultSets with
        ' type=2, so each call should return only its own set.
        _host.Scalar("insert into dbo.FieldDefaultSets (Name, SetType) values ('Walk-in guest', 1)")
        _host.Scalar("insert into dbo.FieldDefaultSets (Name, SetType) values ('Gala table', 2)")
        ' B-19 has no TIMESPOSTED value while B-18 has one posting. Only B-19 is expected among
        ' the open batches.
        _host.Scalar("insert into dbo.BATCHHEADER (BATCHNUMBER, DESCRIPTION, DELETED, RECURRING, PublicFlag, BatchType, USEDFORRECURRING, DATEADDED) values ('B-19', 'Gala gifts', 0, 0, -1, 1, 0, getdate())")
        _host.Scalar("insert into dbo.BATCHHEADER (BATCHNUMBER, DESCRIPTION, DELETED, RECURRING, PublicFlag, TIMESPOSTED, BatchType, USEDFORRECURRING, DATEADDED) values ('B-18', 'Posted', 0, 0, -1, 1, 1, 0, getdate())")

        Dim individual As JObject = _host.Post("EltelixEventsService/GetIndividualDefaultSets", _host.Creds())
        Assert.Equal({"Walk-in guest"}, individual("sets").Select(Function(e) CStr(e("name"))).ToArray())
        Dim participant As JObject = _host.Post("EltelixEventsService/GetDefaultSets?type=2&eventId=0", _host.Creds())
        Assert.Equal({"Gala table"}, participant("sets").Select(Function(e) CStr(e("name"))).ToArray())
        Dim batches As JObject = _host.Post("EltelixEventsService/GetOpenGiftBatches", _host.Creds())
        Assert.Equal({"B-19"}, batches("batches").Select(Function(e) CStr(e("number"))).ToArray())

        ' The number format comes back inside the response part of the GetYTDGiving answer.
        Dim ytd As JObject = _host.Post("EltelixMobileService/GetYTDGiving", _host.Creds())
        Assert.Equal(1, Code(ytd))
        Dim format As JToken = ytd("response")("numberFormatInfo")
        Assert.Equal({"$", ".", ","}, {CStr(format("currencySymbol")), CStr(format("currencyDecimalSeparator")), CStr(format("currencyGroupSeparator"))})
    End Sub

End Class

''' <summary>
''' This definition ties the "RE host" collection to one REHostFixture. It is built before the
''' collection's first test, disposed after its last, and the collection's tests run one at a time.
''' </summary>
<CollectionDefinition("RE host")>
Public Class REHostCollection
    Implements ICollectionFixture(Of REHostFixture)
End Class
