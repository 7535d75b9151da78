' Response for group members with a total count and a returned count, alongside the member
' records, read from getGroupMembersResponse. Nothing here checks that number_returned matches the
' length of member or stays at or below total_number.
Option Strict On
Option Explicit On


<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"), _
 System.SerializableAttribute(), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://convio.com/crm/v1.0"), _
 System.Xml.Serialization.XmlRootAttribute("getGroupMembersResponse", [Namespace]:="http://convio.com/crm/v1.0", IsNullable:=false)> _
Public Class getGroupMembersResult
    
    Private total_numberField As String
    
    Private number_returnedField As String
    
    Private memberField() As constituentRecord
    
    ''' <summary>
    ''' Both counts are text typed xs:nonNegativeInteger, not numbers. Parse them before comparing,
    ''' since string comparison orders "10" before "9".
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute(DataType:="nonNegativeInteger")> _
    Public Property total_number() As String
        Get
            Return Me.total_numberField
        End Get
        Set
            Me.total_numberField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlElementAttribute(DataType:="nonNegativeInteger")> _
    Public Property number_returned() As String
        Get
            Return Me.number_returnedField
        End Get
        Set
            Me.number_returnedField = value
        End Set
    End Property
    
    ''' <summary>
    ''' member elements repeat directly under the root element. This class does not keep the array
    ''' length in step with number_returned.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute("member")> _
    Public Property member() As constituentRecord()
        Get
            Return Me.memberField
        End Get
        Set
            Me.memberField = value
        End Set
    End Property
End Class
