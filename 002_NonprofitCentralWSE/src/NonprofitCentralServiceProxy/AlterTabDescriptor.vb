' Names an existing page tab by GUID and carries the section changes to apply to it, serialized in
' the bb_appfx_pagedefinition namespace.
Imports System
Imports System.Xml.Serialization

Namespace NonprofitCentralServiceProxy
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="bb_appfx_pagedefinition")>  _
    Public Class AlterTabDescriptor
        
        Private alterSectionsField As AlterSectionsDescriptor
        
        Private tabIDField As System.Guid
        
        Public Property AlterSections() As AlterSectionsDescriptor
            Get
                Return Me.alterSectionsField
            End Get
            Set
                Me.alterSectionsField = value
            End Set
        End Property
        
        ''' <summary>
        ''' A Guid value type with no Specified flag, so TabID is written on every serialization,
        ''' whether or not it was assigned.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property TabID() As System.Guid
            Get
                Return Me.tabIDField
            End Get
            Set
                Me.tabIDField = value
            End Set
        End Property
    End Class
    
End Namespace
