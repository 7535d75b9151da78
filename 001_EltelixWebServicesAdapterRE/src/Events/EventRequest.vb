Imports Eltelix.PIA.RE7
Imports Eltelix.PIA.RE7.BBInterfaces
Imports Eltelix.PIA.RE7.BBREAPI
Imports Eltelix.PIA.RE7.REQUEX
Imports Eltelix.WebServices.Adapter.Common
Imports Eltelix.WebServices.Adapter.Common.Utility
Imports Eltelix.WebServices.Adapter.RE.Batches
Imports Eltelix.WebServices.Common.Utility
Imports Eltelix.WebServices.DTO
Imports Eltelix.WebServices.DTO.RE
Imports Eltelix.WebServices.DTO.RE.Events
Imports System.Data.SqlClient

Namespace Events
    ''' <summary>
    ''' Serves event lookups, prices, campaigns and per-event settings for web service callers. Read
    ''' methods build their SQL once through QueryObjects, cache the text under a key that starts
    ''' with REContext.GetCacheKey(), and run it with bound parameters on a fresh connection. Event
    ''' settings are stored as XML in a text stream named by event id, and they are reconciled
    ''' against the database on every read. The Unlock region repeats the read paths with (nolock)
    ''' hints added to table references.
    ''' </summary>
    Class EventRequest
        Inherits RequestBase

        ''' <summary>
        ''' Parameter names shared by the generated SQL and the commands. The same name must appear
        ''' both in the text (through ReplaceIntegerPlaceHolder or String.Format) and in
        ''' cmd.Parameters, or the command fails with an undeclared variable.
        ''' </summary>
        Private Const EventNameSqlParameter As String = "@EVENTNAME"
        Private Const EventIdSqlParameter As String = "@EVENTID"

        ''' <summary>
        ''' Prefix for the text stream that holds an event's serialized EventSettings. The event id
        ''' is appended, so event 42 uses this prefix followed by 42. It is Friend, so it is visible
        ''' across the assembly.
        ''' </summary>
        Friend Const EventSettingsStreamIDPattern As String = "Eltelix\System\WebServices\EventSettings\"
        ''' <summary>
        ''' Looks up a default set's name by its id. GetDefaultSetName runs it, and an empty result
        ''' is read as "set no longer exists".
        ''' </summary>
        Private Const DefaultSetSql As String = "select Name from dbo.FieldDefaultSets where FieldDefaultSetsId = @DEFAULTID"
        ''' <summary>
        ''' Reads the event's own GiftDefaultsID, which the pass-through default set item reports in
        ''' its name.
        ''' </summary>
        Private Const DefaultSetIdSql As String = "select GiftDefaultsID from dbo.SPECIAL_EVENT where ID = @EVENTID"
        ''' <summary>
        ''' Returns every field default in one set. GetIndividualFieldDefaultsForDefaultSet picks
        ''' out the name and address fields from these rows.
        ''' </summary>
        Private Const DefaultSetFields As String = "select MetaObjectID,FieldNumber,DefaultValue from dbo.FieldDefaults where FieldDefaultSetsId = @DEFAULTID"

        ''' <summary>
        ''' Lists the unit descriptions of one event's prices in Sequence order. GetEventSettings
        ''' rebuilds settings.Prices in this order, so stored participant counts follow the event's
        ''' current price list. The Unlock variant below differs only by its (nolock) table hints.
        ''' </summary>
        Private Const EventPricesLightSql As String = "select LONGDESCRIPTION from dbo.EventPrices inner join dbo.TABLEENTRIES on Unit = TABLEENTRIESID where (EventPrices.EventID = @EVENTID) order by EventPrices.Sequence"
        Private Const EventPricesLightSqlUnlock As String = "select LONGDESCRIPTION from dbo.EventPrices (nolock) inner join dbo.TABLEENTRIES (nolock) on Unit = TABLEENTRIESID where (EventPrices.EventID = @EVENTID) order by EventPrices.Sequence"

        ''' <summary>
        ''' Shared across all instances and all events. Because of this, GetBatchForEvent runs its
        ''' check-then-create sequence for only one caller at a time in the process.
        ''' </summary>
        Shared _batchSyncLock As New Object()

        Public Sub New(ByVal credentials As ContextCredentials)
            MyBase.New(credentials)
        End Sub

        ''' <summary>
        ''' Search or upcoming listing. The private overload picks the mode, and name is ignored
        ''' when upcomingEvents is True.
        ''' </summary>
        Public Function GetEvents(ByVal name As String, ByVal upcomingEvents As Boolean, ByVal limit As Integer) As List(Of [Event])
            Return GetEvents(name, upcomingEvents, limit, Nothing)
        End Function

        ''' <summary>
        ''' Lookup by explicit ids. The empty name and False upcoming flag make the private overload
        ''' take its by-id path, where the limit is not used.
        ''' </summary>
        Public Function GetEvents(ByVal idList As EventIDList) As List(Of [Event])
            Return GetEvents(String.Empty, False, 0, idList)
        End Function

        ''' <summary>
        ''' Returns full details for one event when eventId &gt; 0, or for all events otherwise.
        ''' Each entry is enriched with its settings-derived individual defaults, prices and
        ''' merchant account. Without view permission or the product flag the list comes back empty
        ''' rather than raising.
        ''' </summary>
        Public Function GetEventDetails(ByVal eventId As Integer) As List(Of EventDetails)
            Dim events As New List(Of EventDetails)
            If REContext Is Nothing OrElse Not REContext.Security.CanViewEvents OrElse Not REContext(EBBProductTypes.RecordsAndProspect) Then
                Return events
            End If

            ' The ';ByID' suffix keeps the filtered and unfiltered SQL under separate cache
            ' entries, because only the filtered text carries the id condition and needs the
            ' @EVENTID parameter.
            Dim cacheKey As String = REContext.GetCacheKey() & "GetEventDetails"
            If eventId > 0 Then
                cacheKey &= ";ByID"
            End If
            ' Cached text is reused across calls that share the same GetCacheKey() prefix. The
            ' query builder runs only on a cache miss.
            Dim sql As String = GetCachedSqlStatement(cacheKey)
            If String.IsNullOrEmpty(sql) Then
                ' The select order fixes the reader ordinals used in the lambda below: 0 id, 1
                ' name, 2 user-defined id, 3 to 6 start and end date and time, 7 capacity, 8
                ' estimated registrants, 9 estimated attendance.
                Using querier As New QueryObjects(REContext, bbQueryTypes.qtListOneTableWRefs)
                    Dim selectFields As CSelectFields = querier.SqlStmt.SelectFields
                    With selectFields
                        .add(REGIK.ptID)
                        .add(REGIK.ptName)
                        .add(REGIK.ptUser1)
                        .add(REGIK.ptStartDate)
                        .add(REGIK.ptEndDate)
                        .add(REGIK.ptStartTime)
                        .add(REGIK.ptEndTime)
                        .add(REGIK.ptCapacity)
                        .add(REGIK.ptEstimatedRegistrants)
                        .add(REGIK.ptEstimatedAttendance)
                    End With
                    ' The SelectFields wrapper is released as soon as its columns are added. The
                    ' querier itself is disposed by the Using block.
                    ReleaseComObject(selectFields)
                    If eventId > 0 Then
                        ' Adds a numeric placeholder rather than the real id. The placeholder is
                        ' swapped for @EVENTID after GetSql, so the cached text stays
                        ' parameterised and the id is bound per call.
                        querier.SqlStmt.FilterFields.add(REGIK.ptID, bbSQLOperators.OpEquals, ESQLCompare.sqlCharAsIs, False, False, QueryObjects.QueryNumberPlaceHolder1)
                    End If
                    sql = querier.GetSql()
                End Using

                ' ReplaceIntegerPlaceHolder turns the builder's placeholder into the @EVENTID
                ' parameter name before caching, so later calls bind the id instead of rebuilding
                ' the SQL.
                sql = QueryObjects.ReplaceIntegerPlaceHolder(sql, EventIdSqlParameter)
                CacheSqlStatement(cacheKey, sql)
            End If

            Using conn As SqlConnection = REContext.GetDatabaseConnection()
                Using cmd As SqlCommand = conn.CreateCommand()
                    cmd.CommandType = CommandType.Text
                    cmd.CommandText = sql
                    ' The parameter is bound only when eventId > 0, which matches the ';ByID'
                    ' cache entry that contains the id filter.
                    If eventId > 0 Then
                        cmd.Parameters.AddWithValue(EventIdSqlParameter, eventId)
                    End If
                    ' The count argument is 1 here, in the slot that GetEvents fills with its
                    ' limit. The lambda runs once per row while this reader and connection are
                    ' still open, and the calls inside it open further connections of their own.
                    PopulateListFromSql(conn, cmd, events, 1, Function(reader As SqlDataReader)
                                                                  Dim details As New EventDetails() With {
                                                                      .EventID = ConvertDatabaseValue(Of Nullable(Of Integer))(reader.GetValue(0)),
                                                                      .Name = ConvertDatabaseValue(Of String)(reader.GetValue(1)),
                                                                      .UserDefinedID = ConvertDatabaseValue(Of String)(reader.GetValue(2)),
                                                                      .StartDate = ConvertDatabaseValue(Of Date)(reader.GetValue(3)),
                                                                      .EndDate = ConvertDatabaseValue(Of Date)(reader.GetValue(4)),
                                                                      .StartTime = ConvertDatabaseValue(Of Date)(reader.GetValue(5)),
                                                                      .EndTime = ConvertDatabaseValue(Of Date)(reader.GetValue(6)),
                                                                      .Capacity = ConvertDatabaseValue(Of Nullable(Of Integer))(reader.GetValue(7)),
                                                                      .Registered = ConvertDatabaseValue(Of Nullable(Of Integer))(reader.GetValue(8)),
                                                                      .Attended = ConvertDatabaseValue(Of Nullable(Of Integer))(reader.GetValue(9))
                                                                      }

                                                                  ' Loads the event's stored settings through the
                                                                  ' Shared overload, which opens its own connection.
                                                                  ' The result is passed on to GetEventPrices, so that
                                                                  ' call does not load the settings a second time.
                                                                  Dim settings As EventSettings = GetEventSettings(REContext, details.EventID.Value)
                                                                  ' Defaults are read only for a positive set id.
                                                                  ' GetEventSettings has already cleared the id when
                                                                  ' the set no longer has a name, so a stale id does
                                                                  ' not reach this point.
                                                                  If settings.IndividualDefaultSetId.HasValue AndAlso settings.IndividualDefaultSetId.Value > 0 Then
                                                                      details.IndividualDefaults = GetIndividualFieldDefaultsForDefaultSet(settings.IndividualDefaultSetId.Value)
                                                                  End If

                                                                  ' includeParticipantCount is True here, so each
                                                                  ' price also carries the ParticipantCount that the
                                                                  ' settings hold for its unit.
                                                                  Dim prices As List(Of EventPrice) = GetEventPrices(details.EventID.Value, True, settings)
                                                                  If prices IsNot Nothing AndAlso prices.Count > 0 Then
                                                                      ' Prices are attached unless the list is a single
                                                                      ' entry with an empty Unit. For example, two prices,
                                                                      ' or one price with Unit "Adult", are kept. One
                                                                      ' price with Unit "" leaves details.Prices unset.
                                                                      If prices.Count <> 1 OrElse Not String.IsNullOrEmpty(prices(0).Unit) Then
                                                                          details.Prices = prices
                                                                      End If
                                                                  End If

                                                                  ' The merchant account is copied only when the
                                                                  ' settings hold one; otherwise the property keeps
                                                                  ' its default.
                                                                  If settings.MerchantAccountConfigurationID.HasValue Then
                                                                      details.MerchantAccountConfigurationID = settings.MerchantAccountConfigurationID.Value
                                                                  End If

                                                                  Return details
                                                              End Function)
                End Using
            End Using

            ' An explicit id that matched no row is raised as RecordNotFoundException. A list
            ' request with eventId <= 0 may legitimately return an empty list.
            If eventId > 0 AndAlso events.Count = 0 Then
                Throw New RecordNotFoundException()
            End If

            Return events
        End Function

        ''' <summary>
        ''' Prices without participant counts, so no settings are loaded.
        ''' </summary>
        Public Function GetEventPrices(ByVal eventId As Integer) As List(Of EventPrice)
            Return GetEventPrices(eventId, False)
        End Function

        Public Function GetEventPrices(ByVal eventId As Integer, ByVal includeParticipantCount As Boolean) As List(Of EventPrice)
            ' Passing Nothing for settings makes the full overload load them itself when counts
            ' are requested.
            Return GetEventPrices(eventId, includeParticipantCount, Nothing)
        End Function

        Public Function GetEventPrices(ByVal eventId As Integer, ByVal includeParticipantCount As Boolean, ByVal settings As EventSettings) As List(Of EventPrice)
            Dim prices As New List(Of EventPrice)
            If REContext Is Nothing OrElse Not REContext.Security.CanViewEventPrices OrElse Not REContext(EBBProductTypes.RecordsAndProspect) Then
                Return prices
            End If

            Dim cacheKey As String = REContext.GetCacheKey() & "GetEventPrices;"
            Dim sql As String = GetCachedSqlStatement(cacheKey)
            If String.IsNullOrEmpty(sql) Then
                Using querier As New QueryObjects(REContext, bbQueryTypes.qtListOneTableWRefs)
                    ' Builder columns are unit long description, price, receipt price and comment.
                    ' After the SELECT rewrite below they sit at reader ordinals 2 to 5.
                    Dim selectFields As CSelectFields = querier.SqlStmt.SelectFields
                    With selectFields
                        .add(REGIKHIDDEN.ptTABLEENTRY_LONGDESCRIPTION)
                        .add(REGIKHIDDEN.ptEVENTPRICE_PRICE)
                        .add(REGIKHIDDEN.ptEVENTPRICE_RECEIPTPRICE)
                        .add(REGIKHIDDEN.ptEventPrice_Comment)
                    End With
                    ReleaseComObject(selectFields)
                    querier.SqlStmt.FilterFields.add(REGIK.ptID, bbSQLOperators.OpEquals, ESQLCompare.sqlCharAsIs, False, False, QueryObjects.QueryNumberPlaceHolder1)
                    sql = querier.GetSql()
                End Using

                sql = QueryObjects.ReplaceIntegerPlaceHolder(sql, EventIdSqlParameter)
                ' Prepends the table-entry id and the EventPrices row id, shifting the builder's
                ' columns right by two. Reader ordinals 0 and 1 in the lambda depend on this
                ' rewrite, which only matches when the builder's text contains "SELECT " in
                ' exactly that case.
                sql = sql.Replace("SELECT ", "SELECT T_1.TableEntriesID, SPECIAL_EVENT_EVENTPRICES.id, ")
                CacheSqlStatement(cacheKey, sql)
            End If

            ' Settings are loaded only when counts are needed and none were supplied. The instance
            ' GetEventSettings returns an empty list when REContext is Nothing or lacks the
            ' product flag, but both cases already returned above, so index 0 exists here.
            If includeParticipantCount AndAlso settings Is Nothing Then
                settings = GetEventSettings(eventId)(0)
            End If

            Using conn As SqlConnection = REContext.GetDatabaseConnection()
                Using cmd As SqlCommand = conn.CreateCommand()
                    cmd.CommandType = CommandType.Text
                    cmd.CommandText = sql
                    cmd.Parameters.AddWithValue(EventIdSqlParameter, eventId)
                    ' Each row becomes an EventPrice, up to MaxNumberOfRecords. A row with an
                    ' empty unit description yields Nothing instead of a price.
                    PopulateListFromSql(conn, cmd, prices, MaxNumberOfRecords, Function(reader As SqlDataReader)
                                                                                   Dim unit As String = ConvertDatabaseValue(Of String)(reader.GetValue(2))

                                                                                   If Not String.IsNullOrEmpty(unit) Then
                                                                                       Dim currentPrice As New EventPrice()
                                                                                       currentPrice.EventID = eventId
                                                                                       currentPrice.Unit = unit
                                                                                       currentPrice.GiftAmount = ConvertDatabaseValue(Of System.Nullable(Of Single))(reader.GetValue(3))
                                                                                       currentPrice.ReceiptAmount = ConvertDatabaseValue(Of System.Nullable(Of Single))(reader.GetValue(4))
                                                                                       currentPrice.Comment = ConvertDatabaseValue(Of String)(reader.GetValue(5))
                                                                                       ' Combines the two prepended ids with the unit text.
                                                                                       ' For example, table entry 12, price row 345 and
                                                                                       ' unit "Adult" give "12:345:Adult".
                                                                                       currentPrice.PriceUnitIdentifier = ConvertDatabaseValue(Of String)(reader.GetValue(0)) & ":" & ConvertDatabaseValue(Of String)(reader.GetValue(1)) & ":" & unit

                                                                                       If includeParticipantCount Then
                                                                                           ' The count comes from the settings list, matched by
                                                                                           ' unit description through GetPrice rather than by
                                                                                           ' price row id.
                                                                                           currentPrice.ParticipantCount = settings.Prices.GetPrice(currentPrice.Unit).ParticipantCount
                                                                                       End If

                                                                                       Return currentPrice
                                                                                   End If

                                                                                   Return Nothing
                                                                               End Function)
                End Using
            End Using

            Return prices
        End Function

        ''' <summary>
        ''' Returns the fixed value 10 for every event; eventId is not read.
        ''' </summary>
        Public Function GetEventPriceQuantityOption(ByVal eventId As Integer) As Integer
            Return 10
        End Function

        ''' <summary>
        ''' Wraps the Shared loader in a list. It holds one element when REContext exists and has
        ''' the product flag, and is empty otherwise; no view permission is checked here.
        ''' </summary>
        Public Function GetEventSettings(ByVal eventId As Integer) As List(Of EventSettings)
            Dim settings As New List(Of EventSettings)
            If REContext IsNot Nothing AndAlso REContext(EBBProductTypes.RecordsAndProspect) Then
                settings.Add(GetEventSettings(REContext, eventId))
            End If
            Return settings
        End Function

        ''' <summary>
        ''' Opens and disposes a connection around a single settings load.
        ''' </summary>
        Public Shared Function GetEventSettings(ByVal REContext As REContext, ByVal eventId As Integer) As EventSettings
            Using conn As SqlConnection = REContext.GetDatabaseConnection()
                Return GetEventSettings(REContext, conn, eventId)
            End Using
        End Function

        ''' <summary>
        ''' Reads the event's XML settings from its text stream and reconciles them with the
        ''' database. Default set names are refreshed, ids that point at missing sets or unusable
        ''' batches are cleared, and the price list is rebuilt from the event's current prices. All
        ''' SQL runs on the caller's conn, which must be open for ExecuteReader.
        ''' </summary>
        Public Shared Function GetEventSettings(ByVal REContext As REContext, ByVal conn As SqlConnection, ByVal eventId As Integer) As EventSettings
            Dim settingsStreamId As String = EventSettingsStreamIDPattern & eventId.ToString()
            ' Declared outside the Try so the Finally block can close and release whichever COM
            ' objects were created before a failure.
            Dim streams As REAPI.CDBTextStreams = Nothing
            Dim stream As REAPI.CDBTextStream = Nothing

            Try
                streams = New REAPI.CDBTextStreams()
                streams.Init(REContext.ApiSessionContext)
                stream = streams.OpenStream(settingsStreamId)
                ' An empty read is treated as "no stored settings" and falls to the Else branch,
                ' which starts from fresh settings.
                Dim serialization As String = stream.ReadAll()
                Dim settings As EventSettings = Nothing

                If Not String.IsNullOrEmpty(serialization) Then
                    settings = XmlSerializer.Deserialize(Of EventSettings)(serialization)
                    ' A stored individual set id is kept only if the set still has a name in
                    ' dbo.FieldDefaultSets; otherwise the id is dropped. When no id is stored, the
                    ' name is cleared so a stale stored name is not returned.
                    If settings.IndividualDefaultSetId IsNot Nothing Then
                        Dim setName As String = GetDefaultSetName(conn, settings.IndividualDefaultSetId.Value)
                        If String.IsNullOrEmpty(setName) Then
                            settings.IndividualDefaultSetId = Nothing
                        Else
                            settings.IndividualDefaultSetName = setName
                        End If
                    Else
                        settings.IndividualDefaultSetName = Nothing
                    End If

                    ' The gift default set has three outcomes. A stored id is validated like the
                    ' individual one. With no id and no override (Nothing or False), the
                    ' pass-through item with id -1 is substituted. With the override set to True,
                    ' the set stays empty and its name is cleared.
                    If settings.GiftDefaultSetId IsNot Nothing Then
                        Dim setName As String = GetDefaultSetName(conn, settings.GiftDefaultSetId.Value)
                        If String.IsNullOrEmpty(setName) Then
                            settings.GiftDefaultSetId = Nothing
                        Else
                            settings.GiftDefaultSetName = setName
                        End If
                    ElseIf settings.GiftDefaultSetOverridden Is Nothing OrElse Not settings.GiftDefaultSetOverridden.Value Then
                        ' For example, if the event's own GiftDefaultsID is 7 and set 7 is named
                        ' "Standard", the settings get GiftDefaultSetId -1 and the name "Use the
                        ' event's default set (Standard)".
                        Dim passthruDefaultSetItem As DefaultSet = GetPassthruDefaultSetItem(conn, eventId)
                        settings.GiftDefaultSetId = passthruDefaultSetItem.DefaultSetID
                        settings.GiftDefaultSetName = passthruDefaultSetItem.Name
                    Else
                        settings.GiftDefaultSetName = Nothing
                    End If

                    ' A stored batch is kept only while it is unposted, not used for recurring
                    ' gifts and not deleted. Otherwise BatchID is cleared, which makes
                    ' GetBatchForEvent create a new batch on its next call.
                    If settings.BatchID IsNot Nothing Then
                        Using cmd As SqlCommand = conn.CreateCommand()
                            cmd.CommandType = CommandType.Text
                            cmd.CommandText = "select BATCHNUMBER from dbo.BATCHHEADER where (BATCHID = @BATCHID) and (coalesce(BATCHHEADER.TIMESPOSTED, 0) = 0) and (BATCHHEADER.USEDFORRECURRING = 0) and (DELETED = 0)"
                            cmd.Parameters.AddWithValue("@BATCHID", settings.BatchID.Value)
                            Using reader As SqlDataReader = cmd.ExecuteReader()
                                If reader.Read() Then
                                    settings.BatchNumber = reader.GetString(0)
                                Else
                                    settings.BatchID = Nothing
                                End If
                            End Using
                        End Using
                    Else
                        settings.BatchNumber = Nothing
                    End If
                Else
                    ' With nothing stored, only EventID is set. The default-set and batch
                    ' reconciliation above is skipped, so GiftDefaultSetId stays unset rather than
                    ' becoming the -1 pass-through.
                    settings = New EventSettings() With {.EventID = eventId}
                End If

                ' Stored prices are set aside only for their participant counts. settings.Prices
                ' is then rebuilt from the database, so it lists exactly the event's current price
                ' units in Sequence order.
                Dim prices As New List(Of EventPrice)()
                If settings.Prices IsNot Nothing Then
                    prices = settings.Prices
                End If
                settings.Prices = New List(Of EventPrice)()

                Using cmd As SqlCommand = conn.CreateCommand()
                    cmd.CommandType = CommandType.Text
                    cmd.CommandText = EventPricesLightSql
                    cmd.Parameters.AddWithValue(EventIdSqlParameter, eventId)
                    Using reader As SqlDataReader = cmd.ExecuteReader()
                        Do While reader.Read()
                            ' GetPrice finds the stored entry by unit description. Only Unit and
                            ' ParticipantCount are copied, so other stored price fields are not
                            ' carried into the rebuilt list.
                            Dim ep As EventPrice = prices.GetPrice(Utility.ConvertDatabaseValue(Of String)(reader.GetValue(0)))
                            settings.Prices.Add(New EventPrice() With {
                                                .Unit = ep.Unit,
                                                .ParticipantCount = ep.ParticipantCount
                                                })
                        Loop
                    End Using
                End Using

                ' An event without prices gets Prices = Nothing, not an empty list.
                If settings.Prices.Count = 0 Then
                    settings.Prices = Nothing
                End If

                Return settings
            Finally
                ' Each COM object is closed and then released, the stream before the collection
                ' that opened it. This runs on success and on failure, after the return value has
                ' been computed.
                If stream IsNot Nothing Then
                    stream.CloseDown()
                    ComHelper.ReleaseComObject(stream)
                    stream = Nothing
                End If
                If streams IsNot Nothing Then
                    streams.CloseDown()
                    ComHelper.ReleaseComObject(streams)
                    streams = Nothing
                End If
            End Try
        End Function

        ''' <summary>
        ''' Instance form that opens its own connection for the lookup.
        ''' </summary>
        Friend Function GetPassthruDefaultSetItem(ByVal eventId As Integer) As DefaultSet
            Using conn As SqlConnection = REContext.GetDatabaseConnection()
                Return GetPassthruDefaultSetItem(conn, eventId)
            End Using
        End Function

        ''' <summary>
        ''' Builds the pseudo default set that stands for "use the event's own set", always with
        ''' DefaultSetID -1. The event's set name is appended in parentheses only when the event's
        ''' GiftDefaultsID is positive; with 0 the name is the bare text.
        ''' </summary>
        Friend Shared Function GetPassthruDefaultSetItem(ByVal conn As SqlConnection, ByVal eventId As Integer) As DefaultSet
            Dim passthruDefaultSetItem As DefaultSet = New DefaultSet()
            passthruDefaultSetItem.DefaultSetID = -1
            passthruDefaultSetItem.Name = "Use the event's default set"
            Dim eventDefaultSet As Integer = GetEventDefaultSetFromDatabase(conn, eventId)
            If eventDefaultSet > 0 Then
                passthruDefaultSetItem.Name += " (" & GetDefaultSetName(conn, eventDefaultSet) & ")"
            End If
            Return passthruDefaultSetItem
        End Function

        ''' <summary>
        ''' Returns String.Empty when no set has this id. Callers read an empty name as a missing
        ''' set and clear the id they hold.
        ''' </summary>
        Private Shared Function GetDefaultSetName(ByVal conn As SqlConnection, ByVal defaultSetId As Integer) As String
            Dim setName As String = String.Empty
            Using cmd As SqlCommand = conn.CreateCommand()
                cmd.CommandType = CommandType.Text
                cmd.CommandText = DefaultSetSql
                cmd.Parameters.AddWithValue("@DEFAULTID", defaultSetId)
                Using reader As SqlDataReader = cmd.ExecuteReader()
                    If reader.Read() Then
                        setName = Utility.ConvertDatabaseValue(Of String)(reader.GetValue(0))
                    End If
                End Using
            End Using
            Return setName
        End Function

        ''' <summary>
        ''' Returns the event's GiftDefaultsID. It returns 0 when the event row is missing or the
        ''' column is null, because defaultSetId keeps the Integer default.
        ''' </summary>
        Friend Shared Function GetEventDefaultSetFromDatabase(ByVal conn As SqlConnection, ByVal eventId As Integer) As Integer
            Dim defaultSetId As Integer
            Using cmd As SqlCommand = conn.CreateCommand()
                cmd.CommandType = CommandType.Text
                cmd.CommandText = DefaultSetIdSql
                cmd.Parameters.AddWithValue(EventIdSqlParameter, eventId)
                Using reader As SqlDataReader = cmd.ExecuteReader()
                    If reader.Read() Then
                        Dim id As Integer? = Utility.ConvertDatabaseValue(Of Integer?)(reader.GetValue(0))
                        If id IsNot Nothing Then
                            defaultSetId = id.Value
                        End If
                    End If
                End Using
            End Using
            Return defaultSetId
        End Function

        ''' <summary>
        ''' Returns a batch loaded for the event's gifts. When the stored batch is missing or no
        ''' longer open, it creates a default gift batch and saves its id into the event settings.
        ''' On success the caller receives the BatchObjects and is responsible for disposing it.
        ''' </summary>
        Public Shared Function GetBatchForEvent(ByVal REContext As REContext, ByVal eventId As Integer) As BatchObjects
            Dim batch As BatchObjects = Nothing
            Try
                batch = New BatchObjects(REContext)
                ' Reading, checking and creating happen under one process-wide lock. Two
                ' concurrent callers for an event without a batch therefore do not each create
                ' one; the second caller reads the id the first one saved.
                SyncLock _batchSyncLock
                    Dim settings As EventSettings = GetEventSettings(REContext, eventId)
                    ' GetEventSettings has already cleared the ids of posted, recurring or deleted
                    ' batches. BatchIsOpen adds its own check through the batch object.
                    If settings.BatchID IsNot Nothing AndAlso Not batch.BatchIsOpen(settings.BatchID.Value) Then
                        settings.BatchID = Nothing
                    End If
                    If settings.BatchID Is Nothing Then
                        ' The new id is saved with settings.Save before the lock is released,
                        ' which is what lets later callers reuse this batch.
                        settings.BatchID = batch.CreateDefaultGiftBatch()
                        settings.Save(REContext)
                    Else
                        batch.Load(settings.BatchID.Value)
                    End If
                End SyncLock
            Catch
                ' On any failure the partly set-up batch is disposed and the exception is rethrown
                ' unchanged, so no undisposed batch is returned.
                If batch IsNot Nothing Then
                    batch.Dispose()
                    batch = Nothing
                End If
                Throw
            End Try
            Return batch
        End Function

        ''' <summary>
        ''' Shared engine for both public GetEvents overloads. Mode priority is upcoming, then name,
        ''' then id list. With none of these it lists all non-hidden events sorted by name.
        ''' </summary>
        Private Function GetEvents(ByVal name As String, ByVal upcomingEvents As Boolean, ByVal limit As Integer, ByVal idList As EventIDList) As List(Of [Event])
            ' A non-positive limit means as many as allowed; for example, limit 0 becomes
            ' MaxNumberOfRecords.
            If limit <= 0 Then
                limit = MaxNumberOfRecords
            End If
            Dim events As New List(Of [Event])
            If REContext Is Nothing OrElse Not REContext.Security.CanViewEvents OrElse Not REContext(EBBProductTypes.RecordsAndProspect) Then
                Return events
            End If

            Dim cacheKey As String = REContext.GetCacheKey() & "GetEvents;"
            Dim searchByName As Boolean = False
            Dim searchByID As Boolean = False
            If upcomingEvents Then
                ' The cache key includes today's date because Now is passed to the builder as a
                ' filter value. As a result the cached upcoming SQL is rebuilt at most once per
                ' calendar day.
                cacheKey = cacheKey & "Upcoming;" & Now.ToString("yyyyMMdd", Globalization.CultureInfo.InvariantCulture) & ";"
            ElseIf Not String.IsNullOrEmpty(name) Then
                searchByName = True
                cacheKey = cacheKey & "Name;"
            ElseIf idList IsNot Nothing Then
                cacheKey = cacheKey & "ByIDs;"
                searchByID = True
            End If
            Dim sql As String = GetCachedSqlStatement(cacheKey)
            If String.IsNullOrEmpty(sql) Then
                Using querier As New QueryObjects(REContext, bbQueryTypes.qtListOneTableWRefs)
                    Dim selectFields As CSelectFields = querier.SqlStmt.SelectFields
                    With selectFields
                        .add(REGIK.ptID)
                        .add(REGIK.ptName)
                        .add(REGIK.ptUser1)
                        .add(REGIK.ptStartDate)
                        .add(REGIK.ptEndDate)
                        .add(REGIK.ptStartTime)
                        .add(REGIK.ptEndTime)
                    End With
                    ReleaseComObject(selectFields)
                    ' By-id mode adds only the id filter and no hidden-event filter, so a hidden
                    ' event can still be fetched by its id.
                    If searchByID Then
                        querier.SqlStmt.FilterFields.add(REGIK.ptID, bbSQLOperators.OpEquals, ESQLCompare.sqlCharAsIs, False, False, QueryObjects.QueryNumberPlaceHolder1)
                    Else
                        querier.SqlStmt.FilterFields.add(REGIK.ptHidden, bbSQLOperators.OpEquals, ESQLCompare.sqlCharAsIs, False, False, 0) 'always exclude hidden events
                        If upcomingEvents Then
                            ' Start date and end date are each compared with Now, joined through
                            ' the AND and OR compare options given. Results are ordered by start
                            ' date, then start time.
                            querier.SqlStmt.FilterFields.add(REGIK.ptStartDate, bbSQLOperators.OpGreaterEq, ESQLCompare.bbSQL_CMP_AND, True, False, Now)
                            querier.SqlStmt.FilterFields.add(REGIK.ptEndDate, bbSQLOperators.OpGreaterEq, ESQLCompare.bbSQL_CMP_OR, False, True, Now)
                            querier.SqlStmt.SortFields.add(REGIK.ptStartDate, bbSortDirection.OpAscending, 0)
                            querier.SqlStmt.SortFields.add(REGIK.ptStartTime, bbSortDirection.OpAscending, 0)
                        ElseIf Not searchByName Then
                            querier.SqlStmt.SortFields.add(REGIK.ptName, bbSortDirection.OpAscending, 0)
                        End If
                    End If
                    sql = querier.GetSql()
                End Using
                If searchByName Then
                    ' Appends the name condition after the builder's WHERE clause, which exists
                    ' because the hidden filter is always added in this mode. The same @EVENTNAME
                    ' value is matched against both NAME and EVENTID.
                    sql &= String.Format(" and ((NAME like {0}) or (EVENTID like {0})) order by NAME asc", EventNameSqlParameter)
                ElseIf searchByID Then
                    ' Only the by-id text carries the numeric placeholder that becomes @EVENTID.
                    sql = QueryObjects.ReplaceIntegerPlaceHolder(sql, EventIdSqlParameter)
                End If

                CacheSqlStatement(cacheKey, sql)
            End If

            Using conn As SqlConnection = REContext.GetDatabaseConnection()
                Using cmd As SqlCommand = conn.CreateCommand()
                    cmd.CommandType = CommandType.Text
                    cmd.CommandText = sql

                    If searchByID Then
                        ' By-id mode reuses one command and re-executes it per id, taking only the
                        ' first row each time. Ids with no row are skipped, results follow the
                        ' order of idList.IDs, and limit does not apply.
                        cmd.Parameters.Add(EventIdSqlParameter, SqlDbType.Int)
                        For Each eventId In idList.IDs

                            cmd.Parameters(EventIdSqlParameter).Value = eventId
                            Using reader As SqlDataReader = cmd.ExecuteReader()
                                If reader.Read() Then
                                    events.Add(PopulateEventFromReader(reader))
                                End If
                            End Using
                        Next
                    Else

                        If searchByName Then
                            ' The search term is wrapped in wildcards for a contains match. For
                            ' example, "gala" is bound as "%gala%" in an NVarChar(50) parameter.
                            cmd.Parameters.Add(EventNameSqlParameter, SqlDbType.NVarChar, 50).Value = "%" & name & "%"
                        End If

                        ' Each row is mapped by PopulateEventFromReader, up to limit rows.
                        PopulateListFromSql(conn, cmd, events, limit, AddressOf PopulateEventFromReader)
                    End If
                End Using
            End Using

            Return events
        End Function

        ''' <summary>
        ''' Ordinals 0 to 6 follow the select order shared by GetEvents, GetEventsUnlock and the
        ''' first seven columns of GetEventDetails.
        ''' </summary>
        Private Function PopulateEventFromReader(ByVal reader As SqlDataReader) As [Event]
            Return New [Event]() With {
                                        .EventID = ConvertDatabaseValue(Of Nullable(Of Integer))(reader.GetValue(0)),
                                        .Name = ConvertDatabaseValue(Of String)(reader.GetValue(1)),
                                        .UserDefinedID = ConvertDatabaseValue(Of String)(reader.GetValue(2)),
                                        .StartDate = ConvertDatabaseValue(Of Date)(reader.GetValue(3)),
                                        .EndDate = ConvertDatabaseValue(Of Date)(reader.GetValue(4)),
                                        .StartTime = ConvertDatabaseValue(Of Date)(reader.GetValue(5)),
                                        .EndTime = ConvertDatabaseValue(Of Date)(reader.GetValue(6))
                                        }
        End Function

        ''' <summary>
        ''' Expects the column layout produced by the campaign queries: 0 is the prepended campaign
        ''' row id, and 1 and 2 are the builder's campaign id and description. Description takes the
        ''' form "col1 (col2)", for example "AF1 (Annual Fund)".
        ''' </summary>
        Private Function PopulateCampaignFromReader(ByVal reader As SqlDataReader) As Campaign
            Dim campaign As New Campaign()

            campaign.ID = ConvertDatabaseValue(Of Integer)(reader.GetValue(0))
            campaign.Description = String.Format("{0} ({1})",
                                                 ConvertDatabaseValue(Of String)(reader.GetValue(1)),
                                                 ConvertDatabaseValue(Of String)(reader.GetValue(2)))
            Return campaign
        End Function

        ''' <summary>
        ''' Builds IndividualDefaults from the field defaults of one set. Only constituent first and
        ''' last name, and address block, city, state and post code, are used; rows for other
        ''' objects or fields are ignored.
        ''' </summary>
        Private Function GetIndividualFieldDefaultsForDefaultSet(ByVal defaultSetId As Integer) As IndividualDefaults
            Dim defaults As New IndividualDefaults()
            ' Address is created up front so the address cases can assign into it. It is removed
            ' later if none of those cases fired.
            defaults.Address = New Address()
            Dim hasDefaultName As Boolean
            Dim hasDefaultAddress As Boolean

            Using conn As SqlConnection = REContext.GetDatabaseConnection()
                Using cmd As SqlCommand = conn.CreateCommand()
                    cmd.CommandType = CommandType.Text
                    cmd.CommandText = DefaultSetFields
                    cmd.Parameters.AddWithValue("@DEFAULTID", defaultSetId)
                    Using reader As SqlDataReader = cmd.ExecuteReader()
                        Do While reader.Read()
                            ' Each row names an object type and a field number, and that pair
                            ' decides which property the default value fills. A later row for the
                            ' same pair overwrites an earlier one.
                            Dim metaObjectId As bbMetaObjects = ConvertDatabaseValue(Of bbMetaObjects)(reader.GetValue(0))
                            Dim fieldNumber As Integer = ConvertDatabaseValue(Of Integer)(reader.GetValue(1))
                            Dim defVal As String = ConvertDatabaseValue(Of String)(reader.GetValue(2))
                            If metaObjectId = bbMetaObjects.mboConstituent Then
                                Select Case fieldNumber
                                    Case bbConstituentDB.bbConO_FIRSTNAME
                                        hasDefaultName = True
                                        defaults.FirstName = defVal
                                    Case bbConstituentDB.bbConO_LASTNAME
                                        hasDefaultName = True
                                        defaults.LastName = defVal
                                End Select
                            ElseIf metaObjectId = bbMetaObjects.mboAddress Then
                                Select Case fieldNumber
                                    Case bbAddressDB.bbADRO_ADDRESSBLOCK
                                        hasDefaultAddress = True
                                        defaults.Address.Address = defVal
                                    Case bbAddressDB.bbADRO_CITY
                                        hasDefaultAddress = True
                                        defaults.Address.City = defVal
                                    Case bbAddressDB.bbADRO_STATECODE
                                        hasDefaultAddress = True
                                        defaults.Address.State = defVal
                                    Case bbAddressDB.bbADRO_POSTCODE
                                        hasDefaultAddress = True
                                        defaults.Address.Zip = defVal
                                End Select
                            End If
                        Loop
                    End Using
                End Using
            End Using

            'If there are no defaults, disregard all results; drop the address if it has no defaults
            If Not (hasDefaultName Or hasDefaultAddress) Then
                defaults = Nothing
            ElseIf Not hasDefaultAddress Then
                defaults.Address = Nothing
            End If

            Return defaults
        End Function

        ''' <summary>
        ''' Returns at most one campaign for the event, through the TOP 1 rewrite. A non-positive id
        ''' or missing permission gives an empty list without touching the database.
        ''' </summary>
        Public Function GetCampaignForEvent(ByVal eventID As Integer) As List(Of Campaign)
            Dim campaigns As New List(Of Campaign)
            If eventID <= 0 Then
                Return campaigns
            End If
            If REContext Is Nothing OrElse Not REContext.Security.CanViewEvents OrElse Not REContext(EBBProductTypes.RecordsAndProspect) Then
                Return campaigns
            End If


            Dim cacheKey As String = REContext.GetCacheKey() & "GetCampaignForEvent;"
            Dim sql As String = GetCachedSqlStatement(cacheKey)
            If String.IsNullOrEmpty(sql) Then
                Using querier As New QueryObjects(REContext, bbQueryTypes.qtListOneTableWRefs)
                    Dim selectFields As CSelectFields = querier.SqlStmt.SelectFields
                    With selectFields
                        .add(REGIK.ptCAMPAIGN_ID)
                        .add(REGIK.ptCAMPAIGN_DESCRIPTION)
                    End With
                    ReleaseComObject(selectFields)
                    ' Passes the parameter name as the filter value, and the command binds
                    ' @EVENTID below. No placeholder replacement is done on this path.
                    querier.SqlStmt.FilterFields.add(REGIK.ptID, bbSQLOperators.OpEquals, ESQLCompare.sqlCharAsIs, False, False, EventIdSqlParameter)
                    sql = querier.GetSql()
                    ' Adds TOP 1 and a leading campaign row id, which PopulateCampaignFromReader
                    ' reads as ordinal 0. The builder's two columns move to ordinals 1 and 2.
                    sql = sql.Replace("SELECT", "SELECT TOP 1 special_event_campaign.id, ")
                End Using
                CacheSqlStatement(cacheKey, sql)
            End If

            Using conn As SqlConnection = REContext.GetDatabaseConnection()
                Using cmd As SqlCommand = conn.CreateCommand()
                    cmd.CommandType = CommandType.Text
                    cmd.CommandText = sql
                    cmd.Parameters.AddWithValue(EventIdSqlParameter, eventID)

                    PopulateListFromSql(conn, cmd, campaigns, 1, AddressOf PopulateCampaignFromReader)
                End Using
            End Using
            Return campaigns
        End Function

        ''' <summary>
        ''' Updates one unit's participant count in the stored settings. The settings are reloaded
        ''' first, so the change applies to the reconciled list that holds only the event's current
        ''' price units. Any exception becomes ReturnCode 0 with its message.
        ''' </summary>
        Public Function SetEventPriceParticipantCount(ByVal eventId As Integer, ByVal unit As String, ByVal count As Integer) As ServiceCallResponse
            Dim sc As New ServiceCallResponse()
            ' Without a context or the product flag the response is returned untouched, so
            ' ReturnCode keeps whatever default ServiceCallResponse gives it.
            If REContext Is Nothing OrElse Not REContext(EBBProductTypes.RecordsAndProspect) Then
                Return sc
            End If


            Try
                Dim settings As EventSettings = GetEventSettings(REContext, eventId)
                settings.Prices.GetPrice(unit).ParticipantCount = count
                settings.Save(REContext)
                sc.ReturnCode = 1
            Catch ex As Exception
                sc.ReturnCode = 0
                sc.Message = ex.Message
            End Try

            Return sc
        End Function

        ''' <summary>
        ''' A positive id stores the set without its name; the next GetEventSettings call fills in
        ''' the name from the database, or drops the id if the set does not exist. Zero or a
        ''' negative id clears both the id and the name.
        ''' </summary>
        Public Function SetEventIndividualDefaultSet(ByVal eventId As Integer, ByVal defaultSetId As Integer) As ServiceCallResponse
            Dim sc As New ServiceCallResponse()
            If REContext Is Nothing OrElse Not REContext(EBBProductTypes.RecordsAndProspect) Then
                Return sc
            End If


            Try
                Dim settings As EventSettings = GetEventSettings(REContext, eventId)
                If defaultSetId > 0 Then
                    settings.IndividualDefaultSetId = defaultSetId
                Else
                    settings.IndividualDefaultSetId = Nothing
                    settings.IndividualDefaultSetName = Nothing
                End If
                settings.Save(REContext)
                sc.ReturnCode = 1
            Catch ex As Exception
                sc.ReturnCode = 0
                sc.Message = ex.Message
            End Try

            Return sc
        End Function

        ''' <summary>
        ''' Saves the settings object exactly as given. There is no reconciliation against the
        ''' database and no permission check beyond the product flag.
        ''' </summary>
        Public Function SetEventSettings(ByVal settings As EventSettings) As ServiceCallResponse
            Dim sc As New ServiceCallResponse()
            If REContext Is Nothing OrElse Not REContext(EBBProductTypes.RecordsAndProspect) Then
                Return sc
            End If


            Try
                settings.Save(REContext)
                sc.ReturnCode = 1
            Catch ex As Exception
                sc.ReturnCode = 0
                sc.Message = ex.Message
            End Try

            Return sc
        End Function

#Region "Unlock Events Methods"

        ''' <summary>
        ''' Same contract as GetEvents, with a (nolock) hint added to the event table before
        ''' execution.
        ''' </summary>
        Public Function GetEventsUnlock(ByVal name As String, ByVal upcomingEvents As Boolean, ByVal limit As Integer) As List(Of [Event])
            Return GetEventsUnlock(name, upcomingEvents, limit, Nothing)
        End Function

        ''' <summary>
        ''' For each event found, this also loads its prices with participant counts (which loads
        ''' the event's settings) and its campaign, so one call costs several queries per event.
        ''' EventID.Value is read for every event that GetEventsUnlock returns.
        ''' </summary>
        Public Function GetEventsPriceCampaignDetailsUnlock(ByVal name As String, ByVal upcomingEvents As Boolean, ByVal limit As Integer) As List(Of EventPriceCampaignDetails)
            Dim priceCampaignDetails As New List(Of EventPriceCampaignDetails)
            Dim eventAndPrices = GetEventsUnlock(name, upcomingEvents, limit)
            For Each evt As [Event] In eventAndPrices
                Dim prices As List(Of EventPrice) = GetEventPricesUnlock(evt.EventID.Value, True)
                Dim campaigns As List(Of Campaign) = GetCampaignForEventUnlock(evt.EventID.Value)
                Dim epcd As New EventPriceCampaignDetails()
                epcd.EventID = evt.EventID
                epcd.Name = evt.Name
                epcd.UserDefinedID = evt.UserDefinedID
                epcd.StartDate = evt.StartDate
                epcd.EndDate = evt.EndDate
                epcd.StartTime = evt.StartTime
                epcd.EndTime = evt.EndTime
                epcd.Prices = prices
                epcd.Campaigns = campaigns
                priceCampaignDetails.Add(epcd)
            Next
            Return priceCampaignDetails
        End Function


        Public Function GetEventsUnlock(ByVal idList As EventIDList) As List(Of [Event])
            Return GetEventsUnlock(String.Empty, False, 0, idList)
        End Function


        ''' <summary>
        ''' Mirrors the private GetEvents and uses the same cache keys, so both methods share one
        ''' cached SQL text per mode.
        ''' </summary>
        Private Function GetEventsUnlock(ByVal name As String, ByVal upcomingEvents As Boolean, ByVal limit As Integer, ByVal idList As EventIDList) As List(Of [Event])
            If limit <= 0 Then
                limit = MaxNumberOfRecords
            End If
            Dim events As New List(Of [Event])
            If REContext Is Nothing OrElse Not REContext.Security.CanViewEvents OrElse Not REContext(EBBProductTypes.RecordsAndProspect) Then
                Return events
            End If

            Dim cacheKey As String = REContext.GetCacheKey() & "GetEvents;"
            Dim searchByName As Boolean = False
            Dim searchByID As Boolean = False
            If upcomingEvents Then
                cacheKey = cacheKey & "Upcoming;" & Now.ToString("yyyyMMdd", Globalization.CultureInfo.InvariantCulture) & ";"
            ElseIf Not String.IsNullOrEmpty(name) Then
                searchByName = True
                cacheKey = cacheKey & "Name;"
            ElseIf idList IsNot Nothing Then
                cacheKey = cacheKey & "ByIDs;"
                searchByID = True
            End If
            Dim sql As String = GetCachedSqlStatement(cacheKey)
            If String.IsNullOrEmpty(sql) Then
                Using querier As New QueryObjects(REContext, bbQueryTypes.qtListOneTableWRefs)
                    Dim selectFields As CSelectFields = querier.SqlStmt.SelectFields
                    With selectFields
                        .add(REGIK.ptID)
                        .add(REGIK.ptName)
                        .add(REGIK.ptUser1)
                        .add(REGIK.ptStartDate)
                        .add(REGIK.ptEndDate)
                        .add(REGIK.ptStartTime)
                        .add(REGIK.ptEndTime)
                    End With
                    ReleaseComObject(selectFields)
                    If searchByID Then
                        querier.SqlStmt.FilterFields.add(REGIK.ptID, bbSQLOperators.OpEquals, ESQLCompare.sqlCharAsIs, False, False, QueryObjects.QueryNumberPlaceHolder1)
                    Else
                        querier.SqlStmt.FilterFields.add(REGIK.ptHidden, bbSQLOperators.OpEquals, ESQLCompare.sqlCharAsIs, False, False, 0) 'always exclude hidden events
                        If upcomingEvents Then
                            querier.SqlStmt.FilterFields.add(REGIK.ptStartDate, bbSQLOperators.OpGreaterEq, ESQLCompare.bbSQL_CMP_AND, True, False, Now)
                            querier.SqlStmt.FilterFields.add(REGIK.ptEndDate, bbSQLOperators.OpGreaterEq, ESQLCompare.bbSQL_CMP_OR, False, True, Now)
                            querier.SqlStmt.SortFields.add(REGIK.ptStartDate, bbSortDirection.OpAscending, 0)
                            querier.SqlStmt.SortFields.add(REGIK.ptStartTime, bbSortDirection.OpAscending, 0)
                        ElseIf Not searchByName Then
                            querier.SqlStmt.SortFields.add(REGIK.ptName, bbSortDirection.OpAscending, 0)
                        End If
                    End If
                    sql = querier.GetSql()
                End Using
                If searchByName Then
                    sql &= String.Format(" and ((NAME like {0}) or (EVENTID like {0})) order by NAME asc", EventNameSqlParameter)
                ElseIf searchByID Then
                    sql = QueryObjects.ReplaceIntegerPlaceHolder(sql, EventIdSqlParameter)
                End If

                ' Caching happens before the hint is added, so the shared entry keeps the plain
                ' text that GetEvents uses, and the hint is applied to a local copy on every call.
                ' The replace matches only that exact FROM text; any other builder output runs
                ' without the hint.
                CacheSqlStatement(cacheKey, sql)
            End If

            'adding the nolock for performance
            sql = sql.Replace("FROM DBO.SPECIAL_EVENT AS SPECIAL_EVENT", "FROM DBO.SPECIAL_EVENT (nolock) AS SPECIAL_EVENT")


            Using conn As SqlConnection = REContext.GetDatabaseConnection()
                Using cmd As SqlCommand = conn.CreateCommand()
                    cmd.CommandType = CommandType.Text
                    cmd.CommandText = sql

                    If searchByID Then
                        cmd.Parameters.Add(EventIdSqlParameter, SqlDbType.Int)
                        For Each eventId In idList.IDs

                            cmd.Parameters(EventIdSqlParameter).Value = eventId
                            Using reader As SqlDataReader = cmd.ExecuteReader()
                                If reader.Read() Then
                                    events.Add(PopulateEventFromReader(reader))
                                End If
                            End Using
                        Next
                    Else

                        If searchByName Then
                            cmd.Parameters.Add(EventNameSqlParameter, SqlDbType.NVarChar, 50).Value = "%" & name & "%"
                        End If

                        PopulateListFromSql(conn, cmd, events, limit, AddressOf PopulateEventFromReader)
                    End If
                End Using
            End Using

            Return events
        End Function

        ''' <summary>
        ''' Same as GetCampaignForEvent, but cached under its own key with the hints inserted before
        ''' caching, so the cached text already carries them.
        ''' </summary>
        Public Function GetCampaignForEventUnlock(ByVal eventID As Integer) As List(Of Campaign)
            Dim campaigns As New List(Of Campaign)
            If eventID <= 0 Then
                Return campaigns
            End If
            If REContext Is Nothing OrElse Not REContext.Security.CanViewEvents OrElse Not REContext(EBBProductTypes.RecordsAndProspect) Then
                Return campaigns
            End If


            Dim cacheKey As String = REContext.GetCacheKey() & "GetCampaignForEventUnlock;"
            Dim sql As String = GetCachedSqlStatement(cacheKey)
            If String.IsNullOrEmpty(sql) Then
                Using querier As New QueryObjects(REContext, bbQueryTypes.qtListOneTableWRefs)
                    Dim selectFields As CSelectFields = querier.SqlStmt.SelectFields
                    With selectFields
                        .add(REGIK.ptCAMPAIGN_ID)
                        .add(REGIK.ptCAMPAIGN_DESCRIPTION)
                    End With
                    ReleaseComObject(selectFields)
                    querier.SqlStmt.FilterFields.add(REGIK.ptID, bbSQLOperators.OpEquals, ESQLCompare.sqlCharAsIs, False, False, EventIdSqlParameter)
                    sql = querier.GetSql()
                    sql = sql.Replace("SELECT", "SELECT TOP 1 special_event_campaign.id, ")

                    'adding the nolock for performance
                    sql = sql.Replace("FROM DBO.SPECIAL_EVENT AS SPECIAL_EVENT", "FROM DBO.SPECIAL_EVENT (nolock) AS SPECIAL_EVENT")

                    'adding the nolock for performance
                    sql = sql.Replace("LEFT OUTER JOIN DBO.CAMPAIGN AS special_event_CAMPAIGN", "LEFT OUTER JOIN DBO.CAMPAIGN (nolock) AS special_event_CAMPAIGN")
                End Using
                CacheSqlStatement(cacheKey, sql)
            End If

            Using conn As SqlConnection = REContext.GetDatabaseConnection()
                Using cmd As SqlCommand = conn.CreateCommand()
                    cmd.CommandType = CommandType.Text
                    cmd.CommandText = sql
                    cmd.Parameters.AddWithValue(EventIdSqlParameter, eventID)

                    PopulateListFromSql(conn, cmd, campaigns, 1, AddressOf PopulateCampaignFromReader)
                End Using
            End Using
            Return campaigns
        End Function

        Public Function GetEventPricesUnlock(ByVal eventId As Integer) As List(Of EventPrice)
            Return GetEventPricesUnlock(eventId, False)
        End Function

        Public Function GetEventPricesUnlock(ByVal eventId As Integer, ByVal includeParticipantCount As Boolean) As List(Of EventPrice)
            Return GetEventPricesUnlock(eventId, includeParticipantCount, Nothing)
        End Function

        ''' <summary>
        ''' Same as GetEventPrices, with hints on the event, price and table-entry references
        ''' applied before caching under a separate key. Participant counts come from
        ''' GetEventSettingsUnlock.
        ''' </summary>
        Public Function GetEventPricesUnlock(ByVal eventId As Integer, ByVal includeParticipantCount As Boolean, ByVal settings As EventSettings) As List(Of EventPrice)
            Dim prices As New List(Of EventPrice)
            If REContext Is Nothing OrElse Not REContext.Security.CanViewEventPrices OrElse Not REContext(EBBProductTypes.RecordsAndProspect) Then
                Return prices
            End If

            Dim cacheKey As String = REContext.GetCacheKey() & "GetEventPricesUnlock;"
            Dim sql As String = GetCachedSqlStatement(cacheKey)
            If String.IsNullOrEmpty(sql) Then
                Using querier As New QueryObjects(REContext, bbQueryTypes.qtListOneTableWRefs)
                    Dim selectFields As CSelectFields = querier.SqlStmt.SelectFields
                    With selectFields
                        .add(REGIKHIDDEN.ptTABLEENTRY_LONGDESCRIPTION)
                        .add(REGIKHIDDEN.ptEVENTPRICE_PRICE)
                        .add(REGIKHIDDEN.ptEVENTPRICE_RECEIPTPRICE)
                        .add(REGIKHIDDEN.ptEventPrice_Comment)
                    End With
                    ReleaseComObject(selectFields)
                    querier.SqlStmt.FilterFields.add(REGIK.ptID, bbSQLOperators.OpEquals, ESQLCompare.sqlCharAsIs, False, False, QueryObjects.QueryNumberPlaceHolder1)
                    sql = querier.GetSql()
                End Using

                sql = QueryObjects.ReplaceIntegerPlaceHolder(sql, EventIdSqlParameter)
                sql = sql.Replace("SELECT ", "SELECT T_1.TableEntriesID, SPECIAL_EVENT_EVENTPRICES.id, ")

                'adding the nolock for performance
                sql = sql.Replace("FROM DBO.SPECIAL_EVENT AS SPECIAL_EVENT", "FROM DBO.SPECIAL_EVENT (nolock) AS SPECIAL_EVENT")


                'adding the nolock for performance
                sql = sql.Replace("JOIN DBO.EVENTPRICES AS SPECIAL_EVENT_EVENTPRICES", "JOIN DBO.EVENTPRICES (nolock) AS SPECIAL_EVENT_EVENTPRICES")
                ' String.Replace is case-sensitive, so each hint lands only if the builder's text
                ' matches these fragments exactly. A mismatch leaves that table unhinted without
                ' raising an error.
                sql = sql.Replace("JOIN DBO.TABLEENTRIES AS T_1", "JOIN DBO.TABLEENTRIES (nolock) AS T_1")

                CacheSqlStatement(cacheKey, sql)
            End If

            If includeParticipantCount AndAlso settings Is Nothing Then
                ' The early return above covers both cases in which GetEventSettingsUnlock would
                ' return an empty list, so index 0 exists here.
                settings = GetEventSettingsUnlock(eventId)(0)
            End If

            Using conn As SqlConnection = REContext.GetDatabaseConnection()
                Using cmd As SqlCommand = conn.CreateCommand()
                    cmd.CommandType = CommandType.Text
                    cmd.CommandText = sql
                    cmd.Parameters.AddWithValue(EventIdSqlParameter, eventId)
                    PopulateListFromSql(conn, cmd, prices, MaxNumberOfRecords, Function(reader As SqlDataReader)
                                                                                   Dim unit As String = ConvertDatabaseValue(Of String)(reader.GetValue(2))

                                                                                   If Not String.IsNullOrEmpty(unit) Then
                                                                                       Dim currentPrice As New EventPrice()
                                                                                       currentPrice.EventID = eventId
                                                                                       currentPrice.Unit = unit
                                                                                       currentPrice.GiftAmount = ConvertDatabaseValue(Of System.Nullable(Of Single))(reader.GetValue(3))
                                                                                       currentPrice.ReceiptAmount = ConvertDatabaseValue(Of System.Nullable(Of Single))(reader.GetValue(4))
                                                                                       currentPrice.Comment = ConvertDatabaseValue(Of String)(reader.GetValue(5))
                                                                                       currentPrice.PriceUnitIdentifier = ConvertDatabaseValue(Of String)(reader.GetValue(0)) & ":" & ConvertDatabaseValue(Of String)(reader.GetValue(1)) & ":" & unit

                                                                                       If includeParticipantCount Then
                                                                                           currentPrice.ParticipantCount = settings.Prices.GetPrice(currentPrice.Unit).ParticipantCount
                                                                                       End If

                                                                                       Return currentPrice
                                                                                   End If

                                                                                   Return Nothing
                                                                               End Function)
                End Using
            End Using

            Return prices
        End Function

        ''' <summary>
        ''' Wraps the Shared unlock loader in a list, with the same context and product-flag rule as
        ''' GetEventSettings.
        ''' </summary>
        Public Function GetEventSettingsUnlock(ByVal eventId As Integer) As List(Of EventSettings)
            Dim settings As New List(Of EventSettings)
            If REContext IsNot Nothing AndAlso REContext(EBBProductTypes.RecordsAndProspect) Then
                settings.Add(GetEventSettingsUnlock(REContext, eventId))
            End If
            Return settings
        End Function

        ''' <summary>
        ''' Opens and disposes a connection around a single hinted settings load.
        ''' </summary>
        Public Shared Function GetEventSettingsUnlock(ByVal REContext As REContext, ByVal eventId As Integer) As EventSettings
            Using conn As SqlConnection = REContext.GetDatabaseConnection()
                Return GetEventSettingsUnlock(REContext, conn, eventId)
            End Using
        End Function

        ''' <summary>
        ''' Identical to GetEventSettings except that the batch lookup and the price rebuild use
        ''' (nolock) hints. The default-set lookups go through the same helpers as the locked
        ''' version.
        ''' </summary>
        Public Shared Function GetEventSettingsUnlock(ByVal REContext As REContext, ByVal conn As SqlConnection, ByVal eventId As Integer) As EventSettings
            Dim settingsStreamId As String = EventSettingsStreamIDPattern & eventId.ToString()
            Dim streams As REAPI.CDBTextStreams = Nothing
            Dim stream As REAPI.CDBTextStream = Nothing

            Try
                streams = New REAPI.CDBTextStreams()
                streams.Init(REContext.ApiSessionContext)
                stream = streams.OpenStream(settingsStreamId)
                Dim serialization As String = stream.ReadAll()
                Dim settings As EventSettings = Nothing

                If Not String.IsNullOrEmpty(serialization) Then
                    settings = XmlSerializer.Deserialize(Of EventSettings)(serialization)
                    If settings.IndividualDefaultSetId IsNot Nothing Then
                        Dim setName As String = GetDefaultSetName(conn, settings.IndividualDefaultSetId.Value)
                        If String.IsNullOrEmpty(setName) Then
                            settings.IndividualDefaultSetId = Nothing
                        Else
                            settings.IndividualDefaultSetName = setName
                        End If
                    Else
                        settings.IndividualDefaultSetName = Nothing
                    End If

                    If settings.GiftDefaultSetId IsNot Nothing Then
                        Dim setName As String = GetDefaultSetName(conn, settings.GiftDefaultSetId.Value)
                        If String.IsNullOrEmpty(setName) Then
                            settings.GiftDefaultSetId = Nothing
                        Else
                            settings.GiftDefaultSetName = setName
                        End If
                    ElseIf settings.GiftDefaultSetOverridden Is Nothing OrElse Not settings.GiftDefaultSetOverridden.Value Then
                        Dim passthruDefaultSetItem As DefaultSet = GetPassthruDefaultSetItem(conn, eventId)
                        settings.GiftDefaultSetId = passthruDefaultSetItem.DefaultSetID
                        settings.GiftDefaultSetName = passthruDefaultSetItem.Name
                    Else
                        settings.GiftDefaultSetName = Nothing
                    End If

                    If settings.BatchID IsNot Nothing Then
                        Using cmd As SqlCommand = conn.CreateCommand()
                            cmd.CommandType = CommandType.Text
                            ' Same batch conditions as GetEventSettings: unposted, not recurring
                            ' and not deleted, read here with a table hint.
                            cmd.CommandText = "select BATCHNUMBER from dbo.BATCHHEADER (nolock) where (BATCHID = @BATCHID) and (coalesce(BATCHHEADER.TIMESPOSTED, 0) = 0) and (BATCHHEADER.USEDFORRECURRING = 0) and (DELETED = 0)"
                            cmd.Parameters.AddWithValue("@BATCHID", settings.BatchID.Value)
                            Using reader As SqlDataReader = cmd.ExecuteReader()
                                If reader.Read() Then
                                    settings.BatchNumber = reader.GetString(0)
                                Else
                                    settings.BatchID = Nothing
                                End If
                            End Using
                        End Using
                    Else
                        settings.BatchNumber = Nothing
                    End If
                Else
                    settings = New EventSettings() With {.EventID = eventId}
                End If

                Dim prices As New List(Of EventPrice)()
                If settings.Prices IsNot Nothing Then
                    prices = settings.Prices
                End If
                settings.Prices = New List(Of EventPrice)()

                Using cmd As SqlCommand = conn.CreateCommand()
                    cmd.CommandType = CommandType.Text
                    ' Hinted price query; its order by Sequence still drives the order of the
                    ' rebuilt price list.
                    cmd.CommandText = EventPricesLightSqlUnlock
                    cmd.Parameters.AddWithValue(EventIdSqlParameter, eventId)
                    Using reader As SqlDataReader = cmd.ExecuteReader()
                        Do While reader.Read()
                            Dim ep As EventPrice = prices.GetPrice(Utility.ConvertDatabaseValue(Of String)(reader.GetValue(0)))
                            settings.Prices.Add(New EventPrice() With {
                                                .Unit = ep.Unit,
                                                .ParticipantCount = ep.ParticipantCount
                                                })
                        Loop
                    End Using
                End Using

                If settings.Prices.Count = 0 Then
                    settings.Prices = Nothing
                End If

                Return settings
            Finally
                ' Same cleanup order as the locked version: the stream is closed and released
                ' before the collection that opened it.
                If stream IsNot Nothing Then
                    stream.CloseDown()
                    ComHelper.ReleaseComObject(stream)
                    stream = Nothing
                End If
                If streams IsNot Nothing Then
                    streams.CloseDown()
                    ComHelper.ReleaseComObject(streams)
                    streams = Nothing
                End If
            End Try
        End Function


#End Region

    End Class
End Namespace
