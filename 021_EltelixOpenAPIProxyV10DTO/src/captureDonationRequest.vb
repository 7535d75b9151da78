' Request body that lists the pending transactions to capture. Its XmlRoot gives no element name,
' so the root element takes the class name captureDonationRequest.
Option Strict On
Option Explicit On



<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"), _
 System.SerializableAttribute(), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://convio.com/crm/v1.0"), _
 System.Xml.Serialization.XmlRootAttribute([Namespace]:="http://convio.com/crm/v1.0", IsNullable:=False)> _
Public Class captureDonationRequest
    
    Private pendingTransactionListField() As pendingTransaction
    
    ''' <summary>
    ''' XmlArrayItem puts the entries inside a pendingTransactionList wrapper element, one
    ''' pendingTransaction child per entry. IsNullable False means Nothing entries are left out on
    ''' write instead of being written as nil.
    ''' </summary>
    <System.Xml.Serialization.XmlArrayItemAttribute(IsNullable:=False)> _
    Public Property pendingTransactionList() As pendingTransaction()
        Get
            Return Me.pendingTransactionListField
        End Get
        Set(value As pendingTransaction())
            Me.pendingTransactionListField = value
        End Set
    End Property
End Class
