' Collects the contactActivityRecord elements of a getContactActivityResponse into one array,
' keeping the order in which they appear in the document.
Imports System.Xml.Serialization

<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"), _
System.SerializableAttribute(), _
System.Diagnostics.DebuggerStepThroughAttribute(), _
System.ComponentModel.DesignerCategoryAttribute("code"), _
System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://convio.com/crm/v1.0"), _
System.Xml.Serialization.XmlRootAttribute([Namespace]:="http://convio.com/crm/v1.0", ElementName:="getContactActivityResponse", IsNullable:=False)> _
Public Class getContactActivityResult

    Private contactActivityRecordField() As contactActivityRecord


    ''' <summary>
    ''' The elements repeat directly under the root with no container. When none are present the
    ''' array stays Nothing, so guard against that before reading Length or looping.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute("contactActivityRecord")> _
    Public Property contactActivityRecord() As contactActivityRecord()
        Get
            Return Me.contactActivityRecordField
        End Get
        Set(ByVal value() As contactActivityRecord)
            Me.contactActivityRecordField = value
        End Set
    End Property

End Class
