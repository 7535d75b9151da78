' Describes one page tab: a wrapped list of sections plus caption, GUID, visibility, image key and
' caption resource key attributes, in the bb_appfx_pagedefinition namespace. AddTabDescriptor uses
' it to insert a tab.
Imports System
Imports System.ComponentModel
Imports System.Xml.Serialization

Namespace NonprofitCentralServiceProxy
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="bb_appfx_pagedefinition")>  _
    Public Class PageTab
        
        Private sectionsField() As SectionType
        
        Private captionField As String
        
        Private idField As System.Guid
        
        ''' <summary>
        ''' The string defaults here must match the DefaultValue markers below. "True" and the two
        ''' empty strings are omitted on write and restored when the attributes are missing.
        ''' </summary>
        Private visibleField As String = "True"
        
        Private imageKeyField As String = ""
        
        Private captionResourceKeyField As String = ""
        
        ''' <summary>
        ''' Written as a Sections wrapper element holding one Section element per entry. With
        ''' IsNullable false, Nothing entries are left out instead of being written as nil elements,
        ''' so the array read back can be shorter than the one written.
        ''' </summary>
        <System.Xml.Serialization.XmlArrayItemAttribute("Section", IsNullable:=false)>  _
        Public Property Sections() As SectionType()
            Get
                Return Me.sectionsField
            End Get
            Set
                Me.sectionsField = value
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
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property ID() As System.Guid
            Get
                Return Me.idField
            End Get
            Set
                Me.idField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Visibility is held as text, and only the exact string "True" matches the default and is
        ''' omitted.
        ''' </summary>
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
        
        <System.Xml.Serialization.XmlAttributeAttribute(),  _
         System.ComponentModel.DefaultValueAttribute("")>  _
        Public Property ImageKey() As String
            Get
                Return Me.imageKeyField
            End Get
            Set
                Me.imageKeyField = value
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
