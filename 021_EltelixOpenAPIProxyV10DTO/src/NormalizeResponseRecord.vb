' Describes one normalization result, using the same element names and RecordId attribute as
' NormalizeRequestRecord. Two kinds differ from the request. NameVariant entries are NameVariants,
' each holding the FieldId and OriginalValue of one input plus any number of Variant children.
' Address entries are AddressStandardizationResponse. Each Variant child is a NameVariant whose
' text is the variant and whose Gender attribute appears only when GenderSpecified is True.
Imports System.Xml.Serialization

<System.SerializableAttribute(), System.Diagnostics.DebuggerStepThroughAttribute(), System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"), System.ComponentModel.DesignerCategoryAttribute("code"), System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://quavora.com/crm/v1.0")> _
Public Class NameVariant

    ''' <summary>
    ''' genderField and genderFieldSpecified work as a pair. Because Gender is a value type,
    ''' XmlSerializer writes the attribute only when GenderSpecified is True, and sets
    ''' GenderSpecified to True when it reads the attribute.
    ''' </summary>
    Private genderField As GenderEnumeration

    Private genderFieldSpecified As Boolean

    Private valueField As String

    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property Gender() As GenderEnumeration
        Get
            Return Me.genderField
        End Get
        Set(ByVal value As GenderEnumeration)
            Me.genderField = value
        End Set
    End Property

    ''' <summary>
    ''' XmlIgnore keeps GenderSpecified itself out of the XML. Assigning Gender while leaving
    ''' GenderSpecified False produces a Variant element with no Gender attribute.
    ''' </summary>
    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property GenderSpecified() As Boolean
        Get
            Return Me.genderFieldSpecified
        End Get
        Set(ByVal value As Boolean)
            Me.genderFieldSpecified = value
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
Public Class NameVariants

    Private variantField As NameVariant()

    Private fieldIdField As String

    Private originalValueField As String

    ''' <summary>
    ''' The brackets escape the VB keyword Variant. Each array entry becomes its own Variant child
    ''' element, so three variants give three Variant elements under one NameVariants.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute("Variant")> _
    Public Property [Variant]() As NameVariant()
        Get
            Return Me.variantField
        End Get
        Set(ByVal value As NameVariant())
            Me.variantField = value
        End Set
    End Property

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

End Class

<System.SerializableAttribute(), System.Diagnostics.DebuggerStepThroughAttribute(), System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"), System.ComponentModel.DesignerCategoryAttribute("code"), System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://quavora.com/crm/v1.0")> _
Public Class NormalizeResponseRecord

    Private nameVariantField As NameVariants()

    Private doubleMetaphonePrimaryField As SimpleNormalizeField()

    Private doubleMetaphoneAlternateField As SimpleNormalizeField()

    Private emailUsernameField As SimpleNormalizeField()

    Private emailDomainField As SimpleNormalizeField()

    Private phone7Field As SimpleNormalizeField()

    Private addressField As AddressStandardizationResponse()

    Private recordIdField As String

    ''' <summary>
    ''' The element is named NameVariant but its type is NameVariants; the class named NameVariant
    ''' is instead the type of the Variant children inside it.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute("NameVariant")> _
    Public Property NameVariant() As NameVariants()
        Get
            Return Me.nameVariantField
        End Get
        Set(ByVal value As NameVariants())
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

    ''' <summary>
    ''' Address entries use AddressStandardizationResponse here, where the request record uses
    ''' AddressStandardizationRequest under the same Address element name.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute("Address")> _
    Public Property Address() As AddressStandardizationResponse()
        Get
            Return Me.addressField
        End Get
        Set(ByVal value As AddressStandardizationResponse())
            Me.addressField = value
        End Set
    End Property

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
