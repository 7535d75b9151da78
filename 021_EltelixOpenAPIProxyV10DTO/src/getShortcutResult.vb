' Maps getShortcutResponse to a single shortcutItem, the same payload shape used by the company
' and team shortcut replies.
Imports System.Xml.Serialization

<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"), _
System.SerializableAttribute(), _
System.Diagnostics.DebuggerStepThroughAttribute(), _
System.ComponentModel.DesignerCategoryAttribute("code"), _
System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://convio.com/crm/v1.0"), _
System.Xml.Serialization.XmlRootAttribute([Namespace]:="http://convio.com/crm/v1.0", ElementName:="getShortcutResponse", IsNullable:=False)> _
Public Class getShortcutResult

    ''' <summary>
    ''' Nothing when the shortcutItem element is missing, so test it before reading the item's
    ''' members.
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
