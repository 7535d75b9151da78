Imports Eltelix.WebServices.DTO
Imports System.Runtime.Serialization

Namespace RP
  ''' <summary>
  ''' Sync launch information returned from RE web service
  ''' </summary>
  <DataContract(Namespace:="http://contracts.example/")> _
  Public NotInheritable Class ConstituentSyncInformation

    ''' <summary>
    ''' The unique identifier for this constituent
    ''' </summary>
    <DataMember(Name:="re7RecordID", EmitDefaultValue:=False)> _
    Public Property RE7RecordID() As Integer?

    ''' <summary>
    ''' The id passed in to the service
    ''' </summary>
    <DataMember(Name:="researchPointID", EmitDefaultValue:=False)> _
    Public Property ResearchPointID() As String

    ''' <summary>
    ''' The constituent's business id
    ''' </summary>
    <DataMember(Name:="constituentID", EmitDefaultValue:=False)> _
    Public Property ConstituentID() As String

    ''' <summary>
    ''' The name for the constituent
    ''' </summary>
    <DataMember(Name:="Name", EmitDefaultValue:=False)> _
    Public Property Name() As String

    ''' <summary>
    ''' The address block for the constituent
    ''' </summary>
    <DataMember(Name:="AddressBlock", EmitDefaultValue:=False)> _
    Public Property AddressBlock() As String

    ''' <summary>
    ''' City for the constituent's address
    ''' </summary>
    <DataMember(Name:="City", EmitDefaultValue:=False)> _
    Public Property City() As String

    ''' <summary>
    ''' The post code (zip code or postal code) for the constituent
    ''' </summary>
    <DataMember(Name:="PostCode", EmitDefaultValue:=False)> _
    Public Property PostCode() As String

    ''' <summary>
    ''' The constituent's state's abbreviation
    ''' </summary>
    <DataMember(Name:="StateAbbreviation", EmitDefaultValue:=False)> _
    Public Property StateAbbreviation() As String

    ''' <summary>
    ''' Date of birth for a constituent
    ''' </summary>
    <DataMember(Name:="DateOfBirth", EmitDefaultValue:=False)> _
    Public Property DateOfBirth() As String

    ''' <summary>
    ''' The business name for an organization  constituent
    ''' </summary>
    <DataMember(Name:="BusinessName", EmitDefaultValue:=False)> _
    Public Property BusinessName() As String

    ''' <summary>
    ''' Last name for the individual constituent
    ''' </summary>
    <DataMember(Name:="LastName", EmitDefaultValue:=False)> _
    Public Property LastName() As String

    ''' <summary>
    ''' First name for the individual constituent
    ''' </summary>
    <DataMember(Name:="FirstName", EmitDefaultValue:=False)> _
    Public Property FirstName() As String

    ''' <summary>
    ''' Middle name for the individual constituent
    ''' </summary>
    <DataMember(Name:="MiddleName", EmitDefaultValue:=False)> _
    Public Property MiddleName() As String

    ''' <summary>
    ''' Nickname for the individual constituent
    ''' </summary>
    <DataMember(Name:="NickName", EmitDefaultValue:=False)> _
    Public Property NickName() As String

    ''' <summary>
    ''' Title first for the individual constituent
    ''' </summary>
    <DataMember(Name:="Title1", EmitDefaultValue:=False)> _
    Public Property Title1() As String

    ''' <summary>
    ''' Title second for the individual constituent
    ''' </summary>
    <DataMember(Name:="Title2", EmitDefaultValue:=False)> _
    Public Property Title2() As String

    ''' <summary>
    ''' Suffix first for the individual constituent
    ''' </summary>
    <DataMember(Name:="Suffix1", EmitDefaultValue:=False)> _
    Public Property Suffix1() As String

    ''' <summary>
    ''' Suffix second for the individual constituent
    ''' </summary>
    <DataMember(Name:="Suffix2", EmitDefaultValue:=False)> _
    Public Property Suffix2() As String

    ''' <summary>
    ''' Gender for the individual constituent
    ''' </summary>
    <DataMember(Name:="Gender", EmitDefaultValue:=False)> _
    Public Property Gender() As String

    ''' <summary>
    ''' Shows fuzzy date of birth for the individual constituent
    ''' </summary>
    <DataMember(Name:="DateOfBirthFuzzy", EmitDefaultValue:=False)> _
    Public Property DateOfBirthFuzzy() As String

    ''' <summary>
    ''' The State where the constituent live
    ''' </summary>
    <DataMember(Name:="State", EmitDefaultValue:=False)> _
    Public Property State() As String

    ''' <summary>
    ''' The Country where the constituent live
    ''' </summary>
    <DataMember(Name:="Country", EmitDefaultValue:=False)> _
    Public Property Country() As String

    ''' <summary>
    ''' The Country's abbreviation where the constituent live
    ''' </summary>
    <DataMember(Name:="CountryAbbreviation", EmitDefaultValue:=False)> _
    Public Property CountryAbbreviation() As String

    ''' <summary>
    ''' The constituent's address type
    ''' </summary>
    <DataMember(Name:="AddressType", EmitDefaultValue:=False)> _
    Public Property AddressType() As String

    ''' <summary>
    ''' The constituent's business city
    ''' </summary>
    <DataMember(Name:="BusinessCity", EmitDefaultValue:=False)> _
     Public Property BusinessCity() As String

    ''' <summary>
    ''' The constituent's business state
    ''' </summary>
    <DataMember(Name:="BusinessState", EmitDefaultValue:=False)> _
     Public Property BusinessState() As String

    ''' <summary>
    ''' The constituent's business state abbreviation
    ''' </summary>
    <DataMember(Name:="BusinessStateAbbreviation", EmitDefaultValue:=False)> _
     Public Property BusinessStateAbbreviation() As String

    ''' <summary>
    ''' The constituent's business post code
    ''' </summary>
    <DataMember(Name:="BusinessPostCode", EmitDefaultValue:=False)> _
     Public Property BusinessPostCode() As String

    ''' <summary>
    ''' The constituent's business country
    ''' </summary>
    <DataMember(Name:="BusinessCountry", EmitDefaultValue:=False)> _
    Public Property BusinessCountry() As String

    ''' <summary>
    ''' The constituent's business country abbreviation
    ''' </summary>
    <DataMember(Name:="BusinessCountryAbbreviation", EmitDefaultValue:=False)> _
     Public Property BusinessCountryAbbreviation() As String

    ''' <summary>
    ''' The constituent's business address type
    ''' </summary>
    <DataMember(Name:="BusinessAddressType", EmitDefaultValue:=False)> _
    Public Property BusinessAddressType() As String

    ''' <summary>
    ''' The constituent's business address
    ''' </summary>
    <DataMember(Name:="BusinessAddressBlock", EmitDefaultValue:=False)> _
    Public Property BusinessAddressBlock() As String

    ''' <summary>
    ''' The constituent's first gift
    ''' </summary>
    <DataMember(Name:="FirstGift", EmitDefaultValue:=False)> _
    Public Property FirstGift() As Gift

    ''' <summary>
    ''' The constituent's last gift
    ''' </summary>
    <DataMember(Name:="LatestGift", EmitDefaultValue:=False)> _
    Public Property LatestGift() As Gift

    ''' <summary>
    ''' The constituent's largest gift
    ''' </summary>
    <DataMember(Name:="LargestGift", EmitDefaultValue:=False)> _
    Public Property LargestGift() As Gift

    ''' <summary>
    ''' Number of gifts the constituent given
    ''' </summary>
    <DataMember(Name:="TotalGiftsGiven", EmitDefaultValue:=False)> _
    Public Property TotalGiftsGiven() As Integer

    ''' <summary>
    ''' Total amount of the gifts
    ''' </summary>
    <DataMember(Name:="TotalGiftAmount", EmitDefaultValue:=False)> _
    Public Property TotalGiftAmount() As String

    ''' <summary>
    ''' Info regarding any phones 
    ''' </summary>
    <DataMember(Name:="Phones", EmitDefaultValue:=False)> _
    Public Property Phones() As List(Of ContactInfo)

    ''' <summary>
    ''' Is the constituent deceased?
    ''' </summary>
    <DataMember(Name:="IsDeceased", EmitDefaultValue:=False)> _
    Public Property IsDeceased() As Boolean

    ''' <summary>
    ''' Constituent's date of death
    ''' </summary>
    <DataMember(Name:="DeceasedDate", EmitDefaultValue:=False)> _
    Public Property DeceasedDate() As String

    ''' <summary>
    ''' Is the constituent inactive?
    ''' </summary>
    <DataMember(Name:="IsInactive", EmitDefaultValue:=False)> _
    Public Property IsInactive() As Boolean

    ''' <summary>
    ''' Error message. Should be empty if error did not occur.
    ''' </summary>
    <DataMember(Name:="errorMessage", EmitDefaultValue:=False)> _
    Public Property ErrorMessage() As String
  End Class
End Namespace
