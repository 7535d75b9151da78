' Defines the XML shapes of a refund request: an abstract base with the fields every refund
' carries, and derived types for e-commerce, ticket, apiTr, donation and apiPf refunds. The
' XmlInclude list on the base lets XmlSerializer accept a member typed as apiRefundInfo that holds
' any derived instance, and it writes an xsi:type to say which one. Each constructor calls its
' base constructor first. As a result every refund starts with transaction_id and each amount
' field at "0", which matches their DefaultValue, so those elements are left out until they are
' given another value. Optional value-type members pair with a ...Specified flag that must be True
' for the element to be written.
Option Strict On
Option Explicit On



<System.SerializableAttribute(),  _
 System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"),  _
 System.Xml.Serialization.XmlIncludeAttribute(GetType(apiEcommerceRefundInfo)),  _
 System.Xml.Serialization.XmlIncludeAttribute(GetType(apiPfRefundInfo)),  _
 System.Xml.Serialization.XmlIncludeAttribute(GetType(apiTicketRefundInfo)),  _
 System.Xml.Serialization.XmlIncludeAttribute(GetType(apiTrRefundInfo)),  _
 System.Xml.Serialization.XmlIncludeAttribute(GetType(apiDonRefundInfo)),  _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://convio.com/crm/v1.0"),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code")>  _
Public MustInherit Partial Class apiRefundInfo
    
    ''' <summary>
    ''' Kept as text, not as a numeric type. The xsd integer data type on the property sets how it
    ''' appears in XML, and the constructor starts it at "0".
    ''' </summary>
    Private transaction_idField As String
    
    Private processor_transaction_idField As String
    
    Private user_confirmation_codeField As String
    
    ''' <summary>
    ''' A Boolean cannot be Nothing, so the paired Specified flag records whether the element
    ''' exists. The flag starts False, so a True value is still not written until the flag is also
    ''' set to True.
    ''' </summary>
    Private process_transactionField As Boolean
    
    Private process_transactionFieldSpecified As Boolean
    
    ''' <summary>
    ''' An unset enum holds its zero member. It is written only when refund_typeSpecified is True.
    ''' </summary>
    Private refund_typeField As apiRefundInfoRefund_type
    
    Private refund_typeFieldSpecified As Boolean
    
    Private send_autoresponderField As Boolean
    
    Private send_autoresponderFieldSpecified As Boolean
    
    ''' <summary>
    ''' Because of DefaultValue "0", XmlSerializer skips the element when the value equals "0". A
    ''' new object writes no transaction_id, but setting it to "4521" writes
    ''' &lt;transaction_id&gt;4521&lt;/transaction_id&gt;. When reading, a missing element leaves
    ''' the constructor's "0" in place.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute(DataType:="integer"),  _
     System.ComponentModel.DefaultValueAttribute("0")>  _
    Public Property transaction_id() As String
        Get
            Return Me.transaction_idField
        End Get
        Set
            Me.transaction_idField = value
        End Set
    End Property
    
    ''' <summary>
    ''' With IsNullable, a Nothing value is written as an element marked xsi:nil instead of being
    ''' dropped, and a nil element reads back as Nothing.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)>  _
    Public Property processor_transaction_id() As String
        Get
            Return Me.processor_transaction_idField
        End Get
        Set
            Me.processor_transaction_idField = value
        End Set
    End Property
    
    ''' <summary>
    ''' Nullable in the same way as processor_transaction_id, so Nothing still produces an element,
    ''' flagged nil.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)>  _
    Public Property user_confirmation_code() As String
        Get
            Return Me.user_confirmation_codeField
        End Get
        Set
            Me.user_confirmation_codeField = value
        End Set
    End Property
    
    ''' <summary>
    ''' Written only when process_transactionSpecified is True. Reading a document that contains the
    ''' element sets both this value and that flag.
    ''' </summary>
    Public Property process_transaction() As Boolean
        Get
            Return Me.process_transactionField
        End Get
        Set
            Me.process_transactionField = value
        End Set
    End Property
    
    ''' <summary>
    ''' XmlIgnore keeps the flag itself out of the XML. XmlSerializer finds the flag by its name:
    ''' the member name followed by Specified.
    ''' </summary>
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property process_transactionSpecified() As Boolean
        Get
            Return Me.process_transactionFieldSpecified
        End Get
        Set
            Me.process_transactionFieldSpecified = value
        End Set
    End Property
    
    ''' <summary>
    ''' Uses the same Specified pairing as process_transaction. Unless refund_typeSpecified is True,
    ''' the chosen enum value is dropped when serializing.
    ''' </summary>
    Public Property refund_type() As apiRefundInfoRefund_type
        Get
            Return Me.refund_typeField
        End Get
        Set
            Me.refund_typeField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property refund_typeSpecified() As Boolean
        Get
            Return Me.refund_typeFieldSpecified
        End Get
        Set
            Me.refund_typeFieldSpecified = value
        End Set
    End Property
    
    ''' <summary>
    ''' Omitted from the XML unless send_autoresponderSpecified is True, even when the value is
    ''' True.
    ''' </summary>
    Public Property send_autoresponder() As Boolean
        Get
            Return Me.send_autoresponderField
        End Get
        Set
            Me.send_autoresponderField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property send_autoresponderSpecified() As Boolean
        Get
            Return Me.send_autoresponderFieldSpecified
        End Get
        Set
            Me.send_autoresponderFieldSpecified = value
        End Set
    End Property
    
    ''' <summary>
    ''' Derived constructors reach this through MyBase.New before their own bodies run, so they can
    ''' rely on transaction_id already being "0".
    ''' </summary>
    Public Sub New()
        MyBase.New
        ' This value must equal the DefaultValue on transaction_id. If the two differed, every
        ' fresh object would write a transaction_id element holding the constructor value.
        Me.transaction_idField = "0"
    End Sub
End Class

<System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://convio.com/crm/v1.0")>  _
Partial Public Class apiEcommerceRefundInfo
    Inherits apiRefundInfo
    
    ''' <summary>
    ''' Each amount is integer text that starts at "0" and is left out of the XML while it is still
    ''' "0", the same default pairing as transaction_id.
    ''' </summary>
    Private gift_refund_amountField As String
    
    Private shipping_refund_amountField As String
    
    Private new_discount_amountField As String
    
    ''' <summary>
    ''' Serialized as a refundItemList wrapper with one refund_item_id child per entry. When the
    ''' array is Nothing, no wrapper is written.
    ''' </summary>
    Private refundItemListField() As String
    
    <System.Xml.Serialization.XmlElementAttribute(DataType:="integer"),  _
     System.ComponentModel.DefaultValueAttribute("0")>  _
    Public Property gift_refund_amount() As String
        Get
            Return Me.gift_refund_amountField
        End Get
        Set
            Me.gift_refund_amountField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlElementAttribute(DataType:="integer"),  _
     System.ComponentModel.DefaultValueAttribute("0")>  _
    Public Property shipping_refund_amount() As String
        Get
            Return Me.shipping_refund_amountField
        End Get
        Set
            Me.shipping_refund_amountField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlElementAttribute(DataType:="integer"),  _
     System.ComponentModel.DefaultValueAttribute("0")>  _
    Public Property new_discount_amount() As String
        Get
            Return Me.new_discount_amountField
        End Get
        Set
            Me.new_discount_amountField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlArrayItemAttribute("refund_item_id", DataType:="integer", IsNullable:=false)>  _
    Public Property refundItemList() As String()
        Get
            Return Me.refundItemListField
        End Get
        Set
            Me.refundItemListField = value
        End Set
    End Property
    
    ''' <summary>
    ''' The base constructor has already set transaction_id. These three values must match their
    ''' DefaultValue of "0" so that untouched amounts are omitted.
    ''' </summary>
    Public Sub New()
        MyBase.New
        Me.gift_refund_amountField = "0"
        Me.shipping_refund_amountField = "0"
        Me.new_discount_amountField = "0"
    End Sub
End Class

<System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://convio.com/crm/v1.0")>  _
Partial Public Class apiTicketRefundInfo
    Inherits apiRefundInfo
    
    ''' <summary>
    ''' This field is separate from apiEcommerceRefundInfo's gift_refund_amount. Each class derives
    ''' from apiRefundInfo on its own and they share no storage.
    ''' </summary>
    Private gift_refund_amountField As String
    
    ''' <summary>
    ''' Uses the Specified pairing. cancel_all_tickets is written only when
    ''' cancel_all_ticketsSpecified is True.
    ''' </summary>
    Private cancel_all_ticketsField As Boolean
    
    Private cancel_all_ticketsFieldSpecified As Boolean
    
    ''' <summary>
    ''' Serialized as a ticketRefundItemList wrapper whose children are named apiTicketRefundItem,
    ''' one per array entry.
    ''' </summary>
    Private ticketRefundItemListField() As apiTicketRefundInfoApiTicketRefundItem
    
    <System.ComponentModel.DefaultValueAttribute("0"),  _
     System.Xml.Serialization.XmlElementAttribute(DataType:="integer")>  _
    Public Property gift_refund_amount() As String
        Get
            Return Me.gift_refund_amountField
        End Get
        Set
            Me.gift_refund_amountField = value
        End Set
    End Property
    
    Public Property cancel_all_tickets() As Boolean
        Get
            Return Me.cancel_all_ticketsField
        End Get
        Set
            Me.cancel_all_ticketsField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property cancel_all_ticketsSpecified() As Boolean
        Get
            Return Me.cancel_all_ticketsFieldSpecified
        End Get
        Set
            Me.cancel_all_ticketsFieldSpecified = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlArrayItemAttribute("apiTicketRefundItem", IsNullable:=false)>  _
    Public Property ticketRefundItemList() As apiTicketRefundInfoApiTicketRefundItem()
        Get
            Return Me.ticketRefundItemListField
        End Get
        Set
            Me.ticketRefundItemListField = value
        End Set
    End Property
    
    ''' <summary>
    ''' Runs after apiRefundInfo's constructor, so both transaction_id and gift_refund_amount start
    ''' at "0" and are omitted until changed.
    ''' </summary>
    Public Sub New()
        MyBase.New
        Me.gift_refund_amountField = "0"
    End Sub
End Class

<System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://convio.com/crm/v1.0")>  _
Partial Public Class apiTicketRefundInfoApiTicketRefundItem
    
    ''' <summary>
    ''' AnonymousType maps this class to a complex type declared inline in the schema. Here it
    ''' serves as the item type of apiTicketRefundInfo's list.
    ''' </summary>
    Private ticket_class_idField As String
    
    ''' <summary>
    ''' No DefaultValue and not nullable, so a Nothing name is simply left out of the item element.
    ''' </summary>
    Private ticket_class_nameField As String
    
    Private ticket_refund_amountField As String
    
    ''' <summary>
    ''' Like the id and amount, this count is integer text that stays "0" and is omitted from the
    ''' XML until another value is set.
    ''' </summary>
    Private num_of_ticketsField As String
    
    <System.Xml.Serialization.XmlElementAttribute(DataType:="integer"),  _
     System.ComponentModel.DefaultValueAttribute("0")>  _
    Public Property ticket_class_id() As String
        Get
            Return Me.ticket_class_idField
        End Get
        Set
            Me.ticket_class_idField = value
        End Set
    End Property
    
    Public Property ticket_class_name() As String
        Get
            Return Me.ticket_class_nameField
        End Get
        Set
            Me.ticket_class_nameField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlElementAttribute(DataType:="integer"),  _
     System.ComponentModel.DefaultValueAttribute("0")>  _
    Public Property ticket_refund_amount() As String
        Get
            Return Me.ticket_refund_amountField
        End Get
        Set
            Me.ticket_refund_amountField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlElementAttribute(DataType:="integer"),  _
     System.ComponentModel.DefaultValueAttribute("0")>  _
    Public Property num_of_tickets() As String
        Get
            Return Me.num_of_ticketsField
        End Get
        Set
            Me.num_of_ticketsField = value
        End Set
    End Property
    
    ''' <summary>
    ''' Sets the three integer members to "0" to match their DefaultValue, so an untouched item
    ''' writes only the members that were assigned.
    ''' </summary>
    Public Sub New()
        MyBase.New
        Me.ticket_class_idField = "0"
        Me.ticket_refund_amountField = "0"
        Me.num_of_ticketsField = "0"
    End Sub
End Class

<System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://convio.com/crm/v1.0")>  _
Partial Public Class apiTrRefundInfo
    Inherits apiRefundInfo
    
    ''' <summary>
    ''' Holds one of two choices, and the runtime type selects the XML element. An
    ''' apiTrRefundInfoRegRefundDataList is written as regRefundDataList, and a String is written as
    ''' refund_amount integer text. No other type has a mapping. When reading, the element name
    ''' decides which type lands here. With no constructor, Item starts as Nothing and neither
    ''' element is written.
    ''' </summary>
    Private itemField As Object
    
    <System.Xml.Serialization.XmlElementAttribute("regRefundDataList", GetType(apiTrRefundInfoRegRefundDataList)),  _
     System.Xml.Serialization.XmlElementAttribute("refund_amount", GetType(String), DataType:="integer")>  _
    Public Property Item() As Object
        Get
            Return Me.itemField
        End Get
        Set
            Me.itemField = value
        End Set
    End Property
End Class

<System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://convio.com/crm/v1.0")>  _
Partial Public Class apiTrRefundInfoRegRefundDataList
    
    ''' <summary>
    ''' XmlElement on an array writes each entry as a sibling regRefundData element without an extra
    ''' wrapper. The regRefundDataList element that encloses this class serves as the wrapper.
    ''' </summary>
    Private regRefundDataField() As apiRegRefundData
    
    <System.Xml.Serialization.XmlElementAttribute("regRefundData")>  _
    Public Property regRefundData() As apiRegRefundData()
        Get
            Return Me.regRefundDataField
        End Get
        Set
            Me.regRefundDataField = value
        End Set
    End Property
End Class

<System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://convio.com/crm/v1.0"),  _
 System.Xml.Serialization.XmlIncludeAttribute(GetType(apiPfRefundInfo))>  _
Partial Public Class apiDonRefundInfo
    Inherits apiRefundInfo
    
    ''' <summary>
    ''' Unlike the base class, this type includes apiPfRefundInfo. A member typed as
    ''' apiDonRefundInfo can therefore carry that subtype with an xsi:type.
    ''' </summary>
    Private refund_amountField As String
    
    <System.Xml.Serialization.XmlElementAttribute(DataType:="integer"),  _
     System.ComponentModel.DefaultValueAttribute("0")>  _
    Public Property refund_amount() As String
        Get
            Return Me.refund_amountField
        End Get
        Set
            Me.refund_amountField = value
        End Set
    End Property
    
    ''' <summary>
    ''' Runs after apiRefundInfo's constructor and before apiPfRefundInfo's, so refund_amount is "0"
    ''' before the subtype adds its own defaults.
    ''' </summary>
    Public Sub New()
        MyBase.New
        Me.refund_amountField = "0"
    End Sub
End Class

<System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://convio.com/crm/v1.0")>  _
Partial Public Class apiPfRefundInfo
    Inherits apiDonRefundInfo
    
    ''' <summary>
    ''' XmlSerializer writes inherited members before those declared here. A serialized
    ''' apiPfRefundInfo therefore lists the base refund members and refund_amount ahead of
    ''' gift_refund_amount.
    ''' </summary>
    Private gift_refund_amountField As String
    
    <System.ComponentModel.DefaultValueAttribute("0"),  _
     System.Xml.Serialization.XmlElementAttribute(DataType:="integer")>  _
    Public Property gift_refund_amount() As String
        Get
            Return Me.gift_refund_amountField
        End Get
        Set
            Me.gift_refund_amountField = value
        End Set
    End Property
    
    ''' <summary>
    ''' The MyBase.New chain runs apiRefundInfo and then apiDonRefundInfo. transaction_id,
    ''' refund_amount and this amount all start at "0" and are omitted until changed.
    ''' </summary>
    Public Sub New()
        MyBase.New
        Me.gift_refund_amountField = "0"
    End Sub
End Class
