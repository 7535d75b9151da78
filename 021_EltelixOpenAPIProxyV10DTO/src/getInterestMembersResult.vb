' Response for members of an interest, giving a total count and a returned count beside the member
' records, read from getInterestMembersResponse. The counts and the array are separate values, and
' this class never reconciles them.
Option Strict On
Option Explicit On



<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"), _
 System.SerializableAttribute(), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://convio.com/crm/v1.0"), _
 System.Xml.Serialization.XmlRootAttribute("getInterestMembersResponse", [Namespace]:="http://convio.com/crm/v1.0", IsNullable:=False)> _
Public Class getInterestMembersResult
    
    Private total_numberField As String
    
    Private number_returnedField As String
    
    Private memberField() As constituentRecord
    
    ''' <summary>
    ''' Held as text typed xs:nonNegativeInteger. Convert it before arithmetic, because "3" + "2"
    ''' gives "32" with strings.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute(DataType:="nonNegativeInteger")> _
    Public Property total_number() As String
        Get
            Return Me.total_numberField
        End Get
        Set(value As String)
            Me.total_numberField = value
        End Set
    End Property
    
    ''' <summary>
    ''' Not derived from the member array. A caller that needs the actual count should use the array
    ''' length, or Nothing when no members were read.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute(DataType:="nonNegativeInteger")> _
    Public Property number_returned() As String
        Get
            Return Me.number_returnedField
        End Get
        Set(value As String)
            Me.number_returnedField = value
        End Set
    End Property
    
    ''' <summary>
    ''' Each member element sits directly under the root with no wrapper, so the array has one entry
    ''' per element.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute("member")> _
    Public Property member() As constituentRecord()
        Get
            Return Me.memberField
        End Get
        Set(value As constituentRecord())
            Me.memberField = value
        End Set
    End Property
End Class
