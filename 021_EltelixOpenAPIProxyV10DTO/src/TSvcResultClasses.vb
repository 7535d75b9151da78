' Defines data classes that XmlSerializer maps to and from the XML of a CRM web service's response
' documents and the records nested inside them, all in one shared XML namespace. Every class only
' keeps private fields behind plain get/set properties, and no accessor validates, trims or
' converts a value. The serialization attributes decide element names, schema types, and whether
' Nothing is written as an xsi:nil element or left out. Classes marked XmlRoot can be the top
' element of a response document, while the rest appear only inside other elements. Optional
' value-type members have XxxSpecified flags that a caller must set before the value is written.
Imports System.Xml.Serialization
#Region "Constituent Result Types for WSDL document"
''' <summary>
''' Maps the error element of a response; because XmlRoot names no element, the class name
''' errorResponse is used as the root element name. Both members are optional strings, so a missing
''' element leaves the property Nothing.
''' </summary>
<System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://convio.com/crm/v1.0")> _
<System.SerializableAttribute()> _
<System.ComponentModel.DesignerCategoryAttribute("code")> _
<System.Diagnostics.DebuggerStepThroughAttribute()> _
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440")> _
<System.Xml.Serialization.XmlRootAttribute(Namespace:="http://convio.com/crm/v1.0", IsNullable:=False)> _
Public Class errorResponse

    Private messageField As String

    Private codeField As String

    Public Property message() As String
        Get
            Return Me.messageField
        End Get
        Set(value As String)
            Me.messageField = value
        End Set
    End Property

    ''' <summary>
    ''' The schema types code as positiveInteger, but it is held as a String, so no numeric
    ''' conversion happens here and integers of any size fit. A caller that needs a number must
    ''' parse it and must allow for Nothing.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute(DataType:="positiveInteger")> _
    Public Property code() As String
        Get
            Return Me.codeField
        End Get
        Set(value As String)
            Me.codeField = value
        End Set
    End Property
End Class

''' <summary>
''' The XmlRoot name getLoginUrlResponse makes this class read and write that element rather than
''' one named after the class. It carries a URL and a token returned in the same response.
''' </summary>
<System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://convio.com/crm/v1.0")> _
<System.SerializableAttribute()> _
<System.ComponentModel.DesignerCategoryAttribute("code")> _
<System.Diagnostics.DebuggerStepThroughAttribute()> _
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440")> _
<System.Xml.Serialization.XmlRootAttribute("getLoginUrlResponse", Namespace:="http://convio.com/crm/v1.0", IsNullable:=False)> _
Public Class loginUrlResult

    Private urlField As String

    Private tokenField As String

    ''' <summary>
    ''' Typed anyURI in the schema but stored as a String, so no URI parsing takes place in this
    ''' class; a caller that needs a Uri object has to build it and handle malformed text.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute(DataType:="anyURI")> _
    Public Property url() As String
        Get
            Return Me.urlField
        End Get
        Set(value As String)
            Me.urlField = value
        End Set
    End Property

    ''' <summary>
    ''' Schema type token, a string with collapsed whitespace, still held as a plain String with no
    ''' normalisation applied by these accessors.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute(DataType:="token")> _
    Public Property token() As String
        Get
            Return Me.tokenField
        End Get
        Set(value As String)
            Me.tokenField = value
        End Set
    End Property
End Class

''' <summary>
''' Maps the root element of the admin authentication response, which combines an error code and
''' message with the signed-in user's full name and email. Any of the four can be Nothing when the
''' element is absent.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440")> _
<System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://convio.com/crm/v1.0")> _
<System.SerializableAttribute()> _
<System.ComponentModel.DesignerCategoryAttribute("code")> _
<System.Diagnostics.DebuggerStepThroughAttribute()> _
<System.Xml.Serialization.XmlRootAttribute("authenticateConvioAdminResponse", Namespace:="http://convio.com/crm/v1.0", IsNullable:=False)> _
Public Class authenticationResult

    ''' <summary>
    ''' Backing field for error_code, kept as text because xs:integer has no fixed range.
    ''' </summary>
    Private error_codeField As String

    Private messageField As String

    Private full_nameField As String

    Private emailField As String

    ''' <summary>
    ''' The integer schema type is unbounded, which is why the value stays a String here. The class
    ''' gives no meaning to particular codes; callers must interpret the text themselves.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute(DataType:="integer")> _
    Public Property error_code() As String
        Get
            Return Me.error_codeField
        End Get
        Set(value As String)
            Me.error_codeField = value
        End Set
    End Property

    Public Property message() As String
        Get
            Return Me.messageField
        End Get
        Set(value As String)
            Me.messageField = value
        End Set
    End Property

    Public Property full_name() As String
        Get
            Return Me.full_nameField
        End Get
        Set(value As String)
            Me.full_nameField = value
        End Set
    End Property

    Public Property email() As String
        Get
            Return Me.emailField
        End Get
        Set(value As String)
            Me.emailField = value
        End Set
    End Property
End Class

''' <summary>
''' The XmlRoot name createConsResponse ties this class to that element. It returns a constituent
''' id, a message, an interaction id and a token together, each read independently.
''' </summary>
<System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://convio.com/crm/v1.0")> _
<System.SerializableAttribute()> _
<System.ComponentModel.DesignerCategoryAttribute("code")> _
<System.Diagnostics.DebuggerStepThroughAttribute()> _
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440")> _
<System.Xml.Serialization.XmlRootAttribute("createConsResponse", Namespace:="http://convio.com/crm/v1.0", IsNullable:=False)> _
Public Class constituentIdAndMessage

    Private cons_idField As String

    Private messageField As String

    Private interaction_idField As String

    Private tokenField As String

    ''' <summary>
    ''' nonNegativeInteger held as a String, so an id such as 123456789012 survives without
    ''' overflow; comparisons on it are string comparisons unless the caller parses it.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute(DataType:="nonNegativeInteger")> _
    Public Property cons_id() As String
        Get
            Return Me.cons_idField
        End Get
        Set(value As String)
            Me.cons_idField = value
        End Set
    End Property

    Public Property message() As String
        Get
            Return Me.messageField
        End Get
        Set(value As String)
            Me.messageField = value
        End Set
    End Property

    ''' <summary>
    ''' Like cons_id, an id typed nonNegativeInteger kept as text; Nothing means the element was not
    ''' present.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute(DataType:="nonNegativeInteger")> _
    Public Property interaction_id() As String
        Get
            Return Me.interaction_idField
        End Get
        Set(value As String)
            Me.interaction_idField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlElementAttribute(DataType:="token")> _
    Public Property token() As String
        Get
            Return Me.tokenField
        End Get
        Set(value As String)
            Me.tokenField = value
        End Set
    End Property
End Class

''' <summary>
''' Maps the getAddressCorrectionListResponse root element, which holds only a repeated list of
''' corrected addresses.
''' </summary>
<System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://convio.com/crm/v1.0")> _
<System.SerializableAttribute()> _
<System.ComponentModel.DesignerCategoryAttribute("code")> _
<System.Diagnostics.DebuggerStepThroughAttribute()> _
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440")> _
<System.Xml.Serialization.XmlRootAttribute("getAddressCorrectionListResponse", Namespace:="http://convio.com/crm/v1.0", IsNullable:=False)> _
Public Class AddressCorrectionList

    ''' <summary>
    ''' Array field that XmlSerializer fills while reading the response; a newly constructed object
    ''' holds Nothing here until it is set.
    ''' </summary>
    Private corrected_addressField() As CorrectedAddress

    ''' <summary>
    ''' XmlElement on an array flattens it: each entry becomes its own corrected_address element
    ''' directly under the root, with no wrapper. IsNullable True means a Nothing entry is written
    ''' as an element with xsi:nil rather than skipped, so three entries with the middle one Nothing
    ''' still produce three elements. Callers should check the array for Nothing before iterating.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute("corrected_address", IsNullable:=True)> _
    Public Property corrected_address() As CorrectedAddress()
        Get
            Return Me.corrected_addressField
        End Get
        Set(value As CorrectedAddress())
            Me.corrected_addressField = value
        End Set
    End Property
End Class
#End Region

''' <summary>
''' Nested record of employment details, with no XmlRoot, so it is read and written only as a child
''' of another element whose property supplies the element name.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440")> _
<System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://convio.com/crm/v1.0")> _
<System.SerializableAttribute()> _
<System.ComponentModel.DesignerCategoryAttribute("code")> _
<System.Diagnostics.DebuggerStepThroughAttribute()> _
Public Class employment

    Private employerField As String

    ''' <summary>
    ''' Holds a nested address object; the property below has the same name as its type, which
    ''' Visual Basic allows.
    ''' </summary>
    Private addressField As address

    Private industryField As String

    Private occupationField As String

    Private statusField As String

    Private positionField As String

    ''' <summary>
    ''' Every member here has IsNullable True, so a Nothing value is written as an empty element
    ''' marked xsi:nil instead of being left out. Reading xsi:nil sets the property back to Nothing.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute(IsNullable:=True)> _
    Public Property employer() As String
        Get
            Return Me.employerField
        End Get
        Set(value As String)
            Me.employerField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlElementAttribute(IsNullable:=True)> _
    Public Property address() As address
        Get
            Return Me.addressField
        End Get
        Set(value As address)
            Me.addressField = value
        End Set
    End Property

    ''' <summary>
    ''' normalizedString in the schema means text without tabs or line breaks. The accessor does not
    ''' enforce that, so a caller setting this must supply suitable text.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute(DataType:="normalizedString", IsNullable:=True)> _
    Public Property industry() As String
        Get
            Return Me.industryField
        End Get
        Set(value As String)
            Me.industryField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlElementAttribute(DataType:="normalizedString", IsNullable:=True)> _
    Public Property occupation() As String
        Get
            Return Me.occupationField
        End Get
        Set(value As String)
            Me.occupationField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlElementAttribute(DataType:="normalizedString", IsNullable:=True)> _
    Public Property status() As String
        Get
            Return Me.statusField
        End Get
        Set(value As String)
            Me.statusField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlElementAttribute(DataType:="normalizedString", IsNullable:=True)> _
    Public Property position() As String
        Get
            Return Me.positionField
        End Get
        Set(value As String)
            Me.positionField = value
        End Set
    End Property
End Class

''' <summary>
''' A phone number written as one element whose text content is the number and whose importID is an
''' XML attribute. The element name comes from the property that holds this object, not from this
''' class.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440")> _
<System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://convio.com/crm/v1.0")> _
<System.SerializableAttribute()> _
<System.ComponentModel.DesignerCategoryAttribute("code")> _
<System.Diagnostics.DebuggerStepThroughAttribute()> _
Public Class phoneNumber

    Private importIDField As String

    Private valueField As String

    ''' <summary>
    ''' XmlAttribute places importID on the element itself rather than as a child, for example
    ''' importID="A1".
    ''' </summary>
    <System.Xml.Serialization.XmlAttributeAttribute(DataType:="normalizedString")> _
    Public Property importID() As String
        Get
            Return Me.importIDField
        End Get
        Set(value As String)
            Me.importIDField = value
        End Set
    End Property

    ''' <summary>
    ''' XmlText makes Value the element's inner text, so importID "A1" and Value "555-0100"
    ''' serialize as an element with attribute importID="A1" and text 555-0100.
    ''' </summary>
    <System.Xml.Serialization.XmlTextAttribute(DataType:="normalizedString")> _
    Public Property Value() As String
        Get
            Return Me.valueField
        End Get
        Set(value As String)
            Me.valueField = value
        End Set
    End Property
End Class

''' <summary>
''' Holds district identifiers as pairs: each id has a matching override property, and the class
''' keeps both without choosing between them. Which one applies is left to the caller.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440")> _
<System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://convio.com/crm/v1.0")> _
<System.SerializableAttribute()> _
<System.ComponentModel.DesignerCategoryAttribute("code")> _
<System.Diagnostics.DebuggerStepThroughAttribute()> _
Public Class districtIDs

    Private cong_dist_idField As String

    Private cong_dist_id_overrideField As String

    Private state_senate_dist_idField As String

    Private state_senate_dist_id_overrideField As String

    Private state_house_dist_idField As String

    Private state_house_dist_id_overrideField As String

    Private home_countyField As String

    Private home_county_overrideField As String

    ''' <summary>
    ''' IsNullable True on every property means each unset id is still written, as an xsi:nil
    ''' element, so all eight elements appear in output even when only one is filled.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute(IsNullable:=True)> _
    Public Property cong_dist_id() As String
        Get
            Return Me.cong_dist_idField
        End Get
        Set(value As String)
            Me.cong_dist_idField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlElementAttribute(IsNullable:=True)> _
    Public Property cong_dist_id_override() As String
        Get
            Return Me.cong_dist_id_overrideField
        End Get
        Set(value As String)
            Me.cong_dist_id_overrideField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlElementAttribute(IsNullable:=True)> _
    Public Property state_senate_dist_id() As String
        Get
            Return Me.state_senate_dist_idField
        End Get
        Set(value As String)
            Me.state_senate_dist_idField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlElementAttribute(IsNullable:=True)> _
    Public Property state_senate_dist_id_override() As String
        Get
            Return Me.state_senate_dist_id_overrideField
        End Get
        Set(value As String)
            Me.state_senate_dist_id_overrideField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlElementAttribute(IsNullable:=True)> _
    Public Property state_house_dist_id() As String
        Get
            Return Me.state_house_dist_idField
        End Get
        Set(value As String)
            Me.state_house_dist_idField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlElementAttribute(IsNullable:=True)> _
    Public Property state_house_dist_id_override() As String
        Get
            Return Me.state_house_dist_id_overrideField
        End Get
        Set(value As String)
            Me.state_house_dist_id_overrideField = value
        End Set
    End Property

    ''' <summary>
    ''' Unlike the district ids, the county names carry the normalizedString schema type.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute(DataType:="normalizedString", IsNullable:=True)> _
    Public Property home_county() As String
        Get
            Return Me.home_countyField
        End Get
        Set(value As String)
            Me.home_countyField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlElementAttribute(DataType:="normalizedString", IsNullable:=True)> _
    Public Property home_county_override() As String
        Get
            Return Me.home_county_overrideField
        End Get
        Set(value As String)
            Me.home_county_overrideField = value
        End Set
    End Property
End Class

''' <summary>
''' Nested record for a related person, carrying name, birth, web page and alumni details plus an
''' importID attribute. Value-type members are optional through paired Specified flags, which
''' XmlSerializer reads by naming convention.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440")> _
<System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://convio.com/crm/v1.0")> _
<System.SerializableAttribute()> _
<System.ComponentModel.DesignerCategoryAttribute("code")> _
<System.Diagnostics.DebuggerStepThroughAttribute()> _
Public Class significantOther

    Private nameField As name

    Private nicknameField As String

    Private maiden_nameField As String

    ''' <summary>
    ''' Nullable so the element can be written as xsi:nil; whether it is written at all is governed
    ''' separately by genderFieldSpecified.
    ''' </summary>
    Private genderField As System.Nullable(Of gender)

    Private genderFieldSpecified As Boolean

    Private birth_dateField As System.Nullable(Of Date)

    Private birth_dateFieldSpecified As Boolean

    Private place_of_birthField As String

    Private deceasedField As Boolean

    Private deceasedFieldSpecified As Boolean

    Private home_web_pageField As String

    Private work_web_pageField As String

    Private alumnusField As Boolean

    Private alumnusFieldSpecified As Boolean

    Private importIDField As String

    <System.Xml.Serialization.XmlElementAttribute(IsNullable:=True)> _
    Public Property name() As name
        Get
            Return Me.nameField
        End Get
        Set(value As name)
            Me.nameField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlElementAttribute(IsNullable:=True)> _
    Public Property nickname() As String
        Get
            Return Me.nicknameField
        End Get
        Set(value As String)
            Me.nicknameField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlElementAttribute(IsNullable:=True)> _
    Public Property maiden_name() As String
        Get
            Return Me.maiden_nameField
        End Get
        Set(value As String)
            Me.maiden_nameField = value
        End Set
    End Property

    ''' <summary>
    ''' Written only when genderSpecified is True. With genderSpecified True and gender Nothing, the
    ''' element appears as xsi:nil; with genderSpecified False nothing is written whatever the
    ''' value.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute(IsNullable:=True)> _
    Public Property gender() As System.Nullable(Of gender)
        Get
            Return Me.genderField
        End Get
        Set(value As System.Nullable(Of gender))
            Me.genderField = value
        End Set
    End Property

    ''' <summary>
    ''' XmlIgnore keeps this flag out of the XML; XmlSerializer matches it to gender by the
    ''' Specified suffix and sets it to True when a gender element is read.
    ''' </summary>
    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property genderSpecified() As Boolean
        Get
            Return Me.genderFieldSpecified
        End Get
        Set(value As Boolean)
            Me.genderFieldSpecified = value
        End Set
    End Property

    ''' <summary>
    ''' DataType date writes only the calendar date, such as 1970-01-31, dropping any time of day.
    ''' The value is emitted only when birth_dateSpecified is True.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute(DataType:="date", IsNullable:=True)> _
    Public Property birth_date() As System.Nullable(Of Date)
        Get
            Return Me.birth_dateField
        End Get
        Set(value As System.Nullable(Of Date))
            Me.birth_dateField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property birth_dateSpecified() As Boolean
        Get
            Return Me.birth_dateFieldSpecified
        End Get
        Set(value As Boolean)
            Me.birth_dateFieldSpecified = value
        End Set
    End Property

    <System.Xml.Serialization.XmlElementAttribute(IsNullable:=True)> _
    Public Property place_of_birth() As String
        Get
            Return Me.place_of_birthField
        End Get
        Set(value As String)
            Me.place_of_birthField = value
        End Set
    End Property

    ''' <summary>
    ''' A plain Boolean cannot be Nothing, so omission is controlled solely by deceasedSpecified.
    ''' Setting deceased to True without also setting deceasedSpecified to True writes no deceased
    ''' element at all.
    ''' </summary>
    Public Property deceased() As Boolean
        Get
            Return Me.deceasedField
        End Get
        Set(value As Boolean)
            Me.deceasedField = value
        End Set
    End Property

    ''' <summary>
    ''' Set to True by XmlSerializer when a deceased element is present, which lets a reader tell an
    ''' explicit False from an absent value.
    ''' </summary>
    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property deceasedSpecified() As Boolean
        Get
            Return Me.deceasedFieldSpecified
        End Get
        Set(value As Boolean)
            Me.deceasedFieldSpecified = value
        End Set
    End Property

    ''' <summary>
    ''' Web pages here are normalizedString, not anyURI as on centerSummary, so any single-line text
    ''' is accepted by the schema type.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute(DataType:="normalizedString", IsNullable:=True)> _
    Public Property home_web_page() As String
        Get
            Return Me.home_web_pageField
        End Get
        Set(value As String)
            Me.home_web_pageField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlElementAttribute(DataType:="normalizedString", IsNullable:=True)> _
    Public Property work_web_page() As String
        Get
            Return Me.work_web_pageField
        End Get
        Set(value As String)
            Me.work_web_pageField = value
        End Set
    End Property

    ''' <summary>
    ''' Same rule as deceased: alumnus reaches the XML only when alumnusSpecified is True.
    ''' </summary>
    Public Property alumnus() As Boolean
        Get
            Return Me.alumnusField
        End Get
        Set(value As Boolean)
            Me.alumnusField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property alumnusSpecified() As Boolean
        Get
            Return Me.alumnusFieldSpecified
        End Get
        Set(value As Boolean)
            Me.alumnusFieldSpecified = value
        End Set
    End Property

    ''' <summary>
    ''' importID is an XML attribute of the surrounding element, not a child element, matching
    ''' phoneNumber.
    ''' </summary>
    <System.Xml.Serialization.XmlAttributeAttribute(DataType:="normalizedString")> _
    Public Property importID() As String
        Get
            Return Me.importIDField
        End Get
        Set(value As String)
            Me.importIDField = value
        End Set
    End Property
End Class

''' <summary>
''' Nested record of a constituent's membership, first activity date and origin. Its three
''' value-type members each pair a Nullable value with a Specified flag.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440")> _
<System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://convio.com/crm/v1.0")> _
<System.SerializableAttribute()> _
<System.ComponentModel.DesignerCategoryAttribute("code")> _
<System.Diagnostics.DebuggerStepThroughAttribute()> _
Public Class subOrgOrigin

    Private memberField As System.Nullable(Of Boolean)

    Private memberFieldSpecified As Boolean

    Private first_activity_dateField As System.Nullable(Of Date)

    Private first_activity_dateFieldSpecified As Boolean

    Private originField As System.Nullable(Of origin)

    Private originFieldSpecified As Boolean

    Private origin_ref_idField As String

    ''' <summary>
    ''' Nullable(Of Boolean) with IsNullable True allows three written states: true, false, or
    ''' xsi:nil, and memberSpecified False omits the element entirely.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute(IsNullable:=True)> _
    Public Property member() As System.Nullable(Of Boolean)
        Get
            Return Me.memberField
        End Get
        Set(value As System.Nullable(Of Boolean))
            Me.memberField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property memberSpecified() As Boolean
        Get
            Return Me.memberFieldSpecified
        End Get
        Set(value As Boolean)
            Me.memberFieldSpecified = value
        End Set
    End Property

    ''' <summary>
    ''' No DataType is given, so the date is written as a full dateTime including the time part,
    ''' unlike birth_date on significantOther, which keeps only the date.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute(IsNullable:=True)> _
    Public Property first_activity_date() As System.Nullable(Of Date)
        Get
            Return Me.first_activity_dateField
        End Get
        Set(value As System.Nullable(Of Date))
            Me.first_activity_dateField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property first_activity_dateSpecified() As Boolean
        Get
            Return Me.first_activity_dateFieldSpecified
        End Get
        Set(value As Boolean)
            Me.first_activity_dateFieldSpecified = value
        End Set
    End Property

    ''' <summary>
    ''' An enum value; XmlSerializer writes the enum member's XML name, and reading a name the enum
    ''' lacks fails deserialization.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute(IsNullable:=True)> _
    Public Property origin() As System.Nullable(Of origin)
        Get
            Return Me.originField
        End Get
        Set(value As System.Nullable(Of origin))
            Me.originField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property originSpecified() As Boolean
        Get
            Return Me.originFieldSpecified
        End Get
        Set(value As Boolean)
            Me.originFieldSpecified = value
        End Set
    End Property

    ''' <summary>
    ''' The only member without a Specified flag; as a nullable String typed nonNegativeInteger, a
    ''' Nothing value is written as xsi:nil.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute(DataType:="nonNegativeInteger", IsNullable:=True)> _
    Public Property origin_ref_id() As String
        Get
            Return Me.origin_ref_idField
        End Get
        Set(value As String)
            Me.origin_ref_idField = value
        End Set
    End Property
End Class

''' <summary>
''' Summary of one interest, holding ids, labels, a path, description, parent, two Boolean flags and
''' the owning center's id and label. It is used as the repeated item type of
''' getConsInterestsResult.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440")> _
<System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://convio.com/crm/v1.0")> _
<System.SerializableAttribute()> _
<System.ComponentModel.DesignerCategoryAttribute("code")> _
<System.Diagnostics.DebuggerStepThroughAttribute()> _
Public Class interestSummary

    Private idField As String

    Private labelField As String

    Private pathField As String

    ''' <summary>
    ''' Plain Booleans with no Specified flag are always written, so an unset flag goes out as
    ''' false, and a missing element on read leaves False.
    ''' </summary>
    Private for_emailField As Boolean

    Private for_webField As Boolean

    Private parentField As String

    Private descriptionField As String

    Private center_idField As String

    Private center_labelField As String

    ''' <summary>
    ''' Both ids in this class are nonNegativeInteger values kept as Strings.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute(DataType:="nonNegativeInteger")> _
    Public Property id() As String
        Get
            Return Me.idField
        End Get
        Set(value As String)
            Me.idField = value
        End Set
    End Property

    Public Property label() As String
        Get
            Return Me.labelField
        End Get
        Set(value As String)
            Me.labelField = value
        End Set
    End Property

    Public Property path() As String
        Get
            Return Me.pathField
        End Get
        Set(value As String)
            Me.pathField = value
        End Set
    End Property

    Public Property for_email() As Boolean
        Get
            Return Me.for_emailField
        End Get
        Set(value As Boolean)
            Me.for_emailField = value
        End Set
    End Property

    Public Property for_web() As Boolean
        Get
            Return Me.for_webField
        End Get
        Set(value As Boolean)
            Me.for_webField = value
        End Set
    End Property

    ''' <summary>
    ''' parent is held as free text with no schema type, unlike id and center_id.
    ''' </summary>
    Public Property parent() As String
        Get
            Return Me.parentField
        End Get
        Set(value As String)
            Me.parentField = value
        End Set
    End Property

    Public Property description() As String
        Get
            Return Me.descriptionField
        End Get
        Set(value As String)
            Me.descriptionField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlElementAttribute(DataType:="nonNegativeInteger")> _
    Public Property center_id() As String
        Get
            Return Me.center_idField
        End Get
        Set(value As String)
            Me.center_idField = value
        End Set
    End Property

    Public Property center_label() As String
        Get
            Return Me.center_labelField
        End Get
        Set(value As String)
            Me.center_labelField = value
        End Set
    End Property
End Class

''' <summary>
''' Id and label pair for one group, used as the repeated item of getConsGroupsResult.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440")> _
<System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://convio.com/crm/v1.0")> _
<System.SerializableAttribute()> _
<System.ComponentModel.DesignerCategoryAttribute("code")> _
<System.Diagnostics.DebuggerStepThroughAttribute()> _
Public Class groupSummary

    Private idField As String

    Private labelField As String

    <System.Xml.Serialization.XmlElementAttribute(DataType:="nonNegativeInteger")> _
    Public Property id() As String
        Get
            Return Me.idField
        End Get
        Set(value As String)
            Me.idField = value
        End Set
    End Property

    Public Property label() As String
        Get
            Return Me.labelField
        End Get
        Set(value As String)
            Me.labelField = value
        End Set
    End Property
End Class

''' <summary>
''' Summary of a center with id, label, description and two page addresses;
''' getConsCentersResultCenterMembership embeds it as the center element.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440")> _
<System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://convio.com/crm/v1.0")> _
<System.SerializableAttribute()> _
<System.ComponentModel.DesignerCategoryAttribute("code")> _
<System.Diagnostics.DebuggerStepThroughAttribute()> _
Public Class centerSummary

    Private idField As String

    Private labelField As String

    Private descriptionField As String

    Private home_pageField As String

    Private not_found_pageField As String

    <System.Xml.Serialization.XmlElementAttribute(DataType:="nonNegativeInteger")> _
    Public Property id() As String
        Get
            Return Me.idField
        End Get
        Set(value As String)
            Me.idField = value
        End Set
    End Property

    Public Property label() As String
        Get
            Return Me.labelField
        End Get
        Set(value As String)
            Me.labelField = value
        End Set
    End Property

    Public Property description() As String
        Get
            Return Me.descriptionField
        End Get
        Set(value As String)
            Me.descriptionField = value
        End Set
    End Property

    ''' <summary>
    ''' Both page addresses are anyURI strings; nothing here checks that they are absolute or well
    ''' formed.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute(DataType:="anyURI")> _
    Public Property home_page() As String
        Get
            Return Me.home_pageField
        End Get
        Set(value As String)
            Me.home_pageField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlElementAttribute(DataType:="anyURI")> _
    Public Property not_found_page() As String
        Get
            Return Me.not_found_pageField
        End Get
        Set(value As String)
            Me.not_found_pageField = value
        End Set
    End Property
End Class

''' <summary>
''' Maps the getSingleSignOnTokenResponse root element, returning a token together with the
''' constituent id it was issued for.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440")> _
<System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://convio.com/crm/v1.0")> _
<System.SerializableAttribute()> _
<System.ComponentModel.DesignerCategoryAttribute("code")> _
<System.Diagnostics.DebuggerStepThroughAttribute()> _
<System.Xml.Serialization.XmlRootAttribute("getSingleSignOnTokenResponse", Namespace:="http://convio.com/crm/v1.0", IsNullable:=False)> _
Public Class singleSignOnTokenResult

    Private tokenField As String

    Private cons_idField As String

    <System.Xml.Serialization.XmlElementAttribute(DataType:="token")> _
    Public Property token() As String
        Get
            Return Me.tokenField
        End Get
        Set(value As String)
            Me.tokenField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlElementAttribute(DataType:="nonNegativeInteger")> _
    Public Property cons_id() As String
        Get
            Return Me.cons_idField
        End Get
        Set(value As String)
            Me.cons_idField = value
        End Set
    End Property
End Class

''' <summary>
''' Maps the getConsCentersResponse root element, a flat list of center memberships.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440")> _
<System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://convio.com/crm/v1.0")> _
<System.SerializableAttribute()> _
<System.ComponentModel.DesignerCategoryAttribute("code")> _
<System.Diagnostics.DebuggerStepThroughAttribute()> _
<System.Xml.Serialization.XmlRootAttribute("getConsCentersResponse", Namespace:="http://convio.com/crm/v1.0", IsNullable:=False)> _
Public Class getConsCentersResult

    Private centerMembershipField() As getConsCentersResultCenterMembership

    ''' <summary>
    ''' Each array entry becomes one centerMembership element directly under the root, in array
    ''' order. Without IsNullable, a Nothing entry is skipped rather than written as nil.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute("centerMembership")> _
    Public Property centerMembership() As getConsCentersResultCenterMembership()
        Get
            Return Me.centerMembershipField
        End Get
        Set(value As getConsCentersResultCenterMembership())
            Me.centerMembershipField = value
        End Set
    End Property
End Class

''' <summary>
''' AnonymousType True ties this class to an element whose type is declared inline in the schema, so
''' it has no schema type name of its own. Each instance pairs an opt-in flag with one
''' centerSummary.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440")> _
<System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, Namespace:="http://convio.com/crm/v1.0")> _
<System.SerializableAttribute()> _
<System.ComponentModel.DesignerCategoryAttribute("code")> _
<System.Diagnostics.DebuggerStepThroughAttribute()> _
Public Class getConsCentersResultCenterMembership

    ''' <summary>
    ''' Always written, since it has no Specified flag; an unset value goes out as false.
    ''' </summary>
    Private email_opt_inField As Boolean

    Private centerField As centerSummary

    Public Property email_opt_in() As Boolean
        Get
            Return Me.email_opt_inField
        End Get
        Set(value As Boolean)
            Me.email_opt_inField = value
        End Set
    End Property

    Public Property center() As centerSummary
        Get
            Return Me.centerField
        End Get
        Set(value As centerSummary)
            Me.centerField = value
        End Set
    End Property
End Class

''' <summary>
''' Maps the getConsGroupsResponse root element, whose children are repeated group elements.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440")> _
<System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://convio.com/crm/v1.0")> _
<System.SerializableAttribute()> _
<System.ComponentModel.DesignerCategoryAttribute("code")> _
<System.Diagnostics.DebuggerStepThroughAttribute()> _
<System.Xml.Serialization.XmlRootAttribute("getConsGroupsResponse", Namespace:="http://convio.com/crm/v1.0", IsNullable:=False)> _
Public Class getConsGroupsResult

    Private groupField() As groupSummary

    ''' <summary>
    ''' Flattened array: one group element per entry, no wrapper element.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute("group")> _
    Public Property group() As groupSummary()
        Get
            Return Me.groupField
        End Get
        Set(value As groupSummary())
            Me.groupField = value
        End Set
    End Property
End Class

''' <summary>
''' Maps the getConsInterestsResponse root element, whose children are repeated interest elements of
''' type interestSummary.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440")> _
<System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://convio.com/crm/v1.0")> _
<System.SerializableAttribute()> _
<System.ComponentModel.DesignerCategoryAttribute("code")> _
<System.Diagnostics.DebuggerStepThroughAttribute()> _
<System.Xml.Serialization.XmlRootAttribute("getConsInterestsResponse", Namespace:="http://convio.com/crm/v1.0", IsNullable:=False)> _
Public Class getConsInterestsResult

    Private interestField() As interestSummary

    ''' <summary>
    ''' Flattened array: one interest element per entry, in array order.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute("interest")> _
    Public Property interest() As interestSummary()
        Get
            Return Me.interestField
        End Get
        Set(value As interestSummary())
            Me.interestField = value
        End Set
    End Property
End Class

''' <summary>
''' Maps the loginResponse root element, whose children can be any sequence of token, timestamp,
''' cons_id, signature, message and login_test_url elements. All six hold String, so type alone
''' cannot say which element a value came from, and a parallel array of element names records it.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440")> _
<System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://convio.com/crm/v1.0")> _
<System.SerializableAttribute()> _
<System.ComponentModel.DesignerCategoryAttribute("code")> _
<System.Diagnostics.DebuggerStepThroughAttribute()> _
<System.Xml.Serialization.XmlRootAttribute("loginResponse", Namespace:="http://convio.com/crm/v1.0", IsNullable:=False)> _
Public Class loginResult

    ''' <summary>
    ''' Values of the login response in document order; entry i belongs to the element named by
    ''' itemsElementNameField(i).
    ''' </summary>
    Private itemsField() As Object

    ''' <summary>
    ''' Element names matching itemsField by index; the two arrays must stay the same length and in
    ''' step.
    ''' </summary>
    Private itemsElementNameField() As ItemsChoiceType

    ''' <summary>
    ''' XmlChoiceIdentifier links Items to ItemsElementName. For example, Items {"abc", "42"} with
    ''' ItemsElementName {token, cons_id} writes a token element containing abc and then a cons_id
    ''' element containing 42, and reading reverses this. Finding a value means searching
    ''' ItemsElementName for the wanted name and taking the Items entry at the same index.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute("token", GetType(String), DataType:="token", IsNullable:=True)> _
    <System.Xml.Serialization.XmlElementAttribute("timestamp", GetType(String), DataType:="nonNegativeInteger")> _
    <System.Xml.Serialization.XmlElementAttribute("cons_id", GetType(String), DataType:="nonNegativeInteger")> _
    <System.Xml.Serialization.XmlElementAttribute("signature", GetType(String), DataType:="token")> _
    <System.Xml.Serialization.XmlElementAttribute("message", GetType(String))> _
    <System.Xml.Serialization.XmlElementAttribute("login_test_url", GetType(String), DataType:="anyURI")> _
    <System.Xml.Serialization.XmlChoiceIdentifierAttribute("ItemsElementName")> _
    Public Property Items() As Object()
        Get
            Return Me.itemsField
        End Get
        Set(value As Object())
            Me.itemsField = value
        End Set
    End Property

    ''' <summary>
    ''' XmlIgnore keeps this array out of the XML even though it also carries an XmlElement
    ''' attribute; its only role is to name each Items entry, and its enum values must match the
    ''' element names listed on Items.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute("ItemsElementName")> _
    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property ItemsElementName() As ItemsChoiceType()
        Get
            Return Me.itemsElementNameField
        End Get
        Set(value As ItemsChoiceType())
            Me.itemsElementNameField = value
        End Set
    End Property
End Class
