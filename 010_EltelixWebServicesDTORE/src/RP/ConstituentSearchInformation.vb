' Defines the constituent search-result contracts. SearchAddress groups address strings.
' ConstituentSearchInformation holds identifiers, a list of SearchAddress entries plus three named
' SearchAddress members, e-mail strings, and two parallel blocks of name, phone, company and birth
' fields. Two ServiceCallResponseWrapper subclasses return either one result or a list of them.
' Every member of the first two classes is marked EmitDefaultValue False, so a string, list or
' nested address left as Nothing, or an RE7_ID of zero, is dropped from the output instead of
' being written as null or 0. The wire names repeat the upper-case property names exactly.
Imports System.Runtime.Serialization

Namespace RP
    <DataContract(Namespace:="http://eltelix.com/")> _
    Public Class SearchAddress
        ''' <summary>
        ''' I hold the search address information for ConstituentSearchInformation.
        ''' </summary>
        Sub New()
            ' MyBase here is Object, so every field stays Nothing. Because all its members are
            ' then omitted, a new SearchAddress serializes as an empty element until a property is
            ' set.
            MyBase.new()
        End Sub


        Private _ADDRLI1 As String

        ''' <summary>
        ''' Only Nothing counts as the default for these string members, so a zero-length string is
        ''' still emitted while Nothing drops the key.
        ''' </summary>
        <DataMember(EmitDefaultValue:=False, Name:="ADDRLI1")> _
        Public Property ADDRLI1() As String
            Get
                Return _ADDRLI1
            End Get
            Set(ByVal Value As String)
                _ADDRLI1 = Value
            End Set
        End Property


        Private _ADDRLI2 As String

        <DataMember(EmitDefaultValue:=False, Name:="ADDRLI2")> _
        Public Property ADDRLI2() As String
            Get
                Return _ADDRLI2
            End Get
            Set(ByVal Value As String)
                _ADDRLI2 = Value
            End Set
        End Property

        Private _ADDRLI3 As String

        <DataMember(EmitDefaultValue:=False, Name:="ADDRLI3")> _
        Public Property ADDRLI3() As String
            Get
                Return _ADDRLI3
            End Get
            Set(ByVal Value As String)
                _ADDRLI3 = Value
            End Set
        End Property

        ''' <summary>
        ''' CITY, STATE and ZIPCODE are stored and serialized exactly as assigned, with no trimming
        ''' or validation.
        ''' </summary>
        Private _CITY As String

        <DataMember(EmitDefaultValue:=False, Name:="CITY")> _
        Public Property CITY() As String
            Get
                Return _CITY
            End Get
            Set(ByVal Value As String)
                _CITY = Value
            End Set
        End Property

        Private _STATE As String

        <DataMember(EmitDefaultValue:=False, Name:="STATE")> _
        Public Property STATE() As String
            Get
                Return _STATE
            End Get
            Set(ByVal Value As String)
                _STATE = Value
            End Set
        End Property

        Private _ZIPCODE As String

        <DataMember(EmitDefaultValue:=False, Name:="ZIPCODE")> _
        Public Property ZIPCODE() As String
            Get
                Return _ZIPCODE
            End Get
            Set(ByVal Value As String)
                _ZIPCODE = Value
            End Set
        End Property
    End Class

    <DataContract(Namespace:="http://eltelix.com/")> _
    Public NotInheritable Class ConstituentSearchInformation
        ''' <summary>
        ''' I hold most of the information we have on a constituent.
        ''' </summary>
        Sub New()
            ' Unlike the wrapper classes, this constructor creates no collections or nested
            ' addresses. Addresses, EmailAddresses and the three named address members stay
            ' Nothing, and so are absent from the output, until a caller assigns them.
            MyBase.new()
        End Sub

        Private _PROSPECTID As String

        <DataMember(EmitDefaultValue:=False, Name:="PROSPECTID")> _
        Public Property PROSPECTID() As String
            Get
                Return _PROSPECTID
            End Get
            Set(ByVal Value As String)
                _PROSPECTID = Value
            End Set
        End Property

        ''' <summary>
        ''' RE7_ID is an Integer, so its default is zero, not Nothing. With EmitDefaultValue False,
        ''' a record whose id is 0 produces no RE7_ID key at all, and a .NET reader gets 0 back.
        ''' PROSPECTID, a string, is omitted only when it is Nothing.
        ''' </summary>
        Private _RE7_ID As Integer

        <DataMember(EmitDefaultValue:=False, Name:="RE7_ID")> _
        Public Property RE7_ID() As Integer
            Get
                Return _RE7_ID
            End Get
            Set(ByVal Value As Integer)
                _RE7_ID = Value
            End Set
        End Property

        ''' <summary>
        ''' An empty list is not a default value and is still written, while Nothing drops the key.
        ''' Nothing here keeps this list separate from the three named addresses below, so the same
        ''' address can appear in both places.
        ''' </summary>
        Private _Addresses As List(Of SearchAddress)

        <DataMember(EmitDefaultValue:=False, Name:="Addresses")> _
        Public Property Addresses() As List(Of SearchAddress)
            Get
                Return _Addresses
            End Get
            Set(ByVal Value As List(Of SearchAddress))
                _Addresses = Value
            End Set
        End Property

        ''' <summary>
        ''' BusinessAddress, SpouseAddress and SpouseBusinessAddress are separate references.
        ''' Assigning one SearchAddress instance to two of them shares that instance, so a later
        ''' change made through either property shows in both.
        ''' </summary>
        Private _BusinessAddress As SearchAddress

        <DataMember(EmitDefaultValue:=False, Name:="BusinessAddress")> _
        Public Property BusinessAddress() As SearchAddress
            Get
                Return _BusinessAddress
            End Get
            Set(ByVal Value As SearchAddress)
                _BusinessAddress = Value
            End Set
        End Property

        Private _SpouseAddress As SearchAddress

        <DataMember(EmitDefaultValue:=False, Name:="SpouseAddress")> _
        Public Property SpouseAddress() As SearchAddress
            Get
                Return _SpouseAddress
            End Get
            Set(ByVal Value As SearchAddress)
                _SpouseAddress = Value
            End Set
        End Property

        Private _SpouseBusinessAddress As SearchAddress

        <DataMember(EmitDefaultValue:=False, Name:="SpouseBusinessAddress")> _
        Public Property SpouseBusinessAddress() As SearchAddress
            Get
                Return _SpouseBusinessAddress
            End Get
            Set(ByVal Value As SearchAddress)
                _SpouseBusinessAddress = Value
            End Set
        End Property

        ''' <summary>
        ''' E-mail entries are plain strings with no format or duplicate check. EmitDefaultValue
        ''' applies to the list member as a whole, not to its elements.
        ''' </summary>
        Private _EmailAddresses As List(Of String)

        <DataMember(EmitDefaultValue:=False, Name:="EmailAddresses")> _
        Public Property EmailAddresses() As List(Of String)
            Get
                Return _EmailAddresses
            End Get
            Set(ByVal Value As List(Of String))
                _EmailAddresses = Value
            End Set
        End Property

        ''' <summary>
        ''' The members from CS_PREFIX through CS_NICKNAME map one for one onto the SPOUSE_ members
        ''' that follow. On this side COMPANY and DOB carry no CS_ prefix, while their spouse
        ''' counterparts are SPOUSE_COMPANY and SPOUSE_DOB.
        ''' </summary>
        Private _CS_PREFIX As String

        <DataMember(EmitDefaultValue:=False, Name:="CS_PREFIX")> _
        Public Property CS_PREFIX() As String
            Get
                Return _CS_PREFIX
            End Get
            Set(ByVal Value As String)
                _CS_PREFIX = Value
            End Set
        End Property

        Private _CS_FNAME As String

        <DataMember(EmitDefaultValue:=False, Name:="CS_FNAME")> _
        Public Property CS_FNAME() As String
            Get
                Return _CS_FNAME
            End Get
            Set(ByVal Value As String)
                _CS_FNAME = Value
            End Set
        End Property

        Private _CS_MNAME As String

        <DataMember(EmitDefaultValue:=False, Name:="CS_MNAME")> _
        Public Property CS_MNAME() As String
            Get
                Return _CS_MNAME
            End Get
            Set(ByVal Value As String)
                _CS_MNAME = Value
            End Set
        End Property

        Private _CS_MAIDNAM As String

        <DataMember(EmitDefaultValue:=False, Name:="CS_MAIDNAM")> _
        Public Property CS_MAIDNAM() As String
            Get
                Return _CS_MAIDNAM
            End Get
            Set(ByVal Value As String)
                _CS_MAIDNAM = Value
            End Set
        End Property

        Private _CS_LNAME As String

        <DataMember(EmitDefaultValue:=False, Name:="CS_LNAME")> _
        Public Property CS_LNAME() As String
            Get
                Return _CS_LNAME
            End Get
            Set(ByVal Value As String)
                _CS_LNAME = Value
            End Set
        End Property

        Private _CS_NAMESUF As String

        <DataMember(EmitDefaultValue:=False, Name:="CS_NAMESUF")> _
        Public Property CS_NAMESUF() As String
            Get
                Return _CS_NAMESUF
            End Get
            Set(ByVal Value As String)
                _CS_NAMESUF = Value
            End Set
        End Property

        Private _CS_HOMEPHO As String

        <DataMember(EmitDefaultValue:=False, Name:="CS_HOMEPHO")> _
        Public Property CS_HOMEPHO() As String
            Get
                Return _CS_HOMEPHO
            End Get
            Set(ByVal Value As String)
                _CS_HOMEPHO = Value
            End Set
        End Property

        Private _COMPANY As String

        <DataMember(EmitDefaultValue:=False, Name:="COMPANY")> _
        Public Property COMPANY() As String
            Get
                Return _COMPANY
            End Get
            Set(ByVal Value As String)
                _COMPANY = Value
            End Set
        End Property

        Private _CS_PHONEBU As String

        <DataMember(EmitDefaultValue:=False, Name:="CS_PHONEBU")> _
        Public Property CS_PHONEBU() As String
            Get
                Return _CS_PHONEBU
            End Get
            Set(ByVal Value As String)
                _CS_PHONEBU = Value
            End Set
        End Property

        ''' <summary>
        ''' DOB is a String, not a DateTime, so it is never parsed or format-checked. When it is
        ''' Nothing it is omitted, rather than written as DateTime.MinValue the way the
        ''' AddressDetails dates are.
        ''' </summary>
        Private _DOB As String

        <DataMember(EmitDefaultValue:=False, Name:="DOB")> _
        Public Property DOB() As String
            Get
                Return _DOB
            End Get
            Set(ByVal Value As String)
                _DOB = Value
            End Set
        End Property

        Private _CS_NICKNAME As String

        <DataMember(EmitDefaultValue:=False, Name:="CS_NICKNAME")> _
        Public Property CS_NICKNAME() As String
            Get
                Return _CS_NICKNAME
            End Get
            Set(ByVal Value As String)
                _CS_NICKNAME = Value
            End Set
        End Property


        ''' <summary>
        ''' The SPOUSE_ members are independent of the constituent's own. A result with every
        ''' SPOUSE_ member left Nothing carries no SPOUSE_ keys at all.
        ''' </summary>
        Private _SPOUSE_PREFIX As String

        <DataMember(EmitDefaultValue:=False, Name:="SPOUSE_PREFIX")> _
        Public Property SPOUSE_PREFIX() As String
            Get
                Return _SPOUSE_PREFIX
            End Get
            Set(ByVal Value As String)
                _SPOUSE_PREFIX = Value
            End Set
        End Property


        Private _SPOUSE_FNAME As String

        <DataMember(EmitDefaultValue:=False, Name:="SPOUSE_FNAME")> _
        Public Property SPOUSE_FNAME() As String
            Get
                Return _SPOUSE_FNAME
            End Get
            Set(ByVal Value As String)
                _SPOUSE_FNAME = Value
            End Set
        End Property

        Private _SPOUSE_MNAME As String

        <DataMember(EmitDefaultValue:=False, Name:="SPOUSE_MNAME")> _
        Public Property SPOUSE_MNAME() As String
            Get
                Return _SPOUSE_MNAME
            End Get
            Set(ByVal Value As String)
                _SPOUSE_MNAME = Value
            End Set
        End Property


        Private _SPOUSE_MAIDNAM As String

        <DataMember(EmitDefaultValue:=False, Name:="SPOUSE_MAIDNAM")> _
        Public Property SPOUSE_MAIDNAM() As String
            Get
                Return _SPOUSE_MAIDNAM
            End Get
            Set(ByVal Value As String)
                _SPOUSE_MAIDNAM = Value
            End Set
        End Property


        Private _SPOUSE_LNAME As String

        <DataMember(EmitDefaultValue:=False, Name:="SPOUSE_LNAME")> _
        Public Property SPOUSE_LNAME() As String
            Get
                Return _SPOUSE_LNAME
            End Get
            Set(ByVal Value As String)
                _SPOUSE_LNAME = Value
            End Set
        End Property

        Private _SPOUSE_NAMESUF As String

        <DataMember(EmitDefaultValue:=False, Name:="SPOUSE_NAMESUF")> _
        Public Property SPOUSE_NAMESUF() As String
            Get
                Return _SPOUSE_NAMESUF
            End Get
            Set(ByVal Value As String)
                _SPOUSE_NAMESUF = Value
            End Set
        End Property


        Private _SPOUSE_HOMEPHO As String

        <DataMember(EmitDefaultValue:=False, Name:="SPOUSE_HOMEPHO")> _
        Public Property SPOUSE_HOMEPHO() As String
            Get
                Return _SPOUSE_HOMEPHO
            End Get
            Set(ByVal Value As String)
                _SPOUSE_HOMEPHO = Value
            End Set
        End Property

        Private _SPOUSE_COMPANY As String

        <DataMember(EmitDefaultValue:=False, Name:="SPOUSE_COMPANY")> _
        Public Property SPOUSE_COMPANY() As String
            Get
                Return _SPOUSE_COMPANY
            End Get
            Set(ByVal Value As String)
                _SPOUSE_COMPANY = Value
            End Set
        End Property


        Private _SPOUSE_PHONEBU As String

        <DataMember(EmitDefaultValue:=False, Name:="SPOUSE_PHONEBU")> _
        Public Property SPOUSE_PHONEBU() As String
            Get
                Return _SPOUSE_PHONEBU
            End Get
            Set(ByVal Value As String)
                _SPOUSE_PHONEBU = Value
            End Set
        End Property

        ''' <summary>
        ''' SPOUSE_DOB is an unparsed String like DOB and disappears from the output when it is
        ''' Nothing.
        ''' </summary>
        Private _SPOUSE_DOB As String

        <DataMember(EmitDefaultValue:=False, Name:="SPOUSE_DOB")> _
        Public Property SPOUSE_DOB() As String
            Get
                Return _SPOUSE_DOB
            End Get
            Set(ByVal Value As String)
                _SPOUSE_DOB = Value
            End Set
        End Property

        Private _SPOUSE_NICKNAME As String

        <DataMember(EmitDefaultValue:=False, Name:="SPOUSE_NICKNAME")> _
        Public Property SPOUSE_NICKNAME() As String
            Get
                Return _SPOUSE_NICKNAME
            End Get
            Set(ByVal Value As String)
                _SPOUSE_NICKNAME = Value
            End Set
        End Property
    End Class

    <DataContract(Namespace:="http://eltelix.com/")> _
    Public NotInheritable Class ConstituentSearchInformationListWrapper
        Inherits ServiceCallResponseWrapper
        ''' <summary>
        ''' I hold a list of constituent search results.
        ''' </summary>
        Sub New()
            MyBase.new()
            ' Pre-creates an empty list so a search with no matches returns an empty collection.
            ' This member keeps the default EmitDefaultValue, so a Nothing assigned later is
            ' written as null. DataContractSerializer skips this constructor when reading, so an
            ' absent key leaves the list Nothing.
            ConstituentSearchInformationList = New List(Of ConstituentSearchInformation)
        End Sub

        Private _ConstituentSearchInformationList As List(Of ConstituentSearchInformation)

        ''' <summary>
        ''' This wire name is the same as the member name in the single-result wrapper below. The
        ''' enclosing contract type, not the key, tells a reader whether the value is a list or one
        ''' object.
        ''' </summary>
        <DataMember(Name:="ConstituentSearchInformation")> _
        Public Property ConstituentSearchInformationList() As List(Of ConstituentSearchInformation)
            Get
                Return _ConstituentSearchInformationList
            End Get
            Set(ByVal Value As List(Of ConstituentSearchInformation))
                _ConstituentSearchInformationList = Value
            End Set
        End Property
    End Class

    <DataContract(Namespace:="http://eltelix.com/")> _
    Public NotInheritable Class ConstituentSearchInformationWrapper
        Inherits ServiceCallResponseWrapper
        ''' <summary>
        ''' I hold the information of a constituent search result.
        ''' </summary>
        Sub New()
            MyBase.new()
            ' Starts with a ConstituentSearchInformation whose members are all Nothing or zero.
            ' Serializing the wrapper before it is filled emits an empty object under the
            ' ConstituentSearchInformation key, because every inner member is omitted.
            ConstituentSearchInformation = New ConstituentSearchInformation
        End Sub

        Private _ConstituentSearchInformation As ConstituentSearchInformation

        <DataMember(Name:="ConstituentSearchInformation")> _
        Public Property ConstituentSearchInformation() As ConstituentSearchInformation
            Get
                Return _ConstituentSearchInformation
            End Get
            Set(ByVal Value As ConstituentSearchInformation)
                _ConstituentSearchInformation = Value
            End Set
        End Property
    End Class

End Namespace
