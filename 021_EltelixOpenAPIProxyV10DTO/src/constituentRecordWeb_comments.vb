' Holds comment counts and the date of the latest comment, shaped as an anonymous schema type with
' no root element name of its own. last_date and last_dateSpecified work as a pair: the serializer
' writes last_date only when the flag is True, and it sets the flag to True when it reads the
' element.
Option Strict On
Option Explicit On



<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"), _
 System.SerializableAttribute(), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://convio.com/crm/v1.0")> _
Public Class constituentRecordWeb_comments
    
    Private last_dateField As Date
    
    ''' <summary>
    ''' Backing flag for last_dateSpecified. It defaults to False, so a new instance omits last_date
    ''' until a caller sets the flag.
    ''' </summary>
    Private last_dateFieldSpecified As Boolean
    
    Private lifetime_countField As String
    
    Private prev_year_countField As String
    
    Private curr_year_countField As String
    
    ''' <summary>
    ''' Reads back as Date.MinValue when the element is absent, so check last_dateSpecified before
    ''' trusting the value.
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
    ''' XmlIgnore keeps the flag from appearing as an element; the serializer finds it only by its
    ''' name, so renaming it breaks the pairing with last_date.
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
    ''' The three counts are typed xs:nonNegativeInteger in the XML but are plain strings here, so
    ''' this class does not reject a negative or non-numeric value.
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
