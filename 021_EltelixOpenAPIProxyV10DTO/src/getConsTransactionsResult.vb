' Response listing a constituent's transactions as repeated transaction elements directly under
' getConsTransactionsResponse, with no wrapper element.
Option Strict On
Option Explicit On



<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"), _
 System.SerializableAttribute(), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://convio.com/crm/v1.0"), _
 System.Xml.Serialization.XmlRootAttribute("getConsTransactionsResponse", [Namespace]:="http://convio.com/crm/v1.0", IsNullable:=False)> _
Public Class getConsTransactionsResult
    
    Private transactionField() As transactionDetail
    
    ''' <summary>
    ''' When the array is Nothing, no transaction elements are written. The element name must stay
    ''' transaction for incoming XML to match.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute("transaction")> _
    Public Property transaction() As transactionDetail()
        Get
            Return Me.transactionField
        End Get
        Set(value As transactionDetail())
            Me.transactionField = value
        End Set
    End Property
End Class
