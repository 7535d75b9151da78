' Defines the transaction objects that carry constituent and event-registration data. There is a
' constituent transaction with its data, an earlier copy and its RE link, and an abstract event
' registration with a fee and an extra gift. Two concrete registrations build on it: one with
' upsells and text labels for its details, one with tickets and attendee data. The event types
' carry an XmlType namespace for XML serialization, and their computed properties are marked
' XmlIgnore so that only stored values are written. Computed flags such as AutoMatched, Linked and
' IsFreeRegistration are worked out from stored data on every read and are never cached.
Imports System.Xml.Serialization

Namespace LO.Data
	''' <summary>
	''' The three computed flags read Data and RERecordID on each call, so they change whenever
	''' those fields are reassigned.
	''' </summary>
	Public Class ConstituentTransaction
		Inherits Transaction
		''' <summary>
		''' Keep this constructor public if the type is serialized with XmlSerializer, which can
		''' only create types through a public parameterless constructor.
		''' </summary>
		Public Sub New()
			MyBase.New()
		End Sub

		Public Sub New(oOriginInformation As OriginInformation)
			MyBase.New(oOriginInformation)
		End Sub

		''' <summary>
		''' Data is the field that AutoMatched and DuplicatesFound read; both throw
		''' NullReferenceException if Data is Nothing.
		''' </summary>
		Public Data As ConstitData
        Public OriginalData As ConstitData

        ''' <summary>
        ''' Only values above 0 count as linked. Zero, the default, means there is no RE record.
        ''' </summary>
        Public RERecordID As Integer
        Public LuminateID As String
        Public DifferentSpouse As Boolean
        Public DeleteSpouse As Boolean
        Public DeletePrimaryBusiness As Boolean
        Public OnlineUsername As String
        Public OnlineEncryptedPassword As String
        Public IsEncrypted As Boolean
        Public IgnorePrimaryConstituentObjects As Boolean

        ''' <summary>
        ''' True only when auto-match data exists and its MatchID is non-zero, so a negative MatchID
        ''' also counts as matched.
        ''' </summary>
        Public ReadOnly Property AutoMatched() As Boolean
            Get
                If Me.Data.AutoMatchData IsNot Nothing Then
                    Return (Me.Data.AutoMatchData.MatchID <> 0)
                Else
                    Return False
                End If
            End Get
        End Property

        ''' <summary>
        ''' Passes through the auto-match flag, and returns False when there is no auto-match data.
        ''' </summary>
        Public ReadOnly Property DuplicatesFound() As Boolean
            Get
                If Me.Data.AutoMatchData IsNot Nothing Then
                    Return Me.Data.AutoMatchData.DuplicatesFound
                Else
                    Return False
                End If
            End Get
        End Property

        Public ReadOnly Property Linked() As Boolean
            Get
                Return (Me.RERecordID > 0)
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Base for event registrations. It can't be created directly, only through a derived type such
    ''' as the two sealed registration classes that follow it.
    ''' </summary>
    <Serializable()> _
    <XmlType(Namespace:="urn:eltelix.RE7.XDATA")> _
    Public MustInherit Class LOEventRegistrationTransaction
        Inherits Transaction

        Private _REEventID As Integer
        Public Property REEventID() As Integer
            Get
                Return _REEventID
            End Get
            Set(value As Integer)
                _REEventID = value
            End Set
        End Property

        Private _LOEventName As String
        Public Property LOEventName() As String
            Get
                Return _LOEventName
            End Get
            Set(value As String)
                _LOEventName = value
            End Set
        End Property

        ''' <summary>
        ''' IsFreeRegistration reads this gift without checking it, so both it and its Gift must be
        ''' set before that property is used.
        ''' </summary>
        Private _RegistrationFee As GiftTransaction
        Public Property RegistrationFee() As GiftTransaction
            Get
                Return _RegistrationFee
            End Get
            Set(value As GiftTransaction)
                _RegistrationFee = value
            End Set
        End Property

        Private _ExtraGift As GiftTransaction
        Public Property ExtraGift() As GiftTransaction
            Get
                Return _ExtraGift
            End Get
            Set(value As GiftTransaction)
                _ExtraGift = value
            End Set
        End Property

        ''' <summary>
        ''' XmlIgnore keeps this computed value out of serialized output; it is rebuilt from the
        ''' stored gifts on each read.
        ''' </summary>
        <XmlIgnore()> _
        Public ReadOnly Property IsFreeRegistration() As Boolean
            Get
                ' The fee and extra-gift amounts are added as Single. For example, a fee of 0 plus
                ' an extra gift of 25 gives 25, which is not free unless the fee's payment method
                ' is None. A fee of 20 paid with method None counts as free.
                Dim registrationfeeAmount As Single = Me.RegistrationFee.Gift.Amount
                If (Me.ExtraGift IsNot Nothing) AndAlso (Me.ExtraGift.Gift IsNot Nothing) Then
                    registrationfeeAmount += Me.ExtraGift.Gift.Amount
                End If

                ' Either condition alone makes the registration free. Only the fee's payment
                ' method is checked, never the extra gift's.
                Return ((registrationfeeAmount = 0) OrElse (Me.RegistrationFee.Gift.PaymentMethod = GiftInformation.EPaymentMethod.None))
            End Get
        End Property
    End Class

    <Serializable()> _
    <XmlType(Namespace:="urn:eltelix.RE7.XDATA")> _
    Public NotInheritable Class TeamRaiserRegistrationTransaction
        Inherits LOEventRegistrationTransaction

        ''' <summary>
        ''' Nothing here requires a value, so callers should allow for Nothing.
        ''' </summary>
        Private _Upsells As UpsellInformation()
        Public Property Upsells() As UpsellInformation()
            Get
                Return _Upsells
            End Get
            Set(value As UpsellInformation())
                _Upsells = value
            End Set
        End Property

        Private _ParticipationType As String
        Public Property ParticipationType() As String
            Get
                Return _ParticipationType
            End Get
            Set(value As String)
                _ParticipationType = value
            End Set
        End Property

        Private _IsTeamCaptain As Boolean
        Public Property IsTeamCaptain() As Boolean
            Get
                Return _IsTeamCaptain
            End Get
            Set(value As Boolean)
                _IsTeamCaptain = value
            End Set
        End Property

        Private _TeamName As String
        Public Property TeamName() As String
            Get
                Return _TeamName
            End Get
            Set(value As String)
                _TeamName = value
            End Set
        End Property

        Private _CompanyName As String
        Public Property CompanyName() As String
            Get
                Return _CompanyName
            End Get
            Set(value As String)
                _CompanyName = value
            End Set
        End Property

        ''' <summary>
        ''' This amount is a Decimal, unlike the Single amounts added up in IsFreeRegistration.
        ''' </summary>
        Private _DiscountAmount As Decimal
        Public Property DiscountAmount() As Decimal
            Get
                Return _DiscountAmount
            End Get
            Set(value As Decimal)
                _DiscountAmount = value
            End Set
        End Property

        Private _DiscountCode As String
        Public Property DiscountCode() As String
            Get
                Return _DiscountCode
            End Get
            Set(value As String)
                _DiscountCode = value
            End Set
        End Property

        Private _ParticipantPageURL As String
        Public Property ParticipantPageURL() As String
            Get
                Return _ParticipantPageURL
            End Get
            Set(value As String)
                _ParticipantPageURL = value
            End Set
        End Property

        Private _RegistrationID As String
        Public Property RegistrationID() As String
            Get
                Return _RegistrationID
            End Get
            Set(value As String)
                _RegistrationID = value
            End Set
        End Property

		''' <summary>
		''' Fixed text labels, one per registration detail above. They are Shared ReadOnly so they
		''' can't be reassigned, and nothing in this class reads them.
		''' </summary>
		Public Shared ReadOnly UpsellCategory As String = "TR upsell"
		Public Shared ReadOnly ParticipationTypeCategory As String = "TR participation type"
        Public Shared ReadOnly CaptainCategory As String = "TR team captain"
        Public Shared ReadOnly TeamNameCategory As String = "TR team name"
        Public Shared ReadOnly CompanyNameCategory As String = "TR company name"
        Public Shared ReadOnly DiscountAmountCategory As String = "TR discount amount"
        Public Shared ReadOnly DiscountCodeCategory As String = "TR discount code"
        Public Shared ReadOnly ParticipantPageCategory As String = "TR participant page"
        ''' <summary>
        ''' This is the only label here without the TR prefix.
        ''' </summary>
        Public Shared ReadOnly RegistrationIDCategory As String = "Luminate Online Registration ID"
    End Class

    <Serializable()> _
    <XmlType(Namespace:="urn:eltelix.RE7.XDATA")> _
    Public NotInheritable Class UpsellInformation
        Private _InternalName As String
        Private _PublicName As String
        Private _Value As String
        Private _Price As Decimal
        Private _TaxDeductible As Decimal

        Public Property InternalName() As String
            Get
                Return Me._InternalName
            End Get
            Set(ByVal value As String)
                Me._InternalName = value
            End Set
        End Property

        Public Property PublicName() As String
            Get
                Return Me._PublicName
            End Get
            Set(ByVal value As String)
                Me._PublicName = value
            End Set
        End Property

        Public Property Value() As String
            Get
                Return Me._Value
            End Get
            Set(ByVal value As String)
                Me._Value = value
            End Set
        End Property

        Public Property Price() As Decimal
            Get
                Return Me._Price
            End Get
            Set(ByVal value As Decimal)
                Me._Price = value
            End Set
        End Property

        Public Property TaxDeductible() As Decimal
            Get
                Return Me._TaxDeductible
            End Get
            Set(ByVal value As Decimal)
                Me._TaxDeductible = value
            End Set
        End Property

        ''' <summary>
        ''' Built from InternalName and Value on each read, and kept out of XML output.
        ''' </summary>
        <XmlIgnore()> _
        Public ReadOnly Property DisplayValue() As String
            Get
                ' Value is compared in upper case, so "true", "True" and "TRUE" all show just the
                ' name. Any other value shows as name and value: InternalName "Shirt" with Value
                ' "XL" gives "Shirt: XL". A Nothing Value throws NullReferenceException from
                ' ToUpper.
                If System.String.Equals(Me.Value.ToUpper(), "TRUE") Then
                    Return Me.InternalName
                Else
                    Return Me.InternalName + ": " + Me.Value
                End If
            End Get
        End Property
    End Class

    <Serializable()> _
    <XmlType(Namespace:="urn:eltelix.RE7.XDATA")> _
    Public NotInheritable Class LOCalendarEventRegistrationTransaction
        Inherits LOEventRegistrationTransaction

        ''' <summary>
        ''' Holds a single TicketInformation, one price and one count, rather than a list.
        ''' </summary>
        Private _Tickets As TicketInformation
        Public Property Tickets() As TicketInformation
            Get
                Return _Tickets
            End Get
            Set(value As TicketInformation)
                _Tickets = value
            End Set
        End Property

        ''' <summary>
        ''' Stored as given; nothing here ties it to Tickets.Count.
        ''' </summary>
        Private _GuestCount As Integer
        Public Property GuestCount() As Integer
            Get
                Return _GuestCount
            End Get
            Set(value As Integer)
                _GuestCount = value
            End Set
        End Property

        Private _PriceUnitID As String
        Public Property PriceUnitID() As String
            Get
                Return _PriceUnitID
            End Get
            Set(value As String)
                _PriceUnitID = value
            End Set
        End Property

        Private _AmountBenefit As Decimal
        Public Property AmountBenefit() As Decimal
            Get
                Return _AmountBenefit
            End Get
            Set(value As Decimal)
                _AmountBenefit = value
            End Set
        End Property

        ''' <summary>
        ''' The amounts are stored independently, and nothing here checks that they add up.
        ''' </summary>
        Private _AmountTotal As Decimal
        Public Property AmountTotal() As Decimal
            Get
                Return _AmountTotal
            End Get
            Set(value As Decimal)
                _AmountTotal = value
            End Set
        End Property

        Private _AmountDeductible As Decimal
        Public Property AmountDeductible() As Decimal
            Get
                Return _AmountDeductible
            End Get
            Set(value As Decimal)
                _AmountDeductible = value
            End Set
        End Property

        ''' <summary>
        ''' Under XmlSerializer's default mapping, the property name, not this field name, becomes
        ''' the XML element name. Renaming the property therefore changes the serialized form.
        ''' </summary>
        Private _QuavoraTransactionID As String
        Public Property ConvioTransactionID() As String
            Get
                Return _QuavoraTransactionID
            End Get
            Set(value As String)
                _QuavoraTransactionID = value
            End Set
        End Property

        Private _LastName As String
        Public Property LastName() As String
            Get
                Return _LastName
            End Get
            Set(value As String)
                _LastName = value
            End Set
        End Property

        Private _FirstName As String
        Public Property FirstName() As String
            Get
                Return _FirstName
            End Get
            Set(value As String)
                _FirstName = value
            End Set
        End Property

        Private _Email As String
        Public Property Email() As String
            Get
                Return _Email
            End Get
            Set(value As String)
                _Email = value
            End Set
        End Property

        Private _TicketType As String
        Public Property TicketType() As String
            Get
                Return _TicketType
            End Get
            Set(value As String)
                _TicketType = value
            End Set
        End Property

        Private _RelatedAttendees As String
        Public Property RelatedAttendees() As String
            Get
                Return _RelatedAttendees
            End Get
            Set(value As String)
                _RelatedAttendees = value
            End Set
        End Property

        Private _InteractionID As Integer
        Public Property InteractionID() As Integer
            Get
                Return _InteractionID
            End Get
            Set(value As Integer)
                _InteractionID = value
            End Set
        End Property

        Private _LuminateAttendeeId As String
        Public Property LuminateAttendeeId() As String
            Get
                Return _LuminateAttendeeId
            End Get
            Set(value As String)
                _LuminateAttendeeId = value
            End Set
        End Property

        Private _LuminateID As String
        Public Property LuminateID() As String
            Get
                Return _LuminateID
            End Get
            Set(value As String)
                _LuminateID = value
            End Set
        End Property

        ''' <summary>
        ''' Reuses the survey type nested in GiftInformation; the array may be Nothing.
        ''' </summary>
        Private _Surveys As GiftInformation.SurveyDataInformation()
        Public Property Surveys() As GiftInformation.SurveyDataInformation()
            Get
                Return _Surveys
            End Get
            Set(value As GiftInformation.SurveyDataInformation())
                _Surveys = value
            End Set
        End Property

        Private _Address As String
        Public Property Address() As String
            Get
                Return _Address
            End Get
            Set(value As String)
                _Address = value
            End Set
        End Property

        Private _AttendeeType As String
        Public Property AttendeeType() As String
            Get
                Return _AttendeeType
            End Get
            Set(value As String)
                _AttendeeType = value
            End Set
        End Property
    End Class

    <Serializable()> _
    <XmlType(Namespace:="urn:eltelix.RE7.XDATA")> _
    Public NotInheritable Class TicketInformation
        ''' <summary>
        ''' The price type comes from the event DTO namespace and is written out in full here.
        ''' </summary>
        Private _Price As Eltelix.WebServices.DTO.RE.Events.EventPrice
        Public Property Price() As Eltelix.WebServices.DTO.RE.Events.EventPrice
            Get
                Return _Price
            End Get
            Set(value As Eltelix.WebServices.DTO.RE.Events.EventPrice)
                _Price = value
            End Set
        End Property

        ''' <summary>
        ''' Holds the ticket count for Price. Nothing here checks it against GuestCount.
        ''' </summary>
        Private _Count As Integer
        Public Property Count() As Integer
            Get
                Return _Count
            End Get
            Set(value As Integer)
                _Count = value
            End Set
        End Property
    End Class
End Namespace
