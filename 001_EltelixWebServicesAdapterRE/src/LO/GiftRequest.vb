' Turns an inbound list of key/value fields into a GiftTransaction for a one-time gift, a
' recurring gift or an event registration, hands it to SaveTransaction, and then writes a one-line
' summary to the LuminateLog table. Each SetRecordDetails_ entry point builds a new transaction
' and walks the fields once. Every field is first offered to the shared Process...Fields helpers,
' which return True when they claim the key, and only unclaimed keys reach the entry point's own
' Select Case. Street lines and dirty flags are collected in locals during the loop and applied
' afterwards by the FixUp helpers, so those helpers must run after the loop. The _fid1 and _fid2
' fields carry designation IDs from GetDesignations to the SaveTransaction call made later in the
' same SetRecordDetails_Payment call.
Imports System.Data.SqlClient
Imports Eltelix.PIA.RE7.BBREAPI
Imports Eltelix.PIA.RE7.BBInterfaces
Imports Eltelix.WebServices.DTO
Imports Eltelix.WebServices.DTO.RE
Imports Eltelix.WebServices.DTO.RE.LO
Imports System.Text.RegularExpressions
Imports Eltelix.WebServices.Adapter.RE.LO.Data

Namespace LO
''' <summary>
''' Keeps per-request state (_fid1, _fid2, _isOnline, _isTribute, _settledStatus) in instance fields
''' that the entry points reset at their start, so the fields are shared by every call made on the
''' same instance.
''' </summary>
Friend NotInheritable Class GiftRequest
	Inherits RequestBase


#Region "Payment Fields"

	''' <summary>
	''' Field keys are upper-cased with ToUpper before they are compared with these constants, so
	''' each constant has to stay in upper case or it will never match.
	''' </summary>
	Public Const ContactUniversalIdTest As String = "CONTACTUNIVERSALIDTEST"
    Public Const ContactUniversalId As String = "CONTACTUNIVERSALID"
    Public Const ContactLocalId As String = "CONTACTLOCALID"
    Public Const UserConfirmCode As String = "USERCONFIRMCODE"
    Public Const DonationType As String = "DONATIONTYPE"
    Public Const Amount As String = "AMOUNT"
    Public Const TaxDeductibleAmount As String = "TAXDEDUCTIBLEAMOUNT"
    Public Const DonationDate As String = "DONATIONDATE"
    Public Const CreditCardNumberMasked As String = "CREDITCARDNUMBERMASKED"
    Public Const CreditCardType As String = "CREDITCARDTYPE"
    Public Const CheckNumber As String = "CHECKNUMBER"
    Public Const PaymentType As String = "PAYMENTTYPE"

#End Region


#Region "Donor Fields"

    ''' <summary>
    ''' These keys are claimed by ProcessDonorBillingAddressFields. City, state, postal code and
    ''' country go straight onto Donor.Address, while the three street lines are held in locals
    ''' until BuildAddressBlock joins them.
    ''' </summary>
    Public Const BillingCity As String = "BILLINGCITY"
    Public Const BillingState As String = "BILLINGSTATE"
    Public Const BillingPostalCode As String = "BILLINGPOSTALCODE"
    Public Const BillingCountry As String = "BILLINGCOUNTRY"
    Public Const BillingStreet1 As String = "BILLINGSTREET1"
    Public Const BillingStreet2 As String = "BILLINGSTREET2"
    Public Const BillingStreet3 As String = "BILLINGSTREET3"

#End Region


#Region "TrHon fields"

    ''' <summary>
    ''' Read with Boolean.TryParse, so only "True" or "False" in any case changes Gift.Anonymous,
    ''' and any other text leaves it as it was.
    ''' </summary>
    Public Const IsAnonymous As String = "ISANONYMOUS"

#End Region


#Region "Tribute fields"

    ''' <summary>
    ''' Any non-blank value under one of these keys marks the tribute as dirty in
    ''' ProcessTributeFields, and a dirty tribute is kept past FixUpTransactionTributeFields as long
    ''' as it ends up with a name.
    ''' </summary>
    Public Const TributeFirstName As String = "TRIBUTEFIRSTNAME"
    Public Const TributeLastName As String = "TRIBUTELASTNAME"
    Public Const TributeMessage As String = "TRIBUTEMESSAGE"
    Public Const TributeType As String = "TRIBUTETYPE"

    ''' <summary>
    ''' The sender keys fill Tribute.Acknowledgee and its address, not the honoree; the street lines
    ''' are joined later by BuildAddressBlock.
    ''' </summary>
    Public Const TributeSenderCity As String = "TRIBUTESENDERCITY"
    Public Const TributeSenderState As String = "TRIBUTESENDERSTATE"
    Public Const TributeSenderPostalCode As String = "TRIBUTESENDERPOSTALCODE"
    Public Const TributeSenderCountry As String = "TRIBUTESENDERCOUNTRY"
    Public Const TributeSenderStreet1 As String = "TRIBUTESENDERSTREET1"
    Public Const TributeSenderStreet2 As String = "TRIBUTESENDERSTREET2"
    Public Const TributeSenderStreet3 As String = "TRIBUTESENDERSTREET3"
    Public Const TributeSenderEmail As String = "TRIBUTESENDEREMAIL"
    Public Const TributeSenderFirstName As String = "TRIBUTESENDERFIRSTNAME"
    Public Const TributeSenderLastName As String = "TRIBUTESENDERLASTNAME"

#End Region


#Region "Non-TR Gift Fields"

	''' <summary>
	''' CampaignId, AppealId, PackageId and GiftSubTypeId are claimed by ProcessGenericFields,
	''' FundId only by the recurring path, and Designations and EcommerceOrder hold JSON text.
	''' EventID is read by the payment path into a local and by ProcessTRFields into REEventID.
	''' </summary>
	Public Const CampaignId As String = "CAMPAIGNID"
    Public Const FundId As String = "FUNDID"
    Public Const AppealId As String = "APPEALID"
    Public Const PackageId As String = "PACKAGEID"
    Public Const GiftSubTypeId As String = "GIFTSUBTYPEID"
    Public Const Designations As String = "DESIGNATIONS"
    Public Const EcommerceOrder As String = "ECOMMERCEORDER"
	Public Const EventID As String = "EVENTID"

#End Region


#Region "TeamRaiser Fields"

    ''' <summary>
    ''' These keys are claimed by ProcessTRFields, which only
    ''' SetRecordDetails_TeamRaiserRegistration calls, and are written onto the
    ''' TeamRaiserRegistrationTransaction rather than onto the gift.
    ''' </summary>
    Public Const TrCampaignInternalName As String = "TRCAMPAIGNINTERNALNAME"
    Public Const ParticipationType As String = "PARTICIPATIONTYPE"
    Public Const Captain As String = "CAPTAIN"
    Public Const DiscountAmount As String = "DISCOUNTAMOUNT"
    Public Const DiscountCode As String = "DISCOUNTCODE"
    Public Const TeamName As String = "TEAMNAME"
    Public Const CompanyName As String = "COMPANYNAME"
    Public Const ParticipantPageURL As String = "PARTICIPANTPAGEURL"
    Public Const Upsells As String = "UPSELLS"
    Public Const SurveyData As String = "SURVEYDATA"

#End Region


    ''' <summary>
    ''' Set by GetDesignations from the designee IDs and passed to SaveTransaction as strings.
    ''' SetRecordDetails_Payment and SetRecordDetails_TeamRaiserRegistration reset them.
    ''' </summary>
    Dim _fid1 As Integer = 0
    ''' <summary>
    ''' Both fields stay 0 when fewer than two DESIGNEEUNIVERSALID values arrive, and they reach
    ''' SaveTransaction as the string "0".
    ''' </summary>
    Dim _fid2 As Integer = 0
    ''' <summary>
    ''' Set to False by ProcessGenericFields once the form name ends in "Offline Gift", and set back
    ''' to True only at the start of SetRecordDetails_Payment.
    ''' </summary>
    Dim _isOnline As Boolean = True
    ''' <summary>
    ''' Becomes True only after tribute fix-up, when a tribute with a non-Nothing last name is still
    ''' attached, and is passed to SaveTransaction.
    ''' </summary>
    Dim _isTribute As Boolean = False
    Dim _settledStatus As String = String.Empty

    ''' <summary>
    ''' Hands the caller's credentials to RequestBase, which owns the connection context that this
    ''' class reads through REContext.
    ''' </summary>
    Public Sub New(ByVal credentials As Eltelix.WebServices.DTO.UserCredentials)
        MyBase.New(credentials)
    End Sub


    ''' <summary>
    ''' Only records the inbound fields as a debug transaction; it builds no gift, saves nothing
    ''' else and writes no log line.
    ''' </summary>
    Friend Sub SetRecordDetails_Payment2(ByVal fields As List(Of Field), ByVal attributes As List(Of Attribute), ByVal universalVersion As Int32, ByVal localVersion As Int32)

        SaveDebugTransaction("DEBUG Type none - Inbound", fields, attributes, universalVersion, localVersion)

    End Sub


    ''' <summary>
    ''' Maps payment fields onto a gift that has tribute slots, then derives the card holder name,
    ''' the event link, the address blocks, the tribute and the online flag. The gift is saved only
    ''' when it is not reversed and is either not a refund or a refund with a positive amount.
    ''' </summary>
    Friend Sub SetRecordDetails_Payment(ByVal fields As List(Of Field), ByVal attributes As List(Of Attribute), ByVal universalVersion As Int32, ByVal localVersion As Int32)

        ' These flags are set through ByRef by the helper routines during the loop, and after the
        ' loop they decide whether a default country is filled in and whether the tribute is kept.
        Dim dirtyTributeSenderAddress As Boolean = False
        Dim dirtyDonorAddress As Boolean = False
        Dim isRefund As Boolean = False
        Dim isPaymentReversed As Boolean = False

        ' The debug copy is written before REContext is checked, so the inbound fields are
        ' recorded even when nothing else happens.
        SaveDebugTransaction("DEBUG GIFT - Inbound", fields, attributes, universalVersion, localVersion)

        ' Resets the instance state so that values from an earlier call on the same instance
        ' cannot reach this call's SaveTransaction.
        _isOnline = True
        _isTribute = False
        _settledStatus = String.Empty
        _fid1 = 0
        _fid2 = 0

		' Without a context no transaction is built, saved or logged; the method returns after the
		' debug record.
		If Not REContext Is Nothing Then
			' Comes with Tribute, Acknowledgee and Acknowledgee.Address already created, so the
			' tribute helpers can assign into them without null checks;
			' FixUpTransactionTributeFields sets Tribute to Nothing if it turns out unused.
			Dim transaction As GiftTransaction = Me.CreateNewGiftTransaction()
            transaction.Version.UniversalVersion = universalVersion
            transaction.Version.LocalVersion = localVersion

            Dim donorAddressBlockLine1 As String = String.Empty
            Dim donorAddressBlockLine2 As String = String.Empty
            Dim donorAddressBlockLine3 As String = String.Empty
            Dim tributeSenderAddressBlockLine1 As String = String.Empty
            Dim tributeSenderAddressBlockLine2 As String = String.Empty
            Dim tributeSenderAddressBlockLine3 As String = String.Empty
            ' Holds the first non-blank RECURRINGGIFTLOCALID or PLEDGELOCALID value and is passed
            ' to SaveTransaction; for a non-recurring gift it stays Nothing.
            Dim relatedAttendeesVal As String = Nothing
            ' Filled from EVENTID, but it is applied to the transaction only when
            ' RELATEDEVENTATTENDEEMESSAGEIDS was non-empty as well.
            Dim RelatedEvent As Integer = 0
            Dim hasRelatedEvent As Boolean = False
            Dim cardholderFirstName As String = String.Empty
            Dim cardholderLastName As String = String.Empty

            For Each field In fields

                'For empty fields
                If String.IsNullOrWhiteSpace(field.Key) Then Continue For

                ' The helpers run in a fixed order, and a key one helper claims never reaches the
                ' next one or the Select below; CAMPAIGNID, for example, is taken by
                ' ProcessGenericFields and never seen here.
                If ProcessGenericFields(transaction, field) Then Continue For

                If ProcessPaymentFields(transaction, field) Then Continue For

                If ProcessDonorBillingAddressFields(transaction, field, dirtyDonorAddress, donorAddressBlockLine1, donorAddressBlockLine2, donorAddressBlockLine3) Then Continue For

                If ProcessTributeFields(transaction, field, dirtyTributeSenderAddress, tributeSenderAddressBlockLine1, tributeSenderAddressBlockLine2, tributeSenderAddressBlockLine3) Then Continue For

				' Any key that no helper and no Case here matches is ignored without error.
				Select Case field.Key.ToUpper()

					Case EventID
						' A value that is not numeric leaves RelatedEvent at 0, which turns off
						' the event link after the loop.
						Int32.TryParse(field.Value, RelatedEvent)

					Case UserConfirmCode
						' Keeps the text after the last dash; for example "A-B-123" gives "123",
						' and a code with no dash is kept whole.
						transaction.Gift.LuminateGiftID = ParseTransactionFromUserConfirmCode(field.Value)

					Case "RECURRINGGIFTLOCALID", "PLEDGELOCALID"

                        ' The first non-blank value wins and later ones are skipped. A blank first
                        ' value does not lock the slot, so for PLEDGELOCALID "" followed by
                        ' RECURRINGGIFTLOCALID "55", "55" is used.
                        If Not String.IsNullOrWhiteSpace(relatedAttendeesVal) Then Continue For
                        relatedAttendeesVal = field.Value
                        transaction.Gift.IsPaymentTowardsExistingRecurringGift = Not String.IsNullOrWhiteSpace(field.Value)    ' set payment should be applied to recur gift
                        transaction.Gift.LuminateRecurringGiftID = relatedAttendeesVal

					Case "PAYMENTNUMBER"
                        ' A value that does not parse leaves PaymentNumber unchanged; after the
                        ' loop a value above 1 allows the tribute lookup from earlier gifts.
                        Int32.TryParse(field.Value, transaction.Gift.PaymentNumber)

					Case IsAnonymous
						Boolean.TryParse(field.Value, transaction.Gift.Anonymous)

					Case Designations
                        ' Besides filling Gift.Designations, this sets _fid1 and _fid2 from the
                        ' first two designee IDs in the JSON.
                        GetDesignations(field.Value, transaction)

                    Case EcommerceOrder
                        ' The flag is combined with Or so it stays True if an earlier TRIBUTE...
                        ' field already set it; GetECommerceTributes runs either way because VB Or
                        ' evaluates both sides.
                        dirtyTributeSenderAddress = GetECommerceTributes(field.Value, transaction) Or dirtyTributeSenderAddress

                    Case "RELATEDEVENTATTENDEEMESSAGEIDS"
                        transaction.Gift.RelatedAttendees = field.Value
                        ' An empty value is still stored on the gift, but it leaves
                        ' hasRelatedEvent False, so no calendar toggle is looked up.
                        If String.IsNullOrEmpty(field.Value) Then Continue For
                        hasRelatedEvent = True

                    Case DonationType
                        ' Known codes are turned into display labels, and any other value is
                        ' stored exactly as received, with its original casing.
                        Select Case field.Value.ToUpper()
                            Case "PLEDGEINSTALLMENT"
                                transaction.Gift.LuminateDonationType = "Pledge Installment"

                            Case "TEAMRAISERREGISTRATION"
                                transaction.Gift.LuminateDonationType = "TeamRaiser Registration"

                            Case "PERSONALFUNDRAISINGREGISTRATION"
                                transaction.Gift.LuminateDonationType = "Personal Fundraising Registration"

                            Case "TEAMRAISERGIFT"
                                transaction.Gift.LuminateDonationType = "TeamRaiser Gift"

                            Case "PERSONALFUNDRAISINGGIFT"
                                transaction.Gift.LuminateDonationType = "Personal Fundraising Gift"

                            Case "SINGLE"
                                transaction.Gift.LuminateDonationType = "One-time"

                            Case "ECOMMERCE", "TICKET", "RECURRING"
								' Treat these like normal donations.
								transaction.Gift.LuminateDonationType = field.Value

                            Case Else
                                transaction.Gift.LuminateDonationType = field.Value
                        End Select

					Case "TICKETDESCRIPTION"
						transaction.Gift.LuminateTicketDescription = field.Value

                    ' The names are held aside and become CardHolderName only when no payment
                    ' method was set, because they are not known until the whole list has been
                    ' read.
                    Case "FIRSTNAME"
                        cardholderFirstName = field.Value

                    Case "LASTNAME"
                        cardholderLastName = field.Value

					Case "FUNDRAISINGPARTICIPANTLOCALID"
						transaction.Gift.LuminateSolicitorLocalID = field.Value

                    Case "REFUNDDATE"
                        ' Any non-blank REFUNDDATE marks the payment as a refund; the date itself
                        ' is not kept.
                        isRefund = Not String.IsNullOrWhiteSpace(field.Value)

                    Case "STAGE"
                        ' A blank STAGE or the exact text "Received" leaves the payment not
                        ' reversed, and any other value marks it reversed, which blocks the save
                        ' below.
                        isPaymentReversed = Not String.IsNullOrWhiteSpace(field.Value) AndAlso field.Value <> "Received"

                End Select

            Next

            ' With FIRSTNAME "Ann" and no LASTNAME the result is "Ann " with a trailing space. The
            ' rule applies only when the PaymentMethod is None, for example when PAYMENTTYPE is
            ' missing or is "OTHER".
            If (Not String.IsNullOrEmpty(cardholderFirstName) Or Not String.IsNullOrEmpty(cardholderLastName)) AndAlso transaction.Gift.PaymentMethod = GiftInformation.EPaymentMethod.None Then
                transaction.Gift.CardHolderName = String.Concat(cardholderFirstName, " ", cardholderLastName)
            End If

            ' Both conditions are needed: RELATEDEVENTATTENDEEMESSAGEIDS "11,12" with EVENTID "7"
            ' sets EventIdentifier "7" and EEREEventID 7, while the same IDs with EVENTID missing
            ' link nothing.
            If hasRelatedEvent AndAlso RelatedEvent > 0 Then
                transaction.EventIdentifier = RelatedEvent.ToString
                ' The text parsed here comes from an integer already above 0, so the parse
                ' succeeds and copies RelatedEvent into EEREEventID.
                Integer.TryParse(RelatedEvent.ToString, transaction.EEREEventID)
            End If

            ' Runs after the loop because the street lines can arrive in any order; the block
            ' joins the non-blank lines with CRLF and replaces Donor.Address.StreetAddress.
            FixUpTransactionAddressFields(transaction, dirtyDonorAddress, BuildAddressBlock(donorAddressBlockLine1, donorAddressBlockLine2, donorAddressBlockLine3))
            ' This call may set Gift.Tribute to Nothing, so every later tribute check first tests
            ' for Nothing.
            FixUpTransactionTributeFields(transaction, dirtyTributeSenderAddress, BuildAddressBlock(tributeSenderAddressBlockLine1, tributeSenderAddressBlockLine2, tributeSenderAddressBlockLine3))

            With transaction.Gift
                ' For a later payment (PaymentNumber above 1) of a recurring gift that carries a
                ' tribute last name, and only when REContext reports ProdNXT, the tribute and
                ' acknowledgee IDs are looked up on the donor's earlier gifts.
                If Me.REContext(EBBProductTypes.ProdNXT) AndAlso _
                     .PaymentNumber > 1 AndAlso Not String.IsNullOrWhiteSpace(.LuminateRecurringGiftID) AndAlso _
                     Not .Tribute Is Nothing AndAlso Not .Tribute.LastName Is Nothing Then
                    TryLookupTributeFromRecurringGiftID(transaction)
                End If
                ' Reached whether or not the lookup ran; _isTribute is set only when a tribute
                ' with a non-Nothing last name survived fix-up.
                If Not transaction.Gift.Tribute Is Nothing AndAlso Not transaction.Gift.Tribute.LastName Is Nothing Then
                    _isTribute = True
                End If
            End With

            ' Both stay Nothing for a gift without a related event and are passed to
            ' SaveTransaction that way.
            Dim ToggleVal As String = Nothing
            Dim relatedEventVal As String = Nothing

            If hasRelatedEvent Then
                ' Returns "1" only when every listed attendee has a row for this gift ID and
                ' event, and "0" otherwise.
                ToggleVal = RetrieveGetCalendarEventToggle(transaction.Gift.RelatedAttendees, transaction.Gift.LuminateGiftID, transaction.EEREEventID)
                relatedEventVal = transaction.EEREEventID.ToString
            End If

            Dim repaymentType As Integer = 0

            repaymentType = GetRePaymentType(transaction)

            ' The local flag, not the _isOnline field, is what this method passes to
            ' SaveTransaction.
            Dim isOnline As Boolean = True

            ' A form name ending in "Offline Gift", including one set through CONTRIBUTIONMETHOD
            ' 0, is saved with isOnline False.
            If Not String.IsNullOrWhiteSpace(transaction.Gift.LuminateDonationFormName) AndAlso transaction.Gift.LuminateDonationFormName.EndsWith("Offline Gift") Then
                isOnline = False
            End If

            ' A normal payment is saved, and so is a refund with Amount 25 that is not reversed. A
            ' refund with Amount 0 and any reversed payment are skipped, and a skipped payment
            ' also writes no log line.
            If (Not isRefund AndAlso Not isPaymentReversed) Or (isRefund AndAlso transaction.Gift.Amount > 0 AndAlso Not isPaymentReversed) Then

                ' The escaped slashes in the format keep "/" literal instead of using the
                ' culture's date separator.
                Dim logSt1 As String = String.Format("{0} ", DateTime.Now.ToString("MM\/dd\/yy HH:mm"))

                ' Arguments are positional: the gift date goes in with "Z" removed,
                ' relatedEventVal fills two slots, and _fid1 and _fid2 go in as strings, which are
                ' "0" when no designation set them.
                SaveTransaction("9DC7AD6E-BDAD-4704-A719-4610D665B33A", transaction, transaction.RERecordID, transaction.LuminateID, transaction.Gift.LuminateGiftID, _
                                relatedAttendeesVal, Nothing, False, Nothing, ToggleVal, relatedEventVal, transaction.Gift.GiftDate.Replace("Z", ""), _
                                relatedEventVal, transaction.Gift.AppealID.ToString, _fid1.ToString, _fid2.ToString, isOnline, _isTribute, repaymentType, _
                                False, False, Nothing, Nothing)
                ' The log tag tells event-linked payments (" Cal:") apart from plain gifts ("
                ' gift:").
                If hasRelatedEvent Then
                    logSt1 += " Cal:"
                Else
                    logSt1 += " gift:"
                End If

                logSt1 &= " RecID:" & transaction.RERecordID & " LumID:" & transaction.LuminateID & " GiftID:" & transaction.Gift.LuminateGiftID

                ' Log type 2 marks payments; the recurring path uses 3 and the registration path
                ' uses 4, and each type is trimmed separately.
                UpdateIncomingRecord(logSt1, 2)
            End If
		End If

    End Sub

    ''' <summary>
    ''' Inserts a row and trims the table for that type in one batch: once a type has more than 2000
    ''' rows, its 1000 lowest ids are deleted, so 2001 rows become 1001. Exceptions are caught and
    ''' discarded, so a logging failure does not interrupt the caller after its save.
    ''' </summary>
    Private Sub UpdateIncomingRecord(ByVal message As String, ByVal type As Integer)
        Try
            ' The message travels as the @MESSAGE parameter, and only the integer type is
            ' formatted into the SQL text.
            Dim insertCommand As String = "insert into LuminateLog( DateModified, Message, Type ) values( GetDate(), @MESSAGE, " & type.ToString & " )"
            ' The semicolon puts the trim in the same command as the insert, so the new row is
            ' counted in the 2000-row check.
            Dim deleteCommand As String = "; declare @count int set @count = ( select count(*) from luminatelog (nolock) where type = " + type.ToString + " ) if @count > 2000 BEGIN  DELETE FROM luminatelog WHERE id IN (SELECT top 1000 id FROM luminatelog (nolock) where type = " + type.ToString + "  ORDER BY id  )End"

            Using con As SqlConnection = Me.REContext.GetDatabaseConnection()
                Using com As SqlCommand = con.CreateCommand()
                    com.CommandType = CommandType.Text
                    com.CommandText = insertCommand + deleteCommand
                    com.Parameters.AddWithValue("@MESSAGE", message)
                    com.ExecuteNonQuery()
                End Using
            End Using
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Looks up the attribute type ID whose description is "Luminate Online Recurring Gift ID".
    ''' When no row matches, ExecuteScalar returns Nothing and CInt turns it into 0, which then
    ''' matches no attribute.
    ''' </summary>
    Private Function GetRecurringGiftAttributeID() As Integer
        Dim attributeTypeID As Integer
        Using con As SqlConnection = Me.REContext.GetDatabaseConnection()
            Dim com = con.CreateCommand
            Dim desc As String = "Luminate Online Recurring Gift ID"
            com.CommandType = CommandType.Text
            com.CommandText = "select ATTRIBUTETYPESID from AttributeTypes (nolock) where [DESCRIPTION] = '" + desc + "'"
            attributeTypeID = CInt(com.ExecuteScalar())
        End Using
        Return attributeTypeID
    End Function

    ''' <summary>
    ''' Walks the donor's gifts from the highest back-office ID down and finds one that has the
    ''' recurring-gift attribute equal to LuminateRecurringGiftID. From that gift's first tribute it
    ''' copies the tribute IDs and the acknowledgee IDs onto the incoming tribute.
    ''' </summary>
    Private Sub TryLookupTributeFromRecurringGiftID(ByVal trans As GiftTransaction)
        ' BackOfficeID comes from CONTACTUNIVERSALID or UNIVERSALPARTICIPANTID; without it there
        ' is no record to load, and the tribute is left as sent.
        If trans.Donor.BackOfficeID > 0 Then
            Dim record As CRecord = Nothing
            Try
                Dim attributeTypeID As Integer = GetRecurringGiftAttributeID()
                record = New CRecord
                record.Init(Me.REContext.SessionContext)
                record.Load(trans.Donor.BackOfficeID)
                Dim gifts As CConstituentGifts = record.Gifts
                ' Sorting in descending order makes the search see the highest-numbered matching
                ' gift first.
                gifts.SortField = EGiftFields.GI_BACKOFFICEID
                gifts.SortOrder = bbSortOrders.bbSortDesc
                For Each gift1 As CGift In gifts
                    For Each attr As IBBAttribute In gift1.Attributes
                        If CInt(attr.Fields(EattributeFields.AT_ATTRIBUTETYPESID)) = attributeTypeID Then
                            ' CInt on LuminateRecurringGiftID throws if the ID is not numeric, and
                            ' the Catch below then ends the lookup.
                            If CInt(attr.Fields(EattributeFields.AT_VALUE)) = CInt(trans.Gift.LuminateRecurringGiftID) Then
                                ' The tribute at index 0 of the matched gift is the only one whose
                                ' IDs are copied.
                                Dim tribute As CGiftTribute = gift1.Tributes(0)
                                trans.Gift.Tribute.TributeID = CInt(tribute.Fields(EGiftTributeFields.GT_TRIBUTEID))
                                trans.Gift.Tribute.TributeRecordID = CInt(tribute.Fields(EGiftTributeFields.GT_TRIBUTESIDRECORD))
                                CopyAcknowledgeeIDs(trans, tribute)
                                ' When the copied TributeRecordID is 0 the search goes on, and a
                                ' later matching gift overwrites the IDs copied so far.
                                If trans.Gift.Tribute.TributeRecordID > 0 Then
                                    record.CloseDown()
                                    Exit Sub
                                End If
                            End If
                        End If
                    Next
                Next
                ' Reached when no match produced a TributeRecordID above 0; whatever IDs were
                ' copied along the way stay on the transaction.
                record.CloseDown()
            Catch
                ' On any exception the record is closed if it was created, any error from closing
                ' is ignored, and IDs already copied stay in place.
                If Not record Is Nothing Then
                    Try
                        record.CloseDown()
                    Catch
                    End Try
                End If
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Copies the IDs and the self-acknowledge flag from the first acknowledgee whose constituent
    ''' relationship ID is above 0; later acknowledgees are ignored.
    ''' </summary>
    Private Sub CopyAcknowledgeeIDs(ByVal trans As GiftTransaction, ByVal t As CGiftTribute)
        If Not t.Acknowledgees Is Nothing Then
            For Each ta As CGiftTributeAcknowledgee In t.Acknowledgees
                If Not ta Is Nothing AndAlso CInt(ta.Fields(EGiftTributeAcknowledgeeFields.GTAA_RELATIONSHIPSIDCONSTITUENTS)) > 0 Then
                    trans.Gift.Tribute.Acknowledgee.LinkedRelationshipID = CInt(ta.Fields(EGiftTributeAcknowledgeeFields.GTAA_RELATIONSHIPSIDCONSTITUENTS))
                    trans.Gift.Tribute.Acknowledgee.AcknowledgeeID = CInt(ta.Fields(EGiftTributeAcknowledgeeFields.GTAA_TRIBUTEACKNOWLEDGEEID))
                    trans.Gift.Tribute.Acknowledgee.SelfAcknowledge = CBool(ta.Fields(EGiftTributeAcknowledgeeFields.GTAA_SELFACKNOWLEDGE))
                    Exit Sub
                End If
            Next
        End If
    End Sub

	''' <summary>
	''' Builds a recurring-gift transaction, works out the end date from TOTALPAYMENTS and
	''' FREQUENCY, and saves it with no refund or stage check, then writes log type 3.
	''' </summary>
	Friend Sub SetRecordDetails_Recurring(ByVal fields As List(Of Field), ByVal attributes As List(Of Attribute), ByVal universalVersion As Int32, ByVal localVersion As Int32)

        _settledStatus = String.Empty

        SaveDebugTransaction("DEBUG RECURRING GIFT - Inbound", fields, attributes, universalVersion, localVersion)

        If Not REContext Is Nothing Then
            ' Comes with a Recurrence object but no Tribute, so the tribute and billing keys are
            ' not read in this path.
            Dim transaction As GiftTransaction = Me.CreateNewRecurringGiftTransaction()
            transaction.Version.UniversalVersion = universalVersion
            transaction.Version.LocalVersion = localVersion

            Dim donorFirstName As String = String.Empty
            Dim donorLastName As String = String.Empty
            ' totalPayments stays 0 and startDate stays DateTime.MinValue unless the matching
            ' fields arrive and parse.
            Dim totalPayments As Integer
            Dim startDate As DateTime

            For Each field In fields

                If String.IsNullOrWhiteSpace(field.Key) Then Continue For

                ' Only the generic and payment helpers run here, so billing-address and tribute
                ' keys fall into the Select below and are ignored.
                If ProcessGenericFields(transaction, field) Then Continue For

                If ProcessPaymentFields(transaction, field) Then Continue For

                Select Case field.Key.ToUpper()

                    Case FundId
                        Int32.TryParse(field.Value, transaction.Gift.FundID)

                    Case "LOCALID"
                        ' The recurring gift's own ID comes from LOCALID, not from USERCONFIRMCODE
                        ' as in the payment path.
                        transaction.Gift.LuminateGiftID = field.Value

                    Case "STARTDATE"
                        ' The formatted text is stored twice, and the same value is also parsed
                        ' into startDate for the end-date arithmetic.
                        transaction.Gift.GiftDate = FormatLuminateValue(Of DateTime)(field.Value)
                        transaction.Gift.Recurrence.StartDate = FormatLuminateValue(Of DateTime)(field.Value)

                        ' AssumeUniversal with AdjustToUniversal reads a value that has no offset
                        ' as UTC and returns it with Kind Utc; a failed parse leaves
                        ' DateTime.MinValue.
                        DateTime.TryParse(field.Value, Globalization.CultureInfo.InvariantCulture, Globalization.DateTimeStyles.AssumeUniversal Or Globalization.DateTimeStyles.AdjustToUniversal, startDate)

                    Case "TOTALPAYMENTS"
                        Int32.TryParse(field.Value, totalPayments)

                    Case "FREQUENCY"
                        ' Only MONTHLY, QUARTERLY and YEARLY set Frequency; any other text leaves
                        ' it unchanged.
                        Select Case field.Value.ToUpper()
                            Case "MONTHLY"
                                transaction.Gift.Recurrence.Frequency = GiftInformation.RecurrenceInformation.ERecurrenceFrequency.Monthly

                            Case "QUARTERLY"
                                transaction.Gift.Recurrence.Frequency = GiftInformation.RecurrenceInformation.ERecurrenceFrequency.Quarterly

                            Case "YEARLY"
                                transaction.Gift.Recurrence.Frequency = GiftInformation.RecurrenceInformation.ERecurrenceFrequency.Annually

                        End Select

                    Case "PAYMENTDAY"
                        ' PAYMENTDAY and PAYMENTMONTH go through ConvertDatabaseValue rather than
                        ' TryParse.
                        transaction.Gift.Recurrence.Day = Me.ConvertDatabaseValue(Of Int32)(field.Value)

                    Case "PAYMENTMONTH"
                        transaction.Gift.Recurrence.Month = Me.ConvertDatabaseValue(Of Int32)(field.Value)

                    Case "FIRSTNAME"
                        donorFirstName = field.Value

                    Case "LASTNAME"
                        donorLastName = field.Value

                    Case "FUNDRAISINGPARTICIPANTLOCALID"
                        transaction.Gift.LuminateSolicitorLocalID = field.Value

                End Select

            Next

            'Need to calculated the end date
            If totalPayments > 0 Then
                ' multiby is the number of months between payments. For example, 12 monthly
                ' payments end 11 months after the start, 4 quarterly payments 9 months after, and
                ' 3 yearly payments 24 months after.
                Dim multiby As Integer = 0
                Select Case transaction.Gift.Recurrence.Frequency
                    Case GiftInformation.RecurrenceInformation.ERecurrenceFrequency.Monthly
                        multiby = 1
                    Case GiftInformation.RecurrenceInformation.ERecurrenceFrequency.Quarterly
                        multiby = 3
                    Case GiftInformation.RecurrenceInformation.ERecurrenceFrequency.Annually
                        multiby = 12
                End Select
                ' A frequency outside the three handled values leaves multiby at 0, so no EndDate
                ' is set.
                If multiby > 0 Then
                    Dim endDate As DateTime = DateAdd(DateInterval.Month, (totalPayments - 1) * multiby, startDate)
                    ' The "u" format writes yyyy-MM-dd HH:mm:ssZ without converting the value, so
                    ' this ToUniversalTime call is what puts the text in UTC.
                    endDate = endDate.ToUniversalTime
                    transaction.Gift.Recurrence.EndDate = endDate.ToString("u")
                End If
            End If

            ' Same rule as the payment path; with only LASTNAME "Lee" the result is " Lee" with a
            ' leading space.
            If (Not String.IsNullOrEmpty(donorFirstName) Or Not String.IsNullOrEmpty(donorLastName)) AndAlso transaction.Gift.PaymentMethod = GiftInformation.EPaymentMethod.None Then
                transaction.Gift.CardHolderName = donorFirstName + " " + donorLastName
            End If

            ' Saved whatever the refund or stage state is, with the gift date's "Z" removed and
            ' most optional slots set to Nothing.
            SaveTransaction("AB511C88-DD37-4CE6-9E99-18F7E370AAE5", transaction, transaction.RERecordID, transaction.LuminateID, transaction.Gift.LuminateGiftID, _
                            Nothing, Nothing, False, Nothing, Nothing, Nothing, transaction.Gift.GiftDate.Replace("Z", ""), _
                            Nothing, Nothing, Nothing, Nothing, False, False, 0, False, False, Nothing, Nothing)
            Dim logSt1 As String = String.Format("{0}: RecGift: ", DateTime.Now.ToString("MM\/dd\/yy HH:mm"))
            logSt1 &= " RecID:" & transaction.RERecordID & " LumID:" & transaction.LuminateID & " GiftID:" & transaction.Gift.LuminateGiftID

            UpdateIncomingRecord(logSt1, 3)
        End If

    End Sub

	''' <summary>
	''' Builds a gift together with a TeamRaiserRegistrationTransaction. When an event ID is present
	''' the gift is split into a registration-fee part and an extra-gift part and saved as a
	''' registration; otherwise it is saved as a plain gift only when a DONATIONDATE arrived.
	''' </summary>
	Friend Sub SetRecordDetails_TeamRaiserRegistration(ByVal fields As List(Of Field), ByVal attributes As List(Of Attribute), ByVal universalVersion As Int32, ByVal localVersion As Int32)
        ' GetDesignations is not called on this path, so _fid1 and _fid2 stay 0 for the rest of
        ' the call.
        _fid1 = 0
        _fid2 = 0
        _settledStatus = String.Empty

        SaveDebugTransaction("DEBUG TEAMRAISER - Inbound", fields, attributes, universalVersion, localVersion)

        If Not REContext Is Nothing Then
            ' The basic transaction has no Tribute or Recurrence object, so tribute keys are not
            ' read here.
            Dim transaction As GiftTransaction = Me.CreateNewBasicGiftTransaction()
            transaction.Version.UniversalVersion = universalVersion
            transaction.Version.LocalVersion = localVersion

            Dim teamRaiserRegistration As New TeamRaiserRegistrationTransaction
            ' The registration record takes the version and origin of the gift transaction, so
            ' both carry the same values.
            teamRaiserRegistration.Version = transaction.Version
            teamRaiserRegistration.Origin = transaction.Origin

            Dim donorAddressBlockLine1 As String = String.Empty
            Dim donorAddressBlockLine2 As String = String.Empty
            Dim donorAddressBlockLine3 As String = String.Empty
            Dim dirtyDonorAddress As Boolean = False

            Dim cardholderFirstName As String = String.Empty
            Dim cardholderLastName As String = String.Empty

            ' The designation keys only fill these locals; they are combined into designations
            ' once the loop ends.
            Dim registrationFundID As Int32 = 0
            Dim registrationDesignationAmount As Decimal = 0
            Dim donationFundID As Int32 = 0
            Dim donationFundAmount As Decimal = 0
            Dim upsellFundID As Int32 = 0
            Dim upsellDesignationAmount As Decimal = 0
            Dim totalUpsellTaxDeductibleAmount As Decimal = 0
            Dim isRefund As Boolean = False
            Dim isPaymentReversed As Boolean = False
            ' Set through ProcessPaymentFields when a non-blank DONATIONDATE arrives; it decides
            ' whether a gift without an event is saved.
            Dim isDonation As Boolean = False

            For Each field In fields

                'For empty fields
                If String.IsNullOrWhiteSpace(field.Key) Then Continue For

                If ProcessGenericFields(transaction, field) Then Continue For

                If ProcessPaymentFields(transaction, field, isDonation) Then Continue For

                If ProcessDonorBillingAddressFields(transaction, field, dirtyDonorAddress, donorAddressBlockLine1, donorAddressBlockLine2, donorAddressBlockLine3) Then Continue For

                ' Runs after the billing helper; EVENTID is claimed here and written into
                ' REEventID, which decides whether the transaction is split.
                If ProcessTRFields(transaction, field, teamRaiserRegistration) Then Continue For

                Select Case field.Key.ToUpper()

                    Case "CONVIOREGISTRATIONID"

                        ' Luminate TeamRaiser Registration id as stored in the db.  
                        ' It's an integer in the database, but it comes from luminate as a string.

                        teamRaiserRegistration.RegistrationID = field.Value


                    Case UserConfirmCode
                        transaction.Gift.LuminateGiftID = ParseTransactionFromUserConfirmCode(field.Value)

                    Case DonationType
                        Select Case field.Value.ToUpper()
                            Case "PLEDGEINSTALLMENT"
                                transaction.Gift.LuminateDonationType = "Pledge Installment"

                            Case "TEAMRAISERREGISTRATION"
                                transaction.Gift.LuminateDonationType = "TeamRaiser Registration"

                            Case "PERSONALFUNDRAISINGREGISTRATION"
                                transaction.Gift.LuminateDonationType = "Personal Fundraising Registration"

                            Case "TEAMRAISERGIFT"
                                transaction.Gift.LuminateDonationType = "TeamRaiser Gift"

                            Case "PERSONALFUNDRAISINGGIFT"
                                transaction.Gift.LuminateDonationType = "Personal Fundraising Gift"

                            Case "SINGLE"
                                transaction.Gift.LuminateDonationType = "One-time"

                            Case "ECOMMERCE", "TICKET", "RECURRING"
                                ' Treat these like normal donations.
                                transaction.Gift.LuminateDonationType = field.Value

                            Case Else
                                transaction.Gift.LuminateDonationType = field.Value
                        End Select

                    Case SurveyData
                        transaction.Gift.Surveys = GetSurveyData(field.Value, transaction)

                    Case "REGISTRATIONDATE"
                        ' Fills GiftDate only when no DONATIONDATE came earlier; a DONATIONDATE
                        ' that arrives later still overwrites it.
                        If String.IsNullOrWhiteSpace(transaction.Gift.GiftDate) Then
                            transaction.Gift.GiftDate = FormatLuminateValue(Of DateTime)(field.Value)
                        End If

                    Case "REGISTRATIONDESIGNATION"
                        ' Values that do not parse stay 0, and a fund ID or amount of 0 keeps that
                        ' designation out of the list below.
                        Int32.TryParse(field.Value, registrationFundID)

                    Case "REGISTRATIONDESIGNATIONAMOUNT"
                        Decimal.TryParse(field.Value, registrationDesignationAmount)

                    Case "GIFTDESIGNATION"
                        Int32.TryParse(field.Value, donationFundID)

                    Case "GIFTDESIGNATIONAMOUNT"
                        Decimal.TryParse(field.Value, donationFundAmount)

                    Case "UPSELLDESIGNATION"
                        Int32.TryParse(field.Value, upsellFundID)

                    Case "UPSELLDESIGNATIONAMOUNT"
                        Decimal.TryParse(field.Value, upsellDesignationAmount)

                    Case "TOTALUPSELLTAXDEDUCTIBLEAMOUNT"
                        Decimal.TryParse(field.Value, totalUpsellTaxDeductibleAmount)

                    Case "FIRSTNAME"
                        cardholderFirstName = field.Value

                    Case "LASTNAME"
                        cardholderLastName = field.Value

                    Case "FUNDRAISINGPARTICIPANTLOCALID"
                        transaction.Gift.LuminateSolicitorLocalID = field.Value

                    Case "REFUNDDATE"
                        isRefund = Not String.IsNullOrWhiteSpace(field.Value)

                    Case "STAGE"
                        isPaymentReversed = Not String.IsNullOrWhiteSpace(field.Value) AndAlso field.Value <> "Received"

                End Select

            Next

            FixUpTransactionAddressFields(transaction, dirtyDonorAddress, BuildAddressBlock(donorAddressBlockLine1, donorAddressBlockLine2, donorAddressBlockLine3))

            Dim designationList As New List(Of GiftInformation.DesignationInformation)
            Dim registrationDesignation As GiftInformation.DesignationInformation = Nothing
            Dim donationDesignation As GiftInformation.DesignationInformation = Nothing
            Dim upsellDesignation As GiftInformation.DesignationInformation = Nothing

            ' A registration designation needs both a fund ID and an amount above 0.
            If registrationFundID > 0 AndAlso registrationDesignationAmount > 0 Then
                registrationDesignation = New GiftInformation.DesignationInformation() With {.BackOfficeID = registrationFundID, _
                                                                                             .Amount = registrationDesignationAmount}
                designationList.Add(registrationDesignation)
            End If

            If donationFundID > 0 AndAlso donationFundAmount > 0 Then
                donationDesignation = New GiftInformation.DesignationInformation() With {.BackOfficeID = donationFundID, _
                                                                                         .Amount = donationFundAmount}
                designationList.Add(donationDesignation)
            End If

            ' An upsell only needs a positive amount. Without UPSELLDESIGNATION it uses the gift
            ' fund, so amount 15 with GIFTDESIGNATION 40 gives fund 40, and with neither ID the
            ' fund is 0.
            If upsellDesignationAmount > 0 Then
                If upsellFundID <= 0 Then upsellFundID = donationFundID
                upsellDesignation = New GiftInformation.DesignationInformation() With {.BackOfficeID = upsellFundID, _
                                                                                       .Amount = upsellDesignationAmount}
                designationList.Add(upsellDesignation)
            End If

            ' This combined list is what the plain-gift path saves; the split path below replaces
            ' it on each part.
            transaction.Gift.Designations = designationList.ToArray()

            If (Not String.IsNullOrEmpty(cardholderFirstName) Or Not String.IsNullOrEmpty(cardholderLastName)) AndAlso transaction.Gift.PaymentMethod = GiftInformation.EPaymentMethod.None Then
                transaction.Gift.CardHolderName = cardholderFirstName + " " + cardholderLastName
            End If

            Dim repaymentType As Integer = 0

            repaymentType = GetRePaymentType(transaction)

            Dim isOnline As Boolean = True

            If Not String.IsNullOrWhiteSpace(transaction.Gift.LuminateDonationFormName) AndAlso transaction.Gift.LuminateDonationFormName.EndsWith("Offline Gift") Then
                isOnline = False
            End If

            ' A REEventID above 0, taken from EVENTID, chooses the split into a registration fee
            ' and an extra gift.
            If teamRaiserRegistration.REEventID > 0 Then
                Dim registration As GiftTransaction = transaction
                ' registration is the same object as transaction, so every change made to
                ' registration below also shows through transaction. donation is cloned before any
                ' amount is changed.
                Dim donation As GiftTransaction = transaction.Clone()

                ' The fee amount replaces the parsed AMOUNT on the shared object, so
                ' transaction.Gift.Amount holds the fee from here on.
                registration.Gift.Amount = Convert.ToSingle(registrationDesignationAmount)

                If registrationDesignationAmount > 0 Then

                    Dim registrationDesignations As New List(Of GiftInformation.DesignationInformation)
                    registrationDesignations.Add(registrationDesignation)

                    ' Set the designations.
                    registration.Gift.Designations = registrationDesignations.ToArray()

                Else

                    ' A fee of 0 leaves the registration part with no designations at all, rather
                    ' than an empty array.
                    registration.Gift.Designations = Nothing

                End If

                registration.Gift.LuminateDonationType = "TeamRaiser Registration"

                ' The extra gift is the gift amount plus the upsell amount; for example 30 and 15
                ' give 45.
                donation.Gift.Amount = Convert.ToSingle(donationFundAmount + upsellDesignationAmount)

                If donation.Gift.Amount > 0 Then

                    Dim donationDesignations As New List(Of GiftInformation.DesignationInformation)
                    ' Either part can be missing; with GIFTDESIGNATION absent only the upsell
                    ' designation is attached.
                    If Not donationDesignation Is Nothing Then donationDesignations.Add(donationDesignation)
                    If Not upsellDesignation Is Nothing Then donationDesignations.Add(upsellDesignation)

                    ' Set the designations.
                    donation.Gift.Designations = donationDesignations.ToArray()

                Else

                    donation.Gift.Designations = Nothing

                End If

                donation.Gift.LuminateDonationType = "TeamRaiser Gift"

                ' With RECEIPTAMOUNT 100, GIFTDESIGNATIONAMOUNT 30 and
                ' TOTALUPSELLTAXDEDUCTIBLEAMOUNT 5, the extra gift receipts 35 and the
                ' registration receipts 100 - 35 = 65. transaction.Gift.ReceiptAmount still holds
                ' 100 here because it has not been changed yet.
                donation.Gift.ReceiptAmount = Convert.ToSingle(totalUpsellTaxDeductibleAmount + donationFundAmount)    '  totalUpsellTaxDeductibleAmount + gift portion amount
                registration.Gift.ReceiptAmount = (transaction.Gift.ReceiptAmount - donation.Gift.ReceiptAmount)

                ' An extra gift of 0 or less is dropped, so ExtraGift is Nothing and only the fee
                ' part is saved.
                If donation.Gift.Amount <= 0 Then donation = Nothing
                teamRaiserRegistration.RegistrationFee = registration
                teamRaiserRegistration.ExtraGift = donation

                ' Because of the shared object, the refund test here compares the registration fee
                ' amount rather than the original AMOUNT.
                If (Not isRefund AndAlso Not isPaymentReversed) Or (isRefund AndAlso transaction.Gift.Amount > 0 AndAlso Not isPaymentReversed) Then

                    ' The whole registration object is saved, with its fee and extra-gift parts,
                    ' the registration ID and the event ID as text.
                    SaveTransaction("F15C00B4-E4AA-45cb-BF13-BF3B58D340F1", teamRaiserRegistration, transaction.RERecordID, transaction.LuminateID, transaction.Gift.LuminateGiftID, _
                                    Nothing, teamRaiserRegistration.RegistrationID, False, Nothing, Nothing, Nothing, transaction.Gift.GiftDate.Replace("Z", ""), _
                                    teamRaiserRegistration.REEventID.ToString, transaction.Gift.AppealID.ToString, Nothing, Nothing, isOnline, False, repaymentType, _
                                    False, False, Nothing, Nothing)
                End If

            ElseIf (Not isRefund AndAlso Not isPaymentReversed AndAlso isDonation) Or (isRefund AndAlso transaction.Gift.Amount > 0 AndAlso Not isPaymentReversed AndAlso isDonation) Then

                ' A gift with no event ID is saved as an ordinary gift, but only when a
                ' DONATIONDATE was seen and it is neither reversed nor a refund of 0 or less.
                SaveTransaction("9DC7AD6E-BDAD-4704-A719-4610D665B33A", transaction, transaction.RERecordID, transaction.LuminateID, transaction.Gift.LuminateGiftID, _
                                Nothing, teamRaiserRegistration.RegistrationID, False, Nothing, Nothing, Nothing, transaction.Gift.GiftDate.Replace("Z", ""), _
                                Nothing, transaction.Gift.AppealID.ToString, Nothing, Nothing, isOnline, False, 0, _
                                False, False, Nothing, Nothing)

            End If

            ' This log line is written even when neither branch above saved anything.
            Dim logSt As String = String.Format("{0}: TR: ", DateTime.Now.ToString("MM\/dd\/yy HH:mm"))

            logSt &= " RecID:" & transaction.RERecordID & " LumID:" & transaction.LuminateID & " GiftID:" & transaction.Gift.LuminateGiftID

            UpdateIncomingRecord(logSt, 4)
        End If

    End Sub

    ''' <summary>
    ''' Claims contact, form and campaign-type keys and returns True for them even when the value is
    ''' blank or does not parse, because Exit Select still reaches Return True; only keys it does
    ''' not know return False.
    ''' </summary>
    Friend Function ProcessGenericFields(ByRef trans As GiftTransaction, ByVal field As Field) As Boolean

        Select Case field.Key.ToUpper()

            Case ContactUniversalId, "UNIVERSALPARTICIPANTID"
                ' A blank universal ID keeps the earlier IDs, but the key is still claimed so no
                ' other handler sees it.
                If String.IsNullOrWhiteSpace(field.Value) Then Exit Select

                ' The same converted value becomes both the record ID and the donor's back-office
                ' ID, which the tribute lookup later needs.
                trans.RERecordID = Me.ConvertDatabaseValue(Of Int32)(field.Value)
                trans.Donor.BackOfficeID = Me.ConvertDatabaseValue(Of Int32)(field.Value)

            Case ContactLocalId, "CONVIOPARTICIPANTID"
                trans.LuminateID = field.Value

            Case "FORMNAME"
                If String.IsNullOrWhiteSpace(field.Value) Then Exit Select
                trans.Gift.LuminateDonationFormName = field.Value

            Case "FUNDRAISINGTEAMNAME"
                If String.IsNullOrWhiteSpace(field.Value) Then Exit Select
                trans.Gift.LuminateTeamName = field.Value

            ' CONTRIBUTIONMETHOD 0 adds the offline marker, so "Web Form" becomes "Web Form -
            ' Offline Gift". If FORMNAME arrives after it, the non-blank name overwrites the
            ' marker.
            Case "CONTRIBUTIONMETHOD"
                Dim contributionMethod As Integer
                If Int32.TryParse(field.Value, contributionMethod) Then
                    If contributionMethod = 0 Then
                        If String.IsNullOrWhiteSpace(trans.Gift.LuminateDonationFormName) Then
                            trans.Gift.LuminateDonationFormName = "Offline Gift"
                        Else
                            trans.Gift.LuminateDonationFormName &= " - " + "Offline Gift"
                        End If
                    End If
                End If

            Case CampaignId
                Int32.TryParse(field.Value, trans.Gift.CampaignID)

            Case AppealId
                Int32.TryParse(field.Value, trans.Gift.AppealID)

            Case PackageId
                Int32.TryParse(field.Value, trans.Gift.PackageID)

            Case GiftSubTypeId
                Int32.TryParse(field.Value, trans.Gift.GiftSubTypeID)

            Case Else
                Return False

        End Select

        ' Checked after every claimed key, so _isOnline turns False as soon as the form name
        ' carries the suffix and stays False until SetRecordDetails_Payment resets it.
        If Not String.IsNullOrWhiteSpace(trans.Gift.LuminateDonationFormName) AndAlso trans.Gift.LuminateDonationFormName.EndsWith("Offline Gift") Then
            _isOnline = False
        End If

        Return True

    End Function

    ''' <summary>
    ''' Writes the event-side keys onto the registration object; the gift transaction is left alone
    ''' here.
    ''' </summary>
    Private Function ProcessTRFields(ByVal trans As GiftTransaction, ByVal field As Field, ByVal eventTrans As TeamRaiserRegistrationTransaction) As Boolean

		Select Case field.Key.ToUpper()

			Case EventID
				Int32.TryParse(field.Value, eventTrans.REEventID)

            Case TrCampaignInternalName
                eventTrans.LOEventName = field.Value

            Case ParticipationType
                eventTrans.ParticipationType = field.Value

            Case Captain
                Boolean.TryParse(field.Value, eventTrans.IsTeamCaptain)

            Case DiscountAmount
                Decimal.TryParse(field.Value, eventTrans.DiscountAmount)

            Case DiscountCode
                eventTrans.DiscountCode = field.Value

            Case TeamName
                eventTrans.TeamName = field.Value

            Case CompanyName
                eventTrans.CompanyName = field.Value

            Case ParticipantPageURL
                eventTrans.ParticipantPageURL = field.Value

            Case Upsells

                ' Upsells come in as JSON and are turned into UpsellInformation entries by
                ' GetUpsells.
                GetUpsells(field.Value, eventTrans)

            Case Else
                Return False

        End Select

        Return True

    End Function


    ''' <summary>
    ''' Claims payment keys and writes them onto the gift; isDonation is optional and is set to True
    ''' only by a non-blank DONATIONDATE.
    ''' </summary>
    Friend Function ProcessPaymentFields(ByRef trans As GiftTransaction, ByVal field As Field, Optional ByRef isDonation As Boolean = False) As Boolean

		Select Case field.Key.ToUpper()

			Case "CREDITCARDNUMBERLASTFOURDIGITS"
				If String.IsNullOrWhiteSpace(field.Value) Then Exit Select
                ' Twelve asterisks go in front of the last four digits, so "1234" becomes
                ' "************1234".
                trans.Gift.CreditCardNumber = "************" + field.Value

            Case CreditCardNumberMasked
                ' Only the last four characters of the masked number are kept, so
                ' "XXXXXXXXXXXX4321" becomes "************4321"; values shorter than four
                ' characters are ignored.
                If String.IsNullOrWhiteSpace(field.Value) OrElse field.Value.Length < 4 Then Exit Select
                trans.Gift.CreditCardNumber = "************" + field.Value.Substring(field.Value.Length - 4)

            Case "CREDITCARDEXPIRATIONDATE"
                Dim expDate As DateTime
                ' Parsed with the current culture; only the month and year are kept, as text such
                ' as "7" and the four-digit year.
                If Not DateTime.TryParse(field.Value, expDate) Then Exit Select

                trans.Gift.ExpirationMonth = expDate.Month.ToString()
                trans.Gift.ExpirationYear = expDate.Year.ToString()

            Case CreditCardType, "PAYMENTCREDITCARDTYPE"
                trans.Gift.CreditType = field.Value

            Case CheckNumber
                trans.Gift.Check.Number = field.Value

            Case PaymentType
                ' Unlisted payment types leave the method unchanged; "OTHER" sets None, which lets
                ' the first and last names become CardHolderName.
                Select Case field.Value.ToUpper()
                    Case "CREDIT CARD", "XCHECKOUT"
                        trans.Gift.PaymentMethod = GiftInformation.EPaymentMethod.CreditCard

                    Case "PERSONAL CHECK", "CHECK"
                        trans.Gift.PaymentMethod = GiftInformation.EPaymentMethod.Check

                    Case "ACH"
                        trans.Gift.PaymentMethod = GiftInformation.EPaymentMethod.DirectDebit

                    Case "CASH"
                        trans.Gift.PaymentMethod = GiftInformation.EPaymentMethod.Cash

                    Case "OTHER"
                        trans.Gift.PaymentMethod = GiftInformation.EPaymentMethod.None

                End Select

            Case "ACHACCOUNTTYPE"
                With trans.Gift
                    ' Anything other than SAVINGS or CHECKING, including a blank value, becomes
                    ' Other.
                    Select Case field.Value.ToUpper
                        Case "SAVINGS"
                            .DirectDebit.AccountType = GiftInformation.DirectDebitInformation.EAccountType.Savings

                        Case "CHECKING"
                            .DirectDebit.AccountType = GiftInformation.DirectDebitInformation.EAccountType.Checking

                        Case Else
                            .DirectDebit.AccountType = GiftInformation.DirectDebitInformation.EAccountType.Other

                    End Select
                End With

            Case "ACHACCOUNTNUMBER"
                ' An ACH account number fills only an empty slot, while the mandate number always
                ' overwrites, so the mandate value wins whichever order the two arrive in.
                If Not String.IsNullOrWhiteSpace(trans.Gift.DirectDebit.AccountNumber) Then Exit Select
                trans.Gift.DirectDebit.AccountNumber = field.Value

            Case "DIRECTDEBITMANDATEACCOUNTNUMBER"
                trans.Gift.DirectDebit.AccountNumber = field.Value

            Case "ACHROUTINGNUMBER"
                ' The routing number follows the same rule: ACHROUTINGNUMBER fills an empty slot
                ' only, and DIRECTDEBITMANDATESORTCODE always replaces it.
                If Not String.IsNullOrWhiteSpace(trans.Gift.DirectDebit.RoutingNumber) Then Exit Select
                trans.Gift.DirectDebit.RoutingNumber = field.Value

            Case "DIRECTDEBITMANDATESORTCODE"
                trans.Gift.DirectDebit.RoutingNumber = field.Value

            Case "CURRENCY"
                With trans.Gift
                    ' Any currency code not listed here, including a blank one, falls back to
                    ' DEFAULTLOCALE.
                    Select Case field.Value.ToUpper
                        Case "USD"
                            .CurrencyType = GiftInformation.eCurrencyType.USD

                        Case "EUR"
                            .CurrencyType = GiftInformation.eCurrencyType.EUR

                        Case "GBP"
                            .CurrencyType = GiftInformation.eCurrencyType.GBP

                        Case "AUD"
                            .CurrencyType = GiftInformation.eCurrencyType.AUD

                        Case "CAD"
                            .CurrencyType = GiftInformation.eCurrencyType.CAD

                        Case "NZD"
                            .CurrencyType = GiftInformation.eCurrencyType.NZD

                        Case "SGD"
                            .CurrencyType = GiftInformation.eCurrencyType.SGD

                        Case "HKD"
                            .CurrencyType = GiftInformation.eCurrencyType.HKD

                        Case "JPY"
                            .CurrencyType = GiftInformation.eCurrencyType.JPY

                        Case Else
                            .CurrencyType = GiftInformation.eCurrencyType.DEFAULTLOCALE

                    End Select
                End With
			' INSTALLMENTAMOUNT and AMOUNT write to the same Amount, so whichever arrives last
			' wins; a value that does not parse leaves the amount unchanged.
			Case "INSTALLMENTAMOUNT", Amount
				Dim giftAmount As Single

                If Not Single.TryParse(field.Value, giftAmount) Then Exit Select
                trans.Gift.Amount = giftAmount

            Case DonationDate
                If String.IsNullOrWhiteSpace(field.Value) Then Exit Select

                trans.Gift.GiftDate = FormatLuminateValue(Of DateTime)(field.Value)
                ' Only a non-blank DONATIONDATE marks the fields as a donation for the
                ' registration path's plain-gift save.
                isDonation = True

            Case "RECEIPTDATE"
                If String.IsNullOrWhiteSpace(field.Value) Then Exit Select

                trans.Gift.ReceiptDate = FormatLuminateValue(Of DateTime)(field.Value)

            Case "RECEIPTAMOUNT"
                Dim receiptAmount As Single

                If Not Single.TryParse(field.Value, receiptAmount) Then Exit Select
                trans.Gift.ReceiptAmount = receiptAmount

            Case "RECEIPTNUMBER"
                Dim receiptNum As Integer

                ' Non-digit characters are stripped first, so "R-00123" gives 123, while "none"
                ' gives 0 and is skipped without marking the gift receipted.
                receiptNum = ParseReceiptNumber(field.Value)
                If receiptNum <= 0 Then
                    Exit Select
                End If

                trans.Gift.eReceiptNumber = receiptNum
                trans.Gift.MarkGiftAsReceipted = True

            Case "RECEIPTTEMPLATE"
                If String.IsNullOrWhiteSpace(field.Value) Then
                    Exit Select
                End If

                ' "DEFAULT" maps to the stack "LO Receipts" and any other template name T maps to
                ' "LO Receipts: T", which is then found or created as a code-table entry.
                Dim defaultReceiptStack As String = "LO Receipts"

                If Not field.Value = "DEFAULT" Then
                    defaultReceiptStack &= ": " & field.Value
                End If

                trans.Gift.eReceiptStack = CreateLuminateReceiptStack(defaultReceiptStack)

            Case "GATEWAYTYPE"
                ' True only for "BBPS" in any case; every other gateway sets the flag back to
                ' False.
                trans.Gift.IsBBMSPayment = field.Value.ToUpper() = "BBPS"

            Case "PROCESSORTRANSACTIONID"
                If String.IsNullOrWhiteSpace(field.Value) Then Exit Select

                ' A value that is not a GUID leaves BBMSTransactionGuid as Guid.Empty, because
                ' Guid.TryParse writes Guid.Empty on failure.
                Guid.TryParse(field.Value, trans.Gift.BBMSTransactionGuid)

            Case "DIRECTDEBITMANDATEBANKNAME"
                trans.Gift.DirectDebit.FinancialInstitution = field.Value

            Case "DIRECTDEBITMANDATEHOLDERNAME"
                trans.Gift.DirectDebit.AccountHolderName = field.Value

            Case "DIRECTDEBITMANDATEGIFTAIDSTATUSPRIMARY"
                Boolean.TryParse(field.Value, trans.Gift.GiftAid)

            Case "SETTLEMENTSTATUS"
                Dim settledStatus As GiftInformation.DirectDebitInformation.SettledStatus
                ' Enum.TryParse is case-sensitive here, and a name it cannot match leaves the
                ' enum's zero value, which is then stored.
                [Enum].TryParse(Of GiftInformation.DirectDebitInformation.SettledStatus)(field.Value, settledStatus)
                trans.Gift.DirectDebit.ACHSettled = settledStatus
            Case Else
                Return False

        End Select

        Return True

    End Function

	''' <summary>
	''' Any non-blank value sets dirtyTribute, and once True it stays True for the whole call.
	''' Values are stored even when blank, and the street lines go back through ByRef for
	''' BuildAddressBlock.
	''' </summary>
	Friend Function ProcessTributeFields(ByRef trans As GiftTransaction, ByVal field As Field, ByRef dirtyTribute As Boolean, _
                                         ByRef tributeAckStreet1 As String, ByRef tributeAckStreet2 As String, ByRef tributeAckStreet3 As String) As Boolean

		Select Case field.Key.ToUpper()

			Case TributeFirstName
				dirtyTribute = dirtyTribute OrElse Not String.IsNullOrWhiteSpace(field.Value)
				trans.Gift.Tribute.FirstName = field.Value

            Case TributeLastName
                dirtyTribute = dirtyTribute OrElse Not String.IsNullOrWhiteSpace(field.Value)
                trans.Gift.Tribute.LastName = field.Value

            Case TributeMessage
                dirtyTribute = dirtyTribute OrElse Not String.IsNullOrWhiteSpace(field.Value)
                trans.Gift.Tribute.Description = field.Value

            Case TributeSenderCity
                dirtyTribute = dirtyTribute OrElse Not String.IsNullOrWhiteSpace(field.Value)
                trans.Gift.Tribute.Acknowledgee.Address.City = field.Value

            Case TributeSenderState
                dirtyTribute = dirtyTribute OrElse Not String.IsNullOrWhiteSpace(field.Value)
                trans.Gift.Tribute.Acknowledgee.Address.State = field.Value

            Case TributeSenderPostalCode
                dirtyTribute = dirtyTribute OrElse Not String.IsNullOrWhiteSpace(field.Value)
                trans.Gift.Tribute.Acknowledgee.Address.ZIP = field.Value

            Case TributeSenderCountry
                dirtyTribute = dirtyTribute OrElse Not String.IsNullOrWhiteSpace(field.Value)
                trans.Gift.Tribute.Acknowledgee.Address.Country = field.Value

            Case TributeSenderStreet1
                dirtyTribute = dirtyTribute OrElse Not String.IsNullOrWhiteSpace(field.Value)
                tributeAckStreet1 = field.Value

            Case TributeSenderStreet2
                dirtyTribute = dirtyTribute OrElse Not String.IsNullOrWhiteSpace(field.Value)
                tributeAckStreet2 = field.Value

            Case TributeSenderStreet3
                dirtyTribute = dirtyTribute OrElse Not String.IsNullOrWhiteSpace(field.Value)
                tributeAckStreet3 = field.Value

            Case TributeSenderEmail
                dirtyTribute = dirtyTribute OrElse Not String.IsNullOrWhiteSpace(field.Value)
                trans.Gift.Tribute.Acknowledgee.EmailAddress = field.Value

            Case TributeSenderFirstName
                dirtyTribute = dirtyTribute OrElse Not String.IsNullOrWhiteSpace(field.Value)
				trans.Gift.Tribute.Acknowledgee.FirstName = field.Value

            Case TributeSenderLastName
                dirtyTribute = dirtyTribute OrElse Not String.IsNullOrWhiteSpace(field.Value)
                trans.Gift.Tribute.Acknowledgee.LastName = field.Value

            Case TributeType
                dirtyTribute = dirtyTribute OrElse Not String.IsNullOrWhiteSpace(field.Value)
                ' "HONOR" and "MEMORIAL" in any case are turned into display labels; any other
                ' tribute type is stored as received.
                Select Case field.Value.ToUpper
                    Case "HONOR"
                        field.Value = "In Honor of"

                    Case "MEMORIAL"
                        field.Value = "In Memory of"

                End Select
                trans.Gift.Tribute.TributeType = field.Value

            Case Else
                Return False
        End Select

        Return True

    End Function

    ''' <summary>
    ''' Same pattern as the tribute helper: any non-blank billing value marks the address dirty,
    ''' which later allows a default country to be filled in.
    ''' </summary>
    Friend Function ProcessDonorBillingAddressFields(ByRef trans As GiftTransaction, ByVal field As Field, ByRef dirtyAddress As Boolean, _
                        ByRef addressline1 As String, ByRef addressline2 As String, ByRef addressline3 As String) As Boolean

        Select Case field.Key.ToUpper()

            Case BillingCity
                dirtyAddress = dirtyAddress OrElse Not String.IsNullOrWhiteSpace(field.Value)
                trans.Donor.Address.City = field.Value

            Case BillingState
                dirtyAddress = dirtyAddress OrElse Not String.IsNullOrWhiteSpace(field.Value)
                trans.Donor.Address.State = field.Value

            Case BillingPostalCode
                dirtyAddress = dirtyAddress OrElse Not String.IsNullOrWhiteSpace(field.Value)
                trans.Donor.Address.ZIP = field.Value

            Case BillingCountry
                dirtyAddress = dirtyAddress OrElse Not String.IsNullOrWhiteSpace(field.Value)
                trans.Donor.Address.Country = field.Value

            Case BillingStreet1
                dirtyAddress = dirtyAddress OrElse Not String.IsNullOrWhiteSpace(field.Value)
                addressline1 = field.Value

            Case BillingStreet2
                dirtyAddress = dirtyAddress OrElse Not String.IsNullOrWhiteSpace(field.Value)
                addressline2 = field.Value

            Case BillingStreet3
                dirtyAddress = dirtyAddress OrElse Not String.IsNullOrWhiteSpace(field.Value)
                addressline3 = field.Value

            Case Else
                Return False
        End Select

        Return True

    End Function

    ''' <summary>
    ''' Each child node under the root's Conj that has Fields becomes one UpsellInformation named
    ''' after the node; fields with unknown names are ignored, and prices that do not parse stay 0.
    ''' </summary>
    Private Sub GetUpsells(ByVal jsonValue As String, ByRef trans As TeamRaiserRegistrationTransaction)

        If Not String.IsNullOrWhiteSpace(jsonValue) Then

            Dim rawUpsellData As ServiceBus.Data = ServiceBus.Data.DeserializeJson(jsonValue)

            Dim upsellList As New List(Of LO.Data.UpsellInformation)

            If Not rawUpsellData Is Nothing AndAlso Not rawUpsellData.Conj Is Nothing Then

                ' Null nodes and nodes without Fields are skipped, so they add no entry.
                For Each upsell As ServiceBus.Data In From dataRef In rawUpsellData.Conj Where Not dataRef Is Nothing AndAlso Not dataRef.Fields Is Nothing

                    Dim internalName As String = upsell.Name

                    Dim publicName As String = String.Empty
                    Dim value As String = String.Empty
                    Dim price As Decimal = 0
                    Dim taxDeductible As Decimal = 0

                    For Each field As ServiceBus.Field In From dataRef In upsell.Fields Where Not String.IsNullOrWhiteSpace(dataRef.Name)

                        Select Case field.Name.ToUpper()
                            Case "UPSELLPUBLICNAME"
                                publicName = field.Value

                            Case "UPSELLVALUE"
                                value = field.Value

                            Case "UPSELLPRICE"
                                Decimal.TryParse(field.Value, price)

                            Case "UPSELLTAXDEDUCTIBLEAMOUNT"
                                Decimal.TryParse(field.Value, taxDeductible)

                        End Select

                    Next

                    upsellList.Add(New LO.Data.UpsellInformation() With {.InternalName = internalName, _
                                                                          .PublicName = publicName, _
                                                                          .Value = value, _
                                                                          .Price = price, _
                                                                          .TaxDeductible = taxDeductible})

                Next

                ' When no node qualifies, trans.Upsells is left untouched rather than being set to
                ' an empty array.
                If upsellList.Count > 0 Then
                    trans.Upsells = upsellList.ToArray()
                End If

            End If

        End If

    End Sub

    ''' <summary>
    ''' Turns each designation node into a DesignationInformation when both its fund ID and its
    ''' amount are above 0. _fid1 and _fid2 follow the first two designee IDs in the order they
    ''' appear, even for designations that are then rejected.
    ''' </summary>
    Private Sub GetDesignations(ByVal jsonValue As String, ByRef trans As GiftTransaction)

        If Not String.IsNullOrWhiteSpace(jsonValue) Then

            Dim rawDesignations As ServiceBus.Data = ServiceBus.Data.DeserializeJson(jsonValue)

            Dim designationList As New List(Of GiftInformation.DesignationInformation)

            If Not rawDesignations Is Nothing AndAlso Not rawDesignations.Conj Is Nothing Then

                Dim numDesignations = 0
                For Each designation As ServiceBus.Data In From dataRef In rawDesignations.Conj Where Not dataRef Is Nothing AndAlso Not dataRef.Fields Is Nothing

                    Dim writeInName As String = Nothing
                    Dim designationFundID As Int32 = 0
                    Dim designationAmount As Decimal = 0

                    For Each field As ServiceBus.Field In From dataRef In designation.Fields Where Not String.IsNullOrWhiteSpace(dataRef.Name)

                        Select Case field.Name.ToUpper()

                            Case "DESIGNEEUNIVERSALID"
                                Int32.TryParse(field.Value, designationFundID)
                                ' The counter goes up for every DESIGNEEUNIVERSALID field, parsed
                                ' or not, so an unparsable first ID leaves _fid1 at 0 while the
                                ' second still sets _fid2.
                                numDesignations += 1
                                If numDesignations = 1 Then
                                    _fid1 = designationFundID
                                End If
                                If numDesignations = 2 Then
                                    _fid2 = designationFundID
                                End If

                            Case "WRITEINNAME"
                                writeInName = field.Value

                            ' The same "AMOUNT" key used for the gift amount holds each
                            ' designation's amount inside the JSON.
                            Case Amount
                                Decimal.TryParse(field.Value, designationAmount)

                        End Select

                    Next

                    If designationFundID > 0 AndAlso designationAmount > 0 Then
                        designationList.Add(New GiftInformation.DesignationInformation() With {.BackOfficeID = designationFundID, _
                                                                                               .WriteInName = writeInName, _
                                                                                               .Amount = designationAmount})
                    End If

                Next

                ' When no designation qualifies, any existing Gift.Designations value is kept.
                If designationList.Count > 0 Then
                    trans.Gift.Designations = designationList.ToArray()
                End If

            End If

        End If

    End Sub

	''' <summary>
	''' Walks the JSON from Conj(0), through nodes named ITEMS, down to a node named TRIBUTE, and
	''' copies its type, message and name onto the gift tribute. It returns True when at least one
	''' non-blank value was copied, which marks the tribute dirty for the caller.
	''' </summary>
	Private Function GetECommerceTributes(ByVal jsonValue As String, ByRef trans As GiftTransaction) As Boolean

        If String.IsNullOrWhiteSpace(jsonValue) Then

            Return False

        End If

        Dim retVal As Boolean

        Dim rawTributes As ServiceBus.Data = ServiceBus.Data.DeserializeJson(jsonValue)
        ' retVal starts as False, so JSON that is empty or has no usable structure reports no
        ' tribute.
        If rawTributes Is Nothing OrElse rawTributes.Conj Is Nothing OrElse rawTributes.Conj.Count = 0 Then Return retVal

		Dim rawItems As ServiceBus.Data = rawTributes.Conj(0)
		If rawItems.Conj Is Nothing OrElse rawItems.Conj.Count = 0 Then Return retVal

		For Each item As ServiceBus.Data In From dataRef In rawItems.Conj Where Not dataRef.Conj Is Nothing
			' Node names are matched in upper case, so "items" and "Items" match as well.
			For Each item2 As ServiceBus.Data In From dataRef In item.Conj Where dataRef.Name.ToUpper() = "ITEMS" AndAlso Not dataRef.Conj Is Nothing
				For Each item3 As ServiceBus.Data In From dataRef In item2.Conj Where Not dataRef.Conj Is Nothing
					For Each tributeData As ServiceBus.Data In From dataRef In item3.Conj Where dataRef.Name.ToUpper() = "TRIBUTE" AndAlso Not dataRef.Fields Is Nothing

						' Blank values are filtered out, so they neither overwrite the tribute nor
						' mark it dirty.
						For Each field In From dataRef In tributeData.Fields Where Not dataRef Is Nothing AndAlso Not String.IsNullOrWhiteSpace(dataRef.Value)
							Select Case field.Name.ToUpper()
								Case TributeType
									' The type is stored as received, without the HONOR or
									' MEMORIAL relabelling that ProcessTributeFields applies.
									trans.Gift.Tribute.TributeType = field.Value
									retVal = True

								Case "TRIBUTEMESSAGE1"
									trans.Gift.Tribute.Description = field.Value
									retVal = True

								Case "TRIBUTENAME1"
									trans.Gift.Tribute.Name = field.Value
									retVal = True
							End Select
						Next

                        ' Returns right after the first TRIBUTE node with fields, so any further
                        ' tribute nodes in the order are not read.
                        Return retVal

                    Next
                Next
            Next
        Next

        Return retVal

    End Function


    ''' <summary>
    ''' Creates every nested object the helpers write into, so they can assign without null checks.
    ''' The origin records the executing assembly's version and the local time of creation.
    ''' </summary>
    Friend Function CreateNewBasicGiftTransaction() As GiftTransaction

        Dim trans As New GiftTransaction
        trans.Origin = New OriginInformation
        trans.Origin.TransactionVersion = Reflection.Assembly.GetExecutingAssembly().GetName().Version.ToString()
        trans.Origin.TransactionDate = DateTime.Now
        trans.Version = New VersionInformation
        trans.Donor = New DonorInformation
        trans.Gift = New GiftInformation
        trans.Gift.Check = New GiftInformation.CheckInformation
        trans.Donor.Address = New AddressInformation
        trans.Gift.DirectDebit = New GiftInformation.DirectDebitInformation

        Return trans

    End Function

    ''' <summary>
    ''' Adds the tribute, acknowledgee and acknowledgee address that the payment path's tribute
    ''' helpers write into.
    ''' </summary>
    Friend Function CreateNewGiftTransaction() As GiftTransaction

        Dim trans As GiftTransaction = CreateNewBasicGiftTransaction()
        trans.Gift.Tribute = New GiftInformation.TributeInformation
        trans.Gift.Tribute.Acknowledgee = New GiftInformation.TributeInformation.AcknowledgeeInformation
        trans.Gift.Tribute.Acknowledgee.Address = New AddressInformation

        Return trans

    End Function

    ''' <summary>
    ''' Adds the Recurrence object that the recurring path fills with the start date, frequency,
    ''' day, month and end date.
    ''' </summary>
    Friend Function CreateNewRecurringGiftTransaction() As GiftTransaction

        Dim trans As GiftTransaction = CreateNewBasicGiftTransaction()
        trans.Gift.Recurrence = New GiftInformation.RecurrenceInformation
        Return trans

    End Function

    ''' <summary>
    ''' Fills the country from the back office's default country only when some billing value
    ''' arrived and the country is blank. StreetAddress is always replaced by the block, which is ""
    ''' when no street line arrived.
    ''' </summary>
    Private Sub FixUpTransactionAddressFields(ByRef trans As GiftTransaction, ByVal dirtyAddress As Boolean, ByVal addressBlock As String)

        If dirtyAddress AndAlso String.IsNullOrWhiteSpace(trans.Donor.Address.Country) Then

            Dim commonCode As New Eltelix.PIA.RE7.RELibB.CCommonCode
            commonCode.Init(Me.REContext.SessionContext)

            trans.Donor.Address.Country = Me.ConvertDatabaseValue(Of String)(commonCode.GenInfo_GetField(Eltelix.PIA.RE7.RELibB.EGENINFOFields.FGI_DEFAULT_COUNTRY_NAME))
            commonCode.CloseDown()
            ReleaseComObject(commonCode)
            commonCode = Nothing

        End If

        trans.Donor.Address.StreetAddress = addressBlock

    End Sub

    ''' <summary>
    ''' Drops the tribute when no tribute field had a non-blank value. Otherwise it builds the
    ''' tribute name and the acknowledgee's full name from the first and last names, fills the
    ''' acknowledgee street only when it is empty, and drops a tribute that still has no name.
    ''' </summary>
    Private Shared Sub FixUpTransactionTributeFields(ByRef trans As GiftTransaction, ByVal dirtyTribute As Boolean, ByVal addressBlock As String)

        If Not dirtyTribute Then
            ' In this case, the transaction is not a tribute - it's just a donation.
            trans.Gift.Tribute = Nothing
            Exit Sub
        End If

        With trans.Gift.Tribute
            ' A name set from e-commerce JSON is kept; otherwise TRIBUTEFIRSTNAME "Pat" with no
            ' last name gives "Pat".
            If String.IsNullOrWhiteSpace(.Name) Then
                .Name = BuildName(.FirstName, .LastName)
            End If
        End With

        With trans.Gift.Tribute.Acknowledgee
            If String.IsNullOrWhiteSpace(.FullName) Then
                .FullName = BuildName(.FirstName, .LastName)
            End If

            If String.IsNullOrWhiteSpace(.Address.StreetAddress) Then
                .Address.StreetAddress = addressBlock
            End If
        End With

        ' A tribute with only a message or a sender address and no honoree name is removed at this
        ' point.
        If Not trans.Gift.Tribute Is Nothing AndAlso String.IsNullOrWhiteSpace(trans.Gift.Tribute.Name) Then
            ' Trib name not found, in no way a tribute.
            trans.Gift.Tribute = Nothing
        End If

    End Sub

    ''' <summary>
    ''' Joins the names with one space only when both are non-blank: ("Ann","Lee") gives "Ann Lee",
    ''' ("","Lee") gives "Lee", and ("Ann","") gives "Ann". With a blank last name the first name is
    ''' returned as passed, even when it is Nothing.
    ''' </summary>
    Friend Shared Function BuildName(ByVal firstName As String, ByVal lastName As String) As String

        Dim result As String = firstName
        If Not String.IsNullOrWhiteSpace(lastName) Then
            If Not String.IsNullOrWhiteSpace(result) Then result &= " "
            result &= lastName
        End If

        Return result

    End Function

    ''' <summary>
    ''' Joins the non-blank lines with CRLF and skips the blank ones, so ("L1","","L3") gives L1,
    ''' CRLF, L3, and three blank lines give "".
    ''' </summary>
    Friend Shared Function BuildAddressBlock(ByVal addressLine1 As String, ByVal addressLine2 As String, ByVal addressLine3 As String) As String

        Dim addressBlock As String = ""

        If Not String.IsNullOrWhiteSpace(addressLine1) Then
            addressBlock = addressLine1
        End If
        If Not String.IsNullOrWhiteSpace(addressLine2) Then
            If Not String.IsNullOrWhiteSpace(addressBlock) Then addressBlock &= vbCrLf
            addressBlock &= addressLine2
        End If
        If Not String.IsNullOrWhiteSpace(addressLine3) Then
            If Not String.IsNullOrWhiteSpace(addressBlock) Then addressBlock &= vbCrLf
            addressBlock &= addressLine3
        End If

        Return addressBlock

    End Function

    ''' <summary>
    ''' Returns the text after the last dash, for example "X-Y-77" gives "77"; a code with no dash
    ''' comes back whole, and a trailing dash gives "".
    ''' </summary>
    Friend Shared Function ParseTransactionFromUserConfirmCode(ByVal userConfirmCode As String) As String
        Return userConfirmCode.Split("-"c).Last()
    End Function

    ''' <summary>
    ''' Returns the ID of the receipt-stack table entry whose description is templateName, creating
    ''' the entry if none exists. Names over 60 characters throw ArgumentException before anything
    ''' is looked up.
    ''' </summary>
    Private Function CreateLuminateReceiptStack(ByVal templateName As String) As Integer

        If Len(templateName) > 60 Then
            Throw New ArgumentException("The supplied receipt stack (" & templateName & ") was too long. It can only be 60 characters, including the 13 characters automatically prepended 'LO receipts: '")
        End If

        ' The counter is used only to build a short description; it starts one past the current
        ' number of entries.
        Dim newCode As Integer = CodeTablesServer.GetTableEntryCount(ECodeTableNumbers.TABLE_RECEIPT_STACKS) + 1
        Dim templateID As Integer = CodeTablesServer.GetTableEntryID(templateName, ECodeTableNumbers.TABLE_RECEIPT_STACKS)

        ' An ID of 0 means no entry has this description yet, so a new one is created.
        If templateID = 0 Then
            Dim tableTemplate As New CTableEntry
            tableTemplate.Init(GetBypassContext(BYPASS_FLAG.BYPASS_FLAGS_SOFT_DELETES Or BYPASS_FLAG.BYPASS_FLAGS_READONLY Or BYPASS_FLAG.BYPASS_FLAGS_FILE_CABINET))
            tableTemplate.Fields(ETableEntryFields.TE_TABLEENTRYNUMBER) = ECodeTableNumbers.TABLE_RECEIPT_STACKS
            tableTemplate.Fields(ETableEntryFields.TE_TABLEENTRYDESCRIPTION) = templateName

            Do While templateID <= 0

                ' The short description is a prefix of the name plus the counter, five characters
                ' in all: with "LO Receipts: Annual" and counter 8 it is "LO R8", and at counter
                ' 10 it becomes "LO 10".
                tableTemplate.Fields(ETableEntryFields.TE_SHORTDESCRIPTION) = Mid(templateName, 1, 5 - Len(newCode.ToString)) & newCode.ToString
                Try
                    tableTemplate.Save()
                    templateID = CInt(tableTemplate.Fields(ETableEntryFields.TE_TABLEENTRYID))
                Catch ex As Exception
                    ' A clash on the short description moves the counter up and the loop saves
                    ' again; any other error is passed on to the caller.
                    If InStr(ex.Message, "unique short description") > 0 Then
                        newCode += 1
                    Else
                        Throw
                    End If
                End Try

            Loop
            tableTemplate.CloseDown()

            ReleaseComObject(tableTemplate)
            tableTemplate = Nothing
        End If

        Return templateID

    End Function

#Region "Receipt Number Utilities"

    ''' <summary>
    ''' Removes every non-digit and parses what is left, so "12a34" gives 1234. No digits, or a
    ''' number too large for Int32, gives 0, which the caller skips.
    ''' </summary>
    Private Shared Function ParseReceiptNumber(ByVal receiptNum As String) As Integer
        Dim returnValue As Integer
        Int32.TryParse(Regex.Replace(receiptNum, "\D", ""), returnValue)
        Return returnValue
    End Function

#End Region

    ''' <summary>
    ''' Returns "1" when the number of LuminateEventAttendee rows for this gift and event that match
    ''' the listed attendee IDs equals the number of listed entries, and "0" otherwise, including
    ''' when any input is blank or the event ID is not above 0.
    ''' </summary>
    Private Function RetrieveGetCalendarEventToggle(ByVal relatedAttendees As String, ByVal luminateGiftID As String, ByVal loEventId As Int32) As String

        Dim RETURNVAL As String = "0"

        Dim attendeesArray() As String
        Dim attendeeCount As Int32 = 0

        If Not String.IsNullOrWhiteSpace(relatedAttendees) AndAlso Not String.IsNullOrWhiteSpace(luminateGiftID) AndAlso loEventId > 0 Then

            ' Entries are split on commas and trimmed when they are bound, so "11, 12" gives the
            ' two values "11" and "12".
            attendeesArray = relatedAttendees.Split(","c)

            Using con As SqlConnection = Me.REContext.GetDatabaseConnection()


                Dim com As SqlCommand = con.CreateCommand()

                Dim attendeeParameters As New List(Of String)
                For index As Integer = 0 To attendeesArray.Length - 1
                    ' Each entry gets its own @ATTENDEEn parameter, and only those parameter names
                    ' are joined into the IN list, so attendee values never enter the SQL text.
                    Dim parameterName As String = "@ATTENDEE" & index.ToString
                    attendeeParameters.Add(parameterName)
                    com.Parameters.AddWithValue(parameterName, attendeesArray(index).Trim())
                Next

                com.CommandType = CommandType.Text
                com.CommandText = " select count(*) attendeeCount from LuminateEventAttendee (nolock) where LuminateGiftID = @LUMINATEGIFTID and REEVENTID = @REEVENTID and LuminateAttendeeID in ( " & String.Join(",", attendeeParameters) & " )"

                com.Parameters.AddWithValue("@LUMINATEGIFTID", luminateGiftID)
                com.Parameters.AddWithValue("@REEVENTID", loEventId)

                attendeeCount = CInt(com.ExecuteScalar())


                ' Rows are counted against the list, not against distinct IDs. The list "11,11"
                ' with one matching row gives 1 against 2 entries and so "0", and a lone blank
                ' entry finds no row and also gives "0".
                If attendeeCount > 0 AndAlso attendeeCount = attendeesArray.Count Then

                    RETURNVAL = "1"

                End If


            End Using
        End If


        Return RETURNVAL

    End Function


End Class
End Namespace
