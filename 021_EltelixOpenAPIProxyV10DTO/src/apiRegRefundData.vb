' Describes one registration's part of a refund and the add-on refunds under it;
' apiTrRefundInfoRegRefundDataList carries an array of these. The registration class has no
' constructor and no DefaultValue, so its members start as Nothing and are left out of the XML
' until set. Each add-on entry starts with its id and amount at "0", which are omitted while they
' still hold that value.
Option Strict On
Option Explicit On



<System.SerializableAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://convio.com/crm/v1.0"),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440")>  _
Partial Public Class apiRegRefundData
    
    ''' <summary>
    ''' Unlike most ids in these types there is no DefaultValue, so an unset id is Nothing and
    ''' omitted, while an id explicitly set to "0" is still written.
    ''' </summary>
    Private registration_idField As String
    
    Private reg_refund_amountField As String
    
    Private gift_refund_amountField As String
    
    ''' <summary>
    ''' Serialized as an addOnRefundDataList wrapper with one addOnRefundData child per entry. A
    ''' Nothing array writes no wrapper.
    ''' </summary>
    Private addOnRefundDataListField() As apiRegRefundDataAddOnRefundData
    
    <System.Xml.Serialization.XmlElementAttribute(DataType:="integer")>  _
    Public Property registration_id() As String
        Get
            Return Me.registration_idField
        End Get
        Set
            Me.registration_idField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlElementAttribute(DataType:="integer")>  _
    Public Property reg_refund_amount() As String
        Get
            Return Me.reg_refund_amountField
        End Get
        Set
            Me.reg_refund_amountField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlElementAttribute(DataType:="integer")>  _
    Public Property gift_refund_amount() As String
        Get
            Return Me.gift_refund_amountField
        End Get
        Set
            Me.gift_refund_amountField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlArrayItemAttribute("addOnRefundData", IsNullable:=false)>  _
    Public Property addOnRefundDataList() As apiRegRefundDataAddOnRefundData()
        Get
            Return Me.addOnRefundDataListField
        End Get
        Set
            Me.addOnRefundDataListField = value
        End Set
    End Property
End Class

<System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://convio.com/crm/v1.0")>  _
Partial Public Class apiRegRefundDataAddOnRefundData
    
    ''' <summary>
    ''' An inline (anonymous) schema type, used only as the item type of apiRegRefundData's add-on
    ''' list.
    ''' </summary>
    Private addon_idField As String
    
    Private addon_nameField As String
    
    Private addon_refund_amountField As String
    
    <System.ComponentModel.DefaultValueAttribute("0"),  _
     System.Xml.Serialization.XmlElementAttribute(DataType:="integer")>  _
    Public Property addon_id() As String
        Get
            Return Me.addon_idField
        End Get
        Set
            Me.addon_idField = value
        End Set
    End Property
    
    Public Property addon_name() As String
        Get
            Return Me.addon_nameField
        End Get
        Set
            Me.addon_nameField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlElementAttribute(DataType:="integer"),  _
     System.ComponentModel.DefaultValueAttribute("0")>  _
    Public Property addon_refund_amount() As String
        Get
            Return Me.addon_refund_amountField
        End Get
        Set
            Me.addon_refund_amountField = value
        End Set
    End Property
    
    ''' <summary>
    ''' These values match the DefaultValue "0" on addon_id and addon_refund_amount, so an untouched
    ''' entry writes neither element.
    ''' </summary>
    Public Sub New()
        MyBase.New
        Me.addon_idField = "0"
        Me.addon_refund_amountField = "0"
    End Sub
End Class
