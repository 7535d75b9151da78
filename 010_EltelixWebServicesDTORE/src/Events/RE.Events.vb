' Data contracts for event responses: participants with their fees, gift, contact details and
' seats, plus price lists, with responses wrapped in classes derived from
' ServiceCallResponseWrapper. Participant holds a RegistrationFee list and a Gift, and
' ParticipantDetails holds an EventSeat, so these types nest when serialized. Members marked
' EmitDefaultValue:=False are left out when they hold their type's default. A nullable member that
' is Nothing therefore disappears, while one set to 0 or False is still written.
Imports System.Runtime.Serialization

Namespace Events

    <DataContract(Namespace:="http://eltelix.com/")>
    Public NotInheritable Class EventPriceWrapper
        Inherits ServiceCallResponseWrapper

        ''' <summary>
        ''' The initializer gives new instances an empty list to add to. DataContractSerializer runs
        ''' no constructors or initializers when reading, so a payload without "prices" leaves this
        ''' Nothing. Without EmitDefaultValue:=False the list is always written, and an empty list
        ''' is written as an empty array.
        ''' </summary>
        <DataMember(Name:="prices")>
        Public Property Prices As List(Of EventPrice) = New List(Of EventPrice)()

    End Class

    <DataContract(Namespace:="http://eltelix.com/")>
    Public NotInheritable Class EventSeat
        ''' <summary>
        ''' These are public fields rather than properties, and DataMember works on both. Wire names
        ''' come from Name, not from the field names, so renaming a field keeps the format, while
        ''' changing Name breaks readers.
        ''' </summary>
        <DataMember(Name:="sectionName", EmitDefaultValue:=False)>
        Public SectionName As String

        <DataMember(Name:="tableName", EmitDefaultValue:=False)>
        Public TableName As String

        <DataMember(Name:="seatName", EmitDefaultValue:=False)>
        Public SeatName As String

        <DataMember(Name:="description", EmitDefaultValue:=False)>
        Public Description As String

    End Class

    <DataContract(Namespace:="http://eltelix.com/")>
    Public NotInheritable Class EventPriceCampaignDetailsListWrapper
        Inherits ServiceCallResponseWrapper

        ''' <summary>
        ''' The member is called Events in Visual Basic, but clients only ever see the wire name
        ''' "eventPriceCampaignDetails".
        ''' </summary>
        <DataMember(Name:="eventPriceCampaignDetails")>
        Public Property Events As List(Of EventPriceCampaignDetails) = New List(Of EventPriceCampaignDetails)()

    End Class

    <DataContract(Namespace:="http://eltelix.com/")>
    Public NotInheritable Class IndividualDefaults
        <DataMember(Name:="lastName", EmitDefaultValue:=False)>
        Public Property LastName As String

        <DataMember(Name:="firstName", EmitDefaultValue:=False)>
        Public Property FirstName As String

        <DataMember(Name:="address", EmitDefaultValue:=False)>
        Public Property Address As Address

    End Class

    <DataContract(Namespace:="http://eltelix.com/")>
    Public NotInheritable Class Participant
        ''' <summary>
        ''' Nothing is the default of Integer? and is skipped, so an unset ID is left out. An ID of
        ''' 0 counts as a value and is written as 0.
        ''' </summary>
        <DataMember(Name:="participantId", EmitDefaultValue:=False)>
        Public ParticipantID As Integer?

        <DataMember(Name:="constituentId", EmitDefaultValue:=False)>
        Public ConstituentID As Integer?

        <DataMember(Name:="eventId", EmitDefaultValue:=False)>
        Public EventID As Integer?

        <DataMember(Name:="name", EmitDefaultValue:=False)>
        Public Name As String

        <DataMember(Name:="keyName", EmitDefaultValue:=False)>
        Public KeyName As String

        <DataMember(Name:="lastName", EmitDefaultValue:=False)>
        Public LastName As String

        <DataMember(Name:="firstName", EmitDefaultValue:=False)>
        Public FirstName As String

        ''' <summary>
        ''' With Boolean?, False is written and only Nothing is dropped, so a reader can tell "not
        ''' paid" from "unknown". A plain Boolean with EmitDefaultValue:=False would drop False.
        ''' </summary>
        <DataMember(Name:="paid", EmitDefaultValue:=False)>
        Public Paid As Boolean?

        <DataMember(Name:="feesRemaining", EmitDefaultValue:=False)>
        Public FeesRemaining As Single?

        <DataMember(Name:="attended", EmitDefaultValue:=False)>
        Public Attended As Boolean?

        <DataMember(Name:="address", EmitDefaultValue:=False)>
        Public Address As Address

        <DataMember(Name:="email", EmitDefaultValue:=False)>
        Public Email As EmailAddress

        <DataMember(Name:="phone", EmitDefaultValue:=False)>
        Public Phone As PhoneNumber

        ''' <summary>
        ''' Unlike the wrapper lists, this has no initializer, so Fees stays Nothing until assigned
        ''' and is left out of the output until then.
        ''' </summary>
        <DataMember(Name:="fees", EmitDefaultValue:=False)>
        Public Fees As List(Of RegistrationFee)

        <DataMember(Name:="isRegistered", EmitDefaultValue:=False)>
        Public IsRegistered As Boolean?

        <DataMember(Name:="gift", EmitDefaultValue:=False)>
        Public Gift As Gift

    End Class

    <DataContract(Namespace:="http://eltelix.com/")>
    Public NotInheritable Class ParticipantDetails
        <DataMember(Name:="participantId", EmitDefaultValue:=False)>
        Public ParticipantID As Integer?

        <DataMember(Name:="name", EmitDefaultValue:=False)>
        Public Name As String

        <DataMember(Name:="participation", EmitDefaultValue:=False)>
        Public Participation As String

        <DataMember(Name:="guestOf", EmitDefaultValue:=False)>
        Public GuestOf As String

        <DataMember(Name:="seat", EmitDefaultValue:=False)>
        Public Seat As EventSeat

        ''' <summary>
        ''' Here the address is plain text, while Participant.Address is an Address object, so the
        ''' same wire name "address" carries different shapes in the two contracts.
        ''' </summary>
        <DataMember(Name:="address", EmitDefaultValue:=False)>
        Public Address As String

        <DataMember(Name:="attributes", EmitDefaultValue:=False)>
        Public Attributes As List(Of Attribute)

    End Class

    <DataContract(Namespace:="http://eltelix.com/")>
    Public NotInheritable Class ParticipantDetailsWrapper
        Inherits ServiceCallResponseWrapper

        <DataMember(Name:="details")>
        Public Property Details As List(Of ParticipantDetails) = New List(Of ParticipantDetails)()

    End Class

    <DataContract(Namespace:="http://eltelix.com/")>
    Public NotInheritable Class ParticipantHoldWrapper
        Inherits ServiceCallResponseWrapper

        ''' <summary>
        ''' This is non-nullable and has no EmitDefaultValue:=False, so it is always written, as 0
        ''' when never set.
        ''' </summary>
        <DataMember(Name:="participantId")>
        Public Property ParticipantID As Integer

    End Class

    <DataContract(Namespace:="http://eltelix.com/")>
    Public NotInheritable Class ParticipantListWrapper
        Inherits ServiceCallResponseWrapper

        <DataMember(Name:="participants")>
        Public Property Participants As List(Of Participant) = New List(Of Participant)()

    End Class

    <DataContract(Namespace:="http://eltelix.com/")>
    Public NotInheritable Class RegistrationFee
        <DataMember(Name:="registrationFeeId", EmitDefaultValue:=False)>
        Public Property RegistrationFeeID As Integer?

        <DataMember(Name:="participantId", EmitDefaultValue:=False)>
        Public Property ParticipantID As Integer?

        <DataMember(Name:="unit", EmitDefaultValue:=False)>
        Public Property Unit As String

        <DataMember(Name:="numberOfUnits", EmitDefaultValue:=False)>
        Public Property NumberOfUnits As Integer?

        <DataMember(Name:="giftAmount", EmitDefaultValue:=False)>
        Public Property GiftAmount As Single?

        <DataMember(Name:="receiptAmount", EmitDefaultValue:=False)>
        Public Property ReceiptAmount As Single?

        ''' <summary>
        ''' The brackets are needed because Date is a Visual Basic keyword. The type is nullable, so
        ''' an unset date is omitted rather than written as Date.MinValue.
        ''' </summary>
        <DataMember(Name:="date", EmitDefaultValue:=False)>
        Public Property [Date] As Date?

        <DataMember(Name:="comments", EmitDefaultValue:=False)>
        Public Property Comments As String

    End Class

    <DataContract(Namespace:="http://eltelix.com/")>
    Public NotInheritable Class RegistrationFeeWrapper
        Inherits ServiceCallResponseWrapper

        <DataMember(Name:="registrationFees")>
        Public Property RegistrationFees As List(Of RegistrationFee) = New List(Of RegistrationFee)()

    End Class

End Namespace
