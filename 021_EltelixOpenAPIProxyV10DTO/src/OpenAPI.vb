''' <summary>
''' Defines XML-serializable data classes whose public properties map one-to-one onto elements and
''' attributes of a single XML namespace. Each property only reads or writes a private backing
''' field, with no validation or conversion. XmlSerializer moves all data: it fills new instances
''' through the setters when reading a document and reads the getters when writing one. Nested
''' classes such as the waiver, registration field and registration limit types fill the complex
''' properties of the participation type. Optional value-type members come with a companion Boolean
''' ending in Specified that decides whether the element is written and records whether it was
''' present when read, and integer identifiers and counts are kept as strings tagged with an XML
''' integer data type.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"),  _
 System.SerializableAttribute(),  _
 System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://convio.com/crm/v1.0"),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Diagnostics.DebuggerStepThroughAttribute()>  _
Public Class participationType

    Private nameField As String

    Private descriptionField As String

    ''' <summary>
    ''' Holds the fee as free text, separate from rawFeeField. Nothing in this class keeps the two
    ''' in step, so setting one never updates the other.
    ''' </summary>
    Private feeField As String

    ''' <summary>
    ''' Numeric form of the fee. A Decimal cannot be Nothing, so an absent element and a real 0 both
    ''' leave this at 0; only rawFeeFieldSpecified tells them apart.
    ''' </summary>
    Private rawFeeField As Decimal

    ''' <summary>
    ''' Presence flag for rawFeeField. XmlSerializer pairs it with rawFee by the Specified suffix,
    ''' sets it True when the element is read, and writes rawFee only while it is True.
    ''' </summary>
    Private rawFeeFieldSpecified As Boolean

    Private idField As String

    Private securityCategoryField As String

    Private orderField As String

    ''' <summary>
    ''' Defaults to False. Whether False came from the document or from no element at all is
    ''' recorded only in activeFieldSpecified.
    ''' </summary>
    Private activeField As Boolean

    Private activeFieldSpecified As Boolean

    Private standardRegistrationAllowedField As Boolean

    Private standardRegistrationAllowedFieldSpecified As Boolean

    Private anonymousRegistrationAllowedField As Boolean

    Private anonymousRegistrationAllowedFieldSpecified As Boolean

    Private screenNameRegistrationAllowedField As Boolean

    Private screenNameRegistrationAllowedFieldSpecified As Boolean

    ''' <summary>
    ''' Text form of the deductible part of the fee, held independently of its numeric twin
    ''' rawTaxDeductibleAmountOfFeeField.
    ''' </summary>
    Private taxDeductibleAmountOfFeeField As String

    Private rawTaxDeductibleAmountOfFeeField As Decimal

    Private rawTaxDeductibleAmountOfFeeFieldSpecified As Boolean

    ''' <summary>
    ''' Text form of the minimum goal; the numeric value lives in rawMinimumGoalField, and the two
    ''' are never reconciled here.
    ''' </summary>
    Private minimumGoalField As String

    Private rawMinimumGoalField As Decimal

    Private rawMinimumGoalFieldSpecified As Boolean

    Private promoCodeRequiredField As Boolean

    Private promoCodeRequiredFieldSpecified As Boolean

    ''' <summary>
    ''' Reference-typed, so Nothing already means absent, and no Specified flag is needed;
    ''' XmlSerializer omits the element when it is Nothing.
    ''' </summary>
    Private waiverField As waiverField

    ''' <summary>
    ''' Integer identifiers held as strings; see the upsellId property for how the array maps to
    ''' repeated elements.
    ''' </summary>
    Private upsellIdField() As String

    Private surveyQuestionField() As questionRecord

    Private captainQuestionField() As questionRecord

    Private defaultMailOptInField As Boolean

    Private defaultMailOptInFieldSpecified As Boolean

    Private defaultEmailOptInField As Boolean

    Private defaultEmailOptInFieldSpecified As Boolean

    ''' <summary>
    ''' Two separate lists of registrationField entries; the primary and secondary lists share an
    ''' item type but map to different wrapper elements.
    ''' </summary>
    Private primaryRegistrationFieldsField() As registrationField

    Private secondaryRegistrationFieldsField() As registrationField

    ''' <summary>
    ''' Nested limit details. When Nothing, no element is written and readers see no limit data.
    ''' </summary>
    Private participationTypeRegistrationLimitField As participationTypeRegistrationLimit

    Private countsTowardEventRegistrationLimitField As Boolean

    Private countsTowardEventRegistrationLimitFieldSpecified As Boolean

    Private discountCodeAvailableField As Boolean

    Private discountCodeAvailableFieldSpecified As Boolean

    Private emailOptInTextField As String

    Private postalMailOptInTextField As String

    Public Property name() As String
        Get
            Return Me.nameField
        End Get
        Set(ByVal value As String)
            Me.nameField = value
        End Set
    End Property

    Public Property description() As String
        Get
            Return Me.descriptionField
        End Get
        Set(ByVal value As String)
            Me.descriptionField = value
        End Set
    End Property

    Public Property fee() As String
        Get
            Return Me.feeField
        End Get
        Set(ByVal value As String)
            Me.feeField = value
        End Set
    End Property

    ''' <summary>
    ''' Holds a meaningful value only together with rawFeeSpecified. When building an object for
    ''' output, set both, or the element is silently dropped.
    ''' </summary>
    Public Property rawFee() As Decimal
        Get
            Return Me.rawFeeField
        End Get
        Set(ByVal value As Decimal)
            Me.rawFeeField = value
        End Set
    End Property

    ''' <summary>
    ''' XmlIgnore keeps this flag from becoming an element of its own. Example: rawFee = 25 with
    ''' rawFeeSpecified = False writes no rawFee element; reading a document with
    ''' &lt;rawFee&gt;0&lt;/rawFee&gt; gives rawFee 0 and rawFeeSpecified True, while a document
    ''' without it gives 0 and False.
    ''' </summary>
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property rawFeeSpecified() As Boolean
        Get
            Return Me.rawFeeFieldSpecified
        End Get
        Set(ByVal value As Boolean)
            Me.rawFeeFieldSpecified = value
        End Set
    End Property

    ''' <summary>
    ''' DataType integer on a String keeps the identifier as text of any length, so callers parse it
    ''' themselves and are not limited by the range of a numeric type.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute(DataType:="integer")>  _
    Public Property id() As String
        Get
            Return Me.idField
        End Get
        Set(ByVal value As String)
            Me.idField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlElementAttribute(DataType:="integer")>  _
    Public Property securityCategory() As String
        Get
            Return Me.securityCategoryField
        End Get
        Set(ByVal value As String)
            Me.securityCategoryField = value
        End Set
    End Property

    ''' <summary>
    ''' An integer carried as text, like id. Ordering by this value needs a numeric parse first:
    ''' compared as text, "10" sorts before "9".
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute(DataType:="integer")>  _
    Public Property order() As String
        Get
            Return Me.orderField
        End Get
        Set(ByVal value As String)
            Me.orderField = value
        End Set
    End Property

    ''' <summary>
    ''' Written only when activeSpecified is True. After reading, check activeSpecified before
    ''' treating False as a stated value.
    ''' </summary>
    Public Property active() As Boolean
        Get
            Return Me.activeField
        End Get
        Set(ByVal value As Boolean)
            Me.activeField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property activeSpecified() As Boolean
        Get
            Return Me.activeFieldSpecified
        End Get
        Set(ByVal value As Boolean)
            Me.activeFieldSpecified = value
        End Set
    End Property

    ''' <summary>
    ''' The three registration-allowed flags each have their own Specified companion. Any one of
    ''' them can be present while the others are absent.
    ''' </summary>
    Public Property standardRegistrationAllowed() As Boolean
        Get
            Return Me.standardRegistrationAllowedField
        End Get
        Set(ByVal value As Boolean)
            Me.standardRegistrationAllowedField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property standardRegistrationAllowedSpecified() As Boolean
        Get
            Return Me.standardRegistrationAllowedFieldSpecified
        End Get
        Set(ByVal value As Boolean)
            Me.standardRegistrationAllowedFieldSpecified = value
        End Set
    End Property

    Public Property anonymousRegistrationAllowed() As Boolean
        Get
            Return Me.anonymousRegistrationAllowedField
        End Get
        Set(ByVal value As Boolean)
            Me.anonymousRegistrationAllowedField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property anonymousRegistrationAllowedSpecified() As Boolean
        Get
            Return Me.anonymousRegistrationAllowedFieldSpecified
        End Get
        Set(ByVal value As Boolean)
            Me.anonymousRegistrationAllowedFieldSpecified = value
        End Set
    End Property

    Public Property screenNameRegistrationAllowed() As Boolean
        Get
            Return Me.screenNameRegistrationAllowedField
        End Get
        Set(ByVal value As Boolean)
            Me.screenNameRegistrationAllowedField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property screenNameRegistrationAllowedSpecified() As Boolean
        Get
            Return Me.screenNameRegistrationAllowedFieldSpecified
        End Get
        Set(ByVal value As Boolean)
            Me.screenNameRegistrationAllowedFieldSpecified = value
        End Set
    End Property

    ''' <summary>
    ''' The serializer writes this string exactly as set; it is not formatted from or checked
    ''' against rawTaxDeductibleAmountOfFee.
    ''' </summary>
    Public Property taxDeductibleAmountOfFee() As String
        Get
            Return Me.taxDeductibleAmountOfFeeField
        End Get
        Set(ByVal value As String)
            Me.taxDeductibleAmountOfFeeField = value
        End Set
    End Property

    Public Property rawTaxDeductibleAmountOfFee() As Decimal
        Get
            Return Me.rawTaxDeductibleAmountOfFeeField
        End Get
        Set(ByVal value As Decimal)
            Me.rawTaxDeductibleAmountOfFeeField = value
        End Set
    End Property

    ''' <summary>
    ''' Same presence rule as rawFeeSpecified: the decimal is written only when this is True and is
    ''' set True only when its element appears in the input.
    ''' </summary>
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property rawTaxDeductibleAmountOfFeeSpecified() As Boolean
        Get
            Return Me.rawTaxDeductibleAmountOfFeeFieldSpecified
        End Get
        Set(ByVal value As Boolean)
            Me.rawTaxDeductibleAmountOfFeeFieldSpecified = value
        End Set
    End Property

    Public Property minimumGoal() As String
        Get
            Return Me.minimumGoalField
        End Get
        Set(ByVal value As String)
            Me.minimumGoalField = value
        End Set
    End Property

    Public Property rawMinimumGoal() As Decimal
        Get
            Return Me.rawMinimumGoalField
        End Get
        Set(ByVal value As Decimal)
            Me.rawMinimumGoalField = value
        End Set
    End Property

    ''' <summary>
    ''' Without this flag set, a minimum goal of 0 and a missing minimum goal read the same through
    ''' rawMinimumGoal.
    ''' </summary>
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property rawMinimumGoalSpecified() As Boolean
        Get
            Return Me.rawMinimumGoalFieldSpecified
        End Get
        Set(ByVal value As Boolean)
            Me.rawMinimumGoalFieldSpecified = value
        End Set
    End Property

    ''' <summary>
    ''' A False from an absent element cannot be told from a stated False except through
    ''' promoCodeRequiredSpecified.
    ''' </summary>
    Public Property promoCodeRequired() As Boolean
        Get
            Return Me.promoCodeRequiredField
        End Get
        Set(ByVal value As Boolean)
            Me.promoCodeRequiredField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property promoCodeRequiredSpecified() As Boolean
        Get
            Return Me.promoCodeRequiredFieldSpecified
        End Get
        Set(ByVal value As Boolean)
            Me.promoCodeRequiredFieldSpecified = value
        End Set
    End Property

    ''' <summary>
    ''' Returns the stored instance itself, so changes made through the returned object show up in
    ''' this participation type.
    ''' </summary>
    Public Property waiver() As waiverField
        Get
            Return Me.waiverField
        End Get
        Set(ByVal value As waiverField)
            Me.waiverField = value
        End Set
    End Property

    ''' <summary>
    ''' The element attribute with a name makes the array flat: each entry becomes its own upsellId
    ''' element directly under the parent, with no wrapper element. A Nothing array writes no
    ''' elements.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute("upsellId", DataType:="integer")>  _
    Public Property upsellId() As String()
        Get
            Return Me.upsellIdField
        End Get
        Set(ByVal value As String())
            Me.upsellIdField = value
        End Set
    End Property

    ''' <summary>
    ''' Flat like upsellId: repeated surveyQuestion elements with no wrapper, each mapped through
    ''' questionRecord.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute("surveyQuestion")>  _
    Public Property surveyQuestion() As questionRecord()
        Get
            Return Me.surveyQuestionField
        End Get
        Set(ByVal value As questionRecord())
            Me.surveyQuestionField = value
        End Set
    End Property

    ''' <summary>
    ''' Uses the same item type as surveyQuestion but its own element name, so the two lists stay
    ''' separate in the XML.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute("captainQuestion")>  _
    Public Property captainQuestion() As questionRecord()
        Get
            Return Me.captainQuestionField
        End Get
        Set(ByVal value As questionRecord())
            Me.captainQuestionField = value
        End Set
    End Property

    ''' <summary>
    ''' The mail and email opt-in defaults each carry their own Specified flag and are written
    ''' independently.
    ''' </summary>
    Public Property defaultMailOptIn() As Boolean
        Get
            Return Me.defaultMailOptInField
        End Get
        Set(ByVal value As Boolean)
            Me.defaultMailOptInField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property defaultMailOptInSpecified() As Boolean
        Get
            Return Me.defaultMailOptInFieldSpecified
        End Get
        Set(ByVal value As Boolean)
            Me.defaultMailOptInFieldSpecified = value
        End Set
    End Property

    Public Property defaultEmailOptIn() As Boolean
        Get
            Return Me.defaultEmailOptInField
        End Get
        Set(ByVal value As Boolean)
            Me.defaultEmailOptInField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property defaultEmailOptInSpecified() As Boolean
        Get
            Return Me.defaultEmailOptInFieldSpecified
        End Get
        Set(ByVal value As Boolean)
            Me.defaultEmailOptInFieldSpecified = value
        End Set
    End Property

    ''' <summary>
    ''' XmlArrayItem makes this a wrapped list: a primaryRegistrationFields element holding one
    ''' field child per entry. IsNullable False means a Nothing entry produces no nil-marked field
    ''' element.
    ''' </summary>
    <System.Xml.Serialization.XmlArrayItemAttribute("field", IsNullable:=false)>  _
    Public Property primaryRegistrationFields() As registrationField()
        Get
            Return Me.primaryRegistrationFieldsField
        End Get
        Set(ByVal value As registrationField())
            Me.primaryRegistrationFieldsField = value
        End Set
    End Property

    ''' <summary>
    ''' Same wrapped layout as primaryRegistrationFields but under its own wrapper name. The item
    ''' element is still called field.
    ''' </summary>
    <System.Xml.Serialization.XmlArrayItemAttribute("field", IsNullable:=false)>  _
    Public Property secondaryRegistrationFields() As registrationField()
        Get
            Return Me.secondaryRegistrationFieldsField
        End Get
        Set(ByVal value As registrationField())
            Me.secondaryRegistrationFieldsField = value
        End Set
    End Property

    ''' <summary>
    ''' The property name and its type share a name. VB resolves the type in the As clause and the
    ''' property elsewhere, so both compile side by side.
    ''' </summary>
    Public Property participationTypeRegistrationLimit() As participationTypeRegistrationLimit
        Get
            Return Me.participationTypeRegistrationLimitField
        End Get
        Set(ByVal value As participationTypeRegistrationLimit)
            Me.participationTypeRegistrationLimitField = value
        End Set
    End Property

    ''' <summary>
    ''' Only written when countsTowardEventRegistrationLimitSpecified is True. No value is derived
    ''' here from the nested limit object.
    ''' </summary>
    Public Property countsTowardEventRegistrationLimit() As Boolean
        Get
            Return Me.countsTowardEventRegistrationLimitField
        End Get
        Set(ByVal value As Boolean)
            Me.countsTowardEventRegistrationLimitField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property countsTowardEventRegistrationLimitSpecified() As Boolean
        Get
            Return Me.countsTowardEventRegistrationLimitFieldSpecified
        End Get
        Set(ByVal value As Boolean)
            Me.countsTowardEventRegistrationLimitFieldSpecified = value
        End Set
    End Property

    ''' <summary>
    ''' Paired with discountCodeAvailableSpecified. Set the flag when building output, or this value
    ''' is never written.
    ''' </summary>
    Public Property discountCodeAvailable() As Boolean
        Get
            Return Me.discountCodeAvailableField
        End Get
        Set(ByVal value As Boolean)
            Me.discountCodeAvailableField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property discountCodeAvailableSpecified() As Boolean
        Get
            Return Me.discountCodeAvailableFieldSpecified
        End Get
        Set(ByVal value As Boolean)
            Me.discountCodeAvailableFieldSpecified = value
        End Set
    End Property

    ''' <summary>
    ''' Plain text with no presence flag. A Nothing string is omitted on write, and an absent
    ''' element leaves it Nothing on read.
    ''' </summary>
    Public Property emailOptInText() As String
        Get
            Return Me.emailOptInTextField
        End Get
        Set(ByVal value As String)
            Me.emailOptInTextField = value
        End Set
    End Property

    Public Property postalMailOptInText() As String
        Get
            Return Me.postalMailOptInTextField
        End Get
        Set(ByVal value As String)
            Me.postalMailOptInTextField = value
        End Set
    End Property
End Class

''' <summary>
''' Maps an element whose text content is the waiver text and whose optional required attribute is a
''' Boolean. Example: Value = "text" with required = True and requiredSpecified = True writes
''' &lt;waiver required="true"&gt;text&lt;/waiver&gt;.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"),  _
 System.SerializableAttribute(),  _
 System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://convio.com/crm/v1.0"),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Diagnostics.DebuggerStepThroughAttribute()>  _
Public Class waiverField

    Private requiredField As Boolean

    Private requiredFieldSpecified As Boolean

    Private valueField As String

    ''' <summary>
    ''' XmlAttribute makes this an attribute on the enclosing element rather than a child element.
    ''' </summary>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property required() As Boolean
        Get
            Return Me.requiredField
        End Get
        Set(ByVal value As Boolean)
            Me.requiredField = value
        End Set
    End Property

    ''' <summary>
    ''' When False, the required attribute is left off. When reading, it becomes True only if the
    ''' attribute is present.
    ''' </summary>
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property requiredSpecified() As Boolean
        Get
            Return Me.requiredFieldSpecified
        End Get
        Set(ByVal value As Boolean)
            Me.requiredFieldSpecified = value
        End Set
    End Property

    ''' <summary>
    ''' XmlText makes this the element's text content. VB names are case-insensitive, so inside the
    ''' setter value is the parameter, not this property, and the assignment does not recurse.
    ''' </summary>
    <System.Xml.Serialization.XmlTextAttribute()>  _
    Public Property Value() As String
        Get
            Return Me.valueField
        End Get
        Set(ByVal value As String)
            Me.valueField = value
        End Set
    End Property
End Class

''' <summary>
''' Same attribute-plus-text layout as waiverField. The text is read and written through the
''' registrationFieldName type rather than as a plain string.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"),  _
 System.SerializableAttribute(),  _
 System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://convio.com/crm/v1.0"),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Diagnostics.DebuggerStepThroughAttribute()>  _
Public Class registrationField

    Private requiredField As Boolean

    Private requiredFieldSpecified As Boolean

    Private valueField As registrationFieldName

    ''' <summary>
    ''' Written as an attribute, and only when requiredSpecified is True.
    ''' </summary>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property required() As Boolean
        Get
            Return Me.requiredField
        End Get
        Set(ByVal value As Boolean)
            Me.requiredField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property requiredSpecified() As Boolean
        Get
            Return Me.requiredFieldSpecified
        End Get
        Set(ByVal value As Boolean)
            Me.requiredFieldSpecified = value
        End Set
    End Property

    ''' <summary>
    ''' The element's text content, converted to and from registrationFieldName by XmlSerializer.
    ''' Text that type cannot represent makes deserialization fail.
    ''' </summary>
    <System.Xml.Serialization.XmlTextAttribute()>  _
    Public Property Value() As registrationFieldName
        Get
            Return Me.valueField
        End Get
        Set(ByVal value As registrationFieldName)
            Me.valueField = value
        End Set
    End Property
End Class

''' <summary>
''' Carries registration limit figures as integer strings, plus three Booleans without Specified
''' companions, so the Booleans are always written and read as False when absent. limitReached is
''' stored as given and is not derived from the counts. Example: registrationLimit "100" and
''' currentRegistrations "100" can still arrive with limitReached False.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"),  _
 System.SerializableAttribute(),  _
 System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://convio.com/crm/v1.0"),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Diagnostics.DebuggerStepThroughAttribute()>  _
Public Class participationTypeRegistrationLimit

    Private registrationLimitField As String

    Private currentRegistrationsField As String

    Private limitReachedField As Boolean

    Private makeNewSlotsUnavailableField As Boolean

    Private hideNumberLeftField As Boolean

    ''' <summary>
    ''' Text of an integer, per its DataType; compare it with currentRegistrations only after
    ''' parsing both.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute(DataType:="integer")>  _
    Public Property registrationLimit() As String
        Get
            Return Me.registrationLimitField
        End Get
        Set(ByVal value As String)
            Me.registrationLimitField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlElementAttribute(DataType:="integer")>  _
    Public Property currentRegistrations() As String
        Get
            Return Me.currentRegistrationsField
        End Get
        Set(ByVal value As String)
            Me.currentRegistrationsField = value
        End Set
    End Property

    ''' <summary>
    ''' No Specified flag, so an absent element and an explicit false both yield False.
    ''' </summary>
    Public Property limitReached() As Boolean
        Get
            Return Me.limitReachedField
        End Get
        Set(ByVal value As Boolean)
            Me.limitReachedField = value
        End Set
    End Property

    Public Property makeNewSlotsUnavailable() As Boolean
        Get
            Return Me.makeNewSlotsUnavailableField
        End Get
        Set(ByVal value As Boolean)
            Me.makeNewSlotsUnavailableField = value
        End Set
    End Property

    Public Property hideNumberLeft() As Boolean
        Get
            Return Me.hideNumberLeftField
        End Get
        Set(ByVal value As Boolean)
            Me.hideNumberLeftField = value
        End Set
    End Property
End Class

''' <summary>
''' Holds one team entry of a search result. Plain Booleans and the goal Decimal are always written,
''' whereas the URL strings and amountRaised use nil markers so that an empty value still appears as
''' an element.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"),  _
 System.SerializableAttribute(),  _
 System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://convio.com/crm/v1.0"),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Diagnostics.DebuggerStepThroughAttribute()>  _
Public Class teamSearchResults

    Private nameField As String

    Private captainsMessageField As String

    ''' <summary>
    ''' Always written, since there is no Specified flag; an absent element reads as 0.
    ''' </summary>
    Private goalField As Decimal

    Private idField As String

    Private companyIdField As String

    Private companyNameField As String

    Private requiresPasswordField As Boolean

    Private captainConsIdField As String

    ''' <summary>
    ''' Member count and maximum team size are integer text. Nothing here checks numMembers against
    ''' maxTeamSize.
    ''' </summary>
    Private numMembersField As String

    Private maxTeamSizeField As String

    Private divisionNameField As String

    Private isHonoraryTeamField As Boolean

    Private redirectShortcutURLField As String

    Private isTeamClosedField As Boolean

    Private originalTeamIdField As String

    Private previousTeamIdField As String

    Private eventIdField As String

    Private teamPageURLField As String

    Private teamDonateURLField As String

    Private teamEcommerceURLField As String

    Private joinTeamURLField As String

    Private captainFirstNameField As String

    Private captainLastNameField As String

    Private captainScreennameField As String

    Private isCaptainAnonField As Boolean

    Private eventNameField As String

    ''' <summary>
    ''' Nullable Decimal, so missing and 0 are distinct without a Specified flag.
    ''' </summary>
    Private amountRaisedField As System.Nullable(Of Decimal)

    Private badgesField As badgesUrls

    Public Property name() As String
        Get
            Return Me.nameField
        End Get
        Set(ByVal value As String)
            Me.nameField = value
        End Set
    End Property

    Public Property captainsMessage() As String
        Get
            Return Me.captainsMessageField
        End Get
        Set(ByVal value As String)
            Me.captainsMessageField = value
        End Set
    End Property

    Public Property goal() As Decimal
        Get
            Return Me.goalField
        End Get
        Set(ByVal value As Decimal)
            Me.goalField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlElementAttribute(DataType:="integer")>  _
    Public Property id() As String
        Get
            Return Me.idField
        End Get
        Set(ByVal value As String)
            Me.idField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlElementAttribute(DataType:="integer")>  _
    Public Property companyId() As String
        Get
            Return Me.companyIdField
        End Get
        Set(ByVal value As String)
            Me.companyIdField = value
        End Set
    End Property

    Public Property companyName() As String
        Get
            Return Me.companyNameField
        End Get
        Set(ByVal value As String)
            Me.companyNameField = value
        End Set
    End Property

    Public Property requiresPassword() As Boolean
        Get
            Return Me.requiresPasswordField
        End Get
        Set(ByVal value As Boolean)
            Me.requiresPasswordField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlElementAttribute(DataType:="integer")>  _
    Public Property captainConsId() As String
        Get
            Return Me.captainConsIdField
        End Get
        Set(ByVal value As String)
            Me.captainConsIdField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlElementAttribute(DataType:="integer")>  _
    Public Property numMembers() As String
        Get
            Return Me.numMembersField
        End Get
        Set(ByVal value As String)
            Me.numMembersField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlElementAttribute(DataType:="integer")>  _
    Public Property maxTeamSize() As String
        Get
            Return Me.maxTeamSizeField
        End Get
        Set(ByVal value As String)
            Me.maxTeamSizeField = value
        End Set
    End Property

    Public Property divisionName() As String
        Get
            Return Me.divisionNameField
        End Get
        Set(ByVal value As String)
            Me.divisionNameField = value
        End Set
    End Property

    Public Property isHonoraryTeam() As Boolean
        Get
            Return Me.isHonoraryTeamField
        End Get
        Set(ByVal value As Boolean)
            Me.isHonoraryTeamField = value
        End Set
    End Property

    ''' <summary>
    ''' IsNullable True means a Nothing value is written as an empty element carrying xsi:nil="true"
    ''' instead of being left out.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)>  _
    Public Property redirectShortcutURL() As String
        Get
            Return Me.redirectShortcutURLField
        End Get
        Set(ByVal value As String)
            Me.redirectShortcutURLField = value
        End Set
    End Property

    Public Property isTeamClosed() As Boolean
        Get
            Return Me.isTeamClosedField
        End Get
        Set(ByVal value As Boolean)
            Me.isTeamClosedField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlElementAttribute(DataType:="integer")>  _
    Public Property originalTeamId() As String
        Get
            Return Me.originalTeamIdField
        End Get
        Set(ByVal value As String)
            Me.originalTeamIdField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlElementAttribute(DataType:="integer")>  _
    Public Property previousTeamId() As String
        Get
            Return Me.previousTeamIdField
        End Get
        Set(ByVal value As String)
            Me.previousTeamIdField = value
        End Set
    End Property

    ''' <summary>
    ''' With no explicit element name, the element takes the property's spelling, so it is EventId
    ''' with a capital E. XML names are case-sensitive, so renaming this property changes the
    ''' element it reads and writes.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute(DataType:="integer")>  _
    Public Property EventId() As String
        Get
            Return Me.eventIdField
        End Get
        Set(ByVal value As String)
            Me.eventIdField = value
        End Set
    End Property

    ''' <summary>
    ''' Like redirectShortcutURL, each of the four URL properties writes an xsi:nil element when
    ''' Nothing rather than omitting it.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)>  _
    Public Property teamPageURL() As String
        Get
            Return Me.teamPageURLField
        End Get
        Set(ByVal value As String)
            Me.teamPageURLField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)>  _
    Public Property teamDonateURL() As String
        Get
            Return Me.teamDonateURLField
        End Get
        Set(ByVal value As String)
            Me.teamDonateURLField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)>  _
    Public Property teamEcommerceURL() As String
        Get
            Return Me.teamEcommerceURLField
        End Get
        Set(ByVal value As String)
            Me.teamEcommerceURLField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)>  _
    Public Property joinTeamURL() As String
        Get
            Return Me.joinTeamURLField
        End Get
        Set(ByVal value As String)
            Me.joinTeamURLField = value
        End Set
    End Property

    Public Property captainFirstName() As String
        Get
            Return Me.captainFirstNameField
        End Get
        Set(ByVal value As String)
            Me.captainFirstNameField = value
        End Set
    End Property

    Public Property captainLastName() As String
        Get
            Return Me.captainLastNameField
        End Get
        Set(ByVal value As String)
            Me.captainLastNameField = value
        End Set
    End Property

    Public Property captainScreenname() As String
        Get
            Return Me.captainScreennameField
        End Get
        Set(ByVal value As String)
            Me.captainScreennameField = value
        End Set
    End Property

    Public Property isCaptainAnon() As Boolean
        Get
            Return Me.isCaptainAnonField
        End Get
        Set(ByVal value As Boolean)
            Me.isCaptainAnonField = value
        End Set
    End Property

    Public Property eventName() As String
        Get
            Return Me.eventNameField
        End Get
        Set(ByVal value As String)
            Me.eventNameField = value
        End Set
    End Property

    ''' <summary>
    ''' Example: Nothing writes &lt;amountRaised xsi:nil="true"/&gt;, and 12.5 writes
    ''' &lt;amountRaised&gt;12.5&lt;/amountRaised&gt;. Reading the nil form gives back Nothing
    ''' rather than 0.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)>  _
    Public Property amountRaised() As System.Nullable(Of Decimal)
        Get
            Return Me.amountRaisedField
        End Get
        Set(ByVal value As System.Nullable(Of Decimal))
            Me.amountRaisedField = value
        End Set
    End Property

    ''' <summary>
    ''' Reference-typed with no nil marking, so a Nothing value leaves the element out entirely.
    ''' </summary>
    Public Property badges() As badgesUrls
        Get
            Return Me.badgesField
        End Get
        Set(ByVal value As badgesUrls)
            Me.badgesField = value
        End Set
    End Property
End Class

''' <summary>
''' A smaller team shape than teamSearchResults, with a description but no captain, URL or count
''' fields. goal is always written, and its id is integer text.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"),  _
 System.SerializableAttribute(),  _
 System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://convio.com/crm/v1.0"),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Diagnostics.DebuggerStepThroughAttribute()>  _
Public Class team

    Private nameField As String

    Private descriptionField As String

    Private captainsMessageField As String

    Private goalField As Decimal

    Private idField As String

    Public Property name() As String
        Get
            Return Me.nameField
        End Get
        Set(ByVal value As String)
            Me.nameField = value
        End Set
    End Property

    Public Property description() As String
        Get
            Return Me.descriptionField
        End Get
        Set(ByVal value As String)
            Me.descriptionField = value
        End Set
    End Property

    Public Property captainsMessage() As String
        Get
            Return Me.captainsMessageField
        End Get
        Set(ByVal value As String)
            Me.captainsMessageField = value
        End Set
    End Property

    ''' <summary>
    ''' No Specified flag and no Nullable, so a missing goal reads back as 0.
    ''' </summary>
    Public Property goal() As Decimal
        Get
            Return Me.goalField
        End Get
        Set(ByVal value As Decimal)
            Me.goalField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlElementAttribute(DataType:="integer")>  _
    Public Property id() As String
        Get
            Return Me.idField
        End Get
        Set(ByVal value As String)
            Me.idField = value
        End Set
    End Property
End Class

''' <summary>
''' A value and its display label, both plain strings that are omitted when Nothing.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"),  _
 System.SerializableAttribute(),  _
 System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://convio.com/crm/v1.0"),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Diagnostics.DebuggerStepThroughAttribute()>  _
Public Class questionAnswer

    Private valueField As String

    Private labelField As String

    ''' <summary>
    ''' The property is named value, like the setter parameter. Since VB is case-insensitive, value
    ''' inside the setter refers to the parameter, and the line stores the incoming text rather than
    ''' calling the property again.
    ''' </summary>
    Public Property value() As String
        Get
            Return Me.valueField
        End Get
        Set(ByVal value As String)
            Me.valueField = value
        End Set
    End Property

    Public Property label() As String
        Get
            Return Me.labelField
        End Get
        Set(ByVal value As String)
            Me.labelField = value
        End Set
    End Property
End Class

''' <summary>
''' Pairs a question's definition with a user's response. Response bounds and identifiers are
''' integer text, the answer choices form a flat repeated list, and key and isHidden use nil
''' markers.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"),  _
 System.SerializableAttribute(),  _
 System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://convio.com/crm/v1.0"),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Diagnostics.DebuggerStepThroughAttribute()>  _
Public Class surveyResponseRecord

    Private questionTextField As String

    ''' <summary>
    ''' Plain Boolean with no Specified flag, so it is always written and reads as False when
    ''' absent.
    ''' </summary>
    Private questionRequiredField As Boolean

    ''' <summary>
    ''' Minimum and maximum response counts are integer text. Nothing here checks responseValue or
    ''' the answer list against them.
    ''' </summary>
    Private questionMinResponsesField As String

    Private questionMaxResponsesField As String

    Private responseValueField As String

    Private questionIdField As String

    Private surveyInstanceIdField As String

    Private userIdField As String

    Private questionTypeField As String

    Private questionAnswerField() As questionAnswer

    Private keyField As String

    Private isHiddenField As System.Nullable(Of Boolean)

    Public Property questionText() As String
        Get
            Return Me.questionTextField
        End Get
        Set(ByVal value As String)
            Me.questionTextField = value
        End Set
    End Property

    Public Property questionRequired() As Boolean
        Get
            Return Me.questionRequiredField
        End Get
        Set(ByVal value As Boolean)
            Me.questionRequiredField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlElementAttribute(DataType:="integer")>  _
    Public Property questionMinResponses() As String
        Get
            Return Me.questionMinResponsesField
        End Get
        Set(ByVal value As String)
            Me.questionMinResponsesField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlElementAttribute(DataType:="integer")>  _
    Public Property questionMaxResponses() As String
        Get
            Return Me.questionMaxResponsesField
        End Get
        Set(ByVal value As String)
            Me.questionMaxResponsesField = value
        End Set
    End Property

    Public Property responseValue() As String
        Get
            Return Me.responseValueField
        End Get
        Set(ByVal value As String)
            Me.responseValueField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlElementAttribute(DataType:="integer")>  _
    Public Property questionId() As String
        Get
            Return Me.questionIdField
        End Get
        Set(ByVal value As String)
            Me.questionIdField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlElementAttribute(DataType:="integer")>  _
    Public Property surveyInstanceId() As String
        Get
            Return Me.surveyInstanceIdField
        End Get
        Set(ByVal value As String)
            Me.surveyInstanceIdField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlElementAttribute(DataType:="integer")>  _
    Public Property userId() As String
        Get
            Return Me.userIdField
        End Get
        Set(ByVal value As String)
            Me.userIdField = value
        End Set
    End Property

    Public Property questionType() As String
        Get
            Return Me.questionTypeField
        End Get
        Set(ByVal value As String)
            Me.questionTypeField = value
        End Set
    End Property

    ''' <summary>
    ''' Flat list: each choice is its own questionAnswer element under the record, with no wrapper.
    ''' The property shares its name with its element type, which VB resolves by context.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute("questionAnswer")>  _
    Public Property questionAnswer() As questionAnswer()
        Get
            Return Me.questionAnswerField
        End Get
        Set(ByVal value As questionAnswer())
            Me.questionAnswerField = value
        End Set
    End Property

    ''' <summary>
    ''' A Nothing key is written as an xsi:nil element rather than omitted.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)>  _
    Public Property key() As String
        Get
            Return Me.keyField
        End Get
        Set(ByVal value As String)
            Me.keyField = value
        End Set
    End Property

    ''' <summary>
    ''' Three states: Nothing writes a nil element, while True and False write their values. Reading
    ''' a nil element gives Nothing, distinct from False.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)>  _
    Public Property isHidden() As System.Nullable(Of Boolean)
        Get
            Return Me.isHiddenField
        End Get
        Set(ByVal value As System.Nullable(Of Boolean))
            Me.isHiddenField = value
        End Set
    End Property
End Class

''' <summary>
''' Goal, amount raised and gift aid match as Decimals, plus a percent as non-negative integer text.
''' The percent is stored as given, never computed from goal and raised. Example: goal 200 and
''' raised 50 could suggest 25, but percent holds whatever the document or the caller set.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"),  _
 System.SerializableAttribute(),  _
 System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://convio.com/crm/v1.0"),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Diagnostics.DebuggerStepThroughAttribute()>  _
Public Class fundraisingProgress

    Private goalField As Decimal

    Private raisedField As Decimal

    Private percentField As String

    Private giftAidMatchField As Decimal

    Public Property goal() As Decimal
        Get
            Return Me.goalField
        End Get
        Set(ByVal value As Decimal)
            Me.goalField = value
        End Set
    End Property

    Public Property raised() As Decimal
        Get
            Return Me.raisedField
        End Get
        Set(ByVal value As Decimal)
            Me.raisedField = value
        End Set
    End Property

    ''' <summary>
    ''' nonNegativeInteger on a String keeps the text as is. Parse it before any arithmetic.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute(DataType:="nonNegativeInteger")>  _
    Public Property percent() As String
        Get
            Return Me.percentField
        End Get
        Set(ByVal value As String)
            Me.percentField = value
        End Set
    End Property

    Public Property giftAidMatch() As Decimal
        Get
            Return Me.giftAidMatchField
        End Get
        Set(ByVal value As Decimal)
            Me.giftAidMatchField = value
        End Set
    End Property
End Class

''' <summary>
''' Amounts are Decimals and donation counts are integer text, all written every time since none
''' have presence flags. No total is derived here: totalAmountIncludingUnconfirmed is not computed
''' from the confirmed and unconfirmed parts, so callers needing consistency must check it
''' themselves.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"),  _
 System.SerializableAttribute(),  _
 System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://convio.com/crm/v1.0"),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Diagnostics.DebuggerStepThroughAttribute()>  _
Public Class fundraisingRecord

    Private minimumGoalField As Decimal

    Private personalGoalField As Decimal

    ''' <summary>
    ''' Stored separately from onlineAmount and the offline figures; no sum ties them together here.
    ''' </summary>
    Private amountRaisedField As Decimal

    Private onlineAmountField As Decimal

    Private offlineTotalAmountField As Decimal

    Private offlineConfirmedAmountField As Decimal

    Private offlineUnconfirmedAmountField As Decimal

    ''' <summary>
    ''' Example: offlineConfirmedAmount 30 and onlineAmount 70 do not set this to 100; it keeps only
    ''' what was assigned or read.
    ''' </summary>
    Private totalConfirmedAmountField As Decimal

    Private totalAmountIncludingUnconfirmedField As Decimal

    ''' <summary>
    ''' The six count properties are integer strings, so summing them needs a parse of each value
    ''' first.
    ''' </summary>
    Private onlineDonationCountField As String

    Private offlineTotalDonationCountField As String

    Private offlineConfirmedDonationCountField As String

    Private offlineUnconfirmedDonationCountField As String

    Private totalConfirmedDonationCountField As String

    Private totalDonationCountIncludingUnconfirmedField As String

    Public Property minimumGoal() As Decimal
        Get
            Return Me.minimumGoalField
        End Get
        Set(ByVal value As Decimal)
            Me.minimumGoalField = value
        End Set
    End Property

    Public Property personalGoal() As Decimal
        Get
            Return Me.personalGoalField
        End Get
        Set(ByVal value As Decimal)
            Me.personalGoalField = value
        End Set
    End Property

    Public Property amountRaised() As Decimal
        Get
            Return Me.amountRaisedField
        End Get
        Set(ByVal value As Decimal)
            Me.amountRaisedField = value
        End Set
    End Property

    Public Property onlineAmount() As Decimal
        Get
            Return Me.onlineAmountField
        End Get
        Set(ByVal value As Decimal)
            Me.onlineAmountField = value
        End Set
    End Property

    Public Property offlineTotalAmount() As Decimal
        Get
            Return Me.offlineTotalAmountField
        End Get
        Set(ByVal value As Decimal)
            Me.offlineTotalAmountField = value
        End Set
    End Property

    Public Property offlineConfirmedAmount() As Decimal
        Get
            Return Me.offlineConfirmedAmountField
        End Get
        Set(ByVal value As Decimal)
            Me.offlineConfirmedAmountField = value
        End Set
    End Property

    Public Property offlineUnconfirmedAmount() As Decimal
        Get
            Return Me.offlineUnconfirmedAmountField
        End Get
        Set(ByVal value As Decimal)
            Me.offlineUnconfirmedAmountField = value
        End Set
    End Property

    Public Property totalConfirmedAmount() As Decimal
        Get
            Return Me.totalConfirmedAmountField
        End Get
        Set(ByVal value As Decimal)
            Me.totalConfirmedAmountField = value
        End Set
    End Property

    Public Property totalAmountIncludingUnconfirmed() As Decimal
        Get
            Return Me.totalAmountIncludingUnconfirmedField
        End Get
        Set(ByVal value As Decimal)
            Me.totalAmountIncludingUnconfirmedField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlElementAttribute(DataType:="integer")>  _
    Public Property onlineDonationCount() As String
        Get
            Return Me.onlineDonationCountField
        End Get
        Set(ByVal value As String)
            Me.onlineDonationCountField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlElementAttribute(DataType:="integer")>  _
    Public Property offlineTotalDonationCount() As String
        Get
            Return Me.offlineTotalDonationCountField
        End Get
        Set(ByVal value As String)
            Me.offlineTotalDonationCountField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlElementAttribute(DataType:="integer")>  _
    Public Property offlineConfirmedDonationCount() As String
        Get
            Return Me.offlineConfirmedDonationCountField
        End Get
        Set(ByVal value As String)
            Me.offlineConfirmedDonationCountField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlElementAttribute(DataType:="integer")>  _
    Public Property offlineUnconfirmedDonationCount() As String
        Get
            Return Me.offlineUnconfirmedDonationCountField
        End Get
        Set(ByVal value As String)
            Me.offlineUnconfirmedDonationCountField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlElementAttribute(DataType:="integer")>  _
    Public Property totalConfirmedDonationCount() As String
        Get
            Return Me.totalConfirmedDonationCountField
        End Get
        Set(ByVal value As String)
            Me.totalConfirmedDonationCountField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlElementAttribute(DataType:="integer")>  _
    Public Property totalDonationCountIncludingUnconfirmed() As String
        Get
            Return Me.totalDonationCountIncludingUnconfirmedField
        End Get
        Set(ByVal value As String)
            Me.totalDonationCountIncludingUnconfirmedField = value
        End Set
    End Property
End Class

''' <summary>
''' Links an upsell object to a parameter name; both are references that are omitted when Nothing.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"),  _
 System.SerializableAttribute(),  _
 System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://convio.com/crm/v1.0"),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Diagnostics.DebuggerStepThroughAttribute()>  _
Public Class upsellParameter

    Private upsellField As upsell

    Private parameterNameField As String

    Public Property upsell() As upsell
        Get
            Return Me.upsellField
        End Get
        Set(ByVal value As upsell)
            Me.upsellField = value
        End Set
    End Property

    Public Property parameterName() As String
        Get
            Return Me.parameterNameField
        End Get
        Set(ByVal value As String)
            Me.parameterNameField = value
        End Set
    End Property
End Class

''' <summary>
''' Gives a fieldStatus for each constituent profile field. Element names follow the property names
''' exactly, underscores included, so first_name maps to a first_name element.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"),  _
 System.SerializableAttribute(),  _
 System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://convio.com/crm/v1.0"),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Diagnostics.DebuggerStepThroughAttribute()>  _
Public Class constituentFields

    ''' <summary>
    ''' Every field in this class has the same type. The XML element name alone, taken from the
    ''' property name, tells the entries apart.
    ''' </summary>
    Private prefixField As fieldStatus

    Private first_nameField As fieldStatus

    Private middle_nameField As fieldStatus

    Private last_nameField As fieldStatus

    Private suffixField As fieldStatus

    Private emailField As fieldStatus

    Private phoneField As fieldStatus

    Private genderField As fieldStatus

    Private employerField As fieldStatus

    Private occupationField As fieldStatus

    ''' <summary>
    ''' Underscore naming as with first_name: the element is birth_date, and renaming the property
    ''' would break the mapping.
    ''' </summary>
    Private birth_dateField As fieldStatus

    Private opt_inField As fieldStatus

    Private street1Field As fieldStatus

    Private street2Field As fieldStatus

    Private cityField As fieldStatus

    Private stateField As fieldStatus

    Private zipField As fieldStatus

    Private countryField As fieldStatus

    Public Property prefix() As fieldStatus
        Get
            Return Me.prefixField
        End Get
        Set(ByVal value As fieldStatus)
            Me.prefixField = value
        End Set
    End Property

    Public Property first_name() As fieldStatus
        Get
            Return Me.first_nameField
        End Get
        Set(ByVal value As fieldStatus)
            Me.first_nameField = value
        End Set
    End Property

    Public Property middle_name() As fieldStatus
        Get
            Return Me.middle_nameField
        End Get
        Set(ByVal value As fieldStatus)
            Me.middle_nameField = value
        End Set
    End Property

    Public Property last_name() As fieldStatus
        Get
            Return Me.last_nameField
        End Get
        Set(ByVal value As fieldStatus)
            Me.last_nameField = value
        End Set
    End Property

    Public Property suffix() As fieldStatus
        Get
            Return Me.suffixField
        End Get
        Set(ByVal value As fieldStatus)
            Me.suffixField = value
        End Set
    End Property

    Public Property email() As fieldStatus
        Get
            Return Me.emailField
        End Get
        Set(ByVal value As fieldStatus)
            Me.emailField = value
        End Set
    End Property

    Public Property phone() As fieldStatus
        Get
            Return Me.phoneField
        End Get
        Set(ByVal value As fieldStatus)
            Me.phoneField = value
        End Set
    End Property

    Public Property gender() As fieldStatus
        Get
            Return Me.genderField
        End Get
        Set(ByVal value As fieldStatus)
            Me.genderField = value
        End Set
    End Property

    Public Property employer() As fieldStatus
        Get
            Return Me.employerField
        End Get
        Set(ByVal value As fieldStatus)
            Me.employerField = value
        End Set
    End Property

    Public Property occupation() As fieldStatus
        Get
            Return Me.occupationField
        End Get
        Set(ByVal value As fieldStatus)
            Me.occupationField = value
        End Set
    End Property

    Public Property birth_date() As fieldStatus
        Get
            Return Me.birth_dateField
        End Get
        Set(ByVal value As fieldStatus)
            Me.birth_dateField = value
        End Set
    End Property

    Public Property opt_in() As fieldStatus
        Get
            Return Me.opt_inField
        End Get
        Set(ByVal value As fieldStatus)
            Me.opt_inField = value
        End Set
    End Property

    Public Property street1() As fieldStatus
        Get
            Return Me.street1Field
        End Get
        Set(ByVal value As fieldStatus)
            Me.street1Field = value
        End Set
    End Property

    Public Property street2() As fieldStatus
        Get
            Return Me.street2Field
        End Get
        Set(ByVal value As fieldStatus)
            Me.street2Field = value
        End Set
    End Property

    Public Property city() As fieldStatus
        Get
            Return Me.cityField
        End Get
        Set(ByVal value As fieldStatus)
            Me.cityField = value
        End Set
    End Property

    Public Property state() As fieldStatus
        Get
            Return Me.stateField
        End Get
        Set(ByVal value As fieldStatus)
            Me.stateField = value
        End Set
    End Property

    Public Property zip() As fieldStatus
        Get
            Return Me.zipField
        End Get
        Set(ByVal value As fieldStatus)
            Me.zipField = value
        End Set
    End Property

    Public Property country() As fieldStatus
        Get
            Return Me.countryField
        End Get
        Set(ByVal value As fieldStatus)
            Me.countryField = value
        End Set
    End Property
End Class
