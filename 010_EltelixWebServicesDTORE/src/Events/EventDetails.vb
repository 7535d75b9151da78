' Defines the event data contracts exchanged by the service: a base Event with identity and
' schedule fields, and EventDetails, which extends it with counts, prices, individual defaults and
' a merchant account. EventSettings and EventPrice describe pricing and default-set configuration,
' and the file also has small request and response shapes. Wrapper classes inherit
' ServiceCallResponseWrapper and expose one list each, initialized empty in their constructors so
' code building a response can append items directly. Most members omit themselves from output
' while they hold their type's default, so which keys appear depends on what the producer
' assigned.
Imports System.Runtime.Serialization

Namespace Events

#Region " Event "

    ''' <summary>Contains general information about a single event maintained within Eltelix CRM.</summary>
    <DataContract([Namespace]:="http://eltelix.com/")> _
    Public Class [Event]

        ''' <summary>
        ''' The ID is an Integer? so that an unassigned ID (Nothing) is dropped from output, while a
        ''' real ID of 0 is still written.
        ''' </summary>
        Private _EventID As Integer?
        Private _Name As String
        Private _UserDefinedID As String
        ''' <summary>
        ''' Date is a value type, so an unset date holds Date.MinValue, and EmitDefaultValue False
        ''' suppresses exactly that value. A deliberately assigned Date.MinValue is therefore
        ''' indistinguishable from "not set" on the wire.
        ''' </summary>
        Private _StartDate As Date
        Private _EndDate As Date
        ''' <summary>
        ''' Times use the same Date type as the dates, so each value also carries a date part that
        ''' serializes with it, and an unset time is omitted just like an unset date.
        ''' </summary>
        Private _StartTime As Date
        Private _EndTime As Date

        ''' <summary>(S) The unique ID assigned to each event by Eltelix CRM.</summary>
        <DataMember([EmitDefaultValue]:=False, Name:="eventId")> _
        Public Property EventID() As Integer?
            Get
                Return _EventID
            End Get
            Set(ByVal value As Integer?)
                _EventID = value
            End Set
        End Property

        ''' <summary>(S) Name that identifies the event throughout all the operations that occur within Eltelix CRM.</summary>
        <DataMember([EmitDefaultValue]:=False, Name:="name")> _
        Public Property Name() As String
            Get
                Return _Name
            End Get
            Set(ByVal Value As String)
                _Name = Value
            End Set
        End Property


        ''' <summary>(S) The user ID assigned by the organization for referencing the event in Eltelix CRM.</summary>
        <DataMember([EmitDefaultValue]:=False, Name:="userDefinedId")> _
        Public Property UserDefinedID() As String
            Get
                Return _UserDefinedID
            End Get
            Set(ByVal Value As String)
                _UserDefinedID = Value
            End Set
        End Property

        ''' <summary>(S) The date the event begins.</summary>
        <DataMember([EmitDefaultValue]:=False, Name:="startDate")> _
        Public Property StartDate() As Date
            Get
                Return _StartDate
            End Get
            Set(ByVal Value As Date)
                _StartDate = Value
            End Set
        End Property

        ''' <summary>(S) The date the event ends.</summary>
        <DataMember([EmitDefaultValue]:=False, Name:="endDate")> _
        Public Property EndDate() As Date
            Get
                Return _EndDate
            End Get
            Set(ByVal Value As Date)
                _EndDate = Value
            End Set
        End Property

        ''' <summary>(S) The time of day the event begins.</summary>
        <DataMember([EmitDefaultValue]:=False, Name:="startTime")> _
        Public Property StartTime() As Date
            Get
                Return _StartTime
            End Get
            Set(ByVal Value As Date)
                _StartTime = Value
            End Set
        End Property

        ''' <summary>(S) The time of day the event ends.</summary>
        <DataMember([EmitDefaultValue]:=False, Name:="endTime")> _
        Public Property EndTime() As Date
            Get
                Return _EndTime
            End Get
            Set(ByVal Value As Date)
                _EndTime = Value
            End Set
        End Property

    End Class

    ''' <summary>
    ''' Data contract inheritance requires the base type to be a data contract too, which Event is.
    ''' DataContractSerializer writes Event's members before the ones declared here, with each group
    ''' ordered by name because no Order is given.
    ''' </summary>
    <DataContract([Namespace]:="http://eltelix.com/")> _
    Public NotInheritable Class EventDetails
        Inherits [Event]


        ''' <summary>
        ''' The counts are nullable, so zero is distinct from absent: Registered = 0 is emitted as
        ''' 0, while Registered left as Nothing is omitted entirely. The class enforces no relation
        ''' among Capacity, Registered and Attended.
        ''' </summary>
        Private _Capacity As Integer?
        Private _Registered As Integer?
        Private _Attended As Integer?
        ''' <summary>
        ''' No constructor creates this list, so a new EventDetails has Prices = Nothing and the
        ''' member stays out of the output until a list is assigned. An assigned empty list is
        ''' written as an empty element.
        ''' </summary>
        Private _Prices As List(Of EventPrice)
        Private _IndividualDefaults As IndividualDefaults
        ''' <summary>
        ''' Nullable(Of Guid) lets the merchant account be absent. Guid.Empty, if assigned
        ''' explicitly, is still emitted because the suppressed default is Nothing.
        ''' </summary>
        Private _MerchantAccountConfigurationID As Nullable(Of Guid)

        ''' <summary>(R) The maximum number of participants allowed for the event.</summary>
        <DataMember([EmitDefaultValue]:=False, Name:="capacity")> _
        Public Property Capacity() As Integer?
            Get
                Return _Capacity
            End Get
            Set(ByVal Value As Integer?)
                _Capacity = Value
            End Set
        End Property

        ''' <summary>(S) The number of people already registered for the event.</summary>
        <DataMember([EmitDefaultValue]:=False, Name:="registered")> _
        Public Property Registered() As Integer?
            Get
                Return _Registered
            End Get
            Set(ByVal Value As Integer?)
                _Registered = Value
            End Set
        End Property

        ''' <summary>(S) The number of people who attended the event.</summary>
        <DataMember([EmitDefaultValue]:=False, Name:="attended")> _
        Public Property Attended() As Integer?
            Get
                Return _Attended
            End Get
            Set(ByVal Value As Integer?)
                _Attended = Value
            End Set
        End Property

        ''' <summary>(S) Specifies that a price was called success when the method was executed.</summary>
        <DataMember([EmitDefaultValue]:=False, Name:="prices")> _
        Public Property Prices() As List(Of EventPrice)
            Get
                Return _Prices
            End Get
            Set(ByVal value As List(Of EventPrice))
                _Prices = value
            End Set
        End Property

        ''' <summary>
        ''' The value is serialized as a nested element when assigned and skipped entirely when
        ''' Nothing.
        ''' </summary>
        <DataMember([EmitDefaultValue]:=False, Name:="individualDefaults")> _
        Public Property IndividualDefaults() As IndividualDefaults
            Get
                Return _IndividualDefaults
            End Get
            Set(ByVal value As IndividualDefaults)
                _IndividualDefaults = value
            End Set
        End Property

        ''' <summary>(S) The unique ID assigned to a merchant account.</summary>
        <DataMember([EmitDefaultValue]:=False, Name:="merchantAccountConfigurationId")> _
        Public Property MerchantAccountConfigurationID() As Nullable(Of Guid)
            Get
                Return _MerchantAccountConfigurationID
            End Get
            Set(ByVal Value As Nullable(Of Guid))
                _MerchantAccountConfigurationID = Value
            End Set
        End Property

    End Class

    ''' <summary>
    ''' Contains success and general information about an event, including prices and individual defaults.
    ''' </summary>
    ''' <remarks>
    ''' For eventual deprecation.
    ''' </remarks>
    <DataContract([Namespace]:="http://eltelix.com/")> _
    Public NotInheritable Class EventDetailsWrapper
        Inherits Eltelix.WebServices.DTO.ServiceCallResponseWrapper

        ''' <summary>
        ''' The details list is written even when empty, and the constructor below ensures a newly
        ''' built wrapper holds an empty list rather than Nothing.
        ''' </summary>
        Private _Details As List(Of EventDetails)
        ''' <summary>(S) EventDetails objects</summary>
        <DataMember([Name]:="details")> _
        Public Property Details() As List(Of EventDetails)
            Get
                Return _Details
            End Get
            Set(ByVal value As List(Of EventDetails))
                _Details = value
            End Set
        End Property

        Public Sub New()
            Details = New List(Of EventDetails)
        End Sub

    End Class

    ''' <summary>
    ''' Contains general information about a list of events.
    ''' </summary>
    ''' <remarks>
    ''' For eventual deprecation.
    ''' </remarks>
    <DataContract([Namespace]:="http://eltelix.com/")> _
    Public NotInheritable Class EventListWrapper
        Inherits Eltelix.WebServices.DTO.ServiceCallResponseWrapper

        ''' <summary>
        ''' The element type is the base Event, so entries serialize with the Event contract's
        ''' members. Serializing an EventDetails entry through this list requires that derived type
        ''' to be registered with the serializer as a known type.
        ''' </summary>
        Private _Events As List(Of [Event])
        <DataMember(Name:="events")> _
        Public Property [Events]() As List(Of [Event])
            Get
                Return _Events
            End Get
            Set(ByVal value As List(Of [Event]))
                _Events = value
            End Set
        End Property

        Public Sub New()
            Me.Events = New List(Of [Event])
        End Sub

    End Class

#End Region

#Region " EventSettings "

    <DataContract([Namespace]:="http://eltelix.com/")> _
    Public NotInheritable Class EventSettingsWrapper
        Inherits Eltelix.WebServices.DTO.ServiceCallResponseWrapper

        ''' <summary>
        ''' Like the other wrapper lists, this member is always written, and the constructor gives a
        ''' fresh wrapper an empty list to fill.
        ''' </summary>
        Private _Settings As List(Of EventSettings)
        <DataMember(Name:="settings")> _
        Public Property Settings() As List(Of EventSettings)
            Get
                Return _Settings
            End Get
            Set(ByVal value As List(Of EventSettings))
                _Settings = value
            End Set
        End Property

        Public Sub New()
            Settings = New List(Of EventSettings)
        End Sub

    End Class

    ''' <summary>
    ''' Each default set's ID and name are independent fields; the class derives neither from the
    ''' other, so a producer that wants both on the wire must fill both.
    ''' </summary>
    <DataContract([Namespace]:="http://eltelix.com/")> _
    Public NotInheritable Class EventSettings

        Private _EventID As Integer?
        Private _IndividualDefaultSetId As Integer?
        Private _IndividualDefaultSetName As String
        Private _GiftDefaultSetId As Integer?
        Private _GiftDefaultSetName As String
        ''' <summary>
        ''' A Boolean? carries three states: True and False are both emitted, while Nothing drops
        ''' the member so the flag is absent.
        ''' </summary>
        Private _GiftDefaultSetOverridden As Boolean?
        Private _Prices As List(Of EventPrice)
        ''' <summary>
        ''' The batch is carried as two separate members, one numeric and one text, and each is
        ''' omitted independently while it is Nothing.
        ''' </summary>
        Private _BatchID As Integer?
        Private _BatchNumber As String
        Private _MerchantAccountConfigurationID As Nullable(Of Guid)

        <DataMember([EmitDefaultValue]:=False, Name:="eventId")> _
        Public Property EventID() As Integer?
            Get
                Return _EventID
            End Get
            Set(ByVal value As Integer?)
                _EventID = value
            End Set
        End Property

        <DataMember([EmitDefaultValue]:=False, Name:="individualDefaultSetId")> _
        Public Property IndividualDefaultSetId() As Integer?
            Get
                Return _IndividualDefaultSetId
            End Get
            Set(ByVal value As Integer?)
                _IndividualDefaultSetId = value
            End Set
        End Property

        <DataMember([EmitDefaultValue]:=False, Name:="individualDefaultSetName")> _
        Public Property IndividualDefaultSetName() As String
            Get
                Return _IndividualDefaultSetName
            End Get
            Set(ByVal value As String)
                _IndividualDefaultSetName = value
            End Set
        End Property

        <DataMember([EmitDefaultValue]:=False, Name:="giftDefaultSetId")> _
        Public Property GiftDefaultSetId() As Integer?
            Get
                Return _GiftDefaultSetId
            End Get
            Set(ByVal value As Integer?)
                _GiftDefaultSetId = value
            End Set
        End Property

        <DataMember([EmitDefaultValue]:=False, Name:="giftDefaultSetName")> _
        Public Property GiftDefaultSetName() As String
            Get
                Return _GiftDefaultSetName
            End Get
            Set(ByVal value As String)
                _GiftDefaultSetName = value
            End Set
        End Property

        <DataMember([EmitDefaultValue]:=False, Name:="giftDefaultSetOverridden")> _
        Public Property GiftDefaultSetOverridden() As Boolean?
            Get
                Return _GiftDefaultSetOverridden
            End Get
            Set(ByVal value As Boolean?)
                _GiftDefaultSetOverridden = value
            End Set
        End Property

        <DataMember([EmitDefaultValue]:=False, Name:="prices")> _
        Public Property Prices() As List(Of EventPrice)
            Get
                Return _Prices
            End Get
            Set(ByVal value As List(Of EventPrice))
                _Prices = value
            End Set
        End Property

        <DataMember([EmitDefaultValue]:=False, Name:="batchId")> _
        Public Property BatchID() As Integer?
            Get
                Return _BatchID
            End Get
            Set(ByVal value As Integer?)
                _BatchID = value
            End Set
        End Property

        <DataMember([EmitDefaultValue]:=False, Name:="batchNumber")> _
        Public Property BatchNumber() As String
            Get
                Return _BatchNumber
            End Get
            Set(ByVal value As String)
                _BatchNumber = value
            End Set
        End Property

        ''' <summary>(S) The unique ID assigned to a merchant account.</summary>
        <DataMember([EmitDefaultValue]:=False, Name:="merchantAccountConfigurationId")> _
        Public Property MerchantAccountConfigurationID() As Nullable(Of Guid)
            Get
                Return _MerchantAccountConfigurationID
            End Get
            Set(ByVal Value As Nullable(Of Guid))
                _MerchantAccountConfigurationID = Value
            End Set
        End Property

        ''' <summary>
        ''' Unlike EventDetails, this class starts Prices as an empty list. Because an empty list is
        ''' not Nothing, it is emitted as an empty element despite EmitDefaultValue False; only
        ''' assigning Nothing drops it. Deserialization skips this constructor, so an incoming
        ''' payload without prices leaves the property Nothing.
        ''' </summary>
        Public Sub New()
            Prices = New List(Of EventPrice)
        End Sub

    End Class

#End Region

#Region " EventPrice "

    ''' <summary>
    ''' Every member is nullable or a String, so a freshly created price serializes with no members
    ''' at all until fields are assigned.
    ''' </summary>
    <DataContract([Namespace]:="http://eltelix.com/")> _
    Public NotInheritable Class EventPrice

        Private _EventID As Integer?
        Private _PriceUnitIdentifier As String
        Private _Unit As String
        ''' <summary>
        ''' Amounts use Single, which keeps about seven significant decimal digits, so a value such
        ''' as 123456.78 is stored only approximately and may not round-trip exactly to the cent.
        ''' </summary>
        Private _GiftAmount As Single?
        Private _ReceiptAmount As Single?
        Private _Comment As String
        Private _ParticipantCount As Integer?
        Private _EntryID As Integer?
        Private _EventPriceID As Integer?

        <DataMember([EmitDefaultValue]:=False, Name:="eventId")> _
        Public Property EventID() As Integer?
            Get
                Return _EventID
            End Get
            Set(ByVal value As Integer?)
                _EventID = value
            End Set
        End Property

        <DataMember([EmitDefaultValue]:=False, Name:="priceUnitIdentifier")> _
        Public Property PriceUnitIdentifier() As String
            Get
                Return _PriceUnitIdentifier
            End Get
            Set(ByVal value As String)
                _PriceUnitIdentifier = value
            End Set
        End Property

        <DataMember([EmitDefaultValue]:=False, Name:="unit")> _
        Public Property Unit() As String
            Get
                Return _Unit
            End Get
            Set(ByVal value As String)
                _Unit = value
            End Set
        End Property

        <DataMember([EmitDefaultValue]:=False, Name:="giftAmount")> _
        Public Property GiftAmount() As Single?
            Get
                Return _GiftAmount
            End Get
            Set(ByVal value As Single?)
                _GiftAmount = value
            End Set
        End Property

        <DataMember([EmitDefaultValue]:=False, Name:="receiptAmount")> _
        Public Property ReceiptAmount() As Single?
            Get
                Return _ReceiptAmount
            End Get
            Set(ByVal value As Single?)
                _ReceiptAmount = value
            End Set
        End Property

        <DataMember([EmitDefaultValue]:=False, Name:="comment")> _
        Public Property Comment() As String
            Get
                Return _Comment
            End Get
            Set(ByVal value As String)
                _Comment = value
            End Set
        End Property

        <DataMember([EmitDefaultValue]:=False, Name:="participantCount")> _
        Public Property ParticipantCount() As Integer?
            Get
                Return _ParticipantCount
            End Get
            Set(ByVal value As Integer?)
                _ParticipantCount = value
            End Set
        End Property

        ''' <summary>
        ''' The wire names "entryID" and "eventPriceID" use an uppercase "ID", unlike "eventId"
        ''' elsewhere. Member names are matched case-sensitively, so clients must spell them exactly
        ''' this way.
        ''' </summary>
        <DataMember([EmitDefaultValue]:=False, Name:="entryID")> _
        Public Property EntryID() As Integer?
            Get
                Return _EntryID
            End Get
            Set(ByVal value As Integer?)
                _EntryID = value
            End Set
        End Property

        <DataMember([EmitDefaultValue]:=False, Name:="eventPriceID")> _
        Public Property EventPriceID() As Integer?
            Get
                Return _EventPriceID
            End Get
            Set(ByVal value As Integer?)
                _EventPriceID = value
            End Set
        End Property

    End Class

#End Region

#Region " EventIDList "

    <DataContract([Namespace]:="http://eltelix.com/")> _
    Public NotInheritable Class EventIDList

        ''' <summary>
        ''' With no constructor, IDs starts as Nothing and, under EmitDefaultValue False, is
        ''' omitted. An empty list is written as an empty element, and duplicate IDs are kept as
        ''' given because List does not filter them.
        ''' </summary>
        Private _IDs As List(Of Integer)
        <DataMember([EmitDefaultValue]:=False, Name:="ids")> _
        Public Property IDs() As List(Of Integer)
            Get
                Return _IDs
            End Get
            Set(ByVal value As List(Of Integer))
                _IDs = value
            End Set
        End Property

    End Class

#End Region

#Region " EventPriceQuantityOptionWrapper "

    <DataContract([Namespace]:="http://eltelix.com/")> _
    Public NotInheritable Class EventPriceQuantityOptionWrapper
        Inherits Eltelix.WebServices.DTO.ServiceCallResponseWrapper

        ''' <summary>
        ''' The empty constructor assigns nothing, so Quantity starts at 0.
        ''' </summary>
        Public Sub New()

        End Sub

        ''' <summary>
        ''' Quantity is a plain Integer without EmitDefaultValue False, so it is always written,
        ''' including a 0 that may only mean it was never assigned.
        ''' </summary>
        Private _Quantity As Integer
        <DataMember([Name]:="quantity")> _
        Public Property Quantity() As Integer
            Get
                Return _Quantity
            End Get
            Set(ByVal value As Integer)
                _Quantity = value
            End Set
        End Property

    End Class

#End Region


End Namespace
