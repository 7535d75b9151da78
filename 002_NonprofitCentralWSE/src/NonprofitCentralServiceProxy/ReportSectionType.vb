' Places a report, identified by GUID, in a page section, with parameter values and three display
' switches. It is one of the kinds SectionType.Item can hold.
Imports System
Imports System.ComponentModel
Imports System.Xml.Serialization

Namespace NonprofitCentralServiceProxy
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="bb_appfx_pagedefinition")>  _
    Public Class ReportSectionType
        
        Private parameterValuesField() As ParameterValueDescriptor
        
        Private idField As System.Guid
        
        ''' <summary>
        ''' Prompt area and document map default to False and the toolbar to True; each initializer
        ''' matches its DefaultValue marker, so only values that differ from these appear in the
        ''' XML.
        ''' </summary>
        Private displayPromptAreaField As Boolean = False
        
        Private displayDocumentMapField As Boolean = False
        
        Private displayToolbarField As Boolean = True
        
        ''' <summary>
        ''' The wrapper element is in this class's namespace, but each ParameterValue item is
        ''' qualified with bb_appfx_commontypes. Nothing entries are skipped rather than written as
        ''' nil.
        ''' </summary>
        <System.Xml.Serialization.XmlArrayItemAttribute("ParameterValue", [Namespace]:="bb_appfx_commontypes", IsNullable:=false)>  _
        Public Property ParameterValues() As ParameterValueDescriptor()
            Get
                Return Me.parameterValuesField
            End Get
            Set
                Me.parameterValuesField = value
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
        
        <System.Xml.Serialization.XmlAttributeAttribute(),  _
         System.ComponentModel.DefaultValueAttribute(false)>  _
        Public Property DisplayPromptArea() As Boolean
            Get
                Return Me.displayPromptAreaField
            End Get
            Set
                Me.displayPromptAreaField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute(),  _
         System.ComponentModel.DefaultValueAttribute(false)>  _
        Public Property DisplayDocumentMap() As Boolean
            Get
                Return Me.displayDocumentMapField
            End Get
            Set
                Me.displayDocumentMapField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Omitted while True, so a report without the attribute shows the toolbar after
        ''' deserialization.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute(),  _
         System.ComponentModel.DefaultValueAttribute(true)>  _
        Public Property DisplayToolbar() As Boolean
            Get
                Return Me.displayToolbarField
            End Get
            Set
                Me.displayToolbarField = value
            End Set
        End Property
    End Class
    
End Namespace
