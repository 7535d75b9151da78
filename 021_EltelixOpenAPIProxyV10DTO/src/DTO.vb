' Plain data classes that carry CRM records as XML: notes and interactions, transaction details
' and summaries, recurring gifts, memberships, giving totals, bags of custom fields, and school
' records. Each class maps onto a schema type through System.Xml.Serialization attributes and does
' no work of its own. An XmlSerializer reads and writes every public property, and it nests
' objects where one class holds another: an interaction holds a note, and a transactionDetail
' holds a transactionDetailDonation, which holds campaign, form and level identities. No state is
' shared between instances. Where a value has a companion property ending in Specified, that flag
' decides whether the element is written, so callers must set both.
Imports System.ComponentModel
Imports System.Xml
Imports System.Xml.Serialization


''' <summary>
''' Holds one note record. Each identifier is a String typed as nonNegativeInteger in XML, so digits
''' pass through as text and nothing here checks that a value is numeric. The two Date members and
''' the two enum members are value types with no Specified companion. They are therefore always
''' written, and an unset one goes out as its default value rather than being left out.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://convio.com/crm/v1.0")>  _
Public Class note
    
    Private noteIdField As String
    
    ''' <summary>
    ''' Enum-typed field. A new instance holds the enum's zero member, and that member is serialized
    ''' like any value chosen on purpose, so "not set" cannot be told apart from the zero choice.
    ''' </summary>
    Private typeField As noteType
    
    ''' <summary>
    ''' A second enum beside type. The serializer writes each one independently, and nothing here
    ''' keeps the two consistent with each other.
    ''' </summary>
    Private typeOfConsNoteField As consNoteType
    
    Private consIdField As String
    
    Private categoryIdField As String
    
    Private createdByField As String
    
    Private creationDateField As Date
    
    Private modifiedByField As String
    
    Private modifiedDateField As Date
    
    Private interactionIdField As String
    
    Private subjectField As String
    
    Private textField As String
    
    ''' <summary>
    ''' The schema's integer types are unbounded, so the value is held as text instead of a .NET
    ''' integer. A twenty-digit id therefore round-trips exactly, but callers must parse it
    ''' themselves before doing arithmetic, and a non-numeric string is not rejected by this class.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute(DataType:="nonNegativeInteger")>  _
    Public Property noteId() As String
        Get
            Return Me.noteIdField
        End Get
        Set
            Me.noteIdField = value
        End Set
    End Property
    
    Public Property type() As noteType
        Get
            Return Me.typeField
        End Get
        Set
            Me.typeField = value
        End Set
    End Property
    
    Public Property typeOfConsNote() As consNoteType
        Get
            Return Me.typeOfConsNoteField
        End Get
        Set
            Me.typeOfConsNoteField = value
        End Set
    End Property
    
    ''' <summary>
    ''' Links the note to a constituent by id. A Nothing value omits the element because IsNullable
    ''' is left false.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute(DataType:="nonNegativeInteger")>  _
    Public Property consId() As String
        Get
            Return Me.consIdField
        End Get
        Set
            Me.consIdField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlElementAttribute(DataType:="nonNegativeInteger")>  _
    Public Property categoryId() As String
        Get
            Return Me.categoryIdField
        End Get
        Set
            Me.categoryIdField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlElementAttribute(DataType:="nonNegativeInteger")>  _
    Public Property createdBy() As String
        Get
            Return Me.createdByField
        End Get
        Set
            Me.createdByField = value
        End Set
    End Property
    
    ''' <summary>
    ''' A plain Date with no DataType is written with both the calendar day and the time of day.
    ''' Compare the DataType "date" members in recurringGift and membership, which keep only the
    ''' day.
    ''' </summary>
    Public Property creationDate() As Date
        Get
            Return Me.creationDateField
        End Get
        Set
            Me.creationDateField = value
        End Set
    End Property
    
    ''' <summary>
    ''' Same text-held integer rule as createdBy. The pair createdBy/creationDate and the pair
    ''' modifiedBy/modifiedDate are independent, and this class does not require the modified date
    ''' to be later.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute(DataType:="nonNegativeInteger")>  _
    Public Property modifiedBy() As String
        Get
            Return Me.modifiedByField
        End Get
        Set
            Me.modifiedByField = value
        End Set
    End Property
    
    ''' <summary>
    ''' Always emitted because Date is a value type with no Specified flag. A note that was never
    ''' modified still carries the default Date value here.
    ''' </summary>
    Public Property modifiedDate() As Date
        Get
            Return Me.modifiedDateField
        End Get
        Set
            Me.modifiedDateField = value
        End Set
    End Property
    
    ''' <summary>
    ''' Optional link back to an interaction. A Nothing value drops the element, whereas an
    ''' interaction object embeds the whole note through its own note property.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute(DataType:="nonNegativeInteger")>  _
    Public Property interactionId() As String
        Get
            Return Me.interactionIdField
        End Get
        Set
            Me.interactionIdField = value
        End Set
    End Property
    
    ''' <summary>
    ''' Reference strings without IsNullable are omitted when Nothing and written as an empty
    ''' element when set to an empty string. Callers can rely on that difference to tell the two
    ''' cases apart on the receiving side.
    ''' </summary>
    Public Property subject() As String
        Get
            Return Me.subjectField
        End Get
        Set
            Me.subjectField = value
        End Set
    End Property
    
    ''' <summary>
    ''' Free-text body. No DataType is given, so line breaks and tabs are kept, unlike the
    ''' normalizedString members elsewhere in this document.
    ''' </summary>
    Public Property text() As String
        Get
            Return Me.textField
        End Get
        Set
            Me.textField = value
        End Set
    End Property
End Class

''' <summary>
''' Holds one interaction record and may embed a full note. The embedded note is written as a child
''' element with the note layout above. When it is Nothing the element is omitted, so an interaction
''' with no note needs no placeholder object.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://convio.com/crm/v1.0")>  _
Public Class interaction
    
    Private interactionIdField As String
    
    Private interactionTypeIdField As String
    
    Private categoryIdField As String
    
    Private referenceIdField As String
    
    Private consIdField As String
    
    Private createdByField As String
    
    Private creationDateField As Date
    
    ''' <summary>
    ''' Holds the embedded note object itself, not a copy made by this class. Changing the note
    ''' after assignment changes what this interaction serializes.
    ''' </summary>
    Private noteField As note
    
    Private subjectField As String
    
    Private countField As String
    
    ''' <summary>
    ''' Text-held non-negative integer, like every id in this class. Comparing two ids as strings
    ''' gives lexical order, so for example "10" sorts before "9".
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute(DataType:="nonNegativeInteger")>  _
    Public Property interactionId() As String
        Get
            Return Me.interactionIdField
        End Get
        Set
            Me.interactionIdField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlElementAttribute(DataType:="nonNegativeInteger")>  _
    Public Property interactionTypeId() As String
        Get
            Return Me.interactionTypeIdField
        End Get
        Set
            Me.interactionTypeIdField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlElementAttribute(DataType:="nonNegativeInteger")>  _
    Public Property categoryId() As String
        Get
            Return Me.categoryIdField
        End Get
        Set
            Me.categoryIdField = value
        End Set
    End Property
    
    ''' <summary>
    ''' Another text-held id. This class does not check it against interactionTypeId or categoryId.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute(DataType:="nonNegativeInteger")>  _
    Public Property referenceId() As String
        Get
            Return Me.referenceIdField
        End Get
        Set
            Me.referenceIdField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlElementAttribute(DataType:="nonNegativeInteger")>  _
    Public Property consId() As String
        Get
            Return Me.consIdField
        End Get
        Set
            Me.consIdField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlElementAttribute(DataType:="nonNegativeInteger")>  _
    Public Property createdBy() As String
        Get
            Return Me.createdByField
        End Get
        Set
            Me.createdByField = value
        End Set
    End Property
    
    ''' <summary>
    ''' Always written, with its time of day, because it is a non-nullable Date with no Specified
    ''' companion.
    ''' </summary>
    Public Property creationDate() As Date
        Get
            Return Me.creationDateField
        End Get
        Set
            Me.creationDateField = value
        End Set
    End Property
    
    ''' <summary>
    ''' The property and its type share the name note. The serializer uses the property name as the
    ''' element name, and it uses the type's layout for the element content.
    ''' </summary>
    Public Property note() As note
        Get
            Return Me.noteField
        End Get
        Set
            Me.noteField = value
        End Set
    End Property
    
    Public Property subject() As String
        Get
            Return Me.subjectField
        End Get
        Set
            Me.subjectField = value
        End Set
    End Property
    
    ''' <summary>
    ''' A count held as text. For example, "3" round-trips unchanged, and Nothing drops the element
    ''' instead of writing zero.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute(DataType:="nonNegativeInteger")>  _
    Public Property count() As String
        Get
            Return Me.countField
        End Get
        Set
            Me.countField = value
        End Set
    End Property
End Class

''' <summary>
''' Id, title and description for a level. formIdentity and campaignIdentity have the same shape but
''' are separate classes, so each maps to its own schema type and an edit to one does not affect the
''' others.
''' </summary>
<System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://convio.com/crm/v1.0"),  _
 System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"),  _
 System.SerializableAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Diagnostics.DebuggerStepThroughAttribute()>  _
Public Class levelIdentity
    
    Private idField As String
    
    Private titleField As String
    
    Private descriptionField As String
    
    ''' <summary>
    ''' Only the id carries the nonNegativeInteger data type. The title and description are ordinary
    ''' strings, written only when they are not Nothing.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute(DataType:="nonNegativeInteger")>  _
    Public Property id() As String
        Get
            Return Me.idField
        End Get
        Set
            Me.idField = value
        End Set
    End Property
    
    Public Property title() As String
        Get
            Return Me.titleField
        End Get
        Set
            Me.titleField = value
        End Set
    End Property
    
    Public Property description() As String
        Get
            Return Me.descriptionField
        End Get
        Set
            Me.descriptionField = value
        End Set
    End Property
End Class

''' <summary>
''' Identifies a form with the same three-member shape as levelIdentity. It is referenced from
''' transactionDetailDonation.form.
''' </summary>
<System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://convio.com/crm/v1.0"),  _
 System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"),  _
 System.SerializableAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Diagnostics.DebuggerStepThroughAttribute()>  _
Public Class formIdentity
    
    Private idField As String
    
    Private titleField As String
    
    Private descriptionField As String
    
    <System.Xml.Serialization.XmlElementAttribute(DataType:="nonNegativeInteger")>  _
    Public Property id() As String
        Get
            Return Me.idField
        End Get
        Set
            Me.idField = value
        End Set
    End Property
    
    Public Property title() As String
        Get
            Return Me.titleField
        End Get
        Set
            Me.titleField = value
        End Set
    End Property
    
    Public Property description() As String
        Get
            Return Me.descriptionField
        End Get
        Set
            Me.descriptionField = value
        End Set
    End Property
End Class

''' <summary>
''' Identifies a campaign with the same shape as levelIdentity. transactionSummary carries a
''' campaign as two flat strings instead of this object.
''' </summary>
<System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://convio.com/crm/v1.0"),  _
 System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"),  _
 System.SerializableAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Diagnostics.DebuggerStepThroughAttribute()>  _
Public Class campaignIdentity
    
    Private idField As String
    
    Private titleField As String
    
    Private descriptionField As String
    
    <System.Xml.Serialization.XmlElementAttribute(DataType:="nonNegativeInteger")>  _
    Public Property id() As String
        Get
            Return Me.idField
        End Get
        Set
            Me.idField = value
        End Set
    End Property
    
    Public Property title() As String
        Get
            Return Me.titleField
        End Get
        Set
            Me.titleField = value
        End Set
    End Property
    
    Public Property description() As String
        Get
            Return Me.descriptionField
        End Get
        Set
            Me.descriptionField = value
        End Set
    End Property
End Class

''' <summary>
''' Donation extras attached to a transactionDetail. Every member is a reference, so any member left
''' Nothing is simply omitted. value_of_goods and tax_deductible_amount use transactionAmount, the
''' same type as the parent's amount, and nothing here checks how they relate to that total.
''' </summary>
<System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://convio.com/crm/v1.0"),  _
 System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"),  _
 System.SerializableAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Diagnostics.DebuggerStepThroughAttribute()>  _
Public Class transactionDetailDonation
    
    Private campaignField As campaignIdentity
    
    Private formField As formIdentity
    
    Private levelField As levelIdentity
    
    Private value_of_goodsField As transactionAmount
    
    Private tax_deductible_amountField As transactionAmount
    
    Public Property campaign() As campaignIdentity
        Get
            Return Me.campaignField
        End Get
        Set
            Me.campaignField = value
        End Set
    End Property
    
    Public Property form() As formIdentity
        Get
            Return Me.formField
        End Get
        Set
            Me.formField = value
        End Set
    End Property
    
    Public Property level() As levelIdentity
        Get
            Return Me.levelField
        End Get
        Set
            Me.levelField = value
        End Set
    End Property
    
    ''' <summary>
    ''' The name contains underscores so that the element name matches the schema. Renaming the
    ''' property would change the XML element name too.
    ''' </summary>
    Public Property value_of_goods() As transactionAmount
        Get
            Return Me.value_of_goodsField
        End Get
        Set
            Me.value_of_goodsField = value
        End Set
    End Property
    
    Public Property tax_deductible_amount() As transactionAmount
        Get
            Return Me.tax_deductible_amountField
        End Get
        Set
            Me.tax_deductible_amountField = value
        End Set
    End Property
End Class

''' <summary>
''' One payment transaction. Fixed members describe when the payment happened, how much it was and
''' how it was paid. The Items/ItemsElementName pair carries a variable set of card or check
''' details, and billing name, billing address and donation detail hang off it as optional child
''' objects.
''' </summary>
<System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://convio.com/crm/v1.0"),  _
 System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"),  _
 System.SerializableAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Diagnostics.DebuggerStepThroughAttribute()>  _
Public Class transactionDetail
    
    ''' <summary>
    ''' A non-nullable Date with no Specified flag, so it is written on every serialization,
    ''' including its time of day.
    ''' </summary>
    Private timestampField As Date
    
    ''' <summary>
    ''' normalizedString in the schema forbids carriage returns, line feeds and tabs. This class
    ''' stores whatever string it is given.
    ''' </summary>
    Private confirmation_codeField As String
    
    Private amountField As transactionAmount
    
    Private tender_typeField As tenderType
    
    Private pay_methodField As paymentMethod
    
    Private transaction_typeField As transactionType
    
    ''' <summary>
    ''' Payload half of a choice pair. Index i here and index i in itemsElementNameField describe
    ''' the same XML element, so the two arrays must have the same length and the same order.
    ''' </summary>
    Private itemsField() As Object
    
    ''' <summary>
    ''' Discriminator half of the choice pair. Each entry names the element under which the matching
    ''' Items entry is written.
    ''' </summary>
    Private itemsElementNameField() As ItemsChoiceType1
    
    Private billing_nameField As name
    
    Private billing_addressField As address
    
    Private donation_detailField As transactionDetailDonation
    
    Public Property timestamp() As Date
        Get
            Return Me.timestampField
        End Get
        Set
            Me.timestampField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlElementAttribute(DataType:="normalizedString")>  _
    Public Property confirmation_code() As String
        Get
            Return Me.confirmation_codeField
        End Get
        Set
            Me.confirmation_codeField = value
        End Set
    End Property
    
    Public Property amount() As transactionAmount
        Get
            Return Me.amountField
        End Get
        Set
            Me.amountField = value
        End Set
    End Property
    
    Public Property tender_type() As tenderType
        Get
            Return Me.tender_typeField
        End Get
        Set
            Me.tender_typeField = value
        End Set
    End Property
    
    Public Property pay_method() As paymentMethod
        Get
            Return Me.pay_methodField
        End Get
        Set
            Me.pay_methodField = value
        End Set
    End Property
    
    Public Property transaction_type() As transactionType
        Get
            Return Me.transaction_typeField
        End Get
        Set
            Me.transaction_typeField = value
        End Set
    End Property
    
    ''' <summary>
    ''' Each Items entry is written as one of four elements, chosen by ItemsElementName at the same
    ''' index. For example, Items = {"1234"} paired with the check_number choice writes a single
    ''' check_number element. A Date may only pair with credit_card_expiration, because that is the
    ''' only choice mapped to Date, and it keeps only the day. A type that does not match the chosen
    ''' name makes the serializer throw. Nothing is enforced when values are assigned.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute("credit_card_expiration", GetType(Date), DataType:="date"),  _
     System.Xml.Serialization.XmlElementAttribute("check_number", GetType(String), DataType:="normalizedString"),  _
     System.Xml.Serialization.XmlChoiceIdentifierAttribute("ItemsElementName"),  _
     System.Xml.Serialization.XmlElementAttribute("credit_card_type", GetType(String), DataType:="normalizedString"),  _
     System.Xml.Serialization.XmlElementAttribute("credit_card_number", GetType(String), DataType:="normalizedString")>  _
    Public Property Items() As Object()
        Get
            Return Me.itemsField
        End Get
        Set
            Me.itemsField = value
        End Set
    End Property
    
    ''' <summary>
    ''' Not serialized as an element itself; the serializer only reads it to pick names for Items.
    ''' On deserialization it is filled in parallel with Items, so both arrays come back with the
    ''' same length.
    ''' </summary>
    <System.Xml.Serialization.XmlIgnoreAttribute(),  _
     System.Xml.Serialization.XmlElementAttribute("ItemsElementName")>  _
    Public Property ItemsElementName() As ItemsChoiceType1()
        Get
            Return Me.itemsElementNameField
        End Get
        Set
            Me.itemsElementNameField = value
        End Set
    End Property
    
    ''' <summary>
    ''' Optional billing name object. Nothing omits it, and the contents follow the name type's own
    ''' mapping.
    ''' </summary>
    Public Property billing_name() As name
        Get
            Return Me.billing_nameField
        End Get
        Set
            Me.billing_nameField = value
        End Set
    End Property
    
    Public Property billing_address() As address
        Get
            Return Me.billing_addressField
        End Get
        Set
            Me.billing_addressField = value
        End Set
    End Property
    
    ''' <summary>
    ''' Donation-only details. Nothing omits the element, so a transaction that is not a donation
    ''' carries none.
    ''' </summary>
    Public Property donation_detail() As transactionDetailDonation
        Get
            Return Me.donation_detailField
        End Get
        Set
            Me.donation_detailField = value
        End Set
    End Property
End Class

''' <summary>
''' One custom field of money type. The id goes out as an attribute, and the decimal becomes the
''' element's text with no child elements.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://convio.com/crm/v1.0")>  _
Public Class customMonetaryAmount
    
    Private idField As String
    
    Private valueField As Decimal
    
    ''' <summary>
    ''' The schema ID type requires a name that does not start with a digit and is unique in the
    ''' document. This class stores any string, so an id such as "1" would break a validating
    ''' reader.
    ''' </summary>
    <System.Xml.Serialization.XmlAttributeAttribute(DataType:="ID")>  _
    Public Property id() As String
        Get
            Return Me.idField
        End Get
        Set
            Me.idField = value
        End Set
    End Property
    
    ''' <summary>
    ''' XmlText turns the decimal into the element body. Decimal text is written in the invariant
    ''' form, for example 12.50 with a period, whatever the current culture.
    ''' </summary>
    <System.Xml.Serialization.XmlTextAttribute()>  _
    Public Property Value() As Decimal
        Get
            Return Me.valueField
        End Get
        Set
            Me.valueField = value
        End Set
    End Property
End Class

''' <summary>
''' One custom field of date type, with an id attribute and the value as the element text.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://convio.com/crm/v1.0")>  _
Public Class customDate
    
    Private idField As String
    
    Private valueField As Date
    
    <System.Xml.Serialization.XmlAttributeAttribute(DataType:="ID")>  _
    Public Property id() As String
        Get
            Return Me.idField
        End Get
        Set
            Me.idField = value
        End Set
    End Property
    
    ''' <summary>
    ''' No DataType is given, so the text is a full dateTime that includes the time of day, unlike
    ''' the DataType "date" members in recurringGift.
    ''' </summary>
    <System.Xml.Serialization.XmlTextAttribute()>  _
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
''' One custom field of whole-number type, with the number held as text.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://convio.com/crm/v1.0")>  _
Public Class customNumber
    
    Private idField As String
    
    Private valueField As String
    
    <System.Xml.Serialization.XmlAttributeAttribute(DataType:="ID")>  _
    Public Property id() As String
        Get
            Return Me.idField
        End Get
        Set
            Me.idField = value
        End Set
    End Property
    
    ''' <summary>
    ''' The text is typed as the unbounded schema integer, so it is held as a String, and a very
    ''' long value round-trips unchanged. No parsing happens in this class.
    ''' </summary>
    <System.Xml.Serialization.XmlTextAttribute(DataType:="integer")>  _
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
''' One custom field of boolean type, with an id attribute and the flag as the element text.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://convio.com/crm/v1.0")>  _
Public Class customBoolean
    
    Private idField As String
    
    Private valueField As Boolean
    
    <System.Xml.Serialization.XmlAttributeAttribute(DataType:="ID")>  _
    Public Property id() As String
        Get
            Return Me.idField
        End Get
        Set
            Me.idField = value
        End Set
    End Property
    
    ''' <summary>
    ''' Written as the lowercase text true or false. A reader following the schema boolean type also
    ''' accepts 1 and 0.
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
''' One custom field of free-text type, with an id attribute and the value as the element text.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://convio.com/crm/v1.0")>  _
Public Class customString
    
    Private idField As String
    
    Private valueField As String
    
    <System.Xml.Serialization.XmlAttributeAttribute(DataType:="ID")>  _
    Public Property id() As String
        Get
            Return Me.idField
        End Get
        Set
            Me.idField = value
        End Set
    End Property
    
    ''' <summary>
    ''' An empty string writes an empty element. Nothing writes no text at all, and the element
    ''' still appears if the entry is present in the parent array.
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
''' A bag of custom fields grouped by kind. Each array is written as a run of repeated sibling
''' elements named string, boolean, number, date or monetary_amount, with no wrapper element per
''' kind. A Nothing array writes nothing for that kind.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://convio.com/crm/v1.0")>  _
Public Class customFields
    
    Private stringField() As customString
    
    Private booleanField() As customBoolean
    
    Private numberField() As customNumber
    
    Private dateField() As customDate
    
    Private monetary_amountField() As customMonetaryAmount
    
    ''' <summary>
    ''' The brackets escape the VB keyword so the element is named string. Because IsNullable is
    ''' true, a Nothing entry inside a non-empty array is written as a nil element rather than
    ''' dropped, so array positions survive a round trip.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute("string", IsNullable:=true)>  _
    Public Property [string]() As customString()
        Get
            Return Me.stringField
        End Get
        Set
            Me.stringField = value
        End Set
    End Property
    
    ''' <summary>
    ''' Same unwrapped, nil-preserving rule as the string array, applied to boolean custom fields.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute("boolean", IsNullable:=true)>  _
    Public Property [boolean]() As customBoolean()
        Get
            Return Me.booleanField
        End Get
        Set
            Me.booleanField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlElementAttribute("number", IsNullable:=true)>  _
    Public Property number() As customNumber()
        Get
            Return Me.numberField
        End Get
        Set
            Me.numberField = value
        End Set
    End Property
    
    ''' <summary>
    ''' The escaped keyword yields the element name date. Each entry's own Value carries the full
    ''' dateTime text.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute("date", IsNullable:=true)>  _
    Public Property [date]() As customDate()
        Get
            Return Me.dateField
        End Get
        Set
            Me.dateField = value
        End Set
    End Property
    
    ''' <summary>
    ''' Entries are customMonetaryAmount objects, so each one carries its own id and decimal text.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute("monetary_amount", IsNullable:=true)>  _
    Public Property monetary_amount() As customMonetaryAmount()
        Get
            Return Me.monetary_amountField
        End Get
        Set
            Me.monetary_amountField = value
        End Set
    End Property
End Class

''' <summary>
''' State of a recurring gift. The value-type members are Nullable and each has a Specified flag, so
''' each can be in three states: left out (Specified False), explicit nil (Specified True and value
''' Nothing), or a real value. The three count and code strings have no flag, so they are written
''' either as a value or as nil.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://convio.com/crm/v1.0")>  _
Public Class recurringGift
    
    ''' <summary>
    ''' Nullable enum so that an explicit nil can be told apart from the enum's zero member.
    ''' </summary>
    Private statusField As System.Nullable(Of recurringGiftStatus)
    
    ''' <summary>
    ''' Defaults to False. Setting status without also setting this to True leaves the element out
    ''' of the output.
    ''' </summary>
    Private statusFieldSpecified As Boolean
    
    Private monthly_amountField As System.Nullable(Of Decimal)
    
    Private monthly_amountFieldSpecified As Boolean
    
    Private start_dateField As System.Nullable(Of Date)
    
    Private start_dateFieldSpecified As Boolean
    
    Private planned_end_dateField As System.Nullable(Of Date)
    
    Private planned_end_dateFieldSpecified As Boolean
    
    Private actual_end_dateField As System.Nullable(Of Date)
    
    Private actual_end_dateFieldSpecified As Boolean
    
    Private card_expiration_dateField As System.Nullable(Of Date)
    
    Private card_expiration_dateFieldSpecified As Boolean
    
    Private recent_failure_countField As String
    
    Private recent_failure_codeField As String
    
    Private eligible_gift_countField As String
    
    ''' <summary>
    ''' With IsNullable true, statusSpecified True and status Nothing, the serializer writes a nil
    ''' element. When it reads a nil element, status becomes Nothing and the flag becomes True.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)>  _
    Public Property status() As System.Nullable(Of recurringGiftStatus)
        Get
            Return Me.statusField
        End Get
        Set
            Me.statusField = value
        End Set
    End Property
    
    ''' <summary>
    ''' Hidden from the XML. The serializer reads it to decide whether to write status, and it sets
    ''' it to True when status is read.
    ''' </summary>
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property statusSpecified() As Boolean
        Get
            Return Me.statusFieldSpecified
        End Get
        Set
            Me.statusFieldSpecified = value
        End Set
    End Property
    
    ''' <summary>
    ''' Worked case: with monthly_amount = 25 and monthly_amountSpecified False, nothing is written.
    ''' Setting the flag to True writes 25. Reading a document without the element leaves the value
    ''' Nothing and the flag False.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)>  _
    Public Property monthly_amount() As System.Nullable(Of Decimal)
        Get
            Return Me.monthly_amountField
        End Get
        Set
            Me.monthly_amountField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property monthly_amountSpecified() As Boolean
        Get
            Return Me.monthly_amountFieldSpecified
        End Get
        Set
            Me.monthly_amountFieldSpecified = value
        End Set
    End Property
    
    ''' <summary>
    ''' DataType "date" keeps only the calendar day. Any time of day on the assigned value is
    ''' dropped when it is written and comes back as midnight.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute(DataType:="date", IsNullable:=true)>  _
    Public Property start_date() As System.Nullable(Of Date)
        Get
            Return Me.start_dateField
        End Get
        Set
            Me.start_dateField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property start_dateSpecified() As Boolean
        Get
            Return Me.start_dateFieldSpecified
        End Get
        Set
            Me.start_dateFieldSpecified = value
        End Set
    End Property
    
    ''' <summary>
    ''' Same day-only, three-state rule as start_date. This class does not check that the planned
    ''' end falls after the start.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute(DataType:="date", IsNullable:=true)>  _
    Public Property planned_end_date() As System.Nullable(Of Date)
        Get
            Return Me.planned_end_dateField
        End Get
        Set
            Me.planned_end_dateField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property planned_end_dateSpecified() As Boolean
        Get
            Return Me.planned_end_dateFieldSpecified
        End Get
        Set
            Me.planned_end_dateFieldSpecified = value
        End Set
    End Property
    
    ''' <summary>
    ''' Same day-only, three-state rule. It is separate from planned_end_date, so both can be
    ''' present at once.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute(DataType:="date", IsNullable:=true)>  _
    Public Property actual_end_date() As System.Nullable(Of Date)
        Get
            Return Me.actual_end_dateField
        End Get
        Set
            Me.actual_end_dateField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property actual_end_dateSpecified() As Boolean
        Get
            Return Me.actual_end_dateFieldSpecified
        End Get
        Set
            Me.actual_end_dateFieldSpecified = value
        End Set
    End Property
    
    ''' <summary>
    ''' A day-only date with its own Specified flag, handled the same way as the other dates in this
    ''' class.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute(DataType:="date", IsNullable:=true)>  _
    Public Property card_expiration_date() As System.Nullable(Of Date)
        Get
            Return Me.card_expiration_dateField
        End Get
        Set
            Me.card_expiration_dateField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property card_expiration_dateSpecified() As Boolean
        Get
            Return Me.card_expiration_dateFieldSpecified
        End Get
        Set
            Me.card_expiration_dateFieldSpecified = value
        End Set
    End Property
    
    ''' <summary>
    ''' Text-held non-negative integer with no Specified flag. Nothing is written as a nil element
    ''' rather than omitted, so this element is present in every serialization.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute(DataType:="nonNegativeInteger", IsNullable:=true)>  _
    Public Property recent_failure_count() As String
        Get
            Return Me.recent_failure_countField
        End Get
        Set
            Me.recent_failure_countField = value
        End Set
    End Property
    
    ''' <summary>
    ''' A plain string marked IsNullable with no DataType. It is written as nil when Nothing, and
    ''' its content is not constrained here.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)>  _
    Public Property recent_failure_code() As String
        Get
            Return Me.recent_failure_codeField
        End Get
        Set
            Me.recent_failure_codeField = value
        End Set
    End Property
    
    ''' <summary>
    ''' Same text-held, nil-when-Nothing rule as recent_failure_count.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute(DataType:="nonNegativeInteger", IsNullable:=true)>  _
    Public Property eligible_gift_count() As String
        Get
            Return Me.eligible_gift_countField
        End Get
        Set
            Me.eligible_gift_countField = value
        End Set
    End Property
End Class

''' <summary>
''' Status of a membership: an id, a status and three day-only dates. As in recurringGift, each
''' Nullable value has a Specified flag, and the flag decides whether the element appears.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://convio.com/crm/v1.0")>  _
Public Class membership
    
    Private idField As String
    
    Private statusField As System.Nullable(Of membershipStatus)
    
    Private statusFieldSpecified As Boolean
    
    Private since_dateField As System.Nullable(Of Date)
    
    Private since_dateFieldSpecified As Boolean
    
    Private last_renewal_dateField As System.Nullable(Of Date)
    
    Private last_renewal_dateFieldSpecified As Boolean
    
    Private expiration_dateField As System.Nullable(Of Date)
    
    Private expiration_dateFieldSpecified As Boolean
    
    ''' <summary>
    ''' A string with IsNullable and no flag, so it appears in every serialization, as nil when
    ''' Nothing. It carries no nonNegativeInteger type, unlike the ids in the note and interaction
    ''' classes.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)>  _
    Public Property id() As String
        Get
            Return Me.idField
        End Get
        Set
            Me.idField = value
        End Set
    End Property
    
    ''' <summary>
    ''' A Nullable enum paired with statusSpecified. Both must be set for a status to reach the XML.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)>  _
    Public Property status() As System.Nullable(Of membershipStatus)
        Get
            Return Me.statusField
        End Get
        Set
            Me.statusField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property statusSpecified() As Boolean
        Get
            Return Me.statusFieldSpecified
        End Get
        Set
            Me.statusFieldSpecified = value
        End Set
    End Property
    
    ''' <summary>
    ''' A day-only date. As with every Specified pair, setting the value alone does not make the
    ''' element appear.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute(DataType:="date", IsNullable:=true)>  _
    Public Property since_date() As System.Nullable(Of Date)
        Get
            Return Me.since_dateField
        End Get
        Set
            Me.since_dateField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property since_dateSpecified() As Boolean
        Get
            Return Me.since_dateFieldSpecified
        End Get
        Set
            Me.since_dateFieldSpecified = value
        End Set
    End Property
    
    ''' <summary>
    ''' Same three-state, day-only handling as since_date. No ordering between the three dates is
    ''' enforced.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute(DataType:="date", IsNullable:=true)>  _
    Public Property last_renewal_date() As System.Nullable(Of Date)
        Get
            Return Me.last_renewal_dateField
        End Get
        Set
            Me.last_renewal_dateField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property last_renewal_dateSpecified() As Boolean
        Get
            Return Me.last_renewal_dateFieldSpecified
        End Get
        Set
            Me.last_renewal_dateFieldSpecified = value
        End Set
    End Property
    
    ''' <summary>
    ''' Follows the since_date rules; setting expiration_dateSpecified True while leaving the value
    ''' Nothing writes an explicit nil.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute(DataType:="date", IsNullable:=true)>  _
    Public Property expiration_date() As System.Nullable(Of Date)
        Get
            Return Me.expiration_dateField
        End Get
        Set
            Me.expiration_dateField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property expiration_dateSpecified() As Boolean
        Get
            Return Me.expiration_dateFieldSpecified
        End Get
        Set
            Me.expiration_dateFieldSpecified = value
        End Set
    End Property
End Class

''' <summary>
''' Giving total for one year: an amount, a count and the year itself. The year is an attribute,
''' while amount and count are child elements.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://convio.com/crm/v1.0")>  _
Public Class givingSummary
    
    Private amountField As System.Nullable(Of Decimal)
    
    Private amountFieldSpecified As Boolean
    
    Private countField As String
    
    Private yearField As String
    
    ''' <summary>
    ''' A Nullable decimal with a Specified flag. With amountSpecified False, nothing is written
    ''' even when amount holds a number.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)>  _
    Public Property amount() As System.Nullable(Of Decimal)
        Get
            Return Me.amountField
        End Get
        Set
            Me.amountField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property amountSpecified() As Boolean
        Get
            Return Me.amountFieldSpecified
        End Get
        Set
            Me.amountFieldSpecified = value
        End Set
    End Property
    
    ''' <summary>
    ''' Text-held count with IsNullable and no flag, so it appears in every serialization, as nil
    ''' when Nothing.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute(DataType:="nonNegativeInteger", IsNullable:=true)>  _
    Public Property count() As String
        Get
            Return Me.countField
        End Get
        Set
            Me.countField = value
        End Set
    End Property
    
    ''' <summary>
    ''' gYear is written as an attribute and held as text, for example a four-digit year. This class
    ''' does not check the format, and a Nothing year drops the attribute.
    ''' </summary>
    <System.Xml.Serialization.XmlAttributeAttribute(DataType:="gYear")>  _
    Public Property year() As String
        Get
            Return Me.yearField
        End Get
        Set
            Me.yearField = value
        End Set
    End Property
End Class

''' <summary>
''' A date and an amount, each a plain value type with its own Specified flag. This lets a missing
''' element be told apart from a default value without using Nullable.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://convio.com/crm/v1.0")>  _
Public Class transactionTimeAndAmount
    
    ''' <summary>
    ''' A non-nullable Date. When dateSpecified is False the element is left out, and a read without
    ''' the element leaves the default Date here.
    ''' </summary>
    Private dateField As Date
    
    Private dateFieldSpecified As Boolean
    
    Private amountField As Decimal
    
    Private amountFieldSpecified As Boolean
    
    ''' <summary>
    ''' The escaped keyword yields the element name date. The value is written with its time of day
    ''' because no DataType is given.
    ''' </summary>
    Public Property [date]() As Date
        Get
            Return Me.dateField
        End Get
        Set
            Me.dateField = value
        End Set
    End Property
    
    ''' <summary>
    ''' Gates the date element. The serializer sets it to True only when a date element is actually
    ''' read.
    ''' </summary>
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property dateSpecified() As Boolean
        Get
            Return Me.dateFieldSpecified
        End Get
        Set
            Me.dateFieldSpecified = value
        End Set
    End Property
    
    ''' <summary>
    ''' Worked case: amount 0 with amountSpecified False writes no element. After reading that
    ''' output, amount is 0 and the flag is False, which marks the amount as absent rather than
    ''' zero.
    ''' </summary>
    Public Property amount() As Decimal
        Get
            Return Me.amountField
        End Get
        Set
            Me.amountField = value
        End Set
    End Property
    
    ''' <summary>
    ''' Gates the amount element in the same way as dateSpecified.
    ''' </summary>
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property amountSpecified() As Boolean
        Get
            Return Me.amountFieldSpecified
        End Get
        Set
            Me.amountFieldSpecified = value
        End Set
    End Property
End Class

''' <summary>
''' A flattened view of one transaction. Every value-type member is always written because none has
''' a Specified flag, and the campaign is carried as two plain strings rather than a
''' campaignIdentity.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://convio.com/crm/v1.0")>  _
Public Class transactionSummary
    
    ''' <summary>
    ''' Always emitted, with its time of day. An unset summary carries the default Date value.
    ''' </summary>
    Private dateField As Date
    
    ''' <summary>
    ''' Always emitted as a decimal. An unset summary reports 0, which cannot be told apart from a
    ''' real zero amount.
    ''' </summary>
    Private amountField As Decimal
    
    Private tender_typeField As tenderType
    
    Private pay_methodField As paymentMethod
    
    ''' <summary>
    ''' The campaign as a plain string. Nothing omits it, and it is independent of campaign_id, so
    ''' the two can disagree.
    ''' </summary>
    Private campaignField As String
    
    Private campaign_idField As String
    
    Private donation_typeField As transactionType
    
    Public Property [date]() As Date
        Get
            Return Me.dateField
        End Get
        Set
            Me.dateField = value
        End Set
    End Property
    
    Public Property amount() As Decimal
        Get
            Return Me.amountField
        End Get
        Set
            Me.amountField = value
        End Set
    End Property
    
    Public Property tender_type() As tenderType
        Get
            Return Me.tender_typeField
        End Get
        Set
            Me.tender_typeField = value
        End Set
    End Property
    
    Public Property pay_method() As paymentMethod
        Get
            Return Me.pay_methodField
        End Get
        Set
            Me.pay_methodField = value
        End Set
    End Property
    
    Public Property campaign() As String
        Get
            Return Me.campaignField
        End Get
        Set
            Me.campaignField = value
        End Set
    End Property
    
    ''' <summary>
    ''' Text-held non-negative integer id. No check ties it to the campaign string above.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute(DataType:="nonNegativeInteger")>  _
    Public Property campaign_id() As String
        Get
            Return Me.campaign_idField
        End Get
        Set
            Me.campaign_idField = value
        End Set
    End Property
    
    ''' <summary>
    ''' Uses the same transactionType enum as transactionDetail.transaction_type but under a
    ''' different element name. It is always written, and the zero member is the default.
    ''' </summary>
    Public Property donation_type() As transactionType
        Get
            Return Me.donation_typeField
        End Get
        Set
            Me.donation_typeField = value
        End Set
    End Property
End Class

''' <summary>
''' One college or university entry. Most members are nullable strings that are written as nil when
''' Nothing. conferred uses the Nullable-plus-Specified pattern, and index is an attribute that
''' tells repeated entries apart.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://convio.com/crm/v1.0")>  _
Public Class postSecondarySchool
    
    Private nameField As String
    
    Private classField As String
    
    Private typeField As String
    
    Private majorField As String
    
    Private minorField As String
    
    Private concentrationField As String
    
    Private departmentField As String
    
    Private degreeField As String
    
    Private conferredField As System.Nullable(Of Boolean)
    
    Private conferredFieldSpecified As Boolean
    
    Private preferred_classField As String
    
    Private indexField As String
    
    ''' <summary>
    ''' Marked IsNullable, so it appears in every serialization: as text when set, and as nil when
    ''' Nothing.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)>  _
    Public Property name() As String
        Get
            Return Me.nameField
        End Get
        Set
            Me.nameField = value
        End Set
    End Property
    
    ''' <summary>
    ''' The escaped keyword yields the element name class. It is typed as gYear and held as text,
    ''' with no format check in this class.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute(DataType:="gYear", IsNullable:=true)>  _
    Public Property [class]() As String
        Get
            Return Me.classField
        End Get
        Set
            Me.classField = value
        End Set
    End Property
    
    ''' <summary>
    ''' normalizedString text, which the schema limits to a single line with no tabs. The string is
    ''' stored as given.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute(DataType:="normalizedString", IsNullable:=true)>  _
    Public Property type() As String
        Get
            Return Me.typeField
        End Get
        Set
            Me.typeField = value
        End Set
    End Property
    
    ''' <summary>
    ''' Same normalizedString rule and nil-when-Nothing behaviour as type. minor, concentration,
    ''' department and degree follow the same pattern.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute(DataType:="normalizedString", IsNullable:=true)>  _
    Public Property major() As String
        Get
            Return Me.majorField
        End Get
        Set
            Me.majorField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlElementAttribute(DataType:="normalizedString", IsNullable:=true)>  _
    Public Property minor() As String
        Get
            Return Me.minorField
        End Get
        Set
            Me.minorField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlElementAttribute(DataType:="normalizedString", IsNullable:=true)>  _
    Public Property concentration() As String
        Get
            Return Me.concentrationField
        End Get
        Set
            Me.concentrationField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlElementAttribute(DataType:="normalizedString", IsNullable:=true)>  _
    Public Property department() As String
        Get
            Return Me.departmentField
        End Get
        Set
            Me.departmentField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlElementAttribute(DataType:="normalizedString", IsNullable:=true)>  _
    Public Property degree() As String
        Get
            Return Me.degreeField
        End Get
        Set
            Me.degreeField = value
        End Set
    End Property
    
    ''' <summary>
    ''' A Nullable Boolean with a Specified flag. True, False, explicit nil and left out are four
    ''' distinct outputs, chosen by the value and conferredSpecified together.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)>  _
    Public Property conferred() As System.Nullable(Of Boolean)
        Get
            Return Me.conferredField
        End Get
        Set
            Me.conferredField = value
        End Set
    End Property
    
    ''' <summary>
    ''' Must be set to True for conferred to be written. The serializer sets it to True when it
    ''' reads a conferred element.
    ''' </summary>
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property conferredSpecified() As Boolean
        Get
            Return Me.conferredFieldSpecified
        End Get
        Set
            Me.conferredFieldSpecified = value
        End Set
    End Property
    
    ''' <summary>
    ''' A second gYear beside class. Both are stored independently, and no rule here relates them.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute(DataType:="gYear", IsNullable:=true)>  _
    Public Property preferred_class() As String
        Get
            Return Me.preferred_classField
        End Get
        Set
            Me.preferred_classField = value
        End Set
    End Property
    
    ''' <summary>
    ''' Written as an attribute, so Nothing drops it instead of writing nil. It is held as text even
    ''' though it is typed as a non-negative integer.
    ''' </summary>
    <System.Xml.Serialization.XmlAttributeAttribute(DataType:="nonNegativeInteger")>  _
    Public Property index() As String
        Get
            Return Me.indexField
        End Get
        Set
            Me.indexField = value
        End Set
    End Property
End Class

''' <summary>
''' A minimal school record with a name and a class year, both nullable strings that are written as
''' nil when Nothing.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://convio.com/crm/v1.0")>  _
Public Class school
    
    Private nameField As String
    
    Private classField As String
    
    <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)>  _
    Public Property name() As String
        Get
            Return Me.nameField
        End Get
        Set
            Me.nameField = value
        End Set
    End Property
    
    ''' <summary>
    ''' The class year as gYear text, with the same handling as postSecondarySchool.class.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute(DataType:="gYear", IsNullable:=true)>  _
    Public Property [class]() As String
        Get
            Return Me.classField
        End Get
        Set
            Me.classField = value
        End Set
    End Property
End Class
