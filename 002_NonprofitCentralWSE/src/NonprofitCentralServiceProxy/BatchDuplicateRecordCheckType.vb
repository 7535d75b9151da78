' Extends the shared duplicate-record check with two batch-specific attributes: the action to take
' once a duplicate is identified, and a link field ID. It is serialized in the bb_appfx_batchtype
' namespace and reached through the XmlInclude list on DuplicateRecordCheckType.
Imports System
Imports System.Xml.Serialization

Namespace NonprofitCentralServiceProxy
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="bb_appfx_batchtype")>  _
    Public Class BatchDuplicateRecordCheckType
        Inherits DuplicateRecordCheckType
        
        Private identifiedDuplicateActionToPerformField As BatchDuplicateRecordIdentifiedActionToPerformType
        
        Private linkFieldIDField As String
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property IdentifiedDuplicateActionToPerform() As BatchDuplicateRecordIdentifiedActionToPerformType
            Get
                Return Me.identifiedDuplicateActionToPerformField
            End Get
            Set
                Me.identifiedDuplicateActionToPerformField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Written as an attribute only while non-Nothing; no default is declared, so an empty
        ''' string is still written.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property LinkFieldID() As String
            Get
                Return Me.linkFieldIDField
            End Get
            Set
                Me.linkFieldIDField = value
            End Set
        End Property
    End Class
    
End Namespace
