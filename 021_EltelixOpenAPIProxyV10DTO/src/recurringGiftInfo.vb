' Describes a recurring gift: its ID, amount, title, next and previous payment dates, frequency,
' status and tender type, plus ACH details, credit details and a tender instance string. achInfo
' and creditInfo are separate reference properties, and each is omitted from the XML when Nothing.
Imports System.Xml.Serialization

<System.SerializableAttribute(), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://quavora.com/crm/v1.0")> _
Public Class recurringGiftInfo

    Private idField As String

    Private amountField As transactionAmount

    Private titleField As String

    ''' <summary>
    ''' nextPaymentDate is paired with nextPaymentDateFieldSpecified. XmlSerializer writes the
    ''' element only when nextPaymentDateSpecified is True, and sets it to True when reading the
    ''' element, so a missing date can be told apart from a real one.
    ''' </summary>
    Private nextPaymentDateField As Date

    Private nextPaymentDateFieldSpecified As Boolean

    ''' <summary>
    ''' previousPaymentDate has no Specified companion, so it is always written; when unset it goes
    ''' out as DateTime.MinValue.
    ''' </summary>
    Private previousPaymentDateField As Date

    ''' <summary>
    ''' frequency, status and tenderType are value types without Specified companions, so each is
    ''' always written, using the enum's default when unset.
    ''' </summary>
    Private frequencyField As donationSustainingFrequency

    Private statusField As recurringStatus

    Private tenderTypeField As tenderType

    Private achInfoField As recurringGiftAchInfo

    Private creditInfoField As recurringGiftCreditInfo

    Private tenderInstanceField As String

    ''' <summary>
    ''' id is an integer-typed String and is omitted when Nothing.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute(DataType:="integer")> _
    Public Property id() As String
        Get
            Return Me.idField
        End Get
        Set(ByVal value As String)
            Me.idField = value
        End Set
    End Property

    Public Property amount() As transactionAmount
        Get
            Return Me.amountField
        End Get
        Set(ByVal value As transactionAmount)
            Me.amountField = value
        End Set
    End Property

    Public Property title() As String
        Get
            Return Me.titleField
        End Get
        Set(ByVal value As String)
            Me.titleField = value
        End Set
    End Property

    ''' <summary>
    ''' DataType date writes only the calendar date and drops any time of day held in the Date
    ''' value.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute(DataType:="date")> _
    Public Property nextPaymentDate() As Date
        Get
            Return Me.nextPaymentDateField
        End Get
        Set(ByVal value As Date)
            Me.nextPaymentDateField = value
        End Set
    End Property

    ''' <summary>
    ''' XmlIgnore keeps this flag out of the XML. Setting nextPaymentDate without also setting
    ''' nextPaymentDateSpecified to True sends no nextPaymentDate element.
    ''' </summary>
    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property nextPaymentDateSpecified() As Boolean
        Get
            Return Me.nextPaymentDateFieldSpecified
        End Get
        Set(ByVal value As Boolean)
            Me.nextPaymentDateFieldSpecified = value
        End Set
    End Property

    <System.Xml.Serialization.XmlElementAttribute(DataType:="date")> _
    Public Property previousPaymentDate() As Date
        Get
            Return Me.previousPaymentDateField
        End Get
        Set(ByVal value As Date)
            Me.previousPaymentDateField = value
        End Set
    End Property

    Public Property frequency() As donationSustainingFrequency
        Get
            Return Me.frequencyField
        End Get
        Set(ByVal value As donationSustainingFrequency)
            Me.frequencyField = value
        End Set
    End Property

    Public Property status() As recurringStatus
        Get
            Return Me.statusField
        End Get
        Set(ByVal value As recurringStatus)
            Me.statusField = value
        End Set
    End Property

    Public Property tenderType() As tenderType
        Get
            Return Me.tenderTypeField
        End Get
        Set(ByVal value As tenderType)
            Me.tenderTypeField = value
        End Set
    End Property

    Public Property achInfo() As recurringGiftAchInfo
        Get
            Return Me.achInfoField
        End Get
        Set(ByVal value As recurringGiftAchInfo)
            Me.achInfoField = value
        End Set
    End Property

    Public Property creditInfo() As recurringGiftCreditInfo
        Get
            Return Me.creditInfoField
        End Get
        Set(ByVal value As recurringGiftCreditInfo)
            Me.creditInfoField = value
        End Set
    End Property

    Public Property tenderInstance() As String
        Get
            Return Me.tenderInstanceField
        End Get
        Set(ByVal value As String)
            Me.tenderInstanceField = value
        End Set
    End Property

End Class
