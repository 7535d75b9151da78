' Holds the XML-serializable description of an add data form, which XmlSerializer reads and writes
' in the bb_appfx_adddataformtemplate namespace, on top of whatever CatalogBase contributes.
' Object-typed properties become child elements, some in the commontypes or pagedefinition
' namespaces. Scalar settings become attributes on the root element. Every property is a bare
' field wrapper with no checks, so the object holds exactly what the serializer read or what a
' caller assigned. Three attributes pair a DefaultValue marker with an equal field initializer, so
' values left untouched are omitted on write and restored on read.
Imports System
Imports System.ComponentModel
Imports System.Xml.Schema
Imports System.Xml.Serialization

Namespace NonprofitCentralServiceProxy
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="bb_appfx_adddataformtemplate")>  _
    Public Class AddDataFormTemplateSpec
        Inherits CatalogBase
        
        Private resourceFileField As ComponentIdentifier
        
        ''' <summary>
        ''' Backing store for Item; the XmlElement list on the Item property limits which runtime
        ''' types can be serialized.
        ''' </summary>
        Private itemField As Object
        
        Private contextField As ContextInformation
        
        Private formMetaDataField As FormMetaData
        
        Private duplicateRecordCheckField As AddFormDuplicateRecordCheckType
        
        Private alterExistingPagesField As AlterExistingPagesDescriptor
        
        Private recordSecurityIDFieldField As String
        
        Private recordSecurityRecordTypeField As String
        
        Private recordTypeField As String
        
        Private dataFormInstanceIDField As System.Guid
        
        Private securityUIFolderField As String
        
        ''' <summary>
        ''' Must stay equal to the DefaultValue(true) on SecurityUIDisplayFeature: a document
        ''' without the attribute then reads back as True, and True is left out when writing.
        ''' </summary>
        Private securityUIDisplayFeatureField As Boolean = true
        
        ''' <summary>
        ''' Matches DefaultValue("") on HelpKey, so an empty key is not written and an absent
        ''' attribute reads back as an empty string rather than Nothing.
        ''' </summary>
        Private helpKeyField As String = ""
        
        ''' <summary>
        ''' Matches DefaultValue(false) on BPSecurityContextIDIsParameterSetID, so only True ever
        ''' appears in the XML.
        ''' </summary>
        Private bPSecurityContextIDIsParameterSetIDField As Boolean = false
        
        Public Property ResourceFile() As ComponentIdentifier
            Get
                Return Me.resourceFileField
            End Get
            Set
                Me.resourceFileField = value
            End Set
        End Property
        
        ''' <summary>
        ''' The serializer names the element from the runtime type: an SPAddDataForm is written as
        ''' SPDataForm and a CLRCatalogImplementation as CLRDataForm. On read, whichever element is
        ''' present decides the type stored here. Assigning an object of any other type makes
        ''' serialization throw.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("SPDataForm", GetType(SPAddDataForm)),  _
         System.Xml.Serialization.XmlElementAttribute("CLRDataForm", GetType(CLRCatalogImplementation))>  _
        Public Property Item() As Object
            Get
                Return Me.itemField
            End Get
            Set
                Me.itemField = value
            End Set
        End Property
        
        Public Property Context() As ContextInformation
            Get
                Return Me.contextField
            End Get
            Set
                Me.contextField = value
            End Set
        End Property
        
        ''' <summary>
        ''' The FormMetaData element is qualified with bb_appfx_commontypes rather than this class's
        ''' namespace, so a document must use that namespace for the element to bind.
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
        
        Public Property DuplicateRecordCheck() As AddFormDuplicateRecordCheckType
            Get
                Return Me.duplicateRecordCheckField
            End Get
            Set
                Me.duplicateRecordCheckField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Written in the bb_appfx_pagedefinition namespace, where the tab and section descriptors
        ''' that describe page changes live.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute([Namespace]:="bb_appfx_pagedefinition")>  _
        Public Property AlterExistingPages() As AlterExistingPagesDescriptor
            Get
                Return Me.alterExistingPagesField
            End Get
            Set
                Me.alterExistingPagesField = value
            End Set
        End Property
        
        ''' <summary>
        ''' String attributes like this one are left out entirely while the value is Nothing.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property RecordSecurityIDField() As String
            Get
                Return Me.recordSecurityIDFieldField
            End Get
            Set
                Me.recordSecurityIDFieldField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property RecordSecurityRecordType() As String
            Get
                Return Me.recordSecurityRecordTypeField
            End Get
            Set
                Me.recordSecurityRecordTypeField = value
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
        ''' A Guid is a value type and has no Specified companion here, so this attribute is written
        ''' on every serialization, even when it was never assigned.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property DataFormInstanceID() As System.Guid
            Get
                Return Me.dataFormInstanceIDField
            End Get
            Set
                Me.dataFormInstanceIDField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Unlike its sibling attributes, this one is namespace-qualified: it is written with a
        ''' prefix bound to bb_appfx_commontypes, and an unqualified SecurityUIFolder attribute in a
        ''' document will not bind to it.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Qualified, [Namespace]:="bb_appfx_commontypes")>  _
        Public Property SecurityUIFolder() As String
            Get
                Return Me.securityUIFolderField
            End Get
            Set
                Me.securityUIFolderField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute(),  _
         System.ComponentModel.DefaultValueAttribute(true)>  _
        Public Property SecurityUIDisplayFeature() As Boolean
            Get
                Return Me.securityUIDisplayFeatureField
            End Get
            Set
                Me.securityUIDisplayFeatureField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute(),  _
         System.ComponentModel.DefaultValueAttribute("")>  _
        Public Property HelpKey() As String
            Get
                Return Me.helpKeyField
            End Get
            Set
                Me.helpKeyField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute(),  _
         System.ComponentModel.DefaultValueAttribute(false)>  _
        Public Property BPSecurityContextIDIsParameterSetID() As Boolean
            Get
                Return Me.bPSecurityContextIDIsParameterSetIDField
            End Get
            Set
                Me.bPSecurityContextIDIsParameterSetIDField = value
            End Set
        End Property
    End Class
    
End Namespace
