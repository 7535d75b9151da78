' Pairs a page section to be added with an integer Sequence, serialized in the
' bb_appfx_pagedefinition namespace. The section is written as a child element and the sequence as
' an attribute.
Imports System
Imports System.ComponentModel
Imports System.Xml.Serialization

Namespace NonprofitCentralServiceProxy
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="bb_appfx_pagedefinition")>  _
    Public Class AddSectionDescriptor
        
        Private sectionField As SectionType
        
        Private sequenceField As Integer = 0
        
        Public Property Section() As SectionType
            Get
                Return Me.sectionField
            End Get
            Set
                Me.sectionField = value
            End Set
        End Property
        
        ''' <summary>
        ''' The field starts at 0 and DefaultValue is 0, so a zero sequence is omitted and a missing
        ''' attribute reads back as 0. Any other integer, negatives included, is written as is.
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
