Imports Newtonsoft.Json.Linq

''' <summary>
''' RE-12 .. RE-22: the RP, Events and Mobile operations as their JSON clients call them on the
''' started host, over sample records each test puts into the stand-in database itself.
''' </summary>
<Collection("RE host")>
Public Class RPEventsMobileTests

    ''' <summary>
    ''' This is the same shared fixture as in REServicesTests, so records added here stay in the
    ''' database for every later test in the collection.
    ''' </summary>
    Private ReadOnly _host As REHostFixture

    Public Sub New(ByVal host As REHostFixture)
        _host = host
    End Sub

    ''' <summary>
    ''' The return code is read from response.returnCode, where 1 means success.
    ''' </summary>
    Private Shared Function Code(ByVal answer As JObject) As Integer
        Return CInt(answer("response")("returnCode"))
    End Function

    ''' <summary>A constituent with a preferred address; returns its record ID.</summary>
    Private Function AddIndividual(ByVal first As String, ByVal last As String, ByVal birth As String, ByVal street As String, ByVal city As String) As Integer
        ' The constituent ID is "C-" followed by the last name. Flags are written as -1 and 0.
        ' CObj lets If choose between the birth string, in yyyyMMdd form, and DBNull when no birth
        ' date is given. The new ID comes back through SCOPE_IDENTITY.
        Dim id As Integer = CInt(_host.Scalar("insert into dbo.RECORDS (CONSTITUENT_ID, KEY_INDICATOR, IS_CONSTITUENT, FIRST_NAME, LAST_NAME, BIRTH_DATE, INACTIVE, DECEASED, DATE_ADDED, DATE_LAST_CHANGED) values (@p0, 'I', -1, @p1, @p2, @p3, 0, 0, getdate(), getdate()); select SCOPE_IDENTITY()",
                                              "C-" & last, first, last, If(CObj(birth), DBNull.Value)))
        ' Every test address has the same state and post code; only the street and city vary.
        Dim address As Integer = CInt(_host.Scalar("insert into dbo.ADDRESS (ADDRESS_BLOCK, CITY, STATE, POST_CODE) values (@p0, @p1, 'SC', '29401'); select SCOPE_IDENTITY()", street, city))
        ' The link is type 1 and is both preferred and for mail. AddPhone finds the record's
        ' address through this preferred flag.
        _host.Scalar("insert into dbo.CONSTIT_ADDRESS (CONSTIT_ID, ADDRESS_ID, TYPE, PREFERRED, SEND_MAIL) values (@p0, @p1, 1, -1, -1)", id, address)
        Return id
    End Function

    ''' <summary>A phone or e-mail of a phone type of the try data (code table 5014) on the record's preferred address.</summary>
    Private Sub AddPhone(ByVal recordId As Integer, ByVal number As String, ByVal type As String)
        ' The phone type is looked up by its description in code table 5014. A description with no
        ' entry there inserts nothing.
        _host.Scalar("insert into dbo.PHONES (NUM, PHONETYPEID) select @p0, TABLEENTRIESID from dbo.TABLEENTRIES where CODETABLESID = 5014 and LONGDESCRIPTION = @p1", number, type)
        ' The phone just inserted is taken as the highest PHONESID. This holds because tests in
        ' one collection never run at the same time.
        _host.Scalar("insert into dbo.CONSTIT_ADDRESS_PHONES (CONSTITADDRESSID, PHONESID, SEQUENCE) select CA.ID, (select max(PHONESID) from dbo.PHONES), 1 from dbo.CONSTIT_ADDRESS CA where CA.CONSTIT_ID = @p0 and CA.PREFERRED <> 0", recordId)
    End Sub

    ''' <summary>The database has this product (as its installation leaves it).</summary>
    Private Sub WithProduct(ByVal productId As Integer)
        ' A product row is added only when missing, so repeated calls and other tests needing the
        ' same product leave one row.
        If CInt(_host.Scalar("select count(*) from dbo.PRODUCTS where PRODUCTID = @p0", productId)) = 0 Then _host.Scalar("insert into dbo.PRODUCTS (PRODUCTID) values (@p0)", productId)
    End Sub

    ''' <summary>The Events app's own user (in the try data's staff group): a user's Mobile lock row keeps the same user out of Events.</summary>
    Private Function EventsCreds() As Dictionary(Of String, Object)
        ' Events19 is created once, in security group 1. Later calls reuse it, with the same
        ' password and the device ID from Creds.
        If CInt(_host.Scalar("select count(*) from dbo.USERS where NAME = 'Events19'")) = 0 Then
            Dim user As Integer = CInt(_host.Scalar("insert into dbo.USERS (NAME, PASSWORD, HASSUPERVISORRIGHTS) values ('Events19', 'events19', 0); select SCOPE_IDENTITY()"))
            _host.Scalar("insert into dbo.SECURITYUSER (SECURITYGROUP_ID, USERS_ID) values (1, @p0)", user)
        End If
        ' Creds returns a fresh dictionary, so replacing "user" does not touch the default
        ' credentials.
        Dim creds = _host.Creds(password:="events19")
        creds("user") = "Events19"
        Return creds
    End Function

    <Fact>
    Public Sub RE12_SearchIndividuals_AgeFromBirthDate_AddressOfTheFound()
        ' The birth date is March 1 of the year forty years before this one, and 40 is the age
        ' expected back.
        Dim id As Integer = AddIndividual("Quentin", "Zabriskie", (DateTime.Today.Year - 40).ToString() & "0301", "4 Tide Row", "Beaufort")
        ' The lastName value "Zabr" finds Zabriskie by the start of the name. The other filters
        ' are left empty or zero so they do not narrow the search.
        Dim found As JObject = _host.Post("EltelixRPService/GetConstituents?lastName=Zabr&firstname=&middleName=&nickName=&ageMinimum=0&ageMaximum=0&spouseLastName=&spouseFirstName=&businessName=&streetAddress=&city=&state=&zipCode=&classOf=0&constituentID=&exactMatch=false&includeInactive=false&includeDeceased=false&limit=10", _host.Creds())
        Assert.Equal(1, Code(found))
        Dim individual As JToken = Assert.Single(found("individuals"))
        Assert.Equal({CStr(id), "Quentin", "Beaufort", "40"}, {CStr(individual("re7RecordID")), CStr(individual("FirstName")), CStr(individual("City")), CStr(individual("Age"))})

        Dim addresses As JObject = _host.Post("EltelixRPService/GetIndividualAddresses?individualId=" & id & "&addressType=0&limit=10", _host.Creds())
        Assert.Equal("4 Tide Row", CStr(Assert.Single(addresses("addresses"))("address")))
        Dim info As JToken = _host.Post("EltelixRPService/GetIndividualInformation?individualId=" & id & "&fullDetails=true", _host.Creds())("individualInformation")
        Assert.Equal({"Quentin Zabriskie", "Beaufort", "40"}, {CStr(info("Name")), CStr(info("City")), CStr(info("Age"))})

        ' A list of IDs (one comma-separated in-list), their search information, and the contact information.
        Dim other As Integer = AddIndividual("Tobias", "Zabrowski", Nothing, "9 Mill St", "Aiken")
        ' The copy constructor takes the credentials, and the initializer adds the ID list, which
        ' is sent as a JSON array.
        Dim ids As New Dictionary(Of String, Object)(_host.Creds()) From {{"constituentIds", {id, other}}}
        Dim many As JObject = _host.Post("EltelixRPService/GetIndividualsInformation", ids)
        ' Cities and first names are sorted before comparing, so the order the services return
        ' does not matter.
        Assert.Equal({"Aiken", "Beaufort"}, many("individualsInformation").Select(Function(i) CStr(i("City"))).OrderBy(Function(c) c).ToArray())
        Dim search As JObject = _host.Post("EltelixRPService/GetIndividualsSearchInformation", ids)
        Assert.Equal({"Quentin", "Tobias"}, search("ConstituentSearchInformation").Select(Function(i) CStr(i("CS_FNAME"))).OrderBy(Function(n) n).ToArray())
        AddPhone(id, "843-555-0101", "Home")
        AddPhone(id, "quentin@example.org", "Email")
        Dim contact As JObject = _host.Post("EltelixRPService/GetIndividualContactInfo?constituentId=" & id & "&type=0&limit=10", _host.Creds())
        ' Each entry is the phone type's description plus the number or e-mail, sorted, so both
        ' entries from AddPhone are expected.
        Assert.Equal({"Email quentin@example.org", "Home 843-555-0101"}, contact("contactinfo").Select(Function(c) CStr(c("type")) & " " & CStr(c("details"))).OrderBy(Function(c) c).ToArray())
    End Sub

    <Fact>
    Public Sub RE12_IndividualAddresses_ListGivesTheAddressOfTheSingleAddress()
        ' An address of two lines: the list and the single address give the same Address.
        Dim id As Integer = AddIndividual("Hortensia", "Blackwood", Nothing, "12 Harbor St" & vbCrLf & "Suite 4", "Beaufort")
        ' The import ID lets GetIndividualAddress find the same address row that the list returns.
        _host.Scalar("update dbo.CONSTIT_ADDRESS set IMPORT_ID = 'HB-ADDR-12' where CONSTIT_ID = @p0", id)
        Dim listed As JToken = Assert.Single(_host.Post("EltelixRPService/GetIndividualAddresses?individualId=" & id & "&addressType=0&limit=10", _host.Creds())("addresses"))
        Dim one As JToken = _host.Post("EltelixRPService/GetIndividualAddress?addressImportId=HB-ADDR-12", _host.Creds())("address")
        ' Both answers must keep the CRLF between the two address lines.
        Assert.Equal({"12 Harbor St" & vbCrLf & "Suite 4", "12 Harbor St" & vbCrLf & "Suite 4"}, {CStr(one("address")), CStr(listed("address"))})
    End Sub

    <Fact>
    Public Sub RE17_QueriesList_PagedResultsOfASavedQuery_Delete()
        Dim id As Integer = AddIndividual("Wilhelmina", "Strathmore", Nothing, "2 Quay St", "Florence")
        ' The query belongs to user 2 and is visible to others through OTHERSEXECUTE -1. Its only
        ' filter, field 422 with operator 1 and the value 'Strathmore', should match just the
        ' individual added above.
        Dim queryId As Integer = CInt(_host.Scalar("insert into dbo.QUERIES2 (NAME, DESCRIPTION, TYPE, QFORMAT, ADDEDBYID, DATEADDED, OTHERSEXECUTE, HIDDEN, NUMRECORDS) values ('Strathmore family', 'by last name', 1, 1, 2, getdate(), -1, 0, 0); select SCOPE_IDENTITY()"))
        _host.Scalar("insert into dbo.QUERY_FILTERFIELDS (QUERIESID, SEQUENCE, FIELDID, OPERATOR, COMPARE, VALUE1) values (@p0, 1, 422, 1, 0, 'Strathmore')", queryId)

        ' "Strathmore" matches the query's name without being exact, since onlyExactMatches is
        ' false.
        Dim queries As JObject = _host.Post("EltelixRPService/GetQueries?type=0&format=0&name=Strathmore&description=&createdOn=0001-01-01&createdBy=0&onlyMergedQueries=false&onlyExactMatches=false&onlyQueryLists=false&limit=10", _host.Creds())
        Assert.Equal(1, Code(queries))
        Assert.Equal(queryId, CInt(Assert.Single(queries("queries"))("queryId")))
        ' The first page of ten holds the IDs of the records the saved query finds.
        Dim page As JObject = _host.Post("EltelixRPService/GetPagedQueryResults?queryId=" & queryId & "&pageNumber=1&pageSize=10&queryResultId=0", _host.Creds())
        Assert.Equal(1, Code(page))
        Assert.Equal({id}, page("ids").Select(Function(i) CInt(i)).ToArray())

        Assert.Equal(1, Code(_host.Post("EltelixRPService/DeleteQuery?queryId=" & queryId, _host.Creds())))
        Assert.Equal(0, CInt(_host.Scalar("select count(*) from dbo.QUERIES2 where QUERIESID = @p0", queryId)))
    End Sub

    <Fact>
    Public Sub RE17_QueriesList_ExactNameAndCreatedOn()
        Dim queryId As Integer = CInt(_host.Scalar("insert into dbo.QUERIES2 (NAME, DESCRIPTION, TYPE, QFORMAT, ADDEDBYID, DATEADDED, OTHERSEXECUTE, HIDDEN, NUMRECORDS) values ('Gala_2026 [table]', 'exact', 1, 1, 2, getdate(), -1, 0, 0); select SCOPE_IDENTITY()"))
        ' The name contains _ and [ ], which SQL LIKE treats as pattern characters. With
        ' onlyExactMatches=true and today's creation date, the query must still be found by its
        ' literal name.
        Dim queries As JObject = _host.Post("EltelixRPService/GetQueries?type=0&format=0&name=" & Uri.EscapeDataString("Gala_2026 [table]") & "&description=&createdOn=" & DateTime.Today.ToString("yyyy-MM-dd") & "&createdBy=0&onlyMergedQueries=false&onlyExactMatches=true&onlyQueryLists=false&limit=10", _host.Creds())
        Assert.True(Code(queries) = 1, queries.ToString())
        Assert.Equal(queryId, CInt(Assert.Single(queries("queries"))("queryId")))
    End Sub

    <Fact>
    Public Sub RE18_EventsList_Details_Settings()
        WithProduct(Eltelix.PIA.RE7.BBInterfaces.EBBProductTypes.RecordsAndProspect)
        ' The event starts and ends 30 days from today with a capacity of 150. The same date value
        ' fills both @p1 places.
        Dim id As Integer = CInt(_host.Scalar("insert into dbo.SPECIAL_EVENT (EVENTID, NAME, START_DATE, END_DATE, CAPACITY, INACTIVE, HIDDEN) values ('GALA19', @p0, @p1, @p1, 150, 0, 0); select SCOPE_IDENTITY()", "Harbor Lights Gala", DateTime.Today.AddDays(30)))
        ' Price units are entries in code table 5040. The service is later given the unit by this
        ' description, "Table of ten".
        Dim unit = _host.Scalar("insert into dbo.TABLEENTRIES (CODETABLESID, LONGDESCRIPTION, ACTIVE, SEQUENCE) values (5040, 'Table of ten', -1, 1); select SCOPE_IDENTITY()")
        _host.Scalar("insert into dbo.EventPrices (EventID, Unit, GiftAmount, ReceiptAmount, Sequence) values (@p0, @p1, 1000, 800, 1)", id, unit)
        Dim setId = _host.Scalar("insert into dbo.FieldDefaultSets (Name, SetType) values ('Walk-in', 1); select SCOPE_IDENTITY()")
        ' The participant count is set through the Events service under the Events user, and
        ' GetEventDetails should then show it as 10 beside the gift amount of 1000.
        Assert.Equal(1, Code(_host.Post("EltelixEventsService/SetEventPriceParticipantCount?eventId=" & id & "&unit=Table%20of%20ten&count=10", EventsCreds())))
        Assert.Equal(1, Code(_host.Post("EltelixEventsService/SetEventIndividualDefaultSet?eventId=" & id & "&defaultSetId=" & CInt(setId), EventsCreds())))
        Dim events As JObject = _host.Post("EltelixEventsService/GetEvents?name=&upcomingEvents=false&limit=100", EventsCreds())
        Assert.True(Code(events) = 1, events.ToString())
        ' Other tests also add events, so the list is checked to contain this one rather than
        ' match it exactly.
        Assert.Contains(events("events"), Function(e) CInt(e("eventId")) = id AndAlso CStr(e("name")) = "Harbor Lights Gala")
        Dim details As JObject = _host.Post("EltelixEventsService/GetEventDetails?eventId=" & id, EventsCreds())
        Assert.True(Code(details) = 1, details.ToString())
        Assert.Equal(150, CInt(Assert.Single(details("details"))("capacity")))
        Dim price As JToken = Assert.Single(details("details")(0)("prices"))
        Assert.Equal({"Table of ten", "1000", "10"}, {CStr(price("unit")), CStr(price("giftAmount")), CStr(price("participantCount"))})
        Dim settings As JObject = _host.Post("EltelixEventsService/GetEventSettings?eventId=" & id, EventsCreds())
        ' The event's settings must name the individual default set assigned to it above.
        Assert.Equal({CStr(id), "Walk-in"}, {CStr(Assert.Single(settings("settings"))("eventId")), CStr(settings("settings")(0)("individualDefaultSetName"))})
        _host.Scalar("delete from dbo.FieldDefaultSets where FieldDefaultSetsId = @p0", setId)   ' RE-23 lists the database's sets
    End Sub

    <Fact>
    Public Sub RE18_EventDetailsWithoutAnID_PricesOfTheListedEvent()
        WithProduct(Eltelix.PIA.RE7.BBInterfaces.EBBProductTypes.RecordsAndProspect)
        _host.Scalar("insert into dbo.SPECIAL_EVENT (EVENTID, NAME, START_DATE, END_DATE, CAPACITY, INACTIVE, HIDDEN) values ('DINE18', 'Harbor Dinner', @p0, @p0, 40, 0, 0)", DateTime.Today.AddDays(20))
        Dim unit = _host.Scalar("insert into dbo.TABLEENTRIES (CODETABLESID, LONGDESCRIPTION, ACTIVE, SEQUENCE) values (5040, 'Seat', -1, 1); select SCOPE_IDENTITY()")
        ' Every event without a price gets one in the new unit, so whichever event comes first has
        ' prices to compare.
        _host.Scalar("insert into dbo.EventPrices (EventID, Unit, GiftAmount, ReceiptAmount, Sequence) select ID, @p0, 60, 50, 1 from dbo.SPECIAL_EVENT where ID not in (select EventID from dbo.EventPrices)", unit)
        ' Without an ID the first event is listed, with the prices and participant counts of its own settings.
        Dim details As JObject = _host.Post("EltelixEventsService/GetEventDetails?eventId=0", EventsCreds())
        Assert.True(Code(details) = 1, details.ToString())
        Dim listed As JToken = Assert.Single(details("details"))
        Dim byId As JToken = _host.Post("EltelixEventsService/GetEventDetails?eventId=" & CStr(listed("eventId")), EventsCreds())("details")(0)
        ' The prices listed for event 0 must be exactly those returned when that event's own ID is
        ' asked for.
        Assert.Equal(byId("prices").ToString(), listed("prices").ToString())
    End Sub

    <Fact>
    Public Sub RE13_AddConstituent_SavedWithItsPreferredAddress()
        ' The anonymous object becomes individualInfo, with its property names as the JSON keys.
        Dim added As JObject = _host.Post("EltelixRPService/AddConstituent", New Dictionary(Of String, Object)(_host.Creds()) From {
            {"individualInfo", New With {.FirstName = "Evangeline", .LastName = "Oakhurst", .AddressBlock = "21 Cannon St", .City = "Greer", .PostCode = "29650"}}})
        Assert.Equal(1, Code(added))
        Dim id As Integer = CInt(added("individualInformation")("re7RecordID"))
        ' The record must hold the sent names together with the individual key indicator 'I'.
        Assert.Equal("Evangeline Oakhurst I", CStr(_host.Scalar("select FIRST_NAME + ' ' + LAST_NAME + ' ' + KEY_INDICATOR from dbo.RECORDS where ID = @p0", id)))
        ' The city is read through the preferred address link, proving the address was saved as
        ' preferred.
        Assert.Equal("Greer", CStr(_host.Scalar("select A.CITY from dbo.CONSTIT_ADDRESS CA inner join dbo.ADDRESS A on A.ID = CA.ADDRESS_ID where CA.CONSTIT_ID = @p0 and CA.PREFERRED <> 0", id)))
    End Sub

    <Fact>
    Public Sub RE14_SyncIndividual_WealthRatingWrittenToTheRecord()
        Dim id As Integer = AddIndividual("Imogen", "Thistlewood", Nothing, "7 Fort St", "Camden")
        ' Every list parameter is present, even when empty, and giftsFilter is null. The one
        ' rating value is expected to land as the record's SCORE.
        Dim sync As JObject = _host.Post("EltelixRPService/SyncConstituent?constituentID=" & id & "&syncBio=true&syncPreferredAddress=true&syncPreferredBusiness=false&syncGifts=false&syncPhones=false",
            New Dictionary(Of String, Object)(_host.Creds()) From {{"ratingValues", {New With {.codeType = 1, .value = "$1M-$5M", .description = "Real estate", .isMoney = False, .dataType = 1, .notes = "screening"}}},
                                                                   {"financialValues", New Object() {}}, {"attributeValues", New Object() {}}, {"linkValues", New Object() {}},
                                                                   {"contributions", New Object() {}}, {"constituentURL", ""}, {"giftsFilter", Nothing}})
        Assert.Equal(1, Code(sync))
        Assert.Equal({"Imogen", "Camden"}, {CStr(sync("constituentSyncInformation")("FirstName")), CStr(sync("constituentSyncInformation")("City"))})
        Assert.Equal("$1M-$5M", CStr(_host.Scalar("select SCORE from dbo.RATINGS where CONSTIT_ID = @p0", id)))
    End Sub

    <Fact>
    Public Sub RE15_SolicitorAndSpouseSync()
        Dim id As Integer = AddIndividual("Cornelius", "Pemberton", Nothing, "11 Sea Rd", "Easley")
        Dim spouse As Integer = AddIndividual("Rosalind", "Pemberton", Nothing, "11 Sea Rd", "Easley")
        Dim solicitor As Integer = AddIndividual("Augustin", "Wexley", Nothing, "12 Sea Rd", "Easley")
        ' The spouse link is made only on the first record, in its SPOUSE_ID.
        _host.Scalar("update dbo.RECORDS set SPOUSE_ID = @p0 where ID = @p1", spouse, id)
        _host.Scalar("insert into dbo.CONSTIT_SOLICITORS (CONSTIT_ID, SOLICITOR_ID, SOLICITOR_TYPE) values (@p0, @p1, 0)", id, solicitor)

        ' Solicitor type 0 matches the CONSTIT_SOLICITORS row inserted above.
        Dim solicitorSync As JToken = _host.Post("EltelixRPService/SyncSolicitorInformation?constituentId=" & id & "&solicitorType=0", _host.Creds())("solicitorSyncInformation")
        Assert.Equal({CStr(solicitor), "Augustin", "Wexley"}, {CStr(solicitorSync("solicitorRecordID")), CStr(solicitorSync("FirstName")), CStr(solicitorSync("LastName"))})
        ' Records are named through re7RecordId inside constituentIDInfo, and one spouse entry
        ' comes back for the one record sent.
        Dim spouseSync As JObject = _host.Post("EltelixRPService/SyncGroupSpouseInformation", New Dictionary(Of String, Object)(_host.Creds()) From {{"constituentIDInfo", {New With {.re7RecordId = id}}}})
        Dim info As JToken = Assert.Single(spouseSync("spouseSyncInformationList"))("spouseSyncInformation")
        Assert.Equal({CStr(spouse), "Rosalind"}, {CStr(info("spouseRecordID")), CStr(info("FirstName"))})
    End Sub

    <Fact>
    Public Sub RE16_ConstituentNoteWrittenFromMobile_ReadByRPAndMobile()
        Dim id As Integer = AddIndividual("Hortensia", "Blackwood", Nothing, "3 Wharf St", "Conway")
        ' An empty noteImportId adds a new note. The encoded description arrives as "Prefers
        ' jazz".
        Assert.Equal(1, Code(_host.Post("EltelixMobileService/SetConstituentNote?constituentId=" & id & "&noteImportId=&type=0&title=Gala&date=2026-11-30&description=Prefers%20jazz", _host.Creds())))
        For Each service In {"EltelixRPService", "EltelixMobileService"}
            Dim notes As JObject = _host.Post(service & "/GetConstituentNotes?constituentId=" & id & "&favoritesOnly=false&limit=10", _host.Creds())
            Assert.Equal(1, Code(notes))
            Dim note As JToken = Assert.Single(notes("notes"))
            ' Both services must return the same note, with User1, who wrote it, as author and the
            ' constituent's full name.
            Assert.Equal({"Gala", "Prefers jazz", "User1", "Hortensia Blackwood"}, {CStr(note("title")), CStr(note("description")), CStr(note("author")), CStr(note("name"))})
            Assert.Equal(New DateTime(2026, 11, 30), CDate(note("date")).Date)
        Next
        ' The note is edited by the import ID it was given.
        Dim importId As String = CStr(Assert.Single(_host.Post("EltelixMobileService/GetConstituentNotes?constituentId=" & id & "&favoritesOnly=false&limit=10", _host.Creds())("notes"))("importId"))
        ' Sending the note's import ID replaces the existing note instead of adding a second one.
        Assert.Equal(1, Code(_host.Post("EltelixMobileService/SetConstituentNote?constituentId=" & id & "&noteImportId=" & importId & "&type=0&title=Gala&date=2026-11-30&description=Prefers%20swing", _host.Creds())))
        Assert.Equal("Prefers swing", CStr(Assert.Single(_host.Post("EltelixRPService/GetConstituentNotes?constituentId=" & id & "&favoritesOnly=false&limit=10", _host.Creds())("notes"))("description")))
    End Sub

    <Fact>
    Public Sub RE19_ParticipantAttended_HoldForAnEvent_FeesTotal()
        WithProduct(Eltelix.PIA.RE7.BBInterfaces.EBBProductTypes.bbPT_SpecialEvents)
        Dim id As Integer = AddIndividual("Florian", "Ashgrove", Nothing, "8 Pier Rd", "Cayce")
        Dim eventId As Integer = CInt(_host.Scalar("insert into dbo.SPECIAL_EVENT (EVENTID, NAME, START_DATE, END_DATE, CAPACITY, INACTIVE, HIDDEN) values ('RUN19', 'Harbor Run', @p0, @p0, 80, 0, 0); select SCOPE_IDENTITY()", DateTime.Today.AddDays(10)))
        ' participantId=0 registers a new participant for an existing constituent, so the name and
        ' address fields stay empty. The new ID comes back in response.id.
        Dim added As JObject = _host.Post("EltelixEventsService/SetParticipant?participantId=0&eventId=" & eventId & "&constituentId=" & id & "&firstName=&lastName=&address=&city=&state=&zip=&email=", EventsCreds())
        Assert.True(Code(added) = 1, added.ToString())
        Dim participant As Integer = CInt(added("response")("id"))

        Dim attended As JObject = _host.Post("EltelixEventsService/SetParticipantAttended?participantId=" & participant & "&attended=true", EventsCreds())
        Assert.True(Code(attended) = 1, attended.ToString())
        ' Attended is stored as -1.
        Assert.Equal(-1, CInt(_host.Scalar("select ATTENDED from dbo.PARTICIPANTS where ID = @p0", participant)))
        ' GetParticipantHold answers with the ID of a participant row belonging to this event.
        ' Removing it with deleteRecord=true deletes that row.
        Dim hold As Integer = CInt(_host.Post("EltelixEventsService/GetParticipantHold?eventId=" & eventId, EventsCreds())("participantId"))
        Assert.Equal(eventId, CInt(_host.Scalar("select EVENTID from dbo.PARTICIPANTS where ID = @p0", hold)))
        Assert.Equal(1, Code(_host.Post("EltelixEventsService/RemoveParticipantHold?participantId=" & hold & "&deleteRecord=true", EventsCreds())))
        Assert.Equal(0, CInt(_host.Scalar("select count(*) from dbo.PARTICIPANTS where ID = @p0", hold)))

        ' Search by name (the participant's search name), details, and a fee of the event's price.
        Dim found As JObject = _host.Post("EltelixEventsService/GetParticipants?name=Ashg&eventId=" & eventId & "&limit=10", EventsCreds())
        ' Searching "Ashg" within the event finds only the registered participant, returned with
        ' the last name as keyName.
        Assert.Equal({CStr(participant), "Ashgrove"}, {CStr(Assert.Single(found("participants"))("participantId")), CStr(found("participants")(0)("keyName"))})
        ' Potential participants: constituents of that name besides the registered ones.
        Dim other As Integer = AddIndividual("Rosamund", "Ashgate", Nothing, "9 Pier Rd", "Cayce")
        ' Ashgate matches "Ashg" but is not registered, so the service lists it as a potential
        ' participant.
        Dim potential As JObject = _host.Post("EltelixEventsService/GetPotentialParticipants?name=Ashg&eventId=" & eventId & "&limit=10", EventsCreds())
        Assert.True(Code(potential) = 1, potential.ToString())
        Assert.Contains(potential("participants"), Function(p) CStr(p("constituentId")) = CStr(other) AndAlso CStr(p("name")) = "Rosamund Ashgate")
        Dim details As JObject = _host.Post("EltelixEventsService/GetParticipantDetails?participantId=" & participant & "&limit=10", EventsCreds())
        Assert.Equal({CStr(participant), "Florian Ashgrove"}, {CStr(Assert.Single(details("details"))("participantId")), CStr(details("details")(0)("name"))})
        Dim unit = _host.Scalar("insert into dbo.TABLEENTRIES (CODETABLESID, LONGDESCRIPTION, ACTIVE, SEQUENCE) values (5040, 'Runner', -1, 1); select SCOPE_IDENTITY()")
        _host.Scalar("insert into dbo.EventPrices (EventID, Unit, GiftAmount, ReceiptAmount, Sequence) values (@p0, @p1, 25, 20, 1)", eventId, unit)
        ' Two units of the Runner price with a gift amount of 25 give 2 × 25 = 50.
        Assert.Equal(1, Code(_host.Post("EltelixEventsService/AddParticipantRegistrationFee?participantId=" & participant & "&unit=Runner&numberOfUnits=2&comments=pair", EventsCreds())))
        Dim fees As JObject = _host.Post("EltelixEventsService/GetParticipantRegistrationFees?participantId=" & participant & "&limit=10", EventsCreds())
        ' The fee list has the Runner line followed by a Total line. With a single fee, both are
        ' 50.
        Assert.Equal({"Runner 50 " & participant, "Total 50 " & participant}, fees("registrationFees").Select(Function(f) CStr(f("unit")) & " " & CStr(f("giftAmount")) & " " & CStr(f("participantId"))).ToArray())
    End Sub

    <Fact>
    Public Sub RE20_AddActionWithSolicitor_ListedForTheConstituent()
        Dim id As Integer = AddIndividual("Leopold", "Fairweather", Nothing, "5 Dock St", "Lexington")
        Dim solicitor As Integer = AddIndividual("Sabine", "Marchbanks", Nothing, "6 Dock St", "Lexington")
        ' Sending actionId=0 creates a new action. The solicitor ID is passed as the record ID of
        ' another constituent.
        Dim added As JObject = _host.Post("EltelixMobileService/SetConstituentAction?actionId=0&constituentId=" & id & "&category=1&type=0&solicitor=" & solicitor & "&complete=false&date=2025-12-24", _host.Creds())
        Assert.Equal(1, Code(added))
        ' An empty date does not convert: a bad request, and the host serves the next request.
        Dim bad = Assert.Throws(Of Net.WebException)(Function() _host.Post("EltelixMobileService/SetConstituentAction?actionId=0&constituentId=" & id & "&category=1&type=0&solicitor=&complete=false&date=", _host.Creds()))
        Assert.Equal(Net.HttpStatusCode.BadRequest, CType(bad.Response, Net.HttpWebResponse).StatusCode)
        Dim actions As JObject = _host.Post("EltelixMobileService/GetConstituentActions?constituentId=" & id & "&favoritesOnly=false&limit=10", _host.Creds())
        Dim action As JToken = Assert.Single(actions("actions"))
        ' The solicitors field holds the solicitor's full name.
        Assert.Equal({CStr(id), "Sabine Marchbanks"}, {CStr(action("constituentId")), CStr(action("solicitors"))})
        Assert.Equal(New DateTime(2025, 12, 24), CDate(action("date")).Date)
        Dim actionId As Integer = CInt(action("actionId"))
        ' Sending the action's ID updates it, and complete=true is stored as -1 in COMPLETED.
        Assert.Equal(1, Code(_host.Post("EltelixMobileService/SetConstituentAction?actionId=" & actionId & "&constituentId=" & id & "&category=1&type=0&solicitor=&complete=true&date=2025-12-24", _host.Creds())))
        Assert.Equal(-1, CInt(_host.Scalar("select COMPLETED from dbo.ACTIONS where ID = @p0", actionId)))
        Assert.Equal(1, Code(_host.Post("EltelixMobileService/RemoveActionSolicitor?solicitorId=" & solicitor & "&actionId=" & actionId, _host.Creds())))
        Assert.Equal(0, CInt(_host.Scalar("select count(*) from dbo.ACTIONSOLICITORS where ACTIONID = @p0", actionId)))
        ' A second removal finds no solicitor left on the action and returns 0.
        Assert.Equal(0, Code(_host.Post("EltelixMobileService/RemoveActionSolicitor?solicitorId=" & solicitor & "&actionId=" & actionId, _host.Creds())))

        ' Nearby actions: the coming week's actions of the user's own constituent record.
        Dim tomorrow As String = DateTime.Today.AddDays(1).ToString("yyyy-MM-dd")
        Assert.Equal(1, Code(_host.Post("EltelixMobileService/SetConstituentAction?actionId=0&constituentId=" & id & "&category=1&type=0&solicitor=" & solicitor & "&complete=false&date=" & tomorrow, _host.Creds())))
        ' Nearby actions are those of the user's own constituent record. The link is cleared in
        ' Finally so other tests see User1 without it.
        _host.Scalar("update dbo.USERS set CONSTITUENTID = @p0 where NAME = 'User1'", id)
        Try
            Dim nearby As JObject = _host.Post("EltelixMobileService/GetNearbyConstituentActions?futureActions=true&limit=10", _host.Creds())
            ' Only the action dated tomorrow is expected; the first action's date is already past.
            Assert.Equal(DateTime.Today.AddDays(1), CDate(Assert.Single(nearby("actions"))("date")).Date)
        Finally
            _host.Scalar("update dbo.USERS set CONSTITUENTID = null where NAME = 'User1'")
        End Try
    End Sub

    <Fact>
    Public Sub RE20_NearbyActions_OverdueFromTheTimeOfEachRequest()
        ' An action due in a few seconds is not overdue yet; asked again after that time, it is.
        Dim id As Integer = AddIndividual("Perpetua", "Quillfeather", Nothing, "8 Dock St", "Lexington")
        Dim due As DateTime = DateTime.Now.AddSeconds(4)
        ' The action is due four seconds from now, sent with its time to the second.
        Assert.Equal(1, Code(_host.Post("EltelixMobileService/SetConstituentAction?actionId=0&constituentId=" & id & "&category=1&type=0&solicitor=&complete=false&date=" & due.ToString("yyyy-MM-ddTHH:mm:ss"), _host.Creds())))
        _host.Scalar("update dbo.USERS set CONSTITUENTID = @p0 where NAME = 'User1'", id)
        Try
            Dim overdue As Func(Of JToken) = Function() _host.Post("EltelixMobileService/GetNearbyConstituentActions?futureActions=false&limit=10", _host.Creds())("actions")
            ' futureActions=false asks for overdue actions, and this one is not due yet.
            Assert.Empty(overdue())
            ' The wait runs until one second after the due time, then the same request is
            ' repeated.
            Threading.Thread.Sleep(due.AddSeconds(1) - DateTime.Now)
            ' Only seconds are compared, since the date sent carried no fractions.
            Assert.Equal(due.ToString("yyyy-MM-dd HH:mm:ss"), CDate(Assert.Single(overdue())("date")).ToString("yyyy-MM-dd HH:mm:ss"))
        Finally
            _host.Scalar("update dbo.USERS set CONSTITUENTID = null where NAME = 'User1'")
        End Try
    End Sub

    <Fact>
    Public Sub RE21_IndividualsList_Favourite_FavouritesOnly()
        Dim id As Integer = AddIndividual("Ottoline", "Vanderpool", Nothing, "9 Mill St", "Aiken")
        ' A new individual starts as not a favourite; its address text must include the city.
        Dim list As JObject = _host.Post("EltelixMobileService/GetIndividuals?name=Vanderpool&queryId=0&favoritesOnly=false&limit=10", _host.Creds())
        Assert.Equal(1, Code(list))
        Dim individual As JToken = Assert.Single(list("individuals"))
        Assert.Equal({CStr(id), "Ottoline Vanderpool", "False"}, {CStr(individual("individualId")), CStr(individual("name")), CStr(individual("isFavorite"))})
        Assert.Contains("Aiken", CStr(individual("address")))

        Assert.Equal(1, Code(_host.Post("EltelixMobileService/SetConstituentAsFavorite?constituentId=" & id & "&favorite=true", _host.Creds())))
        ' With favoritesOnly=true the name filter is empty, and other favourites may appear, so
        ' containment is checked.
        Dim favourites As JObject = _host.Post("EltelixMobileService/GetIndividuals?name=&queryId=0&favoritesOnly=true&limit=10", _host.Creds())
        Assert.Contains(favourites("individuals"), Function(i) CInt(i("individualId")) = id AndAlso CBool(i("isFavorite")))

        ' Details, profile, attributes, phones, e-mails, solicitors and relationships of the individual.
        Dim cousin As Integer = AddIndividual("Barnaby", "Vanderpool", "19700101", "2 Mill St", "Aiken")
        ' January 1 of the year thirty years back gives the age 30 that the details should show.
        _host.Scalar("update dbo.RECORDS set BIRTH_DATE = @p0, NICKNAME = 'Otty' where ID = @p1", (DateTime.Today.Year - 30).ToString() & "0101", id)
        _host.Scalar("insert into dbo.CONSTIT_RELATIONSHIPS (CONSTIT_ID, RELATION_ID, KIND, NAME, POSITION) values (@p0, @p1, 'I', 'Barnaby Vanderpool', 'Cousin')", id, cousin)
        _host.Scalar("insert into dbo.CONSTIT_SOLICITORS (CONSTIT_ID, SOLICITOR_ID, SOLICITOR_TYPE) values (@p0, @p1, 0)", id, cousin)
        Dim typeId = _host.Scalar("insert into dbo.ATTRIBUTETYPES (DESCRIPTION, RECORDTYPE, TYPEOFDATA, SEQUENCE) values ('Favourite music', 1, 1, 3); select SCOPE_IDENTITY()")
        Dim attributeId = _host.Scalar("insert into dbo.CONSTITUENTATTRIBUTES (PARENTID, ATTRIBUTETYPESID, TEXT, COMMENTS, ATTRIBUTEDATE) values (@p0, @p1, 'Jazz', 'at the gala', '2026-11-30'); select SCOPE_IDENTITY()", id, typeId)
        AddPhone(id, "803-555-0190", "Home")
        AddPhone(id, "otty@example.org", "Email")
        ' Each call goes to the Mobile service with the default credentials.
        Dim mobile As Func(Of String, JObject) = Function(op) _host.Post("EltelixMobileService/" & op, _host.Creds())
        Dim details As JToken = Assert.Single(mobile("GetIndividualDetails?individualId=" & id & "&favoritesOnly=false&limit=10")("details"))
        Assert.Equal({"30", "Otty"}, {CStr(details("age")), CStr(details("nickname"))})
        Assert.Equal("Ottoline", CStr(Assert.Single(mobile("GetIndividualProfile?individualId=" & id & "&favoritesOnly=false&limit=10")("profiles"))("firstName")))
        Dim related As JToken = Assert.Single(mobile("GetIndividualRelationshipDetails?individualId=" & id & "&relationshipId=" & cousin & "&favoritesOnly=false&limit=10")("details"))
        Assert.Equal({CStr(cousin), "Barnaby Vanderpool"}, {CStr(related("individualId")), CStr(related("name"))})
        Dim attribute As JToken = Assert.Single(mobile("GetConstituentAttributes?constituentId=" & id & "&favoritesOnly=false")("attributes"))
        Assert.Equal({"Favourite music", "at the gala", "Jazz"}, {CStr(attribute("category")), CStr(attribute("comments")), CStr(attribute("description"))})
        Dim constitCode As JToken = Assert.Single(mobile("GetConstituentCodes?constituentId=" & id & "&favoritesOnly=false&limit=10")("codes"))
        Assert.Equal({CStr(id), CStr(attributeId)}, {CStr(constitCode("constituentId")), CStr(constitCode("description"))})
        Dim phone As JToken = Assert.Single(mobile("GetConstituentPhoneNumbers?constituentId=" & id & "&favoritesOnly=false&limit=10")("phoneNumbers"))
        Assert.Equal("Home 803-555-0190", CStr(phone("type")) & " " & CStr(phone("phone")))
        Assert.Equal("otty@example.org", CStr(Assert.Single(mobile("GetConstituentEmailAddresses?constituentId=" & id & "&favoritesOnly=false&limit=10")("emails"))("email")))
        Assert.Equal("Barnaby Vanderpool", CStr(Assert.Single(mobile("GetConstituentSolicitors?constituentId=" & id & "&favoritesOnly=false&limit=10")("solicitors"))("name")))
        Dim relationships As JObject = mobile("GetConstituentRelationship?constituentId=" & id & "&favoritesOnly=false&limit=10")
        ' The solicitor entry has an empty relationship, hence the two spaces. Both entries point
        ' at the cousin's record.
        Assert.Equal({"Individual Cousin " & cousin, "Solicitor  " & cousin}, relationships("relationships").Select(Function(r) CStr(r("category")) & " " & CStr(r("relationship")) & " " & CStr(r("relationshipId"))).OrderBy(Function(r) r).ToArray())
    End Sub

    <Fact>
    Public Sub RE21_Relationships_LimitCountsWhatIsLeft()
        Dim id As Integer = AddIndividual("Cornelius", "Ashgrove", Nothing, "3 Mill St", "Aiken")
        Dim cousin As Integer = AddIndividual("Delphine", "Ashgrove", Nothing, "4 Mill St", "Aiken")
        _host.Scalar("insert into dbo.CONSTIT_RELATIONSHIPS (CONSTIT_ID, RELATION_ID, KIND, NAME, POSITION) values (@p0, @p1, 'I', 'Delphine Ashgrove', 'Cousin')", id, cousin)
        _host.Scalar("insert into dbo.CONSTIT_SOLICITORS (CONSTIT_ID, SOLICITOR_ID, SOLICITOR_TYPE) values (@p0, @p1, 0)", id, cousin)
        ' A limit of 2: one individual relationship, then the solicitor with the one left.
        Dim relationships As JObject = _host.Post("EltelixMobileService/GetConstituentRelationship?constituentId=" & id & "&favoritesOnly=false&limit=2", _host.Creds())
        Assert.Equal({"Individual", "Solicitor"}, relationships("relationships").Select(Function(r) CStr(r("category"))).OrderBy(Function(c) c).ToArray())
    End Sub

    <Fact>
    Public Sub RE21_IndividualsList_NoAddressWithoutTheAddressRight()
        Dim id As Integer = AddIndividual("Rosalind", "Penhallow", Nothing, "8 Mill St", "Aiken")
        ' The new group, with its own user and device ID, holds exactly the one security sector
        ' inserted below.
        Dim group = _host.Scalar("insert into dbo.SECURITYGROUP (NAME, Date_Last_Changed) values ('No addresses', getdate()); select SCOPE_IDENTITY()")
        Dim user = _host.Scalar("insert into dbo.USERS (NAME, PASSWORD, HASSUPERVISORRIGHTS) values ('NoAddr19', 'noaddr19', 0); select SCOPE_IDENTITY()")
        _host.Scalar("insert into dbo.SECURITYUSER (SECURITYGROUP_ID, USERS_ID) values (@p0, @p1)", group, user)
        _host.Scalar("insert into dbo.SECURITYSECTOR (SECURITYGROUP_ID, TYPE, SETTING_ID, RIGHTS) values (@p0, 1, 32, 0)", group)   ' constituent addresses: no rights
        Dim creds = _host.Creds(password:="noaddr19", deviceId:="phone-19-noaddr")
        creds("user") = "NoAddr19"
        Dim list As JObject = _host.Post("EltelixMobileService/GetIndividuals?name=Penhallow&queryId=0&favoritesOnly=false&limit=10", creds)
        Assert.True(Code(list) = 1, list.ToString())
        Dim individual As JToken = Assert.Single(list("individuals"))
        Assert.Equal(CStr(id), CStr(individual("individualId")))
        ' Without rights to constituent addresses, the individual is still listed, but its address
        ' is empty.
        Assert.True(String.IsNullOrEmpty(CStr(individual("address"))), CStr(individual("address")))
    End Sub

    <Fact>
    Public Sub RE21_IndividualsList_AGroupWithTheAddressRightUnsetGetsTheDefault()
        Dim id As Integer = AddIndividual("Leopold", "Quenby", Nothing, "9 Mill St", "Aiken")
        Dim group = _host.Scalar("insert into dbo.SECURITYGROUP (NAME, Date_Last_Changed) values ('Addresses unset', getdate()); select SCOPE_IDENTITY()")
        Dim user = _host.Scalar("insert into dbo.USERS (NAME, PASSWORD, HASSUPERVISORRIGHTS) values ('Unset19', 'unset19', 0); select SCOPE_IDENTITY()")
        _host.Scalar("insert into dbo.SECURITYUSER (SECURITYGROUP_ID, USERS_ID) values (@p0, @p1)", group, user)
        ' A NULL in RIGHTS leaves the address right unset, and the address is then expected to be
        ' shown.
        _host.Scalar("insert into dbo.SECURITYSECTOR (SECURITYGROUP_ID, TYPE, SETTING_ID, RIGHTS) values (@p0, 1, 32, NULL)", group)   ' constituent addresses: unset
        Dim creds = _host.Creds(password:="unset19", deviceId:="phone-19-unset")
        creds("user") = "Unset19"
        Dim list As JObject = _host.Post("EltelixMobileService/GetIndividuals?name=Quenby&queryId=0&favoritesOnly=false&limit=10", creds)
        Assert.True(Code(list) = 1, list.ToString())
        Assert.Contains("9 Mill St", CStr(Assert.Single(list("individuals"))("address")))
    End Sub

    <Fact>
    Public Sub RE22_GivingSummary_RecentGifts_YearToDate()
        Dim id As Integer = AddIndividual("Perpetua", "Quillfeather", Nothing, "1 Bay St", "Sumter")
        ' January 2 of the current year counts toward year-to-date giving.
        Dim thisYear As New DateTime(DateTime.Today.Year, 1, 2)
        ' The total is read first because other tests add gifts to the same database. Only the
        ' difference is asserted.
        Dim ytdBefore As Decimal = CDec(_host.Post("EltelixMobileService/GetYTDGiving", _host.Creds())("YTDGiving"))
        For Each gift In {New Object() {125D, thisYear}, New Object() {40D, thisYear.AddYears(-2)}}
            _host.Scalar("insert into dbo.GIFT (CONSTIT_ID, AMOUNT, DTE, TYPE) values (@p0, @p1, @p2, 1)", id, gift(0), gift(1))
        Next

        Dim summary As JObject = _host.Post("EltelixMobileService/GetGivingSummary?constituentId=" & id & "&favoritesOnly=false&limit=10", _host.Creds())
        Assert.Equal(1, Code(summary))
        ' Lifetime giving includes both gifts: 125 + 40 = 165.
        Assert.Equal(165D, CDec(Assert.Single(summary("givingSummaries"))("lifetimeGiving")))
        Dim recent As JObject = _host.Post("EltelixMobileService/GetRecentGifts?constituentId=" & id & "&favoritesOnly=false&limit=10", _host.Creds())
        ' The gifts are expected newest first, so 125 comes before 40.
        Assert.Equal({125D, 40D}, recent("gifts").Select(Function(g) CDec(g("amount"))).ToArray())
        ' Only the gift in the current year adds to the total, so it rises by 125.
        Assert.Equal(ytdBefore + 125D, CDec(_host.Post("EltelixMobileService/GetYTDGiving", _host.Creds())("YTDGiving")))
    End Sub

    <Fact>
    Public Sub RE22_RecentGiftsOfAllConstituents_LastMonthOnly()
        Dim id As Integer = AddIndividual("Leopold", "Ravensworth", Nothing, "5 Bay St", "Sumter")
        For Each gift In {New Object() {70D, DateTime.Today}, New Object() {30D, DateTime.Today.AddMonths(-3)}}
            _host.Scalar("insert into dbo.GIFT (CONSTIT_ID, AMOUNT, DTE, TYPE) values (@p0, @p1, @p2, 1)", id, gift(0), gift(1))
        Next
        ' constituentId=0 covers all constituents with limit 0. Only this record's gifts are kept,
        ' so only the gift from today, and not the one from three months ago, remains.
        Dim recent As JObject = _host.Post("EltelixMobileService/GetRecentGifts?constituentId=0&favoritesOnly=false&limit=0", _host.Creds())
        Assert.Equal(1, Code(recent))
        Assert.Equal({70D}, recent("gifts").Where(Function(g) CStr(g("constituentId")) = CStr(id)).Select(Function(g) CDec(g("amount"))).ToArray())
    End Sub

End Class
