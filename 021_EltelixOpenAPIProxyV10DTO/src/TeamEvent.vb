<Serializable()> _
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://convio.com/crm/v1.0"), _
 System.Xml.Serialization.XmlRootAttribute("getTeamDivisionsMultiLocaleResponse", Namespace:="http://convio.com/crm/v1.0", IsNullable:=False)> _
Public Class getTeamDivisionsMultiLocaleResult

    Private teamDivisionMultiLocaleField() As teamDivisionMultiLocale

    ''' <summary>
    ''' Each teamDivisionMultiLocale child of the root becomes one array entry, in document order. A
    ''' Nothing array writes no elements.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute("teamDivisionMultiLocale")> _
    Public Property teamDivisionMultiLocale() As teamDivisionMultiLocale()
        Get
            Return Me.teamDivisionMultiLocaleField
        End Get
        Set(ByVal value As teamDivisionMultiLocale())
            Me.teamDivisionMultiLocaleField = value
        End Set
    End Property
End Class

<Serializable()> _
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://convio.com/crm/v1.0"), _
 System.Xml.Serialization.XmlRootAttribute("getTeamraisersResponse", Namespace:="http://convio.com/crm/v1.0", IsNullable:=False)> _
Public Class getTeamraisersResult

    ''' <summary>
    ''' Kept as String even though the element is typed integer, so this class does no numeric
    ''' conversion or range check. A count of 12 arrives as "12" and callers must parse it.
    ''' </summary>
    Private totalNumberResultsField As String

    Private teamraiserField() As teamraiserRecord

    ''' <summary>
    ''' Nothing here ties this total to the length of the teamraiser array, so the two can differ.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute(DataType:="integer")> _
    Public Property totalNumberResults() As String
        Get
            Return Me.totalNumberResultsField
        End Get
        Set(ByVal value As String)
            Me.totalNumberResultsField = value
        End Set
    End Property

    ''' <summary>
    ''' Each &lt;teamraiser&gt; child maps to one teamraiserRecord. The element name is fixed by
    ''' this attribute, not by the record class name.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute("teamraiser")> _
    Public Property teamraiser() As teamraiserRecord()
        Get
            Return Me.teamraiserField
        End Get
        Set(ByVal value As teamraiserRecord())
            Me.teamraiserField = value
        End Set
    End Property
End Class

<Serializable()> _
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://convio.com/crm/v1.0"), _
 System.Xml.Serialization.XmlRootAttribute("getPublicEventTypesResponse", Namespace:="http://convio.com/crm/v1.0", IsNullable:=False)> _
Public Class getPublicEventTypesResult

    Private totalNumberResultsField As String

    Private publicEventTypeField() As teamraiserPublicEventTypeSearchRecord

    ''' <summary>
    ''' Same String-for-integer rule as the other totalNumberResults properties. The value is
    ''' independent of how many publicEventType entries are present.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute(DataType:="integer")> _
    Public Property totalNumberResults() As String
        Get
            Return Me.totalNumberResultsField
        End Get
        Set(ByVal value As String)
            Me.totalNumberResultsField = value
        End Set
    End Property

    ''' <summary>
    ''' Repeated &lt;publicEventType&gt; elements, each read into a
    ''' teamraiserPublicEventTypeSearchRecord.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute("publicEventType")> _
    Public Property publicEventType() As teamraiserPublicEventTypeSearchRecord()
        Get
            Return Me.publicEventTypeField
        End Get
        Set(ByVal value As teamraiserPublicEventTypeSearchRecord())
            Me.publicEventTypeField = value
        End Set
    End Property
End Class

''' <summary>
''' XmlRoot names no element here, so the root element takes the class name,
''' teamraiserErrorResponse. The other classes in this file map a root name different from their
''' class name.
''' </summary>
<Serializable()> _
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://convio.com/crm/v1.0"), _
 System.Xml.Serialization.XmlRootAttribute(Namespace:="http://convio.com/crm/v1.0", IsNullable:=False)> _
Public Class teamraiserErrorResponse

    Private messageField As String

    Private codeField As String

    Private bodyField As String

    ''' <summary>
    ''' Serialized as a &lt;message&gt; child element named after the property.
    ''' </summary>
    Public Property message() As String
        Get
            Return Me.messageField
        End Get
        Set(ByVal value As String)
            Me.messageField = value
        End Set
    End Property

    ''' <summary>
    ''' Declared positiveInteger but stored as String. This class does no range check, so any text
    ''' set here is passed through as is.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute(DataType:="positiveInteger")> _
    Public Property code() As String
        Get
            Return Me.codeField
        End Get
        Set(ByVal value As String)
            Me.codeField = value
        End Set
    End Property

    ''' <summary>
    ''' Written as a &lt;body&gt; element. Like message, it is a plain string with no format applied
    ''' by this class.
    ''' </summary>
    Public Property body() As String
        Get
            Return Me.bodyField
        End Get
        Set(ByVal value As String)
            Me.bodyField = value
        End Set
    End Property
End Class

<Serializable()> _
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://convio.com/crm/v1.0"), _
 System.Xml.Serialization.XmlRootAttribute("addTeamraiserResponse", Namespace:="http://convio.com/crm/v1.0", IsNullable:=False)> _
Public Class addTeamraiserResult

    ''' <summary>
    ''' Typed integer in the XML and kept as String. Here it is a child element, while
    ''' teamraiserResult carries a jobId as an attribute.
    ''' </summary>
    Private jobIdField As String

    <System.Xml.Serialization.XmlElementAttribute(DataType:="integer")> _
    Public Property jobId() As String
        Get
            Return Me.jobIdField
        End Get
        Set(ByVal value As String)
            Me.jobIdField = value
        End Set
    End Property
End Class

<Serializable()> _
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://convio.com/crm/v1.0"), _
 System.Xml.Serialization.XmlRootAttribute("addIntegrationStubTeamraiserResponse", Namespace:="http://convio.com/crm/v1.0", IsNullable:=False)> _
Public Class addIntegrationStubTeamraiserResult

    Private frIdField As String

    ''' <summary>
    ''' frId travels as an integer-typed element and stays a String here, so a caller compares or
    ''' parses it as text.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute(DataType:="integer")> _
    Public Property frId() As String
        Get
            Return Me.frIdField
        End Get
        Set(ByVal value As String)
            Me.frIdField = value
        End Set
    End Property
End Class

<Serializable()> _
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://convio.com/crm/v1.0"), _
 System.Xml.Serialization.XmlRootAttribute("updateTeamraiserResponse", Namespace:="http://convio.com/crm/v1.0", IsNullable:=False)> _
Public Class updateTeamraiserResult

    ''' <summary>
    ''' Same element layout as addTeamraiserResult. Only the root name updateTeamraiserResponse
    ''' selects this class.
    ''' </summary>
    Private jobIdField As String

    <System.Xml.Serialization.XmlElementAttribute(DataType:="integer")> _
    Public Property jobId() As String
        Get
            Return Me.jobIdField
        End Get
        Set(ByVal value As String)
            Me.jobIdField = value
        End Set
    End Property
End Class

''' <summary>
''' Maps the root element getTeamraiserCreateUpdateResponse. Repeated jobResult children become the
''' array, and jobId and completed are attributes on the root tag itself.
''' </summary>
<Serializable()> _
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://convio.com/crm/v1.0"), _
 System.Xml.Serialization.XmlRootAttribute("getTeamraiserCreateUpdateResponse", Namespace:="http://convio.com/crm/v1.0", IsNullable:=False)> _
Public Class teamraiserResult

    Private jobResultField() As teamraiserJobResult

    Private jobIdField As String

    Private completedField As Boolean

    ''' <summary>
    ''' Starts False. A new instance therefore omits the completed attribute until this flag is set.
    ''' </summary>
    Private completedFieldSpecified As Boolean

    ''' <summary>
    ''' Flat list: each &lt;jobResult&gt; element directly under the root becomes one
    ''' teamraiserJobResult.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute("jobResult")> _
    Public Property jobResult() As teamraiserJobResult()
        Get
            Return Me.jobResultField
        End Get
        Set(ByVal value As teamraiserJobResult())
            Me.jobResultField = value
        End Set
    End Property

    ''' <summary>
    ''' Written as an attribute, so the XML looks like &lt;getTeamraiserCreateUpdateResponse
    ''' jobId="7"&gt;, not as a child element.
    ''' </summary>
    <System.Xml.Serialization.XmlAttributeAttribute(DataType:="integer")> _
    Public Property jobId() As String
        Get
            Return Me.jobIdField
        End Get
        Set(ByVal value As String)
            Me.jobIdField = value
        End Set
    End Property

    ''' <summary>
    ''' Written only when completedSpecified is True. Reading the value alone cannot tell "false"
    ''' from "absent".
    ''' </summary>
    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property completed() As Boolean
        Get
            Return Me.completedField
        End Get
        Set(ByVal value As Boolean)
            Me.completedField = value
        End Set
    End Property

    ''' <summary>
    ''' Follows XmlSerializer's xxxSpecified pattern, and XmlIgnore keeps this flag out of the XML.
    ''' On read it becomes True when the completed attribute is present. On write, with completed
    ''' False and this False, no attribute appears; with this True, the output is completed="false".
    ''' </summary>
    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property completedSpecified() As Boolean
        Get
            Return Me.completedFieldSpecified
        End Get
        Set(ByVal value As Boolean)
            Me.completedFieldSpecified = value
        End Set
    End Property
End Class

<Serializable()> _
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://convio.com/crm/v1.0"), _
 System.Xml.Serialization.XmlRootAttribute("deleteTeamraiserAddressBookContactsResponse", Namespace:="http://convio.com/crm/v1.0", IsNullable:=False)> _
Public Class deleteTeamraiserAddressBookContactsResult

    Private contactIdField() As String

    Private errorsField As Boolean

    ''' <summary>
    ''' IsNullable True means a Nothing entry is written as a contactId element with xsi:nil="true"
    ''' rather than dropped. For example, {"5", Nothing, "9"} gives three contactId elements and
    ''' keeps positions.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute("contactId", DataType:="integer", IsNullable:=True)> _
    Public Property contactId() As String()
        Get
            Return Me.contactIdField
        End Get
        Set(ByVal value As String())
            Me.contactIdField = value
        End Set
    End Property

    ''' <summary>
    ''' A value type with no Specified companion, so it is always written. A missing errors element
    ''' reads back as False.
    ''' </summary>
    Public Property errors() As Boolean
        Get
            Return Me.errorsField
        End Get
        Set(ByVal value As Boolean)
            Me.errorsField = value
        End Set
    End Property
End Class

<Serializable()> _
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://convio.com/crm/v1.0"), _
 System.Xml.Serialization.XmlRootAttribute("addTeamraiserEventManagerResponse", Namespace:="http://convio.com/crm/v1.0", IsNullable:=False)> _
Public Class addTeamraiserEventManagerResult

    Private successField As Boolean

    ''' <summary>
    ''' Always serialized. On read, False means either a false value or a missing element.
    ''' </summary>
    Public Property success() As Boolean
        Get
            Return Me.successField
        End Get
        Set(ByVal value As Boolean)
            Me.successField = value
        End Set
    End Property
End Class

<Serializable()> _
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://convio.com/crm/v1.0"), _
 System.Xml.Serialization.XmlRootAttribute("removeTeamraiserEventManagerResponse", Namespace:="http://convio.com/crm/v1.0", IsNullable:=False)> _
Public Class removeTeamraiserEventManagerResult

    Private successField As Boolean

    ''' <summary>
    ''' Same rule as the add result: a missing success element leaves the default False.
    ''' </summary>
    Public Property success() As Boolean
        Get
            Return Me.successField
        End Get
        Set(ByVal value As Boolean)
            Me.successField = value
        End Set
    End Property
End Class

<Serializable()> _
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://convio.com/crm/v1.0"), _
 System.Xml.Serialization.XmlRootAttribute("listTeamraiserEventManagersResponse", Namespace:="http://convio.com/crm/v1.0", IsNullable:=False)> _
Public Class listTeamraiserEventManagersResult

    ''' <summary>
    ''' Holds one eventManager, not an array. The element is named event_manager after the property.
    ''' </summary>
    Private event_managerField As eventManager

    Private fr_idField As String

    Public Property event_manager() As eventManager
        Get
            Return Me.event_managerField
        End Get
        Set(ByVal value As eventManager)
            Me.event_managerField = value
        End Set
    End Property

    ''' <summary>
    ''' Carried as an integer-typed attribute on the root tag and stored as text.
    ''' </summary>
    <System.Xml.Serialization.XmlAttributeAttribute(DataType:="integer")> _
    Public Property fr_id() As String
        Get
            Return Me.fr_idField
        End Get
        Set(ByVal value As String)
            Me.fr_idField = value
        End Set
    End Property
End Class

<Serializable()> _
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://convio.com/crm/v1.0"), _
 System.Xml.Serialization.XmlRootAttribute("getTeamraiserEventManagerRolesResponse", Namespace:="http://convio.com/crm/v1.0", IsNullable:=False)> _
Public Class getTeamraiserEventManagerRolesResult

    Private totalNumberResultsField As String

    Private eventManagerRoleField() As role

    ''' <summary>
    ''' Count held as String. It is not checked against the number of eventManagerRole entries.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute(DataType:="integer")> _
    Public Property totalNumberResults() As String
        Get
            Return Me.totalNumberResultsField
        End Get
        Set(ByVal value As String)
            Me.totalNumberResultsField = value
        End Set
    End Property

    ''' <summary>
    ''' Each &lt;eventManagerRole&gt; element is read into one role object.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute("eventManagerRole")> _
    Public Property eventManagerRole() As role()
        Get
            Return Me.eventManagerRoleField
        End Get
        Set(ByVal value As role())
            Me.eventManagerRoleField = value
        End Set
    End Property
End Class

<Serializable()> _
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://convio.com/crm/v1.0"), _
 System.Xml.Serialization.XmlRootAttribute("acknowledgeGiftsResponse", Namespace:="http://convio.com/crm/v1.0", IsNullable:=False)> _
Public Class acknowledgeGiftsResult

    Private successField As Boolean

    Private contactIdField As String

    ''' <summary>
    ''' Always written. A missing element reads as False.
    ''' </summary>
    Public Property success() As Boolean
        Get
            Return Me.successField
        End Get
        Set(ByVal value As Boolean)
            Me.successField = value
        End Set
    End Property

    ''' <summary>
    ''' Integer-typed element kept as String, so no numeric limits apply in this class.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute(DataType:="integer")> _
    Public Property contactId() As String
        Get
            Return Me.contactIdField
        End Get
        Set(ByVal value As String)
            Me.contactIdField = value
        End Set
    End Property
End Class

<Serializable()> _
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://convio.com/crm/v1.0"), _
 System.Xml.Serialization.XmlRootAttribute("getNewsFeedsResponse", Namespace:="http://convio.com/crm/v1.0", IsNullable:=False)> _
Public Class getNewsFeedsResult

    Private numberOfFeedsField As String

    Private numberOfNewFeedsField As String

    Private newsFeedField() As newsFeedRecord

    ''' <summary>
    ''' Both counts are integer-typed elements held as strings. This class enforces no relation
    ''' between them or with the newsFeed array length.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute(DataType:="integer")> _
    Public Property numberOfFeeds() As String
        Get
            Return Me.numberOfFeedsField
        End Get
        Set(ByVal value As String)
            Me.numberOfFeedsField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlElementAttribute(DataType:="integer")> _
    Public Property numberOfNewFeeds() As String
        Get
            Return Me.numberOfNewFeedsField
        End Get
        Set(ByVal value As String)
            Me.numberOfNewFeedsField = value
        End Set
    End Property

    ''' <summary>
    ''' Repeated &lt;newsFeed&gt; elements with no wrapper, each one a newsFeedRecord.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute("newsFeed")> _
    Public Property newsFeed() As newsFeedRecord()
        Get
            Return Me.newsFeedField
        End Get
        Set(ByVal value As newsFeedRecord())
            Me.newsFeedField = value
        End Set
    End Property
End Class

<Serializable()> _
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://convio.com/crm/v1.0"), _
 System.Xml.Serialization.XmlRootAttribute("processRegistrationResponse", Namespace:="http://convio.com/crm/v1.0", IsNullable:=False)> _
Public Class processRegistrationResult

    Private transactionIdField As String

    Private confirmationCodeField As String

    Private primaryRegistrationField As registrant

    Private secondaryRegistrationField() As registrant

    ''' <summary>
    ''' Integer-typed element stored as String, so the class never parses it.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute(DataType:="integer")> _
    Public Property transactionId() As String
        Get
            Return Me.transactionIdField
        End Get
        Set(ByVal value As String)
            Me.transactionIdField = value
        End Set
    End Property

    ''' <summary>
    ''' XML normalizedString type. The String is passed through unchanged by this class.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute(DataType:="normalizedString")> _
    Public Property confirmationCode() As String
        Get
            Return Me.confirmationCodeField
        End Get
        Set(ByVal value As String)
            Me.confirmationCodeField = value
        End Set
    End Property

    ''' <summary>
    ''' A single primaryRegistration element, while secondaryRegistration repeats. Both use the
    ''' registrant type.
    ''' </summary>
    Public Property primaryRegistration() As registrant
        Get
            Return Me.primaryRegistrationField
        End Get
        Set(ByVal value As registrant)
            Me.primaryRegistrationField = value
        End Set
    End Property

    ''' <summary>
    ''' Zero or more &lt;secondaryRegistration&gt; siblings after the primary one. A Nothing array
    ''' writes none.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute("secondaryRegistration")> _
    Public Property secondaryRegistration() As registrant()
        Get
            Return Me.secondaryRegistrationField
        End Get
        Set(ByVal value As registrant())
            Me.secondaryRegistrationField = value
        End Set
    End Property
End Class

<Serializable()> _
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://convio.com/crm/v1.0"), _
 System.Xml.Serialization.XmlRootAttribute("getParticipationTypesResponse", Namespace:="http://convio.com/crm/v1.0", IsNullable:=False)> _
Public Class getParticipationTypesResult

    ''' <summary>
    ''' One eventRegistrationLimit element alongside the repeated participationType list.
    ''' </summary>
    Private eventRegistrationLimitField As eventRegistrationLimit

    Private participationTypeField() As participationType

    Public Property eventRegistrationLimit() As eventRegistrationLimit
        Get
            Return Me.eventRegistrationLimitField
        End Get
        Set(ByVal value As eventRegistrationLimit)
            Me.eventRegistrationLimitField = value
        End Set
    End Property

    ''' <summary>
    ''' Each &lt;participationType&gt; child becomes one array entry.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute("participationType")> _
    Public Property participationType() As participationType()
        Get
            Return Me.participationTypeField
        End Get
        Set(ByVal value As participationType())
            Me.participationTypeField = value
        End Set
    End Property
End Class

<Serializable()> _
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://convio.com/crm/v1.0"), _
 System.Xml.Serialization.XmlRootAttribute("getUKAddressesResponse", Namespace:="http://convio.com/crm/v1.0", IsNullable:=False)> _
Public Class getUKAddressesResult

    ''' <summary>
    ''' A single addressItem element, not an array, unlike the list results elsewhere in this file.
    ''' </summary>
    Private addressItemField As ukAddressListItem

    Public Property addressItem() As ukAddressListItem
        Get
            Return Me.addressItemField
        End Get
        Set(ByVal value As ukAddressListItem)
            Me.addressItemField = value
        End Set
    End Property
End Class

<Serializable()> _
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://convio.com/crm/v1.0"), _
 System.Xml.Serialization.XmlRootAttribute("leaveTeamResponse", Namespace:="http://convio.com/crm/v1.0", IsNullable:=False)> _
Public Class leaveTeamResult

    ''' <summary>
    ''' Always written, and reads as False when absent, as with the other success flags.
    ''' </summary>
    Private successField As Boolean

    Public Property success() As Boolean
        Get
            Return Me.successField
        End Get
        Set(ByVal value As Boolean)
            Me.successField = value
        End Set
    End Property
End Class

<Serializable()> _
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://convio.com/crm/v1.0"), _
 System.Xml.Serialization.XmlRootAttribute("getUKAddressDetailResponse", Namespace:="http://convio.com/crm/v1.0", IsNullable:=False)> _
Public Class getUKAddressDetailResult

    ''' <summary>
    ''' One addressRecord element holding a ukAddressRecord.
    ''' </summary>
    Private addressRecordField As ukAddressRecord

    Public Property addressRecord() As ukAddressRecord
        Get
            Return Me.addressRecordField
        End Get
        Set(ByVal value As ukAddressRecord)
            Me.addressRecordField = value
        End Set
    End Property
End Class

<Serializable()> _
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://convio.com/crm/v1.0"), _
 System.Xml.Serialization.XmlRootAttribute("validateDiscountResponse", Namespace:="http://convio.com/crm/v1.0", IsNullable:=False)> _
Public Class validateDiscountResult

    Private isValidField As Boolean

    Private discountField As discountRecord

    Private errorMessageField As String

    ''' <summary>
    ''' Value type, so it is always serialized. It reads False when the element is missing.
    ''' </summary>
    Public Property isValid() As Boolean
        Get
            Return Me.isValidField
        End Get
        Set(ByVal value As Boolean)
            Me.isValidField = value
        End Set
    End Property

    ''' <summary>
    ''' Nillable: Nothing is written as &lt;discount xsi:nil="true"/&gt; rather than left out. On
    ''' read, a nil element gives Nothing.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute(IsNullable:=True)> _
    Public Property discount() As discountRecord
        Get
            Return Me.discountField
        End Get
        Set(ByVal value As discountRecord)
            Me.discountField = value
        End Set
    End Property

    ''' <summary>
    ''' Also nillable, so a Nothing errorMessage still appears in the output as a nil element.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute(IsNullable:=True)> _
    Public Property errorMessage() As String
        Get
            Return Me.errorMessageField
        End Get
        Set(ByVal value As String)
            Me.errorMessageField = value
        End Set
    End Property
End Class

<Serializable()> _
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://convio.com/crm/v1.0"), _
 System.Xml.Serialization.XmlRootAttribute("joinTeamResponse", Namespace:="http://convio.com/crm/v1.0", IsNullable:=False)> _
Public Class joinTeamResult

    Private successField As Boolean

    Private teamField As team

    ''' <summary>
    ''' Written as a plain Boolean element next to the team element.
    ''' </summary>
    Public Property success() As Boolean
        Get
            Return Me.successField
        End Get
        Set(ByVal value As Boolean)
            Me.successField = value
        End Set
    End Property

    Public Property team() As team
        Get
            Return Me.teamField
        End Get
        Set(ByVal value As team)
            Me.teamField = value
        End Set
    End Property
End Class

''' <summary>
''' The root element here is upsertTeam, so this class serializes to and from &lt;upsertTeam&gt; in
''' the v1.0 namespace.
''' </summary>
<Serializable()> _
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://convio.com/crm/v1.0"), _
 System.Xml.Serialization.XmlRootAttribute("upsertTeam", Namespace:="http://convio.com/crm/v1.0", IsNullable:=False)> _
Public Class syncStatus

    Private statusField As Boolean

    Private messageField As String

    Private detailsListField() As syncStatusDetail

    Public Property status() As Boolean
        Get
            Return Me.statusField
        End Get
        Set(ByVal value As Boolean)
            Me.statusField = value
        End Set
    End Property

    ''' <summary>
    ''' Nillable: Nothing produces &lt;message xsi:nil="true"/&gt;.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute(IsNullable:=True)> _
    Public Property message() As String
        Get
            Return Me.messageField
        End Get
        Set(ByVal value As String)
            Me.messageField = value
        End Set
    End Property

    ''' <summary>
    ''' XmlArrayItem makes a wrapped list: one &lt;detailsList&gt; element containing a
    ''' &lt;detail&gt; child per entry, unlike the flat lists elsewhere in this file.
    ''' </summary>
    <System.Xml.Serialization.XmlArrayItemAttribute("detail", IsNullable:=False)> _
    Public Property detailsList() As syncStatusDetail()
        Get
            Return Me.detailsListField
        End Get
        Set(ByVal value As syncStatusDetail())
            Me.detailsListField = value
        End Set
    End Property
End Class
