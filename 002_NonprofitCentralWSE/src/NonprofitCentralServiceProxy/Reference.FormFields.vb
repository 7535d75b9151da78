' Plain data classes that XmlSerializer maps to and from XML describing form fields in the
' bb_appfx_commontypes namespace, plus two component subclasses placed in the page definition and
' batch type namespaces. FormField is the root: its Item holds at most one descriptor, picked by
' element name, for a code table, simple data list, search list, link, file, nested collection of
' further FormField objects, or fixed value list. The descriptors share leaf types: ParameterValue
' lists, ListAddDataForm entries, FormFieldOverride entries and ComponentIdentifier. No member
' holds logic; each property reads or writes one backing field. Field initializers paired with
' DefaultValue attributes decide which attributes are written and what an absent attribute reads
' back as.
Imports System
Imports System.ComponentModel
Imports System.Diagnostics
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace NonprofitCentralServiceProxy
    
    ''' <summary>
    ''' Describes one form field as XML attributes plus an optional descriptor child element.
    ''' Serializable also allows runtime serialization of the backing fields, and
    ''' DebuggerStepThrough makes the debugger step over these trivial property bodies. Every setter
    ''' stores its value unchanged with no range or consistency check, so values such as MaxLength,
    ''' MinValue or Scale are written exactly as assigned.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="bb_appfx_commontypes"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class FormField
        
        ''' <summary>
        ''' Holds whichever descriptor the XmlElement choices on Item name, or Nothing when the
        ''' field has no descriptor element; it is typed Object so that one slot can carry seven
        ''' unrelated classes.
        ''' </summary>
        Private itemField As Object
        
        Private fieldIDField As String
        
        ''' <summary>
        ''' Starts at FormFieldDataType.String to match the DefaultValue attribute on DataType, so
        ''' String is never written out and a field read from XML with no DataType attribute comes
        ''' back as String.
        ''' </summary>
        Private dataTypeField As FormFieldDataType = FormFieldDataType.String
        
        ''' <summary>
        ''' The False initializers here and on the other Boolean fields mirror their
        ''' DefaultValue(false) attributes. XmlSerializer skips an attribute whose value equals the
        ''' declared default, and the initializer is what the property holds when that attribute is
        ''' then absent on read; if the two disagreed, a round trip would change the value.
        ''' </summary>
        Private requiredField As Boolean = false
        
        Private readOnlyField As Boolean = false
        
        Private hiddenField As Boolean = false
        
        ''' <summary>
        ''' Zero is both the initial value and the declared default, so MaxLength=0 is never
        ''' written, and reading XML without the attribute yields 0 again.
        ''' </summary>
        Private maxLengthField As Integer = 0
        
        Private captionField As String
        
        Private descriptionField As String
        
        ''' <summary>
        ''' MaxValue defaults to 0 while MinValue defaults to -1, and each is omitted only when it
        ''' equals its own default. Setting both to 0 therefore writes MinValue="0" but no MaxValue
        ''' attribute.
        ''' </summary>
        Private maxValueField As Integer = 0
        
        Private minValueField As Integer = -1
        
        ''' <summary>
        ''' Precision and Scale share the -1 default with MinValue. For example, Precision=10 with
        ''' Scale left at -1 serializes only Precision="10", and reading that back restores Scale to
        ''' -1 from this initializer.
        ''' </summary>
        Private precisionField As Integer = -1
        
        Private scaleField As Integer = -1
        
        ''' <summary>
        ''' No initializer and no DefaultValue: the string stays Nothing until set. XmlSerializer
        ''' leaves out a Nothing attribute, but an empty string is written as an attribute with no
        ''' text, so Nothing and empty read back differently.
        ''' </summary>
        Private defaultValueTextField As String
        
        Private fixedValueTextField As String
        
        ''' <summary>
        ''' Unlike Caption, this key starts as the empty string and declares "" as its default, so
        ''' an empty key is left out of the XML and an absent attribute reads back as "" rather than
        ''' Nothing.
        ''' </summary>
        Private captionResourceKeyField As String = ""
        
        ''' <summary>
        ''' Category starts as Nothing with no default, while its CategoryResourceKey partner starts
        ''' as "", repeating the Caption and CaptionResourceKey pairing.
        ''' </summary>
        Private categoryField As String
        
        Private categoryResourceKeyField As String = ""
        
        Private doNotApplyFormatField As Boolean = false
        
        Private multilineField As Boolean = false
        
        ''' <summary>
        ''' DoNotApplyFormat, Multiline, ApplyPhoneFormatting, AllowRowFiltering and AllowZoom all
        ''' follow the false-default pattern, so only a True value produces an attribute.
        ''' </summary>
        Private applyPhoneFormattingField As Boolean = false
        
        Private allowRowFilteringField As Boolean = false
        
        Private allowZoomField As Boolean = false
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute("CodeTable", GetType(FormFieldCodeTableDescriptor)),  _
         System.Xml.Serialization.XmlElementAttribute("SimpleDataList", GetType(FormFieldSimpleDataListDescriptor)),  _
         System.Xml.Serialization.XmlElementAttribute("SearchList", GetType(FormFieldSearchListDescriptor)),  _
         System.Xml.Serialization.XmlElementAttribute("Link", GetType(LinkDescriptor)),  _
         System.Xml.Serialization.XmlElementAttribute("File", GetType(FormFieldFileDescriptor)),  _
         System.Xml.Serialization.XmlElementAttribute("Collection", GetType(CollectionFieldDescriptor)),  _
         System.Xml.Serialization.XmlElementAttribute("ValueList", GetType(FormFieldSimpleValueListDescriptor))>  _
        Public Property Item() As Object
            Get
                ' Returns the object exactly as stored; callers test its runtime type, for example
                ' TypeOf Item Is FormFieldCodeTableDescriptor, to learn which descriptor element
                ' it came from.
                Return Me.itemField
            End Get
            Set
                ' Accepts any object, but serialization only works for the seven types listed on
                ' the property. XmlSerializer picks the element name from the runtime type, so a
                ' LinkDescriptor is written as a Link element and a CollectionFieldDescriptor as
                ' Collection; an unlisted type makes Serialize throw InvalidOperationException.
                Me.itemField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property FieldID() As String
            Get
                ' FieldID has no default, so it is written whenever it is not Nothing, including
                ' when it holds an empty string.
                Return Me.fieldIDField
            End Get
            Set
                Me.fieldIDField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute(),  _
         System.ComponentModel.DefaultValueAttribute(FormFieldDataType.String)>  _
        Public Property DataType() As FormFieldDataType
            Get
                ' Enum values serialize by member name, so the names declared in FormFieldDataType
                ' form part of the XML read and written here; an attribute text matching no member
                ' makes Deserialize fail.
                Return Me.dataTypeField
            End Get
            Set
                Me.dataTypeField = value
            End Set
        End Property
        
        '''<remarks/>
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
        
        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute(),  _
         System.ComponentModel.DefaultValueAttribute(false)>  _
        Public Property [ReadOnly]() As Boolean
            Get
                ' The brackets escape the Visual Basic keyword ReadOnly; the XML attribute name is
                ' still ReadOnly, taken from the property name.
                Return Me.readOnlyField
            End Get
            Set
                Me.readOnlyField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute(),  _
         System.ComponentModel.DefaultValueAttribute(false)>  _
        Public Property Hidden() As Boolean
            Get
                Return Me.hiddenField
            End Get
            Set
                Me.hiddenField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute(),  _
         System.ComponentModel.DefaultValueAttribute(0)>  _
        Public Property MaxLength() As Integer
            Get
                Return Me.maxLengthField
            End Get
            Set
                Me.maxLengthField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property Caption() As String
            Get
                ' Caption and Description start as Nothing and carry no DefaultValue, so each is
                ' written as soon as it holds any string, the empty string included.
                Return Me.captionField
            End Get
            Set
                Me.captionField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property Description() As String
            Get
                Return Me.descriptionField
            End Get
            Set
                Me.descriptionField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute(),  _
         System.ComponentModel.DefaultValueAttribute(0)>  _
        Public Property MaxValue() As Integer
            Get
                Return Me.maxValueField
            End Get
            Set
                Me.maxValueField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute(),  _
         System.ComponentModel.DefaultValueAttribute(-1)>  _
        Public Property MinValue() As Integer
            Get
                Return Me.minValueField
            End Get
            Set
                Me.minValueField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute(),  _
         System.ComponentModel.DefaultValueAttribute(-1)>  _
        Public Property Precision() As Integer
            Get
                Return Me.precisionField
            End Get
            Set
                Me.precisionField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute(),  _
         System.ComponentModel.DefaultValueAttribute(-1)>  _
        Public Property Scale() As Integer
            Get
                Return Me.scaleField
            End Get
            Set
                Me.scaleField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property DefaultValueText() As String
            Get
                Return Me.defaultValueTextField
            End Get
            Set
                ' Stores the default as text rather than a typed value; nothing in these classes
                ' converts it against DataType.
                Me.defaultValueTextField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property FixedValueText() As String
            Get
                Return Me.fixedValueTextField
            End Get
            Set
                Me.fixedValueTextField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute(),  _
         System.ComponentModel.DefaultValueAttribute("")>  _
        Public Property CaptionResourceKey() As String
            Get
                Return Me.captionResourceKeyField
            End Get
            Set
                ' Resource keys are kept as plain strings; no lookup happens in this class.
                Me.captionResourceKeyField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property Category() As String
            Get
                Return Me.categoryField
            End Get
            Set
                Me.categoryField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute(),  _
         System.ComponentModel.DefaultValueAttribute("")>  _
        Public Property CategoryResourceKey() As String
            Get
                Return Me.categoryResourceKeyField
            End Get
            Set
                Me.categoryResourceKeyField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute(),  _
         System.ComponentModel.DefaultValueAttribute(false)>  _
        Public Property DoNotApplyFormat() As Boolean
            Get
                Return Me.doNotApplyFormatField
            End Get
            Set
                ' Assigning False restores the state in which no attribute is emitted, the same as
                ' a freshly created instance.
                Me.doNotApplyFormatField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute(),  _
         System.ComponentModel.DefaultValueAttribute(false)>  _
        Public Property Multiline() As Boolean
            Get
                Return Me.multilineField
            End Get
            Set
                Me.multilineField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute(),  _
         System.ComponentModel.DefaultValueAttribute(false)>  _
        Public Property ApplyPhoneFormatting() As Boolean
            Get
                Return Me.applyPhoneFormattingField
            End Get
            Set
                Me.applyPhoneFormattingField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute(),  _
         System.ComponentModel.DefaultValueAttribute(false)>  _
        Public Property AllowRowFiltering() As Boolean
            Get
                Return Me.allowRowFilteringField
            End Get
            Set
                Me.allowRowFilteringField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute(),  _
         System.ComponentModel.DefaultValueAttribute(false)>  _
        Public Property AllowZoom() As Boolean
            Get
                Return Me.allowZoomField
            End Get
            Set
                Me.allowZoomField = value
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="bb_appfx_commontypes")>  _
    Public Class FormFieldCodeTableDescriptor
        
        ''' <summary>
        ''' Written as the CodeTable element under FormField; both members are attributes, so that
        ''' element has no child content.
        ''' </summary>
        Private codeTableNameField As String
        
        ''' <summary>
        ''' False matches DefaultValue(false), so IncludeInactive appears in the XML only when True.
        ''' </summary>
        Private includeInactiveField As Boolean = false
        
        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property CodeTableName() As String
            Get
                Return Me.codeTableNameField
            End Get
            Set
                Me.codeTableNameField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute(),  _
         System.ComponentModel.DefaultValueAttribute(false)>  _
        Public Property IncludeInactive() As Boolean
            Get
                Return Me.includeInactiveField
            End Get
            Set
                Me.includeInactiveField = value
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="bb_appfx_commontypes")>  _
    Public Class CollectionFieldDescriptor
        
        ''' <summary>
        ''' The nested FormField array makes the structure recursive: each entry may itself carry a
        ''' Collection descriptor. With XmlArrayItem and no name, the array becomes a Fields wrapper
        ''' holding one FormField element per entry. A Nothing array omits the wrapper, and
        ''' IsNullable false skips Nothing entries, so an array of three with a Nothing middle entry
        ''' reads back with two.
        ''' </summary>
        Private fieldsField() As FormField
        
        ''' <summary>
        ''' SequenceFieldID is a plain attribute with no default, written whenever it is not
        ''' Nothing.
        ''' </summary>
        Private sequenceFieldIDField As String
        
        ''' <summary>
        ''' Only True is written for AllowSingleRowOnly; an absent attribute reads back as False
        ''' from this initializer.
        ''' </summary>
        Private allowSingleRowOnlyField As Boolean = false
        
        '''<remarks/>
        <System.Xml.Serialization.XmlArrayItemAttribute(IsNullable:=false)>  _
        Public Property Fields() As FormField()
            Get
                Return Me.fieldsField
            End Get
            Set
                Me.fieldsField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property SequenceFieldID() As String
            Get
                Return Me.sequenceFieldIDField
            End Get
            Set
                Me.sequenceFieldIDField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute(),  _
         System.ComponentModel.DefaultValueAttribute(false)>  _
        Public Property AllowSingleRowOnly() As Boolean
            Get
                Return Me.allowSingleRowOnlyField
            End Get
            Set
                Me.allowSingleRowOnlyField = value
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="bb_appfx_commontypes")>  _
    Public Class FormFieldFileDescriptor
        
        ''' <summary>
        ''' Holds either an FNCatalogImplementation, written as an FNFileDownload element, or a
        ''' CLRCatalogImplementation, written as CLRFileDownload; Nothing omits the element, and any
        ''' other type makes serialization fail.
        ''' </summary>
        Private itemField As Object
        
        Private fileNameFieldIDField As String
        
        ''' <summary>
        ''' FileNameFieldID and FileChangedFieldID are independent string attributes; nothing here
        ''' ties them to any FormField.
        ''' </summary>
        Private fileChangedFieldIDField As String
        
        ''' <summary>
        ''' Initialized to True to match DefaultValue(true), the reverse of the other flags: only
        ''' False is written, as ShowProgressUI="false", and a missing attribute reads back as True.
        ''' </summary>
        Private showProgressUIField As Boolean = true
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute("FNFileDownload", GetType(FNCatalogImplementation)),  _
         System.Xml.Serialization.XmlElementAttribute("CLRFileDownload", GetType(CLRCatalogImplementation))>  _
        Public Property Item() As Object
            Get
                Return Me.itemField
            End Get
            Set
                Me.itemField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property FileNameFieldID() As String
            Get
                Return Me.fileNameFieldIDField
            End Get
            Set
                Me.fileNameFieldIDField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property FileChangedFieldID() As String
            Get
                Return Me.fileChangedFieldIDField
            End Get
            Set
                Me.fileChangedFieldIDField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute(),  _
         System.ComponentModel.DefaultValueAttribute(true)>  _
        Public Property ShowProgressUI() As Boolean
            Get
                Return Me.showProgressUIField
            End Get
            Set
                Me.showProgressUIField = value
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="bb_appfx_commontypes")>  _
    Public Class CLRCatalogImplementation
        
        ''' <summary>
        ''' The five grant arrays each serialize as a wrapper named after the property, holding one
        ''' element per string. For example, GrantExecuteList holding two names gives a
        ''' GrantExecuteList element with two GrantExecute children; Nothing strings are skipped
        ''' because IsNullable is false.
        ''' </summary>
        Private grantExecuteListField() As String
        
        Private grantSelectListField() As String
        
        Private grantUpdateListField() As String
        
        Private grantInsertListField() As String
        
        Private grantDeleteListField() As String
        
        ''' <summary>
        ''' Has no Xml attribute, so it is written as a StaticParameters child element whose content
        ''' comes from ParameterValueObjectList; Nothing omits it.
        ''' </summary>
        Private staticParametersField As ParameterValueObjectList
        
        ''' <summary>
        ''' AssemblyName and ClassName are plain attributes; nothing in this class loads or checks
        ''' the named assembly or class.
        ''' </summary>
        Private assemblyNameField As String
        
        Private classNameField As String
        
        <System.Xml.Serialization.XmlArrayItemAttribute("GrantExecute", IsNullable:=false)>  _
        Public Property GrantExecuteList() As String()
            Get
                Return Me.grantExecuteListField
            End Get
            Set
                Me.grantExecuteListField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlArrayItemAttribute("GrantSelect", IsNullable:=false)>  _
        Public Property GrantSelectList() As String()
            Get
                Return Me.grantSelectListField
            End Get
            Set
                Me.grantSelectListField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlArrayItemAttribute("GrantUpdate", IsNullable:=false)>  _
        Public Property GrantUpdateList() As String()
            Get
                Return Me.grantUpdateListField
            End Get
            Set
                Me.grantUpdateListField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlArrayItemAttribute("GrantInsert", IsNullable:=false)>  _
        Public Property GrantInsertList() As String()
            Get
                Return Me.grantInsertListField
            End Get
            Set
                Me.grantInsertListField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlArrayItemAttribute("GrantDelete", IsNullable:=false)>  _
        Public Property GrantDeleteList() As String()
            Get
                Return Me.grantDeleteListField
            End Get
            Set
                Me.grantDeleteListField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property StaticParameters() As ParameterValueObjectList
            Get
                Return Me.staticParametersField
            End Get
            Set
                Me.staticParametersField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property AssemblyName() As String
            Get
                Return Me.assemblyNameField
            End Get
            Set
                Me.assemblyNameField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property ClassName() As String
            Get
                Return Me.classNameField
            End Get
            Set
                Me.classNameField = value
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="bb_appfx_commontypes")>  _
    Public Class ParameterValueObjectList
        
        ''' <summary>
        ''' Serialized as a ParameterList wrapper of Param elements, so a StaticParameters element
        ''' contains ParameterList and only then the Param elements, one level deeper than
        ''' FormFieldSimpleDataListDescriptor.Params.
        ''' </summary>
        Private parameterListField() As ParameterValue
        
        '''<remarks/>
        <System.Xml.Serialization.XmlArrayItemAttribute("Param", IsNullable:=false)>  _
        Public Property ParameterList() As ParameterValue()
            Get
                Return Me.parameterListField
            End Get
            Set
                Me.parameterListField = value
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="bb_appfx_commontypes")>  _
    Public Class ParameterValue
        
        ''' <summary>
        ''' Value is a child element while ID is an attribute, so one pair reads as a Param element
        ''' with an ID attribute and a Value child; a Nothing Value omits the child.
        ''' </summary>
        Private valueField As String
        
        Private idField As String
        
        '''<remarks/>
        Public Property Value() As String
            Get
                Return Me.valueField
            End Get
            Set
                Me.valueField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property ID() As String
            Get
                Return Me.idField
            End Get
            Set
                Me.idField = value
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="bb_appfx_commontypes")>  _
    Public Class FNCatalogImplementation
        
        ''' <summary>
        ''' CreateFunctionSQL is a child element, so SQL text is carried as element content and the
        ''' serializer escapes characters such as less-than and ampersand; FNName is an attribute.
        ''' </summary>
        Private createFunctionSQLField As String
        
        Private fNNameField As String
        
        '''<remarks/>
        Public Property CreateFunctionSQL() As String
            Get
                Return Me.createFunctionSQLField
            End Get
            Set
                Me.createFunctionSQLField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property FNName() As String
            Get
                Return Me.fNNameField
            End Get
            Set
                Me.fNNameField = value
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="bb_appfx_commontypes")>  _
    Public Class LinkDescriptor
        
        ''' <summary>
        ''' Written as the Link element under FormField; IDColumn and RecordType are its only
        ''' attributes, each omitted when Nothing.
        ''' </summary>
        Private iDColumnField As String
        
        Private recordTypeField As String
        
        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property IDColumn() As String
            Get
                Return Me.iDColumnField
            End Get
            Set
                Me.iDColumnField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property RecordType() As String
            Get
                Return Me.recordTypeField
            End Get
            Set
                Me.recordTypeField = value
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="bb_appfx_commontypes")>  _
    Public Class FormFieldSearchListDescriptor
        Inherits SearchListDescriptor
        
        ''' <summary>
        ''' Adds one attribute to the inherited SearchListDescriptor members.
        ''' SimpleListSearchListDescriptor declares an identical member, so the two subclasses hold
        ''' the same data and differ in XML only by type.
        ''' </summary>
        Private enableQuickFindField As Boolean = false
        
        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute(),  _
         System.ComponentModel.DefaultValueAttribute(false)>  _
        Public Property EnableQuickFind() As Boolean
            Get
                Return Me.enableQuickFindField
            End Get
            Set
                Me.enableQuickFindField = value
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="bb_appfx_commontypes"),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(SimpleListSearchListDescriptor)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(FormFieldSearchListDescriptor))>  _
    Public Class SearchListDescriptor
        
        ''' <summary>
        ''' The XmlInclude attributes on this class let a member typed as SearchListDescriptor hold
        ''' either subclass, which the serializer then marks with xsi:type. The overrides serialize
        ''' as a FormFieldOverrides wrapper of FormFieldOverride elements, with Nothing entries
        ''' skipped.
        ''' </summary>
        Private formFieldOverridesField() As FormFieldOverride
        
        ''' <summary>
        ''' Serialized as an AddDataForms wrapper whose entries are named AddDataForm rather than
        ''' the type name ListAddDataForm.
        ''' </summary>
        Private addDataFormsField() As ListAddDataForm
        
        ''' <summary>
        ''' A Guid is a value type that can never be Nothing and has no DefaultValue here, so
        ''' SearchListID is written on every serialization, even when never assigned.
        ''' </summary>
        Private searchListIDField As System.Guid
        
        '''<remarks/>
        <System.Xml.Serialization.XmlArrayItemAttribute(IsNullable:=false)>  _
        Public Property FormFieldOverrides() As FormFieldOverride()
            Get
                Return Me.formFieldOverridesField
            End Get
            Set
                Me.formFieldOverridesField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlArrayItemAttribute("AddDataForm", IsNullable:=false)>  _
        Public Property AddDataForms() As ListAddDataForm()
            Get
                Return Me.addDataFormsField
            End Get
            Set
                Me.addDataFormsField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property SearchListID() As System.Guid
            Get
                Return Me.searchListIDField
            End Get
            Set
                Me.searchListIDField = value
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="bb_appfx_commontypes")>  _
    Public Class FormFieldOverride
        
        ''' <summary>
        ''' FieldID has no default and is written whenever set; the remaining members of an override
        ''' are all omitted when left at their defaults.
        ''' </summary>
        Private fieldIDField As String
        
        ''' <summary>
        ''' Caption, like DefaultValueText, starts as "" with DefaultValue(""), so an empty override
        ''' writes no attribute. A Caption set to Nothing is also left out and then reads back as
        ''' "", so Nothing does not survive a round trip here.
        ''' </summary>
        Private captionField As String = ""
        
        ''' <summary>
        ''' ReadOnly and Hidden repeat the false-default pattern of FormField, so only True values
        ''' are written.
        ''' </summary>
        Private readOnlyField As Boolean = false
        
        Private hiddenField As Boolean = false
        
        Private defaultValueTextField As String = ""
        
        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property FieldID() As String
            Get
                Return Me.fieldIDField
            End Get
            Set
                Me.fieldIDField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute(),  _
         System.ComponentModel.DefaultValueAttribute("")>  _
        Public Property Caption() As String
            Get
                Return Me.captionField
            End Get
            Set
                Me.captionField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute(),  _
         System.ComponentModel.DefaultValueAttribute(false)>  _
        Public Property [ReadOnly]() As Boolean
            Get
                Return Me.readOnlyField
            End Get
            Set
                Me.readOnlyField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute(),  _
         System.ComponentModel.DefaultValueAttribute(false)>  _
        Public Property Hidden() As Boolean
            Get
                Return Me.hiddenField
            End Get
            Set
                Me.hiddenField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute(),  _
         System.ComponentModel.DefaultValueAttribute("")>  _
        Public Property DefaultValueText() As String
            Get
                Return Me.defaultValueTextField
            End Get
            Set
                Me.defaultValueTextField = value
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="bb_appfx_commontypes")>  _
    Public Class ListAddDataForm
        
        ''' <summary>
        ''' As with SearchListID, this Guid is always written as the ID attribute because a value
        ''' type is never Nothing and no default is declared.
        ''' </summary>
        Private idField As System.Guid
        
        ''' <summary>
        ''' ContextID and Caption start as Nothing and are written whenever they hold a string.
        ''' </summary>
        Private contextIDField As String
        
        Private captionField As String
        
        ''' <summary>
        ''' Starts as "" to match DefaultValue(""), so an empty key is omitted and an absent
        ''' attribute reads back as "".
        ''' </summary>
        Private captionResourceKeyField As String = ""
        
        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property ID() As System.Guid
            Get
                Return Me.idField
            End Get
            Set
                Me.idField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property ContextID() As String
            Get
                Return Me.contextIDField
            End Get
            Set
                Me.contextIDField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property Caption() As String
            Get
                Return Me.captionField
            End Get
            Set
                Me.captionField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute(),  _
         System.ComponentModel.DefaultValueAttribute("")>  _
        Public Property CaptionResourceKey() As String
            Get
                Return Me.captionResourceKeyField
            End Get
            Set
                Me.captionResourceKeyField = value
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="bb_appfx_commontypes")>  _
    Public Class SimpleListSearchListDescriptor
        Inherits SearchListDescriptor
        
        ''' <summary>
        ''' Same false-default flag as on FormFieldSearchListDescriptor; only True produces the
        ''' EnableQuickFind attribute.
        ''' </summary>
        Private enableQuickFindField As Boolean = false
        
        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute(),  _
         System.ComponentModel.DefaultValueAttribute(false)>  _
        Public Property EnableQuickFind() As Boolean
            Get
                Return Me.enableQuickFindField
            End Get
            Set
                Me.enableQuickFindField = value
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="bb_appfx_commontypes")>  _
    Public Class FormFieldSimpleDataListDescriptor
        
        ''' <summary>
        ''' Params becomes a Params wrapper holding Param elements directly, unlike
        ''' ParameterValueObjectList, which nests them one level deeper inside ParameterList.
        ''' </summary>
        Private paramsField() As ParameterValue
        
        Private addDataFormsField() As ListAddDataForm
        
        ''' <summary>
        ''' Typed as SimpleListSearchListDescriptor, so it is written as a SearchList element
        ''' without xsi:type, and a FormFieldSearchListDescriptor cannot be assigned here.
        ''' </summary>
        Private searchListField As SimpleListSearchListDescriptor
        
        ''' <summary>
        ''' Another Guid attribute that is always written, since it cannot be Nothing and no default
        ''' is declared.
        ''' </summary>
        Private simpleDataListIDField As System.Guid
        
        ''' <summary>
        ''' BlankValueCaption starts as Nothing and is written only once assigned, empty strings
        ''' included.
        ''' </summary>
        Private blankValueCaptionField As String
        
        '''<remarks/>
        <System.Xml.Serialization.XmlArrayItemAttribute("Param", IsNullable:=false)>  _
        Public Property Params() As ParameterValue()
            Get
                Return Me.paramsField
            End Get
            Set
                Me.paramsField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlArrayItemAttribute("AddDataForm", IsNullable:=false)>  _
        Public Property AddDataForms() As ListAddDataForm()
            Get
                Return Me.addDataFormsField
            End Get
            Set
                Me.addDataFormsField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property SearchList() As SimpleListSearchListDescriptor
            Get
                Return Me.searchListField
            End Get
            Set
                Me.searchListField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property SimpleDataListID() As System.Guid
            Get
                Return Me.simpleDataListIDField
            End Get
            Set
                Me.simpleDataListIDField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property BlankValueCaption() As String
            Get
                Return Me.blankValueCaptionField
            End Get
            Set
                Me.blankValueCaptionField = value
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="bb_appfx_commontypes")>  _
    Public Class FormFieldSimpleValueListDescriptor
        
        ''' <summary>
        ''' Serialized as an Items wrapper of Item elements; IsNullable false skips Nothing entries,
        ''' so the read-back array can be shorter than the one written.
        ''' </summary>
        Private itemsField() As ValueListItem
        
        '''<remarks/>
        <System.Xml.Serialization.XmlArrayItemAttribute("Item", IsNullable:=false)>  _
        Public Property Items() As ValueListItem()
            Get
                Return Me.itemsField
            End Get
            Set
                Me.itemsField = value
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="bb_appfx_commontypes")>  _
    Public Class ValueListItem
        
        ''' <summary>
        ''' Value, Label and ImageKey carry no Xml attributes, so all three are child elements of
        ''' each Item, and any that is Nothing is left out.
        ''' </summary>
        Private valueField As String
        
        Private labelField As String
        
        Private imageKeyField As String
        
        '''<remarks/>
        Public Property Value() As String
            Get
                Return Me.valueField
            End Get
            Set
                Me.valueField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property Label() As String
            Get
                Return Me.labelField
            End Get
            Set
                Me.labelField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property ImageKey() As String
            Get
                Return Me.imageKeyField
            End Get
            Set
                Me.imageKeyField = value
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="bb_appfx_commontypes")>  _
    Public Class FormUIComponent
        
        ''' <summary>
        ''' Declared as ComponentIdentifier, so assigning a CustomComponentSectionType or
        ''' BatchCommitHandler is accepted through the XmlInclude on that class and written with
        ''' xsi:type; Nothing omits the element.
        ''' </summary>
        Private customComponentIDField As ComponentIdentifier
        
        ''' <summary>
        ''' DefaultUI matches the DefaultValue attribute, so that member is never written and an
        ''' absent FormUIComponentType attribute reads back as DefaultUI.
        ''' </summary>
        Private formUIComponentTypeField As FormUIComponentType = FormUIComponentType.DefaultUI
        
        '''<remarks/>
        Public Property CustomComponentID() As ComponentIdentifier
            Get
                Return Me.customComponentIDField
            End Get
            Set
                Me.customComponentIDField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute(),  _
         System.ComponentModel.DefaultValueAttribute(FormUIComponentType.DefaultUI)>  _
        Public Property FormUIComponentType() As FormUIComponentType
            Get
                Return Me.formUIComponentTypeField
            End Get
            Set
                Me.formUIComponentTypeField = value
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="bb_appfx_commontypes"),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(CustomComponentSectionType)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(BatchCommitHandler))>  _
    Public Class ComponentIdentifier
        
        ''' <summary>
        ''' The XmlInclude attributes on this class are what let members typed as
        ''' ComponentIdentifier hold CustomComponentSectionType or BatchCommitHandler.
        ''' StaticParameters is a child element; AssemblyName and ClassName are attributes.
        ''' </summary>
        Private staticParametersField As ParameterValueObjectList
        
        Private assemblyNameField As String
        
        Private classNameField As String
        
        '''<remarks/>
        Public Property StaticParameters() As ParameterValueObjectList
            Get
                Return Me.staticParametersField
            End Get
            Set
                Me.staticParametersField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property AssemblyName() As String
            Get
                Return Me.assemblyNameField
            End Get
            Set
                Me.assemblyNameField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property ClassName() As String
            Get
                Return Me.classNameField
            End Get
            Set
                Me.classNameField = value
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="bb_appfx_pagedefinition")>  _
    Public Class CustomComponentSectionType
        Inherits ComponentIdentifier
        
        ''' <summary>
        ''' The type is declared in bb_appfx_pagedefinition, so when it is written in place of a
        ''' ComponentIdentifier the xsi:type value is qualified with that namespace. ShowBorder is
        ''' written only when True.
        ''' </summary>
        Private showBorderField As Boolean = false
        
        ''' <summary>
        ''' Initialized to True to match DefaultValue(true), so only IsScrollable="false" appears in
        ''' the XML and a missing attribute reads back as True.
        ''' </summary>
        Private isScrollableField As Boolean = true
        
        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute(),  _
         System.ComponentModel.DefaultValueAttribute(false)>  _
        Public Property ShowBorder() As Boolean
            Get
                Return Me.showBorderField
            End Get
            Set
                Me.showBorderField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute(),  _
         System.ComponentModel.DefaultValueAttribute(true)>  _
        Public Property IsScrollable() As Boolean
            Get
                Return Me.isScrollableField
            End Get
            Set
                Me.isScrollableField = value
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="bb_appfx_batchtype")>  _
    Public Class BatchCommitHandler
        Inherits ComponentIdentifier
    End Class
End Namespace
