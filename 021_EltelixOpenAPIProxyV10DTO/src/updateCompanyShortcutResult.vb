' Maps updateCompanyShortcutResponse to a single shortcutItem. It has the same shape as the
' get-shortcut replies, so the same handling code can read either.
Imports System.Xml.Serialization

<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"), _
    System.SerializableAttribute(), _
    System.Diagnostics.DebuggerStepThroughAttribute(), _
    System.ComponentModel.DesignerCategoryAttribute("code"), _
    System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://convio.com/crm/v1.0"), _
    System.Xml.Serialization.XmlRootAttribute([Namespace]:="http://convio.com/crm/v1.0", ElementName:="updateCompanyShortcutResponse", IsNullable:=False)> _
Public Class updateCompanyShortcutResult

    ''' <summary>
    ''' Left Nothing when the response has no shortcutItem element, so callers must check it before
    ''' use.
    ''' </summary>
    Private shortcutItemField As shortcutItem

    Public Property shortcutItem() As shortcutItem
        Get
            Return Me.shortcutItemField
        End Get
        Set(ByVal value As shortcutItem)
            Me.shortcutItemField = value
        End Set
    End Property
End Class
