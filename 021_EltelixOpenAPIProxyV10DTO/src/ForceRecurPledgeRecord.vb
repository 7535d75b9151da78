' Describes one forced recurring pledge record: the opportunity and recurring gift IDs, the
' opportunity's external revision, the campaign and sustainer IDs, the recurring amount and the
' payment number. All values are Strings and are serialized as elements in declaration order.
Imports System.Xml.Serialization

<System.SerializableAttribute(), _
 XmlTypeAttribute([Namespace]:="http://quavora.com/crm/v1.0"), _
 System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Diagnostics.DebuggerStepThroughAttribute()> _
Public Class forceRecurPledgeRecord

    Private opportunity_idField As String

    Private recurring_gift_idField As String

    Private opportunity_external_revision_idField As String

    Private crm_campaign_idField As String

    Private sustainer_idField As String

    Private recur_amountField As String

    Private payment_numberField As String

    ''' <summary>
    ''' None of these elements sets IsNullable, so any property left as Nothing is omitted from the
    ''' XML rather than sent as xsi:nil.
    ''' </summary>
    Public Property opportunity_id() As String
        Get
            Return Me.opportunity_idField
        End Get
        Set(ByVal value As String)
            Me.opportunity_idField = value
        End Set
    End Property

    Public Property recurring_gift_id() As String
        Get
            Return Me.recurring_gift_idField
        End Get
        Set(ByVal value As String)
            Me.recurring_gift_idField = value
        End Set
    End Property

    ''' <summary>
    ''' The integer-typed values stay Strings, so callers must supply plain integer text. For
    ''' example, "25" fits xs:integer, but "25.00" does not, because the type allows no fraction
    ''' digits.
    ''' </summary>
    <XmlElementAttribute(DataType:="integer")> _
    Public Property opportunity_external_revision_id() As String
        Get
            Return Me.opportunity_external_revision_idField
        End Get
        Set(ByVal value As String)
            Me.opportunity_external_revision_idField = value
        End Set
    End Property

    Public Property crm_campaign_id() As String
        Get
            Return Me.crm_campaign_idField
        End Get
        Set(ByVal value As String)
            Me.crm_campaign_idField = value
        End Set
    End Property

    Public Property sustainer_id() As String
        Get
            Return Me.sustainer_idField
        End Get
        Set(ByVal value As String)
            Me.sustainer_idField = value
        End Set
    End Property

    <XmlElementAttribute(DataType:="integer")> _
    Public Property recur_amount() As String
        Get
            Return Me.recur_amountField
        End Get
        Set(ByVal value As String)
            Me.recur_amountField = value
        End Set
    End Property

    <XmlElementAttribute(DataType:="integer")> _
    Public Property payment_number() As String
        Get
            Return Me.payment_numberField
        End Get
        Set(ByVal value As String)
            Me.payment_numberField = value
        End Set
    End Property

End Class
