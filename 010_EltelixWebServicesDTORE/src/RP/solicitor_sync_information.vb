Option Strict On
Option Explicit On

Imports System.Runtime.Serialization

Namespace RP
    ''' <summary>
    ''' Sent as a member of SolicitorSyncInformationWrapper. Every member here is left out when it
    ''' is Nothing, so a receiver cannot tell a name that was never set from one the sender chose to
    ''' omit. The Name values and the namespace form the wire contract. Renaming either one breaks
    ''' existing clients even when the property names stay the same. The serializer also orders
    ''' elements alphabetically by Name, so a rename can change their order.
    ''' </summary>
    <DataContract([Namespace]:="http://eltelix.com/")> _
    Public NotInheritable Class SolicitorSyncInformation
        ''' <summary>
        ''' The Solicitor's system record ID.
        ''' </summary>
        <DataMember(Name:="solicitorRecordID", EmitDefaultValue:=False)> _
        Public Property solicitorRecordID As System.Nullable(Of Integer)

        ''' <summary>
        ''' The Sovlictor's Last Name.
        ''' </summary>
        <DataMember(Name:="LastName", EmitDefaultValue:=False)> _
        Public Property LastName As System.String

        ''' <summary>
        ''' The Solicitor's First Name.
        ''' </summary>
        <DataMember(Name:="FirstName", EmitDefaultValue:=False)> _
        Public Property FirstName As System.String

        ''' <summary>
        ''' The Solicitor's  Middle Name.
        ''' </summary>
        <DataMember(Name:="MiddleName", EmitDefaultValue:=False)> _
        Public Property MiddleName As System.String

        ''' <summary>
        ''' The Solicitor's first title.
        ''' </summary>
        <DataMember(Name:="Title1", EmitDefaultValue:=False)> _
        Public Property Title1 As System.String

        ''' <summary>
        ''' The Solicitor's second title.
        ''' </summary>
        <DataMember(Name:="Title2", EmitDefaultValue:=False)> _
        Public Property Title2 As System.String

        ''' <summary>
        ''' The Solicitor's first suffix.
        ''' </summary>
        <DataMember(Name:="Suffix1", EmitDefaultValue:=False)> _
        Public Property Suffix1 As System.String

        ''' <summary>
        ''' The Solicitor's second suffix.
        ''' </summary>
        <DataMember(Name:="Suffix2", EmitDefaultValue:=False)> _
        Public Property Suffix2 As System.String

    End Class
    ''' <summary>
    ''' The list initializer runs only when the object is built in code. The data contract
    ''' serializer does not run constructors or initializers when it deserializes. A message without
    ''' this element therefore leaves SolicitorSyncInformationList as Nothing on the receiving side.
    ''' </summary>
    <DataContract([Namespace]:="http://eltelix.com/")> _
    Public NotInheritable Class SolicitorSyncInformationListWrapper
        Inherits ServiceCallResponseWrapper

        ''' <summary>
        ''' The list of SolicitorSyncInformationWrapper.
        ''' </summary>
        <DataMember(Name:="solicitorSyncInformationList", EmitDefaultValue:=False)> _
        Public Property SolicitorSyncInformationList As New List(Of SolicitorSyncInformationWrapper)()
    End Class

    ''' <summary>
    ''' HasManySolicitors is left out when False, and that reads back as False anyway.
    ''' SolicitorSyncInformation is left out only when it is set to Nothing. The default empty
    ''' instance is still written as an empty element. That default instance is not created when a
    ''' message is deserialized.
    ''' </summary>
    <DataContract([Namespace]:="http://eltelix.com/")> _
    Public NotInheritable Class SolicitorSyncInformationWrapper
        Inherits ServiceCallResponseWrapper

        ''' <summary>
        ''' The Solicitor's Constituent ID.
        ''' </summary>
        <DataMember(Name:="constituentID", EmitDefaultValue:=False)> _
        Public Property constituentID() As String

        ''' <summary>
        ''' True if the solicitor has many.
        ''' </summary>
        <DataMember(Name:="hasManySolicitors", EmitDefaultValue:=False)> _
        Public Property HasManySolicitors() As Boolean

        ''' <summary>
        ''' The Solicitor's synchronization information.
        ''' </summary>
        <DataMember(Name:="solicitorSyncInformation", EmitDefaultValue:=False)> _
        Public Property SolicitorSyncInformation() As SolicitorSyncInformation = New SolicitorSyncInformation

        ''' <summary>
        ''' The error message, if any exists.  If there are no errors, then this will be Nothing.
        ''' </summary>
        <DataMember(Name:="errorMessage", EmitDefaultValue:=False)> _
        Public Property ErrorMessage() As String


    End Class
End Namespace
