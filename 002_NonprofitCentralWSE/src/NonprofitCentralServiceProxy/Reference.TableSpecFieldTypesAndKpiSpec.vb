' Defines the serializable classes that describe table specifications and KPI specifications as
' XML for the web service proxy, so that XmlSerializer can turn SOAP payloads into objects and
' back. The table types use the "bb_appfx_table" namespace and the KPI types use "bb_appfx_kpi".
' TableSpecExtension is the root of a table description: its Fields array holds the per-column
' field-type objects, and its Indexes, Triggers and CheckConstraints arrays hold the table-level
' rules. KpiSpec holds exactly one implementation object in Item; when that object is a
' KpiStoredProcedure, it points to the value and goal procedure descriptors. Every class is a
' plain property bag with no validation. Defaults are kept by pairing each field initializer with
' a matching DefaultValueAttribute, so an attribute missing from the XML and an attribute left at
' its default produce the same object.
Imports System
Imports System.ComponentModel
Imports System.Diagnostics
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace NonprofitCentralServiceProxy
    
    ''' <summary>
    ''' Describes a month-and-day column by its Name and a Required flag, and inherits whatever
    ''' FieldBaseType supplies. XmlSerializer picks this class when it reads a "MonthDayField" item
    ''' in TableSpecExtension.Fields, and writes that element name when it meets an instance of this
    ''' class. The Serializable, DebuggerStepThrough and DesignerCategory attributes used here recur
    ''' on every class in the file. They allow runtime serialization, make the debugger step over
    ''' the trivial accessors, and keep design tools from treating the class as a visual component.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="bb_appfx_table")>  _
    Public Class MonthDayFieldType
        Inherits FieldBaseType
        
        Private nameField As String
        
        ''' <summary>
        ''' The initializer must stay equal to the DefaultValueAttribute value on Required. If the
        ''' XML has no Required attribute, the deserialized object then holds the same value the
        ''' serializer assumes when it leaves the attribute out.
        ''' </summary>
        Private requiredField As Boolean = false
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property Name() As String
            Get
                Return Me.nameField
            End Get
            Set
                Me.nameField = value
            End Set
        End Property
        
        ''' <summary>
        ''' XmlSerializer writes Required only when it differs from the DefaultValueAttribute value.
        ''' A column with Required = False produces no Required attribute, and Required = True
        ''' produces Required="true".
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute(),  _
         System.ComponentModel.DefaultValueAttribute(false)>  _
        Public Property Required() As Boolean
            Get
                Return Me.requiredField
            End Get
            Set
                Me.requiredField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Describes a memo column by its Name alone. It has no Required flag or default value, so a
    ''' "MemoField" element carries only the Name attribute plus whatever FieldBaseType serializes.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="bb_appfx_table")>  _
    Public Class MemoFieldType
        Inherits FieldBaseType
        
        Private nameField As String
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property Name() As String
            Get
                Return Me.nameField
            End Get
            Set
                Me.nameField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Describes a money column by its Name and a Decimal DefaultValue. It is read and written as
    ''' the "MoneyField" item of TableSpecExtension.Fields.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="bb_appfx_table")>  _
    Public Class MoneyFieldType
        Inherits FieldBaseType
        
        Private nameField As String
        
        ''' <summary>
        ''' This initializer of 0 matches the DefaultValueAttribute on DefaultValue. A spec without
        ''' a DefaultValue attribute therefore deserializes with 0.
        ''' </summary>
        Private defaultValueField As Decimal = 0
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property Name() As String
            Get
                Return Me.nameField
            End Get
            Set
                Me.nameField = value
            End Set
        End Property
        
        ''' <summary>
        ''' The attribute's string "0" is converted to Decimal before comparison, so any value equal
        ''' to zero is left out of the XML. Decimal equality ignores scale, so 0.00 counts as zero
        ''' and is also left out, while 12.50 is written as DefaultValue="12.50".
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute(),  _
         System.ComponentModel.DefaultValueAttribute(GetType(Decimal), "0")>  _
        Public Property DefaultValue() As Decimal
            Get
                Return Me.defaultValueField
            End Get
            Set
                Me.defaultValueField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Describes an integer column with a Name, a numeric Type, a Long DefaultValue and an optional
    ''' Identity child element that carries seed and increment settings. XmlSerializer uses this
    ''' class for the "NumberField" item of TableSpecExtension.Fields.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="bb_appfx_table")>  _
    Public Class NumberFieldType
        Inherits FieldBaseType
        
        ''' <summary>
        ''' Holds Nothing unless an Identity child element is present, so code that reads the
        ''' identity settings must check for Nothing before using Seed or Increment.
        ''' </summary>
        Private identityField As IdentityType
        
        Private nameField As String
        
        ''' <summary>
        ''' Starts at NumericEnumType.int, which matches the DefaultValueAttribute on Type. A
        ''' NumberField element without a Type attribute therefore reads back as int.
        ''' </summary>
        Private typeField As NumericEnumType = NumericEnumType.int
        
        Private defaultValueField As Long = 0
        
        ''' <summary>
        ''' This property has no XmlAttribute marker, so it is serialized as a nested Identity
        ''' element rather than as an attribute. When the value is Nothing, the element is left out.
        ''' </summary>
        Public Property Identity() As IdentityType
            Get
                Return Me.identityField
            End Get
            Set
                Me.identityField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property Name() As String
            Get
                Return Me.nameField
            End Get
            Set
                Me.nameField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Type is written only when it is not NumericEnumType.int. An int column therefore shows
        ''' no Type attribute at all.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute(),  _
         System.ComponentModel.DefaultValueAttribute(NumericEnumType.int)>  _
        Public Property Type() As NumericEnumType
            Get
                Return Me.typeField
            End Get
            Set
                Me.typeField = value
            End Set
        End Property
        
        ''' <summary>
        ''' DefaultValue is compared against Long 0, converted from the string "0". A default of 0
        ''' is omitted, and a default of 5 is written as DefaultValue="5".
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute(),  _
         System.ComponentModel.DefaultValueAttribute(GetType(Long), "0")>  _
        Public Property DefaultValue() As Long
            Get
                Return Me.defaultValueField
            End Get
            Set
                Me.defaultValueField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Holds the seed and increment settings nested inside NumberFieldType.Identity. Both values
    ''' start at 1, and each one is serialized only when it differs from 1.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="bb_appfx_table")>  _
    Public Class IdentityType
        
        ''' <summary>
        ''' The seed and increment initializers both match the DefaultValueAttribute value of 1 on
        ''' their properties. An empty Identity element therefore deserializes as seed 1 and
        ''' increment 1.
        ''' </summary>
        Private seedField As Long = 1
        
        Private incrementField As Long = 1
        
        ''' <summary>
        ''' The serializer leaves Seed out when it is 1. Seed=100 with Increment=1 therefore
        ''' serializes as Seed="100" with no Increment attribute. No sign or zero check is applied
        ''' to either value.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute(),  _
         System.ComponentModel.DefaultValueAttribute(GetType(Long), "1")>  _
        Public Property Seed() As Long
            Get
                Return Me.seedField
            End Get
            Set
                Me.seedField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute(),  _
         System.ComponentModel.DefaultValueAttribute(GetType(Long), "1")>  _
        Public Property Increment() As Long
            Get
                Return Me.incrementField
            End Get
            Set
                Me.incrementField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Describes a sequence column by its Name alone. XmlSerializer maps it to the "SequenceField"
    ''' item of TableSpecExtension.Fields.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="bb_appfx_table")>  _
    Public Class SequenceFieldType
        Inherits FieldBaseType
        
        Private nameField As String
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property Name() As String
            Get
                Return Me.nameField
            End Get
            Set
                Me.nameField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Describes a year column by its Name and a Required flag that defaults to False. Instances
    ''' are written under the element name "YearField" in TableSpecExtension.Fields.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="bb_appfx_table")>  _
    Public Class TableSpecYearField
        Inherits FieldBaseType
        
        Private nameField As String
        
        Private requiredField As Boolean = false
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property Name() As String
            Get
                Return Me.nameField
            End Get
            Set
                Me.nameField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute(),  _
         System.ComponentModel.DefaultValueAttribute(false)>  _
        Public Property Required() As Boolean
            Get
                Return Me.requiredField
            End Get
            Set
                Me.requiredField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Describes an enumerated column by a Name, a list of allowed values and a Byte DefaultValue.
    ''' It is mapped to the "EnumField" item of TableSpecExtension.Fields.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="bb_appfx_table")>  _
    Public Class EnumFieldType
        Inherits FieldBaseType
        
        ''' <summary>
        ''' Holds the allowed values, each carrying a Byte ID and a Translation string. This code
        ''' does not check that the IDs are unique, or that DefaultValue matches one of them.
        ''' </summary>
        Private enumValuesField() As EnumValueType
        
        Private nameField As String
        
        ''' <summary>
        ''' Byte limits the default, like each EnumValueType.ID, to the range 0 through 255. A
        ''' larger number in the XML fails when the document is deserialized.
        ''' </summary>
        Private defaultValueField As Byte
        
        ''' <summary>
        ''' The items are written as EnumValue elements inside an EnumValues wrapper. With
        ''' IsNullable False, Nothing entries in the array produce no element. When the whole array
        ''' is Nothing, the wrapper element is left out.
        ''' </summary>
        <System.Xml.Serialization.XmlArrayItemAttribute("EnumValue", IsNullable:=false)>  _
        Public Property EnumValues() As EnumValueType()
            Get
                Return Me.enumValuesField
            End Get
            Set
                Me.enumValuesField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property Name() As String
            Get
                Return Me.nameField
            End Get
            Set
                Me.nameField = value
            End Set
        End Property
        
        ''' <summary>
        ''' This property has no DefaultValueAttribute, so DefaultValue is always written, even when
        ''' it is 0. A document without the attribute deserializes to 0.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property DefaultValue() As Byte
            Get
                Return Me.defaultValueField
            End Get
            Set
                Me.defaultValueField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Pairs a Byte ID with its Translation text for one entry of EnumFieldType.EnumValues. Both
    ''' members are serialized as attributes of the EnumValue element.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="bb_appfx_table")>  _
    Public Class EnumValueType
        
        ''' <summary>
        ''' The ID has no default marker, so it is always written. ID 0 therefore appears as ID="0"
        ''' and is not left out.
        ''' </summary>
        Private idField As Byte
        
        Private translationField As String
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property ID() As Byte
            Get
                Return Me.idField
            End Get
            Set
                Me.idField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property Translation() As String
            Get
                Return Me.translationField
            End Get
            Set
                Me.translationField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Describes an encrypted column by a Name, a PlainTextLength and a SupportsSearch flag. It is
    ''' mapped to the "EncryptedField" item of TableSpecExtension.Fields.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="bb_appfx_table")>  _
    Public Class EncryptedFieldType
        Inherits FieldBaseType
        
        Private nameField As String
        
        ''' <summary>
        ''' PlainTextLength has no initializer and no default marker. A missing attribute therefore
        ''' deserializes as 0, and a value of 0 is still written out. No range check is applied.
        ''' </summary>
        Private plainTextLengthField As Integer
        
        Private supportsSearchField As Boolean = false
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property Name() As String
            Get
                Return Me.nameField
            End Get
            Set
                Me.nameField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property PlainTextLength() As Integer
            Get
                Return Me.plainTextLengthField
            End Get
            Set
                Me.plainTextLengthField = value
            End Set
        End Property
        
        ''' <summary>
        ''' SupportsSearch is omitted from the XML while it is False, which matches the field
        ''' initializer. Only SupportsSearch="true" ever appears.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute(),  _
         System.ComponentModel.DefaultValueAttribute(false)>  _
        Public Property SupportsSearch() As Boolean
            Get
                Return Me.supportsSearchField
            End Get
            Set
                Me.supportsSearchField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Describes a text column with a Name, a Length, Required and IsUnique flags, and a string
    ''' DefaultValue whose meaning is switched by DefaultIsFunction. It is mapped to the "TextField"
    ''' item of TableSpecExtension.Fields.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="bb_appfx_table")>  _
    Public Class TextFieldType
        Inherits FieldBaseType
        
        Private nameField As String
        
        ''' <summary>
        ''' Length is always serialized because it has no DefaultValueAttribute. A TextField element
        ''' without Length deserializes with 0. No check ties Length to the size of DefaultValue.
        ''' </summary>
        Private lengthField As Integer
        
        Private requiredField As Boolean = false
        
        ''' <summary>
        ''' This field has no initializer, so it stays Nothing until it is set. XmlSerializer writes
        ''' no DefaultValue attribute for a Nothing string, but an empty string is written as
        ''' DefaultValue="".
        ''' </summary>
        Private defaultValueField As String
        
        ''' <summary>
        ''' DefaultIsFunction changes how DefaultValue is interpreted, yet the two are stored
        ''' independently here. Setting the flag without a DefaultValue is not rejected.
        ''' </summary>
        Private defaultIsFunctionField As Boolean = false
        
        Private isUniqueField As Boolean = false
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property Name() As String
            Get
                Return Me.nameField
            End Get
            Set
                Me.nameField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property Length() As Integer
            Get
                Return Me.lengthField
            End Get
            Set
                Me.lengthField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute(),  _
         System.ComponentModel.DefaultValueAttribute(false)>  _
        Public Property Required() As Boolean
            Get
                Return Me.requiredField
            End Get
            Set
                Me.requiredField = value
            End Set
        End Property
        
        ''' <summary>
        ''' This property has no DefaultValueAttribute, so XmlSerializer decides whether to write it
        ''' by checking only for Nothing, not for a particular string.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property DefaultValue() As String
            Get
                Return Me.defaultValueField
            End Get
            Set
                Me.defaultValueField = value
            End Set
        End Property
        
        ''' <summary>
        ''' DefaultIsFunction is written only when it is True. False is the default, so it never
        ''' appears in the output.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute(),  _
         System.ComponentModel.DefaultValueAttribute(false)>  _
        Public Property DefaultIsFunction() As Boolean
            Get
                Return Me.defaultIsFunctionField
            End Get
            Set
                Me.defaultIsFunctionField = value
            End Set
        End Property
        
        ''' <summary>
        ''' IsUnique is omitted while it is False. Required="true" with IsUnique left False
        ''' therefore serializes with only the Required attribute.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute(),  _
         System.ComponentModel.DefaultValueAttribute(false)>  _
        Public Property IsUnique() As Boolean
            Get
                Return Me.isUniqueField
            End Get
            Set
                Me.isUniqueField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Describes an XML-content column by its Name and a Required flag that defaults to False. It
    ''' is mapped to the "XMLField" item of TableSpecExtension.Fields.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="bb_appfx_table")>  _
    Public Class XMLFieldType
        Inherits FieldBaseType
        
        Private nameField As String
        
        Private requiredField As Boolean = false
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property Name() As String
            Get
                Return Me.nameField
            End Get
            Set
                Me.nameField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute(),  _
         System.ComponentModel.DefaultValueAttribute(false)>  _
        Public Property Required() As Boolean
            Get
                Return Me.requiredField
            End Get
            Set
                Me.requiredField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Describes an e-mail address column by a Name and by Required and IsUnique flags, both False
    ''' by default. It is mapped to the "EmailAddressField" item of TableSpecExtension.Fields.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="bb_appfx_table")>  _
    Public Class EmailAddressFieldType
        Inherits FieldBaseType
        
        Private nameField As String
        
        Private requiredField As Boolean = false
        
        Private isUniqueField As Boolean = false
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property Name() As String
            Get
                Return Me.nameField
            End Get
            Set
                Me.nameField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute(),  _
         System.ComponentModel.DefaultValueAttribute(false)>  _
        Public Property Required() As Boolean
            Get
                Return Me.requiredField
            End Get
            Set
                Me.requiredField = value
            End Set
        End Property
        
        ''' <summary>
        ''' IsUnique is written only when it is True. A missing attribute reads back as False
        ''' because the field initializer and the DefaultValueAttribute agree.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute(),  _
         System.ComponentModel.DefaultValueAttribute(false)>  _
        Public Property IsUnique() As Boolean
            Get
                Return Me.isUniqueField
            End Get
            Set
                Me.isUniqueField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Describes an image column by a Name and by Required and CreateThumbnail flags, both False by
    ''' default. It is mapped to the "ImageField" item of TableSpecExtension.Fields.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="bb_appfx_table")>  _
    Public Class ImageFieldType
        Inherits FieldBaseType
        
        Private nameField As String
        
        Private requiredField As Boolean = false
        
        Private createThumbnailField As Boolean = false
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property Name() As String
            Get
                Return Me.nameField
            End Get
            Set
                Me.nameField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute(),  _
         System.ComponentModel.DefaultValueAttribute(false)>  _
        Public Property Required() As Boolean
            Get
                Return Me.requiredField
            End Get
            Set
                Me.requiredField = value
            End Set
        End Property
        
        ''' <summary>
        ''' CreateThumbnail follows the same default pattern: it is omitted while False and read
        ''' back as False when absent.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute(),  _
         System.ComponentModel.DefaultValueAttribute(false)>  _
        Public Property CreateThumbnail() As Boolean
            Get
                Return Me.createThumbnailField
            End Get
            Set
                Me.createThumbnailField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Describes a web address column by a Name and by Required and IsUnique flags, both False by
    ''' default. Its shape matches EmailAddressFieldType, but it maps to the separate
    ''' "WebAddressField" item of TableSpecExtension.Fields.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="bb_appfx_table")>  _
    Public Class WebAddressFieldType
        Inherits FieldBaseType
        
        Private nameField As String
        
        Private requiredField As Boolean = false
        
        Private isUniqueField As Boolean = false
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property Name() As String
            Get
                Return Me.nameField
            End Get
            Set
                Me.nameField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute(),  _
         System.ComponentModel.DefaultValueAttribute(false)>  _
        Public Property Required() As Boolean
            Get
                Return Me.requiredField
            End Get
            Set
                Me.requiredField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute(),  _
         System.ComponentModel.DefaultValueAttribute(false)>  _
        Public Property IsUnique() As Boolean
            Get
                Return Me.isUniqueField
            End Get
            Set
                Me.isUniqueField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Describes a column whose values come from a code table, given by the CodeTable name, along
    ''' with a Name and a Required flag. It is mapped to the "CodeTableField" item of
    ''' TableSpecExtension.Fields.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="bb_appfx_table")>  _
    Public Class CodeTableFieldType
        Inherits FieldBaseType
        
        Private nameField As String
        
        ''' <summary>
        ''' CodeTable has no default, so it stays Nothing unless it is set. When it is Nothing, the
        ''' attribute is not written.
        ''' </summary>
        Private codeTableField As String
        
        Private requiredField As Boolean = false
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property Name() As String
            Get
                Return Me.nameField
            End Get
            Set
                Me.nameField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property CodeTable() As String
            Get
                Return Me.codeTableField
            End Get
            Set
                Me.codeTableField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute(),  _
         System.ComponentModel.DefaultValueAttribute(false)>  _
        Public Property Required() As Boolean
            Get
                Return Me.requiredField
            End Get
            Set
                Me.requiredField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Describes a named check constraint as a Name and a CheckExpression string. Instances are
    ''' held in TableSpecExtension.CheckConstraints.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="bb_appfx_table")>  _
    Public Class CheckConstraintType
        
        Private nameField As String
        
        Private checkExpressionField As String
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property Name() As String
            Get
                Return Me.nameField
            End Get
            Set
                Me.nameField = value
            End Set
        End Property
        
        ''' <summary>
        ''' The expression is stored and serialized as an opaque string. This class does not parse
        ''' or validate it.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property CheckExpression() As String
            Get
                Return Me.checkExpressionField
            End Get
            Set
                Me.checkExpressionField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Describes an index as an ordered list of key fields, an optional list of included fields and
    ''' an IsUnique flag. Instances are held in TableSpecExtension.Indexes.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="bb_appfx_table")>  _
    Public Class IndexType
        
        ''' <summary>
        ''' Array order is kept through serialization, so the position of each IndexField element is
        ''' the order of the key columns.
        ''' </summary>
        Private indexFieldsField() As IndexFieldType
        
        ''' <summary>
        ''' Included fields carry only a Name, so they have no sort direction, unlike the
        ''' IndexFields entries.
        ''' </summary>
        Private includeFieldsField() As IndexIncludeFieldType
        
        Private isUniqueField As Boolean = false
        
        ''' <summary>
        ''' The key fields are written as IndexField elements inside an IndexFields wrapper. With
        ''' IsNullable False, Nothing entries produce no element.
        ''' </summary>
        <System.Xml.Serialization.XmlArrayItemAttribute("IndexField", IsNullable:=false)>  _
        Public Property IndexFields() As IndexFieldType()
            Get
                Return Me.indexFieldsField
            End Get
            Set
                Me.indexFieldsField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Included fields are written as IncludeField elements inside an IncludeFields wrapper.
        ''' When the array is Nothing, the wrapper is left out.
        ''' </summary>
        <System.Xml.Serialization.XmlArrayItemAttribute("IncludeField", IsNullable:=false)>  _
        Public Property IncludeFields() As IndexIncludeFieldType()
            Get
                Return Me.includeFieldsField
            End Get
            Set
                Me.includeFieldsField = value
            End Set
        End Property
        
        ''' <summary>
        ''' IsUnique is written only when it is True. A plain non-unique index serializes with no
        ''' IsUnique attribute.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute(),  _
         System.ComponentModel.DefaultValueAttribute(false)>  _
        Public Property IsUnique() As Boolean
            Get
                Return Me.isUniqueField
            End Get
            Set
                Me.isUniqueField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Names one key column of an index together with its sort Direction.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="bb_appfx_table")>  _
    Public Class IndexFieldType
        
        Private nameField As String
        
        ''' <summary>
        ''' Direction starts at DirectionEnumType.ASC, matching its DefaultValueAttribute. An
        ''' IndexField element without Direction therefore reads back as ascending.
        ''' </summary>
        Private directionField As DirectionEnumType = DirectionEnumType.ASC
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property Name() As String
            Get
                Return Me.nameField
            End Get
            Set
                Me.nameField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Direction is omitted when it is ASC. A descending key is written with an explicit
        ''' Direction="DESC" attribute.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute(),  _
         System.ComponentModel.DefaultValueAttribute(DirectionEnumType.ASC)>  _
        Public Property Direction() As DirectionEnumType
            Get
                Return Me.directionField
            End Get
            Set
                Me.directionField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Names a column carried by an index without being part of its key. It is used only inside
    ''' IndexType.IncludeFields.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="bb_appfx_table")>  _
    Public Class IndexIncludeFieldType
        
        Private nameField As String
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property Name() As String
            Get
                Return Me.nameField
            End Get
            Set
                Me.nameField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Describes a trigger by its Name, Description, Enabled flag and the SQL text that creates it.
    ''' Instances are held in TableSpecExtension.Triggers.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="bb_appfx_table")>  _
    Public Class Trigger
        
        ''' <summary>
        ''' Holds the SQL text as a child element rather than an attribute, because the property has
        ''' no XmlAttribute marker. This suits long text that spans several lines, and the text is
        ''' not parsed here.
        ''' </summary>
        Private createTriggerSQLField As String
        
        Private nameField As String
        
        ''' <summary>
        ''' Unlike the Boolean flags elsewhere in this file, Enabled starts at True. A Trigger
        ''' element without an Enabled attribute therefore deserializes as enabled.
        ''' </summary>
        Private enabledField As Boolean = true
        
        Private descriptionField As String
        
        ''' <summary>
        ''' Serialized as a CreateTriggerSQL child element of Trigger. When the value is Nothing,
        ''' the element is left out.
        ''' </summary>
        Public Property CreateTriggerSQL() As String
            Get
                Return Me.createTriggerSQLField
            End Get
            Set
                Me.createTriggerSQLField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property Name() As String
            Get
                Return Me.nameField
            End Get
            Set
                Me.nameField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Because the DefaultValueAttribute is True, only a disabled trigger produces an
        ''' attribute, written as Enabled="false".
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute(),  _
         System.ComponentModel.DefaultValueAttribute(true)>  _
        Public Property Enabled() As Boolean
            Get
                Return Me.enabledField
            End Get
            Set
                Me.enabledField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property Description() As String
            Get
                Return Me.descriptionField
            End Get
            Set
                Me.descriptionField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Root description of a table: its Tablename, a Fields array of column type objects, and its
    ''' Indexes, Triggers and CheckConstraints. The members it adds come from CatalogBase.
    ''' TableSpecExtension brings the other classes in this file together for serialization.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="bb_appfx_table")>  _
    Public Class TableSpecExtension
        Inherits CatalogBase
        
        ''' <summary>
        ''' Declared as the base type so that one array can hold any column class. The concrete
        ''' class of each entry decides which element name it is written under.
        ''' </summary>
        Private fieldsField() As FieldBaseType
        
        Private indexesField() As IndexType
        
        Private triggersField() As Trigger
        
        Private checkConstraintsField() As CheckConstraintType
        
        Private tablenameField As String
        
        ''' <summary>
        ''' Each attribute maps one element name to one concrete FieldBaseType subclass. When
        ''' reading, the element name (for example "MoneyField") selects MoneyFieldType. When
        ''' writing, the runtime type selects the name. An entry whose class is not listed here
        ''' cannot be serialized, so a new column class needs its own line. Nothing entries are
        ''' skipped because IsNullable is False.
        ''' </summary>
        <System.Xml.Serialization.XmlArrayItemAttribute("NumberField", GetType(NumberFieldType), IsNullable:=false),  _
         System.Xml.Serialization.XmlArrayItemAttribute("MonthDayField", GetType(MonthDayFieldType), IsNullable:=false),  _
         System.Xml.Serialization.XmlArrayItemAttribute("MoneyField", GetType(MoneyFieldType), IsNullable:=false),  _
         System.Xml.Serialization.XmlArrayItemAttribute("ImageField", GetType(ImageFieldType), IsNullable:=false),  _
         System.Xml.Serialization.XmlArrayItemAttribute("HourMinuteField", GetType(HourMinuteFieldType), IsNullable:=false),  _
         System.Xml.Serialization.XmlArrayItemAttribute("EnumField", GetType(EnumFieldType), IsNullable:=false),  _
         System.Xml.Serialization.XmlArrayItemAttribute("ForeignKeyField", GetType(ForeignKeyFieldType), IsNullable:=false),  _
         System.Xml.Serialization.XmlArrayItemAttribute("EncryptedField", GetType(EncryptedFieldType), IsNullable:=false),  _
         System.Xml.Serialization.XmlArrayItemAttribute("YearField", GetType(TableSpecYearField), IsNullable:=false),  _
         System.Xml.Serialization.XmlArrayItemAttribute("BinaryField", GetType(TableSpecBinaryField), IsNullable:=false),  _
         System.Xml.Serialization.XmlArrayItemAttribute("WebAddressField", GetType(WebAddressFieldType), IsNullable:=false),  _
         System.Xml.Serialization.XmlArrayItemAttribute("TextField", GetType(TextFieldType), IsNullable:=false),  _
         System.Xml.Serialization.XmlArrayItemAttribute("SequenceField", GetType(SequenceFieldType), IsNullable:=false),  _
         System.Xml.Serialization.XmlArrayItemAttribute("MemoField", GetType(MemoFieldType), IsNullable:=false),  _
         System.Xml.Serialization.XmlArrayItemAttribute("GuidField", GetType(GuidFieldType), IsNullable:=false),  _
         System.Xml.Serialization.XmlArrayItemAttribute("FuzzyDateField", GetType(FuzzyDateFieldType), IsNullable:=false),  _
         System.Xml.Serialization.XmlArrayItemAttribute("XMLField", GetType(XMLFieldType), IsNullable:=false),  _
         System.Xml.Serialization.XmlArrayItemAttribute("EmailAddressField", GetType(EmailAddressFieldType), IsNullable:=false),  _
         System.Xml.Serialization.XmlArrayItemAttribute("DecimalField", GetType(DecimalFieldType), IsNullable:=false),  _
         System.Xml.Serialization.XmlArrayItemAttribute("DateField", GetType(DateFieldType), IsNullable:=false),  _
         System.Xml.Serialization.XmlArrayItemAttribute("ComputedColumnField", GetType(ComputedColumnFieldType), IsNullable:=false),  _
         System.Xml.Serialization.XmlArrayItemAttribute("CodeTableField", GetType(CodeTableFieldType), IsNullable:=false),  _
         System.Xml.Serialization.XmlArrayItemAttribute("BooleanField", GetType(BooleanFieldType), IsNullable:=false)>  _
        Public Property Fields() As FieldBaseType()
            Get
                Return Me.fieldsField
            End Get
            Set
                Me.fieldsField = value
            End Set
        End Property
        
        ''' <summary>
        ''' The indexes are written as Index elements inside an Indexes wrapper, one per IndexType.
        ''' </summary>
        <System.Xml.Serialization.XmlArrayItemAttribute("Index", IsNullable:=false)>  _
        Public Property Indexes() As IndexType()
            Get
                Return Me.indexesField
            End Get
            Set
                Me.indexesField = value
            End Set
        End Property
        
        ''' <summary>
        ''' No element name is given, so each item takes its type name and is written as a Trigger
        ''' element inside the Triggers wrapper.
        ''' </summary>
        <System.Xml.Serialization.XmlArrayItemAttribute(IsNullable:=false)>  _
        Public Property Triggers() As Trigger()
            Get
                Return Me.triggersField
            End Get
            Set
                Me.triggersField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlArrayItemAttribute("CheckConstraint", IsNullable:=false)>  _
        Public Property CheckConstraints() As CheckConstraintType()
            Get
                Return Me.checkConstraintsField
            End Get
            Set
                Me.checkConstraintsField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Tablename has no default and no check, so a Nothing value simply produces no Tablename
        ''' attribute.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property Tablename() As String
            Get
                Return Me.tablenameField
            End Get
            Set
                Me.tablenameField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Describes a KPI: a single implementation held in Item, an optional KpiFormDefinition, UI
    ''' folder settings, a goal type, context-record settings and an optional number of decimal
    ''' places. It inherits CatalogBase, and its type lives in the "bb_appfx_kpi" namespace.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="bb_appfx_kpi")>  _
    Public Class KpiSpec
        Inherits CatalogBase
        
        ''' <summary>
        ''' Typed as Object because it holds exactly one of two unrelated types, a
        ''' CLRCatalogImplementation or a KpiStoredProcedure. Code that reads it must test the
        ''' runtime type before casting.
        ''' </summary>
        Private itemField As Object
        
        Private kpiFormDefinitionField As KpiFormDefinition
        
        Private uIFolderField As String
        
        Private securityUIFolderField As String
        
        Private goalTypeField As KpiGoalType
        
        Private contextRecordTypeField As String
        
        Private contextRecordIDParameterField As String
        
        Private decimalPlacesField As Byte
        
        ''' <summary>
        ''' Records whether DecimalPlaces was present, because a plain Byte cannot tell "absent"
        ''' apart from 0.
        ''' </summary>
        Private decimalPlacesFieldSpecified As Boolean
        
        ''' <summary>
        ''' The element name chooses the type: ClrImplementation reads into a
        ''' CLRCatalogImplementation and SpImplementation reads into a KpiStoredProcedure. When
        ''' writing, assigning an object of any other type makes serialization fail, because only
        ''' these two types are mapped.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("ClrImplementation", GetType(CLRCatalogImplementation)),  _
         System.Xml.Serialization.XmlElementAttribute("SpImplementation", GetType(KpiStoredProcedure))>  _
        Public Property Item() As Object
            Get
                Return Me.itemField
            End Get
            Set
                Me.itemField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Serialized as a child element. When the value is Nothing, the element is omitted.
        ''' </summary>
        Public Property KpiFormDefinition() As KpiFormDefinition
            Get
                Return Me.kpiFormDefinitionField
            End Get
            Set
                Me.kpiFormDefinitionField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property UIFolder() As String
            Get
                Return Me.uIFolderField
            End Get
            Set
                Me.uIFolderField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Unlike the other attributes of KpiSpec, which are unqualified, this one is written
        ''' namespace-qualified in "bb_appfx_commontypes". Any XML read into this class must
        ''' therefore carry SecurityUIFolder with that namespace, or the value is not picked up.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Qualified, [Namespace]:="bb_appfx_commontypes")>  _
        Public Property SecurityUIFolder() As String
            Get
                Return Me.securityUIFolderField
            End Get
            Set
                Me.securityUIFolderField = value
            End Set
        End Property
        
        ''' <summary>
        ''' GoalType has no DefaultValueAttribute, so it is always written. When it is never set,
        ''' the output is the enum's zero value.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property GoalType() As KpiGoalType
            Get
                Return Me.goalTypeField
            End Get
            Set
                Me.goalTypeField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property ContextRecordType() As String
            Get
                Return Me.contextRecordTypeField
            End Get
            Set
                Me.contextRecordTypeField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property ContextRecordIDParameter() As String
            Get
                Return Me.contextRecordIDParameterField
            End Get
            Set
                Me.contextRecordIDParameterField = value
            End Set
        End Property
        
        ''' <summary>
        ''' DecimalPlaces is written only when DecimalPlacesSpecified is True. Setting DecimalPlaces
        ''' = 2 without also setting DecimalPlacesSpecified = True therefore writes no attribute. On
        ''' reading, a present attribute sets both properties.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property DecimalPlaces() As Byte
            Get
                Return Me.decimalPlacesField
            End Get
            Set
                Me.decimalPlacesField = value
            End Set
        End Property
        
        ''' <summary>
        ''' XmlIgnore keeps this flag out of the XML itself. XmlSerializer pairs it with
        ''' DecimalPlaces through the "Specified" name suffix.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property DecimalPlacesSpecified() As Boolean
            Get
                Return Me.decimalPlacesFieldSpecified
            End Get
            Set
                Me.decimalPlacesFieldSpecified = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' The stored-procedure form of a KPI implementation, used when KpiSpec.Item is read from an
    ''' SpImplementation element. It holds one descriptor for the procedure that computes the KPI
    ''' value and one for the procedure that computes the goal, along with IDSetExtensibility joins.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="bb_appfx_kpi")>  _
    Public Class KpiStoredProcedure
        
        ''' <summary>
        ''' The array is written as a wrapper of IDSetJoin items whose element names come from the
        ''' type name. This level of joins is stored separately from the one on
        ''' KpiValueProcedureDescriptor, and nothing here merges the two.
        ''' </summary>
        Private iDSetExtensibilityField() As IDSetJoin
        
        Private kpiValueProcedureField As KpiValueProcedureDescriptor
        
        Private goalValueProcedureField As GoalValueProcedureDescriptor
        
        <System.Xml.Serialization.XmlArrayItemAttribute(IsNullable:=false)>  _
        Public Property IDSetExtensibility() As IDSetJoin()
            Get
                Return Me.iDSetExtensibilityField
            End Get
            Set
                Me.iDSetExtensibilityField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Serialized as a KpiValueProcedure child element. When the value is Nothing, the element
        ''' is omitted.
        ''' </summary>
        Public Property KpiValueProcedure() As KpiValueProcedureDescriptor
            Get
                Return Me.kpiValueProcedureField
            End Get
            Set
                Me.kpiValueProcedureField = value
            End Set
        End Property
        
        Public Property GoalValueProcedure() As GoalValueProcedureDescriptor
            Get
                Return Me.goalValueProcedureField
            End Get
            Set
                Me.goalValueProcedureField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Describes the procedure that computes the KPI value: its SpName, the SQL that creates it and
    ''' its own IDSetExtensibility joins.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="bb_appfx_kpi")>  _
    Public Class KpiValueProcedureDescriptor
        
        ''' <summary>
        ''' These joins are separate from KpiStoredProcedure.IDSetExtensibility. A value placed in
        ''' one is not visible through the other.
        ''' </summary>
        Private iDSetExtensibilityField() As IDSetJoin
        
        Private createProcedureSqlField As String
        
        Private spNameField As String
        
        <System.Xml.Serialization.XmlArrayItemAttribute(IsNullable:=false)>  _
        Public Property IDSetExtensibility() As IDSetJoin()
            Get
                Return Me.iDSetExtensibilityField
            End Get
            Set
                Me.iDSetExtensibilityField = value
            End Set
        End Property
        
        ''' <summary>
        ''' The creation SQL is written as child element text, while SpName is written as an
        ''' attribute. The two are not checked against each other.
        ''' </summary>
        Public Property CreateProcedureSql() As String
            Get
                Return Me.createProcedureSqlField
            End Get
            Set
                Me.createProcedureSqlField = value
            End Set
        End Property
        
        ''' <summary>
        ''' SpName is written as an attribute only when it is not Nothing.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property SpName() As String
            Get
                Return Me.spNameField
            End Get
            Set
                Me.spNameField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Describes the procedure that computes the KPI goal, with its SpName and creation SQL. Unlike
    ''' KpiValueProcedureDescriptor, it carries no ID-set joins.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="bb_appfx_kpi")>  _
    Public Class GoalValueProcedureDescriptor
        
        Private createProcedureSqlField As String
        
        Private spNameField As String
        
        ''' <summary>
        ''' Written as a CreateProcedureSql child element. When the value is Nothing, the element is
        ''' omitted, leaving only the SpName attribute.
        ''' </summary>
        Public Property CreateProcedureSql() As String
            Get
                Return Me.createProcedureSqlField
            End Get
            Set
                Me.createProcedureSqlField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property SpName() As String
            Get
                Return Me.spNameField
            End Get
            Set
                Me.spNameField = value
            End Set
        End Property
    End Class
    
End Namespace
