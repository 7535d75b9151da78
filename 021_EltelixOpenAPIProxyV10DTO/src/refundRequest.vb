' Request listing refunds in five separate lists, one per kind of refund info, under a root
' element named refundRequest after the class. Each list is written inside its own wrapper element
' named after the property, with item elements named by XmlArrayItem. The lists are independent,
' and nothing here requires any of them to be filled.
Option Strict On
Option Explicit On


<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"), _
 System.SerializableAttribute(), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://convio.com/crm/v1.0"), _
 System.Xml.Serialization.XmlRootAttribute([Namespace]:="http://convio.com/crm/v1.0", IsNullable:=False)> _
Public Class refundRequest

    Private donRefundInfoListField() As apiDonRefundInfo

    Private trRefundInfoListField() As apiTrRefundInfo

    Private pfRefundInfoListField() As apiPfRefundInfo

    Private ticketRefundInfoListField() As apiTicketRefundInfo

    Private ecommerceRefundInfoListField() As apiEcommerceRefundInfo

    ''' <summary>
    ''' Nothing entries are dropped on write because IsNullable is False. For example, a list of
    ''' three with one Nothing yields two donRefundInfo elements.
    ''' </summary>
    <System.Xml.Serialization.XmlArrayItemAttribute("donRefundInfo", IsNullable:=false)> _
    Public Property donRefundInfoList() As apiDonRefundInfo()
        Get
            Return Me.donRefundInfoListField
        End Get
        Set
            Me.donRefundInfoListField = value
        End Set
    End Property

    ''' <summary>
    ''' Wrapper element trRefundInfoList holds trRefundInfo items. A Nothing array omits the wrapper
    ''' entirely.
    ''' </summary>
    <System.Xml.Serialization.XmlArrayItemAttribute("trRefundInfo", IsNullable:=false)> _
    Public Property trRefundInfoList() As apiTrRefundInfo()
        Get
            Return Me.trRefundInfoListField
        End Get
        Set
            Me.trRefundInfoListField = value
        End Set
    End Property

    ''' <summary>
    ''' Same layout: pfRefundInfo items go inside a pfRefundInfoList wrapper, and null entries are
    ''' skipped.
    ''' </summary>
    <System.Xml.Serialization.XmlArrayItemAttribute("pfRefundInfo", IsNullable:=false)> _
    Public Property pfRefundInfoList() As apiPfRefundInfo()
        Get
            Return Me.pfRefundInfoListField
        End Get
        Set
            Me.pfRefundInfoListField = value
        End Set
    End Property

    ''' <summary>
    ''' ticketRefundInfo items go inside ticketRefundInfoList. This list is not checked against the
    ''' other four.
    ''' </summary>
    <System.Xml.Serialization.XmlArrayItemAttribute("ticketRefundInfo", IsNullable:=false)> _
    Public Property ticketRefundInfoList() As apiTicketRefundInfo()
        Get
            Return Me.ticketRefundInfoListField
        End Get
        Set
            Me.ticketRefundInfoListField = value
        End Set
    End Property

    ''' <summary>
    ''' ecommerceRefundInfo items go inside ecommerceRefundInfoList, with Nothing entries left out.
    ''' </summary>
    <System.Xml.Serialization.XmlArrayItemAttribute("ecommerceRefundInfo", IsNullable:=false)> _
    Public Property ecommerceRefundInfoList() As apiEcommerceRefundInfo()
        Get
            Return Me.ecommerceRefundInfoListField
        End Get
        Set
            Me.ecommerceRefundInfoListField = value
        End Set
    End Property
End Class
