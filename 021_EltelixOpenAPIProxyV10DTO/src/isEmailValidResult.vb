' Response to an email validity check with a valid flag, an optional suggestion string and any
' field error messages, read from an isEmailValidResponse root.
Option Strict On
Option Explicit On



<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"), _
 System.SerializableAttribute(), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://convio.com/crm/v1.0"), _
 System.Xml.Serialization.XmlRootAttribute("isEmailValidResponse", [Namespace]:="http://convio.com/crm/v1.0", IsNullable:=False)> _
Public Class isEmailValidResult
    
    Private validField As Boolean
    
    Private suggestionField As String
    
    Private fieldErrorField() As String
    
    Public Property valid() As Boolean
        Get
            Return Me.validField
        End Get
        Set(value As Boolean)
            Me.validField = value
        End Set
    End Property
    
    ''' <summary>
    ''' IsNullable True writes a Nothing suggestion as an element marked xsi:nil instead of leaving
    ''' it out, and such an element reads back as Nothing.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)> _
    Public Property suggestion() As String
        Get
            Return Me.suggestionField
        End Get
        Set(value As String)
            Me.suggestionField = value
        End Set
    End Property
    
    ''' <summary>
    ''' Each error is its own fieldError element directly under the root. A Nothing array writes
    ''' none, and valid is not derived from whether errors exist.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute("fieldError")> _
    Public Property fieldError() As String()
        Get
            Return Me.fieldErrorField
        End Get
        Set(value As String())
            Me.fieldErrorField = value
        End Set
    End Property
End Class
