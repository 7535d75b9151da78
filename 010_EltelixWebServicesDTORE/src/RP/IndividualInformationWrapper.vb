' Defines the serializable shapes a service returns for people: one flat record of personal,
' home-address, business-address and spouse fields, a wrapper carrying one such record, and a
' wrapper carrying a list of them. Both wrappers inherit ServiceCallResponseWrapper and create
' their payload in the constructor, so code that builds a response can set properties at once
' without a null check. Every member of the record is marked EmitDefaultValue:=False, so a member
' still at its type's default is left out of the serialized output instead of being written as
' empty or zero. Wire names come from each DataMember Name, not from the property names.
Imports System.Runtime.Serialization

Namespace RP

	''' <summary>
	''' Every property is a plain backing-field accessor with no validation or conversion, so the
	''' record carries exactly what the caller set, and dates stay strings that are never parsed
	''' here. NotInheritable means no derived type can add members to this contract.
	''' </summary>
	<DataContract([Namespace]:="http://eltelix.com/")> _
	Public NotInheritable Class IndividualInformation

		''' <summary>
		''' Nullable so that "no ID" differs from 0: under EmitDefaultValue:=False only Nothing is
		''' omitted, while a value of 0 is still written.
		''' </summary>
		Private _RE7RecordID As Int32?
		''' <summary>
		''' The wire name starts lower-case while most members here use Pascal case; element names
		''' are matched case-sensitively, so the Name string, not the property name, is what
		''' existing clients depend on.
		''' </summary>
		<DataMember(EmitDefaultValue:=False, Name:="re7RecordID")> _
		Public Property RE7RecordID() As Int32?
			Get
				Return Me._RE7RecordID
			End Get
			Set(ByVal value As Int32?)
				Me._RE7RecordID = value
			End Set
		End Property

		''' <summary>
		''' Held as text, unlike the integer RE7RecordID above, so the identifier passes through in
		''' whatever form it was set.
		''' </summary>
		Private _ConstituentID As String
		<DataMember(EmitDefaultValue:=False, Name:="constituentID")> _
		Public Property ConstituentID() As String
			Get
				Return Me._ConstituentID
			End Get
			Set(ByVal value As String)
				Me._ConstituentID = value
			End Set
		End Property


		''' <summary>
		''' Name is one combined string; whether it agrees with FirstName, MiddleName and LastName
		''' is left to whoever fills the record.
		''' </summary>
		Private _Name As String
		<DataMember(EmitDefaultValue:=False, Name:="Name")> _
		Public Property Name() As String
			Get
				Return Me._Name
			End Get
			Set(ByVal value As String)
				Me._Name = value
			End Set
		End Property

		''' <summary>
		''' The address lines travel as one string, set apart from City, PostCode and the state
		''' members, each of which is filled on its own.
		''' </summary>
		Private _AddressBlock As String
		<DataMember(EmitDefaultValue:=False, Name:="AddressBlock")> _
		Public Property AddressBlock() As String
			Get
				Return Me._AddressBlock
			End Get
			Set(ByVal value As String)
				Me._AddressBlock = value
			End Set
		End Property

		Private _City As String
		<DataMember(EmitDefaultValue:=False, Name:="City")> _
		Public Property City() As String
			Get
				Return Me._City
			End Get
			Set(ByVal value As String)
				Me._City = value
			End Set
		End Property

		Private _PostCode As String
		<DataMember(EmitDefaultValue:=False, Name:="PostCode")> _
		Public Property PostCode() As String
			Get
				Return Me._PostCode
			End Get
			Set(ByVal value As String)
				Me._PostCode = value
			End Set
		End Property

		''' <summary>
		''' StateAbbreviation and the State member further down are independent; nothing here keeps
		''' the two consistent.
		''' </summary>
		Private _StateAbbreviation As String
		<DataMember(EmitDefaultValue:=False, Name:="StateAbbreviation")> _
		Public Property StateAbbreviation() As String
			Get
				Return Me._StateAbbreviation
			End Get
			Set(ByVal value As String)
				Me._StateAbbreviation = value
			End Set
		End Property

		''' <summary>
		''' A plain Int32, so an age of 0 equals the default and is dropped by
		''' EmitDefaultValue:=False; a receiver then gets 0 whether 0 was sent or nothing was, and
		''' no age is computed from DateOfBirth here.
		''' </summary>
		Private _Age As Int32
		<DataMember(EmitDefaultValue:=False, Name:="Age")> _
		Public Property Age() As Int32
			Get
				Return Me._Age
			End Get
			Set(ByVal value As Int32)
				Me._Age = value
			End Set
		End Property

		''' <summary>
		''' Text, not a date type, and not checked against Age or DateOfBirthFuzzy; each is set
		''' separately.
		''' </summary>
		Private _DateOfBirth As String
		<DataMember(EmitDefaultValue:=False, Name:="DateOfBirth")> _
		Public Property DateOfBirth() As String
			Get
				Return Me._DateOfBirth
			End Get
			Set(ByVal value As String)
				Me._DateOfBirth = value
			End Set
		End Property

		Private _BusinessName As String
		<DataMember(EmitDefaultValue:=False, Name:="BusinessName")> _
		Public Property BusinessName() As String
			Get
				Return Me._BusinessName
			End Get
			Set(ByVal value As String)
				Me._BusinessName = value
			End Set
		End Property

		Private _SpouseLastName As String
		<DataMember(EmitDefaultValue:=False, Name:="SpouseLastName")> _
		Public Property SpouseLastName() As String
			Get
				Return Me._SpouseLastName
			End Get
			Set(ByVal value As String)
				Me._SpouseLastName = value
			End Set
		End Property

		Private _SpouseFirstName As String
		<DataMember(EmitDefaultValue:=False, Name:="SpouseFirstName")> _
		Public Property SpouseFirstName() As String
			Get
				Return Me._SpouseFirstName
			End Get
			Set(ByVal value As String)
				Me._SpouseFirstName = value
			End Set
		End Property

		''' <summary>
		''' Held as one string; this class neither splits nor joins its contents.
		''' </summary>
		Private _Constituencies As String
		<DataMember(EmitDefaultValue:=False, Name:="Constituencies")> _
		Public Property Constituencies() As String
			Get
				Return Me._Constituencies
			End Get
			Set(ByVal value As String)
				Me._Constituencies = value
			End Set
		End Property

        ''' <summary>
        ''' False is the Boolean default, so the flag is omitted unless True; a payload without the
        ''' element deserializes to False.
        ''' </summary>
        Private _Deceased As Boolean
        <DataMember(EmitDefaultValue:=False, Name:="deceased")> _
        Public Property Deceased() As Boolean
            Get
                Return Me._Deceased
            End Get
            Set(ByVal value As Boolean)
                Me._Deceased = value
            End Set
        End Property


        ''' <summary>
        ''' A string, so the date reaches the wire in whatever format the caller produced; no check
        ''' ties it to Deceased.
        ''' </summary>
        Private _DeceasedDate As String
		<DataMember(EmitDefaultValue:=False, Name:="DeceasedDate")> _
		Public Property DeceasedDate() As String
			Get
                Return Me._DeceasedDate
            End Get
            Set(ByVal value As String)
                Me._DeceasedDate = value
            End Set
        End Property

        Private _IsInactive As Boolean
        ''' <summary>
        ''' The wire name is all lower-case while SpouseIsInactive below uses Pascal case; each name
        ''' is matched exactly as written.
        ''' </summary>
        <DataMember(EmitDefaultValue:=False, Name:="isinactive")> _
        Public Property IsInactive() As Boolean
            Get
                Return Me._IsInactive
            End Get
            Set(ByVal value As Boolean)
                Me._IsInactive = value
            End Set
        End Property

        ''' <summary>
        ''' An empty string is not the String default, so it is still written as an empty element;
        ''' only Nothing is left out.
        ''' </summary>
        Private _LastName As String
		<DataMember(EmitDefaultValue:=False, Name:="LastName")> _
		Public Property LastName() As String
			Get
				Return Me._LastName
			End Get
			Set(ByVal value As String)
				Me._LastName = value
			End Set
		End Property

		Private _FirstName As String
		<DataMember(EmitDefaultValue:=False, Name:="FirstName")> _
		Public Property FirstName() As String
			Get
				Return Me._FirstName
			End Get
			Set(ByVal value As String)
				Me._FirstName = value
			End Set
		End Property
		Private _MiddleName As String
		<DataMember(EmitDefaultValue:=False, Name:="MiddleName")> _
		Public Property MiddleName() As String
			Get
				Return Me._MiddleName
			End Get
			Set(ByVal value As String)
				Me._MiddleName = value
			End Set
		End Property
		Private _NickName As String
		<DataMember(EmitDefaultValue:=False, Name:="NickName")> _
		Public Property NickName() As String
			Get
				Return Me._NickName
			End Get
			Set(ByVal value As String)
				Me._NickName = value
			End Set
		End Property
		''' <summary>
		''' Titles and suffixes each get two numbered slots, mirrored later by the spouse set; an
		''' unused slot stays Nothing and is omitted.
		''' </summary>
		Private _Title1 As String
		<DataMember(EmitDefaultValue:=False, Name:="Title1")> _
		Public Property Title1() As String
			Get
				Return Me._Title1
			End Get
			Set(ByVal value As String)
				Me._Title1 = value
			End Set
		End Property
		Private _Title2 As String
		<DataMember(EmitDefaultValue:=False, Name:="Title2")> _
		Public Property Title2() As String
			Get
				Return Me._Title2
			End Get
			Set(ByVal value As String)
				Me._Title2 = value
			End Set
		End Property
		Private _Suffix1 As String
		<DataMember(EmitDefaultValue:=False, Name:="Suffix1")> _
		Public Property Suffix1() As String
			Get
				Return Me._Suffix1
			End Get
			Set(ByVal value As String)
				Me._Suffix1 = value
			End Set
		End Property
		Private _Suffix2 As String
		<DataMember(EmitDefaultValue:=False, Name:="Suffix2")> _
		Public Property Suffix2() As String
			Get
				Return Me._Suffix2
			End Get
			Set(ByVal value As String)
				Me._Suffix2 = value
			End Set
		End Property
		Private _Gender As String
		<DataMember(EmitDefaultValue:=False, Name:="Gender")> _
		Public Property Gender() As String
			Get
				Return Me._Gender
			End Get
			Set(ByVal value As String)
				Me._Gender = value
			End Set
		End Property
		''' <summary>
		''' A separate text form beside DateOfBirth; nothing here converts between the two or
		''' requires either.
		''' </summary>
		Private _DateOfBirthFuzzy As String
		<DataMember(EmitDefaultValue:=False, Name:="DateOfBirthFuzzy")> _
		Public Property DateOfBirthFuzzy() As String
			Get
				Return Me._DateOfBirthFuzzy
			End Get
			Set(ByVal value As String)
				Me._DateOfBirthFuzzy = value
			End Set
		End Property
		''' <summary>
		''' Nullable like RE7RecordID: Nothing means no spouse record ID and is omitted, while 0
		''' would still be written.
		''' </summary>
		Private _SpouseRecordId As Int32?
		<DataMember(EmitDefaultValue:=False, Name:="SpouseRecordId")> _
		Public Property SpouseRecordId() As Int32?
			Get
				Return Me._SpouseRecordId
			End Get
			Set(ByVal value As Int32?)
				Me._SpouseRecordId = value
			End Set
		End Property

		Private _State As String
		<DataMember(EmitDefaultValue:=False, Name:="State")> _
		Public Property State() As String
			Get
				Return Me._State
			End Get
			Set(ByVal value As String)
				Me._State = value
			End Set
		End Property
		Private _Country As String
		<DataMember(EmitDefaultValue:=False, Name:="Country")> _
		Public Property Country() As String
			Get
				Return Me._Country
			End Get
			Set(ByVal value As String)
				Me._Country = value
			End Set
		End Property

		''' <summary>
		''' CountryAbbreviation pairs with Country as StateAbbreviation does with State, with no
		''' link enforced between them.
		''' </summary>
		Private _CountryAbbreviation As String
		<DataMember(EmitDefaultValue:=False, Name:="CountryAbbreviation")> _
		Public Property CountryAbbreviation() As String
			Get
				Return Me._CountryAbbreviation
			End Get
			Set(ByVal value As String)
				Me._CountryAbbreviation = value
			End Set
		End Property

		Private _AddressType As String
		<DataMember(EmitDefaultValue:=False, Name:="AddressType")> _
		Public Property AddressType() As String
			Get
				Return Me._AddressType
			End Get
			Set(ByVal value As String)
				Me._AddressType = value
			End Set
		End Property

		''' <summary>
		''' The Business members repeat the home address set (city, state, abbreviation, post code,
		''' country, type, block) for a second address, each set and emitted independently of the
		''' home values.
		''' </summary>
		Private _BusinessCity As String
		<DataMember(EmitDefaultValue:=False, Name:="BusinessCity")> _
		Public Property BusinessCity() As String
			Get
				Return Me._BusinessCity
			End Get
			Set(ByVal value As String)
				Me._BusinessCity = value
			End Set
		End Property

		Private _BusinessState As String
		<DataMember(EmitDefaultValue:=False, Name:="BusinessState")> _
		Public Property BusinessState() As String
			Get
				Return Me._BusinessState
			End Get
			Set(ByVal value As String)
				Me._BusinessState = value
			End Set
		End Property

		Private _BusinessStateAbbreviation As String
		<DataMember(EmitDefaultValue:=False, Name:="BusinessStateAbbreviation")> _
		Public Property BusinessStateAbbreviation() As String
			Get
				Return Me._BusinessStateAbbreviation
			End Get
			Set(ByVal value As String)
				Me._BusinessStateAbbreviation = value
			End Set
		End Property

		Private _BusinessPostCode As String
		<DataMember(EmitDefaultValue:=False, Name:="BusinessPostCode")> _
		Public Property BusinessPostCode() As String
			Get
				Return Me._BusinessPostCode
			End Get
			Set(ByVal value As String)
				Me._BusinessPostCode = value
			End Set
		End Property

		Private _BusinessCountry As String
		<DataMember(EmitDefaultValue:=False, Name:="BusinessCountry")> _
		Public Property BusinessCountry() As String
			Get
				Return Me._BusinessCountry
			End Get
			Set(ByVal value As String)
				Me._BusinessCountry = value
			End Set
		End Property

		Private _BusinessCountryAbbreviation As String
		<DataMember(EmitDefaultValue:=False, Name:="BusinessCountryAbbreviation")> _
		Public Property BusinessCountryAbbreviation() As String
			Get
				Return Me._BusinessCountryAbbreviation
			End Get
			Set(ByVal value As String)
				Me._BusinessCountryAbbreviation = value
			End Set
		End Property

		Private _BusinessAddressType As String
		<DataMember(EmitDefaultValue:=False, Name:="BusinessAddressType")> _
		Public Property BusinessAddressType() As String
			Get
				Return Me._BusinessAddressType
			End Get
			Set(ByVal value As String)
				Me._BusinessAddressType = value
			End Set
		End Property

		Private _BusinessAddressBlock As String
		<DataMember(EmitDefaultValue:=False, Name:="BusinessAddressBlock")> _
		Public Property BusinessAddressBlock() As String
			Get
				Return Me._BusinessAddressBlock
			End Get
			Set(ByVal value As String)
				Me._BusinessAddressBlock = value
			End Set
		End Property


		''' <summary>
		''' SpouseName is one combined value; the spouse name parts below are separate members and
		''' are not derived from it here.
		''' </summary>
		Private _SpouseName As String
		<DataMember(EmitDefaultValue:=False, Name:="SpouseName")> _
		Public Property SpouseName() As String
			Get
				Return Me._SpouseName
			End Get
			Set(ByVal value As String)
				Me._SpouseName = value
			End Set
		End Property

		''' <summary>
		''' Under EmitDefaultValue:=False a False value is omitted, so the element is present only
		''' when this is True.
		''' </summary>
		Private _SpouseIsAConstituent As Boolean
		<DataMember(EmitDefaultValue:=False, Name:="SpouseIsAConstituent")> _
		Public Property SpouseIsAConstituent() As Boolean
			Get
				Return Me._SpouseIsAConstituent
			End Get
			Set(ByVal value As Boolean)
				Me._SpouseIsAConstituent = value
			End Set
		End Property

		Private _SpouseMiddleName As String
		<DataMember(EmitDefaultValue:=False, Name:="SpouseMiddleName")> _
		Public Property SpouseMiddleName() As String
			Get
				Return Me._SpouseMiddleName
			End Get
			Set(ByVal value As String)
				Me._SpouseMiddleName = value
			End Set
		End Property
		Private _SpouseNickName As String
		<DataMember(EmitDefaultValue:=False, Name:="SpouseNickName")> _
		Public Property SpouseNickName() As String
			Get
				Return Me._SpouseNickName
			End Get
			Set(ByVal value As String)
				Me._SpouseNickName = value
			End Set
		End Property
		Private _SpouseTitle1 As String
		<DataMember(EmitDefaultValue:=False, Name:="SpouseTitle1")> _
		Public Property SpouseTitle1() As String
			Get
				Return Me._SpouseTitle1
			End Get
			Set(ByVal value As String)
				Me._SpouseTitle1 = value
			End Set
		End Property
		Private _SpouseTitle2 As String
		<DataMember(EmitDefaultValue:=False, Name:="SpouseTitle2")> _
		Public Property SpouseTitle2() As String
			Get
				Return Me._SpouseTitle2
			End Get
			Set(ByVal value As String)
				Me._SpouseTitle2 = value
			End Set
		End Property
		Private _SpouseSuffix1 As String
		<DataMember(EmitDefaultValue:=False, Name:="SpouseSuffix1")> _
		Public Property SpouseSuffix1() As String
			Get
				Return Me._SpouseSuffix1
			End Get
			Set(ByVal value As String)
				Me._SpouseSuffix1 = value
			End Set
		End Property
		Private _SpouseSuffix2 As String
		<DataMember(EmitDefaultValue:=False, Name:="SpouseSuffix2")> _
		Public Property SpouseSuffix2() As String
			Get
				Return Me._SpouseSuffix2
			End Get
			Set(ByVal value As String)
				Me._SpouseSuffix2 = value
			End Set
		End Property
		Private _SpouseGender As String
		<DataMember(EmitDefaultValue:=False, Name:="SpouseGender")> _
		Public Property SpouseGender() As String
			Get
				Return Me._SpouseGender
			End Get
			Set(ByVal value As String)
				Me._SpouseGender = value
			End Set
		End Property
		Private _SpouseDateOfBirthFuzzy As String
		<DataMember(EmitDefaultValue:=False, Name:="SpouseDateOfBirthFuzzy")> _
		Public Property SpouseDateOfBirthFuzzy() As String
			Get
				Return Me._SpouseDateOfBirthFuzzy
			End Get
			Set(ByVal value As String)
				Me._SpouseDateOfBirthFuzzy = value
			End Set
		End Property
		''' <summary>
		''' SpouseDeceased and SpouseIsInactive follow the same Boolean rule as Deceased and
		''' IsInactive: they appear in output only when True.
		''' </summary>
		Private _SpouseDeceased As Boolean
		<DataMember(EmitDefaultValue:=False, Name:="SpouseDeceased")> _
		Public Property SpouseDeceased() As Boolean
			Get
				Return Me._SpouseDeceased
			End Get
			Set(ByVal value As Boolean)
				Me._SpouseDeceased = value
			End Set
		End Property
		Private _SpouseIsInactive As Boolean
		<DataMember(EmitDefaultValue:=False, Name:="SpouseIsInactive")> _
		Public Property SpouseIsInactive() As Boolean
			Get
				Return Me._SpouseIsInactive
			End Get
			Set(ByVal value As Boolean)
				Me._SpouseIsInactive = value
			End Set
		End Property
		''' <summary>
		''' Like DeceasedDate, this is a string emitted exactly as the caller formatted it, with no
		''' tie to SpouseDeceased.
		''' </summary>
		Private _SpouseDeceasedDate As String
		<DataMember(EmitDefaultValue:=False, Name:="SpouseDeceasedDate")> _
		Public Property SpouseDeceasedDate() As String
			Get
				Return Me._SpouseDeceasedDate
			End Get
			Set(ByVal value As String)
				Me._SpouseDeceasedDate = value
			End Set
		End Property
	End Class

	''' <summary>
	''' Carries one IndividualInformation on top of the members ServiceCallResponseWrapper
	''' contributes; data-contract serializers write base-class members before this class's own.
	''' </summary>
	<DataContract([Namespace]:="http://eltelix.com/")> _
	Public NotInheritable Class IndividualInformationWrapper
		Inherits ServiceCallResponseWrapper

		''' <summary>
		''' The empty record lets callers assign fields directly after construction. Data-contract
		''' deserialization does not run constructors, so a deserialized wrapper holds whatever the
		''' payload carried, including Nothing when the element is nil.
		''' </summary>
		Public Sub New()
			Me.IndividualInformation = New IndividualInformation()
		End Sub

		Private _IndividualInformation As IndividualInformation
		''' <summary>
		''' No EmitDefaultValue:=False here, so a Nothing record is written as an explicit nil
		''' element rather than dropped, and a record with every member at its default still yields
		''' the element with no children.
		''' </summary>
		<DataMember(Name:="individualInformation")> _
		Public Property IndividualInformation() As IndividualInformation
			Get
				Return Me._IndividualInformation
			End Get
			Set(ByVal value As IndividualInformation)
				Me._IndividualInformation = value
			End Set
		End Property


	End Class

	''' <summary>
	''' Same pattern as IndividualInformationWrapper, but for zero or more records.
	''' </summary>
	<DataContract([Namespace]:="http://eltelix.com/")> _
	Public NotInheritable Class IndividualListWrapper
		Inherits ServiceCallResponseWrapper

		''' <summary>
		''' An empty list is not a default value, so a fresh wrapper writes an empty individuals
		''' element; only a list set to Nothing is omitted under EmitDefaultValue:=False.
		''' </summary>
		Public Sub New()
			Individuals = New List(Of IndividualInformation)()
		End Sub

		Private _Individuals As List(Of IndividualInformation)
		''' <summary>
		''' Declared without an access modifier, which Visual Basic treats as Public for a property;
		''' the setter replaces the whole list, so a reference held to the old list no longer
		''' reflects the response.
		''' </summary>
		<DataMember(Name:="individuals", EmitDefaultValue:=False)> _
		Property Individuals() As List(Of IndividualInformation)
			Get
				Return Me._Individuals
			End Get
			Set(ByVal value As List(Of IndividualInformation))
				Me._Individuals = value
			End Set
		End Property
	End Class
End Namespace
