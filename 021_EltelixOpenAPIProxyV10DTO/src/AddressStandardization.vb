' Two address result types that extend the shared address type with extra elements.
' CorrectedAddress adds a correction status, an organization ID, an error message, latitude and
' longitude, a carrier route, legislative district IDs and names, and a home county.
' standardizedAddress adds only a status and a modification date. Both use addressCorrectionStatus
' for status. XmlSerializer writes the inherited address elements first and then each class's own
' elements in declaration order, so reordering the properties here changes the element order in
' the XML.
Imports System.Xml.Serialization

''' <summary>
''' Serializable allows runtime serialization of the private fields. XmlType puts the type in the
''' schema's namespace, so XmlSerializer reads and writes it there rather than in the empty default
''' namespace. DebuggerStepThrough makes the debugger step over these accessors.
''' </summary>
<System.SerializableAttribute(), System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"), System.ComponentModel.DesignerCategoryAttribute("code"), System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://quavora.com/crm/v1.0"), System.Diagnostics.DebuggerStepThroughAttribute()> _
Public Class CorrectedAddress
    Inherits address

    ''' <summary>
    ''' status is a value type with no IsNullable setting and no Specified companion, so it is
    ''' always written. An instance whose status was never set goes out with the enum's default
    ''' value.
    ''' </summary>
    Private statusField As addressCorrectionStatus

    Private organization_idField As String

    Private error_msgField As String

    Private latitudeField As String

    Private longitudeField As String

    Private carrierRouteField As String

    Private fed_house_dist_idField As String

    Private fed_house_dist_nameField As String

    Private state_senate_dist_idField As String

    Private state_senate_dist_nameField As String

    Private state_house_dist_idField As String

    Private state_house_dist_nameField As String

    Private home_countyField As String

    Public Property status() As addressCorrectionStatus
        Get
            Return Me.statusField
        End Get
        Set(ByVal value As addressCorrectionStatus)
            Me.statusField = value
        End Set
    End Property

    ''' <summary>
    ''' With IsNullable:=True on this and the other String elements, a Nothing value is written as
    ''' an empty element marked xsi:nil="true" instead of being left out. Such an element reads back
    ''' as Nothing.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute(IsNullable:=True)> _
    Public Property organization_id() As String
        Get
            Return Me.organization_idField
        End Get
        Set(ByVal value As String)
            Me.organization_idField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlElementAttribute(IsNullable:=True)> _
    Public Property error_msg() As String
        Get
            Return Me.error_msgField
        End Get
        Set(ByVal value As String)
            Me.error_msgField = value
        End Set
    End Property

    ''' <summary>
    ''' latitude and longitude are Strings, so the serializer does no numeric parsing. Callers that
    ''' need numbers must convert the text themselves and handle empty or malformed values.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute(IsNullable:=True)> _
    Public Property latitude() As String
        Get
            Return Me.latitudeField
        End Get
        Set(ByVal value As String)
            Me.latitudeField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlElementAttribute(IsNullable:=True)> _
    Public Property longitude() As String
        Get
            Return Me.longitudeField
        End Get
        Set(ByVal value As String)
            Me.longitudeField = value
        End Set
    End Property

    ''' <summary>
    ''' XmlSerializer names the element after the property, not the field, so this element is
    ''' CarrierRoute with a capital C, unlike the lower-case names around it.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute(IsNullable:=True)> _
    Public Property CarrierRoute() As String
        Get
            Return Me.carrierRouteField
        End Get
        Set(ByVal value As String)
            Me.carrierRouteField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlElementAttribute(IsNullable:=True)> _
    Public Property fed_house_dist_id() As String
        Get
            Return Me.fed_house_dist_idField
        End Get
        Set(ByVal value As String)
            Me.fed_house_dist_idField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlElementAttribute(IsNullable:=True)> _
    Public Property fed_house_dist_name() As String
        Get
            Return Me.fed_house_dist_nameField
        End Get
        Set(ByVal value As String)
            Me.fed_house_dist_nameField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlElementAttribute(IsNullable:=True)> _
    Public Property state_senate_dist_id() As String
        Get
            Return Me.state_senate_dist_idField
        End Get
        Set(ByVal value As String)
            Me.state_senate_dist_idField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlElementAttribute(IsNullable:=True)> _
    Public Property state_senate_dist_name() As String
        Get
            Return Me.state_senate_dist_nameField
        End Get
        Set(ByVal value As String)
            Me.state_senate_dist_nameField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlElementAttribute(IsNullable:=True)> _
    Public Property state_house_dist_id() As String
        Get
            Return Me.state_house_dist_idField
        End Get
        Set(ByVal value As String)
            Me.state_house_dist_idField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlElementAttribute(IsNullable:=True)> _
    Public Property state_house_dist_name() As String
        Get
            Return Me.state_house_dist_nameField
        End Get
        Set(ByVal value As String)
            Me.state_house_dist_nameField = value
        End Set
    End Property

    ''' <summary>
    ''' Only home_county carries the normalizedString data type; the district IDs and names are
    ''' plain string elements.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute(DataType:="normalizedString", IsNullable:=True)> _
    Public Property home_county() As String
        Get
            Return Me.home_countyField
        End Get
        Set(ByVal value As String)
            Me.home_countyField = value
        End Set
    End Property

End Class

<System.SerializableAttribute(), System.Diagnostics.DebuggerStepThroughAttribute(), System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"), System.ComponentModel.DesignerCategoryAttribute("code"), System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://quavora.com/crm/v1.0")> _
Public Class standardizedAddress
    Inherits address

    Private statusField As addressCorrectionStatus

    ''' <summary>
    ''' A Nullable(Of Date) with IsNullable:=True lets a missing modification date be sent as
    ''' xsi:nil. A plain Date would always be written and would carry DateTime.MinValue when unset.
    ''' </summary>
    Private modify_dateField As System.Nullable(Of Date)

    Public Property status() As addressCorrectionStatus
        Get
            Return Me.statusField
        End Get
        Set(ByVal value As addressCorrectionStatus)
            Me.statusField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlElementAttribute(IsNullable:=True)> _
    Public Property modify_date() As System.Nullable(Of Date)
        Get
            Return Me.modify_dateField
        End Get
        Set(ByVal value As System.Nullable(Of Date))
            Me.modify_dateField = value
        End Set
    End Property

End Class
