' Holds two serializable records. pendingTransaction ties a pending transaction id to CRM batch,
' campaign, opportunity, pledge, recurring gift, tr and proxy references, together with an amount
' and recurrence settings. recurPledgeRecord carries a seed transaction and processor reference
' with a recurring amount, dates, a success flag and an autoresponder flag. pendingTransaction
' marks absence in three ways: its id uses a "0" default that is omitted, most references are
' nullable strings written as nil, and amount and recurrence_frequency need their Specified flags
' set. recurPledgeRecord relies only on Specified flags for its value-type members.
Option Strict On
Option Explicit On



<System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://convio.com/crm/v1.0")>  _
Partial Public Class pendingTransaction
    
    ''' <summary>
    ''' Starts at "0" through the constructor and is omitted while it equals the DefaultValue "0".
    ''' </summary>
    Private pending_transaction_idField As String
    
    ''' <summary>
    ''' This and the other IsNullable string references are written as nil elements when Nothing, so
    ''' each reference slot always appears in the XML.
    ''' </summary>
    Private crm_batch_idField As String
    
    Private crm_batch_entry_idField As String
    
    ''' <summary>
    ''' A Decimal cannot be Nothing, so amountSpecified decides whether it is written. For example,
    ''' amount 25.50 with the flag still False sends no amount element.
    ''' </summary>
    Private amountField As Decimal
    
    Private amountFieldSpecified As Boolean
    
    Private crm_campaign_idField As String
    
    Private crm_opportunity_idField As String
    
    Private crm_pledge_idField As String
    
    Private crm_recurring_gift_idField As String
    
    ''' <summary>
    ''' Both Nullable and paired with a Specified flag. With the flag False nothing is written. With
    ''' the flag True, Nothing gives a nil element and a value gives the enum's XML name.
    ''' </summary>
    Private recurrence_frequencyField As System.Nullable(Of donationSustainingFrequency)
    
    Private recurrence_frequencyFieldSpecified As Boolean
    
    ''' <summary>
    ''' Non-negative integer text that is also nullable, so Nothing is written as nil rather than
    ''' omitted.
    ''' </summary>
    Private recurrence_durationField As String
    
    Private crm_tr_idField As String
    
    Private crm_proxy_typeField As String
    
    Private crm_proxy_idField As String
    
    ''' <summary>
    ''' Sets the id to the same "0" as its DefaultValue, so a new object writes no
    ''' pending_transaction_id element until it is given a real id.
    ''' </summary>
    Public Sub New()
        MyBase.New
        Me.pending_transaction_idField = "0"
    End Sub
    
    <System.ComponentModel.DefaultValueAttribute("0"),  _
     System.Xml.Serialization.XmlElementAttribute(DataType:="integer")>  _
    Public Property pending_transaction_id() As String
        Get
            Return Me.pending_transaction_idField
        End Get
        Set
            Me.pending_transaction_idField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)>  _
    Public Property crm_batch_id() As String
        Get
            Return Me.crm_batch_idField
        End Get
        Set
            Me.crm_batch_idField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)>  _
    Public Property crm_batch_entry_id() As String
        Get
            Return Me.crm_batch_entry_idField
        End Get
        Set
            Me.crm_batch_entry_idField = value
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
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property amountSpecified() As Boolean
        Get
            Return Me.amountFieldSpecified
        End Get
        Set
            Me.amountFieldSpecified = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)>  _
    Public Property crm_campaign_id() As String
        Get
            Return Me.crm_campaign_idField
        End Get
        Set
            Me.crm_campaign_idField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)>  _
    Public Property crm_opportunity_id() As String
        Get
            Return Me.crm_opportunity_idField
        End Get
        Set
            Me.crm_opportunity_idField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)>  _
    Public Property crm_pledge_id() As String
        Get
            Return Me.crm_pledge_idField
        End Get
        Set
            Me.crm_pledge_idField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)>  _
    Public Property crm_recurring_gift_id() As String
        Get
            Return Me.crm_recurring_gift_idField
        End Get
        Set
            Me.crm_recurring_gift_idField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)>  _
    Public Property recurrence_frequency() As System.Nullable(Of donationSustainingFrequency)
        Get
            Return Me.recurrence_frequencyField
        End Get
        Set
            Me.recurrence_frequencyField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property recurrence_frequencySpecified() As Boolean
        Get
            Return Me.recurrence_frequencyFieldSpecified
        End Get
        Set
            Me.recurrence_frequencyFieldSpecified = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlElementAttribute(DataType:="nonNegativeInteger", IsNullable:=true)>  _
    Public Property recurrence_duration() As String
        Get
            Return Me.recurrence_durationField
        End Get
        Set
            Me.recurrence_durationField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)>  _
    Public Property crm_tr_id() As String
        Get
            Return Me.crm_tr_idField
        End Get
        Set
            Me.crm_tr_idField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)>  _
    Public Property crm_proxy_type() As String
        Get
            Return Me.crm_proxy_typeField
        End Get
        Set
            Me.crm_proxy_typeField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)>  _
    Public Property crm_proxy_id() As String
        Get
            Return Me.crm_proxy_idField
        End Get
        Set
            Me.crm_proxy_idField = value
        End Set
    End Property
End Class

<System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://convio.com/crm/v1.0")>  _
Partial Public Class recurPledgeRecord
    
    ''' <summary>
    ''' These strings have no data type or nullable marking, so Nothing leaves them out of the XML.
    ''' </summary>
    Private seed_transaction_idField As String
    
    Private processor_ref_idField As String
    
    ''' <summary>
    ''' Integer text with no default. An unset amount is omitted, while "0" is written.
    ''' </summary>
    Private recur_amountField As String
    
    ''' <summary>
    ''' With the xsd date type, only the calendar date is written and the time of day is dropped. It
    ''' reads back as midnight of that day, and it is sent only when recur_dateSpecified is True.
    ''' </summary>
    Private recur_dateField As Date
    
    Private recur_dateFieldSpecified As Boolean
    
    ''' <summary>
    ''' Same date-only form and Specified rule as recur_date, using its own flag.
    ''' </summary>
    Private recur_next_payment_dateField As Date
    
    Private recur_next_payment_dateFieldSpecified As Boolean
    
    ''' <summary>
    ''' The Specified flag separates an explicit False from no result. A False value with the flag
    ''' set writes false, while a cleared flag omits the element whatever the value.
    ''' </summary>
    Private recur_successField As Boolean
    
    Private recur_successFieldSpecified As Boolean
    
    ''' <summary>
    ''' Kept separately from apiRefundInfo's send_autoresponder and likewise sent only when its own
    ''' Specified flag is True.
    ''' </summary>
    Private send_autoresponderField As Boolean
    
    Private send_autoresponderFieldSpecified As Boolean
    
    Public Property seed_transaction_id() As String
        Get
            Return Me.seed_transaction_idField
        End Get
        Set
            Me.seed_transaction_idField = value
        End Set
    End Property
    
    Public Property processor_ref_id() As String
        Get
            Return Me.processor_ref_idField
        End Get
        Set
            Me.processor_ref_idField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlElementAttribute(DataType:="integer")>  _
    Public Property recur_amount() As String
        Get
            Return Me.recur_amountField
        End Get
        Set
            Me.recur_amountField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlElementAttribute(DataType:="date")>  _
    Public Property recur_date() As Date
        Get
            Return Me.recur_dateField
        End Get
        Set
            Me.recur_dateField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property recur_dateSpecified() As Boolean
        Get
            Return Me.recur_dateFieldSpecified
        End Get
        Set
            Me.recur_dateFieldSpecified = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlElementAttribute(DataType:="date")>  _
    Public Property recur_next_payment_date() As Date
        Get
            Return Me.recur_next_payment_dateField
        End Get
        Set
            Me.recur_next_payment_dateField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property recur_next_payment_dateSpecified() As Boolean
        Get
            Return Me.recur_next_payment_dateFieldSpecified
        End Get
        Set
            Me.recur_next_payment_dateFieldSpecified = value
        End Set
    End Property
    
    Public Property recur_success() As Boolean
        Get
            Return Me.recur_successField
        End Get
        Set
            Me.recur_successField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property recur_successSpecified() As Boolean
        Get
            Return Me.recur_successFieldSpecified
        End Get
        Set
            Me.recur_successFieldSpecified = value
        End Set
    End Property
    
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
End Class
