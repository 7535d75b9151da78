' Describes a mergeable field and the value each constituent holds for it. MergeField carries the
' field's name, its label, group label and parent label, a readonly flag, and a list of ConsValue
' entries. Each ConsValue pairs a constituent ID with a raw value and a display value. The entries
' serialize as repeated consValue elements directly inside the MergeField element, one per array
' entry, with no wrapper.
Imports System.Xml.Serialization

<System.SerializableAttribute(), System.Diagnostics.DebuggerStepThroughAttribute(), System.ComponentModel.DesignerCategoryAttribute("code"), System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://quavora.com/crm/v1.0"), System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440")> _
Public Class ConsValue

    Private consField As String

    Private valueField As String

    Private displayValueField As String

    ''' <summary>
    ''' cons is a String typed nonNegativeInteger, so IDs of any size round-trip. With no IsNullable
    ''' it is omitted when Nothing, whereas value and displayValue go out as xsi:nil.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute(DataType:="nonNegativeInteger")> _
    Public Property cons() As String
        Get
            Return Me.consField
        End Get
        Set(ByVal value As String)
            Me.consField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlElementAttribute(IsNullable:=True)> _
    Public Property value() As String
        Get
            Return Me.valueField
        End Get
        Set(ByVal value As String)
            Me.valueField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlElementAttribute(IsNullable:=True)> _
    Public Property displayValue() As String
        Get
            Return Me.displayValueField
        End Get
        Set(ByVal value As String)
            Me.displayValueField = value
        End Set
    End Property

End Class

<System.SerializableAttribute(), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 XmlTypeAttribute([Namespace]:="http://quavora.com/crm/v1.0")> _
Public Class MergeField

    Private nameField As String

    Private labelField As String

    Private groupLabelField As String

    Private parentLabelField As String

    Private readonlyField As Boolean

    Private consValueField As ConsValue()

    Public Property name() As String
        Get
            Return Me.nameField
        End Get
        Set(ByVal value As String)
            Me.nameField = value
        End Set
    End Property

    Public Property label() As String
        Get
            Return Me.labelField
        End Get
        Set(ByVal value As String)
            Me.labelField = value
        End Set
    End Property

    Public Property groupLabel() As String
        Get
            Return Me.groupLabelField
        End Get
        Set(ByVal value As String)
            Me.groupLabelField = value
        End Set
    End Property

    Public Property parentLabel() As String
        Get
            Return Me.parentLabelField
        End Get
        Set(ByVal value As String)
            Me.parentLabelField = value
        End Set
    End Property

    ''' <summary>
    ''' The brackets escape the VB keyword ReadOnly, and the element is still named readonly. As a
    ''' Boolean it is always written, with False when never set.
    ''' </summary>
    Public Property [readonly]() As Boolean
        Get
            Return Me.readonlyField
        End Get
        Set(ByVal value As Boolean)
            Me.readonlyField = value
        End Set
    End Property

    <XmlElementAttribute("consValue")> _
    Public Property consValue() As ConsValue()
        Get
            Return Me.consValueField
        End Get
        Set(ByVal value As ConsValue())
            Me.consValueField = value
        End Set
    End Property

End Class
