' Places a data form, identified by GUID, in a page section, with border and scrolling switches.
' It is one of the section kinds SectionType.Item can hold.
Imports System
Imports System.ComponentModel
Imports System.Xml.Serialization

Namespace NonprofitCentralServiceProxy
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="bb_appfx_pagedefinition")>  _
    Public Class DataFormSectionType
        
        Private idField As System.Guid
        
        ''' <summary>
        ''' Both Boolean initializers match their DefaultValue(false) markers, so only True is
        ''' written and a missing attribute reads back as False.
        ''' </summary>
        Private showBorderField As Boolean = False
        
        Private isScrollableField As Boolean = False
        
        ''' <summary>
        ''' The form GUID is always written as an attribute, since it has no Specified companion.
        ''' </summary>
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
        
        <System.Xml.Serialization.XmlAttributeAttribute(),  _
         System.ComponentModel.DefaultValueAttribute(false)>  _
        Public Property IsScrollable() As Boolean
            Get
                Return Me.isScrollableField
            End Get
            Set
                Me.isScrollableField = value
            End Set
        End Property
    End Class
    
End Namespace
