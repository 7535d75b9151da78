' Profile data travels as a data contract under camel-case member names: names, addresses, contact
' flags, personal details, code lists and gift summaries. Every property is a plain auto-property
' with no logic, so the serializer alone decides what goes on the wire. Because EmitDefaultValue
' is False throughout, any member holding its type's default value is left out of the output.
Imports System.Runtime.Serialization

<DataContract()> Public NotInheritable Class IndividualProfile
    ' DataContract serialized properties
    <DataMember(Name:="individualId", EmitDefaultValue:=False)> Public Property IndividualID As Integer?
    <DataMember(Name:="name", EmitDefaultValue:=False)> Public Property Name As String
    <DataMember(Name:="firstName", EmitDefaultValue:=False)> Public Property FirstName As String
    <DataMember(Name:="middleInitial", EmitDefaultValue:=False)> Public Property MiddleInitial As String
    <DataMember(Name:="lastName", EmitDefaultValue:=False)> Public Property LastName As String
    <DataMember(Name:="suffix", EmitDefaultValue:=False)> Public Property Suffix As String
    <DataMember(Name:="spouseName", EmitDefaultValue:=False)> Public Property SpouseName As String
    <DataMember(Name:="position", EmitDefaultValue:=False)> Public Property Position As String
    <DataMember(Name:="business", EmitDefaultValue:=False)> Public Property Business As String
    <DataMember(Name:="constituencyList", EmitDefaultValue:=False)> Public Property ConstituencyList As String
    <DataMember(Name:="preferredAddress", EmitDefaultValue:=False)> Public Property PreferredAddress As Address
    <DataMember(Name:="alternateAddress", EmitDefaultValue:=False)> Public Property AlternateAddress As Address
    ''' <summary>
    ''' Plain Boolean, so False is the default and is never written, and a reader sees the field
    ''' only when True. On deserialization an absent field leaves it False.
    ''' </summary>
    <DataMember(Name:="hasValidPhone", EmitDefaultValue:=False)> Public Property HasValidPhone As Boolean
    <DataMember(Name:="hasValidEmail", EmitDefaultValue:=False)> Public Property HasValidEmail As Boolean
    ''' <summary>
    ''' Nullable Boolean, unlike HasValidPhone, so an explicit False is written and only Nothing is
    ''' dropped, keeping three distinct states.
    ''' </summary>
    <DataMember(Name:="isFavorite", EmitDefaultValue:=False)> Public Property IsFavorite As Boolean?
    <DataMember(Name:="middleName", EmitDefaultValue:=False)> Public Property MiddleName As String
    <DataMember(Name:="primarySalutation", EmitDefaultValue:=False)> Public Property PrimarySalutation As String
    <DataMember(Name:="nickname", EmitDefaultValue:=False)> Public Property Nickname As String
    <DataMember(Name:="primaryAddressee", EmitDefaultValue:=False)> Public Property PrimaryAddressee As String
    <DataMember(Name:="suffix2", EmitDefaultValue:=False)> Public Property Suffix2 As String
    ''' <summary>
    ''' Kept as a String, with no date parsing or format check done here.
    ''' </summary>
    <DataMember(Name:="birthday", EmitDefaultValue:=False)> Public Property Birthday As String
    ''' <summary>
    ''' An age of 0 is written explicitly, as with IsFavorite, while Nothing is omitted.
    ''' </summary>
    <DataMember(Name:="age", EmitDefaultValue:=False)> Public Property Age As Integer?
    <DataMember(Name:="gender", EmitDefaultValue:=False)> Public Property Gender As String
    <DataMember(Name:="maritalStatus", EmitDefaultValue:=False)> Public Property MaritalStatus As String
    <DataMember(Name:="deceased", EmitDefaultValue:=False)> Public Property Deceased As Boolean?
    <DataMember(Name:="ethnicity", EmitDefaultValue:=False)> Public Property Ethnicity As String
    <DataMember(Name:="religion", EmitDefaultValue:=False)> Public Property Religion As String
    ''' <summary>
    ''' An empty list is not Nothing, so it is still written, and only a Nothing list is left out.
    ''' </summary>
    <DataMember(Name:="emails", EmitDefaultValue:=False)> Public Property Emails As List(Of ConstituentEmailAddress)
    <DataMember(Name:="phones", EmitDefaultValue:=False)> Public Property Phones As List(Of ConstituentPhoneNumber)
    <DataMember(Name:="constituencyCodes", EmitDefaultValue:=False)> Public Property ConstituencyCodes As List(Of ConstituentCode)
    <DataMember(Name:="solicitCodes", EmitDefaultValue:=False)> Public Property SolicitCodes As List(Of String)
    <DataMember(Name:="requestNoEmails", EmitDefaultValue:=False)> Public Property RequestNoEmails As Boolean?

    <DataMember(Name:="isOrganization", EmitDefaultValue:=False)> Public Property IsOrganization As Boolean?

    ''' <summary>
    ''' Each gift summary is a separate object, and a Nothing one is dropped rather than written as
    ''' null.
    ''' </summary>
    <DataMember(Name:="firstGift", EmitDefaultValue:=False)> Public Property FirstGift As RecentGift
    <DataMember(Name:="lastGift", EmitDefaultValue:=False)> Public Property LastGift As RecentGift
    <DataMember(Name:="largestGift", EmitDefaultValue:=False)> Public Property LargestGift As RecentGift
    <DataMember(Name:="annotation", EmitDefaultValue:=False)> Public Property Annotation As String

End Class
