' Serializable data for a new interaction: the type, constructor, category, center, reference and
' creator ids as non-negative integer text, plus creation time, subject, count and IP address. No
' member is nullable and there is no constructor, so every string member left as Nothing is
' omitted from the XML. Only creationDate needs a flag. It stays out of the XML until
' creationDateSpecified is True, which means setting the date alone is not enough.
Option Strict On
Option Explicit On



<System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://convio.com/crm/v1.0")>  _
Partial Public Class newInteraction
    
    ''' <summary>
    ''' Ids are text of the nonNegativeInteger data type. With no constructor and no DefaultValue,
    ''' unset ids are omitted rather than sent as "0".
    ''' </summary>
    Private interactionTypeIdField As String
    
    Private consIdField As String
    
    Private categoryIdField As String
    
    Private centerIdField As String
    
    Private referenceIdField As String
    
    Private createdByField As String
    
    ''' <summary>
    ''' A Date cannot be Nothing, so presence is tracked by creationDateFieldSpecified instead.
    ''' </summary>
    Private creationDateField As Date
    
    Private creationDateFieldSpecified As Boolean
    
    Private subjectField As String
    
    Private countField As String
    
    Private ipAddressField As String
    
    <System.Xml.Serialization.XmlElementAttribute(DataType:="nonNegativeInteger")>  _
    Public Property interactionTypeId() As String
        Get
            Return Me.interactionTypeIdField
        End Get
        Set
            Me.interactionTypeIdField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlElementAttribute(DataType:="nonNegativeInteger")>  _
    Public Property consId() As String
        Get
            Return Me.consIdField
        End Get
        Set
            Me.consIdField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlElementAttribute(DataType:="nonNegativeInteger")>  _
    Public Property categoryId() As String
        Get
            Return Me.categoryIdField
        End Get
        Set
            Me.categoryIdField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlElementAttribute(DataType:="nonNegativeInteger")>  _
    Public Property centerId() As String
        Get
            Return Me.centerIdField
        End Get
        Set
            Me.centerIdField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlElementAttribute(DataType:="nonNegativeInteger")>  _
    Public Property referenceId() As String
        Get
            Return Me.referenceIdField
        End Get
        Set
            Me.referenceIdField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlElementAttribute(DataType:="nonNegativeInteger")>  _
    Public Property createdBy() As String
        Get
            Return Me.createdByField
        End Get
        Set
            Me.createdByField = value
        End Set
    End Property
    
    Public Property creationDate() As Date
        Get
            Return Me.creationDateField
        End Get
        Set
            Me.creationDateField = value
        End Set
    End Property
    
    ''' <summary>
    ''' Must be set to True alongside creationDate for the time to be sent. Reading XML that
    ''' contains creationDate sets it to True.
    ''' </summary>
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property creationDateSpecified() As Boolean
        Get
            Return Me.creationDateFieldSpecified
        End Get
        Set
            Me.creationDateFieldSpecified = value
        End Set
    End Property
    
    Public Property subject() As String
        Get
            Return Me.subjectField
        End Get
        Set
            Me.subjectField = value
        End Set
    End Property
    
    ''' <summary>
    ''' Another nonNegativeInteger string. An unset count is omitted instead of being written as
    ''' zero.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute(DataType:="nonNegativeInteger")>  _
    Public Property count() As String
        Get
            Return Me.countField
        End Get
        Set
            Me.countField = value
        End Set
    End Property
    
    ''' <summary>
    ''' Plain text with no data type or format check in this class.
    ''' </summary>
    Public Property ipAddress() As String
        Get
            Return Me.ipAddressField
        End Get
        Set
            Me.ipAddressField = value
        End Set
    End Property
End Class
