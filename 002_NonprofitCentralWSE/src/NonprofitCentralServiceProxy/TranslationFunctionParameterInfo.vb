' Wraps the form metadata that describes a translation function's parameters, serialized in the
' bb_appfx_translationfunction namespace.
Imports System
Imports System.Xml.Serialization

Namespace NonprofitCentralServiceProxy
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="bb_appfx_translationfunction")>  _
    Public Class TranslationFunctionParameterInfo
        
        Private formMetaDataField As FormMetaData
        
        ''' <summary>
        ''' The element is qualified with bb_appfx_commontypes, the same namespace used for
        ''' FormMetaData in AddDataFormTemplateSpec.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute([Namespace]:="bb_appfx_commontypes")>  _
        Public Property FormMetaData() As FormMetaData
            Get
                Return Me.formMetaDataField
            End Get
            Set
                Me.formMetaDataField = value
            End Set
        End Property
    End Class
    
End Namespace
