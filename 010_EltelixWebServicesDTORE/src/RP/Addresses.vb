' Defines the address contracts returned to service callers. AddressDetails extends the base
' Address with country, import id, date range, seasonal and date-added members. Two
' ServiceCallResponseWrapper subclasses carry either one AddressDetails or a list of them. Every
' member has an explicit lower- or camel-case DataMember Name, so the serialized keys come from
' those names and not from the property names.
Imports System.Runtime.Serialization

Namespace RP
    ''' <summary>
    ''' I represent the details of a given address from the Constituents DTO object (as opposed to Property Addresses).
    ''' </summary>
    <DataContract(Namespace:="http://eltelix.com/")> _
    Public NotInheritable Class AddressDetails
        Inherits Address

        ''' <summary>
        ''' Chains to the base Address constructor. None of the members declared here is set, so
        ''' they start at Nothing, False, zero or DateTime.MinValue.
        ''' </summary>
        Public Sub New()
            MyBase.New()
        End Sub

        Private _Country As String
        <DataMember(Name:="country")> _
        Public Property Country() As String
            Get
                Return _Country
            End Get
            Set(ByVal value As String)
                _Country = value
            End Set
        End Property

        Private _ImportId As String
        <DataMember(Name:="importid")> _
        Public Property ImportId() As String
            Get
                Return _ImportId
            End Get
            Set(ByVal value As String)
                _ImportId = value
            End Set
        End Property

        ''' <summary>
        ''' DateFrom and DateTo are value types and have no EmitDefaultValue setting. A range that
        ''' was never assigned is still written, as DateTime.MinValue, rather than left out.
        ''' </summary>
        Private _DateFrom As DateTime
        <DataMember(Name:="dateFrom")> _
        Public Property DateFrom() As DateTime
            Get
                Return _DateFrom
            End Get
            Set(value As DateTime)
                _DateFrom = value
            End Set
        End Property

        Private _DateTo As DateTime
        <DataMember(Name:="dateTo")> _
        Public Property DateTo() As DateTime
            Get
                Return _DateTo
            End Get
            Set(value As DateTime)
                _DateTo = value
            End Set
        End Property

        ''' <summary>
        ''' Nothing links Seasonal to SeasonalFrom and SeasonalTo. The Short bounds keep whatever is
        ''' assigned, or zero, whether Seasonal is True or False, and no range is checked.
        ''' </summary>
        Private _Seasonal As Boolean
        <DataMember(Name:="seasonal")> _
        Public Property Seasonal() As Boolean
            Get
                Return _Seasonal
            End Get
            Set(value As Boolean)
                _Seasonal = value
            End Set
        End Property

        Private _SeasonalFrom As Short
        <DataMember(Name:="seasonalFrom")> _
        Public Property SeasonalFrom() As Short
            Get
                Return _SeasonalFrom
            End Get
            Set(value As Short)
                _SeasonalFrom = value
            End Set
        End Property

        Private _SeasonalTo As Short
        <DataMember(Name:="seasonalTo")> _
        Public Property SeasonalTo() As Short
            Get
                Return _SeasonalTo
            End Get
            Set(value As Short)
                _SeasonalTo = value
            End Set
        End Property

        Private _DateAdded As DateTime
        <DataMember(Name:="dateAdded")> _
        Public Property DateAdded() As DateTime
            Get
                Return _DateAdded
            End Get
            Set(value As DateTime)
                _DateAdded = value
            End Set
        End Property

    End Class

    ''' <summary>
    ''' Returns an AddressDetails object
    ''' </summary>
    <DataContract(Namespace:="http://eltelix.com/")> _
    Public NotInheritable Class AddressWrapper
        Inherits ServiceCallResponseWrapper
        ''' <summary>
        ''' Creates an empty AddressDetails so a new wrapper always has an Address to fill.
        ''' DataContractSerializer does not run this constructor when reading, so a payload without
        ''' the address key leaves Address as Nothing.
        ''' </summary>
        Sub New()
            MyBase.New()
            Address = New AddressDetails
        End Sub

        Private _Address As AddressDetails
        <DataMember(Name:="address")> _
        Public Property Address() As AddressDetails
            Get
                Return _Address
            End Get
            Set(ByVal value As AddressDetails)
                _Address = value
            End Set
        End Property

    End Class


    ''' <summary>
    ''' Returns a list of all AddressDetails for a Constituent.  This list can be empty.
    ''' </summary>
    <DataContract(Namespace:="http://eltelix.com/")> _
    Public NotInheritable Class AddressListWrapper
        Inherits ServiceCallResponseWrapper
        ''' <summary>
        ''' Starts with an empty list, so a constituent with no addresses serializes as an empty
        ''' collection rather than nil. The same read-side caveat applies, because deserialization
        ''' skips this constructor.
        ''' </summary>
        Sub New()
            MyBase.New()
            Addresses = New List(Of AddressDetails)
        End Sub

        Private _Addresses As List(Of AddressDetails)
        <DataMember(Name:="addresses")> _
        Public Property Addresses() As List(Of AddressDetails)
            Get
                Return _Addresses
            End Get
            Set(ByVal value As List(Of AddressDetails))
                _Addresses = value
            End Set
        End Property

    End Class
End Namespace
