Option Strict On
Option Explicit On

Imports System.Runtime.Serialization

Imports Eltelix.WebServices.DTO

Namespace RP
    ''' <summary>
    ''' No member sets EmitDefaultValue, so every element is always written. Lists left as Nothing
    ''' go out as nil elements, and an unset RESystemRecordID goes out as 0. None of the lists has
    ''' an initializer, so receivers should check for Nothing before iterating.
    ''' </summary>
    <DataContract([Namespace]:="http://eltelix.com/")> _
    Public NotInheritable Class WealthInformation
        ''' <summary>
        ''' The Row ID in the database.
        ''' </summary>
        <DataMember(Name:="reSystemRecordId")> _
        Public Property RESystemRecordID As Integer
        ''' <summary>
        ''' The ResearchPoint Individual Research Request Id associated with this information.
        ''' </summary>
        <DataMember(Name:="researchPointId")> _
        Public Property ResearchPointID As String
        ''' <summary>
        ''' List of RatingValues.
        ''' </summary>
        <DataMember(Name:="ratingValues")> _
        Public Property RatingValues As List(Of ProspectValue)
        ''' <summary>
        ''' List of FinancialValues.
        ''' </summary>
        <DataMember(Name:="financialValues")> _
        Public Property FinancialValues As List(Of ProspectValue)
        ''' <summary>
        ''' List of AttributeValues.
        ''' </summary>
        <DataMember(Name:="attributeValues")> _
        Public Property AttributeValues As List(Of ProspectValue)
        ''' <summary>
        ''' List of LinkValues.
        ''' </summary>
        <DataMember(Name:="linkValues")> _
        Public Property LinkValues As List(Of LinkValue)
        ''' <summary>
        ''' The individual's Contributions.
        ''' </summary>
        <DataMember(Name:="contributions")> _
        Public Property Contributions As List(Of WealthContribution)
        ''' <summary>
        ''' The url of the constituent on the Raiser's Edge NXT instance.
        ''' </summary>
        <DataMember(Name:="constituentURL")> _
        Public Property ConstituentURL As String
    End Class

    ''' <summary>
    ''' Unlike the members that set EmitDefaultValue to False, IndividualsDateChanged is written
    ''' even when it is Nothing. The initializer gives an empty list only to objects built in code.
    ''' A deserialized message without the element leaves it as Nothing.
    ''' </summary>
    <DataContract([Namespace]:="http://eltelix.com/")> _
    Public NotInheritable Class IndividualLastDateChangedListWrapper
        Inherits ServiceCallResponseWrapper
        ''' <summary>
        ''' List of individualsChanged since the supplied changeDate.
        ''' </summary>
        <DataMember(Name:="individualsDateChanged")> _
        Public Property IndividualsDateChanged As New List(Of IndividualLastDateChanged)
    End Class

    ''' <summary>
    ''' DateChanged is left out when it equals DateTime.MinValue, which is its default value. An
    ''' unset date therefore never appears on the wire and reads back as DateTime.MinValue.
    ''' </summary>
    <DataContract([Namespace]:="http://eltelix.com/")> _
    Public NotInheritable Class IndividualLastDateChanged
        ''' <summary>
        ''' Individual record ID.
        ''' </summary>
        <DataMember(Name:="re7RecordID", EmitDefaultValue:=False)> _
        Public Property RE7RecordID As System.Nullable(Of Integer)
        ''' <summary>
        ''' The last date changed.
        ''' </summary>
        <DataMember(Name:="dateChanged", EmitDefaultValue:=False)> _
        Public Property DateChanged As DateTime
    End Class


    ''' <summary>
    ''' IncludeSoftCredits is always written, so False is sent explicitly. GiftTypes has no
    ''' initializer. It stays Nothing until it is assigned, and in that state it is written as a nil
    ''' element.
    ''' </summary>
    <DataContract([Namespace]:="http://eltelix.com/")> _
    Public NotInheritable Class GiftFilter
        ''' <summary>
        ''' Determines if it includes soft credits for the wealth mile indicator or not. 
        ''' </summary>
        <DataMember(Name:="includeSoftCredits")> _
        Public Property IncludeSoftCredits As Boolean
        ''' <summary>
        ''' The types of gifts for wealth mild indicator filter.
        ''' </summary>
        <DataMember(Name:="giftTypes")> _
        Public Property GiftTypes As List(Of String)
    End Class

    ''' <summary>
    ''' The empty list from the initializer exists only for objects built in code. A deserialized
    ''' message without the element leaves IndividualsInformation as Nothing.
    ''' </summary>
    <DataContract([Namespace]:="http://eltelix.com/")> _
    Public NotInheritable Class IndividualInformationListWrapper
        Inherits ServiceCallResponseWrapper
        ''' <summary>
        ''' List of individualInfromation.
        ''' </summary>
        <DataMember(Name:="individualsInformation")> _
        Public Property IndividualsInformation As New List(Of IndividualInformation)
    End Class

    ''' <summary>
    ''' CodeType and ID are plain Integers and are always written, so 0 is sent when they are unset.
    ''' Nothing in this class restricts DataType to the two values its summary names.
    ''' </summary>
    <DataContract([Namespace]:="http://eltelix.com/")> _
    Public NotInheritable Class ProspectValue

        ''' <summary>
        ''' The Code Type of the prospect.
        ''' </summary>
        <DataMember(Name:="codeType")> _
        Public Property CodeType As Integer
        ''' <summary>
        ''' The value of the prospect.
        ''' </summary>
        <DataMember(Name:="value")> _
        Public Property Value As String
        ''' <summary>
        ''' Notes on the prospect.
        ''' </summary>
        <DataMember(Name:="notes")> _
        Public Property Notes As String
        ''' <summary>
        ''' Will identify that this value represents money.
        ''' </summary>
        <DataMember(Name:="isMoney")> _
        Public Property IsMoney As Boolean
        ''' <summary>
        ''' Used to display the string displayed in the review grids as the type of prospect.
        ''' </summary>
        <DataMember(Name:="description")> _
        Public Property Description As String
        ''' <summary>
        ''' The ID of the prospect
        ''' </summary>
        <DataMember(Name:="id")> _
        Public Property ID As Integer
        ''' <summary>
        ''' Attempts to classify the escapedValue as a date or a number.  Choices supported here are:
        ''' "date" or Nothing, which indicate this escapedValue is not a date and the number formats should be used.
        ''' </summary>
        <DataMember(Name:="dataType")> _
        Public Property DataType() As String

    End Class

    ''' <summary>
    ''' Amount and DateGiven are strings, so a non-numeric amount or any date format passes through
    ''' unchanged. Members that are Nothing are still written, as nil elements. ID is a string here,
    ''' while ProspectValue.ID is an Integer.
    ''' </summary>
    <DataContract([Namespace]:="http://eltelix.com/")> _
    Public NotInheritable Class WealthContribution
        ''' <summary>
        ''' The name of the organization.
        ''' </summary>
        <DataMember(Name:="organizationName")> _
        Public Property OrganizationName As String

        ''' <summary>
        ''' The amount of the contribution or the contribution type.
        ''' </summary>
        <DataMember(Name:="amount")> _
        Public Property Amount As String

        ''' <summary>
        ''' The date this contribution was given.
        ''' </summary>
        <DataMember(Name:="dateGiven")> _
        Public Property DateGiven As String

        ''' <summary>
        ''' The source of the data. Usually looks like this: "XXX - Contribution".
        ''' </summary>
        <DataMember(Name:="dataSource")> _
        Public Property DataSource As String

        ''' <summary>
        ''' The match code.
        ''' </summary>
        <DataMember(Name:="matchCode")> _
        Public Property MatchCode As String

        ''' <summary>
        ''' Any notes associated with this contribution.
        ''' </summary>
        <DataMember(Name:="notes")> _
        Public Property Notes As String

        ''' <summary>
        ''' The full hash.
        ''' </summary>
        <DataMember(Name:="fullHash")> _
        Public Property FullHash As String

        ''' <summary>
        ''' The partial hash.
        ''' </summary>
        <DataMember(Name:="partialHash")> _
        Public Property PartialHash As String

        ''' <summary>
        ''' The ID of the contribution.
        ''' </summary>
        <DataMember(Name:="id")> _
        Public Property ID As String
    End Class
End Namespace
