' Declares XML data classes for the constituent schema. Serialization attributes map each property
' to an element or attribute in the target namespace given by XmlType. XmlSerializer reads and
' writes them through the public properties, and each property only stores its value in a private
' backing field, with no validation or conversion. Date and Boolean members cannot be Nothing, so
' some are paired with an XmlIgnore'd Specified flag; the flag decides whether the element is
' written and records whether it was read. Address is the base of the standardization request and
' response classes, and its XmlInclude list lets the serializer handle those subclasses wherever
' an address is expected.
Option Strict Off
Option Explicit On

Imports System.Xml.Serialization

'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://convio.com/crm/v1.0"),  _
 System.Xml.Serialization.XmlRootAttribute("syncWithExternalSystemResponse", Namespace:="http://convio.com/crm/v1.0", IsNullable:=false)>  _
Partial Public Class syncWithExternalSystemResult

    ''' <summary>
    ''' Root class of a sync response. XmlRoot names its document element
    ''' syncWithExternalSystemResponse rather than the class name, so a serializer built for this
    ''' type expects that element at the top of the document.
    ''' </summary>
    Private syncSingleUniversalMessageRecordsField() As syncSingleUniversalMessageRecord

    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute("syncSingleUniversalMessageRecords")>  _
    Public Property syncSingleUniversalMessageRecords() As syncSingleUniversalMessageRecord()
        Get
            ' The attribute is XmlElement, not XmlArray, so each array entry becomes its own
            ' syncSingleUniversalMessageRecords element directly under the root, with no wrapping
            ' element; a Nothing array writes no such elements.
            Return Me.syncSingleUniversalMessageRecordsField
        End Get
        Set(ByVal value As syncSingleUniversalMessageRecord())
            ' Stores the caller's array reference as given, so later changes to that array's
            ' entries show through this property.
            Me.syncSingleUniversalMessageRecordsField = value
        End Set
    End Property
End Class

'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://convio.com/crm/v1.0")>  _
Partial Public Class syncSingleUniversalMessageRecord

    ''' <summary>
    ''' One result entry per message in a sync response, holding its ID, outcome, subject and detail
    ''' text.
    ''' </summary>
    Private messageIdField As String

    Private resultField As syncResult

    Private subjectField As String

    Private detailField As String

    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute(DataType:="integer")>  _
    Public Property messageId() As String
        Get
            ' DataType integer maps this String to xs:integer, an unbounded integer type, which is
            ' why the value is held as text rather than as Integer or Long; a 20-digit ID fits
            ' here even though it exceeds Long's range.
            Return Me.messageIdField
        End Get
        Set(ByVal value As String)
            Me.messageIdField = value
        End Set
    End Property

    '''<remarks/>
    Public Property result() As syncResult
        Get
            ' With no XmlElement attribute, the element name is taken from the property name,
            ' result.
            Return Me.resultField
        End Get
        Set(ByVal value As syncResult)
            Me.resultField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute(DataType:="normalizedString")>  _
    Public Property subject() As String
        Get
            ' DataType normalizedString marks this as xs:normalizedString in the schema; the
            ' setter stores the text unchanged, so tabs or line breaks assigned here reach the
            ' serializer as they are.
            Return Me.subjectField
        End Get
        Set(ByVal value As String)
            Me.subjectField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute(DataType:="normalizedString")>  _
    Public Property detail() As String
        Get
            ' Same normalizedString mapping as subject, also stored unchanged.
            Return Me.detailField
        End Get
        Set(ByVal value As String)
            Me.detailField = value
        End Set
    End Property
End Class

'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://convio.com/crm/v1.0")>  _
Partial Public Class recurringHistoryInfo

    ''' <summary>
    ''' One entry in a recurring gift's payment history: amount, payment date, payment method,
    ''' masked card or account number, and status.
    ''' </summary>
    Private amountField As transactionAmount

    Private dateField As Date

    Private tenderTypeField As tenderType

    Private maskedCreditCardNumberField As String

    Private maskedAccountNumberField As String

    Private statusField As recurringHistoryStatus

    '''<remarks/>
    Public Property amount() As transactionAmount
        Get
            ' Nested transactionAmount element; a Nothing amount is left out of the written XML
            ' because the element is not marked nullable.
            Return Me.amountField
        End Get
        Set(ByVal value As transactionAmount)
            Me.amountField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute(DataType:="date")>  _
    Public Property [date]() As Date
        Get
            ' [date] is bracketed because Date is a VB keyword, and the element is still named
            ' date. DataType date writes only the calendar part, so a value carrying 14:30 reads
            ' back with a time of 00:00. There is no Specified flag, so an unset value is written
            ' as the date part of Date.MinValue.
            Return Me.dateField
        End Get
        Set(ByVal value As Date)
            Me.dateField = value
        End Set
    End Property

    '''<remarks/>
    Public Property tenderType() As tenderType
        Get
            Return Me.tenderTypeField
        End Get
        Set(ByVal value As tenderType)
            Me.tenderTypeField = value
        End Set
    End Property

    '''<remarks/>
    Public Property maskedCreditCardNumber() As String
        Get
            ' Only masked card and account numbers are carried, as plain strings the class never
            ' inspects.
            Return Me.maskedCreditCardNumberField
        End Get
        Set(ByVal value As String)
            Me.maskedCreditCardNumberField = value
        End Set
    End Property

    '''<remarks/>
    Public Property maskedAccountNumber() As String
        Get
            Return Me.maskedAccountNumberField
        End Get
        Set(ByVal value As String)
            Me.maskedAccountNumberField = value
        End Set
    End Property

    '''<remarks/>
    Public Property status() As recurringHistoryStatus
        Get
            Return Me.statusField
        End Get
        Set(ByVal value As recurringHistoryStatus)
            Me.statusField = value
        End Set
    End Property
End Class

'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://convio.com/crm/v1.0")>  _
Partial Public Class transactionAmount

    ''' <summary>
    ''' Carries an amount twice: as a Decimal for arithmetic and as formatted text for display.
    ''' Nothing in the class keeps the two in agreement.
    ''' </summary>
    Private decimalField As Decimal

    Private formattedField As String

    '''<remarks/>
    Public Property [decimal]() As Decimal
        Get
            ' [decimal] is bracketed because Decimal is a VB keyword, and the element is still
            ' named decimal. As a Decimal with no Specified flag, it is always written, as 0 when
            ' never set.
            Return Me.decimalField
        End Get
        Set(ByVal value As Decimal)
            Me.decimalField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute(DataType:="normalizedString")>  _
    Public Property formatted() As String
        Get
            ' Display text is stored as given, under the same normalizedString mapping used
            ' elsewhere in this file.
            Return Me.formattedField
        End Get
        Set(ByVal value As String)
            Me.formattedField = value
        End Set
    End Property
End Class

'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://convio.com/crm/v1.0")>  _
Partial Public Class recurringGiftDetails

    ''' <summary>
    ''' Describes one recurring gift: ID, amount, title, next and previous payment dates, payment
    ''' method details, frequency, status, and billing name and address.
    ''' </summary>
    Private idField As String

    Private amountField As transactionAmount

    Private titleField As String

    Private nextPaymentDateField As Date

    ''' <summary>
    ''' Backing flag for nextPaymentDateSpecified. It starts False, so a newly built instance omits
    ''' nextPaymentDate until the flag is set to True.
    ''' </summary>
    Private nextPaymentDateFieldSpecified As Boolean

    Private previousPaymentDateField As Date

    Private tenderTypeField As tenderType

    Private tenderInstanceField As String

    Private achInfoField As recurringGiftAchInfo

    Private creditInfoField As recurringGiftCreditInfo

    Private frequencyField As donationSustainingFrequency

    Private statusField As recurringStatus

    Private billingNameField As name

    Private billingAddressField As address

    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute(DataType:="integer")>  _
    Public Property id() As String
        Get
            ' Another xs:integer value held as a String, so an ID of any length survives without
            ' numeric conversion.
            Return Me.idField
        End Get
        Set(ByVal value As String)
            Me.idField = value
        End Set
    End Property

    '''<remarks/>
    Public Property amount() As transactionAmount
        Get
            Return Me.amountField
        End Get
        Set(ByVal value As transactionAmount)
            Me.amountField = value
        End Set
    End Property

    '''<remarks/>
    Public Property title() As String
        Get
            Return Me.titleField
        End Get
        Set(ByVal value As String)
            Me.titleField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute(DataType:="date")>  _
    Public Property nextPaymentDate() As Date
        Get
            ' Written only when nextPaymentDateSpecified is True. Assigning a date while leaving
            ' the flag False produces XML with no nextPaymentDate element at all.
            Return Me.nextPaymentDateField
        End Get
        Set(ByVal value As Date)
            Me.nextPaymentDateField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property nextPaymentDateSpecified() As Boolean
        Get
            ' XmlIgnore keeps this flag out of the XML. XmlSerializer finds it by the name pattern
            ' of member name plus Specified: it checks the flag when writing and sets it True when
            ' it reads a nextPaymentDate element.
            Return Me.nextPaymentDateFieldSpecified
        End Get
        Set(ByVal value As Boolean)
            Me.nextPaymentDateFieldSpecified = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute(DataType:="date")>  _
    Public Property previousPaymentDate() As Date
        Get
            ' Unlike nextPaymentDate, this has no Specified flag, so it is always written; an
            ' instance where it was never set writes the date part of Date.MinValue.
            Return Me.previousPaymentDateField
        End Get
        Set(ByVal value As Date)
            Me.previousPaymentDateField = value
        End Set
    End Property

    '''<remarks/>
    Public Property tenderType() As tenderType
        Get
            Return Me.tenderTypeField
        End Get
        Set(ByVal value As tenderType)
            Me.tenderTypeField = value
        End Set
    End Property

    '''<remarks/>
    Public Property tenderInstance() As String
        Get
            Return Me.tenderInstanceField
        End Get
        Set(ByVal value As String)
            Me.tenderInstanceField = value
        End Set
    End Property

    '''<remarks/>
    Public Property achInfo() As recurringGiftAchInfo
        Get
            ' achInfo and creditInfo are separate optional elements. Whichever is Nothing is
            ' omitted, and the class does not check that exactly one of them is filled.
            Return Me.achInfoField
        End Get
        Set(ByVal value As recurringGiftAchInfo)
            Me.achInfoField = value
        End Set
    End Property

    '''<remarks/>
    Public Property creditInfo() As recurringGiftCreditInfo
        Get
            Return Me.creditInfoField
        End Get
        Set(ByVal value As recurringGiftCreditInfo)
            Me.creditInfoField = value
        End Set
    End Property

    '''<remarks/>
    Public Property frequency() As donationSustainingFrequency
        Get
            Return Me.frequencyField
        End Get
        Set(ByVal value As donationSustainingFrequency)
            Me.frequencyField = value
        End Set
    End Property

    '''<remarks/>
    Public Property status() As recurringStatus
        Get
            Return Me.statusField
        End Get
        Set(ByVal value As recurringStatus)
            Me.statusField = value
        End Set
    End Property

    '''<remarks/>
    Public Property billingName() As name
        Get
            ' A name element whose string parts are written as xsi:nil when Nothing; the whole
            ' billingName element is omitted when this is Nothing.
            Return Me.billingNameField
        End Get
        Set(ByVal value As name)
            Me.billingNameField = value
        End Set
    End Property

    '''<remarks/>
    Public Property billingAddress() As address
        Get
            ' Declared as address, but address lists its subclasses in XmlInclude. A subclass
            ' instance such as AddressStandardizationRequest can be assigned here, and it is
            ' written with an xsi:type attribute naming that subclass.
            Return Me.billingAddressField
        End Get
        Set(ByVal value As address)
            Me.billingAddressField = value
        End Set
    End Property
End Class

'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://convio.com/crm/v1.0")>  _
Partial Public Class recurringGiftAchInfo

    ''' <summary>
    ''' Bank transfer details for a recurring gift. achAccountType is optional through its Specified
    ''' flag, while achType has no such flag.
    ''' </summary>
    Private achTypeField As achType

    Private achAccountTypeField As achAccountType

    ''' <summary>
    ''' Starts False, so achAccountType is left out of the XML unless this is set to True or a read
    ''' finds the element.
    ''' </summary>
    Private achAccountTypeFieldSpecified As Boolean

    Private maskedAccountNumberField As String

    ''' <summary>
    ''' Routing, transit and bank numbers are plain strings, so leading zeros in the text are kept
    ''' exactly as given.
    ''' </summary>
    Private routingNumberField As String

    Private transitNumberField As String

    Private bankNumberField As String

    '''<remarks/>
    Public Property achType() As achType
        Get
            Return Me.achTypeField
        End Get
        Set(ByVal value As achType)
            Me.achTypeField = value
        End Set
    End Property

    '''<remarks/>
    Public Property achAccountType() As achAccountType
        Get
            Return Me.achAccountTypeField
        End Get
        Set(ByVal value As achAccountType)
            Me.achAccountTypeField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property achAccountTypeSpecified() As Boolean
        Get
            Return Me.achAccountTypeFieldSpecified
        End Get
        Set(ByVal value As Boolean)
            Me.achAccountTypeFieldSpecified = value
        End Set
    End Property

    '''<remarks/>
    Public Property maskedAccountNumber() As String
        Get
            Return Me.maskedAccountNumberField
        End Get
        Set(ByVal value As String)
            Me.maskedAccountNumberField = value
        End Set
    End Property

    '''<remarks/>
    Public Property routingNumber() As String
        Get
            Return Me.routingNumberField
        End Get
        Set(ByVal value As String)
            Me.routingNumberField = value
        End Set
    End Property

    '''<remarks/>
    Public Property transitNumber() As String
        Get
            Return Me.transitNumberField
        End Get
        Set(ByVal value As String)
            Me.transitNumberField = value
        End Set
    End Property

    '''<remarks/>
    Public Property bankNumber() As String
        Get
            Return Me.bankNumberField
        End Get
        Set(ByVal value As String)
            Me.bankNumberField = value
        End Set
    End Property
End Class

'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://convio.com/crm/v1.0")>  _
Partial Public Class recurringGiftCreditInfo

    ''' <summary>
    ''' Card details for a recurring gift: a masked number plus expiry month and year.
    ''' </summary>
    Private maskedCreditCardNumberField As String

    Private expirationMonthField As String

    Private expirationYearField As String

    '''<remarks/>
    Public Property maskedCreditCardNumber() As String
        Get
            Return Me.maskedCreditCardNumberField
        End Get
        Set(ByVal value As String)
            Me.maskedCreditCardNumberField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute(DataType:="integer")>  _
    Public Property expirationMonth() As String
        Get
            ' Held as a String under DataType integer. The class does not check that the month is
            ' between 1 and 12 or that the year has a given number of digits.
            Return Me.expirationMonthField
        End Get
        Set(ByVal value As String)
            Me.expirationMonthField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute(DataType:="integer")>  _
    Public Property expirationYear() As String
        Get
            Return Me.expirationYearField
        End Get
        Set(ByVal value As String)
            Me.expirationYearField = value
        End Set
    End Property
End Class

'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://convio.com/crm/v1.0")>  _
Partial Public Class name

    ''' <summary>
    ''' Parts of a person's name. Most string members are IsNullable true, which changes how Nothing
    ''' is written; see title.
    ''' </summary>
    Private titleField As String

    Private firstField As String

    Private middleField As String

    Private lastField As String

    Private screennameField As String

    Private isAnonymousField As Boolean

    Private isAnonymousFieldSpecified As Boolean

    Private suffixField As String

    Private prof_suffixField As String

    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute(DataType:="normalizedString", IsNullable:=true)>  _
    Public Property title() As String
        Get
            ' IsNullable true means a Nothing value is written as an empty element with xsi:nil
            ' set to true instead of being omitted. Reading such an element gives Nothing rather
            ' than an empty string.
            Return Me.titleField
        End Get
        Set(ByVal value As String)
            Me.titleField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)>  _
    Public Property first() As String
        Get
            Return Me.firstField
        End Get
        Set(ByVal value As String)
            Me.firstField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)>  _
    Public Property middle() As String
        Get
            Return Me.middleField
        End Get
        Set(ByVal value As String)
            Me.middleField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)>  _
    Public Property last() As String
        Get
            Return Me.lastField
        End Get
        Set(ByVal value As String)
            Me.lastField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)>  _
    Public Property screenname() As String
        Get
            Return Me.screennameField
        End Get
        Set(ByVal value As String)
            Me.screennameField = value
        End Set
    End Property

    '''<remarks/>
    Public Property isAnonymous() As Boolean
        Get
            ' Written only when isAnonymousSpecified is True. An absent element leaves both this
            ' value and the flag False, so the flag is what tells "not sent" apart from "sent as
            ' false".
            Return Me.isAnonymousField
        End Get
        Set(ByVal value As Boolean)
            Me.isAnonymousField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property isAnonymousSpecified() As Boolean
        Get
            Return Me.isAnonymousFieldSpecified
        End Get
        Set(ByVal value As Boolean)
            Me.isAnonymousFieldSpecified = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute(DataType:="normalizedString", IsNullable:=true)>  _
    Public Property suffix() As String
        Get
            Return Me.suffixField
        End Get
        Set(ByVal value As String)
            Me.suffixField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute(DataType:="normalizedString", IsNullable:=true)>  _
    Public Property prof_suffix() As String
        Get
            ' Same nullable normalizedString mapping as title and suffix.
            Return Me.prof_suffixField
        End Get
        Set(ByVal value As String)
            Me.prof_suffixField = value
        End Set
    End Property
End Class

'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://convio.com/crm/v1.0"),  _
 System.Xml.Serialization.XmlIncludeAttribute(GetType(standardizedAddress)),  _
 System.Xml.Serialization.XmlIncludeAttribute(GetType(AddressStandardizationRequest)),  _
 System.Xml.Serialization.XmlIncludeAttribute(GetType(CorrectedAddress)),  _
 System.Xml.Serialization.XmlIncludeAttribute(GetType(AddressStandardizationResponse))>  _
Partial Public Class address

    ''' <summary>
    ''' Postal address base class. Street, city, state, zip, county and country are child elements
    ''' written as xsi:nil when Nothing, while type and importID are XML attributes on the address
    ''' element itself.
    ''' </summary>
    Private street1Field As String

    Private street2Field As String

    Private street3Field As String

    Private cityField As String

    Private stateField As String

    Private zipField As String

    Private countyField As String

    Private countryField As String

    Private typeField As String

    Private importIDField As String

    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)>  _
    Public Property street1() As String
        Get
            Return Me.street1Field
        End Get
        Set(ByVal value As String)
            Me.street1Field = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)>  _
    Public Property street2() As String
        Get
            Return Me.street2Field
        End Get
        Set(ByVal value As String)
            Me.street2Field = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)>  _
    Public Property street3() As String
        Get
            Return Me.street3Field
        End Get
        Set(ByVal value As String)
            Me.street3Field = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute(DataType:="normalizedString", IsNullable:=true)>  _
    Public Property city() As String
        Get
            Return Me.cityField
        End Get
        Set(ByVal value As String)
            Me.cityField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute(DataType:="normalizedString", IsNullable:=true)>  _
    Public Property state() As String
        Get
            Return Me.stateField
        End Get
        Set(ByVal value As String)
            Me.stateField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute(DataType:="normalizedString", IsNullable:=true)>  _
    Public Property zip() As String
        Get
            Return Me.zipField
        End Get
        Set(ByVal value As String)
            Me.zipField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute(DataType:="normalizedString", IsNullable:=true)>  _
    Public Property county() As String
        Get
            Return Me.countyField
        End Get
        Set(ByVal value As String)
            Me.countyField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute(DataType:="normalizedString", IsNullable:=true)>  _
    Public Property country() As String
        Get
            Return Me.countryField
        End Get
        Set(ByVal value As String)
            Me.countryField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute(DataType:="normalizedString")>  _
    Public Property type() As String
        Get
            ' XmlAttribute puts this value on the address element as a type attribute. A Nothing
            ' attribute is simply left off, because attributes cannot be nil.
            Return Me.typeField
        End Get
        Set(ByVal value As String)
            Me.typeField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute(DataType:="normalizedString")>  _
    Public Property importID() As String
        Get
            ' Also written as an attribute and omitted when Nothing; its normalizedString type is
            ' declared but the value is stored unchanged.
            Return Me.importIDField
        End Get
        Set(ByVal value As String)
            Me.importIDField = value
        End Set
    End Property
End Class

'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://convio.com/crm/v1.0")>  _
Partial Public Class AddressStandardizationResponse
    Inherits address

    ''' <summary>
    ''' Extends address with the result of standardizing it: a status, any error messages,
    ''' legislative district IDs and names, a home county and a FieldId attribute. XmlSerializer
    ''' writes the inherited address elements before these.
    ''' </summary>
    Private statusField As addressCorrectionStatus

    Private errorMessagesField() As String

    Private fed_house_dist_idField As String

    Private fed_house_dist_nameField As String

    Private state_senate_dist_idField As String

    Private state_senate_dist_nameField As String

    Private state_house_dist_idField As String

    Private state_house_dist_nameField As String

    Private home_countyField As String

    Private fieldIdField As String

    '''<remarks/>
    Public Property Status() As addressCorrectionStatus
        Get
            ' The element name is Status with a capital S, taken from the property name, unlike
            ' the lower-case names on address.
            Return Me.statusField
        End Get
        Set(ByVal value As addressCorrectionStatus)
            Me.statusField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlArrayItemAttribute("ErrorMessage", IsNullable:=false)>  _
    Public Property ErrorMessages() As String()
        Get
            ' XmlArrayItem wraps the array in one ErrorMessages element with an ErrorMessage child
            ' for each entry. For example, an array of "Bad zip" and "No city" becomes two
            ' ErrorMessage children inside ErrorMessages.
            Return Me.errorMessagesField
        End Get
        Set(ByVal value As String())
            Me.errorMessagesField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)>  _
    Public Property fed_house_dist_id() As String
        Get
            ' District IDs are plain nullable strings. Unlike the integer-typed IDs elsewhere in
            ' this file, no number format is declared for them.
            Return Me.fed_house_dist_idField
        End Get
        Set(ByVal value As String)
            Me.fed_house_dist_idField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)>  _
    Public Property fed_house_dist_name() As String
        Get
            Return Me.fed_house_dist_nameField
        End Get
        Set(ByVal value As String)
            Me.fed_house_dist_nameField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)>  _
    Public Property state_senate_dist_id() As String
        Get
            Return Me.state_senate_dist_idField
        End Get
        Set(ByVal value As String)
            Me.state_senate_dist_idField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)>  _
    Public Property state_senate_dist_name() As String
        Get
            Return Me.state_senate_dist_nameField
        End Get
        Set(ByVal value As String)
            Me.state_senate_dist_nameField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)>  _
    Public Property state_house_dist_id() As String
        Get
            Return Me.state_house_dist_idField
        End Get
        Set(ByVal value As String)
            Me.state_house_dist_idField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)>  _
    Public Property state_house_dist_name() As String
        Get
            Return Me.state_house_dist_nameField
        End Get
        Set(ByVal value As String)
            Me.state_house_dist_nameField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute(DataType:="normalizedString", IsNullable:=true)>  _
    Public Property home_county() As String
        Get
            ' Declared as nullable normalizedString like county on the base class, but kept as a
            ' separate element named home_county.
            Return Me.home_countyField
        End Get
        Set(ByVal value As String)
            Me.home_countyField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property FieldId() As String
        Get
            ' FieldId is declared separately here and in AddressStandardizationRequest rather than
            ' on address, so a plain address carries no FieldId attribute.
            Return Me.fieldIdField
        End Get
        Set(ByVal value As String)
            Me.fieldIdField = value
        End Set
    End Property
End Class

'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://convio.com/crm/v1.0")>  _
Partial Public Class AddressStandardizationRequest
    Inherits address

    ''' <summary>
    ''' Extends address with a switch asking for a legislative district lookup and a FieldId
    ''' attribute.
    ''' </summary>
    Private lookupDistrictField As Boolean

    Private lookupDistrictFieldSpecified As Boolean

    Private fieldIdField As String

    '''<remarks/>
    Public Property LookupDistrict() As Boolean
        Get
            ' Sent only when LookupDistrictSpecified is True. For example, setting LookupDistrict
            ' to True alone writes no LookupDistrict element, because the flag still defaults to
            ' False.
            Return Me.lookupDistrictField
        End Get
        Set(ByVal value As Boolean)
            Me.lookupDistrictField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property LookupDistrictSpecified() As Boolean
        Get
            ' XmlIgnore'd flag that the serializer reads by naming convention; deserialization
            ' sets it True when a LookupDistrict element is present.
            Return Me.lookupDistrictFieldSpecified
        End Get
        Set(ByVal value As Boolean)
            Me.lookupDistrictFieldSpecified = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property FieldId() As String
        Get
            ' Written as an attribute on the request's root address element and omitted when
            ' Nothing.
            Return Me.fieldIdField
        End Get
        Set(ByVal value As String)
            Me.fieldIdField = value
        End Set
    End Property
End Class
