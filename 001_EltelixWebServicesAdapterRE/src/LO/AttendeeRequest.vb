' Turns one inbound list of keyed fields for an event attendee into a calendar event registration
' plus a companion gift transaction, then writes them to the database. SetRecordDetails is the
' entry point: it logs the input, proceeds only when the context reports event management, maps
' each field key onto one or both transactions, and fills in the date, country and street block.
' It then inserts an attendee row and, depending on the amount, the transaction ID and what
' already exists, saves a new transaction or updates an existing one. The helpers each open their
' own connection from REContext, and a history line is written to LuminateLog at the end.
Imports Eltelix.WebServices.Adapter.RE.LO.Data
Imports System.Linq

Namespace LO
    ''' <summary>
    ''' Builds and stores attendee registrations; the gift transaction made alongside supplies
    ''' donor, address, date and payment data to the registration save.
    ''' </summary>
    Friend NotInheritable Class AttendeeRequest
        Inherits RequestBase
        Public Sub New(credentials As Eltelix.WebServices.DTO.UserCredentials)
            MyBase.New(credentials)
        End Sub
        
        ''' <summary>
        ''' Reads fields by key and ignores unknown keys; attributes go only to the debug log. The
        ''' two version numbers are stamped on the gift and shared with the registration.
        ''' </summary>
        Friend Sub SetRecordDetails(fields As List(Of Eltelix.WebServices.DTO.RE.LO.Field), ByVal attributes As List(Of DTO.RE.Attribute), universalVersion As Integer, localVersion As Integer)
            ' The input is logged before the product check, so calls that end up doing nothing are
            ' still recorded.
            SaveDebugTransaction("DEBUG ATTENDEE - Inbound", fields, attributes, universalVersion, localVersion)

            ' When REContext is Nothing or the indexer returns false for event management, nothing
            ' is stored and no history line is written.
            If Not (REContext Is Nothing) AndAlso REContext(Eltelix.PIA.RE7.BBInterfaces.EBBProductTypes.eProdTypeEventMgt) Then
                Dim registrationTransaction As New LOCalendarEventRegistrationTransaction()
                Dim giftTransaction As GiftTransaction = CreateNewBasicGiftTransaction()
                Dim ticketInformation As New TicketInformation()

                giftTransaction.Version.UniversalVersion = universalVersion
                giftTransaction.Version.LocalVersion = localVersion

                ' Copies the version and origin set on the gift, so both transactions carry the
                ' same version numbers, transaction date and assembly version.
                registrationTransaction.Version = giftTransaction.Version
                registrationTransaction.Origin = giftTransaction.Origin

                ' Street lines are gathered in locals and joined after the loop, because the
                ' donor's StreetAddress is overwritten with the joined block at the end.
                Dim addressLine1 As String = String.Empty
                Dim addressLine2 As String = String.Empty
                Dim addressLine3 As String = String.Empty
                Dim streetAddress As String = String.Empty

                ' Keys are matched case-insensitively through ToUpper, and blank keys are skipped.
                ' For repeated keys, plain assignments keep the last value, while the date and
                ' address cases keep the first non-blank value.
                For Each field As Eltelix.WebServices.DTO.RE.LO.Field In fields
                    If Not String.IsNullOrWhiteSpace(field.Key) Then
                        Select Case field.Key.ToUpper()
                            Case "EVENTID"
                                ' TryParse writes 0 on failure, so a missing or non-numeric
                                ' EVENTID leaves REEventID at 0 and the store step below is
                                ' skipped.
                                Integer.TryParse(field.Value, registrationTransaction.REEventID)
                                giftTransaction.EEREEventID = registrationTransaction.REEventID
                            Case "ATTENDEETYPE"
                                registrationTransaction.AttendeeType = field.Value
                            Case "CONTACTUNIVERSALID"
                                Integer.TryParse(field.Value, giftTransaction.RERecordID)
                                ' RERecordID comes from TryParse; BackOfficeID is 0 for an empty
                                ' value and otherwise goes through ConvertDatabaseValue.
                                giftTransaction.Donor.BackOfficeID = CInt(IIf(String.IsNullOrEmpty(field.Value), 0, ConvertDatabaseValue(Of Integer)(field.Value)))
                            Case "CONTACTLOCALID"
                                registrationTransaction.LuminateID = field.Value
                                giftTransaction.LuminateID = field.Value
                            Case "LEVELID"
                                ' Keeps at most 60 characters; for example, a 75-character level
                                ' ID is cut to its first 60.
                                If field.Value.Length > 60 Then
                                    registrationTransaction.PriceUnitID = field.Value.Substring(0, 60)
                                Else
                                    registrationTransaction.PriceUnitID = field.Value
                                End If
                            Case "AMOUNTBENEFIT"
                                Decimal.TryParse(field.Value, registrationTransaction.AmountBenefit)
                            Case "AMOUNTTOTAL"
                                Decimal.TryParse(field.Value, registrationTransaction.AmountTotal)
                            Case "GUESTCOUNT"
                                Integer.TryParse(field.Value, registrationTransaction.GuestCount)
                            Case "AMOUNTTAXDEDUCTIBLE"
                                Decimal.TryParse(field.Value, registrationTransaction.AmountDeductible)
                            Case "CONVIOTRANSACTIONID"
                                registrationTransaction.ConvioTransactionID = field.Value
                                giftTransaction.Gift.LuminateGiftID = field.Value
                            Case "QPMATTENDEELASTNAME"
                                registrationTransaction.LastName = field.Value
                                giftTransaction.Donor.LastName = field.Value
                            Case "QPMATTENDEEFIRSTNAME"
                                registrationTransaction.FirstName = field.Value
                                giftTransaction.Donor.FirstName = field.Value
                            Case "CONTACTEMAIL"
                                registrationTransaction.Email = field.Value
                            Case "TICKETCLASSNAME"
                                ' Ticket class names are cut to 61 characters, one more than the
                                ' level ID limit.
                                If field.Value.Length > 61 Then
                                    registrationTransaction.TicketType = field.Value.Substring(0, 61)
                                Else
                                    registrationTransaction.TicketType = field.Value
                                End If
                            Case "RELATEDEVENTATTENDEEMESSAGEIDS"
                                registrationTransaction.RelatedAttendees = field.Value
                            Case "INTERACTIONID"
                                Integer.TryParse(field.Value, registrationTransaction.InteractionID)
                            Case "LOCALID"
                                registrationTransaction.LuminateAttendeeId = field.Value
                            Case "SURVEYDATA"
                                ' The parsed surveys are shared by both transactions, and the raw
                                ' value is kept in streetAddress, which is later passed as the
                                ' survey data argument of StoreEventAttendeeData.
                                registrationTransaction.Surveys = GetSurveyData(field.Value, giftTransaction)
                                giftTransaction.Gift.Surveys = registrationTransaction.Surveys
                                streetAddress = field.Value
                            Case "CONVIOTRANSACTIONDATE"
                                ' Only the first non-blank transaction date is used, formatted
                                ' through Common.FormatLuminateValue(Of Date).
                                If String.IsNullOrWhiteSpace(giftTransaction.Gift.GiftDate) Then
                                    giftTransaction.Gift.GiftDate = Common.FormatLuminateValue(Of Date)(field.Value)
                                End If
                            Case "CONTACTADDRESS"
                                registrationTransaction.Address = field.Value
                            Case "BILLINGSTREET1", "CONTACTSTREET1"
                                ' Billing and contact keys share one slot, so whichever non-blank
                                ' street comes first in list order wins; for example,
                                ' BILLINGSTREET1 "1 Main" followed by CONTACTSTREET1 "2 Oak" keeps
                                ' "1 Main".
                                If String.IsNullOrWhiteSpace(giftTransaction.Donor.Address.StreetAddress) Then
                                    giftTransaction.Donor.Address.StreetAddress = field.Value
                                    addressLine1 = field.Value
                                End If
                            ' Lines two and three follow the same first-non-blank rule, tracked
                            ' only in the locals.
                            Case "BILLINGSTREET2", "CONTACTSTREET2"
                                If String.IsNullOrWhiteSpace(addressLine2) Then
                                    addressLine2 = field.Value
                                End If
                            Case "BILLINGSTREET3", "CONTACTSTREET3"
                                If String.IsNullOrWhiteSpace(addressLine3) Then
                                    addressLine3 = field.Value
                                End If
                            ' City, state, ZIP and country also keep the first non-blank value
                            ' from either the billing or the contact key.
                            Case "BILLINGCITY", "CONTACTCITY"
                                If String.IsNullOrWhiteSpace(giftTransaction.Donor.Address.City) Then
                                    giftTransaction.Donor.Address.City = field.Value
                                End If
                            Case "BILLINGSTATE", "CONTACTSTATEPROV"
                                If String.IsNullOrWhiteSpace(giftTransaction.Donor.Address.State) Then
                                    giftTransaction.Donor.Address.State = field.Value
                                End If
                            Case "BILLINGPOSTALCODE", "CONTACTZIP"
                                If String.IsNullOrWhiteSpace(giftTransaction.Donor.Address.ZIP) Then
                                    giftTransaction.Donor.Address.ZIP = field.Value
                                End If
                            Case "BILLINGCOUNTRY", "CONTACTCOUNTRY"
                                If String.IsNullOrWhiteSpace(giftTransaction.Donor.Address.Country) Then
                                    giftTransaction.Donor.Address.Country = field.Value
                                End If
                        End Select
                    End If
                Next
                ' Set to True here, so the country fallback in FixUpTransactionAddressFields runs
                ' whenever the country is still blank.
                Dim dirtyAddress As Boolean = True
                If String.IsNullOrWhiteSpace(giftTransaction.Gift.GiftDate) Then
                    ' Clears cached time zone data before reading today's local date, so a time
                    ' zone change on the machine is picked up; the date is written in the current
                    ' culture's short format.
                    TimeZoneInfo.ClearCachedData()
                    giftTransaction.Gift.GiftDate = DateTime.Today.ToShortDateString()
                End If

                ' Labels the gift with a fixed donation type for every registration handled here.
                giftTransaction.Gift.LuminateDonationType = "Calendar Event Registration"
                ' The country fallback runs first, then the street is replaced by the joined
                ' lines; for example, "1 Main", "", "Apt 2" become "1 Main" and "Apt 2" separated
                ' by CRLF.
                FixUpTransactionAddressFields(giftTransaction, dirtyAddress, BuildAddressBlock(addressLine1, addressLine2, addressLine3))

                Dim processed As Boolean = True
                ' A form name ending in "Offline Gift" marks the save as not processed; any other
                ' name, or a blank one, leaves processed True.
                If (Not String.IsNullOrWhiteSpace(giftTransaction.Gift.LuminateDonationFormName) AndAlso giftTransaction.Gift.LuminateDonationFormName.EndsWith("Offline Gift")) Then
                    processed = False
                End If

                Dim paymentType As Integer = 0

                ' The payment type is worked out from the filled gift and passed only to
                ' SaveTransaction.
                paymentType = GetRePaymentType(giftTransaction)

                ' With no positive event ID nothing is stored, though the history line below is
                ' still written.
                If registrationTransaction.REEventID > 0 Then
                    ' An attendee row is inserted before either branch is tested, with the
                    ' processed date and user filled in and the transaction ID used as the gift
                    ' ID.
                    Call StoreEventAttendeeData("C35B3AFF-E7F3-4940-9F22-914A61982D6F", registrationTransaction, giftTransaction.RERecordID, registrationTransaction.LuminateID, registrationTransaction.ConvioTransactionID, True, streetAddress)

                    ' A new transaction is saved only for a free registration (total at or below
                    ' 0) with no transaction ID and no existing row. For example, a Ticket with
                    ' total 0 and InteractionID 42 not yet stored for the event is saved.
                    If registrationTransaction.AmountTotal <= 0 AndAlso String.IsNullOrWhiteSpace(registrationTransaction.ConvioTransactionID) AndAlso Not RegExists(registrationTransaction, False) Then
                        registrationTransaction.RegistrationFee = giftTransaction
                        ' GiftStatus yields 1 or 0, and the value is passed to SaveTransaction as
                        ' text.
                        Dim isArrived As Integer = GiftStatus(registrationTransaction)
                        ' Any "Z" in the gift date is removed before the date is passed on.
                        Call SaveTransaction("C35B3AFF-E7F3-4940-9F22-914A61982D6F", registrationTransaction, giftTransaction.RERecordID, registrationTransaction.LuminateID, Nothing, Nothing, Nothing, False, registrationTransaction.InteractionID.ToString(), isArrived.ToString(), registrationTransaction.REEventID.ToString(), giftTransaction.Gift.GiftDate.Replace("Z", ""), registrationTransaction.REEventID.ToString(), giftTransaction.Gift.AppealID.ToString(), Nothing, Nothing, processed, False, paymentType, False, False, Nothing, Nothing)
                    ElseIf Not String.IsNullOrWhiteSpace(registrationTransaction.ConvioTransactionID) AndAlso RegExists(registrationTransaction, True) Then
                        Dim isArrived As Integer = GiftStatus(registrationTransaction)
                        If isArrived = 1 Then
                            UpdateTransaction("C35B3AFF-E7F3-4940-9F22-914A61982D6F", registrationTransaction, 1, 0)
                        End If
                    End If
                End If

                ' The escaped slashes in the format string give literal slashes whatever the
                ' culture, so the stamp is month/day/two-digit year plus 24-hour time.
                Dim historyMsg As String = String.Format("{0}: CAL: ", DateTime.Now.ToString("MM\/dd\/yy HH:mm"))
                historyMsg += " RecId:" & giftTransaction.RERecordID & " LumID:" & giftTransaction.LuminateID
                ' History rows from this class use type 4, which also selects the rows trimmed in
                ' UpdateIncomingRecord.
                Me.UpdateIncomingRecord(historyMsg, 4)
            End If
        End Sub

        ''' <summary>
        ''' Writes one history row and trims older rows of the same type; any exception is
        ''' discarded, so the caller carries on even when logging fails.
        ''' </summary>
        Private Sub UpdateIncomingRecord(message As String, type As Integer)
            Try

                ' The message is sent as a parameter, while the integer type is written into the
                ' SQL text.
                Dim historyPart1 As String = "insert into LuminateLog( DateModified, Message, Type ) values( GetDate(), @MESSAGE," & type.ToString & " )"
                ' When a type passes 2000 rows, the 1000 lowest IDs of that type are deleted; for
                ' example, 2001 rows drop to 1001.
                Dim historyPart2 As String = "; declare @count int set @count = ( select count(*) from luminatelog (nolock) where type = " & type.ToString & " ) if @count > 2000 BEGIN  DELETE FROM luminatelog WHERE id IN (SELECT top 1000 id FROM luminatelog (nolock) where type = " & type.ToString & "  ORDER BY id  )End"

                Using databaseConnection As SqlClient.SqlConnection = REContext.GetDatabaseConnection()
                    Using databaseCommand As SqlClient.SqlCommand = databaseConnection.CreateCommand()
                        databaseCommand.CommandType = CommandType.Text
                        databaseCommand.CommandText = historyPart1 + historyPart2
                        databaseCommand.Parameters.AddWithValue("@MESSAGE", message)
                        databaseCommand.ExecuteNonQuery()
                    End Using
                End Using
            Catch ex As Exception
                'Just swallow the exception
            End Try
        End Sub

        ''' <summary>
        ''' Fills a blank country from the general info field, then sets the street to the given
        ''' block. The street is replaced even when the block is empty, so a street set earlier is
        ''' cleared when all three lines were blank.
        ''' </summary>
        Private Sub FixUpTransactionAddressFields(ByRef trans As GiftTransaction, dirtyAddress As Boolean, addressBlock As String)
            If dirtyAddress AndAlso String.IsNullOrWhiteSpace(trans.Donor.Address.Country) Then
                ' The common code object is initialised with the session context and then closed
                ' down and released through ReleaseComObject once the country has been read.
                Dim commonCodeObject As New PIA.RE7.RELibB.CCommonCode()
                commonCodeObject.Init(REContext.SessionContext)
                trans.Donor.Address.Country = ConvertDatabaseValue(Of String)(CommonCode.GenInfo_GetField(PIA.RE7.RELibB.EGENINFOFields.EGENINFO_COUNTRY))
                commonCodeObject.CloseDown()
                ReleaseComObject(commonCodeObject)
                commonCodeObject = Nothing
            End If
            trans.Donor.Address.StreetAddress = addressBlock
        End Sub

        ''' <summary>
        ''' Joins the non-blank lines with CRLF and skips blank ones, so no empty rows appear; for
        ''' example, "", "Suite 5", "Floor 2" gives "Suite 5", CRLF, "Floor 2", and three blanks
        ''' give "".
        ''' </summary>
        Friend Shared Function BuildAddressBlock(addressLine1 As String, addressLine2 As String, addressLine3 As String) As String
            Dim addressBlock As String = ""
            If Not String.IsNullOrWhiteSpace(addressLine1) Then
                addressBlock = addressLine1
            End If

            If Not String.IsNullOrWhiteSpace(addressLine2) Then
                If Not String.IsNullOrWhiteSpace(addressBlock) Then
                    addressBlock &= vbCrLf
                End If
                addressBlock &= addressLine2
            End If

            If Not String.IsNullOrWhiteSpace(addressLine3) Then
                If Not String.IsNullOrWhiteSpace(addressBlock) Then
                    addressBlock &= vbCrLf
                End If
                addressBlock &= addressLine3
            End If
            Return addressBlock
        End Function

        ''' <summary>
        ''' Looks for a non-deleted LuminateTransaction row of the two listed transaction types for
        ''' the event. With isGift it matches on the gift ID; otherwise a Ticket matches on
        ''' interaction ID, and RSVP or any other attendee type matches on LuminateID. Any error
        ''' returns False, which the caller reads as no row.
        ''' </summary>
        Private Function RegExists(trans As LOCalendarEventRegistrationTransaction, isGift As Boolean) As Boolean
            Try
                Using databaseConnection As SqlClient.SqlConnection = REContext.GetDatabaseConnection()
                    Using databaseCommand As SqlClient.SqlCommand = databaseConnection.CreateCommand()
                        databaseCommand.CommandType = CommandType.Text
                        If isGift Then
                            databaseCommand.CommandText = "select top 1 ID from dbo.LuminateTransaction (nolock) where LuminateGiftID = @LUMINATEGIFTID and eventid = @EVENTID and IsDeleted = 0 and TransactionType in ( '9DC7AD6E-BDAD-4704-A719-4610D665B33A', 'C35B3AFF-E7F3-4940-9F22-914A61982D6F' ) "
                            databaseCommand.Parameters.AddWithValue("@LUMINATEGIFTID", trans.ConvioTransactionID)
                            databaseCommand.Parameters.AddWithValue("@EVENTID", trans.REEventID)
                        ElseIf Not isGift AndAlso trans.AttendeeType = "Ticket" Then
                            databaseCommand.CommandText = "select top 1 ID from dbo.LuminateTransaction (nolock) where interactionid = @INTERACTIONID and eventid = @EVENTID  and IsDeleted = 0 and TransactionType in ( '9DC7AD6E-BDAD-4704-A719-4610D665B33A', 'C35B3AFF-E7F3-4940-9F22-914A61982D6F' ) "
                            databaseCommand.Parameters.AddWithValue("@INTERACTIONID", trans.InteractionID)
                            databaseCommand.Parameters.AddWithValue("@EVENTID", trans.REEventID)
                        ElseIf Not isGift AndAlso trans.AttendeeType = "RSVP" Then
                            databaseCommand.CommandText = "select top 1 ID from dbo.LuminateTransaction (nolock) where LuminateID = @LUMINATEID and eventid = @EVENTID  and IsDeleted = 0 and TransactionType in ( '9DC7AD6E-BDAD-4704-A719-4610D665B33A', 'C35B3AFF-E7F3-4940-9F22-914A61982D6F' ) "
                            databaseCommand.Parameters.AddWithValue("@LUMINATEID", trans.LuminateID)
                            databaseCommand.Parameters.AddWithValue("@EVENTID", trans.REEventID)
                        Else
                            databaseCommand.CommandText = "select top 1 ID from dbo.LuminateTransaction (nolock) where LuminateID = @LUMINATEID and eventid = @EVENTID  and IsDeleted = 0 and TransactionType in ( '9DC7AD6E-BDAD-4704-A719-4610D665B33A', 'C35B3AFF-E7F3-4940-9F22-914A61982D6F' ) "
                            databaseCommand.Parameters.AddWithValue("@LUMINATEID", trans.LuminateID)
                            databaseCommand.Parameters.AddWithValue("@EVENTID", trans.REEventID)
                        End If
                        ' ExecuteScalar returns nothing when no row matches, and that is reported
                        ' as not found.
                        If CStr(databaseCommand.ExecuteScalar()) Is Nothing Then
                            Return False
                        End If
                        Return True
                    End Using
                End Using
            Catch ex As Exception
                Return False
            End Try
        End Function
        ''' <summary>
        ''' Inserts one LuminateEventAttendee row holding the serialized registration in Data and
        ''' selected fields in their own columns; blank strings are stored as NULL.
        ''' </summary>
        Private Function StoreEventAttendeeData(transactionType As String, trans As LOCalendarEventRegistrationTransaction, recordID As Integer, luminateRecordID As String, Optional luminateGiftId As String = "0", Optional automaticProcessed As Boolean = False, Optional surveyDataJson As String = "") As Boolean

            Using databaseConnection As SqlClient.SqlConnection = REContext.GetDatabaseConnection()
                Using databaseCommand As SqlClient.SqlCommand = databaseConnection.CreateCommand()
                    databaseCommand.CommandType = CommandType.Text
                    databaseCommand.CommandText = "INSERT INTO [dbo].[LuminateEventAttendee]([TransactionType],[Data],[RecordID],[LuminateID],[LuminateGiftID],[ProcessedDate],[ProcessedUserID],[InteractionID],[LuminateAttendeeID],[RelatedEventAttendees],[tickettype],[amounttotal],[counttype],[ReEventID],[SurveyData],[receiptamount],[unitidentifier]) VALUES (@TYPE, @DATA, @RECORDID, @LUMINATEID, @LUMINATEGIFTID, @PROCESSEDDATE, @PROCESSEDUSERID, @INTERACTIONID, @LUMINATEATTENDEEID, @RELATEDEVENTATTENDEES, @TICKETTYPE, @AMOUNTTOTAL, @COUNTTYPE, @REEVENTID, @SURVEYDATA, @RECEIPTAMOUNT,@UNITIDENTIFIER)"
                    databaseCommand.Parameters.AddWithValue("@TYPE", transactionType)
                    databaseCommand.Parameters.AddWithValue("@DATA", Serialize(trans))
                    databaseCommand.Parameters.AddWithValue("@RECORDID", recordID)
                    databaseCommand.Parameters.AddWithValue("@LUMINATEID", IIf(String.IsNullOrEmpty(luminateRecordID), DBNull.Value, luminateRecordID))
                    databaseCommand.Parameters.AddWithValue("@LUMINATEGIFTID", IIf(Not String.IsNullOrWhiteSpace(luminateGiftId), luminateGiftId, DBNull.Value))
                    ' The processed date and user are filled only when automaticProcessed is set,
                    ' and otherwise both are NULL.
                    databaseCommand.Parameters.AddWithValue("@PROCESSEDDATE", IIf(automaticProcessed, DateTime.Now, DBNull.Value))
                    databaseCommand.Parameters.AddWithValue("@PROCESSEDUSERID", IIf(automaticProcessed, REContext.UserId, DBNull.Value))
                    ' A number's ToString is never blank, so the interaction ID, amounts, guest
                    ' count and event ID are always written as values, such as 0 after a failed
                    ' parse, rather than NULL.
                    databaseCommand.Parameters.AddWithValue("@INTERACTIONID", IIf(Not String.IsNullOrWhiteSpace(trans.InteractionID.ToString()), trans.InteractionID, DBNull.Value))
                    databaseCommand.Parameters.AddWithValue("@LUMINATEATTENDEEID", IIf(Not String.IsNullOrWhiteSpace(trans.LuminateAttendeeId), trans.LuminateAttendeeId, DBNull.Value))
                    databaseCommand.Parameters.AddWithValue("@RELATEDEVENTATTENDEES", IIf(Not String.IsNullOrWhiteSpace(trans.RelatedAttendees), trans.RelatedAttendees, DBNull.Value))
                    databaseCommand.Parameters.AddWithValue("@TICKETTYPE", IIf(Not String.IsNullOrWhiteSpace(trans.TicketType), trans.TicketType, DBNull.Value))
                    ' The total, guest count and receipt amount are sent as strings, while the
                    ' interaction and event IDs are sent as numbers.
                    databaseCommand.Parameters.AddWithValue("@AMOUNTTOTAL", IIf(Not String.IsNullOrWhiteSpace(trans.AmountTotal.ToString), trans.AmountTotal.ToString, DBNull.Value))
                    databaseCommand.Parameters.AddWithValue("@COUNTTYPE", IIf(Not String.IsNullOrWhiteSpace(trans.GuestCount.ToString), trans.GuestCount.ToString, DBNull.Value))
                    databaseCommand.Parameters.AddWithValue("@REEVENTID", IIf(Not String.IsNullOrWhiteSpace(trans.REEventID.ToString), trans.REEventID, DBNull.Value))
                    databaseCommand.Parameters.AddWithValue("@SURVEYDATA", IIf(Not String.IsNullOrWhiteSpace(surveyDataJson), surveyDataJson, DBNull.Value))
                    databaseCommand.Parameters.AddWithValue("@RECEIPTAMOUNT", IIf(Not String.IsNullOrWhiteSpace(trans.AmountDeductible.ToString), trans.AmountDeductible.ToString, DBNull.Value))
                    databaseCommand.Parameters.AddWithValue("@UNITIDENTIFIER", IIf(Not String.IsNullOrWhiteSpace(trans.PriceUnitID), trans.PriceUnitID, DBNull.Value))
                    databaseCommand.ExecuteNonQuery()
                End Using
            End Using
            Return False
        End Function
        ''' <summary>
        ''' Asks a stored procedure for arrival status, by interaction ID when it is positive and
        ''' otherwise by related attendees and LuminateID, always scoped to the event. It returns 1
        ''' only when the procedure's result converts to 0; any other result, or any exception,
        ''' gives 0.
        ''' </summary>
        Private Function GiftStatus(trans As LOCalendarEventRegistrationTransaction) As Integer
            Try
                Using connection As SqlClient.SqlConnection = REContext.GetDatabaseConnection()
                    Using command As SqlClient.SqlCommand = connection.CreateCommand()
                        command.CommandType = CommandType.StoredProcedure
                        If trans.InteractionID > 0 Then
                            command.CommandText = "usp_get_attendee_arrival"
                            command.Parameters.AddWithValue("@interactionid", trans.InteractionID)
                        Else
                            command.CommandText = "usp_get_attendee_arrival_by_attendees"
                            command.Parameters.AddWithValue("@eventattendees", trans.RelatedAttendees)
                            command.Parameters.AddWithValue("@luminateid", trans.LuminateID)
                        End If
                        command.Parameters.AddWithValue("@eventid", trans.REEventID)
                        Dim isArrived As Integer = CInt(command.ExecuteScalar())
                        If isArrived = 0 Then
                            Return 1
                        End If
                    End Using
                End Using
            Catch ex As Exception
                Return 0
            End Try
            Return 0
        End Function

#Region " Creating Standard Transaction Information "

        ''' <summary>
        ''' Creates a gift with every nested object in place, so SetRecordDetails can set donor,
        ''' address and gift members directly. The origin records the executing assembly's version
        ''' and the current time.
        ''' </summary>
        Private Function CreateNewBasicGiftTransaction() As GiftTransaction
            Dim newGiftTrans As New GiftTransaction()
            newGiftTrans.Origin = New OriginInformation()
            newGiftTrans.Origin.TransactionVersion = System.Reflection.Assembly.GetExecutingAssembly().GetName().Version.ToString()
            newGiftTrans.Origin.TransactionDate = DateTime.Now
            newGiftTrans.Version = New VersionInformation()
            newGiftTrans.Donor = New DonorInformation()
            newGiftTrans.Gift = New GiftInformation()
            newGiftTrans.Gift.Check = New GiftInformation.CheckInformation()
            newGiftTrans.Donor.Address = New AddressInformation()
            newGiftTrans.Gift.DirectDebit = New GiftInformation.DirectDebitInformation()
            Return newGiftTrans
        End Function
#End Region

    End Class
End Namespace
