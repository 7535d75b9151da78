' Response holding one lookup identifier for a constituent. The class name differs from the root
' element name getConstituentCrmIdResponse, so matching relies on the XmlRoot attribute.
Option Strict On
Option Explicit On



<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"), _
 System.SerializableAttribute(), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://convio.com/crm/v1.0"), _
 System.Xml.Serialization.XmlRootAttribute("getConstituentCrmIdResponse", [Namespace]:="http://convio.com/crm/v1.0", IsNullable:=False)> _
Public Class constituentCrmlookupId
    
    Private constituentCrmLookupIdField As String
    
    ''' <summary>
    ''' Has no XML data type, so any text, including an empty string, passes through without a
    ''' format check.
    ''' </summary>
    Public Property constituentCrmLookupId() As String
        Get
            Return Me.constituentCrmLookupIdField
        End Get
        Set(value As String)
            Me.constituentCrmLookupIdField = value
        End Set
    End Property
End Class
