' Pairs a page tab to be added with an integer Sequence, serialized in the bb_appfx_pagedefinition
' namespace. The PageTab is written as a child element and the sequence as an attribute.
Imports System
Imports System.ComponentModel
Imports System.Xml.Serialization

Namespace NonprofitCentralServiceProxy
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="bb_appfx_pagedefinition")>  _
    Public Class AddTabDescriptor
        
        Private tabField As PageTab
        
        Private sequenceField As Integer = 0
        
        Public Property Tab() As PageTab
            Get
                Return Me.tabField
            End Get
            Set
                Me.tabField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Initializer and DefaultValue are both 0, so a zero sequence never reaches the XML and an
        ''' absent attribute reads back as 0.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute(),  _
         System.ComponentModel.DefaultValueAttribute(0)>  _
        Public Property Sequence() As Integer
            Get
                Return Me.sequenceField
            End Get
            Set
                Me.sequenceField = value
            End Set
        End Property
    End Class
    
End Namespace
