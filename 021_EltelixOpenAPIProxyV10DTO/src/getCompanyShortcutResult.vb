' Maps getCompanyShortcutResponse to a single shortcutItem. The other shortcut replies in this set
' have the same shape and differ only in their root element name.
Imports System.Xml.Serialization

<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"), _
    System.SerializableAttribute(), _
    System.Diagnostics.DebuggerStepThroughAttribute(), _
    System.ComponentModel.DesignerCategoryAttribute("code"), _
    System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://convio.com/crm/v1.0"), _
    System.Xml.Serialization.XmlRootAttribute([Namespace]:="http://convio.com/crm/v1.0", ElementName:="getCompanyShortcutResponse", IsNullable:=False)> _
Public Class getCompanyShortcutResult

    ''' <summary>
    ''' Left Nothing when the shortcutItem element is absent, so callers must test it before use.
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
