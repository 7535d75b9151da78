Option Strict On
Option Explicit On



<System.SerializableAttribute(),  _
 System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://convio.com/crm/v1.0")>  _
Partial Public Class AddressForCorrection
    
    ''' <summary>
    ''' Every member is nillable. A String left as Nothing is still written, as an empty element
    ''' with xsi:nil, so the service receives the whole set of address elements. address_id and
    ''' organization_id are plain strings with no integer type declared.
    ''' </summary>
    Private address_idField As String
    
    Private organization_idField As String
    
    ''' <summary>
    ''' An empty string and Nothing are sent differently: "" yields an empty street1 element with no
    ''' nil marker, while Nothing yields the element marked xsi:nil, so a caller clearing a line
    ''' should choose between them deliberately.
    ''' </summary>
    Private street1Field As String
    
    Private street2Field As String
    
    Private street3Field As String
    
    Private cityField As String
    
    Private stateField As String
    
    Private countyField As String
    
    Private zipField As String
    
    ''' <summary>
    ''' Nullable lets this field hold Nothing apart from False, which is what allows the nil
    ''' outcome; the flag on the next field decides whether the element appears at all.
    ''' </summary>
    Private lookup_districtField As System.Nullable(Of Boolean)
    
    ''' <summary>
    ''' This flag starts False on a new instance, so lookup_district is left out of the XML until a
    ''' caller turns it on.
    ''' </summary>
    Private lookup_districtFieldSpecified As Boolean
    
    Private lookup_coordinatesField As System.Nullable(Of Boolean)
    
    ''' <summary>
    ''' This flag also starts False, so a fresh instance sends neither lookup element.
    ''' </summary>
    Private lookup_coordinatesFieldSpecified As Boolean
    
    <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)>  _
    Public Property address_id() As String
        Get
            Return Me.address_idField
        End Get
        Set
            ' The setters store the value as given, with no trimming, length check or format
            ' check, so any validation must happen before assignment.
            Me.address_idField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)>  _
    Public Property organization_id() As String
        Get
            Return Me.organization_idField
        End Get
        Set
            Me.organization_idField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)>  _
    Public Property street1() As String
        Get
            Return Me.street1Field
        End Get
        Set
            Me.street1Field = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)>  _
    Public Property street2() As String
        Get
            Return Me.street2Field
        End Get
        Set
            Me.street2Field = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)>  _
    Public Property street3() As String
        Get
            Return Me.street3Field
        End Get
        Set
            Me.street3Field = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)>  _
    Public Property city() As String
        Get
            Return Me.cityField
        End Get
        Set
            Me.cityField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)>  _
    Public Property state() As String
        Get
            Return Me.stateField
        End Get
        Set
            Me.stateField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)>  _
    Public Property county() As String
        Get
            Return Me.countyField
        End Get
        Set
            Me.countyField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)>  _
    Public Property zip() As String
        Get
            Return Me.zipField
        End Get
        Set
            ' The zip is kept as a String, so a code such as "02134" keeps its leading zero and
            ' "12345-6789" passes through unchanged.
            Me.zipField = value
        End Set
    End Property
    
    ''' <summary>
    ''' This gives three outcomes from two switches. With lookup_districtSpecified False,
    ''' nothing is written. With it True, Nothing writes xsi:nil, and True or False writes that
    ''' value.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)>  _
    Public Property lookup_district() As System.Nullable(Of Boolean)
        Get
            Return Me.lookup_districtField
        End Get
        Set
            ' Assigning here does not touch lookup_districtSpecified, so setting lookup_district
            ' to True while the flag stays False sends nothing. Callers must set both.
            Me.lookup_districtField = value
        End Set
    End Property
    
    ''' <summary>
    ''' XmlIgnore keeps this flag out of the XML itself. XmlSerializer still reads it through the
    ''' Specified name pattern, and sets it True when reading a document that contains
    ''' lookup_district.
    ''' </summary>
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property lookup_districtSpecified() As Boolean
        Get
            Return Me.lookup_districtFieldSpecified
        End Get
        Set
            Me.lookup_districtFieldSpecified = value
        End Set
    End Property
    
    ''' <summary>
    ''' The same rule applies here: lookup_coordinatesSpecified must be True before either a
    ''' value or nil is written.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)>  _
    Public Property lookup_coordinates() As System.Nullable(Of Boolean)
        Get
            Return Me.lookup_coordinatesField
        End Get
        Set
            ' As with lookup_district, this setter leaves lookup_coordinatesSpecified unchanged,
            ' so a value set without the flag is dropped from the output without any error.
            Me.lookup_coordinatesField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property lookup_coordinatesSpecified() As Boolean
        Get
            Return Me.lookup_coordinatesFieldSpecified
        End Get
        Set
            ' When a document without lookup_coordinates is read, this flag stays False, which
            ' tells a missing element apart from one sent as nil.
            Me.lookup_coordinatesFieldSpecified = value
        End Set
    End Property
End Class
