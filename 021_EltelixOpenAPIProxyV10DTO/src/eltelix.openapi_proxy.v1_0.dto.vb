
''' <summary>
''' Maps registration-related XML elements in one schema namespace onto plain .NET classes that
''' XmlSerializer reads and writes. Each property only stores its value in a private backing field,
''' and the setters accept any value without checking it. The serializer fills the fields from an
''' XML document, or a caller fills them and the serializer writes XML. registrationRecord nests
''' teamInformation and companyInformation. registrationDocumentBody nests the string, date,
''' question, upsell and limit-warning types, and secondaryRegistrationDocumentBody extends it with
''' one more element. The attributes fix the wire shape: IsNullable turns Nothing into an xsi:nil
''' element, hidden Specified flags decide whether a value-type member is written at all, and
''' XmlText puts a wrapper's value in the element's text beside a required attribute.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://convio.com/crm/v1.0")>  _
Public Class participationTypeRequirement
    
    Private participationTypeField As participationType
    
    ''' <summary>
    ''' Backs waiver, which carries IsNullable. Nothing is written as an empty element marked
    ''' xsi:nil rather than left out, and a nil element read back gives Nothing.
    ''' </summary>
    Private waiverField As String
    
    ''' <summary>
    ''' A Decimal cannot be Nothing and has no Specified flag here, so minimumGoal is always
    ''' written. An instance that never set it sends 0, which a reader cannot tell apart from a real
    ''' zero goal.
    ''' </summary>
    Private minimumGoalField As Decimal
    
    Private constituentCreationFieldsField As constituentFields
    
    ''' <summary>
    ''' Backs availableUpsell, an array written with no wrapper element. Each entry becomes its own
    ''' sibling availableUpsell element, so {"4","7"} gives two elements, and a Nothing entry gives
    ''' an xsi:nil element in its place.
    ''' </summary>
    Private availableUpsellField() As String
    
    Public Property participationType() As participationType
        Get
            Return Me.participationTypeField
        End Get
        Set
            Me.participationTypeField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)>  _
    Public Property waiver() As String
        Get
            Return Me.waiverField
        End Get
        Set
            Me.waiverField = value
        End Set
    End Property
    
    Public Property minimumGoal() As Decimal
        Get
            Return Me.minimumGoalField
        End Get
        Set
            Me.minimumGoalField = value
        End Set
    End Property
    
    Public Property constituentCreationFields() As constituentFields
        Get
            Return Me.constituentCreationFieldsField
        End Get
        Set
            Me.constituentCreationFieldsField = value
        End Set
    End Property
    
    ''' <summary>
    ''' The integer data type applies to each item. The entries stay strings, so digits of any
    ''' length are stored without numeric conversion, and callers parse them when they need numbers.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute("availableUpsell", DataType:="integer", IsNullable:=true)>  _
    Public Property availableUpsell() As String()
        Get
            Return Me.availableUpsellField
        End Get
        Set
            Me.availableUpsellField = value
        End Set
    End Property
End Class

''' <summary>
''' Holds the company details attached to a registrationRecord. Its two Boolean members are always
''' serialized, while companyId is left out when Nothing because it is not marked nullable.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://convio.com/crm/v1.0")>  _
Public Class companyInformation
    
    ''' <summary>
    ''' Neither Boolean here has a Specified flag, so an unset flag is written as false and a reader
    ''' cannot tell it from an explicit false.
    ''' </summary>
    Private isCompanyCoordinatorField As Boolean
    
    ''' <summary>
    ''' A String typed as xs:integer. Without IsNullable, Nothing omits the element instead of
    ''' writing a nil one, unlike recruitingGoal in teamInformation.
    ''' </summary>
    Private companyIdField As String
    
    Private companyTypeField As companyType
    
    Private isRootCompanyField As Boolean
    
    Public Property isCompanyCoordinator() As Boolean
        Get
            Return Me.isCompanyCoordinatorField
        End Get
        Set
            Me.isCompanyCoordinatorField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlElementAttribute(DataType:="integer")>  _
    Public Property companyId() As String
        Get
            Return Me.companyIdField
        End Get
        Set
            Me.companyIdField = value
        End Set
    End Property
    
    Public Property companyType() As companyType
        Get
            Return Me.companyTypeField
        End Get
        Set
            Me.companyTypeField = value
        End Set
    End Property
    
    Public Property isRootCompany() As Boolean
        Get
            Return Me.isRootCompanyField
        End Get
        Set
            Me.isRootCompanyField = value
        End Set
    End Property
End Class

''' <summary>
''' All three members are nullable strings, so a fresh instance serializes as three xsi:nil child
''' elements rather than an empty teamInformation element.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://convio.com/crm/v1.0")>  _
Public Class teamInformation
    
    Private passwordField As String
    
    Private divisionNameField As String
    
    Private recruitingGoalField As String
    
    <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)>  _
    Public Property password() As String
        Get
            Return Me.passwordField
        End Get
        Set
            Me.passwordField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)>  _
    Public Property divisionName() As String
        Get
            Return Me.divisionNameField
        End Get
        Set
            Me.divisionNameField = value
        End Set
    End Property
    
    ''' <summary>
    ''' recruitingGoal is a String typed as integer, so it can be nil when Nothing. The setter
    ''' stores any text, even "ten", without checking that it is numeric.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute(DataType:="integer", IsNullable:=true)>  _
    Public Property recruitingGoal() As String
        Get
            Return Me.recruitingGoalField
        End Get
        Set
            Me.recruitingGoalField = value
        End Set
    End Property
End Class

''' <summary>
''' Flat snapshot of one registration: IDs as integer strings, money as Decimal, flags as Boolean,
''' plus nested team and company blocks. Every value-type member is always written, so unset members
''' appear as 0, false or DateTime.MinValue.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://convio.com/crm/v1.0")>  _
Public Class registrationRecord
    
    ''' <summary>
    ''' None of the Decimal amounts (addonsTotal, extraGift, feePaid, goal) has a Specified flag, so
    ''' 0 is sent both for a genuine zero and for a value never set.
    ''' </summary>
    Private addonsTotalField As Decimal
    
    Private consIdField As String
    
    ''' <summary>
    ''' Backs [date]. With no DataType the Date is written as a full xs:dateTime, and an unset field
    ''' writes DateTime.MinValue.
    ''' </summary>
    Private dateField As Date
    
    Private emergencyNameField As String
    
    Private emergencyPhoneField As String
    
    Private extraGiftField As Decimal
    
    Private feePaidField As Decimal
    
    Private eventIdField As String
    
    Private goalField As Decimal
    
    Private parentRegistrationIdField As String
    
    Private participationTypeIdField As String
    
    Private pledgeIdField As String
    
    Private raceNumberField As String
    
    Private registrationIdField As String
    
    Private shortcutIdField As String
    
    Private teamIdField As String
    
    Private tentIdField As String
    
    Private tentmateConsIdField As String
    
    Private tentmateStatusField As String
    
    ''' <summary>
    ''' The Boolean flags in this record (tentingAllowed, aTeamCaptain, privatePage,
    ''' receiveGiftNotification, selfDonor) are always written, and each reads as false when its
    ''' element is missing.
    ''' </summary>
    Private tentingAllowedField As Boolean
    
    Private transactionIdField As String
    
    Private aTeamCaptainField As Boolean
    
    Private privatePageField As Boolean
    
    Private flowStepField As String
    
    ''' <summary>
    ''' checkinStatus has no DataType, so it is plain string text, unlike tentmateStatus, which is
    ''' marked integer.
    ''' </summary>
    Private checkinStatusField As String
    
    ''' <summary>
    ''' teamInformation and companyInformation carry IsNullable, so a record with no team still
    ''' writes a teamInformation element marked xsi:nil rather than omitting it.
    ''' </summary>
    Private teamInformationField As teamInformation
    
    Private companyInformationField As companyInformation
    
    Private receiveGiftNotificationField As Boolean
    
    Private selfDonorField As Boolean
    
    ''' <summary>
    ''' Nullable(Of Boolean) with IsNullable but no Specified flag gives two wire states. Nothing
    ''' writes xsi:nil and True or False writes the value, so the element is never left out.
    ''' </summary>
    Private previousEventParticipantField As System.Nullable(Of Boolean)
    
    ''' <summary>
    ''' lastPC2Login is nonNegativeInteger in the schema but kept as a String, so the setter does
    ''' not stop a negative or non-numeric value.
    ''' </summary>
    Private lastPC2LoginField As String
    
    Private screennameField As String
    
    ''' <summary>
    ''' Follows the same two-state rule as previousEventParticipant. In registrationDocumentBody,
    ''' anonymous also has a Specified flag, which adds a third, omitted state.
    ''' </summary>
    Private anonymousField As System.Nullable(Of Boolean)
    
    Public Property addonsTotal() As Decimal
        Get
            Return Me.addonsTotalField
        End Get
        Set
            Me.addonsTotalField = value
        End Set
    End Property
    
    ''' <summary>
    ''' Every ID marked integer in this record is a String without IsNullable. Nothing drops the
    ''' element, and no numeric check happens in the setter.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute(DataType:="integer")>  _
    Public Property consId() As String
        Get
            Return Me.consIdField
        End Get
        Set
            Me.consIdField = value
        End Set
    End Property
    
    ''' <summary>
    ''' The brackets escape Date, a Visual Basic keyword, while the XML element is still named date.
    ''' </summary>
    Public Property [date]() As Date
        Get
            Return Me.dateField
        End Get
        Set
            Me.dateField = value
        End Set
    End Property
    
    Public Property emergencyName() As String
        Get
            Return Me.emergencyNameField
        End Get
        Set
            Me.emergencyNameField = value
        End Set
    End Property
    
    Public Property emergencyPhone() As String
        Get
            Return Me.emergencyPhoneField
        End Get
        Set
            Me.emergencyPhoneField = value
        End Set
    End Property
    
    Public Property extraGift() As Decimal
        Get
            Return Me.extraGiftField
        End Get
        Set
            Me.extraGiftField = value
        End Set
    End Property
    
    Public Property feePaid() As Decimal
        Get
            Return Me.feePaidField
        End Get
        Set
            Me.feePaidField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlElementAttribute(DataType:="integer")>  _
    Public Property eventId() As String
        Get
            Return Me.eventIdField
        End Get
        Set
            Me.eventIdField = value
        End Set
    End Property
    
    Public Property goal() As Decimal
        Get
            Return Me.goalField
        End Get
        Set
            Me.goalField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlElementAttribute(DataType:="integer")>  _
    Public Property parentRegistrationId() As String
        Get
            Return Me.parentRegistrationIdField
        End Get
        Set
            Me.parentRegistrationIdField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlElementAttribute(DataType:="integer")>  _
    Public Property participationTypeId() As String
        Get
            Return Me.participationTypeIdField
        End Get
        Set
            Me.participationTypeIdField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlElementAttribute(DataType:="integer")>  _
    Public Property pledgeId() As String
        Get
            Return Me.pledgeIdField
        End Get
        Set
            Me.pledgeIdField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlElementAttribute(DataType:="integer")>  _
    Public Property raceNumber() As String
        Get
            Return Me.raceNumberField
        End Get
        Set
            Me.raceNumberField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlElementAttribute(DataType:="integer")>  _
    Public Property registrationId() As String
        Get
            Return Me.registrationIdField
        End Get
        Set
            Me.registrationIdField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlElementAttribute(DataType:="integer")>  _
    Public Property shortcutId() As String
        Get
            Return Me.shortcutIdField
        End Get
        Set
            Me.shortcutIdField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlElementAttribute(DataType:="integer")>  _
    Public Property teamId() As String
        Get
            Return Me.teamIdField
        End Get
        Set
            Me.teamIdField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlElementAttribute(DataType:="integer")>  _
    Public Property tentId() As String
        Get
            Return Me.tentIdField
        End Get
        Set
            Me.tentIdField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlElementAttribute(DataType:="integer")>  _
    Public Property tentmateConsId() As String
        Get
            Return Me.tentmateConsIdField
        End Get
        Set
            Me.tentmateConsIdField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlElementAttribute(DataType:="integer")>  _
    Public Property tentmateStatus() As String
        Get
            Return Me.tentmateStatusField
        End Get
        Set
            Me.tentmateStatusField = value
        End Set
    End Property
    
    Public Property tentingAllowed() As Boolean
        Get
            Return Me.tentingAllowedField
        End Get
        Set
            Me.tentingAllowedField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlElementAttribute(DataType:="integer")>  _
    Public Property transactionId() As String
        Get
            Return Me.transactionIdField
        End Get
        Set
            Me.transactionIdField = value
        End Set
    End Property
    
    Public Property aTeamCaptain() As Boolean
        Get
            Return Me.aTeamCaptainField
        End Get
        Set
            Me.aTeamCaptainField = value
        End Set
    End Property
    
    Public Property privatePage() As Boolean
        Get
            Return Me.privatePageField
        End Get
        Set
            Me.privatePageField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlElementAttribute(DataType:="integer")>  _
    Public Property flowStep() As String
        Get
            Return Me.flowStepField
        End Get
        Set
            Me.flowStepField = value
        End Set
    End Property
    
    Public Property checkinStatus() As String
        Get
            Return Me.checkinStatusField
        End Get
        Set
            Me.checkinStatusField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)>  _
    Public Property teamInformation() As teamInformation
        Get
            Return Me.teamInformationField
        End Get
        Set
            Me.teamInformationField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)>  _
    Public Property companyInformation() As companyInformation
        Get
            Return Me.companyInformationField
        End Get
        Set
            Me.companyInformationField = value
        End Set
    End Property
    
    Public Property receiveGiftNotification() As Boolean
        Get
            Return Me.receiveGiftNotificationField
        End Get
        Set
            Me.receiveGiftNotificationField = value
        End Set
    End Property
    
    Public Property selfDonor() As Boolean
        Get
            Return Me.selfDonorField
        End Get
        Set
            Me.selfDonorField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)>  _
    Public Property previousEventParticipant() As System.Nullable(Of Boolean)
        Get
            Return Me.previousEventParticipantField
        End Get
        Set
            Me.previousEventParticipantField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlElementAttribute(DataType:="nonNegativeInteger")>  _
    Public Property lastPC2Login() As String
        Get
            Return Me.lastPC2LoginField
        End Get
        Set
            Me.lastPC2LoginField = value
        End Set
    End Property
    
    Public Property screenname() As String
        Get
            Return Me.screennameField
        End Get
        Set
            Me.screennameField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)>  _
    Public Property anonymous() As System.Nullable(Of Boolean)
        Get
            Return Me.anonymousField
        End Get
        Set
            Me.anonymousField = value
        End Set
    End Property
End Class

''' <summary>
''' Wraps a Boolean as element text with an optional required attribute. Value True with required
''' and requiredSpecified both True writes the element as required="true" with text true.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://convio.com/crm/v1.0")>  _
Public Class registrationDocumentBooleanField
    
    Private requiredField As Boolean
    
    ''' <summary>
    ''' required is a value type, so XmlSerializer uses requiredSpecified to decide whether to write
    ''' the attribute. Left False, it drops the attribute even when required is True; on reading,
    ''' the serializer sets it True when the attribute is present.
    ''' </summary>
    Private requiredFieldSpecified As Boolean
    
    Private valueField As Boolean
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property required() As Boolean
        Get
            Return Me.requiredField
        End Get
        Set
            Me.requiredField = value
        End Set
    End Property
    
    ''' <summary>
    ''' XmlIgnore keeps this flag out of the XML. Its only job is to switch the required attribute
    ''' on or off, so set it together with required.
    ''' </summary>
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property requiredSpecified() As Boolean
        Get
            Return Me.requiredFieldSpecified
        End Get
        Set
            Me.requiredFieldSpecified = value
        End Set
    End Property
    
    ''' <summary>
    ''' XmlText makes Value the element's content instead of a child element. As a Boolean with no
    ''' Specified flag it is always written, so an untouched wrapper sends false.
    ''' </summary>
    <System.Xml.Serialization.XmlTextAttribute()>  _
    Public Property Value() As Boolean
        Get
            Return Me.valueField
        End Get
        Set
            Me.valueField = value
        End Set
    End Property
End Class

''' <summary>
''' Gift details in which the amount is free text and both flags are optional. isPublic and
''' isAnonymous reach the XML only when their Specified partner is True.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://convio.com/crm/v1.0")>  _
Public Class registrationDocumentAdditionalGift
    
    ''' <summary>
    ''' amount has no DataType, so unlike the integer-typed IDs it carries arbitrary text, and
    ''' Nothing is sent as xsi:nil.
    ''' </summary>
    Private amountField As String
    
    Private isPublicField As Boolean
    
    ''' <summary>
    ''' With isPublicSpecified False the isPublic element is omitted, so setting isPublic to True
    ''' alone produces no element. Deserialization sets the flag True when the element appears.
    ''' </summary>
    Private isPublicFieldSpecified As Boolean
    
    Private isAnonymousField As Boolean
    
    ''' <summary>
    ''' Same switch for isAnonymous: leave it False and the isAnonymous value is not written.
    ''' </summary>
    Private isAnonymousFieldSpecified As Boolean
    
    <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)>  _
    Public Property amount() As String
        Get
            Return Me.amountField
        End Get
        Set
            Me.amountField = value
        End Set
    End Property
    
    Public Property isPublic() As Boolean
        Get
            Return Me.isPublicField
        End Get
        Set
            Me.isPublicField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property isPublicSpecified() As Boolean
        Get
            Return Me.isPublicFieldSpecified
        End Get
        Set
            Me.isPublicFieldSpecified = value
        End Set
    End Property
    
    Public Property isAnonymous() As Boolean
        Get
            Return Me.isAnonymousField
        End Get
        Set
            Me.isAnonymousField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property isAnonymousSpecified() As Boolean
        Get
            Return Me.isAnonymousFieldSpecified
        End Get
        Set
            Me.isAnonymousFieldSpecified = value
        End Set
    End Property
End Class

''' <summary>
''' One upsell choice. id is omitted when Nothing, optionId is sent as xsi:nil when Nothing, and
''' purchase is always sent.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://convio.com/crm/v1.0")>  _
Public Class registrationDocumentUpsell
    
    Private idField As String
    
    Private optionIdField As String
    
    Private purchaseField As Boolean
    
    <System.Xml.Serialization.XmlElementAttribute(DataType:="integer")>  _
    Public Property id() As String
        Get
            Return Me.idField
        End Get
        Set
            Me.idField = value
        End Set
    End Property
    
    ''' <summary>
    ''' optionId is nullable while id is not, so a choice without an option still serializes an
    ''' explicit nil optionId element.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute(DataType:="integer", IsNullable:=true)>  _
    Public Property optionId() As String
        Get
            Return Me.optionIdField
        End Get
        Set
            Me.optionIdField = value
        End Set
    End Property
    
    ''' <summary>
    ''' purchase has no Specified flag, so leaving it unset cannot be told from declining: both
    ''' write false.
    ''' </summary>
    Public Property purchase() As Boolean
        Get
            Return Me.purchaseField
        End Get
        Set
            Me.purchaseField = value
        End Set
    End Property
End Class

''' <summary>
''' A registration question with its answers; response can hold several values, and each becomes its
''' own element.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://convio.com/crm/v1.0")>  _
Public Class registrationDocumentQuestion
    
    Private idField As String
    
    Private typeField As registrationDocumentQuestionType
    
    ''' <summary>
    ''' Backs an unwrapped array, so {"a","b"} becomes two sibling response elements in that order.
    ''' IsNullable applies to each item, so a Nothing entry is written as a nil response element.
    ''' </summary>
    Private responseField() As String
    
    Private keyField As String
    
    ''' <summary>
    ''' hidden has no Specified flag, so it is always present: nil when Nothing, otherwise true or
    ''' false.
    ''' </summary>
    Private hiddenField As System.Nullable(Of Boolean)
    
    ''' <summary>
    ''' questionRequired defaults to false and is always written; there is no way to leave it out.
    ''' </summary>
    Private questionRequiredField As Boolean
    
    ''' <summary>
    ''' id is integer-typed and not nullable, so a question with no id drops the id element rather
    ''' than sending nil.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute(DataType:="integer")>  _
    Public Property id() As String
        Get
            Return Me.idField
        End Get
        Set
            Me.idField = value
        End Set
    End Property
    
    Public Property type() As registrationDocumentQuestionType
        Get
            Return Me.typeField
        End Get
        Set
            Me.typeField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlElementAttribute("response", IsNullable:=true)>  _
    Public Property response() As String()
        Get
            Return Me.responseField
        End Get
        Set
            Me.responseField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)>  _
    Public Property key() As String
        Get
            Return Me.keyField
        End Get
        Set
            Me.keyField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)>  _
    Public Property hidden() As System.Nullable(Of Boolean)
        Get
            Return Me.hiddenField
        End Get
        Set
            Me.hiddenField = value
        End Set
    End Property
    
    Public Property questionRequired() As Boolean
        Get
            Return Me.questionRequiredField
        End Get
        Set
            Me.questionRequiredField = value
        End Set
    End Property
End Class

''' <summary>
''' Same wrapper shape as registrationDocumentBooleanField, but the element text holds a date.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://convio.com/crm/v1.0")>  _
Public Class registrationDocumentDateField
    
    Private requiredField As Boolean
    
    Private requiredFieldSpecified As Boolean
    
    Private valueField As Date
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property required() As Boolean
        Get
            Return Me.requiredField
        End Get
        Set
            Me.requiredField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property requiredSpecified() As Boolean
        Get
            Return Me.requiredFieldSpecified
        End Get
        Set
            Me.requiredFieldSpecified = value
        End Set
    End Property
    
    ''' <summary>
    ''' DataType date writes only the calendar day, so a Date carrying 14:30 is sent without its
    ''' time of day, and that time is lost on a round trip. An unset Value sends DateTime.MinValue's
    ''' day.
    ''' </summary>
    <System.Xml.Serialization.XmlTextAttribute(DataType:="date")>  _
    Public Property Value() As Date
        Get
            Return Me.valueField
        End Get
        Set
            Me.valueField = value
        End Set
    End Property
End Class

''' <summary>
''' String wrapper used for most registrationDocumentBody inputs. The text is the element content
''' and required is an optional attribute, switched by requiredSpecified as in the Boolean wrapper.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://convio.com/crm/v1.0")>  _
Public Class registrationDocumentStringField
    
    Private requiredField As Boolean
    
    Private requiredFieldSpecified As Boolean
    
    Private valueField As String
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property required() As Boolean
        Get
            Return Me.requiredField
        End Get
        Set
            Me.requiredField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property requiredSpecified() As Boolean
        Get
            Return Me.requiredFieldSpecified
        End Get
        Set
            Me.requiredFieldSpecified = value
        End Set
    End Property
    
    ''' <summary>
    ''' Value is a reference type, so when it is Nothing no text is written and the element is
    ''' emitted with no content.
    ''' </summary>
    <System.Xml.Serialization.XmlTextAttribute()>  _
    Public Property Value() As String
        Get
            Return Me.valueField
        End Get
        Set
            Me.valueField = value
        End Set
    End Property
End Class

''' <summary>
''' Carries a warning about registration capacity, with the limit and the current count as integer
''' strings.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://convio.com/crm/v1.0")>  _
Public Class registrationLimitWarning
    
    Private typeField As registrationLimitWarningType
    
    Private messageField As String
    
    ''' <summary>
    ''' Both counts are Strings, so compare them only after parsing. As text "100" orders before
    ''' "20", so a string comparison would misjudge whether the count has reached the limit.
    ''' </summary>
    Private registrationLimitField As String
    
    Private currentRegistrationsField As String
    
    Public Property type() As registrationLimitWarningType
        Get
            Return Me.typeField
        End Get
        Set
            Me.typeField = value
        End Set
    End Property
    
    Public Property message() As String
        Get
            Return Me.messageField
        End Get
        Set
            Me.messageField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlElementAttribute(DataType:="integer")>  _
    Public Property registrationLimit() As String
        Get
            Return Me.registrationLimitField
        End Get
        Set
            Me.registrationLimitField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlElementAttribute(DataType:="integer")>  _
    Public Property currentRegistrations() As String
        Get
            Return Me.currentRegistrationsField
        End Get
        Set
            Me.currentRegistrationsField = value
        End Set
    End Property
End Class

''' <summary>
''' Base shape of a registration document: identity, codes, waiver and goal as simple elements,
''' contact fields as wrappers with a required flag, and repeated question and upsell elements.
''' XmlInclude registers the two named types with the serializer, so an instance of either held in a
''' registrationDocumentBody reference is written with xsi:type naming its real type and read back
''' as that type.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://convio.com/crm/v1.0"),  _
 System.Xml.Serialization.XmlIncludeAttribute(GetType(primaryRegistrationDocumentBody)),  _
 System.Xml.Serialization.XmlIncludeAttribute(GetType(secondaryRegistrationDocumentBody))>  _
Public Class registrationDocumentBody
    
    ''' <summary>
    ''' registrationLimitWarning has no IsNullable, so when Nothing the element is omitted, not sent
    ''' as nil.
    ''' </summary>
    Private registrationLimitWarningField As registrationLimitWarning
    
    Private partTypeIdField As String
    
    ''' <summary>
    ''' consId here is nonNegativeInteger and nullable, while registrationRecord.consId is integer
    ''' and not nullable. The two therefore follow different rules when the value is Nothing.
    ''' </summary>
    Private consIdField As String
    
    Private memberIdField As String
    
    Private usernameField As String
    
    Private promoCodeField As String
    
    Private discountCodeField As String
    
    Private fundraisingGoalField As String
    
    ''' <summary>
    ''' acceptWaiver combines Nullable, IsNullable and a Specified flag, giving three wire states.
    ''' Specified False omits the element, Specified True with Nothing writes xsi:nil, and Specified
    ''' True with a value writes true or false.
    ''' </summary>
    Private acceptWaiverField As System.Nullable(Of Boolean)
    
    Private acceptWaiverFieldSpecified As Boolean
    
    ''' <summary>
    ''' Contact fields use wrappers so each one can say whether it is required. A wrapper set to
    ''' Nothing is written as a nil element, while a wrapper whose Value is Nothing writes an
    ''' element with no text.
    ''' </summary>
    Private emailField As registrationDocumentStringField
    
    Private titleField As registrationDocumentStringField
    
    Private firstNameField As registrationDocumentStringField
    
    Private middleNameField As registrationDocumentStringField
    
    Private lastNameField As registrationDocumentStringField
    
    Private suffixField As registrationDocumentStringField
    
    Private professionalSuffixField As registrationDocumentStringField
    
    Private street1Field As registrationDocumentStringField
    
    Private street2Field As registrationDocumentStringField
    
    Private street3Field As registrationDocumentStringField
    
    Private cityField As registrationDocumentStringField
    
    Private stateProvField As registrationDocumentStringField
    
    Private countyField As registrationDocumentStringField
    
    Private postalCodeField As registrationDocumentStringField
    
    Private countryField As registrationDocumentStringField
    
    Private phoneNumberField As registrationDocumentStringField
    
    ''' <summary>
    ''' dateOfBirth uses the date wrapper, so only the day part of the birth date is carried.
    ''' </summary>
    Private dateOfBirthField As registrationDocumentDateField
    
    Private genderField As registrationDocumentStringField
    
    Private employerNameField As registrationDocumentStringField
    
    Private occupationField As registrationDocumentStringField
    
    ''' <summary>
    ''' anonymous follows the same three-state rule as acceptWaiver. Check anonymousSpecified before
    ''' trusting the value, since after deserialization a False flag means the element was absent.
    ''' </summary>
    Private anonymousField As System.Nullable(Of Boolean)
    
    Private anonymousFieldSpecified As Boolean
    
    Private screenNameField As registrationDocumentStringField
    
    ''' <summary>
    ''' question and upsell are unwrapped arrays, written as one repeated question or upsell element
    ''' per entry with no enclosing list element. An array left as Nothing writes none.
    ''' </summary>
    Private questionField() As registrationDocumentQuestion
    
    Private upsellField() As registrationDocumentUpsell
    
    ''' <summary>
    ''' registrationFee, like fundraisingGoal, is a plain string with no DataType, so any text,
    ''' including a decimal amount, is passed through as given.
    ''' </summary>
    Private registrationFeeField As String
    
    Public Property registrationLimitWarning() As registrationLimitWarning
        Get
            Return Me.registrationLimitWarningField
        End Get
        Set
            Me.registrationLimitWarningField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlElementAttribute(DataType:="integer")>  _
    Public Property partTypeId() As String
        Get
            Return Me.partTypeIdField
        End Get
        Set
            Me.partTypeIdField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlElementAttribute(DataType:="nonNegativeInteger", IsNullable:=true)>  _
    Public Property consId() As String
        Get
            Return Me.consIdField
        End Get
        Set
            Me.consIdField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)>  _
    Public Property memberId() As String
        Get
            Return Me.memberIdField
        End Get
        Set
            Me.memberIdField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)>  _
    Public Property username() As String
        Get
            Return Me.usernameField
        End Get
        Set
            Me.usernameField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)>  _
    Public Property promoCode() As String
        Get
            Return Me.promoCodeField
        End Get
        Set
            Me.promoCodeField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)>  _
    Public Property discountCode() As String
        Get
            Return Me.discountCodeField
        End Get
        Set
            Me.discountCodeField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)>  _
    Public Property fundraisingGoal() As String
        Get
            Return Me.fundraisingGoalField
        End Get
        Set
            Me.fundraisingGoalField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)>  _
    Public Property acceptWaiver() As System.Nullable(Of Boolean)
        Get
            Return Me.acceptWaiverField
        End Get
        Set
            Me.acceptWaiverField = value
        End Set
    End Property
    
    ''' <summary>
    ''' Setting acceptWaiver alone does not send it; acceptWaiverSpecified must also be True, and
    ''' the serializer sets it True on reading when the element is present.
    ''' </summary>
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property acceptWaiverSpecified() As Boolean
        Get
            Return Me.acceptWaiverFieldSpecified
        End Get
        Set
            Me.acceptWaiverFieldSpecified = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)>  _
    Public Property email() As registrationDocumentStringField
        Get
            Return Me.emailField
        End Get
        Set
            Me.emailField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)>  _
    Public Property title() As registrationDocumentStringField
        Get
            Return Me.titleField
        End Get
        Set
            Me.titleField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)>  _
    Public Property firstName() As registrationDocumentStringField
        Get
            Return Me.firstNameField
        End Get
        Set
            Me.firstNameField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)>  _
    Public Property middleName() As registrationDocumentStringField
        Get
            Return Me.middleNameField
        End Get
        Set
            Me.middleNameField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)>  _
    Public Property lastName() As registrationDocumentStringField
        Get
            Return Me.lastNameField
        End Get
        Set
            Me.lastNameField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)>  _
    Public Property suffix() As registrationDocumentStringField
        Get
            Return Me.suffixField
        End Get
        Set
            Me.suffixField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)>  _
    Public Property professionalSuffix() As registrationDocumentStringField
        Get
            Return Me.professionalSuffixField
        End Get
        Set
            Me.professionalSuffixField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)>  _
    Public Property street1() As registrationDocumentStringField
        Get
            Return Me.street1Field
        End Get
        Set
            Me.street1Field = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)>  _
    Public Property street2() As registrationDocumentStringField
        Get
            Return Me.street2Field
        End Get
        Set
            Me.street2Field = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)>  _
    Public Property street3() As registrationDocumentStringField
        Get
            Return Me.street3Field
        End Get
        Set
            Me.street3Field = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)>  _
    Public Property city() As registrationDocumentStringField
        Get
            Return Me.cityField
        End Get
        Set
            Me.cityField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)>  _
    Public Property stateProv() As registrationDocumentStringField
        Get
            Return Me.stateProvField
        End Get
        Set
            Me.stateProvField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)>  _
    Public Property county() As registrationDocumentStringField
        Get
            Return Me.countyField
        End Get
        Set
            Me.countyField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)>  _
    Public Property postalCode() As registrationDocumentStringField
        Get
            Return Me.postalCodeField
        End Get
        Set
            Me.postalCodeField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)>  _
    Public Property country() As registrationDocumentStringField
        Get
            Return Me.countryField
        End Get
        Set
            Me.countryField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)>  _
    Public Property phoneNumber() As registrationDocumentStringField
        Get
            Return Me.phoneNumberField
        End Get
        Set
            Me.phoneNumberField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)>  _
    Public Property dateOfBirth() As registrationDocumentDateField
        Get
            Return Me.dateOfBirthField
        End Get
        Set
            Me.dateOfBirthField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)>  _
    Public Property gender() As registrationDocumentStringField
        Get
            Return Me.genderField
        End Get
        Set
            Me.genderField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)>  _
    Public Property employerName() As registrationDocumentStringField
        Get
            Return Me.employerNameField
        End Get
        Set
            Me.employerNameField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)>  _
    Public Property occupation() As registrationDocumentStringField
        Get
            Return Me.occupationField
        End Get
        Set
            Me.occupationField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)>  _
    Public Property anonymous() As System.Nullable(Of Boolean)
        Get
            Return Me.anonymousField
        End Get
        Set
            Me.anonymousField = value
        End Set
    End Property
    
    ''' <summary>
    ''' Set this to True together with anonymous; otherwise the anonymous element is left out even
    ''' when it holds a value.
    ''' </summary>
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property anonymousSpecified() As Boolean
        Get
            Return Me.anonymousFieldSpecified
        End Get
        Set
            Me.anonymousFieldSpecified = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)>  _
    Public Property screenName() As registrationDocumentStringField
        Get
            Return Me.screenNameField
        End Get
        Set
            Me.screenNameField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlElementAttribute("question")>  _
    Public Property question() As registrationDocumentQuestion()
        Get
            Return Me.questionField
        End Get
        Set
            Me.questionField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlElementAttribute("upsell")>  _
    Public Property upsell() As registrationDocumentUpsell()
        Get
            Return Me.upsellField
        End Get
        Set
            Me.upsellField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)>  _
    Public Property registrationFee() As String
        Get
            Return Me.registrationFeeField
        End Get
        Set
            Me.registrationFeeField = value
        End Set
    End Property
End Class

''' <summary>
''' Adds a relationship element to the base body. The serializer writes every inherited element
''' first and then relationship, and the base type's XmlInclude lets this type stand wherever a
''' registrationDocumentBody is expected.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://convio.com/crm/v1.0")>  _
Public Class secondaryRegistrationDocumentBody
    Inherits registrationDocumentBody
    
    ''' <summary>
    ''' relationship is nullable, so a body with no relationship still writes a nil relationship
    ''' element after the inherited ones.
    ''' </summary>
    Private relationshipField As String
    
    <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)>  _
    Public Property relationship() As String
        Get
            Return Me.relationshipField
        End Get
        Set
            Me.relationshipField = value
        End Set
    End Property
End Class
