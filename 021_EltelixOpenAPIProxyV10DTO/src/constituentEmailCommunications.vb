' Response with a constituent identifier, a name object and an array of emailCommunication
' entries, read from a getConstituentEmailCommunicationsResponse root. The three properties are
' independent: nothing here ties the array to the identifier or checks that any of them is
' present.
Option Strict On
Option Explicit On



<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"), _
 System.SerializableAttribute(), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://convio.com/crm/v1.0"), _
 System.Xml.Serialization.XmlRootAttribute("getConstituentEmailCommunicationsResponse", [Namespace]:="http://convio.com/crm/v1.0", IsNullable:=False)> _
Public Class constituentEmailCommunications
    
    Private consIdField As String
    
    Private nameField As name
    
    Private emailCommunicationsField() As emailCommunication
    
    ''' <summary>
    ''' Held as text even though the XML type is xs:integer, so no range or format check happens in
    ''' this class.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute(DataType:="integer")> _
    Public Property consId() As String
        Get
            Return Me.consIdField
        End Get
        Set(value As String)
            Me.consIdField = value
        End Set
    End Property
    
    Public Property name() As name
        Get
            Return Me.nameField
        End Get
        Set(value As name)
            Me.nameField = value
        End Set
    End Property
    
    ''' <summary>
    ''' Entries sit inside an emailCommunications wrapper element. Nothing entries are skipped on
    ''' write because IsNullable is False.
    ''' </summary>
    <System.Xml.Serialization.XmlArrayItemAttribute(IsNullable:=False)> _
    Public Property emailCommunications() As emailCommunication()
        Get
            Return Me.emailCommunicationsField
        End Get
        Set(value As emailCommunication())
            Me.emailCommunicationsField = value
        End Set
    End Property
End Class
