' Base shape of a duplicate-record check in the bb_appfx_commontypes namespace: an optional
' resolution UI component, a search list GUID, and a caption with its resource key. Both derived
' kinds come through this class.
Imports System
Imports System.ComponentModel
Imports System.Xml.Serialization

Namespace NonprofitCentralServiceProxy
    
    ''' <summary>
    ''' XmlInclude lets a serializer built for this base type write and read the add-form and batch
    ''' subclasses, marking instances with xsi:type. A new subclass must be added here to serialize
    ''' through a base-typed property.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(AddFormDuplicateRecordCheckType)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(BatchDuplicateRecordCheckType)),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="bb_appfx_commontypes")>  _
    Public Class DuplicateRecordCheckType
        
        Private duplicateResolutionUIComponentField As FormUIComponent
        
        Private searchListIDField As System.Guid
        
        Private identifiedDuplicateActionCaptionField As String
        
        ''' <summary>
        ''' Matches DefaultValue("") on the resource-key property, so an empty key is omitted and a
        ''' missing attribute reads back as an empty string.
        ''' </summary>
        Private identifiedDuplicateActionCaptionResourceKeyField As String = ""
        
        Public Property DuplicateResolutionUIComponent() As FormUIComponent
            Get
                Return Me.duplicateResolutionUIComponentField
            End Get
            Set
                Me.duplicateResolutionUIComponentField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Always written, since the Guid has no Specified flag.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property SearchListID() As System.Guid
            Get
                Return Me.searchListIDField
            End Get
            Set
                Me.searchListIDField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property IdentifiedDuplicateActionCaption() As String
            Get
                Return Me.identifiedDuplicateActionCaptionField
            End Get
            Set
                Me.identifiedDuplicateActionCaptionField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute(),  _
         System.ComponentModel.DefaultValueAttribute("")>  _
        Public Property IdentifiedDuplicateActionCaptionResourceKey() As String
            Get
                Return Me.identifiedDuplicateActionCaptionResourceKeyField
            End Get
            Set
                Me.identifiedDuplicateActionCaptionResourceKeyField = value
            End Set
        End Property
    End Class
    
End Namespace
