' Describes a translation function for the catalog in the bb_appfx_translationfunction namespace:
' its implementation, parameter metadata, record type and whether decryption is required. It
' extends CatalogBase.
Imports System
Imports System.ComponentModel
Imports System.Xml.Serialization

Namespace NonprofitCentralServiceProxy
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="bb_appfx_translationfunction")>  _
    Public Class TranslationFunctionSpec
        Inherits CatalogBase
        
        Private itemField As Object
        
        Private parametersField As TranslationFunctionParameterInfo
        
        Private recordTypeField As String
        
        Private requiresDecryptionField As Boolean = false
        
        ''' <summary>
        ''' A SQL implementation (FNCatalogImplementation) is written as SQLTranslationFunction, and
        ''' a CLR implementation as CLRTranslationFunction. On read, the element present decides the
        ''' stored type.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("SQLTranslationFunction", GetType(FNCatalogImplementation)),  _
         System.Xml.Serialization.XmlElementAttribute("CLRTranslationFunction", GetType(CLRCatalogImplementation))>  _
        Public Property Item() As Object
            Get
                Return Me.itemField
            End Get
            Set
                Me.itemField = value
            End Set
        End Property
        
        Public Property Parameters() As TranslationFunctionParameterInfo
            Get
                Return Me.parametersField
            End Get
            Set
                Me.parametersField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property RecordType() As String
            Get
                Return Me.recordTypeField
            End Get
            Set
                Me.recordTypeField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Omitted from the XML while False, which is also the value an absent attribute reads back
        ''' as.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute(),  _
         System.ComponentModel.DefaultValueAttribute(false)>  _
        Public Property RequiresDecryption() As Boolean
            Get
                Return Me.requiresDecryptionField
            End Get
            Set
                Me.requiresDecryptionField = value
            End Set
        End Property
    End Class
    
End Namespace
