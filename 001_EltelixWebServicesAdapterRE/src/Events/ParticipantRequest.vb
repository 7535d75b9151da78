' Serves event participant requests against the RE database and API. Read methods build SQL once
' through QueryObjects, patch extra columns and filters into the text, cache it under a key made
' from REContext.GetCacheKey plus the query variant, then bind parameters and map each row through
' PopulateListFromSql. Write methods load or create CParticipant, CGift and CRecord API objects,
' save them, and close and release them in Finally blocks; fee changes are followed by
' HandleParticipantGuests so a "Guest(s) of" placeholder tracks the party size. Most incoming
' participant IDs pass through REContext.UserCache under the @PARTICIPANTID key first.
' Registration holds are Do Not Register participants that a per-DSN HoldRemover thread later
' deletes.
Imports System.Data.SqlClient
Imports System.Text.RegularExpressions
Imports System.Threading

Imports Eltelix.PIA.RE7.DefaultsData7
Imports Eltelix.PIA.RE7.BBInterfaces
Imports Eltelix.PIA.RE7.BBREAPI
Imports Eltelix.PIA.RE7.REQUEX

Imports Eltelix.WebServices
Imports Eltelix.WebServices.Adapter.Common
Imports Eltelix.WebServices.DTO
Imports Eltelix.WebServices.DTO.RE
Imports Eltelix.WebServices.DTO.RE.Events

Namespace Events
    ''' <summary>
    ''' Each public method first checks that REContext is set, and most also check that the Special
    ''' Events product and the matching Security right are present. Without them, read methods
    ''' return an empty list and write methods return a default response, while a missing right
    ''' throws NoRightsException.
    ''' </summary>
    Friend Class ParticipantRequest
        Inherits RequestBase

        Private Const EventIdSqlParameter As String = "@EVENTID"
        ''' <summary>
        ''' Besides naming the SQL parameter, this string is also the key passed to
        ''' REContext.UserCache when a caller's participant ID is mapped. Changing it therefore
        ''' changes both uses at once.
        ''' </summary>
        Private Const ParticipantIdSqlParameter As String = "@PARTICIPANTID"
        Private Const EventPriceUnitSqlParameter As String = "@EVENTPRICEUNIT"
        Private Const AttendedSqlParameter As String = "@ATTENDED"
        ''' <summary>
        ''' The hold SQL below matches rows with the literal 'Registration hold for %'. That literal
        ''' must stay in step with this prefix, which GetParticipantHold writes into the hold's
        ''' notes and name.
        ''' </summary>
        Private Const RegistrationHoldText As String = "Registration hold for "
        ''' <summary>
        ''' Chosen by HandleParticipantGuests from the guest count. For example, a party of 3 gives
        ''' 2 extra places, which produces "Guests of " followed by the key name.
        ''' </summary>
        Private Const GuestOfText_Singular As String = "Guest of "
        Private Const GuestOfText_Plural As String = "Guests of "
        ''' <summary>
        ''' Both the singular and the plural text match this pattern, because "[s]*" allows zero or
        ''' more s characters. GetGuestOfRecord uses it to find an existing placeholder whichever
        ''' form was saved last.
        ''' </summary>
        Private Const GuestOfText_RegEx As String = "Guest[s]* of "
        ''' <summary>
        ''' Used in the NoRightsException calls and in the user-facing messages for participants.
        ''' </summary>
        Private Const ObjectName As String = "Participant"
        Private Const RegFeeObjectName As String = "Registration Fee"
        ''' <summary>
        ''' Both the description written when the gift attribute type is created and the name used
        ''' to look up that attribute type.
        ''' </summary>
        Private Const BBMSTransactionIDName As String = "BBMS Transaction ID"

        ''' <summary>
        ''' Translation caches shared by all instances. They are filled on first use by the
        ''' properties below and then reused for the life of the process.
        ''' </summary>
        Private Shared _registeredText As String
        Private Shared _doNotRegisterText As String
        Private Shared _guestText As String
        ''' <summary>
        ''' A correlated subquery that refers to PARTICIPANTS.ID. It only works when spliced into a
        ''' statement whose FROM exposes the Participants table under that name. A participant with
        ''' no fee rows yields NULL, not 0.
        ''' </summary>
        Private Const RegistrationFeesSubselect As String = _
            "(select sum(GiftAmount) from dbo.ParticipantFees where ParticipantsID = PARTICIPANTS.ID)"
        Private Const SetParticipantAttendedSql As String = _
            "update dbo.Participants set Attended = @ATTENDED where ID = @PARTICIPANTID"
        Private Const GetParticipantAttendedSql As String = _
            "select Attended from dbo.Participants where ID = @PARTICIPANTID"
        ''' <summary>
        ''' Sums the applied amounts of type 1 batch lines for the participant, counting only batch
        ''' headers that were never posted, are not used for recurring gifts and are not deleted.
        ''' The outer coalesce turns an empty set into 0, so this column is never NULL.
        ''' </summary>
        Private Const BatchAppliedAmountSubselect As String = _
            "(select coalesce(sum(coalesce(BatchParticipantGifts.AppliedAmount, 0)),0) " & _
            "from dbo.BatchParticipantGifts " & _
            "inner join dbo.BatchGift " & _
            "on BatchParticipantGifts.BatchGiftID = BatchGift.BatchGiftID " & _
            "inner join dbo.BATCHHEADER " & _
            "on BatchGift.BatchHeaderID = BATCHHEADER.BATCHID " & _
            "where (ParticipantsID = PARTICIPANTS.ID) " & _
            "and (BatchParticipantGifts.[Type] = 1) " & _
            "and (coalesce(BATCHHEADER.TIMESPOSTED, 0) = 0) " & _
            "and (BATCHHEADER.USEDFORRECURRING = 0) " & _
            "and (BATCHHEADER.DELETED = 0))"
        ''' <summary>
        ''' Used when no event ID is known: it reaches the event through the participant's row. The
        ''' price is found by matching the unit's long description in TABLEENTRIES.
        ''' </summary>
        Private Const EventPriceIdSelectSql_ViaParticipant As String = _
            "select EventPrices.ID " & _
            ",EventPrices.GiftAmount " & _
            ",EventPrices.ReceiptAmount " & _
            "from dbo.EventPrices " & _
            "inner join dbo.SPECIAL_EVENT " & _
            "on EventPrices.EventID = SPECIAL_EVENT.ID " & _
            "inner join dbo.Participants " & _
            "on Participants.EventID = SPECIAL_EVENT.ID " & _
            "inner join dbo.TABLEENTRIES on TABLEENTRIES.TABLEENTRIESID = EventPrices.Unit " & _
            "where (Participants.ID = @PARTICIPANTID) " & _
            "and (TABLEENTRIES.LONGDESCRIPTION = @EVENTPRICEUNIT)"
        ''' <summary>
        ''' Same three columns as the via-participant query, but keyed directly on the event.
        ''' GetEventPriceInfo picks this one whenever eventId is not 0.
        ''' </summary>
        Private Const EventPriceIdSelectSql_ViaEvent As String = _
            "select EventPrices.ID " & _
            ",EventPrices.GiftAmount " & _
            ",EventPrices.ReceiptAmount " & _
            "from dbo.EventPrices " & _
            "inner join dbo.SPECIAL_EVENT " & _
            "on EventPrices.EventID = SPECIAL_EVENT.ID " & _
            "inner join dbo.TABLEENTRIES on TABLEENTRIES.TABLEENTRIESID = EventPrices.Unit " & _
            "where (SPECIAL_EVENT.ID = @EVENTID) " & _
            "and (TABLEENTRIES.LONGDESCRIPTION = @EVENTPRICEUNIT)"
        ''' <summary>
        ''' Selects records that look like registration holds: a non-constituent record whose last
        ''' name and participant notes both start with the hold prefix, and whose Registration is 1.
        ''' The trailing space matters, because the delete statement appends an extra "and" clause
        ''' to this text.
        ''' </summary>
        Private Const ParticipantHoldsSql As String = _
                "select RECORDS.ID from dbo.RECORDS " & _
                "inner join dbo.Participants on RECORDS.ID = Participants.RecordsID " & _
                "where (RECORDS.LAST_NAME like 'Registration hold for %') " & _
                "and (RECORDS.IS_CONSTITUENT = 0) " & _
                "and (Participants.Notes like 'Registration hold for %') " & _
                "and (Participants.Registration = 1) "
        ''' <summary>
        ''' Returns a single 1 or 0 so that GetHoldsExist can compare a scalar.
        ''' </summary>
        Private Const ParticipantHoldsExistSql As String = _
                "if exists (" & ParticipantHoldsSql & ") select 1 else select 0"
        ''' <summary>
        ''' Deletes only holds whose record was added more than 10 minutes ago. For example, a hold
        ''' added at 10:00 survives a pass at 10:05 and is removed by a pass at 10:10 or later.
        ''' </summary>
        Private Const ParticipantHoldsDeleteSql As String = _
                "delete dbo.RECORDS where RECORDS.ID in " & _
                "(" & ParticipantHoldsSql & "and (RECORDS.DATE_ADDED < DateAdd(MI,-10,getdate())) )"
        ''' <summary>
        ''' GetEventId uses this when the caller gave no event; with no matching row the scalar is
        ''' empty.
        ''' </summary>
        Private Const GetEventIdFromParticipantSql As String = _
                "select EventID from dbo.Participants where ID = @PARTICIPANTID"
        ''' <summary>
        ''' Finds the participant row a constituent already has in an event, so SetParticipant
        ''' updates that row instead of adding a duplicate.
        ''' </summary>
        Private Const GetExistingParticipantId As String = _
                "select ID from dbo.Participants " & _
                "where (EventID = @EVENTID) " & _
                "and (RecordsID = @RECORDSID)"
        ''' <summary>
        ''' Puts key names that start with a letter in the range [A-z] in group 0, ahead of every
        ''' other key name in group 1. The result is exposed as KEY_SORT, which is the first term of
        ''' the ORDER BY.
        ''' </summary>
        Private Const KeySortClause As String = _
            "case when KEY_NAME like '[A-z]%' then 0 else 1 end"
        Private Const GetConstituentIdFromParticipantId As String = _
            "select RecordsID from dbo.Participants " & _
            "where ID = @PARTICIPANTID"
        ''' <summary>
        ''' The value read here is compared with bbTF.bbTRUE in RecordIsConstituent.
        ''' </summary>
        Private Const RecordIsConstituentSql As String = _
            "select IS_CONSTITUENT from dbo.RECORDS where ID = @RECORDSID"

        Private ReadOnly Property RegisteredText As String
            Get
                ' An empty or missing translation is not remembered, so the lookup runs again on
                ' the next access.
                If String.IsNullOrEmpty(_registeredText) Then
                    _registeredText = CodeTablesServer.StaticTableTranslation( _
                        EStaticTableNumbers.REGISTRATION_STATUS, _
                        EST_EventRegistrationStatus.ST_EVREGSTAT_Registered)
                End If

                Return _registeredText
            End Get
        End Property

        Private ReadOnly Property DoNotRegisterText As String
            Get
                If String.IsNullOrEmpty(_doNotRegisterText) Then
                    _doNotRegisterText = CodeTablesServer.StaticTableTranslation( _
                        EStaticTableNumbers.REGISTRATION_STATUS, _
                        EST_EventRegistrationStatus.ST_EVREGSTAT_DoNotRegister)
                End If

                Return _doNotRegisterText
            End Get
        End Property

        ''' <summary>
        ''' Written as the participation of a new "Guest of" placeholder in GetGuestOfRecord.
        ''' </summary>
        Private ReadOnly Property GuestText As String
            Get
                If String.IsNullOrEmpty(_guestText) Then
                    _guestText = CodeTablesServer.StaticTableTranslation( _
                        EStaticTableNumbers.PARTICIPANT_TITLES, _
                        EST_EventParticipantTitles.ST_EVPARTTITLE_Guest)
                End If

                Return _guestText
            End Get
        End Property

        ''' <summary>
        ''' All state besides the shared caches comes from the credentials passed to RequestBase.
        ''' </summary>
        Public Sub New(ByVal credentials As ContextCredentials)
            MyBase.New(credentials)
        End Sub

        ''' <summary>
        ''' Searches an event's registered participants, optionally adding constituents who could
        ''' become participants, ordered by KEY_SORT, KEY_NAME and FIRST_NAME. name may be one
        ''' prefix, "Last, First", two words in either order, or the bracketed form
        ''' ('Last','First'). hasMoreData is set by PopulateListFromSql.
        ''' </summary>
        Public Function GetParticipants(ByVal name As String, _
                ByVal eventId As Integer, _
                ByVal includePotential As Boolean, _
                ByVal limit As Integer, _
                ByRef hasMoreData As Boolean) As List(Of Participant)
            ' A limit of 0, a negative limit or one above MaxNumberOfRecords all become
            ' MaxNumberOfRecords. For example, passing -5 returns up to MaxNumberOfRecords rows.
            If (limit <= 0) OrElse (limit > MaxNumberOfRecords) Then
                limit = MaxNumberOfRecords
            End If

            Dim participantList As New List(Of Participant)

            ' If the context, the view right or the Special Events product is missing, the empty
            ' list is returned and hasMoreData is left unchanged.
            If (REContext IsNot Nothing) _
                    AndAlso REContext.Security.CanViewParticipants _
                    AndAlso REContext(EBBProductTypes.bbPT_SpecialEvents) Then
                ' The SQL shape depends on the name form and on includePotential. Each variant
                ' therefore gets its own suffix, such as
                ' "GetParticipants;ByName2;IncludePotential".
                Dim cacheKey As String = _
                    String.Concat(REContext.GetCacheKey(),
                                  "GetParticipants;")
                Dim processedName() As String = Nothing
                Dim processByLastNameCommaFirstName As Boolean = False
                Dim hasName As Boolean = Not String.IsNullOrEmpty(name)

                If hasName Then
                    ' Example: ('Smith','John') loses its outer brackets to become Smith','John,
                    ' and the replacement then gives "Smith, John". That string is then parsed
                    ' below like any typed comma form.
                    If name.StartsWith("('") AndAlso
                       name.EndsWith("')") AndAlso
                       name.Contains("','") Then
                        ' Remove leading/trailing ('')
                        name = name.Substring(2)
                        name = name.Substring(0, name.Length - 2)
                        ' Replace '','' with '', ''
                        name = name.Replace("','", ", ")
                    End If

                    ' Break the name into the "last name" and "first name" (if applicable)
                    processedName = name.Split(New Char() {" "c}, 2)

                    ' If a comma directly followed the "last name" piece, remove
                    ' the comma, remove any leading space from the remaining "first name",
                    ' and indicate that the name must include, in order, "last name" comma "space" "first name".
                    If (processedName.Length = 2) AndAlso processedName(0).EndsWith(",") Then
                        ' Example: "Smith, John" splits into "Smith," and "John"; the comma is
                        ' dropped here, giving "Smith" and "John" and the comma mode. Input such
                        ' as "Smith,  John" leaves " John", whose single leading space is removed
                        ' below.
                        processedName(0) = _
                            processedName(0).Substring(0, processedName(0).Length - 1)
                        processByLastNameCommaFirstName = True
                        If processedName(1).StartsWith(" ") Then
                            processedName(1) = processedName(1).Substring(1)
                        End If
                    End If
                End If

                ' The comma form always has two parts, so it needs no part count. The other forms
                ' record 1 or 2 parts because the filters differ.
                If processByLastNameCommaFirstName Then
                    cacheKey = String.Concat(cacheKey, _
                                             "ByLastNameCommaFirstName")
                ElseIf hasName Then
                    cacheKey = String.Concat(cacheKey, _
                                             "ByName", _
                                             processedName.Length.ToString)
                End If

                ' Potential constituents are only searched when a name is given. This also keeps
                ' processedName non-null for the constituent query, which reads its Length.
                includePotential = includePotential AndAlso hasName

                If includePotential Then
                    cacheKey = String.Concat(cacheKey, ";IncludePotential")
                End If

                ' On a cache hit all the building below is skipped. Only the parameters are bound
                ' afresh on each call.
                Dim selectParticipantsSql As String = GetCachedSqlStatement(cacheKey)

                If String.IsNullOrEmpty(selectParticipantsSql) Then
                    Dim selectFields As CSelectFields
                    Dim filterFields As CFilterFields

                    ' The builder is disposed by the Using block. GetSql must therefore be called
                    ' inside it, which is done below.
                    Using query As New QueryObjects(REContext, bbQueryTypes.bbQT_Participant)
                        'For simplicity, since results are returned in a specific order with constituents and
                        ' participants intertwined, we'll populate a placeholder in the select for each constituent
                        ' field we need, but we'll only actually populate the columns that are expected in the result.
                        selectFields = query.SqlStmt.SelectFields
                        ' The order of these select fields fixes the reader positions from
                        ' FIRST_NAME onward, which GetParticipantsField values 7 to 17 depend on.
                        ' Any added, removed or reordered field must be mirrored in the enum and
                        ' in the constituent half.
                        With selectFields
                            .add(1256, "FIRST_NAME")
                            .add(1765)

                            ' When the user lacks the right, the slot is still filled with another
                            ' field so that the column count does not change. The mapper then
                            ' skips reading it.
                            If REContext.Security.CanViewParticipantRegistrations Then
                                .add(27623)
                            Else
                                .add(94310)
                            End If

                            If REContext.Security.CanViewParticipantGeneralInfo Then
                                .add(1181)
                            Else
                                .add(94310)
                            End If

                            ' Seven address columns, or seven placeholder columns. The count must
                            ' match the seven constituent address columns, because UNION ALL
                            ' requires equal column counts.
                            If REContext.Security.CanViewConstituentAddresses Then
                                .add(1865)
                                .add(1771)
                                .add(1772)
                                .add(1773)
                                .add(98856)
                                .add(2286)
                                .add(1775)
                            Else
                                ' Add an unused field so as not to confuse
                                ' the select field --> column name alignment
                                .add(27958)
                                .add(27958)
                                .add(27958)
                                .add(27958)
                                .add(27958)
                                .add(27958)
                                .add(27958)
                            End If
                        End With
                        ' The COM collection is released as soon as it is configured. Later code
                        ' reaches the filters again through query.SqlStmt.
                        ReleaseComObject(selectFields)

                        filterFields = query.SqlStmt.FilterFields
                        With filterFields
                            ' With no name, only the event and registration filters below apply,
                            ' so every registered participant of the event is a candidate.
                            If hasName Then
                                ' A single word is tried as a prefix of any of the three name
                                ' fields, which are combined with OR.
                                If processedName.Length = 1 Then
                                    .add(1256, bbSQLOperators.bbSO_Like, ESQLCompare.bbSC_NA, True, , "#QUERYPLACEHOLDER1#")
                                    .add(94310, bbSQLOperators.bbSO_Like, ESQLCompare.bbSC_Or, , , "#QUERYPLACEHOLDER1#")
                                    .add(94309, bbSQLOperators.bbSO_Like, ESQLCompare.bbSC_Or, , True, "#QUERYPLACEHOLDER1#")
                                ElseIf processByLastNameCommaFirstName Then
                                    ' Comma form: NAME0 is the last-name part and NAME1 the
                                    ' first-name part for rows whose field 7084 is "I". Rows whose
                                    ' field 7084 is "O" are matched on NAME0 alone.
                                    .add(94310, bbSQLOperators.bbSO_Like, ESQLCompare.bbSC_NA, True, , "#QUERYPLACEHOLDER1#").AddExtraParenL2 = True
                                    .add(1256, bbSQLOperators.bbSO_Like, ESQLCompare.bbSC_And, , , "#QUERYPLACEHOLDER2#")
                                    .add(7084, bbSQLOperators.bbSO_Equal, ESQLCompare.bbSC_And, , True, "I")
                                    .add(94309, bbSQLOperators.bbSO_Like, ESQLCompare.bbSC_Or, True, , "#QUERYPLACEHOLDER1#")
                                    .add(7084, bbSQLOperators.bbSO_Equal, ESQLCompare.bbSC_And, , True, "O").AddExtraParenR2 = True
                                Else
                                    ' Two words without a comma are tried in both orders for "I"
                                    ' rows. For "O" rows, only the first word is tried, against
                                    ' field 94309.
                                    .add(1256, bbSQLOperators.bbSO_Like, ESQLCompare.bbSC_NA, True, , "#QUERYPLACEHOLDER1#").AddExtraParenL2 = True
                                    .add(94310, bbSQLOperators.bbSO_Like, ESQLCompare.bbSC_And, , , "#QUERYPLACEHOLDER2#")
                                    .add(7084, bbSQLOperators.bbSO_Equal, ESQLCompare.bbSC_And, , True, "I")
                                    .add(94310, bbSQLOperators.bbSO_Like, ESQLCompare.bbSC_Or, True, , "#QUERYPLACEHOLDER1#")
                                    .add(1256, bbSQLOperators.bbSO_Like, ESQLCompare.bbSC_And, , , "#QUERYPLACEHOLDER2#")
                                    .add(7084, bbSQLOperators.bbSO_Equal, ESQLCompare.bbSC_And, , True, "I")
                                    .add(94309, bbSQLOperators.bbSO_Like, ESQLCompare.bbSC_Or, True, , "#QUERYPLACEHOLDER1#")
                                    .add(7084, bbSQLOperators.bbSO_Equal, ESQLCompare.bbSC_And, , True, "O").AddExtraParenR2 = True
                                End If
                            End If

                            ' The numeric placeholder is later replaced with @EVENTID, so the
                            ' cached text stays independent of the event.
                            .add(27958, bbSQLOperators.bbSO_Equal, ESQLCompare.bbSC_And, , , QueryObjects.QueryNumberPlaceHolder1)
                            ' Restricts this half of the query to participants with the Registered
                            ' status.
                            .add(1275, bbSQLOperators.bbSO_Equal, ESQLCompare.bbSC_And, , , EST_EventRegistrationStatus.ST_EVREGSTAT_Registered)
                        End With
                        ReleaseComObject(filterFields)

                        ' Generated here, before the placeholders are replaced, because the query
                        ' object is disposed at End Using.
                        selectParticipantsSql = query.GetSql
                    End Using

                    ' Map the field select fields to the field column names.
                    selectParticipantsSql = QueryObjects.ReplaceIntegerPlaceHolder(selectParticipantsSql, EventIdSqlParameter)
                    ' #QUERYPLACEHOLDER1# and #QUERYPLACEHOLDER2# become the @NAME0 and @NAME1
                    ' parameters, which are bound just before execution.
                    If hasName Then
                        selectParticipantsSql = QueryObjects.ReplaceStringPlaceHolders(selectParticipantsSql,
                                                                                       "@NAME0",
                                                                                       "@NAME1",
                                                                                       True)
                    End If
                    ' Prepends seven columns: 0 marks a participant row, then total fees,
                    ' batch-applied amount, discount, ISPARTICIPANT, KEY_SORT and KEY_NAME. These
                    ' are positions 0 to 6 of GetParticipantsField. The replace happens before the
                    ' constituent SQL is appended, so it rewrites only this half.
                    selectParticipantsSql = selectParticipantsSql.Replace(
                             "SELECT ",
                             String.Concat("SELECT ",
                                           "0, ",
                                           RegistrationFeesSubselect,
                                           ",",
                                           BatchAppliedAmountSubselect,
                                           ", PARTICIPANTS.DISCOUNTAMT, ",
                                           "PARTICIPANTS.ISPARTICIPANT,",
                                           KeySortClause,
                                           " KEY_SORT, ",
                                           "Participants_SearchName.KEY_NAME KEY_NAME, "
                                           ))

                    ' Retrieve possible participants
                    If includePotential Then
                        Dim selectConstituentsSql As String
                        ' Builds the second half of a UNION ALL. Each column must line up by
                        ' position with the participant half.
                        Using query As New QueryObjects(REContext, bbQueryTypes.bbQT_Constituent)
                            'For simplicity, since results are returned in a specific order with constituents and
                            ' participants intertwined, we'll populate a placeholder in the select for each participant
                            ' field we need, but we'll only actually populate the columns that are expected in the result.
                            Dim constituentSelectFields As CSelectFields = query.SqlStmt.SelectFields
                            ' Column mapping: KEY_NAME (6), FIRST_NAME (7), a name field in the
                            ' FullName slot (8), and fillers in the AmountPaid (9) and Attended
                            ' (10) slots. Then come seven address columns or placeholders in
                            ' positions 11 to 17.
                            With constituentSelectFields
                                .add(422, "KEY_NAME")
                                .add(424, "FIRST_NAME")
                                .add(597)
                                .add(349)
                                .add(422)
                                If REContext.Security.CanViewConstituentAddresses Then
                                    .add(482)
                                    .add(486)
                                    .add(791)
                                    .add(484)
                                    .add(96638)
                                    .add(13535)
                                    .add(13529)
                                Else
                                    ' Add an unused field so as not to confuse
                                    ' the select field --> column name alignment
                                    .add(349)
                                    .add(349)
                                    .add(349)
                                    .add(349)
                                    .add(349)
                                    .add(349)
                                    .add(349)
                                End If
                            End With
                            ReleaseComObject(constituentSelectFields)

                            ' Leaves deceased and inactive constituents out of the potential
                            ' results.
                            Dim queryHeader As IBBQueryHeader = CType(query.QueryHeader, IBBQueryHeader)
                            queryHeader.DeceasedConstituents = False
                            queryHeader.InactiveConstituents = False

                            ' These filters use the same name forms as the participant half. The
                            ' two-word form tries both orders across fields 422 and 424.
                            If processedName.Length = 1 Then
                                query.SqlStmt.FilterFields.add(422, bbSQLOperators.bbSO_Like, ESQLCompare.bbSC_NA, , , "#QUERYPLACEHOLDER1#")
                                query.SqlStmt.FilterFields.add(424, bbSQLOperators.bbSO_Like, ESQLCompare.bbSC_Or, , , "#QUERYPLACEHOLDER1#")
                            ElseIf processByLastNameCommaFirstName Then
                                query.SqlStmt.FilterFields.add(422, bbSQLOperators.bbSO_Like, ESQLCompare.bbSC_NA, True, , "#QUERYPLACEHOLDER1#")
                                query.SqlStmt.FilterFields.add(424, bbSQLOperators.bbSO_Like, ESQLCompare.bbSC_And, , True, "#QUERYPLACEHOLDER2#")
                            Else
                                query.SqlStmt.FilterFields.add(424, bbSQLOperators.bbSO_Like, ESQLCompare.bbSC_NA, True, , "#QUERYPLACEHOLDER1#")
                                query.SqlStmt.FilterFields.add(422, bbSQLOperators.bbSO_Like, ESQLCompare.bbSC_And, , True, "#QUERYPLACEHOLDER2#")
                                query.SqlStmt.FilterFields.add(422, bbSQLOperators.bbSO_Like, ESQLCompare.bbSC_Or, True, , "#QUERYPLACEHOLDER1#")
                                query.SqlStmt.FilterFields.add(424, bbSQLOperators.bbSO_Like, ESQLCompare.bbSC_And, , True, "#QUERYPLACEHOLDER2#")
                            End If

                            query.CheckUserCanViewConstituent = False
                            selectConstituentsSql = query.GetSql
                        End Using

                        ' Map the field select fields to the field column names
                        selectConstituentsSql = QueryObjects.ReplaceStringPlaceHolders(selectConstituentsSql,
                                                                                       "@NAME0",
                                                                                       "@NAME1",
                                                                                       True)
                        ' Adds 1 as the group indicator and four zeros for the fees, batch,
                        ' discount and ISPARTICIPANT columns, then KEY_SORT. That keeps this half
                        ' at the same positions 0 to 5 as the participant half.
                        selectConstituentsSql = selectConstituentsSql.Replace(
                                 "SELECT ",
                                 String.Concat("SELECT ",
                                               "1,0,0,0,0,",
                                               KeySortClause,
                                               " KEY_SORT, "
                                               ))

                        ' Appended after the generated WHERE clause. It hides constituents that
                        ' already have a participant row for this event whose Registration is '3'.
                        selectConstituentsSql = String.Concat(selectConstituentsSql,
                                                              " and not exists (select ID from dbo.Participants ",
                                                              "where (RecordsID = RECORDS.ID) and (EventID = @EVENTID) and (Registration = '3'))")
                        ' UNION ALL keeps duplicates. A constituent registered with another status
                        ' can therefore appear both as a participant and as a potential row.
                        selectParticipantsSql = String.Concat(selectParticipantsSql,
                                                              " union all ",
                                                              selectConstituentsSql)
                    End If

                    ' The ORDER BY sits after the union, so it sorts the combined result using the
                    ' column names from the first half.
                    selectParticipantsSql = String.Concat(selectParticipantsSql,
                                                          " order by KEY_SORT,KEY_NAME,FIRST_NAME")

                    ' The finished statement is cached under the variant's key, so the builder
                    ' cost is paid once for each key.
                    CacheSqlStatement(cacheKey, selectParticipantsSql)
                End If

                Using conn As SqlConnection = REContext.GetDatabaseConnection
                    Using cmd As SqlCommand = conn.CreateCommand
                        cmd.CommandType = CommandType.Text
                        cmd.CommandText = selectParticipantsSql

                        ' @EVENTID is always bound, because both halves of the union reference it.
                        cmd.Parameters.AddWithValue(EventIdSqlParameter, eventId)
                        If hasName Then
                            ' The trailing % turns each part into a prefix match. For example,
                            ' "Smi" matches "Smith" and "Smithers".
                            cmd.Parameters.AddWithValue("@NAME0", String.Concat(processedName(0), "%"))
                            If processedName.Length > 1 Then
                                cmd.Parameters.AddWithValue("@NAME1", String.Concat(processedName(1), "%"))
                            End If
                        End If
                        ' The mapper returns Nothing for rows it does not accept, and the limit
                        ' and hasMoreData are passed through to PopulateListFromSql.
                        PopulateListFromSql(Of Participant)(conn, cmd, participantList, limit,
                                                             Function(reader As SqlDataReader) As Participant
                                                                 ' Column 0 is 0 for participant rows and 1 for
                                                                 ' constituent rows, as prepended above.
                                                                 Dim isConstituent As Boolean = reader.GetInt32(GetParticipantsField.GroupIndicator) > 0
                                                                 ' Participant rows are kept only when ISPARTICIPANT
                                                                 ' is true. Constituent rows put 0 in that column, so
                                                                 ' they pass through isConstituent instead.
                                                                 If ConvertDatabaseValue(Of Boolean)(reader.GetValue(GetParticipantsField.IsParticipant)) OrElse isConstituent Then
                                                                     Dim newParticipant As New Participant With
                                                                         {
                                                                             .Name = ConvertDatabaseValue(Of String)(reader.GetValue(GetParticipantsField.FullName)),
                                                                             .EventID = eventId,
                                                                             .KeyName = ConvertDatabaseValue(Of String)(reader.GetValue(GetParticipantsField.KeyName))
                                                                         }

                                                                     ' Column 18 holds a constituent ID on constituent
                                                                     ' rows and a participant ID on participant rows.
                                                                     ' Which property gets it depends on the group.
                                                                     If isConstituent Then
                                                                         newParticipant.ConstituentID = ConvertDatabaseValue(Of Integer?)(reader.GetValue(GetParticipantsField.ID))
                                                                         newParticipant.IsRegistered = False
                                                                         newParticipant.Attended = False
                                                                     Else
                                                                         newParticipant.ParticipantID = ConvertDatabaseValue(Of Integer?)(reader.GetValue(GetParticipantsField.ID))
                                                                         newParticipant.IsRegistered = True

                                                                         ' Attended is read only with this right. Without it,
                                                                         ' column 10 is a placeholder and Attended keeps its
                                                                         ' default.
                                                                         If REContext.Security.CanViewParticipantGeneralInfo Then
                                                                             newParticipant.Attended = ConvertDatabaseValue(Of Boolean)(reader.GetValue(GetParticipantsField.Attended))
                                                                         End If

                                                                         ' Without this right, the fee columns are not read
                                                                         ' and Paid is reported as True.
                                                                         If REContext.Security.CanViewParticipantRegistrations Then
                                                                             Dim totalFees As Single? = ConvertDatabaseValue(Of Single?)(reader.GetValue(GetParticipantsField.TotalFees))
                                                                             Dim discountAmt As Single? = ConvertDatabaseValue(Of Single?)(reader.GetValue(GetParticipantsField.DiscountAmt))
                                                                             Dim amountPaid As Single? = ConvertDatabaseValue(Of Single?)(reader.GetValue(GetParticipantsField.AmountPaid))
                                                                             Dim appliedInBatch As Single? = ConvertDatabaseValue(Of Single?)(reader.GetValue(GetParticipantsField.AppliedInBatch))
                                                                             ' Nullable arithmetic gives Nothing if either
                                                                             ' amountPaid or appliedInBatch is Nothing. In that
                                                                             ' case only the discount is subtracted below.
                                                                             Dim totalPaid As Single? = amountPaid + appliedInBatch

                                                                             If totalFees.HasValue Then
                                                                                 If totalPaid.HasValue OrElse discountAmt.HasValue Then
                                                                                     ' Example: fees 100, paid 40, applied in batch 10
                                                                                     ' and discount 20 give 100 - 50 - 20 = 30.
                                                                                     ' FeesRemaining becomes 30 and Paid becomes False. A
                                                                                     ' result of 0 or less leaves FeesRemaining unset, so
                                                                                     ' Paid is True.
                                                                                     Dim remainingFees As Single = totalFees.Value _
                                                                                             - If(totalPaid.HasValue, totalPaid.Value, 0) _
                                                                                             - If(discountAmt.HasValue, discountAmt.Value, 0)
                                                                                     If remainingFees > 0 Then
                                                                                         newParticipant.FeesRemaining = remainingFees
                                                                                     End If
                                                                                 End If
                                                                             End If

                                                                             ' Set .Paid if unpaid fees aren't detected
                                                                             newParticipant.Paid = (Not newParticipant.FeesRemaining.HasValue) _
                                                                                 OrElse (newParticipant.FeesRemaining.Value <= 0)
                                                                         Else
                                                                             newParticipant.Paid = True
                                                                         End If
                                                                     End If

                                                                     ' The address is filled only for searches that
                                                                     ' include potential constituents. Plain participant
                                                                     ' searches return no address even when the columns
                                                                     ' are selected.
                                                                     If includePotential AndAlso REContext.Security.CanViewConstituentAddresses Then
                                                                         Dim AddressLines As String = ConvertDatabaseValue(Of String)(reader.GetValue(GetParticipantsField.AddressLines))
                                                                         Dim City As String = ConvertDatabaseValue(Of String)(reader.GetValue(GetParticipantsField.City))
                                                                         Dim State As String = ConvertDatabaseValue(Of String)(reader.GetValue(GetParticipantsField.State))
                                                                         Dim Zip As String = ConvertDatabaseValue(Of String)(reader.GetValue(GetParticipantsField.Zip))
                                                                         Dim OrgAddressCity As String = ConvertDatabaseValue(Of String)(reader.GetValue(GetParticipantsField.NZCity))
                                                                         Dim OrgAddressSuburb As String = ConvertDatabaseValue(Of String)(reader.GetValue(GetParticipantsField.NZSuburb))
                                                                         Dim Country As String = ConvertDatabaseValue(Of String)(reader.GetValue(GetParticipantsField.Country))
                                                                         ' The country name is turned into its code-table ID
                                                                         ' before the full address is built. An empty result
                                                                         ' means no Address object is created.
                                                                         Dim FullAddress As String = CType(CommonCode, IBBCommonCode2).BuildFullAddressNew(AddressLines, City, State, Zip, 0, GetTableEntryID(Country, ECodeTableNumbers.COUNTRY_CODES), OrgAddressSuburb, OrgAddressCity)
                                                                         If Not String.IsNullOrEmpty(FullAddress) Then
                                                                             newParticipant.Address = New Eltelix.WebServices.DTO.Address() With {.FullAddress = FullAddress}
                                                                         End If
                                                                     End If
                                                                     Return newParticipant
                                                                 Else
                                                                     Return Nothing
                                                                 End If
                                                             End Function,
                                                             hasMoreData)
                    End Using
                End Using
            End If

            ' Returned empty when the gating checks at the top fail.
            Return participantList
        End Function

        ''' <summary>
        ''' Returns attribute rows for one participant, or, when participantId is 0 or less, for
        ''' every participant the query reaches. Values are converted to display text in SQL and
        ''' then formatted by data type.
        ''' </summary>
        Public Function GetParticipantAttributes(ByVal participantId As Integer, ByVal limit As Integer) As List(Of Eltelix.WebServices.DTO.RE.Attribute)
            ' The same clamping as in GetParticipants: 0, a negative value or too large a value
            ' becomes MaxNumberOfRecords.
            If limit <= 0 OrElse limit > MaxNumberOfRecords Then
                limit = MaxNumberOfRecords
            End If

            Dim attributeList As New List(Of Eltelix.WebServices.DTO.RE.Attribute)

            If (REContext IsNot Nothing) _
                    AndAlso REContext.Security.CanViewParticipantAttributes Then
                Dim cacheKey As String = _
                    String.Concat(REContext.GetCacheKey(),
                                  "GetParticipantAttributes;")
                ' The ID filter changes the SQL text, so filtered and unfiltered statements are
                ' cached under different keys.
                If participantId > 0 Then
                    cacheKey = String.Concat(cacheKey, "ByID")
                End If

                Dim getSql As String = GetCachedSqlStatement(cacheKey)

                If String.IsNullOrEmpty(getSql) Then
                    Using query As New QueryObjects(REContext, bbQueryTypes.bbQT_Participant)
                        Dim selectFields As CSelectFields = query.SqlStmt.SelectFields
                        With selectFields
                            .add(24507)
                            .add(24508)
                            .add(24509)
                        End With
                        ReleaseComObject(selectFields)

                        Dim filterFields As CFilterFields = query.SqlStmt.FilterFields
                        With filterFields
                            ' All three attribute fields are OR-ed together with no value given.
                            ' Any restriction this produces comes from the builder's handling of
                            ' these filters.
                            .add(24507, bbSQLOperators.bbSO_GreaterThanOrEqual, ESQLCompare.bbSC_NA, True)
                            .add(24508, bbSQLOperators.bbSO_GreaterThanOrEqual, ESQLCompare.bbSC_Or)
                            .add(24509, bbSQLOperators.bbSO_GreaterThanOrEqual, ESQLCompare.bbSC_Or, , True)
                        End With
                        ReleaseComObject(filterFields)

                        getSql = query.GetSql
                    End Using

                    ' The participant condition is appended after the generated clause. WHERE is
                    ' added only if the text has no WHERE yet, otherwise AND.
                    If participantId > 0 Then
                        getSql = String.Concat(getSql, _
                                               If(getSql.Contains("WHERE"), _
                                                  " AND ", _
                                                  " WHERE "), _
                                               " PARTICIPANTS.ID = ", _
                                               ParticipantIdSqlParameter)
                    End If

                    ' Prepends two columns: the attribute value as text and its TYPEOFDATA. Each
                    ' type code selects the source column, with 5 mapping -1 to 'Yes' and anything
                    ' else to 'No', and 6 looking up the table entry's description. String.Replace
                    ' rewrites every "SELECT" in the text.
                    getSql = getSql.Replace("SELECT",
                                            "SELECT (select case T_2.TYPEOFDATA " &
                                            "when 1 then T_1.TEXT " &
                                            "when 7 then dbo.BuildFullName2(T_1.ConstitID) " &
                                            "when 5 then case T_1.BOOLEAN when -1 then 'Yes' else 'No' end " &
                                            "when 4 then convert(varchar(100), T_1.CURRENCY) " &
                                            "when 3 then convert(varchar(100), T_1.DATETIME) " &
                                            "when 8 then T_1.TEXT " &
                                            "when 2 then convert(varchar(100), T_1.NUM) " &
                                            "when 6 then (select TABLEENTRIES.LONGDESCRIPTION " &
                                            "from dbo.TABLEENTRIES " &
                                            "where TABLEENTRIES.TABLEENTRIESID = T_1.TABLEENTRIESID) " &
                                            "end  " &
                                            "), T_2.TYPEOFDATA, ")

                    CacheSqlStatement(cacheKey, getSql)
                End If

                Using conn As SqlConnection = REContext.GetDatabaseConnection
                    Using cmd As SqlCommand = conn.CreateCommand
                        cmd.CommandType = CommandType.Text
                        cmd.CommandText = getSql

                        ' The parameter is bound only when the statement was built with the ID
                        ' condition, because the two cached forms differ in that respect.
                        If participantId > 0 Then
                            cmd.Parameters.AddWithValue(ParticipantIdSqlParameter, participantId)
                        End If

                        PopulateListFromSql(Of Eltelix.WebServices.DTO.RE.Attribute)(conn, cmd, attributeList, limit,
                                                             Function(reader As SqlDataReader) As Eltelix.WebServices.DTO.RE.Attribute
                                                                 ' Reader layout: 0 value text, 1 TYPEOFDATA, 2 to 4
                                                                 ' the three selected attribute fields, and 5 the
                                                                 ' record ID.
                                                                 Dim formattedValue As String = ConvertDatabaseValue(Of String)(reader.GetValue(0))
                                                                 Dim typeOfData As Integer? = ConvertDatabaseValue(Of Integer?)(reader.GetValue(1))
                                                                 If Not String.IsNullOrEmpty(formattedValue) AndAlso typeOfData.HasValue Then
                                                                     ' Types 3, 4 and 8 get client-side formatting. Dates
                                                                     ' use the standard format, currency uses the
                                                                     ' currency format, and type 8 uses the date-entry
                                                                     ' format. Other types keep the SQL text.
                                                                     Select Case typeOfData
                                                                         Case 3
                                                                             formattedValue = FieldFormatter.FormatDate(formattedValue, EFormatDescriptors.bbFMT_DateFormatStandard)
                                                                         Case 4
                                                                             formattedValue = FieldFormatter.FormatField(EFormatDescriptors.bbFMT_Currency, formattedValue, False)
                                                                         Case 8
                                                                             formattedValue = FieldFormatter.FormatField(EFormatDescriptors.bbFMT_DateEntry_All, formattedValue, False)
                                                                     End Select
                                                                 End If
                                                                 Return New Eltelix.WebServices.DTO.RE.Attribute() With
                                                                {
                                                                    .RecordID = ConvertDatabaseValue(Of Integer)(reader.GetValue(5)),
                                                                    .Category = ConvertDatabaseValue(Of String)(reader.GetValue(2)),
                                                                    .Comments = ConvertDatabaseValue(Of String)(reader.GetValue(3)),
                                                                    .Date = ConvertDatabaseValue(Of Date)(reader.GetValue(4)),
                                                                    .Value = formattedValue
                                                                }
                                                             End Function)
                    End Using
                End Using
            End If

            Return attributeList
        End Function

        ''' <summary>
        ''' Returns one ParticipantDetails for each participant row, with seat, optional address and
        ''' that participant's attributes.
        ''' </summary>
        Public Function GetParticipantDetails(ByVal participantId As Integer, ByVal limit As Integer) As List(Of ParticipantDetails)

            If (limit <= 0) OrElse (limit > MaxNumberOfRecords) Then
                limit = MaxNumberOfRecords
            End If

            Dim detailsList As New List(Of ParticipantDetails)

            ' Requires the general-info right and the Special Events product. The cache key text
            ' "GetParticipantsDetails;" differs from the method name, and that difference is
            ' harmless as long as it stays unique.
            If (REContext IsNot Nothing) AndAlso REContext.Security.CanViewParticipantGeneralInfo AndAlso REContext(EBBProductTypes.bbPT_SpecialEvents) Then

                Dim cacheKey As String = String.Concat(REContext.GetCacheKey(),
                                                       "GetParticipantsDetails;")
                If (participantId > 0) Then
                    cacheKey = String.Concat(cacheKey, "ByID")
                End If

                Dim getSql As String = GetCachedSqlStatement(cacheKey)

                If String.IsNullOrEmpty(getSql) Then
                    Using query As New QueryObjects(REContext, bbQueryTypes.bbQT_Participant)

                        ' Reader positions follow this order after the ISPARTICIPANT column added
                        ' later: 1 name, 2 participation, 3 guest of, 4 to 6 section, table and
                        ' seat, 7 to 13 address, and 14 the participant ID.
                        Dim selectFields As CSelectFields = query.SqlStmt.SelectFields
                        With selectFields
                            .add(1765)
                            .add(99069)
                            .add(72558)
                            .add(119784)
                            .add(119782)
                            .add(119780)

                            ' Seven placeholders keep the participant ID at position 14 when
                            ' addresses are hidden.
                            If REContext.Security.CanViewConstituentAddresses Then
                                .add(1865)
                                .add(1771)
                                .add(1772)
                                .add(1773)
                                .add(1775)
                                .add(98856)
                                .add(2286)
                            Else
                                ' Add an unused field so as not to confuse
                                ' the select field --> column name alignment
                                .add(27958)
                                .add(27958)
                                .add(27958)
                                .add(27958)
                                .add(27958)
                                .add(27958)
                                .add(27958)
                            End If
                        End With
                        ReleaseComObject(selectFields)

                        getSql = query.GetSql
                    End Using

                    ' ISPARTICIPANT becomes column 0, which shifts every selected field one
                    ' position to the right.
                    getSql = getSql.Replace("SELECT ",
                                            "SELECT PARTICIPANTS.ISPARTICIPANT, ")


                    If (participantId > 0) Then
                        If getSql.Contains("WHERE") Then
                            getSql &= " AND "
                        Else
                            getSql &= " WHERE "
                        End If
                        getSql &= " PARTICIPANTS.ID = " & ParticipantIdSqlParameter
                    End If

                    CacheSqlStatement(cacheKey, getSql)
                End If

                Using conn As SqlConnection = REContext.GetDatabaseConnection
                    Using cmd As SqlCommand = conn.CreateCommand
                        cmd.CommandType = CommandType.Text
                        cmd.CommandText = getSql

                        If (participantId > 0) Then
                            ' The caller's ID is mapped through REContext.UserCache before
                            ' binding, as in RemoveParticipantRegistrationFee.
                            participantId = REContext.UserCache(ParticipantIdSqlParameter, participantId)
                            cmd.Parameters.AddWithValue(ParticipantIdSqlParameter, participantId)
                        End If

                        PopulateListFromSql(Of ParticipantDetails)(conn, cmd, detailsList, limit,
                            Function(reader As SqlDataReader) As ParticipantDetails
                                ' Rows whose ISPARTICIPANT is false produce Nothing instead of a
                                ' details object.
                                Dim added As Boolean = ConvertDatabaseValue(Of Boolean)(reader.GetValue(0))
                                If added Then
                                    Dim newParticipant As New ParticipantDetails With {
                                        .ParticipantID = ConvertDatabaseValue(Of Integer?)(reader.GetValue(14)),
                                        .Name = ConvertDatabaseValue(Of String)(reader.GetValue(1)),
                                        .Participation = ConvertDatabaseValue(Of String)(reader.GetValue(2)),
                                        .GuestOf = ConvertDatabaseValue(Of String)(reader.GetValue(3))}

                                    Dim sectionName As String = ConvertDatabaseValue(Of String)(reader.GetValue(4))
                                    Dim tableName As String = ConvertDatabaseValue(Of String)(reader.GetValue(5))
                                    Dim seatName As String = ConvertDatabaseValue(Of String)(reader.GetValue(6))

                                    ' A seat is attached when at least one of section, table or
                                    ' seat has text.
                                    If (Not (String.IsNullOrEmpty(sectionName)) OrElse Not (String.IsNullOrEmpty(tableName)) OrElse Not (String.IsNullOrEmpty(seatName))) Then
                                        Dim newSeat As New EventSeat() With {
                                            .SectionName = sectionName,
                                            .TableName = tableName,
                                            .SeatName = seatName}
                                        ' Example: section "A", table "" and seat "5" give "A -
                                        ' 5". With section "", table "T1" and seat "", the result
                                        ' is " - T1".
                                        newSeat.Description = newSeat.SectionName
                                        newSeat.Description &= If(String.IsNullOrEmpty(newSeat.TableName), String.Empty, " - ") & newSeat.TableName
                                        newSeat.Description &= If(String.IsNullOrEmpty(newSeat.SeatName), String.Empty, " - ") & newSeat.SeatName

                                        newParticipant.Seat = newSeat
                                    End If

                                    If REContext.Security.CanViewConstituentAddresses Then

                                        Dim AddressLines As String = ConvertDatabaseValue(Of String)(reader.GetValue(7))
                                        Dim City As String = ConvertDatabaseValue(Of String)(reader.GetValue(8))
                                        Dim State As String = ConvertDatabaseValue(Of String)(reader.GetValue(9))
                                        Dim Zip As String = ConvertDatabaseValue(Of String)(reader.GetValue(10))
                                        Dim Country As String = ConvertDatabaseValue(Of String)(reader.GetValue(11))
                                        Dim OrgAddressCity As String = ConvertDatabaseValue(Of String)(reader.GetValue(12))
                                        Dim OrgAddressSuburb As String = ConvertDatabaseValue(Of String)(reader.GetValue(13))

                                        ' BuildFullAddressNew runs only if at least one of the
                                        ' seven address parts has text. If all are empty, Address
                                        ' stays unset.
                                        If Not (String.IsNullOrEmpty(AddressLines) AndAlso String.IsNullOrEmpty(City) AndAlso String.IsNullOrEmpty(State) AndAlso String.IsNullOrEmpty(Zip) AndAlso String.IsNullOrEmpty(Country) AndAlso String.IsNullOrEmpty(OrgAddressCity) AndAlso String.IsNullOrEmpty(OrgAddressSuburb)) Then
                                            newParticipant.Address = CType(CommonCode, IBBCommonCode2).BuildFullAddressNew(AddressLines, City, State, Zip, 0, GetTableEntryID(Country, ECodeTableNumbers.COUNTRY_CODES), OrgAddressSuburb, OrgAddressCity)
                                        End If

                                    End If

                                    ' Runs a separate attributes query for each row, using the
                                    ' database participant ID from column 14. A limit of 0 means
                                    ' MaxNumberOfRecords, and an empty result leaves Attributes
                                    ' unset.
                                    Dim list As List(Of Eltelix.WebServices.DTO.RE.Attribute) = GetParticipantAttributes(newParticipant.ParticipantID.Value, 0)
                                    If list.Count > 0 Then
                                        newParticipant.Attributes = list
                                    End If

                                    Return newParticipant
                                Else
                                    Return Nothing
                                End If
                            End Function)
                    End Using
                End Using
            End If

            Return detailsList

        End Function

        ''' <summary>
        ''' Lists registration fees. When participantId is above 0, a summary row with Unit "Total"
        ''' and RegistrationFeeID 0 is appended after the rows, so the list can hold limit + 1
        ''' entries.
        ''' </summary>
        Public Function GetParticipantRegistrationFees(participantId As Integer, limit As Integer) As List(Of RegistrationFee)
            If (limit <= 0) OrElse (limit > MaxNumberOfRecords) Then
                limit = MaxNumberOfRecords
            End If

            Dim registrationFeeList As New List(Of RegistrationFee)

            If (REContext IsNot Nothing) _
                    AndAlso REContext.Security.CanViewParticipantRegistrations _
                    AndAlso REContext(EBBProductTypes.bbPT_SpecialEvents) Then

                ' Updated inside the row lambda. VB closures capture the variable itself, so the
                ' sum is visible after PopulateListFromSql returns.
                Dim total As Single = 0
                Dim cacheKey As String = _
                    String.Concat(REContext.GetCacheKey(),
                                  "GetParticipantRegistrationFees;")
                If participantId > 0 Then
                    cacheKey = String.Concat(cacheKey, "ByID")
                End If
                Dim getSql As String = GetCachedSqlStatement(cacheKey)

                If String.IsNullOrEmpty(getSql) Then
                    Using query As New QueryObjects(REContext, bbQueryTypes.bbQT_Participant)
                        Dim selectFields As CSelectFields = query.SqlStmt.SelectFields
                        With selectFields
                            ' Without the price right, slot 2 repeats field 27621 so that the
                            ' positions do not move, and Unit is returned as Nothing.
                            If REContext.Security.CanViewEventPrices Then
                                .add(27639)
                            Else
                                .add(27621)
                            End If
                            .add(27621)
                            .add(27620)
                            .add(27622)
                            .add(27619)
                            .add(27618)
                        End With
                        ReleaseComObject(selectFields)

                        getSql = query.GetSql
                    End Using

                    ' Finds the alias the builder gave PARTICIPANTFEES and selects its ID as
                    ' column 1. For example, "PARTICIPANTFEES AS T_3" yields "T_3.ID".
                    ' ISPARTICIPANT is column 0, and the selected fields occupy 2 to 7.
                    getSql = getSql.Replace("SELECT ",
                                            "SELECT PARTICIPANTS.ISPARTICIPANT, " &
                                            Regex.Match(getSql, "PARTICIPANTFEES AS (?<Alias>T_[0-9])").Groups("Alias").Value &
                                            ".ID,")

                    If (participantId > 0) Then
                        If getSql.Contains("WHERE") Then
                            getSql &= " AND "
                        Else
                            getSql &= " WHERE "
                        End If
                        getSql &= " PARTICIPANTS.ID = " & ParticipantIdSqlParameter
                    End If

                    CacheSqlStatement(cacheKey, getSql)
                End If

                Using conn As SqlConnection = REContext.GetDatabaseConnection
                    Using cmd As SqlCommand = conn.CreateCommand
                        cmd.CommandType = CommandType.Text
                        cmd.CommandText = getSql

                        If participantId > 0 Then
                            ' After this line participantId holds the mapped value. That value is
                            ' used both for the parameter and for the Total row's ParticipantID.
                            participantId = REContext.UserCache(ParticipantIdSqlParameter, participantId)
                            cmd.Parameters.AddWithValue(ParticipantIdSqlParameter, participantId)
                        End If

                        PopulateListFromSql(Of RegistrationFee)(conn, cmd, registrationFeeList, limit,
                                                                     Function(reader As SqlDataReader) As RegistrationFee
                                                                         ' Rows without a fee ID, or whose ISPARTICIPANT is
                                                                         ' false, are turned into Nothing.
                                                                         Dim participantFeeId As Integer? = ConvertDatabaseValue(Of Integer?)(reader.GetValue(1))

                                                                         If participantFeeId.HasValue AndAlso ConvertDatabaseValue(Of Boolean)(reader.GetValue(0)) Then
                                                                             Dim giftAmount As Single? = ConvertDatabaseValue(Of Single?)(reader.GetValue(4))
                                                                             ' The total only accumulates for a
                                                                             ' single-participant request. For example, fees of
                                                                             ' 25 and 40 give a Total row of 65.
                                                                             If giftAmount.HasValue AndAlso participantId > 0 Then
                                                                                 total = total + giftAmount.Value
                                                                             End If

                                                                             Return New RegistrationFee() _
                                                                                    With {
                                                                                        .RegistrationFeeID = participantFeeId,
                                                                                        .ParticipantID = ConvertDatabaseValue(Of Integer?)(reader.GetValue(8)),
                                                                                        .Unit = If(REContext.Security.CanViewEventPrices, ConvertDatabaseValue(Of String)(reader.GetValue(2)), Nothing),
                                                                                        .NumberOfUnits = ConvertDatabaseValue(Of Integer?)(reader.GetValue(3)),
                                                                                        .GiftAmount = giftAmount,
                                                                                        .ReceiptAmount = ConvertDatabaseValue(Of Single?)(reader.GetValue(5)),
                                                                                        .Date = ConvertDatabaseValue(Of Date?)(reader.GetValue(6)),
                                                                                        .Comments = ConvertDatabaseValue(Of String)(reader.GetValue(7))
                                                                                    }
                                                                         Else
                                                                             Return Nothing
                                                                         End If
                                                                     End Function)
                    End Using
                End Using

                ' The total is added even when no fee rows were returned, in which case its
                ' GiftAmount is 0.
                If participantId > 0 Then
                    registrationFeeList.Add(New RegistrationFee() _
                            With {
                                .RegistrationFeeID = 0,
                                .ParticipantID = participantId,
                                .GiftAmount = total,
                                .Unit = "Total"
                            })
                End If
            End If
            Return registrationFeeList
        End Function

        ''' <summary>
        ''' Passing Nothing makes the private overload load the participant by the fee's
        ''' ParticipantID, save it, and update the guest placeholder itself.
        ''' </summary>
        Public Function AddParticipantRegistrationFee(ByVal registrationFee As RegistrationFee) As ServiceCallResponse
            Return AddParticipantRegistrationFee(registrationFee, Nothing)
        End Function

        ''' <summary>
        ''' Runs at most one cleanup thread per DSN, which removes stale registration holds until
        ''' none are left.
        ''' </summary>
        Private Class HoldRemover
            ''' <summary>
            ''' Shared by all instances and keyed by DSN. It is created lazily under
            ''' _cleanupThreadsLock.
            ''' </summary>
            Private Shared _cleanupThreads As Dictionary(Of String, Thread)
            Private Shared ReadOnly _cleanupThreadsLock As New Object
            Private _dsn As String

            Public Sub New(ByVal dsn As String)
                _dsn = dsn
            End Sub

            ''' <summary>
            ''' Starts a thread only when none is registered for this DSN. Repeated calls while a
            ''' thread is running do nothing.
            ''' </summary>
            Public Sub SetupBackgroundWorker()
                SyncLock _cleanupThreadsLock
                    If _cleanupThreads Is Nothing Then
                        _cleanupThreads = New Dictionary(Of String, Thread)
                    End If

                    If Not (_cleanupThreads.ContainsKey(_dsn)) Then
                        Dim thread As New System.Threading.Thread(AddressOf BackgroundWorker)
                        thread.Name = "Participant Hold Remover for " & _dsn
                        _cleanupThreads.Add(_dsn, thread)
                        ' The thread is registered before it starts, inside the lock, so a
                        ' concurrent call cannot start a second worker for the same DSN.
                        thread.Start()
                    End If
                End SyncLock
            End Sub

            ''' <summary>
            ''' Each pass waits first, deletes holds older than 10 minutes, then checks whether any
            ''' hold remains. The thread ends only when a check finds none.
            ''' </summary>
            Private Sub BackgroundWorker()
                Dim holdsExist As Boolean = True

                While (holdsExist)
                    ' 5 minutes (5 * 60 * 1000 ms) between passes. A hold is therefore deleted
                    ' between 10 and about 15 minutes after it is added.
                    System.Threading.Thread.Sleep(5 * 60 * 1000)
                    Try
                        Using conn As SqlConnection = Global.Eltelix.WebServices.Adapter.RE.REContext.GetDatabaseConnection(_dsn)
                            DeleteHolds(conn)
                            ' The existence check and the removal share the lock with
                            ' SetupBackgroundWorker. A hold saved after the check gets a new
                            ' thread from its creator's setup call, and a hold saved before it
                            ' keeps this thread running.
                            SyncLock _cleanupThreadsLock
                                holdsExist = GetHoldsExist(conn)
                                If Not holdsExist Then
                                    _cleanupThreads.Remove(_dsn)
                                End If
                            End SyncLock
                        End Using
                    Catch ex As System.Exception
                        ' Try again on the next pass.
                        holdsExist = True
                    End Try
                End While
            End Sub

            ''' <summary>
            ''' ExecuteScalar returns the 1 or 0 produced by the IF EXISTS statement.
            ''' </summary>
            Private Function GetHoldsExist(ByVal conn As SqlConnection) As Boolean
                Using cmd As SqlCommand = conn.CreateCommand
                    cmd.CommandText = ParticipantHoldsExistSql
                    Return (Convert.ToInt16(cmd.ExecuteScalar) = 1)
                End Using
            End Function

            Private Sub DeleteHolds(ByVal conn As SqlConnection)
                Using cmd As SqlCommand = conn.CreateCommand
                    cmd.CommandText = ParticipantHoldsDeleteSql
                    cmd.ExecuteNonQuery()
                End Using
            End Sub
        End Class

        ''' <summary>
        ''' Creates a gift for the participant's constituent, links it as registration fees for
        ''' participantId, and adds it to the event's batch instead of saving it directly. Zero for
        ''' eventId or constitId, or Nothing for settings, means that value is looked up first.
        ''' </summary>
        Private Sub AddGiftToParticipant(ByVal conn As SqlConnection,
                                         participantId As Integer,
                                         constitId As Integer,
                                         eventId As Integer,
                                         ByVal amount As Single,
                                         gift As Gift,
                                         settings As EventSettings)
            Dim apiGift As CGift = Nothing
            Dim apiRecord As CRecord = Nothing
            Dim apiSession As Eltelix.PIA.RE7.BBInterfaces.IBBSessionContext = Nothing
            Dim apiParticipantGift As CGiftParticipant = Nothing
            Dim apiAttributeType As CAttributeTypes = Nothing

            Try
                ' The event ID is resolved only when settings must be loaded. With settings
                ' supplied, eventId is used as passed when the batch is fetched.
                If settings Is Nothing Then

                    If eventId = 0 Then
                        eventId = GetEventId(conn, 0, participantId)
                    End If

                    settings = EventRequest.GetEventSettings(REContext, conn, eventId)

                End If

                ' When the constituent is looked up here and the record is not yet a constituent,
                ' it is turned into one before the gift is attached.
                If constitId = 0 Then
                    constitId = GetConstituentId(conn, participantId)

                    If Not (RecordIsConstituent(conn, constitId)) Then
                        ' We are dealing with a TempRecord...
                        '   If a constituent does not already exist for the new participant,
                        ' create one now using the default set (if specified).
                        apiSession = GetBypassContext(BYPASS_FLAG.BP_RECORDS_UPDATING_FROM_GIFT_AND_SPECIAL_EVENT Or BYPASS_FLAG.BP_IGNORE_RELATIONSHIP_CONTACTREPORT_STATUS)
                        apiRecord = New CRecord
                        apiRecord.Init(apiSession)
                        apiRecord.Load(constitId, False)
                        ' Sets the record's TypeString field to bbTRUE. The individual default
                        ' set, if configured, is applied to the existing record before saving.
                        apiRecord.Fields(ERECORDSFields.TypeString) = Eltelix.PIA.RE7.BBInterfaces.bbTF.bbTRUE
                        If Not (settings.IndividualDefaultSetId Is Nothing) Then
                            ApplyDefaultSet(CType(apiRecord, IBBDataObject),
                                            settings.IndividualDefaultSetId.Value, False)
                        End If
                        ' The record is closed and released right away and the variable is
                        ' cleared, so the Finally block does not close it a second time.
                        apiRecord.Save()
                        apiRecord.CloseDown()
                        ReleaseComObject(apiRecord)
                        apiRecord = Nothing
                    End If
                End If

                ' A gift amount on the DTO overrides the amount argument. For example, Amount 75
                ' replaces an amount argument of 0.
                amount = If(gift.Amount.HasValue,
                            Convert.ToSingle(gift.Amount.Value),
                            amount)

                Dim defaultSetId As Integer = Extensions.GetGiftDefaultSetToUse(settings, REContext)
                apiGift = New CGift
                With apiGift

                    Dim giftSession As Eltelix.PIA.RE7.BBInterfaces.IBBSessionContext = GetBypassContext(BYPASS_FLAG.BP_VO_AND_PO_CHECKED)
                    .Init(giftSession)
                    ' The amount is set before the default set is loaded and again after it, so
                    ' the caller's amount is what remains on the gift whatever the defaults
                    ' contain.
                    .Fields(EGiftFields.GiftAmount) = amount
                    ApplyDefaultSet(CType(apiGift, IBBDataObject), defaultSetId, True)
                    .Fields(EGiftFields.ConstitID) = constitId
                    .Fields(EGiftFields.GiftAmount) = amount
                    If (gift.TypeEnum.HasValue) Then
                        .Fields(EGiftFields.Post_GiftTypeCode) = CodeTablesServer.StaticTableTranslation(EStaticTableNumbers.GIFT_TYPES, gift.TypeEnum.Value)
                    End If
                    If (gift.PayMethodEnum.HasValue) Then
                        .Fields(EGiftFields.GiftPayMethod) = CodeTablesServer.StaticTableTranslation(EStaticTableNumbers.PAY_METHODS, gift.PayMethodEnum.Value)
                    End If

                    ' The gift is linked as registration fees. The added participant link carries
                    ' the same amount and the participant ID.
                    .ParticipantLinker.LinkAsRegistrationFees()
                    apiParticipantGift = .ParticipantLinker.ParticipantRegFees.Add
                    apiParticipantGift.Fields(EGiftParticipantFields.GP_GiftAmount) = amount
                    apiParticipantGift.Fields(EGiftParticipantFields.GP_ParticipantsID) = participantId

                    'if transactionid isn't empty then add attribute
                    If Not String.IsNullOrEmpty(gift.BBMSTransactionID) Then
                        ' A BBMS transaction ID is stored as a gift attribute. If the attribute
                        ' type does not exist yet, it is created as a user-defined string type.
                        Dim attributeTypeId As Integer = AttributeTypeServer.GetAttributeTypeID(BBMSTransactionIDName, Eltelix.PIA.RE7.BBInterfaces.bbAttributeRecordTypes.bbAR_Gift)
                        Dim apiGiftAttribute As IBBAttribute
                        If attributeTypeId <= 0 Then
                            Dim apiAttributeTypeEntry As CAttributeType
                            apiAttributeType = AttributeTypeServer.AttributeTypes(Eltelix.PIA.RE7.BBInterfaces.bbAttributeRecordTypes.bbAR_Gift)
                            apiAttributeTypeEntry = apiAttributeType.Add
                            apiAttributeTypeEntry.Fields(EAttributeTypeFields.AT_RecordType) = Eltelix.PIA.RE7.BBInterfaces.bbAttributeRecordTypes.bbAR_Gift
                            apiAttributeTypeEntry.Fields(EAttributeTypeFields.AT_UserDefined) = True
                            apiAttributeTypeEntry.Fields(EAttributeTypeFields.AT_CodeTable) = False
                            apiAttributeTypeEntry.Fields(EAttributeTypeFields.AT_Type) = bbAttributeTypes.bbATTRIB_String
                            apiAttributeTypeEntry.Fields(EAttributeTypeFields.AT_Description) = BBMSTransactionIDName
                            apiAttributeType.Save()
                            ' The new type's ID is read back from the entry after the collection
                            ' is saved.
                            attributeTypeId = Convert.ToInt32(apiAttributeTypeEntry.Fields(EAttributeTypeFields.AT_ID))
                            ReleaseComObject(apiAttributeTypeEntry)
                            apiAttributeTypeEntry = Nothing
                        End If

                        ' Each call adds a new attribute dated now, carrying the transaction ID.
                        apiGiftAttribute = .Attributes.Add
                        apiGiftAttribute.Fields(EattributeFields.AA_AttributeTypeID) = attributeTypeId
                        apiGiftAttribute.Fields(EattributeFields.AA_AttributeValue) = gift.BBMSTransactionID
                        apiGiftAttribute.Fields(EattributeFields.AA_Date) = DateTime.Now
                        ReleaseComObject(apiGiftAttribute)
                    End If

                    ' The batch object is disposed at End Using, after the gift has been added.
                    Using batch As BatchObjects = EventRequest.GetBatchForEvent(REContext, eventId)
                        batch.AddGiftToBatch(apiGift)
                    End Using
                End With
            Catch ex As System.Exception
                Throw ex
            Finally
                ' Every API object still held is released here, whether the method succeeded or
                ' threw. apiRecord is cleared earlier on the success path.
                If Not apiParticipantGift Is Nothing Then
                    ReleaseComObject(apiParticipantGift)
                    apiParticipantGift = Nothing
                End If
                If Not apiGift Is Nothing Then
                    apiGift.CloseDown()
                    ReleaseComObject(apiGift)
                    apiGift = Nothing
                End If
                If Not apiRecord Is Nothing Then
                    apiRecord.CloseDown()
                    ReleaseComObject(apiRecord)
                    apiRecord = Nothing
                End If
                If Not apiAttributeType Is Nothing Then
                    apiAttributeType.CloseDown()
                    ReleaseComObject(apiAttributeType)
                    apiAttributeType = Nothing
                End If
            End Try

        End Sub

        ''' <summary>
        ''' Removes one fee from a participant through the API and shrinks or deletes the guest
        ''' placeholder. Both IDs must be above 0, and the fee must belong to the participant.
        ''' </summary>
        Public Function RemoveParticipantRegistrationFee(registrationFee As RegistrationFee) As ServiceCallResponse
            Dim response As New ServiceCallResponse

            ' Argument errors are thrown before any context check, so they reach the caller
            ' instead of the response.
            If registrationFee.ParticipantID Is Nothing OrElse
                registrationFee.ParticipantID.Value < 1 Then
                Throw New ArgumentException("ParticipantID must be greater than 0")
            End If

            If (registrationFee.RegistrationFeeID Is Nothing) OrElse
                (Not (registrationFee.RegistrationFeeID.Value > 0)) Then
                Throw New ArgumentException("RegistrationFeeID must be greater than 0")
            End If

            ' With no context or no Special Events product, the default response is returned.
            If (REContext IsNot Nothing) AndAlso
                    REContext(EBBProductTypes.bbPT_SpecialEvents) Then
                If Not REContext.Security.CanEditParticipantRegistrations Then
                    Throw New NoRightsException(RightsType.Allocate, RegFeeObjectName)
                End If

                'The ParticipantID field of the registration fee is from the web browser, and the user cache translates
                'that id to the real id.
                registrationFee.ParticipantID = REContext.UserCache(ParticipantIdSqlParameter, registrationFee.ParticipantID.Value)

                Dim apiParticipant As CParticipant = Nothing
                Try
                    apiParticipant = New CParticipant
                    apiParticipant.Init(REContext.ApiSessionContext)
                    apiParticipant.Load(registrationFee.ParticipantID.Value)

                    ' Only a fee in this participant's Fees collection is removed. Any other ID
                    ' produces an ExpectedException, which ends up as the response message.
                    If apiParticipant.Fees.IsMember(registrationFee.RegistrationFeeID.Value) Then

                        apiParticipant.Fees.Remove(registrationFee.RegistrationFeeID.Value)
                        apiParticipant.Save()
                        ' Called after the save, with adding False, so the placeholder is
                        ' recalculated from the remaining fees and deleted if the party drops to 1
                        ' or fewer.
                        HandleParticipantGuests(apiParticipant, False)
                        response.ReturnCode = 1
                    Else
                        Throw New ExpectedException(
                            String.Format(
                                "The specified {0} does not belong to this {1}.",
                                RegFeeObjectName,
                                ObjectName))
                    End If
                Catch ex As System.Exception
                    ' Any failure, including the ExpectedException above, becomes ReturnCode 0
                    ' with the exception's message.
                    response.ReturnCode = 0
                    response.Message = ex.Message
                Finally
                    If (apiParticipant IsNot Nothing) Then
                        apiParticipant.CloseDown()
                        ReleaseComObject(apiParticipant)
                        apiParticipant = Nothing
                    End If
                End Try
            End If

            Return response
        End Function


        ''' <summary>
        '''  Create a participant that has a "Do Not Register" status
        ''' </summary>
        Public Function GetParticipantHold(ByVal eventId As Integer) As Integer
            ' Returns the new hold's participant ID, or 0 if creating or saving the hold failed,
            ' because those exceptions are swallowed.
            Dim holdId As Integer = 0
            If (REContext IsNot Nothing) AndAlso
                    REContext(EBBProductTypes.bbPT_SpecialEvents) Then

                ' The rights check sits outside the Try block, so NoRightsException still reaches
                ' the caller.
                If Not REContext.Security.CanAddParticipants Then
                    Throw New NoRightsException(RightsType.Add, ObjectName)
                End If

                Dim apiParticipant As CParticipant = Nothing
                Try
                    apiParticipant = New CParticipant
                    apiParticipant.Init(GetBypassContext(BYPASS_FLAG.BP_RECORDS_UPDATING_FROM_GIFT_AND_SPECIAL_EVENT Or BYPASS_FLAG.BP_IGNORE_RELATIONSHIP_CONTACTREPORT_STATUS))
                    apiParticipant.Fields(EParticipantsFields.ParticipantsEventid) = eventId
                    ' The notes and the participant name both become the hold prefix followed by
                    ' the current user, which is the text the cleanup SQL looks for.
                    apiParticipant.Fields(EParticipantsFields.ParticipantsNotes) = String.Concat(RegistrationHoldText, _credentials.UserCredentials.User)
                    apiParticipant.Fields(EParticipantsFields.ParticipantsParticipantName) = apiParticipant.Fields(EParticipantsFields.ParticipantsNotes)
                    apiParticipant.Fields(EParticipantsFields.ParticipantsRegistration) = DoNotRegisterText
                    apiParticipant.Save()

                    ' The ID is read after Save, once the API has assigned it.
                    holdId = ConvertDatabaseValue(Of Integer)(apiParticipant.Fields(EParticipantsFields.ParticipantsId))

                    ' A cleanup thread for this DSN is started only after a hold exists, so its
                    ' first existence check finds at least this one unless it was already removed.
                    Dim holdRemover = New HoldRemover(REContext.GetDsn)
                    holdRemover.SetupBackgroundWorker()
                Catch ex As System.Exception
                    'Swallow exception
                Finally
                    If Not (apiParticipant Is Nothing) Then
                        apiParticipant.CloseDown()
                        ReleaseComObject(apiParticipant)
                        apiParticipant = Nothing
                    End If
                End Try
            End If

            Return holdId
        End Function

        ''' <summary>
        ''' Deletes a participant and its guests, but only if the current user created it. When
        ''' deleteRecord is True, the linked record may be deleted too.
        ''' </summary>
        Public Function RemoveParticipantHold(ByVal participantId As Integer, ByVal deleteRecord As Boolean) As ServiceCallResponse
            Dim response As New ServiceCallResponse

            If (REContext IsNot Nothing) AndAlso
                    REContext(EBBProductTypes.bbPT_SpecialEvents) Then

                If Not REContext.Security.CanAddParticipants Then
                    Throw New NoRightsException(RightsType.Add, ObjectName)
                End If

                Dim apiSession As Eltelix.PIA.RE7.BBInterfaces.IBBSessionContext = Nothing
                Dim apiParticipant As CParticipant = Nothing
                Dim apiRecord As CRecord = Nothing
                Try
                    ' The mapping happens inside the Try block, so a failure here is reported in
                    ' the response.
                    participantId = REContext.UserCache(ParticipantIdSqlParameter, participantId)
                    apiSession = GetBypassContext(BYPASS_FLAG.BP_VO_AND_PO_CHECKED)
                    apiParticipant = New CParticipant
                    apiParticipant.Init(apiSession)
                    apiParticipant.Load(participantId)
                    ' Compares Useridframbvo with the current user's ID. For any other user,
                    ' nothing is deleted and a message is returned.
                    If ConvertDatabaseValue(Of Integer)(apiParticipant.Fields(EParticipantsFields.Useridframbvo)) = REContext.UserId Then
                        Dim recordId As Integer = ConvertDatabaseValue(Of Integer)(apiParticipant.Fields(EParticipantsFields.ParticipantsRecordsid))
                        Dim createDate As Date = ConvertDatabaseValue(Of Date)(apiParticipant.Fields(EParticipantsFields.ParticipantsCreationdate))
                        ' Guests are deleted before the participant they belong to.
                        For Each guest As CParticipant In apiParticipant.Guests
                            With guest
                                .Delete()
                                .CloseDown()
                            End With
                        Next

                        apiParticipant.Delete()

                        If deleteRecord Then
                            apiRecord = New CRecord
                            apiRecord.Init(apiSession)

                            ' A failed load is ignored, and the field checks below then run
                            ' against whatever the record object holds.
                            Try
                                apiRecord.Load(recordId, False)
                            Catch ex As System.Exception
                                'Record has already been deleted
                            End Try

                            If ConvertDatabaseValue(Of Integer)(apiRecord.Fields(ERECORDSFields.RMID)) > 0 Then
                                Dim prospectDate As Date = ConvertDatabaseValue(Of Date)(apiRecord.Fields(ERECORDSFields.ProspectControl))
                                ' The record is deleted only if its ProspectControl date lies
                                ' within 5 minutes after the participant's creation date. For
                                ' example, created at 10:00 with a prospect date of 10:03 means
                                ' delete; 10:06, or any earlier date, means keep.
                                If (createDate < prospectDate) AndAlso
                                   ((prospectDate - createDate).TotalMinutes < 5) Then
                                    apiRecord.Delete()
                                End If
                            End If
                        End If
                        response.ReturnCode = 1
                    Else
                        response.ReturnCode = 0
                        response.Message = String.Format("This {0} was created by a different user.", ObjectName)
                    End If
                Catch ex As System.Exception
                    response.ReturnCode = 0
                    response.Message = ex.Message
                Finally
                    If (apiParticipant IsNot Nothing) Then
                        apiParticipant.CloseDown()
                        ReleaseComObject(apiParticipant)
                        apiParticipant = Nothing
                    End If
                    If (apiRecord IsNot Nothing) Then
                        apiRecord.CloseDown()
                        ReleaseComObject(apiRecord)
                        apiRecord = Nothing
                    End If
                    If (apiSession IsNot Nothing) Then
                        ReleaseComObject(apiSession)
                        apiSession = Nothing
                    End If
                End Try
            End If

            Return response
        End Function

        ''' <summary>
        ''' Adds or updates a participant. An existing one is found by ParticipantID, or by ConstituentID
        ''' within the event; otherwise a new one is registered for the event. Fees are added to the
        ''' saved participant, which is saved again with its guests; Attended is then stored as
        ''' SetParticipantAttended does. The response ID is the participant's.
        ''' </summary>
        Public Function SetParticipant(ByVal participant As Participant) As ServiceCallResponse
            ' The response keeps its default values when the context or the Special Events product
            ' is missing.
            Dim response As New ServiceCallResponse

            If (REContext IsNot Nothing) AndAlso
                    REContext(EBBProductTypes.bbPT_SpecialEvents) Then
                ' The mapped ID is written back into the DTO before GetEventId runs, because
                ' GetEventId reads participant.ParticipantID.
                Dim participantId As Integer = If(participant.ParticipantID, 0)
                If participantId > 0 Then
                    participantId = REContext.UserCache(ParticipantIdSqlParameter, participantId)
                    participant.ParticipantID = participantId
                End If
                ' Uses the DTO's EventID if set, otherwise the event of the existing participant.
                ' Any result of 0 or less is rejected.
                Dim eventId As Integer = GetEventId(participant)
                If eventId <= 0 Then
                    Throw New ArgumentException("EventID must be greater than 0")
                End If
                Dim constituentId As Integer = If(participant.ConstituentID, 0)
                ' An existing registration for the constituent in this event is found before the
                ' rights check, which turns an add into an update that needs the edit right.
                If participantId <= 0 AndAlso constituentId > 0 Then
                    ConstituentIsAlreadyParticipant(constituentId, eventId, participantId)
                End If

                If participantId > 0 Then
                    If Not REContext.Security.CanEditParticipants Then
                        Throw New NoRightsException(RightsType.Update, ObjectName)
                    End If
                ElseIf Not REContext.Security.CanAddParticipants Then
                    Throw New NoRightsException(RightsType.Add, ObjectName)
                End If

                Dim apiParticipant As CParticipant = Nothing
                Try
                    apiParticipant = New CParticipant
                    apiParticipant.Init(GetBypassContext(BYPASS_FLAG.BP_RECORDS_UPDATING_FROM_GIFT_AND_SPECIAL_EVENT Or BYPASS_FLAG.BP_IGNORE_RELATIONSHIP_CONTACTREPORT_STATUS))
                    If participantId > 0 Then
                        apiParticipant.Load(participantId)
                    Else
                        apiParticipant.Fields(EParticipantsFields.ParticipantsEventid) = eventId
                        apiParticipant.Fields(EParticipantsFields.ParticipantsRegistration) = RegisteredText
                        If constituentId > 0 Then
                            apiParticipant.Fields(EParticipantsFields.ParticipantsRecordsid) = constituentId
                        End If
                    End If
                    ' A participant without a constituent record carries the name given.
                    Dim name As String = String.Join(" ", New String() {participant.FirstName, participant.LastName}.Where(Function(n) Not String.IsNullOrEmpty(n)))
                    ' Example: FirstName "Ann" with LastName Nothing gives "Ann", and both empty
                    ' give "", which leaves the name unchanged.
                    If constituentId <= 0 AndAlso name.Length > 0 Then
                        apiParticipant.Fields(EParticipantsFields.ParticipantsParticipantName) = name
                    End If
                    ' Saved before fees are added, because the new participant's ID is needed and
                    ' is read back here.
                    apiParticipant.Save()
                    participantId = ConvertDatabaseValue(Of Integer)(apiParticipant.Fields(EParticipantsFields.ParticipantsId))

                    If participant.Fees IsNot Nothing AndAlso participant.Fees.Count > 0 Then
                        For Each fee As RegistrationFee In participant.Fees
                            ' Uses the overload that works on this participant object, which
                            ' neither saves nor closes it. The first failing fee stops the loop,
                            ' while the save above stands.
                            Dim feeResponse As ServiceCallResponse = AddParticipantRegistrationFee(fee, apiParticipant)
                            If feeResponse.ReturnCode <> 1 Then
                                Throw New ExpectedException(feeResponse.Message)
                            End If
                        Next
                        ' One save covers all added fees, and then the guest placeholder is sized
                        ' from them.
                        apiParticipant.Save()
                        HandleParticipantGuests(apiParticipant, True)
                    End If
                    response.ReturnCode = 1
                    response.ID = participantId
                Catch ex As System.Exception
                    response.ReturnCode = 0
                    response.Message = ex.Message
                Finally
                    If (apiParticipant IsNot Nothing) Then
                        apiParticipant.CloseDown()
                        ReleaseComObject(apiParticipant)
                        apiParticipant = Nothing
                    End If
                End Try

                ' Attended is stored only after a successful save. Exceptions from
                ' SetParticipantAttended are not caught here.
                If response.ReturnCode = 1 AndAlso participant.Attended.HasValue Then
                    SetParticipantAttended(participantId, participant.Attended.Value, participant.Gift)
                End If
            End If

            Return response
        End Function

        ''' <summary>
        ''' Checks that the participant exists, optionally records a gift for it, and then writes
        ''' Attended directly with SQL. An ID of 0 passes the argument check. Errors are thrown, not
        ''' put in the response.
        ''' </summary>
        Public Function SetParticipantAttended(participantId As Integer, attended As Boolean, gift As Gift) As ServiceCallResponse
            If participantId < 0 Then
                Throw New ArgumentException("Invalid participantId argument",
                                            "participantId")
            End If

            Dim response As New ServiceCallResponse

            If (REContext IsNot Nothing) AndAlso
                    REContext(EBBProductTypes.bbPT_SpecialEvents) Then
                If Not REContext.Security.CanEditParticipants Then
                    Throw New NoRightsException(RightsType.Allocate, ObjectName)
                End If

                Using conn As SqlConnection = REContext.GetDatabaseConnection
                    ' With a gift, the participant row is checked first, so a missing participant
                    ' throws RecordNotFoundException before any gift is created.
                    If gift IsNot Nothing Then
                        Using cmd As SqlCommand = conn.CreateCommand
                            cmd.CommandType = CommandType.Text
                            cmd.CommandText = GetParticipantAttendedSql
                            cmd.Parameters.AddWithValue(ParticipantIdSqlParameter, REContext.UserCache(ParticipantIdSqlParameter, participantId))
                            Using reader As SqlDataReader = cmd.ExecuteReader
                                If Not reader.Read Then
                                    Throw New RecordNotFoundException
                                End If
                            End Using
                        End Using
                        ' Passing zeros and Nothing makes AddGiftToParticipant look up the event,
                        ' settings and constituent from the participant.
                        AddGiftToParticipant(conn, REContext.UserCache(ParticipantIdSqlParameter, participantId), 0, 0, 0, gift, Nothing)
                    End If

                    Using cmd As SqlCommand = conn.CreateCommand
                        cmd.CommandType = CommandType.Text
                        cmd.CommandText = SetParticipantAttendedSql
                        cmd.Parameters.AddWithValue(ParticipantIdSqlParameter, REContext.UserCache(ParticipantIdSqlParameter, participantId))
                        ' True is stored as -1 and False as 0.
                        cmd.Parameters.AddWithValue(AttendedSqlParameter, If(attended, -1, 0))
                        ' If no row is updated, the participant does not exist. Any gift already
                        ' added in that case is not undone.
                        If cmd.ExecuteNonQuery < 1 Then
                            Throw New RecordNotFoundException
                        End If
                    End Using
                    response.ReturnCode = 1
                End Using
            End If

            Return response
        End Function

        ''' <summary>
        ''' Adds one fee to a participant. If apiParticipant is given, the caller saves and closes
        ''' it; otherwise the participant is loaded, saved, has its guests updated and is released
        ''' here.
        ''' </summary>
        Private Function AddParticipantRegistrationFee(ByVal registrationFee As RegistrationFee, _
                                                       ByVal apiParticipant As CParticipant) As ServiceCallResponse
            Dim loadedParticipantLocally As Boolean
            Dim response As New ServiceCallResponse

            If (REContext IsNot Nothing) Then

                If Not REContext.Security.CanEditParticipantRegistrations Then
                    Throw New NoRightsException(RightsType.Allocate, RegFeeObjectName)
                End If

                ' With no participant object, the event is 0. GetEventPriceInfo then reaches the
                ' event through the participant.
                Dim eventId As Integer =
                    If(apiParticipant Is Nothing,
                       0,
                       Convert.ToInt32(apiParticipant.Fields(EParticipantsFields.ParticipantsEventid)))
                ' Without a participant object, registrationFee.ParticipantID must have a value.
                ' This line runs outside the Try block, so failures here reach the caller.
                registrationFee.ParticipantID = REContext.UserCache(ParticipantIdSqlParameter,
                                                                    If(apiParticipant Is Nothing,
                                                                       registrationFee.ParticipantID.Value,
                                                                       Convert.ToInt32(apiParticipant.Fields(EParticipantsFields.ParticipantsId))))

                Try
                    ' A missing, zero or negative NumberOfUnits counts as 1.
                    Dim numberOfUnits As Integer? = If(registrationFee.NumberOfUnits IsNot Nothing _
                                                AndAlso (registrationFee.NumberOfUnits > 0), _
                                            registrationFee.NumberOfUnits, _
                                            1)
                    Dim feeUnitId As Integer = 0
                    Dim amount As Single = 0
                    Dim receiptAmount As Single = 0

                    ' Without the price right, no lookup is done, and the fee is written with unit
                    ' ID 0 and zero amounts.
                    If REContext.Security.CanViewEventPrices Then
                        GetEventPriceInfo(registrationFee.Unit, registrationFee.ParticipantID.Value, eventId, feeUnitId, amount, receiptAmount)


                        If feeUnitId = 0 Then
                            Throw New ExpectedException("Invalid price unit")
                        End If
                    End If

                    Dim apiParticipantFee As CParticipantFee

                    If (apiParticipant Is Nothing) Then
                        apiParticipant = New CParticipant
                        apiParticipant.Init(GetBypassContext(BYPASS_FLAG.BP_RECORDS_UPDATING_FROM_GIFT_AND_SPECIAL_EVENT Or BYPASS_FLAG.BP_IGNORE_RELATIONSHIP_CONTACTREPORT_STATUS))
                        apiParticipant.Load(registrationFee.ParticipantID.Value)
                        loadedParticipantLocally = True
                    End If

                    apiParticipantFee = apiParticipant.Fees.Add
                    apiParticipantFee.Fields(EParticipantFeesFields.ParticipantFeesPricingdetailsid) = feeUnitId
                    apiParticipantFee.Fields(EParticipantFeesFields.PF_Number_Of_Units) = numberOfUnits
                    ' The amounts are the unit price times the units. For example, price 50,
                    ' receipt 40 and 3 units give a gift amount of 150 and a receipt amount of
                    ' 120.
                    apiParticipantFee.Fields(EParticipantFeesFields.ParticipantFeesGiftAmount) = numberOfUnits * amount
                    apiParticipantFee.Fields(EParticipantFeesFields.ParticipantFeesReceiptAmount) = numberOfUnits * receiptAmount
                    apiParticipantFee.Fields(EParticipantFeesFields.ParticipantFeesComment) = registrationFee.Comments
                    ' The comment date is today's date, converted to the date-entry format.
                    apiParticipantFee.Fields(EParticipantFeesFields.ParticipantFeesCommentDate) = FieldFormatter.FormatDate(Now.Date.ToString, EFormatDescriptors.bbFMT_DateEntry_All)

                    ReleaseComObject(apiParticipantFee)

                    ' Saving and guest handling happen here only for a participant loaded by this
                    ' method. SetParticipant does both itself after all its fees.
                    If (loadedParticipantLocally) Then
                        apiParticipant.Save()
                        HandleParticipantGuests(apiParticipant, True)
                    End If
                    response.ReturnCode = 1
                Catch ex As System.Exception
                    response.ReturnCode = 0
                    response.Message = ex.Message
                Finally
                    ' Clearing the parameter does not affect the caller's reference. Only a
                    ' locally loaded participant is closed and released.
                    If (apiParticipant IsNot Nothing) Then
                        If loadedParticipantLocally Then
                            apiParticipant.CloseDown()
                            ReleaseComObject(apiParticipant)
                        End If
                        apiParticipant = Nothing
                    End If
                End Try
            End If

            Return response
        End Function

        ''' <summary>
        ''' Fills the ByRef outputs from the first matching price row. If no row matches, unitId and
        ''' the amounts keep their incoming values, which the caller starts at 0.
        ''' </summary>
        Private Sub GetEventPriceInfo(ByVal unit As String,
                                      ByVal participantId As Integer,
                                      ByVal eventId As Integer,
                                      ByRef unitId As Integer,
                                      ByRef giftAmount As Single,
                                      ByRef receiptAmount As Single)
            Using conn As SqlConnection = REContext.GetDatabaseConnection
                Using cmd As SqlCommand = conn.CreateCommand
                    cmd.CommandType = CommandType.Text
                    ' Without an event, the price is found through the participant, whose ID is
                    ' mapped through UserCache first.
                    If eventId = 0 Then
                        cmd.CommandText = EventPriceIdSelectSql_ViaParticipant
                        cmd.Parameters.AddWithValue(ParticipantIdSqlParameter, REContext.UserCache(ParticipantIdSqlParameter, participantId))
                    Else
                        cmd.CommandText = EventPriceIdSelectSql_ViaEvent
                        cmd.Parameters.AddWithValue(EventIdSqlParameter, eventId)
                    End If
                    cmd.Parameters.AddWithValue(EventPriceUnitSqlParameter, unit)
                    Using reader As SqlDataReader = cmd.ExecuteReader
                        If reader.Read Then
                            unitId = ConvertDatabaseValue(Of Integer)(reader.GetValue(0))
                            giftAmount = ConvertDatabaseValue(Of Single)(reader.GetValue(1))
                            receiptAmount = ConvertDatabaseValue(Of Single)(reader.GetValue(2))
                        End If
                    End Using
                End Using
            End Using
        End Sub

        ''' <summary>
        ''' Recomputes the party size from the participant's fees. Above 1, the "Guest(s) of"
        ''' placeholder is created or updated to hold the extra places; when removing, a party of 1
        ''' or fewer deletes it.
        ''' </summary>
        Private Sub HandleParticipantGuests(ByVal apiParticipant As CParticipant, ByVal adding As Boolean)
            Dim guestQuantity As Integer = 0
            Dim eventId As Integer = ConvertDatabaseValue(Of Integer)(apiParticipant.Fields(EParticipantsFields.ParticipantsEventid))
            Dim apiGuestOfParticipant As CParticipant = Nothing

            Dim eventSettings As EventSettings = EventRequest.GetEventSettings(REContext, eventId)

            ' Each fee adds the participant count of its price times its units. For example, a
            ' price counting 2 with 3 units plus a price counting 1 with 1 unit gives 7.
            For Each apiFee As CParticipantFee In apiParticipant.Fees
                guestQuantity +=
                    (Extensions.GetPrice(eventSettings.Prices, apiFee.Fields(EParticipantFeesFields.ParticipantFeesPricedetailsDescription).ToString()).ParticipantCount.Value *
                    ConvertDatabaseValue(Of Integer)(apiFee.Fields(EParticipantFeesFields.PF_Number_Of_Units)))
            Next

            ' A placeholder exists only for parties of more than 1. When adding, a smaller party
            ' leaves any existing placeholder untouched.
            If (guestQuantity > 1) Then
                apiGuestOfParticipant = GetGuestOfRecord(apiParticipant, adding)
                ' The main participant takes one place, so 7 gives a placeholder quantity of 6 and
                ' the text "Guests of ".
                Dim guestOfQuantity As Integer = (guestQuantity - 1)
                apiGuestOfParticipant.Fields(EParticipantsFields.ParticipantsPartyQuantity) = guestOfQuantity
                apiGuestOfParticipant.Fields(EParticipantsFields.ParticipantsNotes) = String.Concat(If(guestOfQuantity = 1, GuestOfText_Singular, GuestOfText_Plural), _
                                                                                                  apiParticipant.Fields(EParticipantsFields.ParticipantsKeyName).ToString)
                apiGuestOfParticipant.Save()
            ElseIf Not adding Then
                apiGuestOfParticipant = GetGuestOfRecord(apiParticipant, False)
                If Not (apiGuestOfParticipant Is Nothing) Then
                    apiGuestOfParticipant.Delete()
                End If
            End If

            ' Covers both the updated and the deleted placeholder. A new placeholder created in
            ' GetGuestOfRecord is released here too.
            If Not (apiGuestOfParticipant Is Nothing) Then
                apiGuestOfParticipant.CloseDown()
                ReleaseComObject(apiGuestOfParticipant)
                apiGuestOfParticipant = Nothing
            End If
        End Sub

        ''' <summary>
        ''' Returns the first guest that is not itself flagged as a guest and whose key name matches
        ''' the "Guest(s) of" pattern. With create True and no match, a new placeholder is saved and
        ''' returned; otherwise the result is Nothing.
        ''' </summary>
        Private Function GetGuestOfRecord(ByVal apiParticipant As CParticipant, ByVal create As Boolean) As CParticipant
            For Each guest As CParticipant In apiParticipant.Guests
                If Not ConvertDatabaseValue(Of Boolean)(guest.Fields(EParticipantsFields.ParticipantIsGuest)) _
                        AndAlso Regex.Match(guest.Fields(EParticipantsFields.ParticipantsKeyName).ToString, GuestOfText_RegEx).Success Then
                    Return guest
                Else
                    ' Non-matching guests are closed as the loop goes. Guests after the returned
                    ' match are not visited.
                    guest.CloseDown()
                End If
            Next

            If create Then
                Dim newGuest As New CParticipantClass
                newGuest.Init(REContext.ApiSessionContext)
                newGuest.Fields(EParticipantsFields.ParticipantsParticipation) = GuestText
                newGuest.Fields(EParticipantsFields.ParticipantsEventid) = apiParticipant.Fields(EParticipantsFields.ParticipantsEventid)
                newGuest.Fields(EParticipantsFields.ParticipantsGuestOf) = apiParticipant.Fields(EParticipantsFields.ParticipantsId)
                newGuest.Fields(EParticipantsFields.ParticipantIsGuest) = Eltelix.PIA.RE7.BBInterfaces.bbTF.bbFALSE
                ' Starts in the singular form. HandleParticipantGuests rewrites the notes with the
                ' real quantity right after.
                newGuest.Fields(EParticipantsFields.ParticipantsNotes) = String.Concat(GuestOfText_Singular, apiParticipant.Fields(EParticipantsFields.ParticipantsKeyName).ToString)
                newGuest.Fields(EParticipantsFields.ParticipantsRegistration) = RegisteredText
                newGuest.Fields(EParticipantsFields.Participant_Invitation) = Eltelix.PIA.RE7.BBInterfaces.bbTF.bbTRUE
                newGuest.Save()
                Return newGuest
            Else
                Return Nothing
            End If
        End Function

        ''' <summary>
        ''' Find an existing event ID or use an existing participant record to retrieve an event id.
        ''' </summary>
        Private Function GetEventId(ByVal participant As Eltelix.WebServices.DTO.RE.Events.Participant) As Integer
            ' A missing EventID or ParticipantID counts as 0.
            Dim eventId As Integer = If(participant.EventID Is Nothing,
                                        0,
                                        participant.EventID.Value)
            Dim participantId As Integer = If(participant.ParticipantID Is Nothing,
                                              0,
                                              participant.ParticipantID.Value)

            ' Opens a connection only for this lookup and closes it on return.
            Using conn As SqlConnection = REContext.GetDatabaseConnection()
                Return GetEventId(conn, eventId, participantId)
            End Using
        End Function

        Private Function GetEventId(ByVal conn As SqlConnection, ByVal eventId As Integer, ByVal participantId As Integer) As Integer
            Dim retEventId As Integer = eventId

            ' A positive eventId is returned as is, without any query.
            If (retEventId <= 0) Then
                Using cmd As SqlCommand = conn.CreateCommand
                    cmd.CommandType = CommandType.Text
                    cmd.CommandText = GetEventIdFromParticipantSql
                    cmd.Parameters.AddWithValue(ParticipantIdSqlParameter, participantId)
                    retEventId = ConvertDatabaseValue(Of Integer)(cmd.ExecuteScalar)
                End Using
            End If

            Return retEventId
        End Function

        Private Function ConstituentIsAlreadyParticipant(ByVal constituentId As Integer,
                                                         ByVal eventId As Integer,
                                                         ByRef participantId As Integer) As Boolean
            Using conn As SqlConnection = REContext.GetDatabaseConnection
                Using cmd As SqlCommand = conn.CreateCommand
                    cmd.CommandType = CommandType.Text
                    cmd.CommandText = GetExistingParticipantId
                    cmd.Parameters.AddWithValue(EventIdSqlParameter, eventId)
                    cmd.Parameters.AddWithValue("@RECORDSID", constituentId)
                    ' With no matching row, the byref participantId is left unchanged and False is
                    ' returned.
                    Dim pId As Integer = ConvertDatabaseValue(Of Integer)(cmd.ExecuteScalar)
                    If pId > 0 Then
                        participantId = pId
                        Return True
                    End If
                End Using
            End Using

            Return False
        End Function

        Private Function GetConstituentId(ByVal conn As SqlConnection, ByVal participantId As Integer) As Integer
            Using cmd As SqlCommand = conn.CreateCommand
                cmd.CommandType = CommandType.Text
                cmd.CommandText = GetConstituentIdFromParticipantId
                cmd.Parameters.AddWithValue(ParticipantIdSqlParameter, participantId)
                ' A missing or non-positive RecordsID gives 0.
                Dim recordsId As Integer = ConvertDatabaseValue(Of Integer)(cmd.ExecuteScalar)
                If recordsId > 0 Then
                    Return recordsId
                End If
            End Using

            Return 0
        End Function

        Private Function RecordIsConstituent(ByVal conn As SqlConnection, ByVal recordId As Integer) As Boolean
            Using cmd As SqlCommand = conn.CreateCommand
                cmd.CommandType = CommandType.Text
                cmd.CommandText = RecordIsConstituentSql
                cmd.Parameters.AddWithValue("@RECORDSID", recordId)
                ' True only when IS_CONSTITUENT equals the value of bbTF.bbTRUE.
                Return (ConvertDatabaseValue(Of Integer)(cmd.ExecuteScalar) = Eltelix.PIA.RE7.BBInterfaces.bbTF.bbTRUE)
            End Using
        End Function

        ''' <summary>
        ''' Initializes a batch API object with the session context and loads the batch whose ID is
        ''' held in batchId. The returned object is not closed here.
        ''' </summary>
        Private Function GetEventBatch(ByVal eventId As Integer) As Eltelix.PIA.RE7.REAPI.CBatchAPI
            Dim batchId As Integer = 163

            Dim api As New Eltelix.PIA.RE7.REAPI.CBatchAPI
            api.Init(REContext.SessionContext)
            api.Load(batchId)

            Return api
        End Function

        ''' <summary>
        ''' An ID of 0 or less applies nothing. Otherwise a default-field server is created, used
        ''' once and released.
        ''' </summary>
        Private Sub ApplyDefaultSet(ByVal dataobject As IBBDataObject, ByVal defaultSetId As Integer, ByVal isNewRecord As Boolean)
            If defaultSetId > 0 Then
                Dim defaultServ As IBBFieldDefaultServer = New CFieldDefaultServer
                defaultServ.Init(REContext.SessionContext)
                ' The third argument is passed as Not isNewRecord, so a new record gets False and
                ' an existing one gets True.
                defaultServ.LoadDataObjectWithDefaults(dataobject, defaultSetId, Not isNewRecord)
                defaultServ.CloseDown()
                ReleaseComObject(defaultServ)
                defaultServ = Nothing
            End If
        End Sub

        ''' <summary>
        ''' Always sets cancel to True and leaves oParticipant unchanged.
        ''' </summary>
        Private Sub PromptForFeeGifts(ByRef cancel As Boolean, ByRef oParticipant As CParticipant)
            cancel = True
        End Sub

        ''' <summary>
        ''' Always sets continue to False.
        ''' </summary>
        Private Sub RequestPermissionToCreateGift(ByRef [continue] As Boolean)
            [continue] = False
        End Sub

        ''' <summary>
        ''' Always sets continue to True and ignores the message.
        ''' </summary>
        Private Sub PromptToContinueSave(ByVal message As String, ByRef [continue] As Boolean)
            [continue] = True
        End Sub

        ''' <summary>
        ''' Column positions of the GetParticipants result. Positions 0 to 6 come from the prepended
        ''' columns, 7 to 17 from the select fields in order, and 18 from the ID column that follows
        ''' them.
        ''' </summary>
        Private Enum GetParticipantsField As Integer
            ''' <summary>
            ''' 0 for participant rows and 1 for potential-constituent rows.
            ''' </summary>
            GroupIndicator = 0
            TotalFees = 1
            AppliedInBatch = 2
            DiscountAmt = 3
            IsParticipant = 4
            KeySort = 5
            KeyName = 6
            FirstName = 7
            ''' <summary>
            ''' The slot filled by field 1765 for participants and field 597 for constituents.
            ''' </summary>
            FullName = 8
            AmountPaid = 9
            Attended = 10
            ''' <summary>
            ''' Positions 11 to 17 follow the address field order 1865, 1771, 1772, 1773, 98856,
            ''' 2286 and 1775, so NZCity and NZSuburb come before Country.
            ''' </summary>
            AddressLines = 11
            City = 12
            State = 13
            Zip = 14
            NZCity = 15
            NZSuburb = 16
            Country = 17
            ''' <summary>
            ''' Holds a participant ID on participant rows and a constituent ID on constituent rows.
            ''' </summary>
            ID = 18
        End Enum

    End Class
End Namespace
