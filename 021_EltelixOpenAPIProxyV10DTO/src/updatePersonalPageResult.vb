' Reduces the updatePersonalPageResponse root element to a single Boolean success flag rather than
' returning the page.
Imports System.Xml.Serialization
Imports System.ComponentModel


<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"), _
System.SerializableAttribute(), _
System.Diagnostics.DebuggerStepThroughAttribute(), _
System.ComponentModel.DesignerCategoryAttribute("code"), _
System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://convio.com/crm/v1.0"), _
System.Xml.Serialization.XmlRootAttribute([Namespace]:="http://convio.com/crm/v1.0", ElementName:="updatePersonalPageResponse", IsNullable:=False)> _
Public Class updatePersonalPageResult

    ''' <summary>
    ''' Stays False when the success element is missing, so a missing flag is indistinguishable from
    ''' a reported failure.
    ''' </summary>
    Private successField As Boolean

    Public Property success() As Boolean
        Get
            Return Me.successField
        End Get
        Set(ByVal value As Boolean)
            Me.successField = value
        End Set
    End Property
End Class
