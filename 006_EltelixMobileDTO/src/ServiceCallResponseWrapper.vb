' Data contracts that wrap service results, each pairing a shared response member with one typed
' payload. Every wrapper inherits ServiceCallResponseWrapper, so its serialized form carries
' "response" plus a single payload member such as a list, a string array or a number. Many of the
' wrappers are compiled only when WEBSERVICES_DTO is not defined. Payload lists and arrays start
' out empty, so a result with no items serializes as an empty collection rather than a missing
' member.
Imports System.Runtime.Serialization

#Region "Base Wrapper Item"

''' <summary>
''' Base of every wrapper in this file. Response has no EmitDefaultValue setting, so it is written
''' on every serialization. Its initializer runs only through the constructor, and
''' DataContractSerializer does not call constructors when it deserializes, so after deserialization
''' Response holds only what the payload supplied.
''' </summary>
<DataContract()>
Public Class ServiceCallResponseWrapper
    Public Sub New()
    End Sub
    ''' <summary>
    ''' Gets or sets the response.
    ''' </summary>
    ''' <value>The response.</value>
    <DataMember(Name:="response")> _
    Public Property Response() As New ServiceCallResponse
End Class

#End Region  'Base Wrapper Item

#Region "List Wrappers"

<DataContract()>
Public NotInheritable Class ActionListWrapper
    Inherits ServiceCallResponseWrapper

    Public Sub New()
        ' Calls the base constructor so Response is created before this wrapper's own payload list
        ' is set.
        MyBase.New()
    End Sub

    ''' <summary>
    ''' Starting with an empty list lets callers add items without a null check and writes "actions"
    ''' as an empty array when nothing was found.
    ''' </summary>
    <DataMember(Name:="actions")> _
    Public Property Actions As List(Of Action) = New List(Of Action)


End Class

''' <summary>
''' Table Entry Wrapper
''' </summary>
<DataContract()>
Public NotInheritable Class TableEntryWrapper
    Inherits ServiceCallResponseWrapper

    Public Sub New()
        MyBase.New()
    End Sub

    ''' <summary>
    ''' An empty array rather than Nothing keeps "tableEntries" present in the output even with no
    ''' entries.
    ''' </summary>
    <DataMember(Name:="tableEntries")> _
    Public Property TableEntries() As String() = New String() {}

End Class


#If Not WEBSERVICES_DTO Then ' 012 builds this file without the wrappers whose payloads live in 010
''' <summary>
''' Constituents sets EmitDefaultValue False, which omits the member only when it is Nothing; the
''' initial empty list is still written as an empty array.
''' </summary>
<DataContract()>
Public NotInheritable Class ConstituentListWrapper
    Inherits ServiceCallResponseWrapper

    Public Sub New()
        MyBase.New()
    End Sub

    ''' <summary>
    ''' Gets or sets the constituents.
    ''' </summary>
    ''' <value>The constituents.</value>
    <DataMember(Name:="constituents", EmitDefaultValue:=False)> _
    Public Property Constituents() As List(Of Constituent) = New List(Of Constituent)

End Class
#End If

<DataContract()>
Public NotInheritable Class ConstituentAttributeListWrapper
    Inherits ServiceCallResponseWrapper

    Public Sub New()
        MyBase.New()
    End Sub

    ''' <summary>
    ''' Gets or sets the attributes.
    ''' </summary>
    ''' <value>The attributes.</value>
    <DataMember(Name:="attributes")> _
    Public Property Attributes() As List(Of ConstituentAttribute) = New List(Of ConstituentAttribute)

End Class

<DataContract()>
Public NotInheritable Class ConstituentCodeListWrapper
    Inherits ServiceCallResponseWrapper

    Public Sub New()
        MyBase.New()
    End Sub

    ''' <summary>
    ''' Gets or sets the codes.
    ''' </summary>
    ''' <value>The codes.</value>
    <DataMember(Name:="codes")> _
    Public Property Codes() As List(Of ConstituentCode) = New List(Of ConstituentCode)

End Class

<DataContract()>
Public NotInheritable Class ConstituentEmailAddressListWrapper
    Inherits ServiceCallResponseWrapper

    Public Sub New()
        MyBase.New()
    End Sub

    ''' <summary>
    ''' Gets or sets the email addresses.
    ''' </summary>
    ''' <value>The email addresses.</value>
    <DataMember(Name:="emails")> _
    Public Property Emails() As List(Of ConstituentEmailAddress) = New List(Of ConstituentEmailAddress)

End Class

#If Not WEBSERVICES_DTO Then
''' <summary>
''' Every wrapper from here to the matching #End If is likewise compiled only when WEBSERVICES_DTO
''' is not defined.
''' </summary>
<DataContract()>
Public NotInheritable Class NoteListWrapper
    Inherits ServiceCallResponseWrapper

    Public Sub New()
        MyBase.New()
    End Sub

    ''' <summary>
    ''' Gets or sets the notes.
    ''' </summary>
    ''' <value>The notes.</value>
    <DataMember(Name:="notes")> _
    Public Property Notes() As List(Of Note) = New List(Of Note)

End Class

<DataContract()>
Public NotInheritable Class ConstituentPhoneNumberListWrapper
    Inherits ServiceCallResponseWrapper

    Public Sub New()
        MyBase.New()
    End Sub

    ''' <summary>
    ''' Gets or sets the PhoneNumbers.
    ''' </summary>
    ''' <value>The PhoneNumbers.</value>
    <DataMember(Name:="phoneNumbers")>
    Public Property PhoneNumbers() As List(Of ConstituentPhoneNumber) = New List(Of ConstituentPhoneNumber)

End Class

<DataContract()>
Public NotInheritable Class ConstituentRelationshipListWrapper
    Inherits ServiceCallResponseWrapper
    Public Sub New()
        MyBase.New()
    End Sub

    ''' <summary>
    ''' Gets or set the ConstituentRelationships.
    ''' </summary>
    <DataMember(Name:="relationships")>
    Public Property Relationships() As List(Of ConstituentRelationship) = New List(Of ConstituentRelationship)
End Class

<DataContract()>
Public NotInheritable Class SolicitorListWrapper
    Inherits ServiceCallResponseWrapper

    Public Sub New()
        MyBase.New()
    End Sub

    ''' <summary>
    ''' Gets or sets the solicitors.
    ''' </summary>
    ''' <value>The solicitors.</value>
    <DataMember(Name:="solicitors")> _
    Public Property Solicitors() As List(Of Solicitor) = New List(Of Solicitor)

End Class

<DataContract()>
Public NotInheritable Class IndividualDetailsListWrapper
    Inherits ServiceCallResponseWrapper
    Public Sub New()
        MyBase.New()
    End Sub

    <DataMember(Name:="details")>
    Public Property Details() As List(Of IndividualDetails) = New List(Of IndividualDetails)
End Class

<DataContract()>
Public NotInheritable Class IndividualListWrapper
    Inherits ServiceCallResponseWrapper

    Public Sub New()
        MyBase.New()
    End Sub

    ''' <summary>
    ''' As with Constituents, only a Nothing list is omitted here.
    ''' </summary>
    <DataMember(Name:="individuals", EmitDefaultValue:=False)> _
    Public Property Individuals() As List(Of Individual) = New List(Of Individual)

End Class

<DataContract()>
Public NotInheritable Class IndividualProfileListWrapper
    Inherits ServiceCallResponseWrapper

    Public Sub New()
        MyBase.New()
    End Sub

    ''' <summary>
    ''' The payload is named "profiles" for both individual and organization profiles, so a client
    ''' must know which wrapper type it requested.
    ''' </summary>
    <DataMember(Name:="profiles")> _
    Public Property Profiles() As List(Of IndividualProfile) = New List(Of IndividualProfile)

End Class

<DataContract()>
Public NotInheritable Class OrganizationProfileListWrapper
    Inherits ServiceCallResponseWrapper

    Public Sub New()
        MyBase.New()
    End Sub
    <DataMember(Name:="profiles")> _
    Public Property Profiles() As List(Of OrganizationProfile) = New List(Of OrganizationProfile)
End Class

<DataContract()>
Public NotInheritable Class OrganizationsDetailListWrapper
    Inherits ServiceCallResponseWrapper

    Public Sub New()
        MyBase.New()
    End Sub
    <DataMember(Name:="details")>
    Public Property Details() As List(Of OrganizationDetails) = New List(Of OrganizationDetails)
End Class


<DataContract()>
Public NotInheritable Class GivingSummaryListWrapper
    Inherits ServiceCallResponseWrapper

    Public Sub New()
        MyBase.New()

    End Sub

    <DataMember(Name:="givingSummaries")>
    Public Property GivingSummaries As List(Of GivingSummary) = New List(Of GivingSummary)

End Class

<DataContract()>
Public NotInheritable Class RecentGiftListWrapper
    Inherits ServiceCallResponseWrapper

    Public Sub New()
        MyBase.New()

    End Sub

    <DataMember(Name:="gifts")>
    Public Property Gifts As List(Of RecentGift) = New List(Of RecentGift)

End Class


<DataContract()>
Public NotInheritable Class YtdGivingWrapper
    Inherits ServiceCallResponseWrapper

    Public Sub New()
        MyBase.New()

    End Sub

    ''' <summary>
    ''' The member name keeps its upper-case form, unlike the camel-case names elsewhere, and a
    ''' total of 0.0 is still written because EmitDefaultValue is not set.
    ''' </summary>
    <DataMember(Name:="YTDGiving")>
    Public Property YTDGiving As Double = 0.0

End Class

<DataContract()>
Public NotInheritable Class MobileQueryListWrapper
    Inherits ServiceCallResponseWrapper
    Public Sub New()
        MyBase.New()
    End Sub

    <DataMember(Name:="queries")> _
    Public Property Queries As List(Of Query) = New List(Of Query)

End Class
#End If

#End Region  'List Wrappers

#Region "Other Wrappers"


#If Not WEBSERVICES_DTO Then
<DataContract()>
Public NotInheritable Class UserWrapper
    Inherits ServiceCallResponseWrapper

    ''' <summary>
    ''' Initializes a new instance of the <see cref="UserWrapper"/> class.
    ''' </summary>
    Public Sub New()
        ' VB calls the base constructor implicitly here, so Response is still created; User starts
        ' as a new instance so it is written unless a caller sets it to Nothing.
        Me.User = New User()
    End Sub

#Region "Properties"

    ''' <summary>
    ''' User
    ''' </summary>
    ''' <value>The user.</value>
    <DataMember(Name:="user", EmitDefaultValue:=False)> _
    Public Property User() As User

#End Region  'Properties

End Class
#End If

#End Region  'Other Wrappers
