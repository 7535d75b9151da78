' Declares four setting classes in the bb_appfx_sqlfunction namespace whose values XmlSerializer
' maps to XML attributes: root element name and ordering, a child-collection variant that adds a
' base table and parent ID column, a selection description, and a from/to pair of record types.
' Every accessor stores and returns its value unchanged. UseInQueryDesigner is the only member
' given a default, and its initializer matches that default, so true is left out on write and
' restored on read.
Option Strict Off

Imports System.Xml.Serialization

Namespace NonprofitCentralServiceProxy
	
	'''<remarks/>
	<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053"),  _
	 System.SerializableAttribute(),  _
	 System.Diagnostics.DebuggerStepThroughAttribute(),  _
	 System.ComponentModel.DesignerCategoryAttribute("code"),  _
	 System.Xml.Serialization.XmlTypeAttribute(Namespace:="bb_appfx_sqlfunction")>  _
	Partial Public Class GenerateToFromXMLFunctionSetting
		
		''' <summary>
		''' String attribute with no default; Nothing omits RootElementName from the XML.
		''' </summary>
		Private rootElementNameField As String
		
		''' <summary>
		''' Kept as the raw attribute text; nothing here parses or checks it.
		''' </summary>
		Private orderByField As String
		
		'''<remarks/>
		<System.Xml.Serialization.XmlAttributeAttribute()>  _
		Public Property RootElementName() As String
			Get
				Return Me.rootElementNameField
			End Get
			Set
				Me.rootElementNameField = value
			End Set
		End Property
		
		'''<remarks/>
		<System.Xml.Serialization.XmlAttributeAttribute()>  _
		Public Property OrderBy() As String
			Get
				Return Me.orderByField
			End Get
			Set
				Me.orderByField = value
			End Set
		End Property
	End Class
	
	'''<remarks/>
	<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053"),  _
	 System.SerializableAttribute(),  _
	 System.Diagnostics.DebuggerStepThroughAttribute(),  _
	 System.ComponentModel.DesignerCategoryAttribute("code"),  _
	 System.Xml.Serialization.XmlTypeAttribute(Namespace:="bb_appfx_sqlfunction")>  _
	Partial Public Class CreateChildCollectionFunctionSetting
		
		''' <summary>
		''' Same RootElementName attribute as the class above; the two classes share no base type,
		''' so each keeps its own copy.
		''' </summary>
		Private rootElementNameField As String
		
		Private baseTableNameField As String
		
		''' <summary>
		''' Paired with BaseTableName as separate attributes; neither is checked against the other.
		''' </summary>
		Private parentIDColumnField As String
		
		Private orderByField As String
		
		'''<remarks/>
		<System.Xml.Serialization.XmlAttributeAttribute()>  _
		Public Property RootElementName() As String
			Get
				Return Me.rootElementNameField
			End Get
			Set
				Me.rootElementNameField = value
			End Set
		End Property
		
		'''<remarks/>
		<System.Xml.Serialization.XmlAttributeAttribute()>  _
		Public Property BaseTableName() As String
			Get
				Return Me.baseTableNameField
			End Get
			Set
				Me.baseTableNameField = value
			End Set
		End Property
		
		'''<remarks/>
		<System.Xml.Serialization.XmlAttributeAttribute()>  _
		Public Property ParentIDColumn() As String
			Get
				Return Me.parentIDColumnField
			End Get
			Set
				Me.parentIDColumnField = value
			End Set
		End Property
		
		'''<remarks/>
		<System.Xml.Serialization.XmlAttributeAttribute()>  _
		Public Property OrderBy() As String
			Get
				Return Me.orderByField
			End Get
			Set
				Me.orderByField = value
			End Set
		End Property
	End Class
	
	'''<remarks/>
	<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053"),  _
	 System.SerializableAttribute(),  _
	 System.Diagnostics.DebuggerStepThroughAttribute(),  _
	 System.ComponentModel.DesignerCategoryAttribute("code"),  _
	 System.Xml.Serialization.XmlTypeAttribute(Namespace:="bb_appfx_sqlfunction")>  _
	Partial Public Class CreateSelectionSetting
		
		''' <summary>
		''' Guid value type, so a setting read without a SelectionID attribute holds Guid.Empty
		''' rather than Nothing.
		''' </summary>
		Private selectionIDField As Guid
		
		Private selectionNameField As String
		
		Private descriptionField As String
		
		Private recordTypeNameField As String
		
		''' <summary>
		''' True matches DefaultValue(true), so only UseInQueryDesigner="false" appears in the XML,
		''' and a missing attribute reads back as True.
		''' </summary>
		Private useInQueryDesignerField As Boolean = True
		
		'''<remarks/>
		<System.Xml.Serialization.XmlAttributeAttribute()>  _
		Public Property SelectionID() As Guid
			Get
				Return Me.selectionIDField
			End Get
			Set
				Me.selectionIDField = value
			End Set
		End Property
		
		'''<remarks/>
		<System.Xml.Serialization.XmlAttributeAttribute()>  _
		Public Property SelectionName() As String
			Get
				Return Me.selectionNameField
			End Get
			Set
				Me.selectionNameField = value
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
		<System.Xml.Serialization.XmlAttributeAttribute()>  _
		Public Property RecordTypeName() As String
			Get
				Return Me.recordTypeNameField
			End Get
			Set
				Me.recordTypeNameField = value
			End Set
		End Property
		
		'''<remarks/>
		<System.Xml.Serialization.XmlAttributeAttribute(),  _
		 System.ComponentModel.DefaultValueAttribute(true)>  _
		Public Property UseInQueryDesigner() As Boolean
			Get
				Return Me.useInQueryDesignerField
			End Get
			Set
				Me.useInQueryDesignerField = value
			End Set
		End Property
	End Class
	
	'''<remarks/>
	<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053"),  _
	 System.SerializableAttribute(),  _
	 System.Diagnostics.DebuggerStepThroughAttribute(),  _
	 System.ComponentModel.DesignerCategoryAttribute("code"),  _
	 System.Xml.Serialization.XmlTypeAttribute(Namespace:="bb_appfx_sqlfunction")>  _
	Partial Public Class RecordSecurityIDMapSetting
		
		''' <summary>
		''' The from side of a from/to pair of record type names, each its own attribute and both
		''' optional in the XML.
		''' </summary>
		Private fromRecordTypeField As String
		
		Private toRecordTypeField As String
		
		'''<remarks/>
		<System.Xml.Serialization.XmlAttributeAttribute()>  _
		Public Property FromRecordType() As String
			Get
				Return Me.fromRecordTypeField
			End Get
			Set
				Me.fromRecordTypeField = value
			End Set
		End Property
		
		'''<remarks/>
		<System.Xml.Serialization.XmlAttributeAttribute()>  _
		Public Property ToRecordType() As String
			Get
				Return Me.toRecordTypeField
			End Get
			Set
				Me.toRecordTypeField = value
			End Set
		End Property
	End Class
    
End Namespace
