' Holds plain data classes that XmlSerializer maps to and from page-definition XML. Each class is
' a bag of properties over private backing fields, with no logic beyond storing values and seeding
' a few constructor defaults. Guid and string properties marked as attributes become XML
' attributes, and properties typed as another class here become nested child elements. The
' Object-typed Item properties hold one of several listed classes: the element name picks the
' class on read, and the runtime type picks the element name on write. Constructors seed the same
' values that the DefaultValue attributes declare, so an attribute left out on write reads back
' unchanged.
Option Strict Off
Option Explicit On

Imports System
Imports System.ComponentModel
Imports System.Diagnostics
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization


Namespace NonprofitCentralServiceProxy
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="bb_appfx_pagedefinition")>  _
    Partial Public Class RemoveActionGroupActionDescriptor
        
        ''' <summary>
        ''' Guid is a value type, so this field can never be Nothing; with no companion Specified
        ''' flag, XmlSerializer writes the ActionID attribute on every serialization of this class.
        ''' </summary>
        Private actionIDField As System.Guid
        
        ''' <summary>
        ''' The attribute form puts the ID on the element's start tag rather than in a child
        ''' element; on read the attribute text is parsed as a Guid, and text not in a Guid format
        ''' makes deserialization fail instead of leaving the field at its default.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property ActionID() As System.Guid
            Get
                Return Me.actionIDField
            End Get
            Set
                ' The setter stores whatever Guid arrives, with no check here against any existing
                ' action.
                Me.actionIDField = value
            End Set
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="bb_appfx_pagedefinition")>  _
    Partial Public Class RemoveCLRActionDescriptor
        
        ''' <summary>
        ''' Same ActionID pattern as the class above; this class adds two string attributes beside
        ''' it.
        ''' </summary>
        Private actionIDField As System.Guid
        
        ''' <summary>
        ''' Being a reference type, this string may be Nothing; XmlSerializer then writes no
        ''' AssemblyName attribute, and reading an element that lacks the attribute leaves it
        ''' Nothing.
        ''' </summary>
        Private assemblyNameField As String
        
        ''' <summary>
        ''' ClassName follows the same rule that Nothing means omitted; the two strings are stored
        ''' as given and are not checked against each other or resolved to a type here.
        ''' </summary>
        Private classNameField As String
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property ActionID() As System.Guid
            Get
                Return Me.actionIDField
            End Get
            Set
                Me.actionIDField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property AssemblyName() As String
            Get
                Return Me.assemblyNameField
            End Get
            Set
                ' Stored verbatim with no trimming, casing or format check, so whitespace or case
                ' in the XML text survives a round trip.
                Me.assemblyNameField = value
            End Set
        End Property
        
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
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="bb_appfx_pagedefinition")>  _
    Partial Public Class RemoveRecordOperationActionDescriptor
        
        ''' <summary>
        ''' Each instance carries two Guid attributes, ActionID and RecordOperationID, and both are
        ''' always written because Guids have no null state.
        ''' </summary>
        Private actionIDField As System.Guid
        
        Private recordOperationIDField As System.Guid
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property ActionID() As System.Guid
            Get
                Return Me.actionIDField
            End Get
            Set
                Me.actionIDField = value
            End Set
        End Property
        
        ''' <summary>
        ''' RecordOperationID is independent of ActionID: nothing here requires the pair to be
        ''' distinct or related, and the setters can be called in either order.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property RecordOperationID() As System.Guid
            Get
                Return Me.recordOperationIDField
            End Get
            Set
                Me.recordOperationIDField = value
            End Set
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="bb_appfx_pagedefinition")>  _
    Partial Public Class RemoveAddDataFormActionDescriptor
        
        ''' <summary>
        ''' Like its siblings, this class pairs the common ActionID attribute with one extra Guid,
        ''' here DataFormID.
        ''' </summary>
        Private actionIDField As System.Guid
        
        Private dataFormIDField As System.Guid
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property ActionID() As System.Guid
            Get
                Return Me.actionIDField
            End Get
            Set
                Me.actionIDField = value
            End Set
        End Property
        
        ''' <summary>
        ''' DataFormID serializes as its own attribute, so an element for this class is a start tag
        ''' with ActionID and DataFormID attributes and no children.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property DataFormID() As System.Guid
            Get
                Return Me.dataFormIDField
            End Get
            Set
                Me.dataFormIDField = value
            End Set
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="bb_appfx_pagedefinition")>  _
    Partial Public Class RemoveShowDataFormActionDescriptor
        
        ''' <summary>
        ''' Identical in shape to RemoveAddDataFormActionDescriptor, but it is a separate .NET type,
        ''' so code typed against one does not accept the other.
        ''' </summary>
        Private actionIDField As System.Guid
        
        Private dataFormIDField As System.Guid
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property ActionID() As System.Guid
            Get
                Return Me.actionIDField
            End Get
            Set
                Me.actionIDField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property DataFormID() As System.Guid
            Get
                Return Me.dataFormIDField
            End Get
            Set
                Me.dataFormIDField = value
            End Set
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="bb_appfx_pagedefinition")>  _
    Partial Public Class RemoveShowPageActionDescriptor
        
        Private actionIDField As System.Guid
        
        Private pageIDField As System.Guid
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property ActionID() As System.Guid
            Get
                Return Me.actionIDField
            End Get
            Set
                Me.actionIDField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Like every Guid attribute in this file, PageID is read and written in the standard Guid
        ''' text form; XmlSerializer handles the conversion, so no parsing code is needed here.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property PageID() As System.Guid
            Get
                Return Me.pageIDField
            End Get
            Set
                Me.pageIDField = value
            End Set
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="bb_appfx_pagedefinition")>  _
    Partial Public Class RemoveShowReportActionDescriptor
        
        ''' <summary>
        ''' ReportID joins ActionID in the same two-attribute layout.
        ''' </summary>
        Private actionIDField As System.Guid
        
        Private reportIDField As System.Guid
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property ActionID() As System.Guid
            Get
                Return Me.actionIDField
            End Get
            Set
                Me.actionIDField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property ReportID() As System.Guid
            Get
                Return Me.reportIDField
            End Get
            Set
                Me.reportIDField = value
            End Set
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="bb_appfx_pagedefinition")>  _
    Partial Public Class RemoveStartBusinessProcessActionDescriptor
        
        ''' <summary>
        ''' The last of the removal classes with the two-Guid layout; BusinessProcessID is its extra
        ''' attribute.
        ''' </summary>
        Private actionIDField As System.Guid
        
        Private businessProcessIDField As System.Guid
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property ActionID() As System.Guid
            Get
                Return Me.actionIDField
            End Get
            Set
                Me.actionIDField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Without a Specified companion like PreviousDataFormIDSpecified further down,
        ''' XmlSerializer has no way to leave this attribute out, so it appears on every write.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property BusinessProcessID() As System.Guid
            Get
                Return Me.businessProcessIDField
            End Get
            Set
                Me.businessProcessIDField = value
            End Set
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="bb_appfx_pagedefinition")>  _
    Partial Public Class AlterDashboardSectionDescriptor
        
        ''' <summary>
        ''' AlterActions has no XmlAttribute marker, so it becomes a child element named after the
        ''' property; when the field is Nothing no such child is written, and reading an element
        ''' without one leaves it Nothing.
        ''' </summary>
        Private alterActionsField As AlterActionsDescriptor
        
        Private sectionIDField As System.Guid
        
        Private dashboardIDField As System.Guid
        
        ''' <summary>
        ''' Readers of this property must allow for Nothing, because no constructor here creates an
        ''' AlterActionsDescriptor by default.
        ''' </summary>
        Public Property AlterActions() As AlterActionsDescriptor
            Get
                Return Me.alterActionsField
            End Get
            Set
                Me.alterActionsField = value
            End Set
        End Property
        
        ''' <summary>
        ''' SectionID and DashboardID sit as attributes on the same element as the optional
        ''' AlterActions child, so one element carries both Guid keys and the nested changes.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property SectionID() As System.Guid
            Get
                Return Me.sectionIDField
            End Get
            Set
                Me.sectionIDField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property DashboardID() As System.Guid
            Get
                Return Me.dashboardIDField
            End Get
            Set
                Me.dashboardIDField = value
            End Set
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="bb_appfx_pagedefinition")>  _
    Partial Public Class AlterDataFormSectionDescriptor
        
        ''' <summary>
        ''' Three optional child elements follow; any mix of them may be present, because each is a
        ''' separate nullable reference and nothing here requires at least one to be set.
        ''' </summary>
        Private replaceDataFormField As ReplaceDataFormDescriptor
        
        Private alterActionsField As AlterActionsDescriptor
        
        Private alterSectionContextField As AlterSectionContextDescriptor
        
        Private sectionIDField As System.Guid
        
        Private dataFormIDField As System.Guid
        
        ''' <summary>
        ''' ReplaceDataForm wraps a single NewDataFormID attribute in its own element, so replacing
        ''' the form takes a child object rather than a plain Guid property on this class.
        ''' </summary>
        Public Property ReplaceDataForm() As ReplaceDataFormDescriptor
            Get
                Return Me.replaceDataFormField
            End Get
            Set
                Me.replaceDataFormField = value
            End Set
        End Property
        
        Public Property AlterActions() As AlterActionsDescriptor
            Get
                Return Me.alterActionsField
            End Get
            Set
                Me.alterActionsField = value
            End Set
        End Property
        
        ''' <summary>
        ''' This adds a second level of wrapping: the property holds an
        ''' AlterSectionContextDescriptor, whose SectionContext in turn holds the choice element, so
        ''' one context value takes three nested elements.
        ''' </summary>
        Public Property AlterSectionContext() As AlterSectionContextDescriptor
            Get
                Return Me.alterSectionContextField
            End Get
            Set
                Me.alterSectionContextField = value
            End Set
        End Property
        
        ''' <summary>
        ''' As in the dashboard variant, the two Guid keys are attributes while the optional changes
        ''' sit in child elements.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property SectionID() As System.Guid
            Get
                Return Me.sectionIDField
            End Get
            Set
                Me.sectionIDField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property DataFormID() As System.Guid
            Get
                Return Me.dataFormIDField
            End Get
            Set
                Me.dataFormIDField = value
            End Set
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="bb_appfx_pagedefinition")>  _
    Partial Public Class ReplaceDataFormDescriptor
        
        ''' <summary>
        ''' The only member of this class; an element for it carries one NewDataFormID attribute and
        ''' no content.
        ''' </summary>
        Private newDataFormIDField As System.Guid
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property NewDataFormID() As System.Guid
            Get
                Return Me.newDataFormIDField
            End Get
            Set
                Me.newDataFormIDField = value
            End Set
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="bb_appfx_pagedefinition")>  _
    Partial Public Class AlterSectionContextDescriptor
        
        ''' <summary>
        ''' The property below shares its name with its type, which Visual Basic resolves by
        ''' context; XmlSerializer names the child element SectionContext after the property.
        ''' </summary>
        Private sectionContextField As SectionContext
        
        Public Property SectionContext() As SectionContext
            Get
                Return Me.sectionContextField
            End Get
            Set
                Me.sectionContextField = value
            End Set
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="bb_appfx_commontypes")>  _
    Partial Public Class SectionContext
        
        ''' <summary>
        ''' Holds one of three classes listed on the property below; it is typed as Object, so the
        ''' serializer rather than the compiler enforces the allowed set. This class is the only one
        ''' here mapped to the bb_appfx_commontypes namespace, so that string must keep matching the
        ''' documents that use it.
        ''' </summary>
        Private itemField As Object
        
        ''' <summary>
        ''' The element name decides the runtime type: a PageContextID child yields a PageContext,
        ''' an Expression child yields an ExpressionContext, and a PageExpressionField child yields
        ''' a PageExpressionFieldContext. On write the mapping runs backwards from the object's
        ''' type, and an object of any class not listed makes serialization throw an
        ''' InvalidOperationException. The element name PageContextID differs from the class name
        ''' PageContext, so each pair must stay in step with the XML.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("PageContextID", GetType(PageContext)),  _
         System.Xml.Serialization.XmlElementAttribute("Expression", GetType(ExpressionContext)),  _
         System.Xml.Serialization.XmlElementAttribute("PageExpressionField", GetType(PageExpressionFieldContext))>  _
        Public Property Item() As Object
            Get
                Return Me.itemField
            End Get
            Set
                ' The setter takes any Object without a type check, so a wrong type goes unnoticed
                ' until the object is serialized.
                Me.itemField = value
            End Set
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="bb_appfx_pagedefinition")>  _
    Partial Public Class AlterDataListSectionDescriptor
        
        ''' <summary>
        ''' The data-list variant has four optional child elements, one more than the data-form
        ''' variant: AlterRenderStyle.
        ''' </summary>
        Private replaceDataListField As ReplaceDataListDescriptor
        
        Private alterActionsField As AlterActionsDescriptor
        
        Private alterRenderStyleField As AlterRenderStyleDescriptor
        
        Private alterSectionContextField As AlterSectionContextDescriptor
        
        Private sectionIDField As System.Guid
        
        Private dataListIDField As System.Guid
        
        ''' <summary>
        ''' ReplaceDataList carries only NewDataListID, in the same way that ReplaceDataForm carries
        ''' only NewDataFormID.
        ''' </summary>
        Public Property ReplaceDataList() As ReplaceDataListDescriptor
            Get
                Return Me.replaceDataListField
            End Get
            Set
                Me.replaceDataListField = value
            End Set
        End Property
        
        Public Property AlterActions() As AlterActionsDescriptor
            Get
                Return Me.alterActionsField
            End Get
            Set
                Me.alterActionsField = value
            End Set
        End Property
        
        ''' <summary>
        ''' AlterRenderStyle holds one choice between two replacement kinds, so a single
        ''' AlterRenderStyleDescriptor changes either the detail form or the render style, never
        ''' both.
        ''' </summary>
        Public Property AlterRenderStyle() As AlterRenderStyleDescriptor
            Get
                Return Me.alterRenderStyleField
            End Get
            Set
                Me.alterRenderStyleField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Uses the same AlterSectionContextDescriptor type as the data-form variant, so both
        ''' section kinds accept identical context XML.
        ''' </summary>
        Public Property AlterSectionContext() As AlterSectionContextDescriptor
            Get
                Return Me.alterSectionContextField
            End Get
            Set
                Me.alterSectionContextField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property SectionID() As System.Guid
            Get
                Return Me.sectionIDField
            End Get
            Set
                Me.sectionIDField = value
            End Set
        End Property
        
        ''' <summary>
        ''' DataListID and SectionID are both Guid attributes and, like every other Guid here, are
        ''' emitted on every write.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property DataListID() As System.Guid
            Get
                Return Me.dataListIDField
            End Get
            Set
                Me.dataListIDField = value
            End Set
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="bb_appfx_pagedefinition")>  _
    Partial Public Class ReplaceDataListDescriptor
        
        ''' <summary>
        ''' One Guid attribute, NewDataListID, is the whole payload of this element.
        ''' </summary>
        Private newDataListIDField As System.Guid
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property NewDataListID() As System.Guid
            Get
                Return Me.newDataListIDField
            End Get
            Set
                Me.newDataListIDField = value
            End Set
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="bb_appfx_pagedefinition")>  _
    Partial Public Class AlterRenderStyleDescriptor
        
        ''' <summary>
        ''' Holds either a ReplaceDataListDetailViewFormDescriptor or a
        ''' ReplaceRenderStyleDescriptor; because it is a single Object, setting one replaces the
        ''' other.
        ''' </summary>
        Private itemField As Object
        
        ''' <summary>
        ''' For example, an Item holding a ReplaceRenderStyleDescriptor is written as a
        ''' ReplaceRenderStyle child, and reading a ReplaceDetailViewForm child produces a
        ''' ReplaceDataListDetailViewFormDescriptor; here too the element names differ from the
        ''' class names.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("ReplaceDetailViewForm", GetType(ReplaceDataListDetailViewFormDescriptor)),  _
         System.Xml.Serialization.XmlElementAttribute("ReplaceRenderStyle", GetType(ReplaceRenderStyleDescriptor))>  _
        Public Property Item() As Object
            Get
                Return Me.itemField
            End Get
            Set
                Me.itemField = value
            End Set
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="bb_appfx_pagedefinition")>  _
    Partial Public Class ReplaceDataListDetailViewFormDescriptor
        
        ''' <summary>
        ''' PreviousHeaderCaption and the other string attributes are omitted when Nothing and stay
        ''' Nothing when absent, so every string member here is optional in the XML.
        ''' </summary>
        Private previousHeaderCaptionField As String
        
        ''' <summary>
        ''' A Guid cannot be Nothing, so this attribute is made optional by the flag field that
        ''' follows, not by its value.
        ''' </summary>
        Private previousDataFormIDField As System.Guid
        
        ''' <summary>
        ''' XmlSerializer reads this companion flag through PreviousDataFormIDSpecified: False
        ''' suppresses the PreviousDataFormID attribute on write, and on read the serializer sets it
        ''' True when the attribute is present.
        ''' </summary>
        Private previousDataFormIDFieldSpecified As Boolean
        
        Private newDataFormIDField As System.Guid
        
        Private newHeaderCaptionField As String
        
        Private newHeaderCaptionResourceKeyField As String
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property PreviousHeaderCaption() As String
            Get
                Return Me.previousHeaderCaptionField
            End Get
            Set
                Me.previousHeaderCaptionField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Setting this property alone does not get it written: a caller who assigns
        ''' PreviousDataFormID must also set PreviousDataFormIDSpecified to True, or the value is
        ''' left out of the XML.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property PreviousDataFormID() As System.Guid
            Get
                Return Me.previousDataFormIDField
            End Get
            Set
                Me.previousDataFormIDField = value
            End Set
        End Property
        
        ''' <summary>
        ''' XmlIgnore keeps the flag itself out of the XML, while the serializer still pairs it with
        ''' PreviousDataFormID through the name-plus-Specified pattern, so renaming either property
        ''' breaks the pairing. Trace: with the flag False and any Guid set, no attribute is
        ''' written; with the flag True, PreviousDataFormID is written.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property PreviousDataFormIDSpecified() As Boolean
            Get
                Return Me.previousDataFormIDFieldSpecified
            End Get
            Set
                Me.previousDataFormIDFieldSpecified = value
            End Set
        End Property
        
        ''' <summary>
        ''' NewDataFormID has no Specified flag, so unlike PreviousDataFormID it is written every
        ''' time.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property NewDataFormID() As System.Guid
            Get
                Return Me.newDataFormIDField
            End Get
            Set
                Me.newDataFormIDField = value
            End Set
        End Property
        
        ''' <summary>
        ''' NewHeaderCaption and NewHeaderCaptionResourceKey are independent attributes; nothing
        ''' here chooses between them or requires either one.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property NewHeaderCaption() As String
            Get
                Return Me.newHeaderCaptionField
            End Get
            Set
                Me.newHeaderCaptionField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property NewHeaderCaptionResourceKey() As String
            Get
                Return Me.newHeaderCaptionResourceKeyField
            End Get
            Set
                Me.newHeaderCaptionResourceKeyField = value
            End Set
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="bb_appfx_pagedefinition")>  _
    Partial Public Class ReplaceRenderStyleDescriptor
        
        ''' <summary>
        ''' RenderStyle is a child element whose content is itself a choice wrapper, so a
        ''' replacement reads as ReplaceRenderStyle, then RenderStyle, then one of the four view
        ''' elements.
        ''' </summary>
        Private renderStyleField As DataListRenderStyleType
        
        Public Property RenderStyle() As DataListRenderStyleType
            Get
                Return Me.renderStyleField
            End Get
            Set
                Me.renderStyleField = value
            End Set
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="bb_appfx_pagedefinition")>  _
    Partial Public Class DataListRenderStyleType
        
        ''' <summary>
        ''' Holds one of the four view classes listed below, or Nothing, in which case the
        ''' RenderStyle element is written with no child.
        ''' </summary>
        Private itemField As Object
        
        ''' <summary>
        ''' The element names RepeaterView, StandardView, GroupedView and RelationalView each map to
        ''' the class of the same stem followed by DataListRenderStyle; reading GroupedView, for
        ''' example, produces a GroupedViewDataListRenderStyle.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("RepeaterView", GetType(RepeaterViewDataListRenderStyle)),  _
         System.Xml.Serialization.XmlElementAttribute("StandardView", GetType(StandardViewDataListRenderStyle)),  _
         System.Xml.Serialization.XmlElementAttribute("GroupedView", GetType(GroupedViewDataListRenderStyle)),  _
         System.Xml.Serialization.XmlElementAttribute("RelationalView", GetType(RelationalViewDataListRenderStyle))>  _
        Public Property Item() As Object
            Get
                Return Me.itemField
            End Get
            Set
                Me.itemField = value
            End Set
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="bb_appfx_pagedefinition")>  _
    Partial Public Class GroupedViewDataListRenderStyle
        
        ''' <summary>
        ''' An array rather than a list, so adding a group means assigning a whole new array; on
        ''' read the serializer builds the array itself.
        ''' </summary>
        Private groupsField() As DataListGroupType
        
        Private detailViewFormField As DetailViewForm
        
        Private legendField As Legend
        
        ''' <summary>
        ''' XmlArrayItem makes Groups a wrapper element whose entries are named Group, so two groups
        ''' are written as a Groups element holding two Group elements, each with ColumnName and,
        ''' only when true, Default. A Nothing array writes no Groups element at all.
        ''' </summary>
        <System.Xml.Serialization.XmlArrayItemAttribute("Group", IsNullable:=false)>  _
        Public Property Groups() As DataListGroupType()
            Get
                Return Me.groupsField
            End Get
            Set
                Me.groupsField = value
            End Set
        End Property
        
        ''' <summary>
        ''' DetailViewForm and Legend are optional child elements; the relational and standard
        ''' styles declare properties of these same two types.
        ''' </summary>
        Public Property DetailViewForm() As DetailViewForm
            Get
                Return Me.detailViewFormField
            End Get
            Set
                Me.detailViewFormField = value
            End Set
        End Property
        
        Public Property Legend() As Legend
            Get
                Return Me.legendField
            End Get
            Set
                Me.legendField = value
            End Set
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="bb_appfx_pagedefinition")>  _
    Partial Public Class DataListGroupType
        
        ''' <summary>
        ''' ColumnName is a free string attribute; nothing here checks its content.
        ''' </summary>
        Private columnNameField As String
        
        ''' <summary>
        ''' Defaults to False both through the constructor and through the DefaultValue attribute
        ''' below; the two must agree for omitted attributes to read back as written.
        ''' </summary>
        Private defaultField As Boolean
        
        ''' <summary>
        ''' Sets defaultField explicitly to match DefaultValue(false) on [Default], so an element
        ''' written without a Default attribute deserializes to False.
        ''' </summary>
        Public Sub New()
            MyBase.New
            Me.defaultField = false
        End Sub
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property ColumnName() As String
            Get
                Return Me.columnNameField
            End Get
            Set
                Me.columnNameField = value
            End Set
        End Property
        
        ''' <summary>
        ''' The brackets escape Default, a Visual Basic keyword. With DefaultValue(false),
        ''' XmlSerializer writes Default only when it is True, so one group flagged True shows the
        ''' attribute and every other group shows none.
        ''' </summary>
        <System.ComponentModel.DefaultValueAttribute(false),  _
         System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property [Default]() As Boolean
            Get
                Return Me.defaultField
            End Get
            Set
                Me.defaultField = value
            End Set
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="bb_appfx_pagedefinition")>  _
    Partial Public Class DetailViewForm
        
        ''' <summary>
        ''' ViewDataFormID is a string rather than a Guid, so the serializer copies its text
        ''' unparsed and does not reject a malformed value at read time.
        ''' </summary>
        Private viewDataFormIDField As String
        
        ''' <summary>
        ''' The name ends in FieldField because the property it backs is itself called
        ''' RecordIDField.
        ''' </summary>
        Private recordIDFieldField As String
        
        Private headerCaptionField As String
        
        Private headerCaptionResourceKeyField As String
        
        Private dockStyleField As DataListDetailDockStyle
        
        ''' <summary>
        ''' Seeds each defaulted member with exactly the value its DefaultValue attribute names, so
        ''' omitted attributes and fresh objects agree. For example, a form whose RecordIDField is
        ''' still ID and whose DockStyle is still Bottom is written without those two attributes,
        ''' and reading that element back restores ID and Bottom from this constructor.
        ''' </summary>
        Public Sub New()
            MyBase.New
            Me.recordIDFieldField = "ID"
            Me.headerCaptionField = ""
            Me.headerCaptionResourceKeyField = ""
            ' If this default changed without DefaultValue on DockStyle changing too, a Bottom
            ' value would be omitted on write yet read back as the new default.
            Me.dockStyleField = DataListDetailDockStyle.Bottom
        End Sub
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property ViewDataFormID() As String
            Get
                Return Me.viewDataFormIDField
            End Get
            Set
                Me.viewDataFormIDField = value
            End Set
        End Property
        
        ''' <summary>
        ''' DefaultValue("ID") suppresses the attribute while the value equals ID; a Nothing value
        ''' is omitted as well, and any other string is written.
        ''' </summary>
        <System.ComponentModel.DefaultValueAttribute("ID"),  _
         System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property RecordIDField() As String
            Get
                Return Me.recordIDFieldField
            End Get
            Set
                Me.recordIDFieldField = value
            End Set
        End Property
        
        ''' <summary>
        ''' HeaderCaption and HeaderCaptionResourceKey both start as the empty string and are
        ''' omitted on write while they still equal it.
        ''' </summary>
        <System.ComponentModel.DefaultValueAttribute(""),  _
         System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property HeaderCaption() As String
            Get
                Return Me.headerCaptionField
            End Get
            Set
                Me.headerCaptionField = value
            End Set
        End Property
        
        <System.ComponentModel.DefaultValueAttribute(""),  _
         System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property HeaderCaptionResourceKey() As String
            Get
                Return Me.headerCaptionResourceKeyField
            End Get
            Set
                Me.headerCaptionResourceKeyField = value
            End Set
        End Property
        
        ''' <summary>
        ''' The enum is written as an attribute by member name, and only when it differs from
        ''' Bottom.
        ''' </summary>
        <System.ComponentModel.DefaultValueAttribute(DataListDetailDockStyle.Bottom),  _
         System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property DockStyle() As DataListDetailDockStyle
            Get
                Return Me.dockStyleField
            End Get
            Set
                Me.dockStyleField = value
            End Set
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="bb_appfx_pagedefinition")>  _
    Partial Public Class Legend
        
        ''' <summary>
        ''' An array of expressions, serialized under a LegendExpressionList wrapper element.
        ''' </summary>
        Private legendExpressionListField() As LegendExpression
        
        ''' <summary>
        ''' XmlArrayItem gives no element name here, so each entry is written as an element named
        ''' after its type, LegendExpression.
        ''' </summary>
        <System.Xml.Serialization.XmlArrayItem(IsNullable:=false)>  _
        Public Property LegendExpressionList() As LegendExpression()
            Get
                Return Me.legendExpressionListField
            End Get
            Set
                Me.legendExpressionListField = value
            End Set
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="bb_appfx_pagedefinition")>  _
    Partial Public Class LegendExpression
        
        ''' <summary>
        ''' ID, ForeColor, Bold and Italics are attributes, while Value becomes the element's text
        ''' content.
        ''' </summary>
        Private idField As System.Guid
        
        ''' <summary>
        ''' ForeColor is kept as a plain string with no colour parsing in this class, so any text in
        ''' the XML is accepted.
        ''' </summary>
        Private foreColorField As String
        
        Private boldField As Boolean
        
        Private italicsField As Boolean
        
        Private valueField As String
        
        ''' <summary>
        ''' Sets Bold and Italics to False to match their DefaultValue attributes, so an entry
        ''' written without them reads back with both False.
        ''' </summary>
        Public Sub New()
            MyBase.New
            Me.boldField = false
            Me.italicsField = false
        End Sub
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property ID() As System.Guid
            Get
                Return Me.idField
            End Get
            Set
                Me.idField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property ForeColor() As String
            Get
                Return Me.foreColorField
            End Get
            Set
                Me.foreColorField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Written only when True; an entry with Bold set and Italics clear carries only the Bold
        ''' attribute.
        ''' </summary>
        <System.ComponentModel.DefaultValueAttribute(false),  _
         System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property Bold() As Boolean
            Get
                Return Me.boldField
            End Get
            Set
                Me.boldField = value
            End Set
        End Property
        
        <System.ComponentModel.DefaultValueAttribute(false),  _
         System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property Italics() As Boolean
            Get
                Return Me.italicsField
            End Get
            Set
                Me.italicsField = value
            End Set
        End Property
        
        ''' <summary>
        ''' XmlText places Value between the start and end tags instead of in an attribute; a
        ''' Nothing value yields an element with no text.
        ''' </summary>
        <System.Xml.Serialization.XmlTextAttribute()>  _
        Public Property Value() As String
            Get
                Return Me.valueField
            End Get
            Set
                Me.valueField = value
            End Set
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="bb_appfx_pagedefinition")>  _
    Partial Public Class RelationalViewDataListRenderStyle
        
        ''' <summary>
        ''' Shares the DetailViewForm and Legend children with the other render styles and adds four
        ''' attributes of its own.
        ''' </summary>
        Private detailViewFormField As DetailViewForm
        
        Private legendField As Legend
        
        ''' <summary>
        ''' IDField and ParentField get no constructor default and no DefaultValue, so they stay
        ''' Nothing until set and are omitted from the XML while Nothing.
        ''' </summary>
        Private iDFieldField As String
        
        Private parentFieldField As String
        
        ''' <summary>
        ''' SequenceField and AutoSize are set in the constructor below to the same values their
        ''' DefaultValue attributes declare.
        ''' </summary>
        Private sequenceFieldField As String
        
        Private autoSizeField As Boolean
        
        ''' <summary>
        ''' Initializing these two fields keeps fresh objects identical to deserialized ones that
        ''' lack those attributes: both end with an empty SequenceField and AutoSize False.
        ''' </summary>
        Public Sub New()
            MyBase.New
            Me.sequenceFieldField = ""
            Me.autoSizeField = false
        End Sub
        
        Public Property DetailViewForm() As DetailViewForm
            Get
                Return Me.detailViewFormField
            End Get
            Set
                Me.detailViewFormField = value
            End Set
        End Property
        
        Public Property Legend() As Legend
            Get
                Return Me.legendField
            End Get
            Set
                Me.legendField = value
            End Set
        End Property
        
        ''' <summary>
        ''' The property is named IDField over a field named iDFieldField; the serializer uses the
        ''' property name, so the XML attribute is IDField.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property IDField() As String
            Get
                Return Me.iDFieldField
            End Get
            Set
                Me.iDFieldField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property ParentField() As String
            Get
                Return Me.parentFieldField
            End Get
            Set
                Me.parentFieldField = value
            End Set
        End Property
        
        ''' <summary>
        ''' SequenceField is omitted while it equals the empty string set in the constructor.
        ''' </summary>
        <System.ComponentModel.DefaultValueAttribute(""),  _
         System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property SequenceField() As String
            Get
                Return Me.sequenceFieldField
            End Get
            Set
                Me.sequenceFieldField = value
            End Set
        End Property
        
        ''' <summary>
        ''' AutoSize is written only when True, the same rule as on StandardViewDataListRenderStyle.
        ''' </summary>
        <System.ComponentModel.DefaultValueAttribute(false),  _
         System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property AutoSize() As Boolean
            Get
                Return Me.autoSizeField
            End Get
            Set
                Me.autoSizeField = value
            End Set
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="bb_appfx_pagedefinition")>  _
    Partial Public Class RepeaterViewDataListRenderStyle
        
        ''' <summary>
        ''' The only render style with neither a Legend child nor a constructor, so every member
        ''' starts at Nothing.
        ''' </summary>
        Private detailViewFormField As DetailViewForm
        
        ''' <summary>
        ''' HeaderBackColor, HeaderGradientBackColor and CaptionColor are unparsed strings, each
        ''' omitted from the XML while Nothing.
        ''' </summary>
        Private headerBackColorField As String
        
        Private headerGradientBackColorField As String
        
        Private captionColorField As String
        
        Public Property DetailViewForm() As DetailViewForm
            Get
                Return Me.detailViewFormField
            End Get
            Set
                Me.detailViewFormField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property HeaderBackColor() As String
            Get
                Return Me.headerBackColorField
            End Get
            Set
                Me.headerBackColorField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property HeaderGradientBackColor() As String
            Get
                Return Me.headerGradientBackColorField
            End Get
            Set
                Me.headerGradientBackColorField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property CaptionColor() As String
            Get
                Return Me.captionColorField
            End Get
            Set
                Me.captionColorField = value
            End Set
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="bb_appfx_pagedefinition")>  _
    Partial Public Class StandardViewDataListRenderStyle
        
        ''' <summary>
        ''' Like the grouped style but with no Groups array: DetailViewForm and Legend children plus
        ''' one AutoSize flag.
        ''' </summary>
        Private detailViewFormField As DetailViewForm
        
        Private legendField As Legend
        
        Private autoSizeField As Boolean
        
        ''' <summary>
        ''' Sets AutoSize to False to match its DefaultValue, so an absent AutoSize attribute reads
        ''' back as False.
        ''' </summary>
        Public Sub New()
            MyBase.New
            Me.autoSizeField = false
        End Sub
        
        Public Property DetailViewForm() As DetailViewForm
            Get
                Return Me.detailViewFormField
            End Get
            Set
                Me.detailViewFormField = value
            End Set
        End Property
        
        Public Property Legend() As Legend
            Get
                Return Me.legendField
            End Get
            Set
                Me.legendField = value
            End Set
        End Property
        
        ''' <summary>
        ''' These two attributes are listed in the reverse order from the relational style's
        ''' AutoSize, which has no effect; the serializer handles both the same way.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute(),  _
         System.ComponentModel.DefaultValueAttribute(false)>  _
        Public Property AutoSize() As Boolean
            Get
                Return Me.autoSizeField
            End Get
            Set
                Me.autoSizeField = value
            End Set
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="bb_appfx_pagedefinition")>  _
    Partial Public Class AlterReportSectionDescriptor
        
        ''' <summary>
        ''' Uses the same AlterActionsDescriptor child as the dashboard and page-group variants,
        ''' keyed here by SectionID and ReportID.
        ''' </summary>
        Private alterActionsField As AlterActionsDescriptor
        
        Private sectionIDField As System.Guid
        
        Private reportIDField As System.Guid
        
        Public Property AlterActions() As AlterActionsDescriptor
            Get
                Return Me.alterActionsField
            End Get
            Set
                Me.alterActionsField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Both Guid attributes are emitted on every write.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property SectionID() As System.Guid
            Get
                Return Me.sectionIDField
            End Get
            Set
                Me.sectionIDField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property ReportID() As System.Guid
            Get
                Return Me.reportIDField
            End Get
            Set
                Me.reportIDField = value
            End Set
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="bb_appfx_pagedefinition")>  _
    Partial Public Class AlterPageActionGroupDescriptor
        
        ''' <summary>
        ''' The only alter class here keyed by a single Guid, PageActionGroupID, with no SectionID
        ''' beside it.
        ''' </summary>
        Private alterActionsField As AlterActionsDescriptor
        
        Private pageActionGroupIDField As System.Guid
        
        ''' <summary>
        ''' As elsewhere, an unset AlterActions writes no child element, so an element for this
        ''' class can consist of the PageActionGroupID attribute alone.
        ''' </summary>
        Public Property AlterActions() As AlterActionsDescriptor
            Get
                Return Me.alterActionsField
            End Get
            Set
                Me.alterActionsField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property PageActionGroupID() As System.Guid
            Get
                Return Me.pageActionGroupIDField
            End Get
            Set
                Me.pageActionGroupIDField = value
            End Set
        End Property
    End Class
End Namespace
