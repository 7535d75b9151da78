' Holds site visit counts with first and last visit dates, as an anonymous schema type with no
' root name of its own. Each date has a Specified flag beside it. The serializer writes a date
' only when its flag is True and sets the flag when it reads that element. The two pairs are
' independent, so one date can be present without the other.
Option Strict On
Option Explicit On



<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"), _
 System.SerializableAttribute(), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://convio.com/crm/v1.0")> _
Public Class constituentRecordWeb_site_visits
    
    Private first_dateField As Date
    
    ''' <summary>
    ''' Defaults to False, so first_date is omitted from the XML until a caller sets this flag to
    ''' True.
    ''' </summary>
    Private first_dateFieldSpecified As Boolean
    
    Private last_dateField As Date
    
    ''' <summary>
    ''' Separate from first_dateFieldSpecified; setting one flag does not affect the other date.
    ''' </summary>
    Private last_dateFieldSpecified As Boolean
    
    Private lifetime_countField As String
    
    Private prev_year_countField As String
    
    Private curr_year_countField As String
    
    ''' <summary>
    ''' Reads as Date.MinValue when absent. This class never checks that first_date is earlier than
    ''' last_date.
    ''' </summary>
    Public Property first_date() As Date
        Get
            Return Me.first_dateField
        End Get
        Set(value As Date)
            Me.first_dateField = value
        End Set
    End Property
    
    ''' <summary>
    ''' XmlIgnore hides the flag from the XML, and the serializer links it to first_date by name
    ''' alone.
    ''' </summary>
    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property first_dateSpecified() As Boolean
        Get
            Return Me.first_dateFieldSpecified
        End Get
        Set(value As Boolean)
            Me.first_dateFieldSpecified = value
        End Set
    End Property
    
    ''' <summary>
    ''' Like first_date, this is Date.MinValue unless a last_date element was read or assigned, so
    ''' check last_dateSpecified first.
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
    ''' Setting this to True while last_date is unset writes the Date.MinValue default into the XML.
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
    ''' Counts are text typed xs:nonNegativeInteger with no check here. For example, "-1" passes
    ''' through unchanged.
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
