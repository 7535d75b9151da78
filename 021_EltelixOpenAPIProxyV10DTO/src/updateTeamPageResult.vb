' Reduces the updateTeamPageResponse root element to a single Boolean success flag.
Imports System.Xml.Serialization

<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"), _
System.SerializableAttribute(), _
System.Diagnostics.DebuggerStepThroughAttribute(), _
System.ComponentModel.DesignerCategoryAttribute("code"), _
System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://convio.com/crm/v1.0"), _
System.Xml.Serialization.XmlRootAttribute([Namespace]:="http://convio.com/crm/v1.0", ElementName:="updateTeamPageResponse", IsNullable:=False)> _
Public Class updateTeamPageResult

    ''' <summary>
    ''' Defaults to False when the success element is missing, so absence reads as a failure.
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
