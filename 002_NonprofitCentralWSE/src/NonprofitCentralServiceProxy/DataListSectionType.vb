' Places a data list, identified by GUID, in a page section: a render style child element plus
' border, auto-load and filter-display attributes. It is one of the kinds SectionType.Item can
' hold.
Imports System
Imports System.ComponentModel
Imports System.Xml.Serialization

Namespace NonprofitCentralServiceProxy
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="bb_appfx_pagedefinition")>  _
    Public Class DataListSectionType
        
        Private renderStyleField As DataListRenderStyleType
        
        Private idField As System.Guid
        
        Private showBorderField As Boolean = False
        
        ''' <summary>
        ''' The only switch here that defaults to True; it must stay in step with DefaultValue(true)
        ''' on AutoLoadList, or an absent attribute would read back as a different value than the
        ''' one the writer omitted.
        ''' </summary>
        Private autoLoadListField As Boolean = true
        
        Private autoDisplayFiltersField As Boolean = false
        
        ''' <summary>
        ''' RenderStyle is a child element rather than an attribute and has no default marker, so it
        ''' is written whenever the serializer can produce a value for it.
        ''' </summary>
        Public Property RenderStyle() As DataListRenderStyleType
            Get
                Return Me.renderStyleField
            End Get
            Set
                Me.renderStyleField = value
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
        
        ''' <summary>
        ''' Omitted from the XML while True; setting it to False is what makes the attribute appear.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute(),  _
         System.ComponentModel.DefaultValueAttribute(true)>  _
        Public Property AutoLoadList() As Boolean
            Get
                Return Me.autoLoadListField
            End Get
            Set
                Me.autoLoadListField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute(),  _
         System.ComponentModel.DefaultValueAttribute(false)>  _
        Public Property AutoDisplayFilters() As Boolean
            Get
                Return Me.autoDisplayFiltersField
            End Get
            Set
                Me.autoDisplayFiltersField = value
            End Set
        End Property
    End Class
    
End Namespace
