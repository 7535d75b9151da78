Imports System.Diagnostics
Imports Newtonsoft.Json.Linq

''' <summary>
''' The LO jobs as the LO connector reaches them: JSON over the started host's REST endpoint
''' (RELuminate/Rest/), answered by 020's LoService through 001's LO facade on the stand-in database.
''' LO's user is User2; the options text stream is the one LO's configuration leaves.
''' </summary>
<Collection("RE host")>
Public Class LOTests

    ''' <summary>
    ''' The host fixture posts JSON to the started host and runs SQL on its database; the "RE host"
    ''' collection shares it across test classes.
    ''' </summary>
    Private ReadOnly _host As REHostFixture
    ''' <summary>
    ''' Shared across instances: xUnit makes a new instance per test, so this flag keeps the
    ''' constructor's seeding to once per run.
    ''' </summary>
    Private Shared _ready As Boolean
    ''' <summary>
    ''' Chosen once, when the class is first used; the options' API URL and the program started in
    ''' RE10 both use this port.
    ''' </summary>
    Private Shared ReadOnly OpenApiPort As Integer = FreePort()

    ''' <summary>
    ''' Port 0 lets the system pick a free loopback port; the listener is stopped right away, so
    ''' only the number is kept.
    ''' </summary>
    Private Shared Function FreePort() As Integer
        Dim listener As New Net.Sockets.TcpListener(Net.IPAddress.Loopback, 0)
        listener.Start()
        ' Assigning to the function name sets the return value, and Stop still runs after it.
        FreePort = CType(listener.LocalEndpoint, Net.IPEndPoint).Port
        listener.Stop()
    End Function

    Public Sub New(ByVal host As REHostFixture)
        _host = host
        If _ready Then Return
        ' The options point the open API at the loopback port from FreePort, where RE10's program
        ' listens; manual review is on for unmatched new constituents.
        Dim options As String = "<?xml version=""1.0""?><Options><ConvioAPIURL>http://127.0.0.1:" & OpenApiPort & "/</ConvioAPIURL><ConvioAPIKey>lo-key</ConvioAPIKey>" &
            "<ConvioAPIUsername>api</ConvioAPIUsername><ConvioAPIPassword>pw</ConvioAPIPassword><NumberOfCampaigns>10</NumberOfCampaigns>" &
            "<NumberOfFunds>10</NumberOfFunds><NumberOfAppeals>10</NumberOfAppeals><IsEncrypted>false</IsEncrypted>" &
            "<ManualReviewSettings><ReviewUnmatchedNewConstituents>true</ReviewUnmatchedNewConstituents><ReviewLinkedConstituents>true</ReviewLinkedConstituents></ManualReviewSettings></Options>"
        ' SCOPE_IDENTITY returns the new stream's ID, which the block then takes as its parent.
        Dim streamId = _host.Scalar("insert into dbo.TXTSTREAM (NAME) values (@p0); select SCOPE_IDENTITY()", "LuminateOnline:Options")
        ' The whole options text goes into one block with sequence 1.
        _host.Scalar("insert into dbo.TXTBLOCK (TXTSTREAMID, TXT, SEQUENCE) values (@p0, @p1, 1)", streamId, options)
        ' User2 in the staff group (query rights); User3 takes the event calls, which lock a device per user.
        _host.Scalar("insert into dbo.SECURITYUSER (SECURITYGROUP_ID, USERS_ID) select 1, USER_ID from dbo.USERS where NAME = @p0", "User2")
        ' The password is the lowercased user name, which is how Lo builds each call's password.
        _host.Scalar("insert into dbo.USERS (NAME, PASSWORD, HASSUPERVISORRIGHTS) values (@p0, @p1, 0)", "User3", "user3")
        _host.Scalar("insert into dbo.SECURITYUSER (SECURITYGROUP_ID, USERS_ID) select 1, USER_ID from dbo.USERS where NAME = @p0", "User3")
        ' The database has the events module installed (product 67), as its install leaves it.
        _host.Scalar("insert into dbo.PRODUCTS (PRODUCTID) select @p0 where not exists (select * from dbo.PRODUCTS where PRODUCTID = @p0)", CInt(Eltelix.PIA.RE7.BBInterfaces.EBBProductTypes.RecordsAndProspect))
        ' Set only once every insert above has run.
        _ready = True
    End Sub

    ''' <summary>
    ''' Builds the body every call shares: credentials, with the password being the user name
    ''' lowercased, the database number, tag, key and a device ID per user. Properties of extra add
    ''' to or replace these keys by name, and op may carry a query string.
    ''' </summary>
    Private Function Lo(ByVal op As String, Optional ByVal extra As Object = Nothing, Optional ByVal user As String = "User2") As JObject
        Dim body As New Dictionary(Of String, Object) From {{"user", user}, {"password", user.ToLower()}, {"databaseNumber", REHostFixture.DatabaseNumber}, {"tag", "lo"}, {"key", REHostFixture.Key}, {"deviceId", "lo-" & user}}
        If extra IsNot Nothing Then
            ' JObject.FromObject turns an anonymous object into JSON properties, so nested arrays
            ' of anonymous objects arrive as JSON arrays.
            For Each p In JObject.FromObject(extra).Properties() : body(p.Name) = p.Value : Next
        End If
        Return _host.Post("RELuminate/Rest/" & op, body)
    End Function

    ''' <summary>
    ''' The tests treat a returnCode of 1 as success.
    ''' </summary>
    Private Shared Function Code(ByVal answer As JObject) As Integer
        Return CInt(answer("response")("returnCode"))
    End Function

    <Fact>
    Public Sub RE11_FirstRequestRunsTheLORevisions()
        ' This first request runs the revisions, after which record 1 has LuminateRecord rows.
        Assert.Equal(1, Code(Lo("GetPhoneTypes")))
        Assert.NotEqual(0, CInt(_host.Scalar("select count(*) from dbo.LuminateRecord where RecordID = @p0", 1)))
        ' The revisions' relationship trigger: an added primary relationship marks the record changed.
        _host.Scalar("update dbo.LuminateRecord set Dirty = 0 where RecordID = @p0", 1)
        _host.Scalar("insert into dbo.CONSTIT_RELATIONSHIPS (CONSTIT_ID, RELATION_ID, KIND, NAME, IS_PRIMARY) values (@p0, @p1, 'O', 'Harbor Food Bank', -1)", 1, 2)
        Assert.Equal(1, CInt(_host.Scalar("select count(*) from dbo.LuminateRecord where RecordID = @p0 and Dirty = 1", 1)))
    End Sub

    <Fact>
    Public Sub RE4_ChangedConstituentOut_ThenConfirmed()
        ' Makes sure the revisions have run before LuminateRecord is edited, whatever order the
        ' tests run in.
        Lo("GetPhoneTypes")
        ' Marks record 1 dirty, never sent and never confirmed, at version 7, so it is the one
        ' changed record returned.
        _host.Scalar("update dbo.LuminateRecord set Dirty = 1, DateSent = null, DateConfirmed = null, REVersion = 7 where RecordID = @p0", 1)
        Dim changed As JObject = Lo("GetChangedRecords?recordType=1&batchSize=10")
        Assert.Equal(1, Code(changed))
        ' Single also checks that exactly one record came back.
        Dim record = changed("recordDetails").Single()
        ' universalVersion carries the row's REVersion.
        Assert.Equal(7, CInt(record("universalVersion")))
        Assert.Equal("Hernandez", CStr(record("fields").Single(Function(f) CStr(f("key")) = "LastName")("value")))
        ' Confirming with status 0 and the same version clears Dirty.
        Dim confirmed As JObject = Lo("ConfirmChangedRecords?recordType=1", New With {.records = {New With {.id = 1, .status = 0, .version = 7}}})
        Assert.Equal(1, Code(confirmed))
        Assert.Equal(0, CInt(_host.Scalar("select count(*) from dbo.LuminateRecord where RecordID = @p0 and Dirty = 1", 1)))
    End Sub

    <Fact>
    Public Sub RE4_ChangedConstituentOut_BirthDateWithoutItsDay()
        Lo("GetPhoneTypes")
        ' The original value is kept for the Finally block, since later tests use the same record.
        Dim birth = _host.Scalar("select BIRTH_DATE from dbo.RECORDS where ID = @p0", 1)
        ' A birth date whose day part is zero.
        _host.Scalar("update dbo.RECORDS set BIRTH_DATE = '19700500' where ID = @p0", 1)
        Try
            _host.Scalar("update dbo.LuminateRecord set Dirty = 1, DateSent = null, DateConfirmed = null, REVersion = 8 where RecordID = @p0", 1)
            Dim changed As JObject = Lo("GetChangedRecords?recordType=1&batchSize=10")
            ' The whole answer becomes the failure message.
            Assert.True(Code(changed) = 1, changed.ToString())
            Dim record = changed("recordDetails").Single()
            Assert.Equal("Hernandez", CStr(record("fields").Single(Function(f) CStr(f("key")) = "LastName")("value")))
            ' The day-less birth date is sent as an empty value while the rest of the record still
            ' goes out.
            Assert.True(String.IsNullOrEmpty(CStr(record("fields").Single(Function(f) CStr(f("key")) = "BirthDate")("value"))))
        Finally
            ' Restores the original value; a Nothing result is sent as DBNull.
            _host.Scalar("update dbo.RECORDS set BIRTH_DATE = @p0 where ID = @p1", If(birth, DBNull.Value), 1)
            ' Leaves the record clean for the other tests.
            _host.Scalar("update dbo.LuminateRecord set Dirty = 0 where RecordID = @p0", 1)
        End Try
    End Sub

    <Fact>
    Public Sub RE7_AttributeTypes_PhoneAndEmailMappings()
        ' Adds one constituent attribute type and keeps its new ID, the ID SetAttributeTypeMapping
        ' takes.
        Dim typeId = CInt(_host.Scalar("insert into dbo.ATTRIBUTETYPES (DESCRIPTION, RECORDTYPE, TYPEOFDATA, SEQUENCE, ACTIVE, MUSTBEUNIQUE) values (@p0, 1, 1, 2, -1, -1); select SCOPE_IDENTITY()", "LO member number"))
        Dim types As JObject = Lo("GetAttributeTypes?recordType=1")
        ' The list must hold this type and no other.
        Assert.Equal({"LO member number"}, types("attributeTypes").Select(Function(t) CStr(t("name"))).ToArray())
        Assert.Equal(1, Code(Lo("SetAttributeTypeMapping", New With {.attributeTypeIds = {typeId}})))
        ' The try data's phone types: phones (PHONETYPE 1) are offered as phone types, e-mail (3) as e-mail types.
        Dim phoneTypes = Lo("GetPhoneTypes")("phoneTypes")
        ' Sorted before the comparison, so the order of the answer doesn't matter.
        Assert.Equal({"Business", "Home"}, phoneTypes.Select(Function(t) CStr(t("name"))).OrderBy(Function(n) n).ToArray())
        ' The Home type's ID is mapped to HomePhone, then read back through GetPhoneTypes.
        Dim phoneTypeId = CInt(phoneTypes.Single(Function(t) CStr(t("name")) = "Home")("id"))
        Assert.Equal(1, Code(Lo("SetPhoneTypeMappings", New With {.phoneTypes = {New With {.id = phoneTypeId, .universalFieldName = "HomePhone"}}})))
        Assert.Equal("HomePhone", CStr(Lo("GetPhoneTypes")("phoneTypes").Single(Function(t) CInt(t("id")) = phoneTypeId)("universalFieldName")))
        ' E-mail types go the same way; the Single in the read-back also checks that only one
        ' e-mail type is offered.
        Dim emailTypeId = CInt(Lo("GetEmailTypes")("emailTypes").Single(Function(t) CStr(t("name")) = "Email")("id"))
        Assert.Equal(1, Code(Lo("SetEmailTypeMappings", New With {.emailTypes = {New With {.id = emailTypeId, .universalFieldName = "PrimaryEmail"}}})))
        Assert.Equal("PrimaryEmail", CStr(Lo("GetEmailTypes")("emailTypes").Single()("universalFieldName")))
    End Sub

    <Fact>
    Public Sub RE8_Campaigns_Queries_PagedResults()
        ' An active campaign and an inactive one; only the active one is expected in the list.
        _host.Scalar("insert into dbo.CAMPAIGN (CAMPAIGN_ID, DESCRIPTION, INACTIVE) values ('C-19', @p0, 0)", "Spring drive")
        _host.Scalar("insert into dbo.CAMPAIGN (CAMPAIGN_ID, DESCRIPTION, INACTIVE) values ('C-18', @p0, -1)", "Closed drive")
        ' Fetched here and checked further down; the inserts in between are funds, appeals and
        ' packages.
        Dim campaigns As JObject = Lo("GetCampaigns?fundId=0&appealId=0")
        ' GetQueries filters by this category name.
        Dim categoryId = _host.Scalar("insert into dbo.QUERYCATEGORIES (NAME) values (@p0); select SCOPE_IDENTITY()", "LO")
        _host.Scalar("insert into dbo.QUERIES2 (NAME, DESCRIPTION, TYPE, QFORMAT, CATEGORIESID, ADDEDBYID, OTHERSEXECUTE, NUMRECORDS) values (@p0, 'x', 18, 1, @p1, 1, -1, 0)", "LO review", categoryId)
        Dim queries As JObject = Lo("GetQueries?category=LO")
        ' The query's ID comes from GetQueries; this asks for page 1 of size 10 with queryResultId
        ' 0.
        Dim page As JObject = Lo("GetPagedQueryResults?queryId=" & CInt(queries("queries").Single()("queryId")) & "&pageNumber=1&pageSize=10&queryResultId=0")
        Assert.Equal(1, Code(page))
        ' The description joins the campaign's description and its ID in parentheses.
        Assert.Equal({"Spring drive (C-19)"}, campaigns("campaigns").Select(Function(c) CStr(c("description"))).ToArray())
        _host.Scalar("insert into dbo.FUND (FUND_ID, DESCRIPTION, INACTIVE) values ('F-19', @p0, 0)", "Building fund")
        ' The appeal's new ID becomes the package's APPEAL_ID, so GetPackages for that appeal
        ' returns the package.
        Dim appealId = _host.Scalar("insert into dbo.APPEAL (APPEAL_ID, DESCRIPTION, INACTIVE) values ('A-19', @p0, 0); select SCOPE_IDENTITY()", "Spring mailing")
        _host.Scalar("insert into dbo.PACKAGE (PACKAGE_ID, DESCRIPTION, INACTIVE, APPEAL_ID) values ('P-19', @p0, 0, @p1)", "Letter A", appealId)
        ' Contains, because a description can carry more than the name, as the campaign's does.
        Assert.Contains("Building fund", CStr(Lo("GetFunds?campaignId=0&appealId=0")("funds").Single()("description")))
        Assert.Contains("Spring mailing", CStr(Lo("GetAppeals?campaignId=0&fundId=0")("appeals").Single()("description")))
        Assert.Contains("Letter A", CStr(Lo("GetPackages?appealId=" & CInt(appealId))("packages").Single()("description")))
        Assert.Equal({"LO review"}, queries("queries").Select(Function(q) CStr(q("name"))).ToArray())
    End Sub

    <Fact>
    Public Sub RE9_Events_Prices_CampaignForEvent()
        ' The campaign's ID is linked from the event, and GetCampaignForEvent reads it back.
        Dim campaignId = _host.Scalar("insert into dbo.CAMPAIGN (CAMPAIGN_ID, DESCRIPTION, INACTIVE) values ('C-20', @p0, 0); select SCOPE_IDENTITY()", "Gala campaign")
        ' The event starts and ends on the same day, 30 days ahead.
        Dim eventId = _host.Scalar("insert into dbo.SPECIAL_EVENT (EVENTID, NAME, START_DATE, END_DATE, CAPACITY, INACTIVE, CAMPAIGN_ID) values ('E-19', @p0, @p1, @p1, 100, 0, @p2); select SCOPE_IDENTITY()", "Spring gala", DateTime.Today.AddDays(30), campaignId)
        ' Each price is unit name, gift amount, receipt amount and sequence.
        For Each price In {New Object() {"Adult", 50D, 40D, 1}, New Object() {"Child", 20D, 15D, 2}}
            ' Each unit is a new table entry, and its ID links the price row to it.
            Dim unit = _host.Scalar("insert into dbo.TABLEENTRIES (CODETABLESID, LONGDESCRIPTION, ACTIVE, SEQUENCE) values (5040, @p0, -1, @p1); select SCOPE_IDENTITY()", price(0), price(3))
            _host.Scalar("insert into dbo.EventPrices (EventID, Unit, GiftAmount, ReceiptAmount, Sequence) values (@p0, @p1, @p2, @p3, @p4)", eventId, unit, price(1), price(2), price(3))
        Next
        ' The event calls run as User3, as seeded in the constructor.
        Dim events As JObject = Lo("GetEvents?name=&upcomingEvents=false&limit=10", user:="User3")
        Assert.Equal(1, Code(events))
        Assert.Contains("Spring gala", events("events").Select(Function(e) CStr(e("name"))))
        Dim prices As JObject = Lo("GetEventPrices?eventId=" & CInt(eventId) & "&includeParticipantCount=true", user:="User3")
        Assert.Equal(1, Code(prices))
        ' Each line is unit, gift amount and participant count, sorted so the order of the answer
        ' doesn't matter.
        Assert.Equal({"Adult 50 1", "Child 20 1"}, prices("prices").Select(Function(p) CStr(p("unit")) & " " & CStr(p("giftAmount")) & " " & CStr(p("participantCount"))).OrderBy(Function(p) p).ToArray())
        Dim campaign As JObject = Lo("GetCampaignForEvent?eventId=" & CInt(eventId), user:="User3")
        Assert.Contains("Gala campaign", CStr(campaign("campaigns").Single()("description")))
    End Sub

    <Fact>
    Public Sub RE10_LinkConflictIsCleanedThroughTheOpenApi()
        ' The RemoteServices program is found by walking up from the test's base directory.
        Dim exe As String = IO.Path.GetFullPath(IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "../../../../../stubs/RemoteServices/bin/Debug/net48/RemoteServices.exe"))
        ' Runs under mono on the port the options name; standard output is redirected so the test
        ' can wait on it.
        Using openApi As Process = Process.Start(New ProcessStartInfo("mono", """" & exe & """ --port " & OpenApiPort) With {.UseShellExecute = False, .RedirectStandardOutput = True})
            Try
                ' Blocks until the program writes its first line, taken as a sign that it is
                ' ready.
                openApi.StandardOutput.ReadLine()
                Lo("GetPhoneTypes")
                ' Links record 1 to LO ID 501 and marks it clean before the conflicting update.
                _host.Scalar("update dbo.LuminateRecord set LuminateID = @p1, Dirty = 0 where RecordID = @p0", 1, "501")
                ' LO sends record 1 under another LO constituent (777): the link is in conflict.
                Lo("SetRecordDetails?recordType=1&universalVersion=1&localVersion=1", New With {.fields = {New With {.key = "UniversalId", .value = "1"}, New With {.key = "ConvioId", .value = "777"}, New With {.key = "LastName", .value = "Hernandez"}}, .attributes = New Object() {}})
                ' Starts at the old ID, so the assertion fails if no read ever returns a cleared
                ' link.
                Dim luminateId As Object = "501"
                ' Polls up to 40 times, 500 ms apart (about 20 seconds), and stops once the dirty
                ' record's LuminateID reads NULL.
                For i As Integer = 1 To 40
                    luminateId = _host.Scalar("select LuminateID from dbo.LuminateRecord where RecordID = @p0 and Dirty = 1", 1)
                    If luminateId Is DBNull.Value Then Exit For
                    Threading.Thread.Sleep(500)
                Next
                Assert.Equal(DBNull.Value, luminateId)
            Finally
                ' Killed in Finally so the program doesn't outlive a failed assertion; Using only
                ' disposes the Process object.
                openApi.Kill()
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub RE6_MatchByConstituentId_StoresTheLuminateId()
        ' Two matches: one by an existing constituent ID and one by an ID no record has.
        Dim matched As JObject = Lo("GetMatchedRecords", New With {.records = {New With {.constituentId = "1", .luminateId = 601}, New With {.constituentId = "no-such", .luminateId = 603}}})
        Assert.Equal(1, Code(matched))
        ' A missing systemId reads as 0, so the unmatched entry gives 0.
        Assert.Equal({1, 0}, matched("records").Select(Function(r) CInt(If(r("systemId"), 0))).ToArray())
        ' The matched link stores the LO ID as text.
        Assert.Equal("601", CStr(_host.Scalar("select LuminateID from dbo.LuminateRecord where RecordID = @p0", 1)))
    End Sub

    <Fact>
    Public Sub RE5_NewConstituentFromLO_IsQueuedForReview()
        ' A ConvioId with no UniversalId is a constituent LO created; with review on in the
        ' options it is queued in LuminateTransaction.
        Dim answer As JObject = Lo("SetRecordDetails?recordType=1&universalVersion=1&localVersion=1", New With {.fields = {New With {.key = "ConvioId", .value = "901"}, New With {.key = "FirstName", .value = "Ann"}, New With {.key = "LastName", .value = "Lee"}}, .attributes = New Object() {}})
        Assert.Equal(1, Code(answer))
        ' The queued row is keyed by the ConvioId.
        Assert.Equal(1, CInt(_host.Scalar("select count(*) from dbo.LuminateTransaction where LuminateID = @p0", "901")))
    End Sub

    <Fact>
    Public Sub RE5_UnchangedUpdateWithoutPassword_KeepsTheStoredPassword()
        Lo("GetPhoneTypes")
        ' Links record 1 to LO ID 701 with a stored user name and password, marked clean.
        _host.Scalar("update dbo.LuminateRecord set LuminateID = @p1, ui = @p2, up = @p3, Dirty = 0 where RecordID = @p0", 1, "701", "hernandez", "pw-701")
        ' Record 1 as stored: no field changed, and LO sends no password.
        Dim fields = {New With {.key = "UniversalId", .value = "1"}, New With {.key = "ConvioId", .value = "701"}, New With {.key = "OnlineUserName", .value = "hernandez"}, New With {.key = "FirstName", .value = "Robert"}, New With {.key = "LastName", .value = "Hernandez"},
                      New With {.key = "HomeStreet1", .value = "12 Oak Lane"}, New With {.key = "HomeCity", .value = "Charleston"}, New With {.key = "HomeState", .value = "SC"}, New With {.key = "HomePostalCode", .value = "29403"}}
        ' The fields match record 1 as stored, and no password field is sent.
        Assert.Equal(1, Code(Lo("SetRecordDetails?recordType=1&universalVersion=1&localVersion=1", New With {.fields = fields, .attributes = New Object() {}})))
        ' The stored password survives the update.
        Assert.Equal("pw-701", CStr(_host.Scalar("select up from dbo.LuminateRecord where RecordID = @p0", 1)))
        ' Clears the stored login so other tests don't see it.
        _host.Scalar("update dbo.LuminateRecord set ui = null, up = null where RecordID = @p0", 1)
    End Sub

    <Fact>
    Public Sub RE5_BulkGifts_EachSavesItsOwnDesignationFunds()
        ' Designations travel as a JSON string inside the field value: two designees with amounts
        ' 20 and 30, which add up to the gift's 50.
        Dim designations As String = "{""Data"":[{""Field"":[{""@name"":""DesigneeUniversalId"",""$"":""31""},{""@name"":""Amount"",""$"":""20""}]}," &
            "{""Field"":[{""@name"":""DesigneeUniversalId"",""$"":""32""},{""@name"":""Amount"",""$"":""30""}]}]}"
        ' Two gifts in one bulk call; the second has no Designations field.
        Dim answer As JObject = Lo("BulkSetRecordDetails?recordType=2", New With {.records = {
            New With {.universalVersion = 1, .localVersion = 1, .attributes = New Object() {}, .fields = {New With {.key = "ContactLocalId", .value = "951"}, New With {.key = "DonationDate", .value = "2026-03-01T10:00:00Z"}, New With {.key = "Amount", .value = "50"}, New With {.key = "Designations", .value = designations}}},
            New With {.universalVersion = 1, .localVersion = 1, .attributes = New Object() {}, .fields = {New With {.key = "ContactLocalId", .value = "952"}, New With {.key = "DonationDate", .value = "2026-03-02T10:00:00Z"}, New With {.key = "Amount", .value = "15"}}}}})
        ' One answer comes back for each record, each with code 1.
        Assert.Equal({1, 1}, answer("responseDetails").Select(Function(r) CInt(r("returnCode"))).ToArray())
        ' The first gift keeps both its funds; the next one, without designations, none of them.
        Dim funds = Function(id As String) _host.Scalar("select fid1 from dbo.LuminateTransaction where LuminateID = @p0", id).ToString() & " " & _host.Scalar("select fid2 from dbo.LuminateTransaction where LuminateID = @p0", id).ToString()
        ' The second gift's funds are 0 rather than carried over from the first.
        Assert.Equal({"31 32", "0 0"}, {funds("951"), funds("952")})
    End Sub

    <Fact>
    Public Sub RE5_BulkRecordsOfAnUnlistedType_AnswerOncePerRecord()
        ' The same anonymous record object is sent twice.
        Dim record = New With {.universalVersion = 1, .localVersion = 1, .attributes = New Object() {}, .fields = {New With {.key = "ContactLocalId", .value = "961"}}}
        Dim answer As JObject = Lo("BulkSetRecordDetails?recordType=6", New With {.records = {record, record}})
        ' Two answers, one for each record, each with code 1.
        Assert.Equal({1, 1}, answer("responseDetails").Select(Function(r) CInt(r("returnCode"))).ToArray())
    End Sub

End Class
