' Models a constituent for a merge as one element. MergeConstituent keeps ConstituentType,
' MemberId, QuavoraId, ExternalRevisionId and RevisionId as attributes. Its data is held as
' repeated Field children, each a MergeConstituentsField. The two classes nest one level, so a
' serialized constituent is a single element carrying those attributes, with one Field child per
' array entry. The outer element's name comes from whatever property or root holds the
' MergeConstituent.
Imports System.Xml.Serialization

''' <summary>
''' Serializes as one element whose two IDs are attributes and whose Value is the element text,
''' e.g. &lt;Field QuavoraAttrId="a" UniversalAttrId="b"&gt;text&lt;/Field&gt;. Any property
''' added here must also be an attribute, or Value stops being the element's only content.
''' </summary>
<System.SerializableAttribute(), System.Diagnostics.DebuggerStepThroughAttribute(), System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"), System.ComponentModel.DesignerCategoryAttribute("code"), System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://quavora.com/crm/v1.0")> _
Public Class MergeConstituentsField

    ''' <summary>
    ''' Both IDs are optional attributes. A Nothing value simply leaves the attribute out, because
    ''' attributes cannot carry xsi:nil.
    ''' </summary>
    Private quavoraAttrIdField As String

    Private universalAttrIdField As String

    Private valueField As String

    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property QuavoraAttrId() As String
        Get
            Return Me.quavoraAttrIdField
        End Get
        Set(ByVal value As String)
            Me.quavoraAttrIdField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property UniversalAttrId() As String
        Get
            Return Me.universalAttrIdField
        End Get
        Set(ByVal value As String)
            Me.universalAttrIdField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlTextAttribute(DataType:="normalizedString")> _
    Public Property Value() As String
        Get
            Return Me.valueField
        End Get
        Set(ByVal value As String)
            Me.valueField = value
        End Set
    End Property

End Class

<System.SerializableAttribute(), System.Diagnostics.DebuggerStepThroughAttribute(), System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"), System.ComponentModel.DesignerCategoryAttribute("code"), System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://quavora.com/crm/v1.0")> _
Public Class MergeConstituent

    ''' <summary>
    ''' Each array entry becomes its own Field element directly inside the constituent, with no
    ''' wrapping element. IsNullable:=True makes a Nothing entry appear as an xsi:nil Field element
    ''' instead of being dropped.
    ''' </summary>
    Private fieldField As MergeConstituentsField()

    Private constituentTypeField As MergeConstituentType

    Private memberIdField As String

    Private quavoraIdField As String

    Private externalRevisionIdField As String

    Private revisionIdField As String

    <System.Xml.Serialization.XmlElementAttribute("Field", IsNullable:=True)> _
    Public Property Field() As MergeConstituentsField()
        Get
            Return Me.fieldField
        End Get
        Set(ByVal value As MergeConstituentsField())
            Me.fieldField = value
        End Set
    End Property

    ''' <summary>
    ''' ConstituentType is a value-type attribute with no Specified companion, so it is always
    ''' written, using the enum's default when never set.
    ''' </summary>
    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property ConstituentType() As MergeConstituentType
        Get
            Return Me.constituentTypeField
        End Get
        Set(ByVal value As MergeConstituentType)
            Me.constituentTypeField = value
        End Set
    End Property

    ''' <summary>
    ''' MemberId is a plain string attribute and is omitted when Nothing.
    ''' </summary>
    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property MemberId() As String
        Get
            Return Me.memberIdField
        End Get
        Set(ByVal value As String)
            Me.memberIdField = value
        End Set
    End Property

    ''' <summary>
    ''' Only QuavoraId is typed xs:integer. ExternalRevisionId and RevisionId are plain string
    ''' attributes here, though ConsMetadata types its revision IDs as integers.
    ''' </summary>
    <System.Xml.Serialization.XmlAttributeAttribute(DataType:="integer")> _
    Public Property QuavoraId() As String
        Get
            Return Me.quavoraIdField
        End Get
        Set(ByVal value As String)
            Me.quavoraIdField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property ExternalRevisionId() As String
        Get
            Return Me.externalRevisionIdField
        End Get
        Set(ByVal value As String)
            Me.externalRevisionIdField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property RevisionId() As String
        Get
            Return Me.revisionIdField
        End Get
        Set(ByVal value As String)
            Me.revisionIdField = value
        End Set
    End Property

End Class
