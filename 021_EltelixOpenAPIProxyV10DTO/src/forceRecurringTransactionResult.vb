' Reports the outcome of one forced recurring transaction: whether it was approved, the recurring
' pledge ID, the transaction ID and the CRM opportunity ID.
Imports System.Xml.Serialization

<System.SerializableAttribute(), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://quavora.com/crm/v1.0")> _
Public Class forceRecurringTransactionResult

    Private approvedField As Boolean

    Private recurring_pledge_idField As String

    Private transaction_idField As String

    Private crm_opportunity_idField As String

    ''' <summary>
    ''' approved is a plain Boolean that is always written and is False when unset, so on its own it
    ''' cannot tell a declined transaction from one never filled in.
    ''' </summary>
    Public Property approved() As Boolean
        Get
            Return Me.approvedField
        End Get
        Set(ByVal value As Boolean)
            Me.approvedField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlElementAttribute(DataType:="integer")> _
    Public Property recurring_pledge_id() As String
        Get
            Return Me.recurring_pledge_idField
        End Get
        Set(ByVal value As String)
            Me.recurring_pledge_idField = value
        End Set
    End Property

    ''' <summary>
    ''' transaction_id and crm_opportunity_id may arrive as xsi:nil, which reads as Nothing.
    ''' recurring_pledge_id has no IsNullable and is simply omitted when Nothing.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute(DataType:="integer", IsNullable:=True)> _
    Public Property transaction_id() As String
        Get
            Return Me.transaction_idField
        End Get
        Set(ByVal value As String)
            Me.transaction_idField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlElementAttribute(IsNullable:=True)> _
    Public Property crm_opportunity_id() As String
        Get
            Return Me.crm_opportunity_idField
        End Get
        Set(ByVal value As String)
            Me.crm_opportunity_idField = value
        End Set
    End Property

End Class
