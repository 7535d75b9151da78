' Carries the record type of the surrounding context and the name of the parameter that receives
' the record ID. Both are plain string attributes in the bb_appfx_commontypes namespace.
Imports System
Imports System.Xml.Serialization

Namespace NonprofitCentralServiceProxy
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="bb_appfx_commontypes")>  _
    Public Class ContextInformation
        
        Private contextRecordTypeField As String
        
        Private recordIDParameterField As String
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property ContextRecordType() As String
            Get
                Return Me.contextRecordTypeField
            End Get
            Set
                Me.contextRecordTypeField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Left out of the XML when Nothing, and reads back as Nothing when the attribute is
        ''' missing.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property RecordIDParameter() As String
            Get
                Return Me.recordIDParameterField
            End Get
            Set
                Me.recordIDParameterField = value
            End Set
        End Property
    End Class
    
End Namespace
