' Routes incoming service calls to request helper objects, choosing the helper by record type or
' by the kind of lookup asked for. Every method opens its helper in a Using block, so the helper
' is disposed as soon as its single call returns or fails. Every method logs failures with the
' user and database number and then rethrows them to the caller. BulkSetRecordDetails differs from
' the rest: it catches each record's failure itself and turns it into a response entry, so one bad
' record does not stop the batch. Verbose entries are written only when Log.LogLevel is at least
' LogLevel.All.
Imports Eltelix.PIA.RE7.RELibB
Imports Eltelix.PIA.RE7.RELibA
Imports Eltelix.PIA.RE7.BBREAPI
Imports Eltelix.PIA.RE7.BBInterfaces
Imports Eltelix.WebServices.DTO.RE.LO
Imports Eltelix.WebServices.DTO
Imports Eltelix.WebServices.DTO.RE
Imports Eltelix.WebServices.Common.Logging

Namespace LO
    Public NotInheritable Class LoFacade

#Region " Constructors "

        ''' <summary>
        ''' The constructor is private and every member is Shared, so no instance can be created and
        ''' the class holds no state between calls.
        ''' </summary>
        Private Sub New()
        End Sub

#End Region

        ''' <summary>
        ''' Only Constituents returns data; any other record type returns a new empty list without
        ''' creating a helper, so callers cannot tell "nothing changed" from "type not handled".
        ''' </summary>
        Public Shared Function GetChangedRecords(ByVal credentials As UserCredentials, ByVal recordType As RecordType, ByVal batchSize As Integer) As List(Of RecordDetails)
            Try
                Select Case recordType
                    Case RecordType.Constituents
                        Using requestHelper As New ConstituentRequestGet(credentials)
                            ' Returning inside Using still disposes the helper: the list is
                            ' computed first, then Dispose runs, then the value reaches the
                            ' caller.
                            Return requestHelper.GetChangedRecords(batchSize)
                        End Using
                    Case Else
                        Return New List(Of RecordDetails)()
                End Select
            Catch ex As Exception
                ' The bare Throw rethrows the original exception with its stack trace intact,
                ' after the user and database number are logged; the same pattern repeats in every
                ' method below.
                Call Log.AddException(ex, " User: " & credentials.User & " Database: " & credentials.DatabaseNumber.ToString(), LogLevel.Errors, TraceEventType.Error)
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Returns one ServiceCallResponse per input record, in input order: ReturnCode 1 for
        ''' success, or 0 with a message tagged by branch. For example, three Payments records where
        ''' the second fails give [1, 0 "g:…", 1]. Only errors outside the per-record Try (helper
        ''' construction, CompleteBulkProcessing, disposal) reach the outer catch, and then the
        ''' partly built list is discarded.
        ''' </summary>
        Public Shared Function BulkSetRecordDetails(ByVal credentials As UserCredentials, ByVal recordType As RecordType, ByVal records As List(Of RecordDetails)) As List(Of ServiceCallResponse)
            ' The list is filled as the loop runs and is returned only if the whole Select
            ' completes without an escaping exception.
            Dim response As New List(Of ServiceCallResponse)

            Try
                ' The check keeps the long message from being built when verbose logging is off;
                ' records.Count is read only here, so a Nothing list would first fail at the For
                ' Each below.
                If Log.LogLevel >= LogLevel.All Then
                    Log.AddEntry("Method: " & "BulkSetRecordDetails" & " User: " & credentials.User & " Database: " & credentials.DatabaseNumber.ToString() & " Records: " & records.Count.ToString(), LogLevel.All)
                End If

                Select Case recordType
                    Case RecordType.Constituents
                        Using requestHelper As New ConstituentRequestSet(credentials)
                            ' One ConstituentRequestSet instance serves every record in the batch,
                            ' so whatever it keeps between calls carries from one record to the
                            ' next until CompleteBulkProcessing runs.
                            For Each record In records
                                Try
                                    ' Each record supplies its own field list, attributes and both
                                    ' version numbers, so records in one batch may carry different
                                    ' versions.
                                    requestHelper.SetRecordDetails(record.Fields, record.Attributes, record.UniversalVersion, record.LocalVersion)
                                    response.Add(New ServiceCallResponse() With {.ReturnCode = 1})
                                Catch ex As Exception
                                    ' The "c:" prefix marks the constituent branch in the returned
                                    ' message; the other branches use "g:", "rg:", "tr:", "ce:"
                                    ' and "d:", so a caller can tell which path failed from the
                                    ' text alone.
                                    response.Add(New ServiceCallResponse() With {.ReturnCode = 0, .Message = "c:" & Log.GetExceptionMessage(ex)})
                                    ' The stack trace goes into the log context string, while the
                                    ' caller only gets the text produced by
                                    ' Log.GetExceptionMessage.
                                    Call Log.AddException(ex, "constituent: " & ex.StackTrace, LogLevel.Errors, TraceEventType.Error)
                                End Try
                            Next
                            ' This runs once, after every record has been attempted and before the
                            ' Using disposes the helper; only the constituent branch makes this
                            ' call. If it throws, the outer catch rethrows and the caller gets no
                            ' per-record responses at all.
                            requestHelper.CompleteBulkProcessing()
                        End Using
                    Case RecordType.Payments
                        ' Payments, PaymentPlans, TeamRaiser and the Else branch all use
                        ' GiftRequest but call a different SetRecordDetails_ method on it, and
                        ' each branch creates its own instance.
                        Using requestHelper As New GiftRequest(credentials)
                            For Each record In records
                                Try
                                    requestHelper.SetRecordDetails_Payment(record.Fields, record.Attributes, record.UniversalVersion, record.LocalVersion)
                                    response.Add(New ServiceCallResponse() With {.ReturnCode = 1})
                                Catch ex As Exception
                                    response.Add(New ServiceCallResponse() With {.ReturnCode = 0, .Message = "g:" & Log.GetExceptionMessage(ex)})
                                    Call Log.AddException(ex, "gift: " & ex.StackTrace, LogLevel.Errors, TraceEventType.Error)
                                End Try
                            Next
                        End Using
                    Case RecordType.PaymentPlans
                        Using requestHelper As New GiftRequest(credentials)
                            For Each record In records
                                Try
                                    requestHelper.SetRecordDetails_Recurring(record.Fields, record.Attributes, record.UniversalVersion, record.LocalVersion)
                                    response.Add(New ServiceCallResponse() With {.ReturnCode = 1})
                                Catch ex As Exception
                                    response.Add(New ServiceCallResponse() With {.ReturnCode = 0, .Message = "rg:" & Log.GetExceptionMessage(ex)})
                                    Call Log.AddException(ex, "recurring: " & ex.StackTrace, LogLevel.Errors, TraceEventType.Error)
                                End Try
                            Next
                        End Using
                    Case RecordType.TeamRaiser
                        Using requestHelper As New GiftRequest(credentials)
                            For Each record In records
                                Try
                                    requestHelper.SetRecordDetails_TeamRaiserRegistration(record.Fields, record.Attributes, record.UniversalVersion, record.LocalVersion)
                                    response.Add(New ServiceCallResponse() With {.ReturnCode = 1})
                                Catch ex As Exception
                                    response.Add(New ServiceCallResponse() With {.ReturnCode = 0, .Message = "tr:" & Log.GetExceptionMessage(ex)})
                                    Call Log.AddException(ex, "teamraiser: " & ex.StackTrace, LogLevel.Errors, TraceEventType.Error)
                                End Try
                            Next
                        End Using
                    ' Attendee records go to AttendeeRequest, which exposes the same
                    ' SetRecordDetails signature as the constituent helper.
                    Case RecordType.CorporateEventAttendee
                        Using requestHelper As New AttendeeRequest(credentials)
                            For Each record In records
                                Try
                                    requestHelper.SetRecordDetails(record.Fields, record.Attributes, record.UniversalVersion, record.LocalVersion)
                                    response.Add(New ServiceCallResponse() With {.ReturnCode = 1})
                                Catch ex As Exception
                                    response.Add(New ServiceCallResponse() With {.ReturnCode = 0, .Message = "ce:" & Log.GetExceptionMessage(ex)})
                                    Call Log.AddException(ex, "eventattendee: " & ex.StackTrace, LogLevel.Errors, TraceEventType.Error)
                                End Try
                            Next
                        End Using
                    ' Any record type not listed above lands here and is written with
                    ' SetRecordDetails_Payment2. The single-record SetRecordDetails has no such
                    ' fallback, so the same type does nothing there.
                    Case Else
                        Using requestHelper As New GiftRequest(credentials)
                            For Each record In records
                                Try
                                    requestHelper.SetRecordDetails_Payment2(record.Fields, record.Attributes, record.UniversalVersion, record.LocalVersion)
                                    response.Add(New ServiceCallResponse() With {.ReturnCode = 1})
                                Catch ex As Exception
                                    response.Add(New ServiceCallResponse() With {.ReturnCode = 0, .Message = "d:" & Log.GetExceptionMessage(ex)})
                                    ' The log context here is "else " followed by the stack trace,
                                    ' with a space instead of the colon used by the other
                                    ' branches.
                                    Call Log.AddException(ex, "else " & ex.StackTrace, LogLevel.Errors, TraceEventType.Error)
                                End Try
                            Next
                        End Using
                End Select
            Catch ex As Exception
                Call Log.AddException(ex, " User: " & credentials.User & " Database: " & credentials.DatabaseNumber.ToString(), LogLevel.Errors, TraceEventType.Error)
                Throw
            End Try

            ' Reached only when no exception left the Select; an empty input list gives an empty
            ' response list, and for Constituents it still calls CompleteBulkProcessing.
            Return response
        End Function

        ''' <summary>
        ''' Writes one record with the same type-to-helper mapping as the bulk method, minus the
        ''' Else fallback and CompleteBulkProcessing. An unlisted record type returns without doing
        ''' anything, and failures propagate to the caller instead of becoming a ReturnCode.
        ''' </summary>
        Public Shared Sub SetRecordDetails(ByVal credentials As UserCredentials, ByVal recordType As RecordType, ByVal fields As List(Of Field), ByVal attributes As List(Of Global.Eltelix.WebServices.DTO.RE.Attribute), ByVal universalVersion As Integer, ByVal localVersion As Integer)
            Try
                ' No Case Else here, so the call succeeds silently for any type outside the five
                ' listed.
                Select Case recordType
                    Case RecordType.Constituents
                        Using requestHelper As New ConstituentRequestSet(credentials)
                            ' A fresh ConstituentRequestSet is created for this single record and
                            ' disposed right after.
                            requestHelper.SetRecordDetails(fields, attributes, universalVersion, localVersion)
                        End Using
                    Case RecordType.Payments
                        Using requestHelper As New GiftRequest(credentials)
                            requestHelper.SetRecordDetails_Payment(fields, attributes, universalVersion, localVersion)
                        End Using
                    Case RecordType.PaymentPlans
                        Using requestHelper As New GiftRequest(credentials)
                            requestHelper.SetRecordDetails_Recurring(fields, attributes, universalVersion, localVersion)
                        End Using
                    Case RecordType.TeamRaiser
                        Using requestHelper As New GiftRequest(credentials)
                            requestHelper.SetRecordDetails_TeamRaiserRegistration(fields, attributes, universalVersion, localVersion)
                        End Using
                    Case RecordType.CorporateEventAttendee
                        Using requestHelper As New AttendeeRequest(credentials)
                            requestHelper.SetRecordDetails(fields, attributes, universalVersion, localVersion)
                        End Using
                End Select
            Catch ex As Exception
                ' Unlike the other methods, this log entry appends the stack trace after " set: ",
                ' so single-record write failures carry the call path in the context text.
                Call Log.AddException(ex, " User: " & credentials.User & " Database: " & credentials.DatabaseNumber.ToString() & " set: " & ex.StackTrace, LogLevel.Errors, TraceEventType.Error)
                Throw
            End Try
        End Sub

        ''' <summary>
        ''' Only constituent confirmations are forwarded; every other record type returns without
        ''' error and without contacting any helper.
        ''' </summary>
        Public Shared Sub ConfirmChangedRecords(ByVal credentials As UserCredentials, ByVal recordType As RecordType, ByVal records As List(Of RecordStatus))
            Try
                Select Case recordType
                    Case RecordType.Constituents
                        ' Confirmation uses ConstituentRequest, a different class from the
                        ' ConstituentRequestGet that produced the changed records, so whatever
                        ' ties the two together lives outside this class.
                        Using constituentRequest As New ConstituentRequest(credentials)
                            constituentRequest.ConfirmChangedRecords(records)
                        End Using
                End Select
            Catch ex As Exception
                Call Log.AddException(ex, " User: " & credentials.User & " Database: " & credentials.DatabaseNumber.ToString(), LogLevel.Errors, TraceEventType.Error)
                Throw
            End Try
        End Sub

        ''' <summary>
        ''' Takes no record type and always goes through ConstituentRequest; the returned list comes
        ''' straight from the helper.
        ''' </summary>
        Public Shared Function GetMatchedRecords(ByVal credentials As UserCredentials, ByVal records As List(Of MatchedRecordInformation)) As List(Of MatchedRecordInformation)
            Try
                If Log.LogLevel >= LogLevel.All Then
                    Log.AddEntry("Method: " & "GetMatchedRecords" & " User: " & credentials.User & " Database: " & credentials.DatabaseNumber.ToString() & " Records: " & records.Count.ToString(), LogLevel.All)
                End If

                ' The log entry above is written before the helper is created, so a construction
                ' failure still leaves a record of the request with its record count.
                Using constituentRequest As New ConstituentRequest(credentials)
                    Return constituentRequest.GetMatchedRecords(records)
                End Using

            Catch ex As Exception
                Call Log.AddException(ex, " User: " & credentials.User & " Database: " & credentials.DatabaseNumber.ToString(), LogLevel.Errors, TraceEventType.Error)
                Throw
            End Try
        End Function

        Public Shared Function GetAttributeTypes(ByVal credentials As UserCredentials, ByVal recordType As AttributeRecordType) As List(Of AttributeType)
            Try
                ' The AttributeRecordType value is passed through unchanged; this class does no
                ' filtering of its own.
                Using requestHelper As New AttributeRequest(credentials)
                    Return requestHelper.GetAttributeTypes(recordType)
                End Using
            Catch ex As Exception
                Call Log.AddException(ex, " User: " & credentials.User & " Database: " & credentials.DatabaseNumber.ToString(), LogLevel.Errors, TraceEventType.Error)
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Returns the helper's ServiceCallResponse as is, so success or failure of the mapping is
        ''' reported by the helper and not by an exception here.
        ''' </summary>
        Public Shared Function SetAttributeTypeMapping(ByVal credentials As UserCredentials, ByVal attributeTypeIds As List(Of Integer)) As ServiceCallResponse
            Try
                Using requestHelper As New AttributeRequest(credentials)
                    Return requestHelper.SetAttributeTypeMapping(attributeTypeIds)
                End Using
            Catch ex As Exception
                Call Log.AddException(ex, " User: " & credentials.User & " Database: " & credentials.DatabaseNumber.ToString(), LogLevel.Errors, TraceEventType.Error)
                Throw
            End Try
        End Function

        Public Shared Function GetCampaigns(ByVal credentials As UserCredentials, ByVal fundId As Integer, ByVal appealId As Integer) As List(Of Campaign)
            Try
                ' Campaign, fund, appeal and package lookups each create their own
                ' CampaignsUnlimited instance per call. The two filter ids are forwarded in the
                ' order the helper expects: for GetCampaigns fund then appeal, for GetFunds
                ' campaign then appeal, for GetAppeals campaign then fund.
                Using campaignRequest As New CampaignsUnlimited(credentials)
                    Return campaignRequest.GetCampaigns(fundId, appealId)
                End Using
            Catch ex As Exception
                Call Log.AddException(ex, " User: " & credentials.User & " Database: " & credentials.DatabaseNumber.ToString(), LogLevel.Errors, TraceEventType.Error)
                Throw
            End Try
        End Function

        Public Shared Function GetFunds(ByVal credentials As UserCredentials, ByVal campaignId As Integer, ByVal appealId As Integer) As List(Of Fund)
            Try
                Using campaignRequest As New CampaignsUnlimited(credentials)
                    Return campaignRequest.GetFunds(campaignId, appealId)
                End Using
            Catch ex As Exception
                Call Log.AddException(ex, " User: " & credentials.User & " Database: " & credentials.DatabaseNumber.ToString(), LogLevel.Errors, TraceEventType.Error)
                Throw
            End Try
        End Function

        Public Shared Function GetAppeals(ByVal credentials As UserCredentials, ByVal campaignId As Integer, ByVal fundId As Integer) As List(Of Appeal)
            Try
                Using campaignRequest As New CampaignsUnlimited(credentials)
                    Return campaignRequest.GetAppeals(campaignId, fundId)
                End Using
            Catch ex As Exception
                Call Log.AddException(ex, " User: " & credentials.User & " Database: " & credentials.DatabaseNumber.ToString(), LogLevel.Errors, TraceEventType.Error)
                Throw
            End Try
        End Function

        Public Shared Function GetPackages(ByVal credentials As UserCredentials, ByVal appealId As Integer) As List(Of Package)
            Try
                Using campaignRequest As New CampaignsUnlimited(credentials)
                    ' Packages are filtered by appeal id alone.
                    Return campaignRequest.GetPackages(appealId)
                End Using
            Catch ex As Exception
                Call Log.AddException(ex, " User: " & credentials.User & " Database: " & credentials.DatabaseNumber.ToString(), LogLevel.Errors, TraceEventType.Error)
                Throw
            End Try
        End Function

        Public Shared Function GetStaticCodeTableEntries(ByVal credentials As UserCredentials, ByVal tableNumber As Integer) As List(Of TableEntry)
            Try
                ' The static tables go through CommonRequest, which is built from a
                ' ContextCredentials that pairs the credentials with CallerContext.LoContext
                ' rather than from the bare credentials.
                Using request As New CommonRequest(New ContextCredentials(credentials, CallerContext.LoContext))
                    ' CType from Integer to an enum does not check that the value is a defined
                    ' member, so any integer reaches the helper as an EStaticTableNumbers value.
                    Return request.GetStaticCodeTableEntriesEx(CType(tableNumber, EStaticTableNumbers))
                End Using
            Catch ex As Exception
                Call Log.AddException(ex, " User: " & credentials.User & " Database: " & credentials.DatabaseNumber.ToString(), LogLevel.Errors, TraceEventType.Error)
                Throw
            End Try
        End Function

        Public Shared Function GetCodeTableEntries(ByVal credentials As UserCredentials, ByVal tableNumber As Integer) As List(Of TableEntry)
            Try
                Using campaignRequest As New CampaignsUnlimited(credentials)
                    ' The same unchecked Integer-to-enum conversion applies here with
                    ' ECodeTableNumbers, but the lookup uses CampaignsUnlimited instead of
                    ' CommonRequest.
                    Return campaignRequest.GetCodeTableEntriesEx(CType(tableNumber, ECodeTableNumbers))
                End Using
            Catch ex As Exception
                Call Log.AddException(ex, " User: " & credentials.User & " Database: " & credentials.DatabaseNumber.ToString(), LogLevel.Errors, TraceEventType.Error)
                Throw
            End Try
        End Function

        Public Shared Function GetQueries(ByVal credentials As UserCredentials, ByVal category As String) As List(Of Query)
            Try
                Using requestHelper As New QueryRequest(New ContextCredentials(credentials, CallerContext.LoContext))
                    ' The query type is fixed by converting 18 to bbQueryTypes, so callers choose
                    ' only the category string and cannot ask for a different query type.
                    Return requestHelper.GetQueries(category, CType(18, bbQueryTypes))
                End Using
            Catch ex As Exception
                Call Log.AddException(ex, " User: " & credentials.User & " Database: " & credentials.DatabaseNumber.ToString(), LogLevel.Errors, TraceEventType.Error)
                Throw
            End Try
        End Function

        ''' <summary>
        ''' queryResultId is ByRef and is handed on as is to the helper, so any value the helper
        ''' writes back through its own by-reference parameter reaches the caller's variable.
        ''' </summary>
        Public Shared Function GetPagedQueryResults(ByVal credentials As UserCredentials, ByVal queryId As Integer, ByVal pageNumber As Integer, ByVal pageSize As Integer, ByRef queryResultId As Integer) As Integer()
            Try
                If Log.LogLevel >= LogLevel.All Then
                    ' Page number, page size and query id are logged before the call, which lets a
                    ' failed page be matched to its request in the log.
                    Log.AddEntry("Method: " & "GetPagedQueryResults" & " User: " & credentials.User & " Database: " & credentials.DatabaseNumber.ToString() & " queryId: " & queryId.ToString() & " pageNumber: " & pageNumber.ToString() & " pageSize: " & pageSize.ToString(), LogLevel.All)
                End If

                Using requestHelper As New QueryRequest(New ContextCredentials(credentials, CallerContext.LoContext))
                    ' The last argument is fixed at 1200 for every call; pageNumber and pageSize
                    ' go to the helper without any range check here.
                    Return requestHelper.GetPagedQueryResults(queryId, pageNumber, pageSize, queryResultId, 1200)
                End Using
            Catch ex As Exception
                Call Log.AddException(ex, " User: " & credentials.User & " Database: " & credentials.DatabaseNumber.ToString(), LogLevel.Errors, TraceEventType.Error)
                Throw
            End Try
        End Function

        Public Shared Function GetPhoneTypes(ByVal credentials As UserCredentials) As List(Of TableEntryMapping)
            Try
                Using requestHelper As New PhoneRequest(credentials)
                    ' Phone and email types come back as TableEntryMapping lists, the same shape
                    ' the matching Set methods accept, so a caller can read the list, edit it and
                    ' send it back.
                    Return requestHelper.GetPhoneTypes()
                End Using
            Catch ex As Exception
                Call Log.AddException(ex, " User: " & credentials.User & " Database: " & credentials.DatabaseNumber.ToString(), LogLevel.Errors, TraceEventType.Error)
                Throw
            End Try
        End Function

        Public Shared Function SetPhoneTypeMappings(ByVal credentials As UserCredentials, ByVal phoneTypes As List(Of TableEntryMapping)) As ServiceCallResponse
            Try
                Using requestHelper As New PhoneRequest(credentials)
                    ' The mapping list is passed on whole; the helper's ServiceCallResponse, not
                    ' an exception, reports the result of the write.
                    Return requestHelper.SetPhoneTypeMappings(phoneTypes)
                End Using
            Catch ex As Exception
                Call Log.AddException(ex, " User: " & credentials.User & " Database: " & credentials.DatabaseNumber.ToString(), LogLevel.Errors, TraceEventType.Error)
                Throw
            End Try
        End Function

        Public Shared Function GetEmailTypes(ByVal credentials As UserCredentials) As List(Of TableEntryMapping)
            Try
                Using requestHelper As New EmailRequest(credentials)
                    Return requestHelper.GetEmailTypes()
                End Using
            Catch ex As Exception
                Call Log.AddException(ex, " User: " & credentials.User & " Database: " & credentials.DatabaseNumber.ToString(), LogLevel.Errors, TraceEventType.Error)
                Throw
            End Try
        End Function

        Public Shared Function SetEmailTypeMappings(ByVal credentials As UserCredentials, ByVal emailTypes As List(Of TableEntryMapping)) As ServiceCallResponse
            Try
                ' Mirrors SetPhoneTypeMappings, with EmailRequest as the helper for email types.
                Using requestHelper As New EmailRequest(credentials)
                    Return requestHelper.SetEmailTypeMappings(emailTypes)
                End Using
            Catch ex As Exception
                Call Log.AddException(ex, " User: " & credentials.User & " Database: " & credentials.DatabaseNumber.ToString(), LogLevel.Errors, TraceEventType.Error)
                Throw
            End Try
        End Function

    End Class
End Namespace
