' Describes one page section: the content it shows, an optional section context, a list of actions
' and a help key, plus ID, caption and display attributes, all in the bb_appfx_pagedefinition
' namespace. PageTab and AddSectionDescriptor both hold instances. The content kind is chosen by
' which object is placed in Item.
Imports System
Imports System.ComponentModel
Imports System.Xml.Serialization

Namespace NonprofitCentralServiceProxy
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="bb_appfx_pagedefinition")>  _
    Public Class SectionType
        
        Private itemField As Object
        
        Private sectionContextField As SectionContext
        
        Private actionsField() As PageActionType
        
        Private helpKeyField As String
        
        Private idField As System.Guid
        
        Private captionField As String
        
        ''' <summary>
        ''' Visible and HideCaption are strings whose initializers equal their DefaultValue markers,
        ''' so "True" and "False" respectively are omitted on write and restored when missing.
        ''' </summary>
        Private visibleField As String = "True"
        
        Private hideCaptionField As String = "False"
        
        Private captionResourceKeyField As String = ""
        
        ''' <summary>
        ''' The element name comes from the runtime type: DataListSectionType as DataList,
        ''' ReportSectionType as Report, CustomComponentSectionType as CustomComponent,
        ''' DashboardSection as Dashboard and DataFormSectionType as DataForm. Only one of them is
        ''' held; any other type makes serialization throw.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("DataList", GetType(DataListSectionType)),  _
         System.Xml.Serialization.XmlElementAttribute("Report", GetType(ReportSectionType)),  _
         System.Xml.Serialization.XmlElementAttribute("CustomComponent", GetType(CustomComponentSectionType)),  _
         System.Xml.Serialization.XmlElementAttribute("Dashboard", GetType(DashboardSection)),  _
         System.Xml.Serialization.XmlElementAttribute("DataForm", GetType(DataFormSectionType))>  _
        Public Property Item() As Object
            Get
                Return Me.itemField
            End Get
            Set
                Me.itemField = value
            End Set
        End Property
        
        Public Property SectionContext() As SectionContext
            Get
                Return Me.sectionContextField
            End Get
            Set
                Me.sectionContextField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Written as an Actions wrapper with one Action element per entry; Nothing entries are
        ''' skipped instead of being emitted as nil.
        ''' </summary>
        <System.Xml.Serialization.XmlArrayItemAttribute("Action", IsNullable:=false)>  _
        Public Property Actions() As PageActionType()
            Get
                Return Me.actionsField
            End Get
            Set
                Me.actionsField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Here HelpKey has no XmlAttribute, so it is a child element, unlike the HelpKey attribute
        ''' on AddDataFormTemplateSpec; a document that puts it in an attribute will not bind.
        ''' </summary>
        Public Property HelpKey() As String
            Get
                Return Me.helpKeyField
            End Get
            Set
                Me.helpKeyField = value
            End Set
        End Property
        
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
        Public Property Caption() As String
            Get
                Return Me.captionField
            End Get
            Set
                Me.captionField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute(),  _
         System.ComponentModel.DefaultValueAttribute("True")>  _
        Public Property Visible() As String
            Get
                Return Me.visibleField
            End Get
            Set
                Me.visibleField = value
            End Set
        End Property
        
        ''' <summary>
        ''' A text flag, so only the exact string "False" is treated as the default; "false" is
        ''' written out.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute(),  _
         System.ComponentModel.DefaultValueAttribute("False")>  _
        Public Property HideCaption() As String
            Get
                Return Me.hideCaptionField
            End Get
            Set
                Me.hideCaptionField = value
            End Set
        End Property
        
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
    
End Namespace
