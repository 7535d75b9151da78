Option Strict Off
Option Explicit On

Imports System
Imports System.ComponentModel
Imports System.Diagnostics
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization


Namespace NonprofitCentralServiceProxy
  
  ''' <summary>
  ''' Has no members, so it serializes to an empty element, and the serializer skips any attributes
  ''' or children that appear in a received reply of this type.
  ''' </summary>
  <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053"),  _
   System.Diagnostics.DebuggerStepThroughAttribute(),  _
   System.ComponentModel.DesignerCategoryAttribute("code"),  _
   System.Xml.Serialization.XmlTypeAttribute([Namespace]:="Eltelix.AppFx.WebService.API.1"),  _
   System.Serializable()>  _
  Public Class SyncRoleUsersReply
  End Class
  
  <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053"),  _
   System.Diagnostics.DebuggerStepThroughAttribute(),  _
   System.ComponentModel.DesignerCategoryAttribute("code"),  _
   System.Xml.Serialization.XmlTypeAttribute([Namespace]:="Eltelix.AppFx.WebService.API.1"),  _
   System.Serializable()>  _
  Public Class SecurityUserGrantedFeatureReply
    
    ''' <summary>
    ''' No DefaultValue is declared, so the attribute is always written as true or false. If it is
    ''' missing from a reply, the property stays False.
    ''' </summary>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property Granted() As Boolean
  End Class
  
  <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053"),  _
   System.Diagnostics.DebuggerStepThroughAttribute(),  _
   System.ComponentModel.DesignerCategoryAttribute("code"),  _
   System.Xml.Serialization.XmlTypeAttribute([Namespace]:="Eltelix.AppFx.WebService.API.1"),  _
   System.Serializable()>  _
  Public Class SecurityRoleFeature
    
    ''' <summary>
    ''' The DefaultValue matches the initializer. None is therefore omitted on write, and a missing
    ''' attribute reads back as None, so a round trip keeps the value. Any other state is written as
    ''' its enum member name.
    ''' </summary>
    <System.Xml.Serialization.XmlAttributeAttribute(),  _
     System.ComponentModel.DefaultValueAttribute(SecurityGrantState.None)>  _
    Public Property State() As SecurityGrantState = SecurityGrantState.None
    
    ''' <summary>
    ''' String attributes without a DefaultValue are omitted when Nothing and stay Nothing when
    ''' absent. An empty string, by contrast, is written as an empty attribute.
    ''' </summary>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property Name() As String
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property Description() As String
    
    ''' <summary>
    ''' Guid is a value type and has no declared default, so this attribute is written on every
    ''' serialization.
    ''' </summary>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property ID() As System.Guid
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property PermissionID() As String
  End Class
  
  ''' <summary>
  ''' Recursive tree node. Each array is written as a wrapper element named after the property, with
  ''' items under the short name given, e.g. AddForms becomes &lt;AddForms&gt;&lt;ad
  ''' .../&gt;&lt;/AddForms&gt;. A Nothing array writes no wrapper and reads back as Nothing. An
  ''' empty array writes an empty wrapper and reads back as a zero-length array, so readers must
  ''' handle both.
  ''' </summary>
  <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053"),  _
   System.Diagnostics.DebuggerStepThroughAttribute(),  _
   System.ComponentModel.DesignerCategoryAttribute("code"),  _
   System.Xml.Serialization.XmlTypeAttribute([Namespace]:="Eltelix.AppFx.WebService.API.1"),  _
   System.Serializable()>  _
  Public Class SecurityRoleFeatureFolder
    
    ''' <summary>
    ''' Unlike SecurityRoleFeature.Name, this has no XmlAttribute, so the folder name travels as a
    ''' child element.
    ''' </summary>
    Public Property Name() As String
    
    ''' <summary>
    ''' Nested subfolders use the item name "f". The type puts no limit on the depth of the tree.
    ''' </summary>
    <System.Xml.Serialization.XmlArrayItemAttribute("f")>  _
    Public Property Folders() As SecurityRoleFeatureFolder()
    
    ''' <summary>
    ''' Every category array below reuses SecurityRoleFeature and differs only in its property and
    ''' item names. Renaming any item name stops the serializer from matching the XML the service
    ''' sends for that category.
    ''' </summary>
    <System.Xml.Serialization.XmlArrayItemAttribute("ad")>  _
    Public Property AddForms() As SecurityRoleFeature()
    
    <System.Xml.Serialization.XmlArrayItemAttribute("ed")>  _
    Public Property EditForms() As SecurityRoleFeature()
    
    <System.Xml.Serialization.XmlArrayItemAttribute("vw")>  _
    Public Property ViewForms() As SecurityRoleFeature()
    
    <System.Xml.Serialization.XmlArrayItemAttribute("lst")>  _
    Public Property DataLists() As SecurityRoleFeature()
    
    <System.Xml.Serialization.XmlArrayItemAttribute("op")>  _
    Public Property RecordOps() As SecurityRoleFeature()
    
    <System.Xml.Serialization.XmlArrayItemAttribute("dash")>  _
    Public Property Dashboards() As SecurityRoleFeature()
    
    <System.Xml.Serialization.XmlArrayItemAttribute("bp")>  _
    Public Property BusinessProcesses() As SecurityRoleFeature()
    
    <System.Xml.Serialization.XmlArrayItemAttribute("sq")>  _
    Public Property SmartQueries() As SecurityRoleFeature()
    
    <System.Xml.Serialization.XmlArrayItemAttribute("kpi")>  _
    Public Property Kpis() As SecurityRoleFeature()
    
    <System.Xml.Serialization.XmlArrayItemAttribute("qv")>  _
    Public Property QueryViews() As SecurityRoleFeature()
    
    <System.Xml.Serialization.XmlArrayItemAttribute("rep")>  _
    Public Property Reports() As SecurityRoleFeature()
    
    <System.Xml.Serialization.XmlArrayItemAttribute("sp")>  _
    Public Property SystemPrivileges() As SecurityRoleFeature()
    
    <System.Xml.Serialization.XmlArrayItemAttribute("sl")>  _
    Public Property SearchLists() As SecurityRoleFeature()
  End Class
  
  <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053"),  _
   System.Diagnostics.DebuggerStepThroughAttribute(),  _
   System.ComponentModel.DesignerCategoryAttribute("code"),  _
   System.Xml.Serialization.XmlTypeAttribute([Namespace]:="Eltelix.AppFx.WebService.API.1"),  _
   System.Serializable()>  _
  Public Class SecurityGetRoleFeaturePermTreeReply
    
    ''' <summary>
    ''' Top-level folders use the item name "folders", while nested ones use "f", e.g.
    ''' &lt;Folders&gt;&lt;folders&gt;&lt;Name&gt;A&lt;/Name&gt;&lt;Folders&gt;&lt;f&gt;...&lt;/f&gt;&lt;/Folders&gt;&lt;/folders&gt;&lt;/Folders&gt;.
    ''' </summary>
    <System.Xml.Serialization.XmlArrayItemAttribute("folders")>  _
    Public Property Folders() As SecurityRoleFeatureFolder()
  End Class
  
  <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053"),  _
   System.Diagnostics.DebuggerStepThroughAttribute(),  _
   System.ComponentModel.DesignerCategoryAttribute("code"),  _
   System.Xml.Serialization.XmlTypeAttribute([Namespace]:="Eltelix.AppFx.WebService.API.1"),  _
   System.Serializable()>  _
  Public Class GetADGroupSidReply
    
    ''' <summary>
    ''' A string attribute, omitted when Nothing.
    ''' </summary>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property Sid() As String
  End Class
  
  <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053"),  _
   System.Diagnostics.DebuggerStepThroughAttribute(),  _
   System.ComponentModel.DesignerCategoryAttribute("code"),  _
   System.Xml.Serialization.XmlTypeAttribute([Namespace]:="Eltelix.AppFx.WebService.API.1"),  _
   System.Serializable()>  _
  Public Class SearchListGetTranslationReply
    
    ''' <summary>
    ''' Written as a child element, omitted when Nothing and left Nothing when absent.
    ''' </summary>
    Public Property Translation() As String
  End Class
  
  <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053"),  _
   System.Diagnostics.DebuggerStepThroughAttribute(),  _
   System.ComponentModel.DesignerCategoryAttribute("code"),  _
   System.Xml.Serialization.XmlTypeAttribute([Namespace]:="Eltelix.AppFx.WebService.API.1"),  _
   System.Serializable()>  _
  Public Class SearchListGetMetaDataReply
    
    ''' <summary>
    ''' These three objects are child elements; each is null when its element is missing from the
    ''' reply.
    ''' </summary>
    Public Property OutputDefinition() As SearchListOutputType
    
    Public Property FilterFormDefinition() As FormMetaData
    
    Public Property SearchListSpec() As SearchListSpec
    
    ''' <summary>
    ''' Both optional-field arrays use the item name "f"; only their wrapper element names tell them
    ''' apart.
    ''' </summary>
    <System.Xml.Serialization.XmlArrayItemAttribute("f")>  _
    Public Property OptionalOutputFields() As String()
    
    <System.Xml.Serialization.XmlArrayItemAttribute("f")>  _
    Public Property OptionalFilterFields() As String()
    
    ''' <summary>
    ''' The empty-string default is paired with a matching initializer, so "" is omitted on write
    ''' and a missing attribute reads back as "". Nothing is also omitted, so a value set to Nothing
    ''' returns as "" after a round trip. ImageKey, HelpKey and ExactMatchField below behave the
    ''' same way.
    ''' </summary>
    <System.Xml.Serialization.XmlAttributeAttribute(),  _
     System.ComponentModel.DefaultValueAttribute("")>  _
    Public Property QuickFindField() As String = ""
    
    ''' <summary>
    ''' No default is declared here, so a missing attribute leaves this Nothing rather than "".
    ''' </summary>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property SearchListName() As String
    
    <System.Xml.Serialization.XmlAttributeAttribute(),  _
     System.ComponentModel.DefaultValueAttribute("")>  _
    Public Property ImageKey() As String = ""
    
    <System.Xml.Serialization.XmlAttributeAttribute(),  _
     System.ComponentModel.DefaultValueAttribute("")>  _
    Public Property HelpKey() As String = ""
    
    <System.Xml.Serialization.XmlAttributeAttribute(),  _
     System.ComponentModel.DefaultValueAttribute("")>  _
    Public Property ExactMatchField() As String = ""
  End Class
  
  ''' <summary>
  ''' Shared shape used by the metadata reply's OutputDefinition, SearchListSpec.Output and
  ''' SearchListLookupView.Output.
  ''' </summary>
  <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053"),  _
   System.Diagnostics.DebuggerStepThroughAttribute(),  _
   System.ComponentModel.DesignerCategoryAttribute("code"),  _
   System.Xml.Serialization.XmlTypeAttribute([Namespace]:="bb_appfx_searchlist"),  _
   System.Serializable()>  _
  Public Class SearchListOutputType
    
    ''' <summary>
    ''' Items are written as &lt;OutputField&gt; elements; IsNullable False means null entries are
    ''' never emitted as nil elements.
    ''' </summary>
    <System.Xml.Serialization.XmlArrayItemAttribute("OutputField", IsNullable:=False)>  _
    Public Property OutputFields() As SearchListOutputFieldType()
    
    ''' <summary>
    ''' Written only when it differs from "ID", and a missing attribute reads back as "ID". For
    ''' example, "RECORDID" is written out, while "ID" is left out.
    ''' </summary>
    <System.Xml.Serialization.XmlAttributeAttribute(),  _
     System.ComponentModel.DefaultValueAttribute("ID")>  _
    Public Property PrimaryKeyField() As String = "ID"
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property TranslationField() As String
  End Class
  
  <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053"),  _
   System.Diagnostics.DebuggerStepThroughAttribute(),  _
   System.ComponentModel.DesignerCategoryAttribute("code"),  _
   System.Xml.Serialization.XmlTypeAttribute([Namespace]:="bb_appfx_searchlist"),  _
   System.Serializable()>  _
  Public Class SearchListOutputFieldType
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property FieldID() As String
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property Caption() As String
    
    ''' <summary>
    ''' Written only when True. A missing attribute reads as False.
    ''' </summary>
    <System.Xml.Serialization.XmlAttributeAttribute(),  _
     System.ComponentModel.DefaultValueAttribute(False)>  _
    Public Property IsHidden() As Boolean = False
    
    ''' <summary>
    ''' An enum with no default, so it is always written by member name. An attribute value that
    ''' names no member of FormFieldDataType makes deserialization throw InvalidOperationException.
    ''' </summary>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property DataType() As FormFieldDataType
    
    <System.Xml.Serialization.XmlAttributeAttribute(),  _
     System.ComponentModel.DefaultValueAttribute("")>  _
    Public Property CaptionResourceKey() As String = ""
    
    ''' <summary>
    ''' Serialized only while DisplaySequenceSpecified is True, and on read the flag becomes True
    ''' when the attribute is present. This separates a missing sequence from an explicit 0: with
    ''' the flag False, DisplaySequence = 3 is not written at all.
    ''' </summary>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property DisplaySequence() As Integer
    
    ''' <summary>
    ''' Ignored as data; XmlSerializer recognises the Specified suffix and uses it to gate
    ''' DisplaySequence. Callers must set it to True together with DisplaySequence, or the value is
    ''' dropped.
    ''' </summary>
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property DisplaySequenceSpecified() As Boolean
  End Class
  
  ''' <summary>
  ''' Inherits ID, Name, Description, Author and the dependency, security, tag and product lists
  ''' from CatalogBase, then adds the search-list members below.
  ''' </summary>
  <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053"),  _
   System.Diagnostics.DebuggerStepThroughAttribute(),  _
   System.ComponentModel.DesignerCategoryAttribute("code"),  _
   System.Xml.Serialization.XmlTypeAttribute([Namespace]:="bb_appfx_searchlist"),  _
   System.Serializable()>  _
  Public Class SearchListSpec
    Inherits CatalogBase
    
    Public Property ResourceFile() As ComponentIdentifier
    
    ''' <summary>
    ''' The element name chooses the runtime type: &lt;CLRSearchList&gt; yields
    ''' CLRCatalogImplementation and &lt;SPSearchList&gt; yields SPCatalogImplementation. On write,
    ''' the object's type selects the name, and a type outside these two or their known subclasses
    ''' makes serialization throw.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute("CLRSearchList", GetType(CLRCatalogImplementation)),  _
     System.Xml.Serialization.XmlElementAttribute("SPSearchList", GetType(SPCatalogImplementation))>  _
    Public Property Item() As Object
    
    ''' <summary>
    ''' This element is placed in the common-types namespace, unlike the rest of this type's
    ''' children.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute([Namespace]:="bb_appfx_commontypes")>  _
    Public Property FormMetaData() As FormMetaData
    
    ''' <summary>
    ''' The spec's own output definition; LookupView below carries a separate one for its view.
    ''' </summary>
    Public Property Output() As SearchListOutputType
    
    Public Property LookupView() As SearchListLookupView
    
    Public Property OptionalFields() As SearchListConfigurableOptions
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property RecordType() As String
    
    ''' <summary>
    ''' A Guid attribute, written on every serialization because it is a value type with no default.
    ''' </summary>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property TranslationFunctionID() As System.Guid
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property QuickFindCriteriaFieldID() As String
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property ExactMatchFieldID() As String
    
    <System.Xml.Serialization.XmlAttributeAttribute(),  _
     System.ComponentModel.DefaultValueAttribute("")>  _
    Public Property NameResourceKey() As String = ""
    
    ''' <summary>
    ''' Unlike the metadata reply's ImageKey, this one has no default. Nothing is omitted, but "" is
    ''' written as an empty attribute and stays "" on read.
    ''' </summary>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property ImageKey() As String
    
    <System.Xml.Serialization.XmlAttributeAttribute(),  _
     System.ComponentModel.DefaultValueAttribute("")>  _
    Public Property HelpKey() As String = ""
    
    ''' <summary>
    ''' Written only when True; a missing attribute means False.
    ''' </summary>
    <System.Xml.Serialization.XmlAttributeAttribute(),  _
     System.ComponentModel.DefaultValueAttribute(False)>  _
    Public Property NoSecurityRequired() As Boolean = False
    
    ''' <summary>
    ''' Written as a namespace-qualified attribute in the common-types namespace, so it carries a
    ''' prefix, while the other attributes here are unqualified.
    ''' </summary>
    <System.Xml.Serialization.XmlAttributeAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Qualified, [Namespace]:="bb_appfx_commontypes")>  _
    Public Property SecurityUIFolder() As String
    
    ''' <summary>
    ''' Defaults to True, so the attribute appears only when it is False, and a missing attribute
    ''' reads back as True.
    ''' </summary>
    <System.Xml.Serialization.XmlAttributeAttribute(),  _
     System.ComponentModel.DefaultValueAttribute(True)>  _
    Public Property SecurityUIDisplayFeature() As Boolean = True
  End Class
  
  ''' <summary>
  ''' XmlInclude lets an SPUpdateDataForm stand wherever this type is declared, such as
  ''' SearchListSpec.Item, and it is written with an xsi:type marker.
  ''' </summary>
  <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053"),  _
   System.Diagnostics.DebuggerStepThroughAttribute(),  _
   System.ComponentModel.DesignerCategoryAttribute("code"),  _
   System.Xml.Serialization.XmlTypeAttribute([Namespace]:="bb_appfx_commontypes"),  _
   System.Serializable(),  _
   System.Xml.Serialization.XmlInclude(GetType(SPUpdateDataForm))>  _
  Public Class SPCatalogImplementation
    
    ''' <summary>
    ''' The SQL text travels as element content, while SPName is an attribute.
    ''' </summary>
    Public Property CreateProcedureSQL() As String
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property SPName() As String
  End Class
  
  <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053"),  _
   System.Diagnostics.DebuggerStepThroughAttribute(),  _
   System.ComponentModel.DesignerCategoryAttribute("code"),  _
   System.Xml.Serialization.XmlTypeAttribute([Namespace]:="bb_appfx_commontypes"),  _
   System.Serializable()>  _
  Public Class SPUpdateDataForm
    Inherits SPCatalogImplementation
    
    ''' <summary>
    ''' A child element that is present only when this subtype is used. It is left Nothing when the
    ''' element is absent.
    ''' </summary>
    Public Property ExpectedDBExceptions() As ExpectedDBExceptions
  End Class
  
  <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053"),  _
   System.Diagnostics.DebuggerStepThroughAttribute(),  _
   System.ComponentModel.DesignerCategoryAttribute("code"),  _
   System.Xml.Serialization.XmlTypeAttribute([Namespace]:="bb_appfx_commontypes"),  _
   System.Serializable()>  _
  Public Class ExpectedDBExceptions
    
    ''' <summary>
    ''' The two lists are written under the item names Constraint and Exception; null entries are
    ''' not emitted as nil elements.
    ''' </summary>
    <System.Xml.Serialization.XmlArrayItemAttribute("Constraint", IsNullable:=False)>  _
    Public Property Constraints() As ConstraintDescriptor()
    
    <System.Xml.Serialization.XmlArrayItemAttribute("Exception", IsNullable:=False)>  _
    Public Property CustomExceptions() As CustomExceptionDescriptor()
  End Class
  
  <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053"),  _
   System.Diagnostics.DebuggerStepThroughAttribute(),  _
   System.ComponentModel.DesignerCategoryAttribute("code"),  _
   System.Xml.Serialization.XmlTypeAttribute([Namespace]:="bb_appfx_commontypes"),  _
   System.Serializable()>  _
  Public Class ConstraintDescriptor
    
    Public Property CustomErrorMsg() As String
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property Name() As String
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property Field() As String
    
    ''' <summary>
    ''' The ConstraintType enum member name is always written, because no default is declared.
    ''' </summary>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property Type() As ConstraintType
  End Class
  
  <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053"),  _
   System.Diagnostics.DebuggerStepThroughAttribute(),  _
   System.ComponentModel.DesignerCategoryAttribute("code"),  _
   System.Xml.Serialization.XmlTypeAttribute([Namespace]:="bb_appfx_commontypes"),  _
   System.Serializable()>  _
  Public Class CustomExceptionDescriptor
    
    Public Property CustomErrorMsg() As String
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property Field() As String
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property SearchText() As String
    
    ''' <summary>
    ''' Omitted when 0; a missing attribute reads back as 0.
    ''' </summary>
    <System.Xml.Serialization.XmlAttributeAttribute(),  _
     System.ComponentModel.DefaultValueAttribute(0)>  _
    Public Property ErrorCode() As Integer = 0
  End Class
  
  <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053"),  _
   System.Diagnostics.DebuggerStepThroughAttribute(),  _
   System.ComponentModel.DesignerCategoryAttribute("code"),  _
   System.Xml.Serialization.XmlTypeAttribute([Namespace]:="bb_appfx_searchlist"),  _
   System.Serializable()>  _
  Public Class SearchListLookupView
    
    ''' <summary>
    ''' The view SQL is element text; ViewName and IsExternalView are attributes on the same
    ''' element.
    ''' </summary>
    Public Property ViewSQL() As String
    
    Public Property Output() As SearchListOutputType
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property ViewName() As String
    
    ''' <summary>
    ''' Written only when True; absent means False.
    ''' </summary>
    <System.Xml.Serialization.XmlAttributeAttribute(),  _
     System.ComponentModel.DefaultValueAttribute(False)>  _
    Public Property IsExternalView() As Boolean = False
  End Class
  
  <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053"),  _
   System.Diagnostics.DebuggerStepThroughAttribute(),  _
   System.ComponentModel.DesignerCategoryAttribute("code"),  _
   System.Xml.Serialization.XmlTypeAttribute([Namespace]:="bb_appfx_searchlist"),  _
   System.Serializable()>  _
  Public Class SearchListConfigurableOptions
    
    ''' <summary>
    ''' Plain field-ID strings, listed under FilterFieldID and OutputFieldID item names
    ''' respectively.
    ''' </summary>
    <System.Xml.Serialization.XmlArrayItemAttribute("FilterFieldID", IsNullable:=False)>  _
    Public Property FilterFields() As String()
    
    <System.Xml.Serialization.XmlArrayItemAttribute("OutputFieldID", IsNullable:=False)>  _
    Public Property OutputFields() As String()
  End Class
  
  ''' <summary>
  ''' Abstract base that cannot be instantiated, so reading a property declared as CatalogBase needs
  ''' an xsi:type naming one of the included subclasses. A subclass not listed here cannot be
  ''' serialized through a CatalogBase-typed member.
  ''' </summary>
  <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053"),  _
   System.Diagnostics.DebuggerStepThroughAttribute(),  _
   System.ComponentModel.DesignerCategoryAttribute("code"),  _
   System.Xml.Serialization.XmlTypeAttribute([Namespace]:="bb_appfx_commontypes"),  _
   System.Serializable(),  _
   System.Xml.Serialization.XmlInclude(GetType(QueryViewSpecExtension)),  _
   System.Xml.Serialization.XmlInclude(GetType(ViewDataFormTemplateSpec)),  _
   System.Xml.Serialization.XmlInclude(GetType(SystemPrivilegeSpec)),  _
   System.Xml.Serialization.XmlInclude(GetType(FlashDashSpec)),  _
   System.Xml.Serialization.XmlInclude(GetType(MergeTaskSpec)),  _
   System.Xml.Serialization.XmlInclude(GetType(SQLStoredProcedureSpec)),  _
   System.Xml.Serialization.XmlInclude(GetType(SmartFieldSpec)),  _
   System.Xml.Serialization.XmlInclude(GetType(BatchTypeSpec)),  _
   System.Xml.Serialization.XmlInclude(GetType(SmartQuerySpec)),  _
   System.Xml.Serialization.XmlInclude(GetType(SearchListSpec)),  _
   System.Xml.Serialization.XmlInclude(GetType(QueryViewSpec)),  _
   System.Xml.Serialization.XmlInclude(GetType(PageDefinitionSpec)),  _
   System.Xml.Serialization.XmlInclude(GetType(ReportSpec)),  _
   System.Xml.Serialization.XmlInclude(GetType(DataListSpec)),  _
   System.Xml.Serialization.XmlInclude(GetType(KpiSpec)),  _
   System.Xml.Serialization.XmlInclude(GetType(TableSpecExtension)),  _
   System.Xml.Serialization.XmlInclude(GetType(TableSpec)),  _
   System.Xml.Serialization.XmlInclude(GetType(RecordOperationSpec)),  _
   System.Xml.Serialization.XmlInclude(GetType(EditDataFormTemplateSpec)),  _
   System.Xml.Serialization.XmlInclude(GetType(BusinessProcessSpec)),  _
   System.Xml.Serialization.XmlInclude(GetType(GlobalChangeSpec)),  _
   System.Xml.Serialization.XmlInclude(GetType(WebDashboardPageSpec)),  _
   System.Xml.Serialization.XmlInclude(GetType(CodeTableSpec)),  _
   System.Xml.Serialization.XmlInclude(GetType(SQLFunctionSpec)),  _
   System.Xml.Serialization.XmlInclude(GetType(AddDataFormTemplateSpec)),  _
   System.Xml.Serialization.XmlInclude(GetType(TranslationFunctionSpec)),  _
   System.Xml.Serialization.XmlInclude(GetType(PackageSpec)),  _
   System.Xml.Serialization.XmlInclude(GetType(IDMapperSpec)),  _
   System.Xml.Serialization.XmlInclude(GetType(TaskSpec)),  _
   System.Xml.Serialization.XmlInclude(GetType(FunctionalAreaSpec)),  _
   System.Xml.Serialization.XmlInclude(GetType(SimpleDataListSpec))>  _
  Public MustInherit Class CatalogBase
    
    ''' <summary>
    ''' Items are named Dependency; a Nothing list writes no wrapper element.
    ''' </summary>
    <System.Xml.Serialization.XmlArrayItemAttribute("Dependency", IsNullable:=False)>  _
    Public Property DependencyList() As SpecDependency()
    
    ''' <summary>
    ''' No item name is given, so items take the element name of their type.
    ''' </summary>
    <System.Xml.Serialization.XmlArrayItemAttribute(IsNullable:=False)>  _
    Public Property ImpliedSecurityList() As ImpliedSecurity()
    
    Public Property MetaTags() As MetaTags
    
    Public Property InstalledProductList() As InstalledProductsType
    
    ''' <summary>
    ''' A Guid attribute written on every serialization; the other attributes below are omitted when
    ''' Nothing.
    ''' </summary>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property ID() As System.Guid
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property Name() As String
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property Description() As String
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property Author() As String
  End Class
  
End Namespace
