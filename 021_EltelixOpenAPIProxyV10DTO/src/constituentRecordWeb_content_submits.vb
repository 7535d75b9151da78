' Holds counts of content submissions and the date of the latest one, as an anonymous schema type
' with no root name of its own. The serializer emits last_date only while last_dateSpecified is
' True, and it sets that flag to True when it reads a last_date element.
Option Strict On
Option Explicit On



<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"), _
 System.SerializableAttribute(), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://convio.com/crm/v1.0")> _
Public Class constituentRecordWeb_content_submits
    
    Private last_dateField As Date
    
    ''' <summary>
    ''' Starts as False, so a freshly built instance leaves last_date out of the XML even after
    ''' last_date has been assigned.
    ''' </summary>
    Private last_dateFieldSpecified As Boolean
    
    Private lifetime_countField As String
    
    Private prev_year_countField As String
    
    Private curr_year_countField As String
    
    ''' <summary>
    ''' Defaults to Date.MinValue when no element was read; last_dateSpecified tells a real date
    ''' apart from that default.
    ''' </summary>
    Public Property last_date() As Date
        Get
            Return Me.last_dateField
        End Get
        Set(value As Date)
            Me.last_dateField = value
        End Set
    End Property
    
    ''' <summary>
    ''' Hidden from the XML by XmlIgnore and linked to last_date only through the Specified naming
    ''' pattern, so its name must stay exactly last_date plus Specified.
    ''' </summary>
    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property last_dateSpecified() As Boolean
        Get
            Return Me.last_dateFieldSpecified
        End Get
        Set(value As Boolean)
            Me.last_dateFieldSpecified = value
        End Set
    End Property
    
    ''' <summary>
    ''' Lifetime, previous-year and current-year counts are carried as text typed
    ''' xs:nonNegativeInteger. Parse them before comparing, because as strings "10" sorts before
    ''' "9".
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute(DataType:="nonNegativeInteger")> _
    Public Property lifetime_count() As String
        Get
            Return Me.lifetime_countField
        End Get
        Set(value As String)
            Me.lifetime_countField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlElementAttribute(DataType:="nonNegativeInteger")> _
    Public Property prev_year_count() As String
        Get
            Return Me.prev_year_countField
        End Get
        Set(value As String)
            Me.prev_year_countField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlElementAttribute(DataType:="nonNegativeInteger")> _
    Public Property curr_year_count() As String
        Get
            Return Me.curr_year_countField
        End Get
        Set(value As String)
            Me.curr_year_countField = value
        End Set
    End Property
End Class
