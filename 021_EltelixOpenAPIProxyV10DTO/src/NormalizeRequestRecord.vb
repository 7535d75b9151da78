' Describes one record sent for normalization. Inputs are grouped by kind: NameVariant,
' DoubleMetaphonePrimary, DoubleMetaphoneAlternate, EmailUsername, EmailDomain, Phone7 and
' Address. The record is tagged with a RecordId attribute. Every kind except Address is a
' SimpleNormalizeField, which serializes as an element whose FieldId and OriginalValue are
' attributes and whose Value is the element text. Each array is flattened, so its entries become
' sibling elements named after the kind; for example, a record with two names has two NameVariant
' children and no wrapper.
Imports System.Xml.Serialization

<System.SerializableAttribute(), System.Diagnostics.DebuggerStepThroughAttribute(), System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"), System.ComponentModel.DesignerCategoryAttribute("code"), System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://quavora.com/crm/v1.0")> _
Public Class NormalizeRequestRecord

    ''' <summary>
    ''' The child elements are written in declaration order, NameVariant first and Address last, so
    ''' reordering these properties changes the sequence the receiver sees.
    ''' </summary>
    Private nameVariantField As SimpleNormalizeField()

    Private doubleMetaphonePrimaryField As SimpleNormalizeField()

    Private doubleMetaphoneAlternateField As SimpleNormalizeField()

    Private emailUsernameField As SimpleNormalizeField()

    Private emailDomainField As SimpleNormalizeField()

    Private phone7Field As SimpleNormalizeField()

    ''' <summary>
    ''' Address is the only kind not typed SimpleNormalizeField; its entries use
    ''' AddressStandardizationRequest.
    ''' </summary>
    Private addressField As AddressStandardizationRequest()

    Private recordIdField As String

    <System.Xml.Serialization.XmlElementAttribute("NameVariant")> _
    Public Property NameVariant() As SimpleNormalizeField()
        Get
            Return Me.nameVariantField
        End Get
        Set(ByVal value As SimpleNormalizeField())
            Me.nameVariantField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlElementAttribute("DoubleMetaphonePrimary")> _
    Public Property DoubleMetaphonePrimary() As SimpleNormalizeField()
        Get
            Return Me.doubleMetaphonePrimaryField
        End Get
        Set(ByVal value As SimpleNormalizeField())
            Me.doubleMetaphonePrimaryField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlElementAttribute("DoubleMetaphoneAlternate")> _
    Public Property DoubleMetaphoneAlternate() As SimpleNormalizeField()
        Get
            Return Me.doubleMetaphoneAlternateField
        End Get
        Set(ByVal value As SimpleNormalizeField())
            Me.doubleMetaphoneAlternateField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlElementAttribute("EmailUsername")> _
    Public Property EmailUsername() As SimpleNormalizeField()
        Get
            Return Me.emailUsernameField
        End Get
        Set(ByVal value As SimpleNormalizeField())
            Me.emailUsernameField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlElementAttribute("EmailDomain")> _
    Public Property EmailDomain() As SimpleNormalizeField()
        Get
            Return Me.emailDomainField
        End Get
        Set(ByVal value As SimpleNormalizeField())
            Me.emailDomainField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlElementAttribute("Phone7")> _
    Public Property Phone7() As SimpleNormalizeField()
        Get
            Return Me.phone7Field
        End Get
        Set(ByVal value As SimpleNormalizeField())
            Me.phone7Field = value
        End Set
    End Property

    <System.Xml.Serialization.XmlElementAttribute("Address")> _
    Public Property Address() As AddressStandardizationRequest()
        Get
            Return Me.addressField
        End Get
        Set(ByVal value As AddressStandardizationRequest())
            Me.addressField = value
        End Set
    End Property

    ''' <summary>
    ''' RecordId is written as an attribute of the record element and is left out when Nothing.
    ''' </summary>
    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property RecordId() As String
        Get
            Return Me.recordIdField
        End Get
        Set(ByVal value As String)
            Me.recordIdField = value
        End Set
    End Property

End Class

<System.SerializableAttribute(), System.Diagnostics.DebuggerStepThroughAttribute(), System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"), System.ComponentModel.DesignerCategoryAttribute("code"), System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://quavora.com/crm/v1.0")> _
Public Class SimpleNormalizeField

    Private fieldIdField As String

    Private originalValueField As String

    Private valueField As String

    ''' <summary>
    ''' FieldId and OriginalValue are attributes, so each is omitted when Nothing and can hold only
    ''' text, not nested structure.
    ''' </summary>
    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property FieldId() As String
        Get
            Return Me.fieldIdField
        End Get
        Set(ByVal value As String)
            Me.fieldIdField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property OriginalValue() As String
        Get
            Return Me.originalValueField
        End Get
        Set(ByVal value As String)
            Me.originalValueField = value
        End Set
    End Property

    ''' <summary>
    ''' Value is the element's text content. When it is Nothing, the element is still written with
    ''' its attributes but has no content.
    ''' </summary>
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
