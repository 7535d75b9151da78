' Collects tab changes for a page: tabs to alter and tabs to add, both serialized in the
' bb_appfx_pagedefinition namespace.
Imports System
Imports System.Xml.Serialization

Namespace NonprofitCentralServiceProxy
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="bb_appfx_pagedefinition")>  _
    Public Class AlterTabsDescriptor
        
        Private alterTabField() As AlterTabDescriptor
        
        Private addTabField() As AddTabDescriptor
        
        ''' <summary>
        ''' XmlElement on an array without XmlArray writes each entry as a sibling AlterTab element
        ''' directly under the parent, with no wrapper element. A Nothing array writes no elements,
        ''' and a document with none leaves the property Nothing.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("AlterTab")>  _
        Public Property AlterTab() As AlterTabDescriptor()
            Get
                Return Me.alterTabField
            End Get
            Set
                Me.alterTabField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Same flat layout as AlterTab: each AddTab entry is a direct child element, and the two
        ''' lists are written one after the other.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("AddTab")>  _
        Public Property AddTab() As AddTabDescriptor()
            Get
                Return Me.addTabField
            End Get
            Set
                Me.addTabField = value
            End Set
        End Property
    End Class
    
End Namespace
