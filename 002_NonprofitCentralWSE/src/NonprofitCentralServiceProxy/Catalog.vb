' Declares XML-serializable spec classes for code tables, dashboard pages, global changes, view
' and edit data forms, system privileges, business processes and record operations, each bound to
' its own bb_appfx namespace so XmlSerializer can read and write spec documents. Each property is
' a plain get/set over a private backing field with no checks, so values pass unchanged between
' the XML and the caller. Where a property carries a DefaultValue attribute, its field initializer
' holds the same value, so that value is left out on write and comes back on read when the
' attribute is absent. Item properties typed Object pick their XML element name from the runtime
' type of the stored object. Small helper classes hold nested pieces such as form metadata
' wrappers, output headers, edit form load/save pairs and prompts.
Option Strict On

Imports System.Xml.Serialization
Imports System.ComponentModel

Namespace NonprofitCentralServiceProxy
	
#Region " CodeTableSpec_CodeTables "
	
	<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053"),  _
	 System.SerializableAttribute(),  _
	 System.Diagnostics.DebuggerStepThroughAttribute(),  _
	 System.ComponentModel.DesignerCategoryAttribute("code"),  _
	 System.Xml.Serialization.XmlTypeAttribute(Namespace:="bb_appfx_codetable")>  _
	Partial Public Class CodeTableSpec
		Inherits CatalogBase
		
		''' <summary>
		''' Written as the DBTablename attribute; when it is Nothing, XmlSerializer writes no
		''' attribute, and reading XML without it leaves the field Nothing.
		''' </summary>
		Private dBTablenameField As String
		
		Private categoryField As String
		
		''' <summary>
		''' Starts at Alpha, the same value named in SortMethod's DefaultValue, so a spec left at
		''' Alpha writes no SortMethod attribute and XML without one reads back as Alpha; changing
		''' one without the other makes unset values round-trip differently.
		''' </summary>
		Private sortMethodField As SortMethodType = SortMethodType.Alpha
		
		''' <summary>
		''' Paired with DefaultValue(False) on IsBuiltIn: only True is written, as IsBuiltIn="true",
		''' and a missing attribute reads back as False.
		''' </summary>
		Private isBuiltInField As Boolean = False
		
		'''<remarks/>
		<System.Xml.Serialization.XmlAttributeAttribute()>  _
		Public Property DBTablename() As String
			Get
				Return Me.dBTablenameField
			End Get
			Set
				Me.dBTablenameField = value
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
		DefaultValueAttribute(SortMethodType.Alpha)>  _
		Public Property SortMethod() As SortMethodType
			Get
				Return Me.sortMethodField
			End Get
			Set
				Me.sortMethodField = value
			End Set
		End Property
		
		<XmlAttribute(), DefaultValue(False)>
		Public Property IsBuiltIn() As Boolean
			Get
				Return isBuiltInField
			End Get
			Set(value As Boolean)
				isBuiltInField = value
			End Set
		End Property
	End Class
	
#End Region
	
#Region " WebDashboardPageSpec_WebPages "
	
	<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053"),  _
	 System.SerializableAttribute(),  _
	 System.Diagnostics.DebuggerStepThroughAttribute(),  _
	 System.ComponentModel.DesignerCategoryAttribute("code"),  _
	 System.Xml.Serialization.XmlTypeAttribute(Namespace:="bb_appfx_webdashboardpage")>  _
	Partial Public Class WebDashboardPageSpec
		Inherits CatalogBase
		
		''' <summary>
		''' Raw bytes carried as base64 text in a SharedSettings element, for example the bytes 1,
		''' 2, 3 become AQID; a Nothing array writes no element.
		''' </summary>
		Private sharedSettingsField() As Byte
		
		Private contextRecordTypeField As String
		
		''' <summary>
		''' Guid is a value type, so this can never be Nothing; an ID that was never set or read
		''' holds Guid.Empty.
		''' </summary>
		Private contextRecordSearchListIDField As Guid
		
		Private pageNameField As String
		
		Private pageTitleField As String
		
		Private layoutIDField As Guid
		
		Private folderPathField As String
		
		'''<remarks/>
		<System.Xml.Serialization.XmlElementAttribute(DataType:="base64Binary")>  _
		Public Property SharedSettings() As Byte()
			Get
				' Hands back the array reference itself, so a caller that changes its bytes
				' changes the spec's settings too.
				Return Me.sharedSettingsField
			End Get
			Set
				Me.sharedSettingsField = value
			End Set
		End Property
		
		'''<remarks/>
		<System.Xml.Serialization.XmlAttributeAttribute()>  _
		Public Property ContextRecordType() As String
			Get
				Return Me.contextRecordTypeField
			End Get
			Set
				Me.contextRecordTypeField = value
			End Set
		End Property
		
		'''<remarks/>
		<System.Xml.Serialization.XmlAttributeAttribute()>  _
		Public Property ContextRecordSearchListID() As Guid
			Get
				Return Me.contextRecordSearchListIDField
			End Get
			Set
				Me.contextRecordSearchListIDField = value
			End Set
		End Property
		
		'''<remarks/>
		<System.Xml.Serialization.XmlAttributeAttribute()>  _
		Public Property PageName() As String
			Get
				Return Me.pageNameField
			End Get
			Set
				Me.pageNameField = value
			End Set
		End Property
		
		'''<remarks/>
		<System.Xml.Serialization.XmlAttributeAttribute()>  _
		Public Property PageTitle() As String
			Get
				Return Me.pageTitleField
			End Get
			Set
				Me.pageTitleField = value
			End Set
		End Property
		
		'''<remarks/>
		<System.Xml.Serialization.XmlAttributeAttribute()>  _
		Public Property LayoutID() As Guid
			Get
				Return Me.layoutIDField
			End Get
			Set
				Me.layoutIDField = value
			End Set
		End Property
		
		'''<remarks/>
		<System.Xml.Serialization.XmlAttributeAttribute()>  _
		Public Property FolderPath() As String
			Get
				Return Me.folderPathField
			End Get
			Set
				Me.folderPathField = value
			End Set
		End Property
	End Class
	
#End Region
	
#Region "GlobalChangeSpec_GlobalChanges "

    <CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053"), _
     SerializableAttribute(), _
     DebuggerStepThroughAttribute(), _
     DesignerCategoryAttribute("code"), _
     XmlTypeAttribute(Namespace:="bb_appfx_globalchange")> _
    Partial Public Class GlobalChangeSpec
        Inherits CatalogBase

        ''' <summary>
        ''' Holds either a String, written as a CreateProcedureSQL element whose text is the string,
        ''' or a CLRCatalogImplementation, written as a CLRGlobalChange element; XmlSerializer picks
        ''' the element by the runtime type, and an object of any other type makes serialization
        ''' fail.
        ''' </summary>
        Private itemField As Object

        ''' <summary>
        ''' Wraps the form metadata in one more element level: the ParametersFormMetaData element
        ''' holds a FormMetaData child rather than the metadata's own content.
        ''' </summary>
        Private parametersFormMetaDataField As ParametersFormMetaDataType

        Private sPNameField As String

        Private displayNameField As String

        ''' <summary>
        ''' Maps to the XML attribute named Description, not Description1, so XML and code use
        ''' different names for the same value.
        ''' </summary>
        Private description1Field As String

        Private globalChangeFolderField As String

        '''<remarks/>
        <XmlElementAttribute("CreateProcedureSQL", GetType(String)), _
         XmlElementAttribute("CLRGlobalChange", GetType(CLRCatalogImplementation))> _
        Public Property Item() As Object
            Get
                Return Me.itemField
            End Get
            Set(ByVal value As Object)
                Me.itemField = value
            End Set
        End Property

        '''<remarks/>
        Public Property ParametersFormMetaData() As ParametersFormMetaDataType
            Get
                Return Me.parametersFormMetaDataField
            End Get
            Set(ByVal value As ParametersFormMetaDataType)
                Me.parametersFormMetaDataField = value
            End Set
        End Property

        '''<remarks/>
        <XmlAttributeAttribute()> _
        Public Property SPName() As String
            Get
                Return Me.sPNameField
            End Get
            Set(ByVal value As String)
                Me.sPNameField = value
            End Set
        End Property

        '''<remarks/>
        <XmlAttributeAttribute()> _
        Public Property DisplayName() As String
            Get
                Return Me.displayNameField
            End Get
            Set(ByVal value As String)
                Me.displayNameField = value
            End Set
        End Property

        '''<remarks/>
        <XmlAttributeAttribute("Description")> _
        Public Property Description1() As String
            Get
                Return Me.description1Field
            End Get
            Set(ByVal value As String)
                Me.description1Field = value
            End Set
        End Property

        '''<remarks/>
        <XmlAttributeAttribute()> _
        Public Property GlobalChangeFolder() As String
            Get
                Return Me.globalChangeFolderField
            End Get
            Set(ByVal value As String)
                Me.globalChangeFolderField = value
            End Set
        End Property
    End Class

    '''<remarks/>
    <CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053"), _
     SerializableAttribute(), _
     DebuggerStepThroughAttribute(), _
     ComponentModel.DesignerCategoryAttribute("code"), _
     XmlTypeAttribute(Namespace:="bb_appfx_globalchange")> _
    Partial Public Class ParametersFormMetaDataType

        ''' <summary>
        ''' The wrapper type sits in the bb_appfx_globalchange namespace, but this child element is
        ''' written in bb_appfx_commontypes, so readers must expect that namespace on it.
        ''' </summary>
        Private formMetaDataField As FormMetaData

        '''<remarks/>
        <XmlElementAttribute(Namespace:="bb_appfx_commontypes")> _
        Public Property FormMetaData() As FormMetaData
            Get
                Return Me.formMetaDataField
            End Get
            Set(ByVal value As FormMetaData)
                Me.formMetaDataField = value
            End Set
        End Property
    End Class

#End Region
	
#Region " ViewDataFormTemplateSpec_ViewDataForms"
	
	<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053"),  _
	 System.SerializableAttribute(),  _
	 System.Diagnostics.DebuggerStepThroughAttribute(),  _
	 System.ComponentModel.DesignerCategoryAttribute("code"),  _
	 System.Xml.Serialization.XmlTypeAttribute(Namespace:="bb_appfx_viewdataformtemplate")>  _
	Partial Public Class ViewDataFormTemplateSpec
		Inherits CatalogBase
		
		''' <summary>
		''' Written as a ResourceFile element with no namespace override, so it takes the namespace
		''' of this spec type.
		''' </summary>
		Private resourceFileField As ComponentIdentifier
		
		''' <summary>
		''' CLRDataForm elements bind to CLRCatalogImplementation and SPDataForm elements to
		''' SPCatalogImplementation; unlike the edit form spec, the stored procedure case here is a
		''' single implementation, not a load/save pair.
		''' </summary>
		Private itemField As Object
		
		Private formMetaDataField As FormMetaData
		
		''' <summary>
		''' Serialized in the bb_appfx_pagedefinition namespace, separate from the rest of the spec.
		''' </summary>
		Private alterExistingPagesField As AlterExistingPagesDescriptor
		
		Private dataFormInstanceIDField As Guid
		
		Private recordTypeField As String
		
		''' <summary>
		''' True by default, matching DefaultValue(true) on HasID, so the attribute only appears as
		''' HasID="false" once a caller clears it.
		''' </summary>
		Private hasIDField As Boolean = True
		
		Private noSecurityRequiredField As Boolean = False
		
		''' <summary>
		''' Its property is a qualified attribute in bb_appfx_commontypes, so it is written with
		''' that namespace's prefix, and an unprefixed SecurityUIFolder attribute in input XML does
		''' not bind to it.
		''' </summary>
		Private securityUIFolderField As String
		
		''' <summary>
		''' True unless turned off; only SecurityUIDisplayFeature="false" is ever written.
		''' </summary>
		Private securityUIDisplayFeatureField As Boolean = True
		
		''' <summary>
		''' The initializer and HelpKey's DefaultValue share one literal, so the attribute is
		''' written only after HelpKey changes to some other value.
		''' </summary>
		Private helpKeyField As String = ""
		
		''' <summary>
		''' False unless set; only True is written as an attribute.
		''' </summary>
		Private bPSecurityRecordIDIsParameterSetIDField As Boolean = False
		
		''' <summary>
		''' Another Guid attribute; since it cannot be Nothing, an unset value still reads as
		''' Guid.Empty.
		''' </summary>
		Private ownerIDMapperIDField As Guid
		
		'''<remarks/>
		Public Property ResourceFile() As ComponentIdentifier
			Get
				Return Me.resourceFileField
			End Get
			Set
				Me.resourceFileField = value
			End Set
		End Property
		
		'''<remarks/>
		<System.Xml.Serialization.XmlElementAttribute("CLRDataForm", GetType(CLRCatalogImplementation)),  _
		 System.Xml.Serialization.XmlElementAttribute("SPDataForm", GetType(SPCatalogImplementation))>  _
		Public Property Item() As Object
			Get
				Return Me.itemField
			End Get
			Set
				Me.itemField = value
			End Set
		End Property
		
		'''<remarks/>
		<System.Xml.Serialization.XmlElementAttribute(Namespace:="bb_appfx_commontypes")>  _
		Public Property FormMetaData() As FormMetaData
			Get
				Return Me.formMetaDataField
			End Get
			Set
				Me.formMetaDataField = value
			End Set
		End Property
		
		'''<remarks/>
		<System.Xml.Serialization.XmlElementAttribute(Namespace:="bb_appfx_pagedefinition")>  _
		Public Property AlterExistingPages() As AlterExistingPagesDescriptor
			Get
				Return Me.alterExistingPagesField
			End Get
			Set
				Me.alterExistingPagesField = value
			End Set
		End Property
		
		'''<remarks/>
		<System.Xml.Serialization.XmlAttributeAttribute()>  _
		Public Property DataFormInstanceID() As Guid
			Get
				Return Me.dataFormInstanceIDField
			End Get
			Set
				Me.dataFormInstanceIDField = value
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
		
		'''<remarks/>
		<System.Xml.Serialization.XmlAttributeAttribute(),  _
		 System.ComponentModel.DefaultValueAttribute(true)>  _
		Public Property HasID() As Boolean
			Get
				Return Me.hasIDField
			End Get
			Set
				Me.hasIDField = Value
			End Set
		End Property
		
		'''<remarks/>
		<System.Xml.Serialization.XmlAttributeAttribute(),  _
		 System.ComponentModel.DefaultValueAttribute(false)>  _
		Public Property NoSecurityRequired() As Boolean
			Get
				Return Me.noSecurityRequiredField
			End Get
			Set
				Me.noSecurityRequiredField = Value
			End Set
		End Property
		
		'''<remarks/>
		<System.Xml.Serialization.XmlAttributeAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Qualified, Namespace:="bb_appfx_commontypes")>  _
		Public Property SecurityUIFolder() As String
			Get
				Return Me.securityUIFolderField
			End Get
			Set
				Me.securityUIFolderField = Value
			End Set
		End Property
		
		'''<remarks/>
		<System.Xml.Serialization.XmlAttributeAttribute(),  _
		 System.ComponentModel.DefaultValueAttribute(true)>  _
		Public Property SecurityUIDisplayFeature() As Boolean
			Get
				Return Me.securityUIDisplayFeatureField
			End Get
			Set
				Me.securityUIDisplayFeatureField = Value
			End Set
		End Property
		
		'''<remarks/>
		<System.Xml.Serialization.XmlAttributeAttribute(),  _
		 System.ComponentModel.DefaultValueAttribute("")>  _
		Public Property HelpKey() As String
			Get
				Return Me.helpKeyField
			End Get
			Set
				Me.helpKeyField = Value
			End Set
		End Property
		
		'''<remarks/>
		<System.Xml.Serialization.XmlAttributeAttribute(),  _
		 System.ComponentModel.DefaultValueAttribute(false)>  _
		Public Property BPSecurityRecordIDIsParameterSetID() As Boolean
			Get
				Return Me.bPSecurityRecordIDIsParameterSetIDField
			End Get
			Set
				Me.bPSecurityRecordIDIsParameterSetIDField = Value
			End Set
		End Property
		
		'''<remarks/>
		<System.Xml.Serialization.XmlAttributeAttribute()>  _
		Public Property OwnerIDMapperID() As Guid
			Get
				Return Me.ownerIDMapperIDField
			End Get
			Set
				Me.ownerIDMapperIDField = Value
			End Set
		End Property
	End Class
	
#End Region

	''' <summary>
	''' Represents System Privilege instance
	''' </summary>
	''' <remarks></remarks>
	<CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053"),
	 SerializableAttribute(),
	 DebuggerStepThroughAttribute(),
	 ComponentModel.DesignerCategoryAttribute("code"),
	 XmlTypeAttribute(Namespace := "bb_appfx_systemprivilege")> _
	Partial Public Class SystemPrivilegeSpec
		Inherits CatalogBase

		''' <summary>
		''' This spec's only member beyond what it inherits, written like the other SecurityUIFolder
		''' values as a qualified attribute in the bb_appfx_commontypes namespace.
		''' </summary>
		Private securityUIFolderField As String

		'''<remarks/>
		<XmlAttributeAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Qualified, Namespace:="bb_appfx_commontypes")> _
		Public Property SecurityUIFolder() As String
			Get
				Return Me.securityUIFolderField
			End Get
			Set(ByVal value As String)
				Me.securityUIFolderField = value
			End Set
		End Property
	End Class
	
#Region "BusinessProcessSpec_BusinessProcesses "
	
	<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053"),  _
	 System.SerializableAttribute(),  _
	 System.Diagnostics.DebuggerStepThroughAttribute(),  _
	 System.ComponentModel.DesignerCategoryAttribute("code"),  _
	 System.Xml.Serialization.XmlTypeAttribute(Namespace:="bb_appfx_businessprocess")>  _
	Partial Public Class BusinessProcessSpec
		Inherits CatalogBase
		
		''' <summary>
		''' Unlike the Item properties, this element has one fixed type, so a ProcessorComponent
		''' element always binds to CLRCatalogImplementation.
		''' </summary>
		Private processorComponentField As CLRCatalogImplementation
		
		Private formMetaDataField As FormMetaData
		
		''' <summary>
		''' Holds the list of output query views; Nothing writes no BusinessProcessOutputHeader
		''' element.
		''' </summary>
		Private businessProcessOutputHeaderField As BusinessProcessOutputHeader
		
		Private recordTypeField As String
		
		''' <summary>
		''' Plain string attribute with no default, omitted from the XML while Nothing.
		''' </summary>
		Private parameterTableNameField As String
		
		''' <summary>
		''' Written only when True; False pairs with DefaultValue(false) on
		''' AllowSimultaneousExecution.
		''' </summary>
		Private allowSimultaneousExecutionField As Boolean = False
		
		''' <summary>
		''' Same pairing as above: only GeneratesOutput="true" appears in the XML.
		''' </summary>
		Private generatesOutputField As Boolean = False

		''' <summary>
		''' Starts as "NAME", which matches its DefaultValue, so the attribute is left out until
		''' changed; setting it to "TITLE", for example, writes ParameterLabelField="TITLE".
		''' </summary>
		Private parameterLabelFieldField As String = "NAME"

		Private securityUIFolderField As String
		
		'''<remarks/>
		Public Property ProcessorComponent() As CLRCatalogImplementation
			Get
				Return Me.processorComponentField
			End Get
			Set
				Me.processorComponentField = value
			End Set
		End Property
		
		'''<remarks/>
		<System.Xml.Serialization.XmlElementAttribute(Namespace:="bb_appfx_commontypes")>  _
		Public Property FormMetaData() As FormMetaData
			Get
				Return Me.formMetaDataField
			End Get
			Set
				Me.formMetaDataField = value
			End Set
		End Property
		
		'''<remarks/>
		Public Property BusinessProcessOutputHeader() As BusinessProcessOutputHeader
			Get
				Return Me.businessProcessOutputHeaderField
			End Get
			Set
				Me.businessProcessOutputHeaderField = value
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
		
		'''<remarks/>
		<System.Xml.Serialization.XmlAttributeAttribute()>  _
		Public Property ParameterTableName() As String
			Get
				Return Me.parameterTableNameField
			End Get
			Set
				Me.parameterTableNameField = value
			End Set
		End Property
		
		'''<remarks/>
		<System.Xml.Serialization.XmlAttributeAttribute(),  _
		 System.ComponentModel.DefaultValueAttribute(false)>  _
		Public Property AllowSimultaneousExecution() As Boolean
			Get
				Return Me.allowSimultaneousExecutionField
			End Get
			Set
				Me.allowSimultaneousExecutionField = Value
			End Set
		End Property
		
		'''<remarks/>
		<System.Xml.Serialization.XmlAttributeAttribute(),  _
		 System.ComponentModel.DefaultValueAttribute(false)>  _
		Public Property GeneratesOutput() As Boolean
			Get
				Return Me.generatesOutputField
			End Get
			Set
				Me.generatesOutputField = Value
			End Set
		End Property
		
		<System.Xml.Serialization.XmlAttributeAttribute(), _
		System.ComponentModel.DefaultValueAttribute("NAME")>
		Public Property ParameterLabelField() As String
			Get
				Return Me.parameterLabelFieldField
			End Get
			Set
				Me.parameterLabelFieldField = Value
			End Set
		End Property

		'''<remarks/>
		<System.Xml.Serialization.XmlAttributeAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Qualified, Namespace:="bb_appfx_commontypes")>  _
		Public Property SecurityUIFolder() As String
			Get
				Return Me.securityUIFolderField
			End Get
			Set
				Me.securityUIFolderField = Value
			End Set
		End Property
	End Class
	
	'''<remarks/>
	<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053"),  _
	 System.SerializableAttribute(),  _
	 System.Diagnostics.DebuggerStepThroughAttribute(),  _
	 System.ComponentModel.DesignerCategoryAttribute("code"),  _
	 System.Xml.Serialization.XmlTypeAttribute(Namespace:="bb_appfx_businessprocess")>  _
	Partial Public Class BusinessProcessOutputHeader
		
		''' <summary>
		''' Serialized as an OutputQueryViewList element with one OutputQueryView child per entry;
		''' IsNullable false means Nothing entries are skipped rather than written as nil elements.
		''' </summary>
		Private outputQueryViewListField() As OutputQueryView
		
		'''<remarks/>
		<System.Xml.Serialization.XmlArrayItemAttribute(IsNullable:=false)>  _
		Public Property OutputQueryViewList() As OutputQueryView()
			Get
				Return Me.outputQueryViewListField
			End Get
			Set
				Me.outputQueryViewListField = value
			End Set
		End Property
	End Class
	
	'''<remarks/>
	<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053"),  _
	 System.SerializableAttribute(),  _
	 System.Diagnostics.DebuggerStepThroughAttribute(),  _
	 System.ComponentModel.DesignerCategoryAttribute("code"),  _
	 System.Xml.Serialization.XmlTypeAttribute(Namespace:="bb_appfx_businessprocess")>  _
	Partial Public Class OutputQueryView
		
		''' <summary>
		''' Each string becomes a child element named Field inside FieldList, so {"A", "B"} yields
		''' two Field children holding A and B in array order.
		''' </summary>
		Private fieldListField() As String
		
		''' <summary>
		''' Attribute on each OutputQueryView element; Nothing omits it.
		''' </summary>
		Private outputViewMetaTagField As String
		
		'''<remarks/>
		<System.Xml.Serialization.XmlArrayItemAttribute("Field", IsNullable:=false)>  _
		Public Property FieldList() As String()
			Get
				Return Me.fieldListField
			End Get
			Set
				Me.fieldListField = value
			End Set
		End Property
		
		'''<remarks/>
		<System.Xml.Serialization.XmlAttributeAttribute()>  _
		Public Property OutputViewMetaTag() As String
			Get
				Return Me.outputViewMetaTagField
			End Get
			Set
				Me.outputViewMetaTagField = value
			End Set
		End Property
	End Class
	
#End Region
	
#Region " EditDataFormTemplateSpec_EditDataForms "
	
	<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053"),  _
	 System.SerializableAttribute(),  _
	 System.Diagnostics.DebuggerStepThroughAttribute(),  _
	 System.ComponentModel.DesignerCategoryAttribute("code"),  _
	 System.Xml.Serialization.XmlTypeAttribute(Namespace:="bb_appfx_editdataformtemplate")>  _
	Partial Public Class EditDataFormTemplateSpec
		Inherits CatalogBase
		
		Private resourceFileField As ComponentIdentifier
		
		''' <summary>
		''' SPDataForm here binds to SPEditDataForm, which carries separate load and save parts,
		''' while CLRDataForm still binds to CLRCatalogImplementation; storing a plain
		''' SPCatalogImplementation makes serialization fail.
		''' </summary>
		Private itemField As Object
		
		Private formMetaDataField As FormMetaData
		
		Private alterExistingPagesField As AlterExistingPagesDescriptor
		
		Private recordTypeField As String
		
		''' <summary>
		''' Guid value type, so an unset instance ID reads as Guid.Empty rather than Nothing.
		''' </summary>
		Private dataFormInstanceIDField As Guid
		
		Private hasIDField As Boolean = True
		
		''' <summary>
		''' Qualified attribute in bb_appfx_commontypes, like the view form spec's SecurityUIFolder.
		''' </summary>
		Private securityUIFolderField As String
		
		Private securityUIDisplayFeatureField As Boolean = True
		
		Private helpKeyField As String = ""
		
		Private bPSecurityRecordIDIsParameterSetIDField As Boolean = False
		
		Private ownerIDMapperIDField As Guid
		
		'''<remarks/>
		Public Property ResourceFile() As ComponentIdentifier
			Get
				Return Me.resourceFileField
			End Get
			Set
				Me.resourceFileField = value
			End Set
		End Property
		
		'''<remarks/>
		<System.Xml.Serialization.XmlElementAttribute("SPDataForm", GetType(SPEditDataForm)),  _
		 System.Xml.Serialization.XmlElementAttribute("CLRDataForm", GetType(CLRCatalogImplementation))>  _
		Public Property Item() As Object
			Get
				Return Me.itemField
			End Get
			Set
				Me.itemField = value
			End Set
		End Property
		
		'''<remarks/>
		<System.Xml.Serialization.XmlElementAttribute(Namespace:="bb_appfx_commontypes")>  _
		Public Property FormMetaData() As FormMetaData
			Get
				Return Me.formMetaDataField
			End Get
			Set
				Me.formMetaDataField = value
			End Set
		End Property
		
		'''<remarks/>
		<System.Xml.Serialization.XmlElementAttribute(Namespace:="bb_appfx_pagedefinition")>  _
		Public Property AlterExistingPages() As AlterExistingPagesDescriptor
			Get
				Return Me.alterExistingPagesField
			End Get
			Set
				Me.alterExistingPagesField = value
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
		
		'''<remarks/>
		<System.Xml.Serialization.XmlAttributeAttribute()>  _
		Public Property DataFormInstanceID() As Guid
			Get
				Return Me.dataFormInstanceIDField
			End Get
			Set
				Me.dataFormInstanceIDField = value
			End Set
		End Property
		
		'''<remarks/>
		<System.Xml.Serialization.XmlAttributeAttribute(),  _
		 System.ComponentModel.DefaultValueAttribute(true)>  _
		Public Property HasID() As Boolean
			Get
				Return Me.hasIDField
			End Get
			Set
				Me.hasIDField = Value
			End Set
		End Property
		
		'''<remarks/>
		<System.Xml.Serialization.XmlAttributeAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Qualified, Namespace:="bb_appfx_commontypes")>  _
		Public Property SecurityUIFolder() As String
			Get
				Return Me.securityUIFolderField
			End Get
			Set
				Me.securityUIFolderField = Value
			End Set
		End Property
		
		'''<remarks/>
		<System.Xml.Serialization.XmlAttributeAttribute(),  _
		 System.ComponentModel.DefaultValueAttribute(true)>  _
		Public Property SecurityUIDisplayFeature() As Boolean
			Get
				Return Me.securityUIDisplayFeatureField
			End Get
			Set
				Me.securityUIDisplayFeatureField = Value
			End Set
		End Property
		
		'''<remarks/>
		<System.Xml.Serialization.XmlAttributeAttribute(),  _
		 System.ComponentModel.DefaultValueAttribute("")>  _
		Public Property HelpKey() As String
			Get
				Return Me.helpKeyField
			End Get
			Set
				Me.helpKeyField = Value
			End Set
		End Property
		
		'''<remarks/>
		<System.Xml.Serialization.XmlAttributeAttribute(),  _
		 System.ComponentModel.DefaultValueAttribute(false)>  _
		Public Property BPSecurityRecordIDIsParameterSetID() As Boolean
			Get
				Return Me.bPSecurityRecordIDIsParameterSetIDField
			End Get
			Set
				Me.bPSecurityRecordIDIsParameterSetIDField = Value
			End Set
		End Property
		
		'''<remarks/>
		<System.Xml.Serialization.XmlAttributeAttribute()>  _
		Public Property OwnerIDMapperID() As Guid
			Get
				Return Me.ownerIDMapperIDField
			End Get
			Set
				Me.ownerIDMapperIDField = Value
			End Set
		End Property
	End Class
	
	'''<remarks/>
	<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053"),  _
	 System.SerializableAttribute(),  _
	 System.Diagnostics.DebuggerStepThroughAttribute(),  _
	 System.ComponentModel.DesignerCategoryAttribute("code"),  _
	 System.Xml.Serialization.XmlTypeAttribute(Namespace:="bb_appfx_editdataformtemplate")>  _
	Partial Public Class SPEditDataForm
		
		''' <summary>
		''' Load half of a stored-procedure edit form, written as a LoadImplementation element; left
		''' Nothing, the element is omitted.
		''' </summary>
		Private loadImplementationField As SPCatalogImplementation
		
		''' <summary>
		''' Save half, typed SPUpdateDataForm rather than SPCatalogImplementation, so its XML shape
		''' differs from the load half.
		''' </summary>
		Private saveImplementationField As SPUpdateDataForm
		
		'''<remarks/>
		Public Property LoadImplementation() As SPCatalogImplementation
			Get
				Return Me.loadImplementationField
			End Get
			Set
				Me.loadImplementationField = value
			End Set
		End Property
		
		'''<remarks/>
		Public Property SaveImplementation() As SPUpdateDataForm
			Get
				Return Me.saveImplementationField
			End Get
			Set
				Me.saveImplementationField = value
			End Set
		End Property
	End Class
	
#End Region

#Region " RecordOperationSpec_RecordOperations "

	<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053"),
	 System.SerializableAttribute(),
	 System.Diagnostics.DebuggerStepThroughAttribute(),
	 System.ComponentModel.DesignerCategoryAttribute("code"),
	 System.Xml.Serialization.XmlTypeAttribute(Namespace:="bb_appfx_recordoperation")> _
	Partial Public Class RecordOperationSpec
		Inherits CatalogBase

		Private resourceFileField As ComponentIdentifier

		''' <summary>
		''' A CLRRecord element binds to CLRRecordOperationImplementation and an SPRecord element to
		''' SPRecordOperationImplementation; a bare CLRCatalogImplementation is not among the listed
		''' types and fails to serialize.
		''' </summary>
		Private itemField As Object

		''' <summary>
		''' Prompt is an element of its own, and its Item chooses between CLR and standard prompt
		''' forms.
		''' </summary>
		Private promptField As Prompt

		Private alterExistingPagesField As AlterExistingPagesDescriptor

		Private recordTypeField As String

		''' <summary>
		''' Enum written by member name; it has no DefaultValue, so the attribute is written even if
		''' never set.
		''' </summary>
		Private operationTypeField As RecordOperationType

		''' <summary>
		''' 120 matches DefaultValue(120): a spec left at 120 writes no TimeOutSeconds attribute and
		''' reads back as 120, while setting 300 writes TimeOutSeconds="300".
		''' </summary>
		Private timeOutSecondsField As Integer = 120

		Private securityUIFolderField As String

		Private securityUIDisplayFeatureField As Boolean = True

		''' <summary>
		''' Only True is written; absence reads back as False.
		''' </summary>
		Private bPSecurityIDIsParameterSetIDField As Boolean = False

		''' <summary>
		''' Same False default pairing as BPSecurityIDIsParameterSetID.
		''' </summary>
		Private bPSecurityIDIsStatusIDField As Boolean = False

		'''<remarks/>
		Public Property ResourceFile() As ComponentIdentifier
			Get
				Return Me.resourceFileField
			End Get
			Set(ByVal value As ComponentIdentifier)
				Me.resourceFileField = value
			End Set
		End Property

		'''<remarks/>
		<System.Xml.Serialization.XmlElementAttribute("CLRRecord", GetType(CLRRecordOperationImplementation)), System.Xml.Serialization.XmlElementAttribute("SPRecord", GetType(SPRecordOperationImplementation))> _
		Public Property Item() As Object
			Get
				Return Me.itemField
			End Get
			Set(ByVal value As Object)
				Me.itemField = value
			End Set
		End Property

		'''<remarks/>
		Public Property Prompt() As Prompt
			Get
				Return Me.promptField
			End Get
			Set(ByVal value As Prompt)
				Me.promptField = value
			End Set
		End Property

		'''<remarks/>
		<System.Xml.Serialization.XmlElementAttribute(Namespace:="bb_appfx_pagedefinition")> _
		Public Property AlterExistingPages() As AlterExistingPagesDescriptor
			Get
				Return Me.alterExistingPagesField
			End Get
			Set(ByVal value As AlterExistingPagesDescriptor)
				Me.alterExistingPagesField = value
			End Set
		End Property

		'''<remarks/>
		<System.Xml.Serialization.XmlAttributeAttribute()> _
		Public Property RecordType() As String
			Get
				Return Me.recordTypeField
			End Get
			Set(ByVal value As String)
				Me.recordTypeField = value
			End Set
		End Property

		'''<remarks/>
		<System.Xml.Serialization.XmlAttributeAttribute()> _
		Public Property OperationType() As RecordOperationType
			Get
				Return Me.operationTypeField
			End Get
			Set(ByVal value As RecordOperationType)
				Me.operationTypeField = value
			End Set
		End Property

		'''<remarks/>
		<System.Xml.Serialization.XmlAttributeAttribute(), System.ComponentModel.DefaultValueAttribute(120)> _
		Public Property TimeOutSeconds() As Integer
			Get
				Return Me.timeOutSecondsField
			End Get
			Set(ByVal value As Integer)
				Me.timeOutSecondsField = value
			End Set
		End Property

		'''<remarks/>
		<System.Xml.Serialization.XmlAttributeAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Qualified, Namespace:="bb_appfx_commontypes")> _
		Public Property SecurityUIFolder() As String
			Get
				Return Me.securityUIFolderField
			End Get
			Set(ByVal value As String)
				Me.securityUIFolderField = value
			End Set
		End Property

		'''<remarks/>
		<System.Xml.Serialization.XmlAttributeAttribute(), System.ComponentModel.DefaultValueAttribute(True)> _
		Public Property SecurityUIDisplayFeature() As Boolean
			Get
				Return Me.securityUIDisplayFeatureField
			End Get
			Set(ByVal value As Boolean)
				Me.securityUIDisplayFeatureField = value
			End Set
		End Property

		<System.Xml.Serialization.XmlAttributeAttribute(), System.ComponentModel.DefaultValueAttribute(False)>
		Public Property BPSecurityIDIsParameterSetID() As Boolean
			Get
				Return Me.bPSecurityIDIsParameterSetIDField
			End Get
			Set(ByVal value As Boolean)
				Me.bPSecurityIDIsParameterSetIDField = value
			End Set
		End Property

		<System.Xml.Serialization.XmlAttributeAttribute(), System.ComponentModel.DefaultValueAttribute(False)>
		Public Property BPSecurityIDIsStatusID() As Boolean
			Get
				Return Me.bPSecurityIDIsStatusIDField
			End Get
			Set(ByVal value As Boolean)
				Me.bPSecurityIDIsStatusIDField = value
			End Set
		End Property
	End Class

	'''<remarks/>
	<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053"), _
	 System.SerializableAttribute(), _
	 System.Diagnostics.DebuggerStepThroughAttribute(), _
	 System.ComponentModel.DesignerCategoryAttribute("code"), _
	 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="bb_appfx_recordoperation")> _
	Partial Public Class CLRRecordOperationImplementation

		''' <summary>
		''' Adds one more element level: the CLRRecord element contains a CLRRecordOperation child
		''' holding the CLR implementation.
		''' </summary>
		Private cLRRecordOperationField As CLRCatalogImplementation

		'''<remarks/>
		Public Property CLRRecordOperation() As CLRCatalogImplementation
			Get
				Return Me.cLRRecordOperationField
			End Get
			Set(ByVal value As CLRCatalogImplementation)
				Me.cLRRecordOperationField = value
			End Set
		End Property
	End Class

	'''<remarks/>
	<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053"), _
	 System.SerializableAttribute(), _
	 System.Diagnostics.DebuggerStepThroughAttribute(), _
	 System.ComponentModel.DesignerCategoryAttribute("code"), _
	 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="bb_appfx_recordoperation")> _
	Partial Public Class SPRecordOperationImplementation

		''' <summary>
		''' Written as an SPOperationImplementation child inside the SPRecord element.
		''' </summary>
		Private sPOperationImplementationField As SPCatalogImplementation

		''' <summary>
		''' Sibling element beside the implementation; Nothing omits it.
		''' </summary>
		Private expectedOperationDBExceptionsField As ExpectedDBExceptions

		'''<remarks/>
		Public Property SPOperationImplementation() As SPCatalogImplementation
			Get
				Return Me.sPOperationImplementationField
			End Get
			Set(ByVal value As SPCatalogImplementation)
				Me.sPOperationImplementationField = value
			End Set
		End Property

		'''<remarks/>
		Public Property ExpectedOperationDBExceptions() As ExpectedDBExceptions
			Get
				Return Me.expectedOperationDBExceptionsField
			End Get
			Set(ByVal value As ExpectedDBExceptions)
				Me.expectedOperationDBExceptionsField = value
			End Set
		End Property
	End Class

	'''<remarks/>
	<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053"), _
	 System.SerializableAttribute(), _
	 System.Diagnostics.DebuggerStepThroughAttribute(), _
	 System.ComponentModel.DesignerCategoryAttribute("code"), _
	 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="bb_appfx_recordoperation")> _
	Partial Public Class Prompt

		''' <summary>
		''' A CLRPrompt element binds to CLRCatalogImplementation and a StandardPrompt element to
		''' StandardPrompt; any other object type fails to serialize.
		''' </summary>
		Private itemField As Object

		'''<remarks/>
		<System.Xml.Serialization.XmlElementAttribute("CLRPrompt", GetType(CLRCatalogImplementation)), System.Xml.Serialization.XmlElementAttribute("StandardPrompt", GetType(StandardPrompt))> _
		Public Property Item() As Object
			Get
				Return Me.itemField
			End Get
			Set(ByVal value As Object)
				Me.itemField = value
			End Set
		End Property
	End Class

#End Region

End Namespace
