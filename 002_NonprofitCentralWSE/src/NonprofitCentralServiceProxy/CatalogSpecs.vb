' Declares data classes that the XmlSerializer reads and writes as catalog specification XML, from
' small descriptors up to four spec classes that inherit CatalogBase. Each class keeps one private
' backing field per property and exposes it through a get/set pair with no logic, so all behaviour
' comes from the serialization attributes. Members marked XmlAttribute become XML attributes, the
' rest become child elements, and Object-typed Item properties pick their element name from the
' runtime type through stacked XmlElement attributes. Field initializers are paired with
' DefaultValue attributes, so an attribute left out of the XML reads back as the same value that
' caused it to be left out. Nothing depends on call order, and no state is shared beyond each
' instance's own fields.
Imports System.Web.Services.Protocols
Imports System.ComponentModel
Imports System.Web.Services
Imports System.Xml.Serialization
Imports System.Xml


Namespace NonprofitCentralServiceProxy


    ''' <summary>
    ''' Pairs two string attributes naming a catalog assembly and an item inside it. Serializable
    ''' allows runtime serialization of the fields, DebuggerStepThrough makes the debugger skip
    ''' these accessors, and the XmlType namespace qualifies this type's child elements; every class
    ''' below repeats the same attribute stack.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053"), _
     System.SerializableAttribute(), _
     System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code"), _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="bb_appfx_commontypes")> _
    Public Class SpecDependency

        ''' <summary>
        ''' Starts as Nothing, and the serializer writes no attribute for a Nothing string, so an
        ''' unassigned assembly name simply disappears from the output.
        ''' </summary>
        Private catalogAssemblyField As String

        Private catalogItemField As String

        ''' <summary>
        ''' Written as an unqualified attribute on whatever element holds this type; when the
        ''' attribute is missing on read, the field stays Nothing rather than becoming an empty
        ''' string.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property CatalogAssembly() As String
            Get
                Return Me.catalogAssemblyField
            End Get
            Set(ByVal value As String)
                ' Value and value name the same setter parameter, because Visual Basic identifiers
                ' ignore case; the same mix appears in most setters below.
                Me.catalogAssemblyField = Value
            End Set
        End Property

        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property CatalogItem() As String
            Get
                Return Me.catalogItemField
            End Get
            Set(ByVal value As String)
                Me.catalogItemField = Value
            End Set
        End Property
    End Class

''' <summary>
''' Couples a feature type with a Guid identifier, both as attributes. Neither property has a
''' DefaultValue, so both are written on every serialization, even when they were never assigned.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053"), _
 System.SerializableAttribute(), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="bb_appfx_commontypes")> _
    Public Class ImpliedSecurity

        ''' <summary>
        ''' Enum values are written as member names in attribute text; an unassigned field holds the
        ''' enum's default value and is written as that.
        ''' </summary>
        Private typeField As ImpliedSecurityFeatureType

        ''' <summary>
        ''' Guid is a value type, so it cannot be Nothing and the ID attribute appears on every
        ''' output.
        ''' </summary>
        Private idField As System.Guid

        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property Type() As ImpliedSecurityFeatureType
            Get
                Return Me.typeField
            End Get
            Set(ByVal value As ImpliedSecurityFeatureType)
                Me.typeField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property ID() As System.Guid
            Get
                Return Me.idField
            End Get
            Set(ByVal value As System.Guid)
                Me.idField = Value
            End Set
        End Property
    End Class

''' <summary>
''' Holds XML with no fixed schema. Child elements not mapped to another member go into Any and
''' unmapped attributes go into AnyAttr, so unknown content survives a read-then-write round trip
''' instead of being dropped.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053"), _
 System.SerializableAttribute(), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="bb_appfx_commontypes")> _
    Public Class MetaTags

        ''' <summary>
        ''' Entries are written back as child elements in array order; a Nothing array writes no
        ''' children.
        ''' </summary>
        Private anyField() As System.Xml.XmlElement

        ''' <summary>
        ''' Entries are re-emitted as attributes on the element that represents this MetaTags
        ''' instance.
        ''' </summary>
        Private anyAttrField() As System.Xml.XmlAttribute

        <System.Xml.Serialization.XmlAnyElementAttribute()> _
        Public Property Any() As System.Xml.XmlElement()
            Get
                Return Me.anyField
            End Get
            Set(ByVal value As System.Xml.XmlElement())
                Me.anyField = Value
            End Set
        End Property

        <System.Xml.Serialization.XmlAnyAttributeAttribute()> _
        Public Property AnyAttr() As System.Xml.XmlAttribute()
            Get
                Return Me.anyAttrField
            End Get
            Set(ByVal value As System.Xml.XmlAttribute())
                Me.anyAttrField = Value
            End Set
        End Property
    End Class

''' <summary>
''' Holds a list of installed product ids plus an operator telling how the list is evaluated. The
''' array is flattened into sibling InstalledProduct elements with no wrapping list element.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053"), _
 System.SerializableAttribute(), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="bb_appfx_commontypes")> _
    Public Class InstalledProductsType

        ''' <summary>
        ''' Nothing and an empty array both produce no InstalledProduct elements on output; on read,
        ''' each InstalledProduct element becomes one array entry.
        ''' </summary>
        Private installedProductField() As InstalledProduct

        ''' <summary>
        ''' Must equal the DefaultValue on EvaluationMethod. The serializer omits the attribute when
        ''' its value equals Any, and XML without the attribute relies on this initializer to read
        ''' back as Any; changing one without the other would make a read-then-write round trip
        ''' alter the value.
        ''' </summary>
        Private evaluationMethodField As InstalledProductListOperators = InstalledProductListOperators.Any

        ''' <summary>
        ''' Example: an array of two items writes two InstalledProduct elements directly under the
        ''' parent element, each carrying its own ID attribute.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("InstalledProduct")> _
        Public Property InstalledProduct() As InstalledProduct()
            Get
                Return Me.installedProductField
            End Get
            Set(ByVal value As InstalledProduct())
                Me.installedProductField = Value
            End Set
        End Property

        ''' <summary>
        ''' Any other member of the enum is written out; Any is left out.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute(), _
         System.ComponentModel.DefaultValueAttribute(InstalledProductListOperators.Any)> _
        Public Property EvaluationMethod() As InstalledProductListOperators
            Get
                Return Me.evaluationMethodField
            End Get
            Set(ByVal value As InstalledProductListOperators)
                Me.evaluationMethodField = Value
            End Set
        End Property
    End Class

''' <summary>
''' Wraps a single Guid so that each list entry appears as its own element with an ID attribute; the
''' Guid is written on every output.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053"), _
 System.SerializableAttribute(), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="bb_appfx_commontypes")> _
    Public Class InstalledProduct

        Private idField As System.Guid

        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property ID() As System.Guid
            Get
                Return Me.idField
            End Get
            Set(ByVal value As System.Guid)
                Me.idField = Value
            End Set
        End Property
    End Class

''' <summary>
''' Stored-procedure spec: adds the procedure name, its creation SQL, an optional ID-set join and a
''' permission flag to the members inherited from CatalogBase. Child elements declared here take
''' this type's own XML namespace, not commontypes, even though the IDSetJoin type is declared in
''' commontypes.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053"), _
 System.SerializableAttribute(), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="bb_appfx_sqlstoredprocedure")> _
    Public Class SQLStoredProcedureSpec
        Inherits CatalogBase

        ''' <summary>
        ''' Nothing writes no IDSetExtensiblity element; the property name is used as the element
        ''' name exactly as spelled.
        ''' </summary>
        Private iDSetExtensiblityField As IDSetJoin

        ''' <summary>
        ''' Holds the full creation SQL as element text; characters such as &lt; and &amp; are
        ''' escaped by the serializer, so the SQL needs no CDATA or manual escaping.
        ''' </summary>
        Private createProcedureSQLField As String

        Private sPNameField As String

        ''' <summary>
        ''' Paired with DefaultValue(False): the attribute is written only when it is True, and a
        ''' missing attribute reads back as False.
        ''' </summary>
        Private grantServiceRolePermissionField As Boolean = False

        ''' <summary>
        ''' No XmlAttribute here, so the join is serialized as a nested element carrying its own
        ''' attributes.
        ''' </summary>
        Public Property IDSetExtensiblity() As IDSetJoin
            Get
                Return Me.iDSetExtensiblityField
            End Get
            Set(ByVal value As IDSetJoin)
                Me.iDSetExtensiblityField = Value
            End Set
        End Property

        Public Property CreateProcedureSQL() As String
            Get
                Return Me.createProcedureSQLField
            End Get
            Set(ByVal value As String)
                Me.createProcedureSQLField = Value
            End Set
        End Property

        ''' <summary>
        ''' Attribute holding the procedure name; a Nothing name is left out of the XML.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property SPName() As String
            Get
                Return Me.sPNameField
            End Get
            Set(ByVal value As String)
                Me.sPNameField = Value
            End Set
        End Property

        <System.Xml.Serialization.XmlAttributeAttribute(), _
         System.ComponentModel.DefaultValueAttribute(False)> _
        Public Property GrantServiceRolePermission() As Boolean
            Get
                Return Me.grantServiceRolePermissionField
            End Get
            Set(ByVal value As Boolean)
                Me.grantServiceRolePermissionField = Value
            End Set
        End Property
    End Class

''' <summary>
''' Describes how an ID set is joined to a table: table name or alias, key column, ordering, join
''' kind, as-of-date use and the execute-as setting. All six are attributes, and four of them have
''' defaults, so a minimal element needs only the two name attributes.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053"), _
 System.SerializableAttribute(), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="bb_appfx_commontypes")> _
    Public Class IDSetJoin

        ''' <summary>
        ''' No default, so this is written whenever it is not Nothing.
        ''' </summary>
        Private joinTableNameOrAliasField As String

        Private iDColumnNameField As String

        ''' <summary>
        ''' This field and the next three initializers match the DefaultValue attributes below.
        ''' Example: a new IDSetJoin with only the two names set serializes with just those two
        ''' attributes, and reading that XML back restores False, Inner, False and Owner.
        ''' </summary>
        Private orderByIDSetField As Boolean = False

        Private joinTypeField As IDSetJoinType = IDSetJoinType.Inner

        Private useAsOfDateField As Boolean = False

        Private executeAsField As IDSetJoinExecuteAsType = IDSetJoinExecuteAsType.Owner

        ''' <summary>
        ''' Attribute naming the joined table or its alias; Nothing omits it.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property JoinTableNameOrAlias() As String
            Get
                Return Me.joinTableNameOrAliasField
            End Get
            Set(ByVal value As String)
                Me.joinTableNameOrAliasField = Value
            End Set
        End Property

        ''' <summary>
        ''' Attribute naming the key column; Nothing omits it.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property IDColumnName() As String
            Get
                Return Me.iDColumnNameField
            End Get
            Set(ByVal value As String)
                Me.iDColumnNameField = Value
            End Set
        End Property

        ''' <summary>
        ''' Written only when True.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute(), _
         System.ComponentModel.DefaultValueAttribute(False)> _
        Public Property OrderByIDSet() As Boolean
            Get
                Return Me.orderByIDSetField
            End Get
            Set(ByVal value As Boolean)
                Me.orderByIDSetField = Value
            End Set
        End Property

        ''' <summary>
        ''' Changing this default requires the same change to the joinTypeField initializer, or
        ''' omitted attributes would read back differently from what suppressed them.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute(), _
         System.ComponentModel.DefaultValueAttribute(IDSetJoinType.Inner)> _
        Public Property JoinType() As IDSetJoinType
            Get
                Return Me.joinTypeField
            End Get
            Set(ByVal value As IDSetJoinType)
                Me.joinTypeField = Value
            End Set
        End Property

        ''' <summary>
        ''' Written only when True; False is the initializer and the omitted state.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute(), _
         System.ComponentModel.DefaultValueAttribute(False)> _
        Public Property UseAsOfDate() As Boolean
            Get
                Return Me.useAsOfDateField
            End Get
            Set(ByVal value As Boolean)
                Me.useAsOfDateField = Value
            End Set
        End Property

        ''' <summary>
        ''' Owner is both the initializer and the omitted value; any other member is written out.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute(), _
         System.ComponentModel.DefaultValueAttribute(IDSetJoinExecuteAsType.Owner)> _
        Public Property ExecuteAs() As IDSetJoinExecuteAsType
            Get
                Return Me.executeAsField
            End Get
            Set(ByVal value As IDSetJoinExecuteAsType)
                Me.executeAsField = Value
            End Set
        End Property
    End Class

''' <summary>
''' Simple data list spec: Item holds the list's implementation as one of two element choices,
''' alongside an optional lookup view, parameter form metadata, a translation function id, a default
''' image key and a security flag.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053"), _
 System.SerializableAttribute(), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="bb_appfx_simpledatalist")> _
    Public Class SimpleDataListSpec
        Inherits CatalogBase

        ''' <summary>
        ''' Typed Object because the XML holds either a CLRSimpleList or an SPSimpleList element;
        ''' the runtime type decides which element name is used.
        ''' </summary>
        Private itemField As [Object]

        Private lookupViewField As SimpleDataListLookupView

        Private parametersField As SimpleDataListParameterInfo

        ''' <summary>
        ''' Guid attribute that is written on every output, whether or not it was assigned.
        ''' </summary>
        Private translationFunctionIDField As System.Guid

        Private defaultImageKeyField As String

        Private noSecurityRequiredField As Boolean = False

        ''' <summary>
        ''' Example: assigning a CLRCatalogImplementation writes a CLRSimpleList element and an
        ''' SPCatalogImplementation writes SPSimpleList. On read, the element name chooses which
        ''' class to create. A value of any other type makes serialization throw
        ''' InvalidOperationException, and Nothing writes no element.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("CLRSimpleList", GetType(CLRCatalogImplementation)), _
         System.Xml.Serialization.XmlElementAttribute("SPSimpleList", GetType(SPCatalogImplementation))> _
        Public Property Item() As [Object]
            Get
                Return Me.itemField
            End Get
            Set(ByVal value As [Object])
                Me.itemField = Value
            End Set
        End Property

        ''' <summary>
        ''' Child element; Nothing means the spec carries no lookup view.
        ''' </summary>
        Public Property LookupView() As SimpleDataListLookupView
            Get
                Return Me.lookupViewField
            End Get
            Set(ByVal value As SimpleDataListLookupView)
                Me.lookupViewField = Value
            End Set
        End Property

        ''' <summary>
        ''' Child element wrapping the parameter form metadata; Nothing omits it.
        ''' </summary>
        Public Property Parameters() As SimpleDataListParameterInfo
            Get
                Return Me.parametersField
            End Get
            Set(ByVal value As SimpleDataListParameterInfo)
                Me.parametersField = Value
            End Set
        End Property

        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property TranslationFunctionID() As System.Guid
            Get
                Return Me.translationFunctionIDField
            End Get
            Set(ByVal value As System.Guid)
                Me.translationFunctionIDField = Value
            End Set
        End Property

        ''' <summary>
        ''' Attribute; Nothing omits it, so a reader sees a missing key rather than an empty one.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property DefaultImageKey() As String
            Get
                Return Me.defaultImageKeyField
            End Get
            Set(ByVal value As String)
                Me.defaultImageKeyField = Value
            End Set
        End Property

        <System.Xml.Serialization.XmlAttributeAttribute(), _
         System.ComponentModel.DefaultValueAttribute(False)> _
        Public Property NoSecurityRequired() As Boolean
            Get
                Return Me.noSecurityRequiredField
            End Get
            Set(ByVal value As Boolean)
                Me.noSecurityRequiredField = Value
            End Set
        End Property
    End Class

''' <summary>
''' Lookup view for a simple data list: the view SQL as element text, plus the view name and an
''' external-view flag as attributes.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053"), _
 System.SerializableAttribute(), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="bb_appfx_simpledatalist")> _
    Public Class SimpleDataListLookupView

        ''' <summary>
        ''' ViewSQL has no XmlAttribute, so it becomes a child element whose text the serializer
        ''' escapes.
        ''' </summary>
        Private viewSQLField As String

        Private viewNameField As String

        ''' <summary>
        ''' Paired with DefaultValue(False): IsExternalView is written only when True.
        ''' </summary>
        Private isExternalViewField As Boolean = False

        Public Property ViewSQL() As String
            Get
                Return Me.viewSQLField
            End Get
            Set(ByVal value As String)
                Me.viewSQLField = Value
            End Set
        End Property

        ''' <summary>
        ''' Attribute; a Nothing view name is left out.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property ViewName() As String
            Get
                Return Me.viewNameField
            End Get
            Set(ByVal value As String)
                Me.viewNameField = Value
            End Set
        End Property

        <System.Xml.Serialization.XmlAttributeAttribute(), _
         System.ComponentModel.DefaultValueAttribute(False)> _
        Public Property IsExternalView() As Boolean
            Get
                Return Me.isExternalViewField
            End Get
            Set(ByVal value As Boolean)
                Me.isExternalViewField = Value
            End Set
        End Property
    End Class

''' <summary>
''' Wraps one FormMetaData element so that parameter metadata sits under its own Parameters element.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053"), _
 System.SerializableAttribute(), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="bb_appfx_simpledatalist")> _
    Public Class SimpleDataListParameterInfo

        Private formMetaDataField As FormMetaData

        ''' <summary>
        ''' The explicit Namespace overrides this type's simpledatalist namespace, so the
        ''' FormMetaData child is qualified with commontypes; without it the element would take the
        ''' parent's namespace and no longer match XML that uses commontypes.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute([Namespace]:="bb_appfx_commontypes")> _
        Public Property FormMetaData() As FormMetaData
            Get
                Return Me.formMetaDataField
            End Get
            Set(ByVal value As FormMetaData)
                Me.formMetaDataField = Value
            End Set
        End Property
    End Class

''' <summary>
''' Functional area spec: the resource file is a child element, while image keys, sequence,
''' separator flag, resource keys, visibility and customizability are attributes on top of what
''' CatalogBase adds.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053"), _
 System.SerializableAttribute(), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="bb_appfx_functionalarea")> _
    Public Class FunctionalAreaSpec
        Inherits CatalogBase

        ''' <summary>
        ''' Child element identifying the resource file; Nothing omits it.
        ''' </summary>
        Private resourceFileField As ComponentIdentifier

        Private imageKeyField As String

        Private smallImageKeyField As String

        ''' <summary>
        ''' Integer with no DefaultValue: it is written on every output, 0 included, and a missing
        ''' attribute reads back as 0.
        ''' </summary>
        Private sequenceField As Integer

        ''' <summary>
        ''' Paired with DefaultValue(False): AppendSeparator is written only when True.
        ''' </summary>
        Private appendSeparatorField As Boolean = False

        ''' <summary>
        ''' Both resource-key fields start with the same value as their DefaultValue, so a key left
        ''' unset writes nothing; assigning Nothing also writes nothing but reads back as the
        ''' initializer value, not Nothing.
        ''' </summary>
        Private nameResourceKeyField As String = ""

        Private descriptionResourceKeyField As String = ""

        ''' <summary>
        ''' Visible and IsCustomizable start True and carry DefaultValue(True), so each attribute
        ''' appears only when set to False; for example, hiding an area adds Visible="false" and
        ''' nothing else changes.
        ''' </summary>
        Private visibleField As Boolean = True

        Private isCustomizableField As Boolean = True

        Public Property ResourceFile() As ComponentIdentifier
            Get
                Return Me.resourceFileField
            End Get
            Set(ByVal value As ComponentIdentifier)
                Me.resourceFileField = Value
            End Set
        End Property

        ''' <summary>
        ''' Image key attributes have no default; each is written whenever it is not Nothing.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property ImageKey() As String
            Get
                Return Me.imageKeyField
            End Get
            Set(ByVal value As String)
                Me.imageKeyField = Value
            End Set
        End Property

        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property SmallImageKey() As String
            Get
                Return Me.smallImageKeyField
            End Get
            Set(ByVal value As String)
                Me.smallImageKeyField = Value
            End Set
        End Property

        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property Sequence() As Integer
            Get
                Return Me.sequenceField
            End Get
            Set(ByVal value As Integer)
                Me.sequenceField = Value
            End Set
        End Property

        <System.Xml.Serialization.XmlAttributeAttribute(), _
         System.ComponentModel.DefaultValueAttribute(False)> _
        Public Property AppendSeparator() As Boolean
            Get
                Return Me.appendSeparatorField
            End Get
            Set(ByVal value As Boolean)
                Me.appendSeparatorField = Value
            End Set
        End Property

        <System.Xml.Serialization.XmlAttributeAttribute(), _
         System.ComponentModel.DefaultValueAttribute("")> _
        Public Property NameResourceKey() As String
            Get
                Return Me.nameResourceKeyField
            End Get
            Set(ByVal value As String)
                Me.nameResourceKeyField = Value
            End Set
        End Property

        <System.Xml.Serialization.XmlAttributeAttribute(), _
         System.ComponentModel.DefaultValueAttribute("")> _
        Public Property DescriptionResourceKey() As String
            Get
                Return Me.descriptionResourceKeyField
            End Get
            Set(ByVal value As String)
                Me.descriptionResourceKeyField = Value
            End Set
        End Property

        <System.Xml.Serialization.XmlAttributeAttribute(), _
         System.ComponentModel.DefaultValueAttribute(True)> _
        Public Property Visible() As Boolean
            Get
                Return Me.visibleField
            End Get
            Set(ByVal value As Boolean)
                Me.visibleField = Value
            End Set
        End Property

        <System.Xml.Serialization.XmlAttributeAttribute(), _
         System.ComponentModel.DefaultValueAttribute(True)> _
        Public Property IsCustomizable() As Boolean
            Get
                Return Me.isCustomizableField
            End Get
            Set(ByVal value As Boolean)
                Me.isCustomizableField = Value
            End Set
        End Property
    End Class

''' <summary>
''' Task spec: Item holds exactly one action descriptor chosen from nine element kinds, alongside a
''' help key, an optional shell filter, a functional area id, group and folder names with their
''' image keys, ordering, display flags and resource keys.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053"), _
 System.SerializableAttribute(), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="bb_appfx_task")> _
    Public Class TaskSpec
        Inherits CatalogBase

        ''' <summary>
        ''' Child element identifying the resource file; Nothing omits it.
        ''' </summary>
        Private resourceFileField As ComponentIdentifier

        ''' <summary>
        ''' Typed Object because Item may be any of the nine descriptor types listed on the
        ''' property; the element name written tells a reader which type to create.
        ''' </summary>
        Private itemField As [Object]

        ''' <summary>
        ''' HelpKey has no XmlAttribute, so it is a child element; Nothing omits it.
        ''' </summary>
        Private helpKeyField As String

        ''' <summary>
        ''' Reuses CLRCatalogImplementation as a child element; Nothing writes no ShellTaskFilter
        ''' element.
        ''' </summary>
        Private shellTaskFilterField As CLRCatalogImplementation

        Private imageKeyField As String

        Private smallImageKeyField As String

        ''' <summary>
        ''' Guid attribute that is written on every output.
        ''' </summary>
        Private functionalAreaIDField As System.Guid

        Private taskGroupField As String

        Private taskGroupImageKeyField As String

        ''' <summary>
        ''' No DefaultValue, so Sequence is written on every output, and a missing attribute reads
        ''' back as 0.
        ''' </summary>
        Private sequenceField As Integer

        ''' <summary>
        ''' These three resource keys each pair their initializer with DefaultValue, so an unchanged
        ''' key is left out of the XML and a missing key reads back as the initializer value.
        ''' </summary>
        Private nameResourceKeyField As String = ""

        Private descriptionResourceKeyField As String = ""

        Private taskGroupResourceKeyField As String = ""

        ''' <summary>
        ''' DisplayAsAction and AppendSeparator are written only when True.
        ''' </summary>
        Private displayAsActionField As Boolean = False

        Private appendSeparatorField As Boolean = False

        ''' <summary>
        ''' Written only when False, since True is both the initializer and the default.
        ''' </summary>
        Private visibleField As Boolean = True

        ''' <summary>
        ''' Folder and FolderImageKey have no default; each is written whenever it is not Nothing.
        ''' </summary>
        Private folderField As String

        Private folderImageKeyField As String

        ''' <summary>
        ''' Same pairing as Visible: IsCustomizable appears in the XML only when set to False.
        ''' </summary>
        Private isCustomizableField As Boolean = True

        Public Property ResourceFile() As ComponentIdentifier
            Get
                Return Me.resourceFileField
            End Get
            Set(ByVal value As ComponentIdentifier)
                Me.resourceFileField = Value
            End Set
        End Property

        ''' <summary>
        ''' Each choice sets Namespace to commontypes explicitly, overriding TaskSpec's own
        ''' namespace. Example: a ShowPageActionDescriptor is written as a ShowPage element in
        ''' commontypes, and reading ShowPage creates that type. All nine element names and all nine
        ''' types are distinct, so each name maps back to exactly one class; a value of an unlisted
        ''' type makes serialization throw InvalidOperationException.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("ShowReport", GetType(ShowReportActionDescriptor), [Namespace]:="bb_appfx_commontypes"), _
         System.Xml.Serialization.XmlElementAttribute("RunBusinessProcess", GetType(RunBusinessProcessDescriptor), [Namespace]:="bb_appfx_commontypes"), _
         System.Xml.Serialization.XmlElementAttribute("ExecuteRecordOperation", GetType(ExecuteRecordOperationActionDescriptor), [Namespace]:="bb_appfx_commontypes"), _
         System.Xml.Serialization.XmlElementAttribute("ExecuteCLRAction", GetType(ExecuteCLRActionDescriptor), [Namespace]:="bb_appfx_commontypes"), _
         System.Xml.Serialization.XmlElementAttribute("BrowseQueryResults", GetType(BrowseQueryResultsDescriptor), [Namespace]:="bb_appfx_commontypes"), _
         System.Xml.Serialization.XmlElementAttribute("ShowPage", GetType(ShowPageActionDescriptor), [Namespace]:="bb_appfx_commontypes"), _
         System.Xml.Serialization.XmlElementAttribute("StartBusinessProcess", GetType(StartBusinessProcessAction), [Namespace]:="bb_appfx_commontypes"), _
         System.Xml.Serialization.XmlElementAttribute("ShowDataForm", GetType(ShowDataFormActionDescriptor), [Namespace]:="bb_appfx_commontypes"), _
         System.Xml.Serialization.XmlElementAttribute("ShowAddDataForm", GetType(ShowAddDataFormActionDescriptor), [Namespace]:="bb_appfx_commontypes")> _
        Public Property Item() As [Object]
            Get
                Return Me.itemField
            End Get
            Set(ByVal value As [Object])
                Me.itemField = Value
            End Set
        End Property

        Public Property HelpKey() As String
            Get
                Return Me.helpKeyField
            End Get
            Set(ByVal value As String)
                Me.helpKeyField = Value
            End Set
        End Property

        ''' <summary>
        ''' Nothing writes no ShellTaskFilter element.
        ''' </summary>
        Public Property ShellTaskFilter() As CLRCatalogImplementation
            Get
                Return Me.shellTaskFilterField
            End Get
            Set(ByVal value As CLRCatalogImplementation)
                Me.shellTaskFilterField = Value
            End Set
        End Property

        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property ImageKey() As String
            Get
                Return Me.imageKeyField
            End Get
            Set(ByVal value As String)
                Me.imageKeyField = Value
            End Set
        End Property

        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property SmallImageKey() As String
            Get
                Return Me.smallImageKeyField
            End Get
            Set(ByVal value As String)
                Me.smallImageKeyField = Value
            End Set
        End Property

        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property FunctionalAreaID() As System.Guid
            Get
                Return Me.functionalAreaIDField
            End Get
            Set(ByVal value As System.Guid)
                Me.functionalAreaIDField = Value
            End Set
        End Property

        ''' <summary>
        ''' TaskGroup and TaskGroupImageKey are attributes without defaults; Nothing omits each one.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property TaskGroup() As String
            Get
                Return Me.taskGroupField
            End Get
            Set(ByVal value As String)
                Me.taskGroupField = Value
            End Set
        End Property

        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property TaskGroupImageKey() As String
            Get
                Return Me.taskGroupImageKeyField
            End Get
            Set(ByVal value As String)
                Me.taskGroupImageKeyField = Value
            End Set
        End Property

        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property Sequence() As Integer
            Get
                Return Me.sequenceField
            End Get
            Set(ByVal value As Integer)
                Me.sequenceField = Value
            End Set
        End Property

        <System.Xml.Serialization.XmlAttributeAttribute(), _
         System.ComponentModel.DefaultValueAttribute("")> _
        Public Property NameResourceKey() As String
            Get
                Return Me.nameResourceKeyField
            End Get
            Set(ByVal value As String)
                Me.nameResourceKeyField = Value
            End Set
        End Property

        <System.Xml.Serialization.XmlAttributeAttribute(), _
         System.ComponentModel.DefaultValueAttribute("")> _
        Public Property DescriptionResourceKey() As String
            Get
                Return Me.descriptionResourceKeyField
            End Get
            Set(ByVal value As String)
                Me.descriptionResourceKeyField = Value
            End Set
        End Property

        <System.Xml.Serialization.XmlAttributeAttribute(), _
         System.ComponentModel.DefaultValueAttribute("")> _
        Public Property TaskGroupResourceKey() As String
            Get
                Return Me.taskGroupResourceKeyField
            End Get
            Set(ByVal value As String)
                Me.taskGroupResourceKeyField = Value
            End Set
        End Property

        <System.Xml.Serialization.XmlAttributeAttribute(), _
         System.ComponentModel.DefaultValueAttribute(False)> _
        Public Property DisplayAsAction() As Boolean
            Get
                Return Me.displayAsActionField
            End Get
            Set(ByVal value As Boolean)
                Me.displayAsActionField = Value
            End Set
        End Property

        <System.Xml.Serialization.XmlAttributeAttribute(), _
         System.ComponentModel.DefaultValueAttribute(False)> _
        Public Property AppendSeparator() As Boolean
            Get
                Return Me.appendSeparatorField
            End Get
            Set(ByVal value As Boolean)
                Me.appendSeparatorField = Value
            End Set
        End Property

        <System.Xml.Serialization.XmlAttributeAttribute(), _
         System.ComponentModel.DefaultValueAttribute(True)> _
        Public Property Visible() As Boolean
            Get
                Return Me.visibleField
            End Get
            Set(ByVal value As Boolean)
                Me.visibleField = Value
            End Set
        End Property

        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property Folder() As String
            Get
                Return Me.folderField
            End Get
            Set(ByVal value As String)
                Me.folderField = Value
            End Set
        End Property

        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property FolderImageKey() As String
            Get
                Return Me.folderImageKeyField
            End Get
            Set(ByVal value As String)
                Me.folderImageKeyField = Value
            End Set
        End Property

        <System.Xml.Serialization.XmlAttributeAttribute(), _
         System.ComponentModel.DefaultValueAttribute(True)> _
        Public Property IsCustomizable() As Boolean
            Get
                Return Me.isCustomizableField
            End Get
            Set(ByVal value As Boolean)
                Me.isCustomizableField = Value
            End Set
        End Property
    End Class

''' <summary>
''' Points to a page and tab and names a query by type and id. The three Guid attributes are written
''' on every output, while QueryType is written only when it is not AdhocQuery.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053"), _
 System.SerializableAttribute(), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="bb_appfx_commontypes")> _
    Public Class BrowseQueryResultsDescriptor

        Private pageIDField As System.Guid

        Private tabIDField As System.Guid

        ''' <summary>
        ''' Must match the DefaultValue on QueryType so an omitted attribute reads back as
        ''' AdhocQuery.
        ''' </summary>
        Private queryTypeField As QueryType = QueryType.AdhocQuery

        Private queryIDField As System.Guid

        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property PageID() As System.Guid
            Get
                Return Me.pageIDField
            End Get
            Set(ByVal value As System.Guid)
                Me.pageIDField = Value
            End Set
        End Property

        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property TabID() As System.Guid
            Get
                Return Me.tabIDField
            End Get
            Set(ByVal value As System.Guid)
                Me.tabIDField = Value
            End Set
        End Property

        <System.Xml.Serialization.XmlAttributeAttribute(), _
         System.ComponentModel.DefaultValueAttribute(QueryType.AdhocQuery)> _
        Public Property QueryType() As QueryType
            Get
                Return Me.queryTypeField
            End Get
            Set(ByVal value As QueryType)
                Me.queryTypeField = Value
            End Set
        End Property

        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property QueryID() As System.Guid
            Get
                Return Me.queryIDField
            End Get
            Set(ByVal value As System.Guid)
                Me.queryIDField = Value
            End Set
        End Property
    End Class

''' <summary>
''' Describes a CLR action through three child elements: the component to run, the context it
''' receives and the event that follows it. Each property left as Nothing is omitted from the XML.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053"), _
 System.SerializableAttribute(), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="bb_appfx_commontypes")> _
    Public Class ExecuteCLRActionDescriptor

        ''' <summary>
        ''' Child element naming the component; Nothing omits it.
        ''' </summary>
        Private componentIdentifierField As ComponentIdentifier

        Private actionContextField As ActionContext

        ''' <summary>
        ''' Child element; Nothing means no event is described after the action.
        ''' </summary>
        Private postActionEventField As PostActionEvent

        Public Property ComponentIdentifier() As ComponentIdentifier
            Get
                Return Me.componentIdentifierField
            End Get
            Set(ByVal value As ComponentIdentifier)
                Me.componentIdentifierField = Value
            End Set
        End Property

        Public Property ActionContext() As ActionContext
            Get
                Return Me.actionContextField
            End Get
            Set(ByVal value As ActionContext)
                Me.actionContextField = Value
            End Set
        End Property

        Public Property PostActionEvent() As PostActionEvent
            Get
                Return Me.postActionEventField
            End Get
            Set(ByVal value As PostActionEvent)
                Me.postActionEventField = Value
            End Set
        End Property
    End Class

''' <summary>
''' Context for an action: Item holds one of five context kinds chosen by element name, with an
''' optional ID mapper alongside it.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053"), _
 System.SerializableAttribute(), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="bb_appfx_commontypes")> _
    Public Class ActionContext

        ''' <summary>
        ''' Typed Object because five unrelated context classes can appear here; only one is held at
        ''' a time.
        ''' </summary>
        Private itemField As [Object]

        ''' <summary>
        ''' Child element; Nothing omits the IDMapperDescriptor element.
        ''' </summary>
        Private iDMapperDescriptorField As IDMapperDescriptor

        ''' <summary>
        ''' Element names differ from the class names in two cases: PageContextID maps to
        ''' PageContext and SearchListReturnValue maps to SearchListDescriptor. Renaming either side
        ''' breaks the mapping when existing XML is read.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("PageContextID", GetType(PageContext)), _
         System.Xml.Serialization.XmlElementAttribute("Expression", GetType(ExpressionContext)), _
         System.Xml.Serialization.XmlElementAttribute("SectionField", GetType(SectionFieldContext)), _
         System.Xml.Serialization.XmlElementAttribute("PageExpressionField", GetType(PageExpressionFieldContext)), _
         System.Xml.Serialization.XmlElementAttribute("SearchListReturnValue", GetType(SearchListDescriptor))> _
        Public Property Item() As [Object]
            Get
                Return Me.itemField
            End Get
            Set(ByVal value As [Object])
                Me.itemField = Value
            End Set
        End Property

        Public Property IDMapperDescriptor() As IDMapperDescriptor
            Get
                Return Me.iDMapperDescriptorField
            End Get
            Set(ByVal value As IDMapperDescriptor)
                Me.iDMapperDescriptorField = Value
            End Set
        End Property
    End Class

''' <summary>
''' ID mapper reference made entirely of attributes: the mapper's Guid, where the source id comes
''' from, and an error message or a resource key for one.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053"), _
 System.SerializableAttribute(), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="bb_appfx_commontypes")> _
    Public Class IDMapperDescriptor

        ''' <summary>
        ''' Guid attribute that is written on every output.
        ''' </summary>
        Private iDMapperIDField As System.Guid

        ''' <summary>
        ''' Must match the DefaultValue on SourceIDValueSource: AppUserID is left out on output and
        ''' restored from this initializer when the attribute is missing.
        ''' </summary>
        Private sourceIDValueSourceField As IDMapperSourceIDValueSource = IDMapperSourceIDValueSource.AppUserID

        ''' <summary>
        ''' Both message fields pair their initializer with DefaultValue, so an unchanged message is
        ''' not written and a missing attribute reads back as the initializer value.
        ''' </summary>
        Private errorMessageField As String = ""

        Private errorMessageResourceKeyField As String = ""

        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property IDMapperID() As System.Guid
            Get
                Return Me.iDMapperIDField
            End Get
            Set(ByVal value As System.Guid)
                Me.iDMapperIDField = Value
            End Set
        End Property

        <System.Xml.Serialization.XmlAttributeAttribute(), _
         System.ComponentModel.DefaultValueAttribute(IDMapperSourceIDValueSource.AppUserID)> _
        Public Property SourceIDValueSource() As IDMapperSourceIDValueSource
            Get
                Return Me.sourceIDValueSourceField
            End Get
            Set(ByVal value As IDMapperSourceIDValueSource)
                Me.sourceIDValueSourceField = Value
            End Set
        End Property

        <System.Xml.Serialization.XmlAttributeAttribute(), _
         System.ComponentModel.DefaultValueAttribute("")> _
        Public Property ErrorMessage() As String
            Get
                Return Me.errorMessageField
            End Get
            Set(ByVal value As String)
                Me.errorMessageField = Value
            End Set
        End Property

        <System.Xml.Serialization.XmlAttributeAttribute(), _
         System.ComponentModel.DefaultValueAttribute("")> _
        Public Property ErrorMessageResourceKey() As String
            Get
                Return Me.errorMessageResourceKeyField
            End Get
            Set(ByVal value As String)
                Me.errorMessageResourceKeyField = Value
            End Set
        End Property
    End Class

''' <summary>
''' Holds exactly one of four post-action event kinds in Item, chosen by element name.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053"), _
 System.SerializableAttribute(), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="bb_appfx_commontypes")> _
    Public Class PostActionEvent

        Private itemField As [Object]

        ''' <summary>
        ''' RefreshSection and RefreshPage map to RefreshSectionEvent and RefreshPageEvent, while
        ''' GoToPage and CustomSectionMethod map to the classes of those names; a value of any other
        ''' type makes serialization throw, and Nothing writes no event element.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("RefreshSection", GetType(RefreshSectionEvent)), _
         System.Xml.Serialization.XmlElementAttribute("RefreshPage", GetType(RefreshPageEvent)), _
         System.Xml.Serialization.XmlElementAttribute("GoToPage", GetType(GoToPageEvent)), _
         System.Xml.Serialization.XmlElementAttribute("CustomSectionMethod", GetType(CustomSectionMethod))> _
        Public Property Item() As [Object]
            Get
                Return Me.itemField
            End Get
            Set(ByVal value As [Object])
                Me.itemField = Value
            End Set
        End Property
    End Class

''' <summary>
''' Names a section method through one string attribute; a Nothing name is omitted.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053"), _
 System.SerializableAttribute(), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="bb_appfx_commontypes")> _
    Public Class CustomSectionMethod

        Private methodField As String

        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property Method() As String
            Get
                Return Me.methodField
            End Get
            Set(ByVal value As String)
                Me.methodField = Value
            End Set
        End Property
    End Class

''' <summary>
''' Chooses a navigation target by element name; Item holds one of four target kinds.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053"), _
 System.SerializableAttribute(), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="bb_appfx_commontypes")> _
    Public Class GoToPageEvent

        Private itemField As [Object]

        ''' <summary>
        ''' SpecificPage reuses ShowPageActionDescriptor, so a go-to-page event can carry a full
        ''' page id, tab id and action context. Home and PreviousPage map to classes with no
        ''' members, so the presence of the element carries the whole choice.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("FunctionalArea", GetType(GoToFunctionalAreaPage)), _
         System.Xml.Serialization.XmlElementAttribute("Home", GetType(GoToHomePage)), _
         System.Xml.Serialization.XmlElementAttribute("SpecificPage", GetType(ShowPageActionDescriptor)), _
         System.Xml.Serialization.XmlElementAttribute("PreviousPage", GetType(GoToPreviousPage))> _
        Public Property Item() As [Object]
            Get
                Return Me.itemField
            End Get
            Set(ByVal value As [Object])
                Me.itemField = Value
            End Set
        End Property
    End Class

''' <summary>
''' Navigation target identified by one Guid attribute, which is written on every output.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053"), _
 System.SerializableAttribute(), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="bb_appfx_commontypes")> _
    Public Class GoToFunctionalAreaPage

        Private functionalAreaIDField As System.Guid

        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property FunctionalAreaID() As System.Guid
            Get
                Return Me.functionalAreaIDField
            End Get
            Set(ByVal value As System.Guid)
                Me.functionalAreaIDField = Value
            End Set
        End Property
    End Class

''' <summary>
''' Has no members: it serializes as an empty element, and its presence in GoToPageEvent.Item is the
''' only data it carries.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053"), _
 System.SerializableAttribute(), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="bb_appfx_commontypes")> _
    Public Class GoToHomePage
    End Class

''' <summary>
''' Has no members; like GoToHomePage, it is an empty element whose presence selects the target.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053"), _
 System.SerializableAttribute(), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="bb_appfx_commontypes")> _
    Public Class GoToPreviousPage
    End Class

''' <summary>
''' Page and tab Guid attributes plus an optional ActionContext child. It serves both as a task's
''' ShowPage action and as a GoToPageEvent SpecificPage target, so a change here alters both XML
''' shapes.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053"), _
 System.SerializableAttribute(), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="bb_appfx_commontypes")> _
    Public Class ShowPageActionDescriptor

        ''' <summary>
        ''' Child element; Nothing omits the context, while the two Guid attributes are still
        ''' written.
        ''' </summary>
        Private actionContextField As ActionContext

        Private pageIDField As System.Guid

        Private tabIDField As System.Guid

        Public Property ActionContext() As ActionContext
            Get
                Return Me.actionContextField
            End Get
            Set(ByVal value As ActionContext)
                Me.actionContextField = Value
            End Set
        End Property

        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property PageID() As System.Guid
            Get
                Return Me.pageIDField
            End Get
            Set(ByVal value As System.Guid)
                Me.pageIDField = Value
            End Set
        End Property

        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property TabID() As System.Guid
            Get
                Return Me.tabIDField
            End Get
            Set(ByVal value As System.Guid)
                Me.tabIDField = Value
            End Set
        End Property
    End Class

End Namespace
