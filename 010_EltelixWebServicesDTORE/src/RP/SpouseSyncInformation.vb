Option Strict On
Option Explicit On

Imports System.Runtime.Serialization

Namespace RP
    ''' <summary>
    ''' Dates travel as strings and are not parsed here, so their format is whatever the sender
    ''' wrote. Deceased and Active are left out when False, which reads back as False. A missing
    ''' flag and an explicit False therefore look the same. spouseRecordID is Nullable, so an unset
    ''' ID is left out rather than sent as 0.
    ''' </summary>
    <DataContract([Namespace]:="http://eltelix.com/")> _
    Public NotInheritable Class SpouseSyncInformation
        ''' <summary>
        ''' The Spouse's Individual system record ID.
        ''' </summary>
        <DataMember(Name:="spouseRecordID", EmitDefaultValue:=False)> _
        Public Property spouseRecordID As System.Nullable(Of Integer)

        ''' <summary>
        ''' The Spouse's Last Name.
        ''' </summary>
        <DataMember(Name:="LastName", EmitDefaultValue:=False)> _
        Public Property LastName As System.String

        ''' <summary>
        ''' The Spouse's First Name.
        ''' </summary>
        <DataMember(Name:="FirstName", EmitDefaultValue:=False)> _
        Public Property FirstName As System.String

        ''' <summary>
        ''' The Spouses's Middle Name.
        ''' </summary>
        <DataMember(Name:="MiddleName", EmitDefaultValue:=False)> _
        Public Property MiddleName As System.String

        ''' <summary>
        ''' The Spouse's nickname.
        ''' </summary>
        <DataMember(Name:="NickName", EmitDefaultValue:=False)> _
        Public Property NickName As System.String

        ''' <summary>
        ''' The Spouse's first title.
        ''' </summary>
        <DataMember(Name:="Title1", EmitDefaultValue:=False)> _
        Public Property Title1 As System.String

        ''' <summary>
        ''' The Spouse's second title.
        ''' </summary>
        <DataMember(Name:="Title2", EmitDefaultValue:=False)> _
        Public Property Title2 As System.String

        ''' <summary>
        ''' The Spouse's first suffix.
        ''' </summary>
        <DataMember(Name:="Suffix1", EmitDefaultValue:=False)> _
        Public Property Suffix1 As System.String

        ''' <summary>
        ''' The Spouse's second suffix.
        ''' </summary>
        <DataMember(Name:="Suffix2", EmitDefaultValue:=False)> _
        Public Property Suffix2 As System.String

        ''' <summary>
        ''' The Spouse's gender.
        ''' </summary>
        <DataMember(Name:="Gender", EmitDefaultValue:=False)> _
        Public Property Gender As System.String
        ''' <summary>
        ''' The Spouse's Date of Birth.
        ''' </summary>
        <DataMember(Name:="DateOfBirth", EmitDefaultValue:=False)> _
        Public Property DateOfBirth As System.String
        ''' <summary>
        ''' The spouse's RelationshipType.
        ''' </summary>
        <DataMember(Name:="RelationshipType", EmitDefaultValue:=False)> _
        Public Property RelationshipType As System.String
        ''' <summary>
        ''' The spouse's ReciprocalType.
        ''' </summary>
        <DataMember(Name:="ReciprocalType", EmitDefaultValue:=False)> _
        Public Property ReciprocalType As System.String
        ''' <summary>
        ''' Determines if the spouse is deceased or not.
        ''' </summary>
        <DataMember(Name:="Deceased", EmitDefaultValue:=False)> _
        Public Property Deceased As System.Boolean
        ''' <summary>
        ''' The date in which the spouse is deceased. 
        ''' </summary>
        <DataMember(Name:="DeceasedDate", EmitDefaultValue:=False)> _
        Public Property DeceasedDate As System.String
        ''' <summary>
        ''' Determines if the spouse is active or not.
        ''' </summary>
        <DataMember(Name:="Active", EmitDefaultValue:=False)> _
        Public Property Active As System.Boolean

    End Class
End Namespace
