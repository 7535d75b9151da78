' Data contract summarizing an organization, with its preferred address nested as a separate
' Address contract. Members that hold their default value are left out when serialized.
Imports System.Runtime.Serialization

<DataContract()> _
Public NotInheritable Class OrganizationProfile

    Public Sub New()

    End Sub

    <DataMember(Name:="organizationId", EmitDefaultValue:=False)> _
    Public Property OrganizationID() As Integer?

    <DataMember(Name:="name", EmitDefaultValue:=False)> _
    Public Property Name() As String

    <DataMember(Name:="preferredAddress", EmitDefaultValue:=False)> _
    Public Property PreferredAddress() As Address

    ''' <summary>
    ''' HasValidPhone and HasValidEmail are plain Booleans, so False is omitted and a reader should
    ''' treat a missing member as False; the nullable IsFavorite omits only Nothing and still writes
    ''' False.
    ''' </summary>
    <DataMember(Name:="hasValidPhone", EmitDefaultValue:=False)> _
    Public Property HasValidPhone() As Boolean

    <DataMember(Name:="hasValidEmail", EmitDefaultValue:=False)> _
    Public Property HasValidEmail() As Boolean

    <DataMember(Name:="isFavorite", EmitDefaultValue:=False)> _
    Public Property IsFavorite() As Boolean?

    <DataMember(Name:="primaryContact", EmitDefaultValue:=False)> _
    Public Property PrimaryContact() As String

    <DataMember(Name:="primaryContactType", EmitDefaultValue:=False)> _
    Public Property PrimaryContactType() As String

End Class
