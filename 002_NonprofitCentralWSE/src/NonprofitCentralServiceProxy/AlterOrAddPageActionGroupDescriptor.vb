' Describes a page action group that is either altered or added, serialized in the
' bb_appfx_pagedefinition namespace. An optional AddAction child element carries the action to
' insert. ID, caption, image key, resource key and visibility are attributes. ID uses
' XmlSerializer's Specified pattern, so its presence in the XML is controlled separately from its
' value.
Imports System
Imports System.ComponentModel
Imports System.Xml.Serialization

Namespace NonprofitCentralServiceProxy
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="bb_appfx_pagedefinition")>  _
    Public Class AlterOrAddPageActionGroupDescriptor
        
        Private addActionField As AddActionDescriptor
        
        Private idField As System.Guid
        
        ''' <summary>
        ''' Companion flag for ID; it is not serialized itself (see IDSpecified).
        ''' </summary>
        Private idFieldSpecified As Boolean
        
        Private captionField As String
        
        Private imageKeyField As String
        
        Private captionResourceKeyField As String
        
        ''' <summary>
        ''' Must match DefaultValue("True") on Visible, so an unset group reads back as "True".
        ''' </summary>
        Private visibleField As String = "True"
        
        Public Property AddAction() As AddActionDescriptor
            Get
                Return Me.addActionField
            End Get
            Set
                Me.addActionField = value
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
        
        ''' <summary>
        ''' Specified pattern: ID is written only while this flag is True, and reading a document
        ''' that contains an ID attribute sets it to True. Assigning ID alone leaves the flag False,
        ''' so the GUID does not appear in the output until the flag is set as well.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property IDSpecified() As Boolean
            Get
                Return Me.idFieldSpecified
            End Get
            Set
                Me.idFieldSpecified = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property Caption() As String
            Get
                Return Me.captionField
            End Get
            Set
                Me.captionField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property ImageKey() As String
            Get
                Return Me.imageKeyField
            End Get
            Set
                Me.imageKeyField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property CaptionResourceKey() As String
            Get
                Return Me.captionResourceKeyField
            End Get
            Set
                Me.captionResourceKeyField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Visible is text, not a Boolean, and the default check is an exact string comparison.
        ''' "True" is omitted, but "true" or any expression text is written out.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute(),  _
         System.ComponentModel.DefaultValueAttribute("True")>  _
        Public Property Visible() As String
            Get
                Return Me.visibleField
            End Get
            Set
                Me.visibleField = value
            End Set
        End Property
    End Class
    
End Namespace
