' Maps getTeamShortcutResponse to a single shortcutItem. It has the same shape as the other
' shortcut replies and differs only in its root element name.
Imports System.Xml.Serialization

<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"), _
    System.SerializableAttribute(), _
    System.Diagnostics.DebuggerStepThroughAttribute(), _
    System.ComponentModel.DesignerCategoryAttribute("code"), _
    System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://convio.com/crm/v1.0"), _
    System.Xml.Serialization.XmlRootAttribute([Namespace]:="http://convio.com/crm/v1.0", ElementName:="getTeamShortcutResponse", IsNullable:=False)> _
Public Class getTeamShortcutResult

    ''' <summary>
    ''' Left Nothing when the shortcutItem element is absent, so callers must check it before
    ''' reading the item's fields.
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
