' Request carrying recurring pledge records, written as a recordRecurringTransactionRequest root
' with recurPledgeRecord children directly beneath it and no wrapper.
Option Strict On
Option Explicit On



<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"), _
 System.SerializableAttribute(), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://convio.com/crm/v1.0"), _
 System.Xml.Serialization.XmlRootAttribute("recordRecurringTransactionRequest", [Namespace]:="http://convio.com/crm/v1.0", IsNullable:=False)> _
Public Class recordRecurringTransactionList
    
    Private recurPledgeRecordField() As recurPledgeRecord
    
    ''' <summary>
    ''' Each array entry becomes one recurPledgeRecord element in order. A Nothing array writes no
    ''' records.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute("recurPledgeRecord")> _
    Public Property recurPledgeRecord() As recurPledgeRecord()
        Get
            Return Me.recurPledgeRecordField
        End Get
        Set(value As recurPledgeRecord())
            Me.recurPledgeRecordField = value
        End Set
    End Property
End Class
