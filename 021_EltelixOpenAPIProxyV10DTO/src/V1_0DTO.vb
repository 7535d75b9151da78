' Maps the XML messages of a version 1.0 CRM API onto classes that XmlSerializer reads and writes.
' Request classes are filled in by a caller and serialized. Response classes are built from the
' service's reply documents. Every class keeps its data in private backing fields behind plain
' get/set properties, so nothing here validates, converts or computes a value. The attributes
' alone set root and element names, list wrapping, nil handling, optional-element flags and which
' runtime types a choice slot may hold. Most classes are thin envelopes around one nested record,
' list or choice, and the serializer descends from the root class into those nested types.
Imports System.ComponentModel
Imports System.Runtime.CompilerServices
Imports System.Xml.Serialization

''' <summary>
''' These attributes are repeated on each class below. DebuggerStepThrough makes the debugger step
''' over the trivial accessors, and Serializable lets field-based formatters copy the backing
''' fields. The XmlRoot name getDesignationTypesResponse, not the class name, is the element the
''' serializer expects at the top of a reply, so a document with any other root element cannot be
''' deserialized into this class.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440")> _
<System.SerializableAttribute()> _
<System.Diagnostics.DebuggerStepThroughAttribute()> _
<System.ComponentModel.DesignerCategoryAttribute("code")> _
<System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://convio.com/crm/v1.0")> _
<System.Xml.Serialization.XmlRootAttribute("getDesignationTypesResponse", [Namespace]:="http://convio.com/crm/v1.0", IsNullable:=False)> _
Public Class getDesignationTypesResult

    ''' <summary>
    ''' Stays Nothing until a caller assigns an array or the serializer builds one from the reply;
    ''' readers of type() must handle Nothing.
    ''' </summary>
    Private typeField() As donationDesignationType

    ''' <summary>
    ''' Because this is XmlElement rather than XmlArray, each array entry becomes its own sibling
    ''' &lt;type&gt; element directly under the root, with no wrapper element. The brackets escape
    ''' the reserved word Type so the property can share the element's name. If the array is
    ''' Nothing, nothing is written.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute("type")> _
    Public Property [type]() As donationDesignationType()
        Get
            Return Me.typeField
        End Get
        Set(ByVal value As donationDesignationType())
            Me.typeField = value
        End Set
    End Property
End Class

''' <summary>
''' The XmlRoot name offlineRefundResponse differs from the class name, so the serializer matches
''' replies by that element name and not by offlineDonationRefundResult.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440")> _
<System.SerializableAttribute()> _
<System.Diagnostics.DebuggerStepThroughAttribute()> _
<System.ComponentModel.DesignerCategoryAttribute("code")> _
<System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://convio.com/crm/v1.0")> _
<System.Xml.Serialization.XmlRootAttribute("offlineRefundResponse", [Namespace]:="http://convio.com/crm/v1.0", IsNullable:=False)> _
Public Class offlineDonationRefundResult

    ''' <summary>
    ''' Typed As Object because the reply carries exactly one of two alternative elements; the
    ''' runtime type of the value records which one arrived.
    ''' </summary>
    Private itemField As Object

    ''' <summary>
    ''' The two XmlElement attributes form a choice keyed by type. On reading, a &lt;refund&gt;
    ''' child yields a refundRecord and an &lt;errors&gt; child yields donationErrors. On writing,
    ''' the element name is chosen from the value's runtime type. Assigning any other type makes
    ''' serialization fail, so callers should test the type with TypeOf before casting Item.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute("refund", GetType(refundRecord))> _
    <System.Xml.Serialization.XmlElementAttribute("errors", GetType(donationErrors))> _
    Public Property Item() As Object
        Get
            Return Me.itemField
        End Get
        Set(ByVal value As Object)
            Me.itemField = value
        End Set
    End Property
End Class

<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440")> _
<System.SerializableAttribute()> _
<System.Diagnostics.DebuggerStepThroughAttribute()> _
<System.ComponentModel.DesignerCategoryAttribute("code")> _
<System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://convio.com/crm/v1.0")> _
<System.Xml.Serialization.XmlRootAttribute("recordRecurringTransactionResponse", [Namespace]:="http://convio.com/crm/v1.0", IsNullable:=False)> _
Public Class recordRecurringTransactionResult

    ''' <summary>
    ''' Holds every transactionRecordResult of a recurring-transaction reply, in document order;
    ''' stays Nothing until assigned or read.
    ''' </summary>
    Private transactionRecordResultField() As transactionRecordResult

    ''' <summary>
    ''' Unwrapped list: each entry becomes a repeated &lt;transactionRecordResult&gt; element
    ''' directly under the root. The XmlElement name matches the property name, so renaming the
    ''' property alone leaves the XML unchanged.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute("transactionRecordResult")> _
    Public Property transactionRecordResult() As transactionRecordResult()
        Get
            Return Me.transactionRecordResultField
        End Get
        Set(ByVal value As transactionRecordResult())
            Me.transactionRecordResultField = value
        End Set
    End Property
End Class

''' <summary>
''' XmlRoot gives no element name, so the root element defaults to the class name refundResponse;
''' renaming this class would change the root element the serializer expects.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440")> _
<System.SerializableAttribute()> _
<System.Diagnostics.DebuggerStepThroughAttribute()> _
<System.ComponentModel.DesignerCategoryAttribute("code")> _
<System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://convio.com/crm/v1.0")> _
<System.Xml.Serialization.XmlRootAttribute([Namespace]:="http://convio.com/crm/v1.0", IsNullable:=False)> _
Public Class refundResponse

    ''' <summary>
    ''' The outcome of each refund, one entry per &lt;refundResult&gt; element inside the wrapper.
    ''' </summary>
    Private refundResultListField() As apiRefundResult

    ''' <summary>
    ''' XmlArrayItem on an array property produces a wrapper element named after the property,
    ''' &lt;refundResultList&gt;, with one &lt;refundResult&gt; child per entry. IsNullable False
    ''' means a Nothing entry is not written as a nil element.
    ''' </summary>
    <System.Xml.Serialization.XmlArrayItemAttribute("refundResult", IsNullable:=False)> _
    Public Property refundResultList() As apiRefundResult()
        Get
            Return Me.refundResultListField
        End Get
        Set(ByVal value As apiRefundResult())
            Me.refundResultListField = value
        End Set
    End Property
End Class

''' <summary>
''' Like refundResponse, the root element name comes from the class name, captureDonationResponse,
''' because the XmlRoot attribute names none.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440")> _
<System.SerializableAttribute()> _
<System.Diagnostics.DebuggerStepThroughAttribute()> _
<System.ComponentModel.DesignerCategoryAttribute("code")> _
<System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://convio.com/crm/v1.0")> _
<System.Xml.Serialization.XmlRootAttribute([Namespace]:="http://convio.com/crm/v1.0", IsNullable:=False)> _
Public Class captureDonationResponse

    Private captureDonationResultListField() As captureDonationResult

    ''' <summary>
    ''' No item name is given, so each child of the &lt;captureDonationResultList&gt; wrapper takes
    ''' its type's name, &lt;captureDonationResult&gt;. Renaming the captureDonationResult type
    ''' would therefore change the expected element name.
    ''' </summary>
    <System.Xml.Serialization.XmlArrayItemAttribute(IsNullable:=False)> _
    Public Property captureDonationResultList() As captureDonationResult()
        Get
            Return Me.captureDonationResultListField
        End Get
        Set(ByVal value As captureDonationResult())
            Me.captureDonationResultListField = value
        End Set
    End Property
End Class

''' <summary>
''' Reads a transactionDetailResponse document. The serializer writes and expects child elements in
''' the order the properties are declared below, so reordering properties changes the element order
''' in the XML.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440")> _
<System.SerializableAttribute()> _
<System.Diagnostics.DebuggerStepThroughAttribute()> _
<System.ComponentModel.DesignerCategoryAttribute("code")> _
<System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://convio.com/crm/v1.0")> _
<System.Xml.Serialization.XmlRootAttribute("transactionDetailResponse", [Namespace]:="http://convio.com/crm/v1.0", IsNullable:=False)> _
Public Class transactionRecord

    ''' <summary>
    ''' A value-type Boolean with no Specified companion: it is always written, and a reply without
    ''' &lt;status&gt; leaves it False, so a missing element cannot be told apart from an explicit
    ''' false.
    ''' </summary>
    Private statusField As Boolean

    Private transaction_idField As String

    Private confirmation_codeField As String

    Private cons_idField As String

    Private amountField As transactionAmount

    Private transaction_dateField As Date

    Private card_numberField As String

    Private card_exp_dateField As String

    Private account_numberField As String

    Private routing_numberField As String

    Private billing_nameField As name

    Private billing_addressField As address

    Private tender_typeField As String

    Private tender_instanceField As String

    ''' <summary>
    ''' Status of the transaction as reported in the reply; see the note on statusField for how
    ''' absence reads.
    ''' </summary>
    Public Property status() As Boolean
        Get
            Return Me.statusField
        End Get
        Set(ByVal value As Boolean)
            Me.statusField = value
        End Set
    End Property

    ''' <summary>
    ''' xs:integer has no size limit, so the value stays a String instead of being converted to a
    ''' .NET integer type. For example, "12345678901234567890" has 20 digits, which is beyond Long's
    ''' maximum of 9223372036854775807, yet it round-trips unchanged. Parse it only where the range
    ''' is known.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute(DataType:="integer")> _
    Public Property transaction_id() As String
        Get
            Return Me.transaction_idField
        End Get
        Set(ByVal value As String)
            Me.transaction_idField = value
        End Set
    End Property

    ''' <summary>
    ''' normalizedString is the XML Schema string type that excludes carriage returns, line feeds
    ''' and tabs, so the code should be a single-line token.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute(DataType:="normalizedString")> _
    Public Property confirmation_code() As String
        Get
            Return Me.confirmation_codeField
        End Get
        Set(ByVal value As String)
            Me.confirmation_codeField = value
        End Set
    End Property

    ''' <summary>
    ''' nonNegativeInteger is kept as a String for the same unbounded-range reason as
    ''' transaction_id; valid values are 0 and above, with no upper limit.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute(DataType:="nonNegativeInteger")> _
    Public Property cons_id() As String
        Get
            Return Me.cons_idField
        End Get
        Set(ByVal value As String)
            Me.cons_idField = value
        End Set
    End Property

    ''' <summary>
    ''' A nested transactionAmount record; when Nothing, the &lt;amount&gt; element is omitted
    ''' because no IsNullable flag is set.
    ''' </summary>
    Public Property amount() As transactionAmount
        Get
            Return Me.amountField
        End Get
        Set(ByVal value As transactionAmount)
            Me.amountField = value
        End Set
    End Property

    ''' <summary>
    ''' Date is a value type and has no Specified flag, so it is always written. If the reply lacks
    ''' the element, the property keeps Date's default value (year 1, January 1) rather than
    ''' Nothing.
    ''' </summary>
    Public Property transaction_date() As Date
        Get
            Return Me.transaction_dateField
        End Get
        Set(ByVal value As Date)
            Me.transaction_dateField = value
        End Set
    End Property

    ''' <summary>
    ''' IsNullable True makes Nothing serialize as an empty element marked xsi:nil="true" instead of
    ''' omitting it, and an incoming nil element reads back as Nothing. The next three payment
    ''' fields use the same rule.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute(IsNullable:=True)> _
    Public Property card_number() As String
        Get
            Return Me.card_numberField
        End Get
        Set(ByVal value As String)
            Me.card_numberField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlElementAttribute(IsNullable:=True)> _
    Public Property card_exp_date() As String
        Get
            Return Me.card_exp_dateField
        End Get
        Set(ByVal value As String)
            Me.card_exp_dateField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlElementAttribute(IsNullable:=True)> _
    Public Property account_number() As String
        Get
            Return Me.account_numberField
        End Get
        Set(ByVal value As String)
            Me.account_numberField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlElementAttribute(IsNullable:=True)> _
    Public Property routing_number() As String
        Get
            Return Me.routing_numberField
        End Get
        Set(ByVal value As String)
            Me.routing_numberField = value
        End Set
    End Property

    ''' <summary>
    ''' Without IsNullable, a Nothing name simply omits &lt;billing_name&gt;; compare the card and
    ''' bank fields above, which write a nil element instead.
    ''' </summary>
    Public Property billing_name() As name
        Get
            Return Me.billing_nameField
        End Get
        Set(ByVal value As name)
            Me.billing_nameField = value
        End Set
    End Property

    ''' <summary>
    ''' Same omission rule as billing_name: Nothing produces no &lt;billing_address&gt; element.
    ''' </summary>
    Public Property billing_address() As address
        Get
            Return Me.billing_addressField
        End Get
        Set(ByVal value As address)
            Me.billing_addressField = value
        End Set
    End Property

    ''' <summary>
    ''' Plain String with no schema data type, written as-is and omitted when Nothing;
    ''' tender_instance below behaves the same way.
    ''' </summary>
    Public Property tender_type() As String
        Get
            Return Me.tender_typeField
        End Get
        Set(ByVal value As String)
            Me.tender_typeField = value
        End Set
    End Property

    Public Property tender_instance() As String
        Get
            Return Me.tender_instanceField
        End Get
        Set(ByVal value As String)
            Me.tender_instanceField = value
        End Set
    End Property
End Class

''' <summary>
''' Reads a getDonationFormInfoResponse document: the levels, payment options, fields and feature
''' flags of a donation form.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440")> _
<System.SerializableAttribute()> _
<System.Diagnostics.DebuggerStepThroughAttribute()> _
<System.ComponentModel.DesignerCategoryAttribute("code")> _
<System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://convio.com/crm/v1.0")> _
<System.Xml.Serialization.XmlRootAttribute("getDonationFormInfoResponse", [Namespace]:="http://convio.com/crm/v1.0", IsNullable:=False)> _
Public Class getDonationFormInfoResult

    ''' <summary>
    ''' Wrapped list whose children are named donationLevel, although the item type is level.
    ''' </summary>
    Private donationLevelsField() As level

    Private paymentCardsField() As String

    ''' <summary>
    ''' This and the supports* flags are value-type Booleans with no Specified companions, so each
    ''' one reads as False whenever its element is missing from the reply.
    ''' </summary>
    Private bankTransfersField As Boolean

    Private externalProcessorsField() As String

    Private donationFieldsField() As donationField

    Private supportsDesignationField As Boolean

    Private supportsWriteInDesignationField As Boolean

    Private supportsEcardField As Boolean

    Private supportsInstallmentsField As Boolean

    Private supportsSustainingField As Boolean

    Private supportsLevelAutorepeatField As Boolean

    Private supportsGiftAidField As Boolean

    Private supportsTributeField As Boolean

    Private teamraiserTeamGiftsAllowedField As Boolean

    ''' <summary>
    ''' Produces a &lt;donationLevels&gt; wrapper with one &lt;donationLevel&gt; child per entry.
    ''' IsNullable False means Nothing entries are not written as nil elements.
    ''' </summary>
    <System.Xml.Serialization.XmlArrayItemAttribute("donationLevel", IsNullable:=False)> _
    Public Property donationLevels() As level()
        Get
            Return Me.donationLevelsField
        End Get
        Set(ByVal value As level())
            Me.donationLevelsField = value
        End Set
    End Property

    ''' <summary>
    ''' Each accepted card is a plain string inside a &lt;paymentCard&gt; child of the
    ''' &lt;paymentCards&gt; wrapper. An empty wrapper and a missing wrapper both mean no cards,
    ''' though the resulting array may differ (empty or Nothing).
    ''' </summary>
    <System.Xml.Serialization.XmlArrayItemAttribute("paymentCard", IsNullable:=False)> _
    Public Property paymentCards() As String()
        Get
            Return Me.paymentCardsField
        End Get
        Set(ByVal value As String())
            Me.paymentCardsField = value
        End Set
    End Property

    Public Property bankTransfers() As Boolean
        Get
            Return Me.bankTransfersField
        End Get
        Set(ByVal value As Boolean)
            Me.bankTransfersField = value
        End Set
    End Property

    ''' <summary>
    ''' Same wrapping pattern as paymentCards, with &lt;externalProcessor&gt; children under
    ''' &lt;externalProcessors&gt;.
    ''' </summary>
    <System.Xml.Serialization.XmlArrayItemAttribute("externalProcessor", IsNullable:=False)> _
    Public Property externalProcessors() As String()
        Get
            Return Me.externalProcessorsField
        End Get
        Set(ByVal value As String())
            Me.externalProcessorsField = value
        End Set
    End Property

    ''' <summary>
    ''' With no item name given, each child element is named after the type, &lt;donationField&gt;,
    ''' inside the &lt;donationFields&gt; wrapper.
    ''' </summary>
    <System.Xml.Serialization.XmlArrayItemAttribute(IsNullable:=False)> _
    Public Property donationFields() As donationField()
        Get
            Return Me.donationFieldsField
        End Get
        Set(ByVal value As donationField())
            Me.donationFieldsField = value
        End Set
    End Property

    ''' <summary>
    ''' Feature flags of the form; the same read-as-False-when-absent rule applies to every
    ''' supports* property and to teamraiserTeamGiftsAllowed.
    ''' </summary>
    Public Property supportsDesignation() As Boolean
        Get
            Return Me.supportsDesignationField
        End Get
        Set(ByVal value As Boolean)
            Me.supportsDesignationField = value
        End Set
    End Property

    Public Property supportsWriteInDesignation() As Boolean
        Get
            Return Me.supportsWriteInDesignationField
        End Get
        Set(ByVal value As Boolean)
            Me.supportsWriteInDesignationField = value
        End Set
    End Property

    Public Property supportsEcard() As Boolean
        Get
            Return Me.supportsEcardField
        End Get
        Set(ByVal value As Boolean)
            Me.supportsEcardField = value
        End Set
    End Property

    Public Property supportsInstallments() As Boolean
        Get
            Return Me.supportsInstallmentsField
        End Get
        Set(ByVal value As Boolean)
            Me.supportsInstallmentsField = value
        End Set
    End Property

    Public Property supportsSustaining() As Boolean
        Get
            Return Me.supportsSustainingField
        End Get
        Set(ByVal value As Boolean)
            Me.supportsSustainingField = value
        End Set
    End Property

    Public Property supportsLevelAutorepeat() As Boolean
        Get
            Return Me.supportsLevelAutorepeatField
        End Get
        Set(ByVal value As Boolean)
            Me.supportsLevelAutorepeatField = value
        End Set
    End Property

    Public Property supportsGiftAid() As Boolean
        Get
            Return Me.supportsGiftAidField
        End Get
        Set(ByVal value As Boolean)
            Me.supportsGiftAidField = value
        End Set
    End Property

    Public Property supportsTribute() As Boolean
        Get
            Return Me.supportsTributeField
        End Get
        Set(ByVal value As Boolean)
            Me.supportsTributeField = value
        End Set
    End Property

    Public Property teamraiserTeamGiftsAllowed() As Boolean
        Get
            Return Me.teamraiserTeamGiftsAllowedField
        End Get
        Set(ByVal value As Boolean)
            Me.teamraiserTeamGiftsAllowedField = value
        End Set
    End Property
End Class

''' <summary>
''' Reads a crmDonationResponse document whose single child is one of three alternatives.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440")> _
<System.SerializableAttribute()> _
<System.Diagnostics.DebuggerStepThroughAttribute()> _
<System.ComponentModel.DesignerCategoryAttribute("code")> _
<System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://convio.com/crm/v1.0")> _
<System.Xml.Serialization.XmlRootAttribute("crmDonationResponse", [Namespace]:="http://convio.com/crm/v1.0", IsNullable:=False)> _
Public Class crmDonationResult

    ''' <summary>
    ''' Holds a crmDonationRecord, a donationErrors or a donationRedirect, depending on which
    ''' element the reply contained.
    ''' </summary>
    Private itemField As Object

    ''' <summary>
    ''' A three-way choice keyed by runtime type: &lt;crmDonation&gt;, &lt;errors&gt; and
    ''' &lt;redirect&gt; map to crmDonationRecord, donationErrors and donationRedirect. Code that
    ''' consumes a reply must test which type arrived, for example with TypeOf Item Is
    ''' donationRedirect, before casting, because a cast to the wrong type throws.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute("crmDonation", GetType(crmDonationRecord))> _
    <System.Xml.Serialization.XmlElementAttribute("errors", GetType(donationErrors))> _
    <System.Xml.Serialization.XmlElementAttribute("redirect", GetType(donationRedirect))> _
    Public Property Item() As Object
        Get
            Return Me.itemField
        End Get
        Set(ByVal value As Object)
            Me.itemField = value
        End Set
    End Property
End Class

''' <summary>
''' Builds an addTeamraiserRequest document: an optional base identifier, two tri-state creation
''' options and a list of records to create.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440")> _
<System.SerializableAttribute()> _
<System.Diagnostics.DebuggerStepThroughAttribute()> _
<System.ComponentModel.DesignerCategoryAttribute("code")> _
<System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://convio.com/crm/v1.0")> _
<System.Xml.Serialization.XmlRootAttribute("addTeamraiserRequest", [Namespace]:="http://convio.com/crm/v1.0", IsNullable:=False)> _
Public Class addTeamraiserList

    ''' <summary>
    ''' Integer kept as a String, like the identifiers in transactionRecord, so that values of any
    ''' length serialize unchanged.
    ''' </summary>
    Private baseFrIdField As String

    ''' <summary>
    ''' Nullable(Of Boolean) gives three states: True, False and Nothing. Nothing is sent as an
    ''' explicit nil element rather than as false.
    ''' </summary>
    Private createAsChildField As Nullable(Of Boolean)

    Private createAsBlueprintField As Nullable(Of Boolean)

    Private teamraiserCreateField() As teamraiserCreateRecord

    <System.Xml.Serialization.XmlElementAttribute(DataType:="integer")> _
    Public Property baseFrId() As String
        Get
            Return Me.baseFrIdField
        End Get
        Set(ByVal value As String)
            Me.baseFrIdField = value
        End Set
    End Property

    ''' <summary>
    ''' With IsNullable True, createAsChild = Nothing writes &lt;createAsChild xsi:nil="true"/&gt;,
    ''' True writes &lt;createAsChild&gt;true&lt;/createAsChild&gt;, and an incoming nil element
    ''' reads back as Nothing. createAsBlueprint below works the same way.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute(IsNullable:=True)> _
    Public Property createAsChild() As Nullable(Of Boolean)
        Get
            Return Me.createAsChildField
        End Get
        Set(ByVal value As Nullable(Of Boolean))
            Me.createAsChildField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlElementAttribute(IsNullable:=True)> _
    Public Property createAsBlueprint() As Nullable(Of Boolean)
        Get
            Return Me.createAsBlueprintField
        End Get
        Set(ByVal value As Nullable(Of Boolean))
            Me.createAsBlueprintField = value
        End Set
    End Property

    ''' <summary>
    ''' Each record becomes a repeated &lt;teamraiserCreate&gt; element directly under the root,
    ''' with no wrapper; leaving the array Nothing sends no create records.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute("teamraiserCreate")> _
    Public Property teamraiserCreate() As teamraiserCreateRecord()
        Get
            Return Me.teamraiserCreateField
        End Get
        Set(ByVal value As teamraiserCreateRecord())
            Me.teamraiserCreateField = value
        End Set
    End Property
End Class

''' <summary>
''' Builds an updateTeamraiserRequest document made only of repeated update records.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440")> _
<System.SerializableAttribute()> _
<System.Diagnostics.DebuggerStepThroughAttribute()> _
<System.ComponentModel.DesignerCategoryAttribute("code")> _
<System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://convio.com/crm/v1.0")> _
<System.Xml.Serialization.XmlRootAttribute("updateTeamraiserRequest", [Namespace]:="http://convio.com/crm/v1.0", IsNullable:=False)> _
Public Class updateTeamraiserList

    Private teamraiserUpdateField() As teamraiserUpdateRecord

    ''' <summary>
    ''' Unwrapped list: one &lt;teamraiserUpdate&gt; element per entry, in array order, directly
    ''' under the root.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute("teamraiserUpdate")> _
    Public Property teamraiserUpdate() As teamraiserUpdateRecord()
        Get
            Return Me.teamraiserUpdateField
        End Get
        Set(ByVal value As teamraiserUpdateRecord())
            Me.teamraiserUpdateField = value
        End Set
    End Property
End Class

''' <summary>
''' Builds a processRegistrationRequest document holding team, company, billing and card details,
''' followed by the primary registration and any secondary registrations. Nearly every String is
''' IsNullable True, so leaving one as Nothing sends an explicit nil element instead of dropping it.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440")> _
<System.SerializableAttribute()> _
<System.Diagnostics.DebuggerStepThroughAttribute()> _
<System.ComponentModel.DesignerCategoryAttribute("code")> _
<System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://convio.com/crm/v1.0")> _
<System.Xml.Serialization.XmlRootAttribute("processRegistrationRequest", [Namespace]:="http://convio.com/crm/v1.0", IsNullable:=False)> _
Public Class registrationDocument

    Private eventIdField As String

    Private teamIdField As String

    Private teamNameField As String

    Private teamGoalField As String

    Private teamMembershipGoalField As String

    Private teamPasswordField As String

    Private teamDivisionField As String

    ''' <summary>
    ''' Value-type flag whose presence in the XML is controlled by isCaptainFieldSpecified, the next
    ''' field.
    ''' </summary>
    Private isCaptainField As Boolean

    ''' <summary>
    ''' Backs isCaptainSpecified. XmlSerializer treats a Boolean member named &lt;name&gt;Specified
    ''' as the switch for whether &lt;name&gt; is written.
    ''' </summary>
    Private isCaptainFieldSpecified As Boolean

    Private companyIdField As String

    Private companyNameField As String

    ''' <summary>
    ''' Nullable enum paired with its own Specified flag, so the element can be absent, nil or a
    ''' tenderType value.
    ''' </summary>
    Private paymentTypeField As Nullable(Of tenderType)

    Private paymentTypeFieldSpecified As Boolean

    Private checkNumberField As String

    Private billingTitleField As String

    Private billingFirstNameField As String

    Private billingMiddleNameField As String

    Private billingLastNameField As String

    Private billingSuffixField As String

    Private billingEmailField As String

    Private billingStreet1Field As String

    Private billingStreet2Field As String

    Private billingStreet3Field As String

    Private billingCityField As String

    Private billingStateField As String

    Private billingCountyField As String

    Private billingZipField As String

    Private billingCountryField As String

    Private creditCardTypeField As String

    Private creditCardNumberField As String

    Private creditCardExpMonthField As String

    Private creditCardExpYearField As String

    Private creditCardVerificationCodeField As String

    Private batchIdField As String

    Private primaryRegistrationField As primaryRegistrationDocumentBody

    Private secondaryRegistrationField() As secondaryRegistrationDocumentBody

    ''' <summary>
    ''' Integer identifiers of unbounded size are kept as Strings. Because IsNullable is True,
    ''' Nothing is sent as a nil element; eventId, teamId, teamMembershipGoal, companyId and the
    ''' card expiry fields all follow this pattern.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute(DataType:="integer", IsNullable:=True)> _
    Public Property eventId() As String
        Get
            Return Me.eventIdField
        End Get
        Set(ByVal value As String)
            Me.eventIdField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlElementAttribute(DataType:="integer", IsNullable:=True)> _
    Public Property teamId() As String
        Get
            Return Me.teamIdField
        End Get
        Set(ByVal value As String)
            Me.teamIdField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlElementAttribute(IsNullable:=True)> _
    Public Property teamName() As String
        Get
            Return Me.teamNameField
        End Get
        Set(ByVal value As String)
            Me.teamNameField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlElementAttribute(IsNullable:=True)> _
    Public Property teamGoal() As String
        Get
            Return Me.teamGoalField
        End Get
        Set(ByVal value As String)
            Me.teamGoalField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlElementAttribute(DataType:="integer", IsNullable:=True)> _
    Public Property teamMembershipGoal() As String
        Get
            Return Me.teamMembershipGoalField
        End Get
        Set(ByVal value As String)
            Me.teamMembershipGoalField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlElementAttribute(IsNullable:=True)> _
    Public Property teamPassword() As String
        Get
            Return Me.teamPasswordField
        End Get
        Set(ByVal value As String)
            Me.teamPasswordField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlElementAttribute(IsNullable:=True)> _
    Public Property teamDivision() As String
        Get
            Return Me.teamDivisionField
        End Get
        Set(ByVal value As String)
            Me.teamDivisionField = value
        End Set
    End Property

    ''' <summary>
    ''' Only written when isCaptainSpecified is True. For example, isCaptain = True with
    ''' isCaptainSpecified left False sends no &lt;isCaptain&gt; element at all, so callers must set
    ''' both properties.
    ''' </summary>
    Public Property isCaptain() As Boolean
        Get
            Return Me.isCaptainField
        End Get
        Set(ByVal value As Boolean)
            Me.isCaptainField = value
        End Set
    End Property

    ''' <summary>
    ''' XmlIgnore keeps this flag out of the XML itself. On serialization it decides whether
    ''' isCaptain is emitted. On deserialization the serializer sets it to True when the element was
    ''' present.
    ''' </summary>
    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property isCaptainSpecified() As Boolean
        Get
            Return Me.isCaptainFieldSpecified
        End Get
        Set(ByVal value As Boolean)
            Me.isCaptainFieldSpecified = value
        End Set
    End Property

    <System.Xml.Serialization.XmlElementAttribute(DataType:="integer", IsNullable:=True)> _
    Public Property companyId() As String
        Get
            Return Me.companyIdField
        End Get
        Set(ByVal value As String)
            Me.companyIdField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlElementAttribute(IsNullable:=True)> _
    Public Property companyName() As String
        Get
            Return Me.companyNameField
        End Get
        Set(ByVal value As String)
            Me.companyNameField = value
        End Set
    End Property

    ''' <summary>
    ''' Two gates apply. If paymentTypeSpecified is False, no element is written whatever the value.
    ''' If it is True and the value is Nothing, a nil &lt;paymentType&gt; element is written.
    ''' Otherwise the enum member's XML name is written.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute(IsNullable:=True)> _
    Public Property paymentType() As Nullable(Of tenderType)
        Get
            Return Me.paymentTypeField
        End Get
        Set(ByVal value As Nullable(Of tenderType))
            Me.paymentTypeField = value
        End Set
    End Property

    ''' <summary>
    ''' The Specified switch for paymentType, following the same pattern as isCaptainSpecified: it
    ''' is ignored as XML content and set on reading when &lt;paymentType&gt; appears.
    ''' </summary>
    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property paymentTypeSpecified() As Boolean
        Get
            Return Me.paymentTypeFieldSpecified
        End Get
        Set(ByVal value As Boolean)
            Me.paymentTypeFieldSpecified = value
        End Set
    End Property

    ''' <summary>
    ''' Text field with nil-when-Nothing behaviour; the billing name, email and address properties
    ''' that follow share this exact rule.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute(IsNullable:=True)> _
    Public Property checkNumber() As String
        Get
            Return Me.checkNumberField
        End Get
        Set(ByVal value As String)
            Me.checkNumberField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlElementAttribute(IsNullable:=True)> _
    Public Property billingTitle() As String
        Get
            Return Me.billingTitleField
        End Get
        Set(ByVal value As String)
            Me.billingTitleField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlElementAttribute(IsNullable:=True)> _
    Public Property billingFirstName() As String
        Get
            Return Me.billingFirstNameField
        End Get
        Set(ByVal value As String)
            Me.billingFirstNameField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlElementAttribute(IsNullable:=True)> _
    Public Property billingMiddleName() As String
        Get
            Return Me.billingMiddleNameField
        End Get
        Set(ByVal value As String)
            Me.billingMiddleNameField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlElementAttribute(IsNullable:=True)> _
    Public Property billingLastName() As String
        Get
            Return Me.billingLastNameField
        End Get
        Set(ByVal value As String)
            Me.billingLastNameField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlElementAttribute(IsNullable:=True)> _
    Public Property billingSuffix() As String
        Get
            Return Me.billingSuffixField
        End Get
        Set(ByVal value As String)
            Me.billingSuffixField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlElementAttribute(IsNullable:=True)> _
    Public Property billingEmail() As String
        Get
            Return Me.billingEmailField
        End Get
        Set(ByVal value As String)
            Me.billingEmailField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlElementAttribute(IsNullable:=True)> _
    Public Property billingStreet1() As String
        Get
            Return Me.billingStreet1Field
        End Get
        Set(ByVal value As String)
            Me.billingStreet1Field = value
        End Set
    End Property

    <System.Xml.Serialization.XmlElementAttribute(IsNullable:=True)> _
    Public Property billingStreet2() As String
        Get
            Return Me.billingStreet2Field
        End Get
        Set(ByVal value As String)
            Me.billingStreet2Field = value
        End Set
    End Property

    <System.Xml.Serialization.XmlElementAttribute(IsNullable:=True)> _
    Public Property billingStreet3() As String
        Get
            Return Me.billingStreet3Field
        End Get
        Set(ByVal value As String)
            Me.billingStreet3Field = value
        End Set
    End Property

    <System.Xml.Serialization.XmlElementAttribute(IsNullable:=True)> _
    Public Property billingCity() As String
        Get
            Return Me.billingCityField
        End Get
        Set(ByVal value As String)
            Me.billingCityField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlElementAttribute(IsNullable:=True)> _
    Public Property billingState() As String
        Get
            Return Me.billingStateField
        End Get
        Set(ByVal value As String)
            Me.billingStateField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlElementAttribute(IsNullable:=True)> _
    Public Property billingCounty() As String
        Get
            Return Me.billingCountyField
        End Get
        Set(ByVal value As String)
            Me.billingCountyField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlElementAttribute(IsNullable:=True)> _
    Public Property billingZip() As String
        Get
            Return Me.billingZipField
        End Get
        Set(ByVal value As String)
            Me.billingZipField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlElementAttribute(IsNullable:=True)> _
    Public Property billingCountry() As String
        Get
            Return Me.billingCountryField
        End Get
        Set(ByVal value As String)
            Me.billingCountryField = value
        End Set
    End Property

    ''' <summary>
    ''' Card fields travel as plain strings in this document. The number and verification code carry
    ''' no schema data type, so the serializer writes them exactly as given.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute(IsNullable:=True)> _
    Public Property creditCardType() As String
        Get
            Return Me.creditCardTypeField
        End Get
        Set(ByVal value As String)
            Me.creditCardTypeField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlElementAttribute(IsNullable:=True)> _
    Public Property creditCardNumber() As String
        Get
            Return Me.creditCardNumberField
        End Get
        Set(ByVal value As String)
            Me.creditCardNumberField = value
        End Set
    End Property

    ''' <summary>
    ''' The expiry month and year are typed xs:integer and stored as Strings, so they should contain
    ''' only an optional sign and digits.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute(DataType:="integer", IsNullable:=True)> _
    Public Property creditCardExpMonth() As String
        Get
            Return Me.creditCardExpMonthField
        End Get
        Set(ByVal value As String)
            Me.creditCardExpMonthField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlElementAttribute(DataType:="integer", IsNullable:=True)> _
    Public Property creditCardExpYear() As String
        Get
            Return Me.creditCardExpYearField
        End Get
        Set(ByVal value As String)
            Me.creditCardExpYearField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlElementAttribute(IsNullable:=True)> _
    Public Property creditCardVerificationCode() As String
        Get
            Return Me.creditCardVerificationCodeField
        End Get
        Set(ByVal value As String)
            Me.creditCardVerificationCodeField = value
        End Set
    End Property

    ''' <summary>
    ''' Plain text written as a nil element when Nothing, like the billing fields.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute(IsNullable:=True)> _
    Public Property batchId() As String
        Get
            Return Me.batchIdField
        End Get
        Set(ByVal value As String)
            Me.batchIdField = value
        End Set
    End Property

    ''' <summary>
    ''' No IsNullable flag, so a Nothing primary registration omits the &lt;primaryRegistration&gt;
    ''' element instead of writing nil.
    ''' </summary>
    Public Property primaryRegistration() As primaryRegistrationDocumentBody
        Get
            Return Me.primaryRegistrationField
        End Get
        Set(ByVal value As primaryRegistrationDocumentBody)
            Me.primaryRegistrationField = value
        End Set
    End Property

    ''' <summary>
    ''' Unwrapped repeated &lt;secondaryRegistration&gt; elements, written after primaryRegistration
    ''' because of declaration order; Nothing sends none.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute("secondaryRegistration")> _
    Public Property secondaryRegistration() As secondaryRegistrationDocumentBody()
        Get
            Return Me.secondaryRegistrationField
        End Get
        Set(ByVal value As secondaryRegistrationDocumentBody())
            Me.secondaryRegistrationField = value
        End Set
    End Property
End Class

''' <summary>
''' The root element is addRegistrationResponse, which differs from the class name, so
''' deserialization matches that element name.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440")> _
<System.SerializableAttribute()> _
<System.Diagnostics.DebuggerStepThroughAttribute()> _
<System.ComponentModel.DesignerCategoryAttribute("code")> _
<System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://convio.com/crm/v1.0")> _
<System.Xml.Serialization.XmlRootAttribute("addRegistrationResponse", [Namespace]:="http://convio.com/crm/v1.0", IsNullable:=False)> _
Public Class getRegistrationResult

    Private registrationField As registrationRecord

    ''' <summary>
    ''' Single nested record; a reply without &lt;registration&gt; leaves this Nothing.
    ''' </summary>
    Public Property registration() As registrationRecord
        Get
            Return Me.registrationField
        End Get
        Set(ByVal value As registrationRecord)
            Me.registrationField = value
        End Set
    End Property
End Class

''' <summary>
''' Reads a getRegistrationRequirementsResponse document made of two unwrapped lists, one after the
''' other.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440")> _
<System.SerializableAttribute()> _
<System.Diagnostics.DebuggerStepThroughAttribute()> _
<System.ComponentModel.DesignerCategoryAttribute("code")> _
<System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://convio.com/crm/v1.0")> _
<System.Xml.Serialization.XmlRootAttribute("getRegistrationRequirementsResponse", [Namespace]:="http://convio.com/crm/v1.0", IsNullable:=False)> _
Public Class getRegistrationRequirementsResult

    Private participationTypeRequirementField() As participationTypeRequirement

    Private upsellInformationField() As upsellParameter

    ''' <summary>
    ''' Each requirement is a repeated &lt;participationTypeRequirement&gt; element directly under
    ''' the root.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute("participationTypeRequirement")> _
    Public Property participationTypeRequirement() As participationTypeRequirement()
        Get
            Return Me.participationTypeRequirementField
        End Get
        Set(ByVal value As participationTypeRequirement())
            Me.participationTypeRequirementField = value
        End Set
    End Property

    ''' <summary>
    ''' IsNullable True on an unwrapped list means a Nothing entry inside the array is written as a
    ''' nil &lt;upsellInformation&gt; element, and a nil element read back becomes a Nothing entry.
    ''' Code that iterates this array must allow for Nothing entries.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute("upsellInformation", IsNullable:=True)> _
    Public Property upsellInformation() As upsellParameter()
        Get
            Return Me.upsellInformationField
        End Get
        Set(ByVal value As upsellParameter())
            Me.upsellInformationField = value
        End Set
    End Property
End Class

''' <summary>
''' Reads a getFlowStepResponse document containing one integer step value.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440")> _
<System.SerializableAttribute()> _
<System.Diagnostics.DebuggerStepThroughAttribute()> _
<System.ComponentModel.DesignerCategoryAttribute("code")> _
<System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://convio.com/crm/v1.0")> _
<System.Xml.Serialization.XmlRootAttribute("getFlowStepResponse", [Namespace]:="http://convio.com/crm/v1.0", IsNullable:=False)> _
Public Class getFlowStepResult

    Private flowStepField As String

    ''' <summary>
    ''' The step is an unbounded xs:integer held as a String; convert it only after checking that it
    ''' fits the target type.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute(DataType:="integer")> _
    Public Property flowStep() As String
        Get
            Return Me.flowStepField
        End Get
        Set(ByVal value As String)
            Me.flowStepField = value
        End Set
    End Property
End Class

''' <summary>
''' Reads a getFundraisingResponse document wrapping a single fundraisingRecord.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440")> _
<System.SerializableAttribute()> _
<System.Diagnostics.DebuggerStepThroughAttribute()> _
<System.ComponentModel.DesignerCategoryAttribute("code")> _
<System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://convio.com/crm/v1.0")> _
<System.Xml.Serialization.XmlRootAttribute("getFundraisingResponse", [Namespace]:="http://convio.com/crm/v1.0", IsNullable:=False)> _
Public Class getFundraisingResult

    Private fundraisingRecordField As fundraisingRecord

    Public Property fundraisingRecord() As fundraisingRecord
        Get
            Return Me.fundraisingRecordField
        End Get
        Set(ByVal value As fundraisingRecord)
            Me.fundraisingRecordField = value
        End Set
    End Property
End Class

''' <summary>
''' Reads a getParticipantProgressResponse document: personal, team and company progress, plus a day
''' count.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440")> _
<System.SerializableAttribute()> _
<System.Diagnostics.DebuggerStepThroughAttribute()> _
<System.ComponentModel.DesignerCategoryAttribute("code")> _
<System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://convio.com/crm/v1.0")> _
<System.Xml.Serialization.XmlRootAttribute("getParticipantProgressResponse", [Namespace]:="http://convio.com/crm/v1.0", IsNullable:=False)> _
Public Class getParticipantProgressResult

    Private personalProgressField As fundraisingProgress

    Private teamProgressField As fundraisingProgress

    Private companyProgressField As fundraisingProgress

    Private daysLeftField As String

    ''' <summary>
    ''' Without IsNullable, a missing personal progress element leaves this Nothing, and Nothing is
    ''' omitted on writing.
    ''' </summary>
    Public Property personalProgress() As fundraisingProgress
        Get
            Return Me.personalProgressField
        End Get
        Set(ByVal value As fundraisingProgress)
            Me.personalProgressField = value
        End Set
    End Property

    ''' <summary>
    ''' IsNullable True lets a reply state explicitly, with a nil element, that there is no team
    ''' progress; either way the property reads as Nothing. companyProgress below behaves the same
    ''' way.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute(IsNullable:=True)> _
    Public Property teamProgress() As fundraisingProgress
        Get
            Return Me.teamProgressField
        End Get
        Set(ByVal value As fundraisingProgress)
            Me.teamProgressField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlElementAttribute(IsNullable:=True)> _
    Public Property companyProgress() As fundraisingProgress
        Get
            Return Me.companyProgressField
        End Get
        Set(ByVal value As fundraisingProgress)
            Me.companyProgressField = value
        End Set
    End Property

    ''' <summary>
    ''' An unbounded xs:integer count kept as a String; a missing element leaves it Nothing rather
    ''' than zero.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute(DataType:="integer")> _
    Public Property daysLeft() As String
        Get
            Return Me.daysLeftField
        End Get
        Set(ByVal value As String)
            Me.daysLeftField = value
        End Set
    End Property
End Class

''' <summary>
''' Reads an updateRegistrationResponse document: a success flag plus the company name and
''' identifier.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440")> _
<System.SerializableAttribute()> _
<System.Diagnostics.DebuggerStepThroughAttribute()> _
<System.ComponentModel.DesignerCategoryAttribute("code")> _
<System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://convio.com/crm/v1.0")> _
<System.Xml.Serialization.XmlRootAttribute("updateRegistrationResponse", [Namespace]:="http://convio.com/crm/v1.0", IsNullable:=False)> _
Public Class updateRegistrationResult

    Private successField As Boolean

    Private companyNameField As String

    Private companyIdField As String

    ''' <summary>
    ''' Value-type Boolean with no Specified flag, so a reply that lacks &lt;success&gt; reads as
    ''' False.
    ''' </summary>
    Public Property success() As Boolean
        Get
            Return Me.successField
        End Get
        Set(ByVal value As Boolean)
            Me.successField = value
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

    ''' <summary>
    ''' Company identifier kept as an xs:integer String, like the other identifiers in this file.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute(DataType:="integer")> _
    Public Property companyId() As String
        Get
            Return Me.companyIdField
        End Get
        Set(ByVal value As String)
            Me.companyIdField = value
        End Set
    End Property
End Class

''' <summary>
''' Reads a getSurveyResponsesResponse document listing survey responses.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440")> _
<System.SerializableAttribute()> _
<System.Diagnostics.DebuggerStepThroughAttribute()> _
<System.ComponentModel.DesignerCategoryAttribute("code")> _
<System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://convio.com/crm/v1.0")> _
<System.Xml.Serialization.XmlRootAttribute("getSurveyResponsesResponse", [Namespace]:="http://convio.com/crm/v1.0", IsNullable:=False)> _
Public Class getSurveyResponsesResult

    Private responsesField() As surveyResponseRecord

    ''' <summary>
    ''' Unwrapped list: each &lt;responses&gt; element, plural name despite holding one record,
    ''' becomes one surveyResponseRecord entry.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute("responses")> _
    Public Property responses() As surveyResponseRecord()
        Get
            Return Me.responsesField
        End Get
        Set(ByVal value As surveyResponseRecord())
            Me.responsesField = value
        End Set
    End Property
End Class

''' <summary>
''' Reads an updateSurveyResponsesResponse document whose only content is a success flag; an absent
''' flag reads as False.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440")> _
<System.SerializableAttribute()> _
<System.Diagnostics.DebuggerStepThroughAttribute()> _
<System.ComponentModel.DesignerCategoryAttribute("code")> _
<System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://convio.com/crm/v1.0")> _
<System.Xml.Serialization.XmlRootAttribute("updateSurveyResponsesResponse", [Namespace]:="http://convio.com/crm/v1.0", IsNullable:=False)> _
Public Class updateSurveyResponsesResult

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

''' <summary>
''' Reads a getEventDataParameterResponse document that can carry a value in string, boolean or
''' integer form.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440")> _
<System.SerializableAttribute()> _
<System.Diagnostics.DebuggerStepThroughAttribute()> _
<System.ComponentModel.DesignerCategoryAttribute("code")> _
<System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://convio.com/crm/v1.0")> _
<System.Xml.Serialization.XmlRootAttribute("getEventDataParameterResponse", [Namespace]:="http://convio.com/crm/v1.0", IsNullable:=False)> _
Public Class getEventDataParameterResult

    ''' <summary>
    ''' The three value slots are independent properties, not a typed choice, so the class itself
    ''' does not show which one the reply meant to fill.
    ''' </summary>
    Private stringValueField As String

    Private booleanValueField As Boolean

    Private integerValueField As String

    Public Property stringValue() As String
        Get
            Return Me.stringValueField
        End Get
        Set(ByVal value As String)
            Me.stringValueField = value
        End Set
    End Property

    ''' <summary>
    ''' Always written and False when absent, unlike stringValue and integerValue, which are omitted
    ''' when Nothing. A Nothing check therefore works for the other two slots but not for this one.
    ''' </summary>
    Public Property booleanValue() As Boolean
        Get
            Return Me.booleanValueField
        End Get
        Set(ByVal value As Boolean)
            Me.booleanValueField = value
        End Set
    End Property

    ''' <summary>
    ''' Integer form kept as an unbounded xs:integer String; Nothing means the reply had no
    ''' &lt;integerValue&gt; element.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute(DataType:="integer")> _
    Public Property integerValue() As String
        Get
            Return Me.integerValueField
        End Get
        Set(ByVal value As String)
            Me.integerValueField = value
        End Set
    End Property
End Class

''' <summary>
''' Reads a getUpsellResponse document wrapping one upsell record.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440")> _
<System.SerializableAttribute()> _
<System.Diagnostics.DebuggerStepThroughAttribute()> _
<System.ComponentModel.DesignerCategoryAttribute("code")> _
<System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://convio.com/crm/v1.0")> _
<System.Xml.Serialization.XmlRootAttribute("getUpsellResponse", [Namespace]:="http://convio.com/crm/v1.0", IsNullable:=False)> _
Public Class getUpsellResult

    Private upsellField As upsell

    ''' <summary>
    ''' The property shares its name with its type. The element name is upsell, and a reply without
    ''' it leaves the property Nothing.
    ''' </summary>
    Public Property upsell() As upsell
        Get
            Return Me.upsellField
        End Get
        Set(ByVal value As upsell)
            Me.upsellField = value
        End Set
    End Property
End Class
