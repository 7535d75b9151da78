' Response listing interests as repeated interest elements directly under a listInterestsResponse
' root element.
Option Strict On
Option Explicit On


<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"), _
 System.SerializableAttribute(), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://convio.com/crm/v1.0"), _
 System.Xml.Serialization.XmlRootAttribute("listInterestsResponse", [Namespace]:="http://convio.com/crm/v1.0", IsNullable:=False)> _
Public Class listInterestsResult

    Private interestField() As interestSummary

    ''' <summary>
    ''' Flattened array of interestSummary entries, one per interest element. A Nothing array
    ''' produces no elements on write.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute("interest")> _
    Public Property interest() As interestSummary()
        Get
            Return Me.interestField
        End Get
        Set(value As interestSummary())
            Me.interestField = value
        End Set
    End Property
End Class
