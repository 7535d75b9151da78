' Defines plain data classes that the .NET XmlSerializer maps to and from XML elements in a single
' shared namespace; each class keeps its values in private fields behind pass-through properties
' with no checks or logic. Several classes nest others: contactResult holds two addressBookContact
' records, both contact classes with groups hold arrays of addressBookGroup, event combines
' eventDate, eventLocation and an eventTicket array, teamraiserAddressBookFilterGroup holds
' filters, and folderItem refers to a folderItemType. No state is shared between instances and no
' call order is required: a caller fills properties before serializing, or reads them after
' deserializing. Most numeric schema types are held as strings, while some optional value-typed
' elements carry companion Specified flags that decide whether they are written.
Option Explicit On
'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"), _
 System.SerializableAttribute(), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://convio.com/crm/v1.0")> _
Public Class cmsHost

    ''' <summary>
    ''' Holds the id text as a String even though the element is typed nonNegativeInteger, so no
    ''' numeric conversion happens in this class and long digit strings cannot overflow here. No
    ''' element name is given, so the serializer uses the property name "id" as the XML element
    ''' name; renaming the property changes the XML that is produced and expected.
    ''' </summary>
    Private idField As String

    ''' <summary>
    ''' Plain string with no DataType, so it maps to xs:string; when it is Nothing the serializer
    ''' leaves the element out rather than writing an empty one.
    ''' </summary>
    Private nameField As String

    ''' <summary>
    ''' Follows the same string-for-integer rule as id, so a caller who needs arithmetic must parse
    ''' it first, e.g. Long.Parse("42") gives 42.
    ''' </summary>
    Private categoryIdField As String

    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute(DataType:="nonNegativeInteger")> _
    Public Property id() As String
        Get
            ' Returns the field as stored; nothing is defaulted, so a property that was never set
            ' reads back Nothing and is then omitted on output.
            Return Me.idField
        End Get
        Set(ByVal value As String)
            Me.idField = value
        End Set
    End Property

    '''<remarks/>
    Public Property name() As String
        Get
            Return Me.nameField
        End Get
        Set(ByVal value As String)
            Me.nameField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute(DataType:="nonNegativeInteger")> _
    Public Property categoryId() As String
        Get
            Return Me.categoryIdField
        End Get
        Set(ByVal value As String)
            Me.categoryIdField = value
        End Set
    End Property
End Class

'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"), _
 System.SerializableAttribute(), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://convio.com/crm/v1.0")> _
Public Class folderItem

    ''' <summary>
    ''' Identifier text kept as a String under the nonNegativeInteger schema type, as in cmsHost;
    ''' nothing here rejects a value such as "-1" before it reaches the serializer.
    ''' </summary>
    Private idField As String

    Private labelField As String

    ''' <summary>
    ''' File name as plain text, independent of label; neither value is derived from the other.
    ''' </summary>
    Private fileNameField As String

    ''' <summary>
    ''' Marked anyURI but stored as a String, so no Uri object is built and no URL parsing happens
    ''' in this class.
    ''' </summary>
    Private publicUrlField As String

    Private iconUrlField As String

    ''' <summary>
    ''' Size is a nonNegativeInteger held as text; to compare sizes, parse first, because string
    ''' comparison would put "900" after "1024".
    ''' </summary>
    Private sizeField As String

    Private categoryIdField As String

    ''' <summary>
    ''' Boolean is a value type with no Specified companion, so the element is always written; an
    ''' object that was never set writes isFolder as false.
    ''' </summary>
    Private isFolderField As Boolean

    ''' <summary>
    ''' Count held as text like size, so "3" must be parsed before adding to it; Nothing omits the
    ''' element.
    ''' </summary>
    Private numSubFoldersField As String

    ''' <summary>
    ''' References the folderItemType class defined at the end of this file, which the serializer
    ''' writes as a nested element with its own id and label children; Nothing omits it.
    ''' </summary>
    Private typeField As folderItemType

    Private statusField As String

    ''' <summary>
    ''' Date with no DataType maps to xs:dateTime and has no Specified flag, so it is always
    ''' written; left unset it carries Date.MinValue, midnight on the first day of year one.
    ''' </summary>
    Private modifyTimestampField As Date

    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute(DataType:="nonNegativeInteger")> _
    Public Property id() As String
        Get
            Return Me.idField
        End Get
        Set(ByVal value As String)
            Me.idField = value
        End Set
    End Property

    '''<remarks/>
    Public Property label() As String
        Get
            Return Me.labelField
        End Get
        Set(ByVal value As String)
            Me.labelField = value
        End Set
    End Property

    '''<remarks/>
    Public Property fileName() As String
        Get
            Return Me.fileNameField
        End Get
        Set(ByVal value As String)
            Me.fileNameField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute(DataType:="anyURI")> _
    Public Property publicUrl() As String
        Get
            Return Me.publicUrlField
        End Get
        Set(ByVal value As String)
            Me.publicUrlField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute(DataType:="anyURI")> _
    Public Property iconUrl() As String
        Get
            Return Me.iconUrlField
        End Get
        Set(ByVal value As String)
            Me.iconUrlField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute(DataType:="nonNegativeInteger")> _
    Public Property size() As String
        Get
            Return Me.sizeField
        End Get
        Set(ByVal value As String)
            Me.sizeField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute(DataType:="nonNegativeInteger")> _
    Public Property categoryId() As String
        Get
            Return Me.categoryIdField
        End Get
        Set(ByVal value As String)
            Me.categoryIdField = value
        End Set
    End Property

    '''<remarks/>
    Public Property isFolder() As Boolean
        Get
            Return Me.isFolderField
        End Get
        Set(ByVal value As Boolean)
            Me.isFolderField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute(DataType:="nonNegativeInteger")> _
    Public Property numSubFolders() As String
        Get
            Return Me.numSubFoldersField
        End Get
        Set(ByVal value As String)
            Me.numSubFoldersField = value
        End Set
    End Property

    '''<remarks/>
    Public Property type() As folderItemType
        Get
            Return Me.typeField
        End Get
        Set(ByVal value As folderItemType)
            Me.typeField = value
        End Set
    End Property

    '''<remarks/>
    Public Property status() As String
        Get
            Return Me.statusField
        End Get
        Set(ByVal value As String)
            Me.statusField = value
        End Set
    End Property

    '''<remarks/>
    Public Property modifyTimestamp() As Date
        Get
            Return Me.modifyTimestampField
        End Get
        Set(ByVal value As Date)
            Me.modifyTimestampField = value
        End Set
    End Property
End Class

'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"), _
 System.SerializableAttribute(), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://convio.com/crm/v1.0")> _
Public Class pagingMetadata

    ''' <summary>
    ''' Typed integer, not nonNegativeInteger, so the schema allows negative values here; the String
    ''' field accepts any text.
    ''' </summary>
    Private currentSizeField As String

    ''' <summary>
    ''' Always written because Boolean has no Specified companion; it reads False unless the
    ''' incoming XML sets it to true.
    ''' </summary>
    Private isFinalSizeField As Boolean

    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute(DataType:="integer")> _
    Public Property currentSize() As String
        Get
            Return Me.currentSizeField
        End Get
        Set(ByVal value As String)
            Me.currentSizeField = value
        End Set
    End Property

    '''<remarks/>
    Public Property isFinalSize() As Boolean
        Get
            Return Me.isFinalSizeField
        End Get
        Set(ByVal value As Boolean)
            Me.isFinalSizeField = value
        End Set
    End Property
End Class

'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"), _
 System.SerializableAttribute(), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://convio.com/crm/v1.0")> _
Public Class catalogValue

    ''' <summary>
    ''' Key and value are two independent strings; the class does not enforce unique keys, so a list
    ''' of catalogValue objects may hold duplicates.
    ''' </summary>
    Private keyField As String

    Private valueField As String

    '''<remarks/>
    Public Property key() As String
        Get
            Return Me.keyField
        End Get
        Set(ByVal value As String)
            Me.keyField = value
        End Set
    End Property

    '''<remarks/>
    Public Property value() As String
        Get
            ' Inside the setter of this property, the parameter named value hides the property
            ' name, so the assignment below stores the incoming argument, not the property itself.
            Return Me.valueField
        End Get
        Set(ByVal value As String)
            Me.valueField = value
        End Set
    End Property
End Class

'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"), _
 System.SerializableAttribute(), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://convio.com/crm/v1.0")> _
Public Class imageInfo

    ''' <summary>
    ''' Image identifier held as text under nonNegativeInteger, matching the id pattern used
    ''' throughout.
    ''' </summary>
    Private imageIdField As String

    Private titleField As String

    Private keywordsField As String

    Private originalFilenameField As String

    ''' <summary>
    ''' The four URL fields that follow are set and read independently; none is computed from
    ''' another, so a caller that changes one image location must update each variant itself.
    ''' </summary>
    Private insecureUrlField As String

    Private secureUrlField As String

    Private insecureThumbnailUrlField As String

    Private secureThumbnailUrlField As String

    Private widthField As String

    Private heightField As String

    Private categoryIdField As String

    ''' <summary>
    ''' Always written as xs:dateTime because it has no Specified flag; an unset value goes out as
    ''' Date.MinValue.
    ''' </summary>
    Private createdDateField As Date

    ''' <summary>
    ''' Defaults to False, so a record never touched reports as not archived.
    ''' </summary>
    Private archivedField As Boolean

    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute(DataType:="nonNegativeInteger")> _
    Public Property imageId() As String
        Get
            Return Me.imageIdField
        End Get
        Set(ByVal value As String)
            Me.imageIdField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute(IsNullable:=True)> _
    Public Property title() As String
        Get
            ' IsNullable makes the serializer write an element marked xsi:nil="true" when title is
            ' Nothing, instead of leaving it out; reading such an element gives Nothing back.
            Return Me.titleField
        End Get
        Set(ByVal value As String)
            Me.titleField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute(IsNullable:=True)> _
    Public Property keywords() As String
        Get
            ' Same nil handling as title, so a receiver can tell "no keywords" (nil element) from
            ' an empty string (empty element).
            Return Me.keywordsField
        End Get
        Set(ByVal value As String)
            Me.keywordsField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute(DataType:="normalizedString")> _
    Public Property originalFilename() As String
        Get
            ' The normalizedString DataType only labels the schema type; the value is still an
            ' ordinary String in this class.
            Return Me.originalFilenameField
        End Get
        Set(ByVal value As String)
            Me.originalFilenameField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute(DataType:="anyURI")> _
    Public Property insecureUrl() As String
        Get
            Return Me.insecureUrlField
        End Get
        Set(ByVal value As String)
            Me.insecureUrlField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute(DataType:="anyURI")> _
    Public Property secureUrl() As String
        Get
            Return Me.secureUrlField
        End Get
        Set(ByVal value As String)
            Me.secureUrlField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute(DataType:="anyURI")> _
    Public Property insecureThumbnailUrl() As String
        Get
            Return Me.insecureThumbnailUrlField
        End Get
        Set(ByVal value As String)
            Me.insecureThumbnailUrlField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute(DataType:="anyURI")> _
    Public Property secureThumbnailUrl() As String
        Get
            Return Me.secureThumbnailUrlField
        End Get
        Set(ByVal value As String)
            Me.secureThumbnailUrlField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute(DataType:="nonNegativeInteger")> _
    Public Property width() As String
        Get
            Return Me.widthField
        End Get
        Set(ByVal value As String)
            Me.widthField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute(DataType:="nonNegativeInteger")> _
    Public Property height() As String
        Get
            Return Me.heightField
        End Get
        Set(ByVal value As String)
            Me.heightField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute(DataType:="nonNegativeInteger")> _
    Public Property categoryId() As String
        Get
            Return Me.categoryIdField
        End Get
        Set(ByVal value As String)
            Me.categoryIdField = value
        End Set
    End Property

    '''<remarks/>
    Public Property createdDate() As Date
        Get
            Return Me.createdDateField
        End Get
        Set(ByVal value As Date)
            Me.createdDateField = value
        End Set
    End Property

    '''<remarks/>
    Public Property archived() As Boolean
        Get
            Return Me.archivedField
        End Get
        Set(ByVal value As Boolean)
            Me.archivedField = value
        End Set
    End Property
End Class

'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"), _
 System.SerializableAttribute(), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://convio.com/crm/v1.0")> _
Public Class contactResult

    ''' <summary>
    ''' Nested addressBookContact written as a child element containing that class's own members;
    ''' Nothing omits it.
    ''' </summary>
    Private contactField As addressBookContact

    ''' <summary>
    ''' Same type as contact and set independently; this class does not require either one to be
    ''' present or relate the two.
    ''' </summary>
    Private duplicateContactField As addressBookContact

    ''' <summary>
    ''' Error text as a string; nothing here ties its presence to contact being empty.
    ''' </summary>
    Private errorField As String

    '''<remarks/>
    Public Property contact() As addressBookContact
        Get
            Return Me.contactField
        End Get
        Set(ByVal value As addressBookContact)
            Me.contactField = value
        End Set
    End Property

    '''<remarks/>
    Public Property duplicateContact() As addressBookContact
        Get
            Return Me.duplicateContactField
        End Get
        Set(ByVal value As addressBookContact)
            Me.duplicateContactField = value
        End Set
    End Property

    '''<remarks/>
    Public Property [error]() As String
        Get
            Return Me.errorField
        End Get
        Set(ByVal value As String)
            Me.errorField = value
        End Set
    End Property
End Class

'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"), _
 System.SerializableAttribute(), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://convio.com/crm/v1.0")> _
Public Class addressBookContact

    ''' <summary>
    ''' Integer-typed identifier held as text; unlike the nonNegativeInteger ids, the schema type
    ''' here permits a sign.
    ''' </summary>
    Private idField As String

    Private firstNameField As String

    Private lastNameField As String

    Private emailField As String

    ''' <summary>
    ''' Array of groups; with the element name "group" on the property, each entry becomes its own
    ''' &lt;group&gt; sibling inside the contact with no wrapper element, e.g. two groups give two
    ''' &lt;group&gt; elements.
    ''' </summary>
    Private groupField() As addressBookGroup

    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute(DataType:="integer")> _
    Public Property id() As String
        Get
            Return Me.idField
        End Get
        Set(ByVal value As String)
            Me.idField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute(IsNullable:=True)> _
    Public Property firstName() As String
        Get
            ' Nillable like the other name and email fields in this class, so Nothing is written
            ' as an explicit nil element instead of being dropped.
            Return Me.firstNameField
        End Get
        Set(ByVal value As String)
            Me.firstNameField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute(IsNullable:=True)> _
    Public Property lastName() As String
        Get
            Return Me.lastNameField
        End Get
        Set(ByVal value As String)
            Me.lastNameField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute(IsNullable:=True)> _
    Public Property email() As String
        Get
            Return Me.emailField
        End Get
        Set(ByVal value As String)
            Me.emailField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute("group", IsNullable:=True)> _
    Public Property group() As addressBookGroup()
        Get
            ' Returns the stored array reference itself, so changing an item through the result
            ' changes this contact's groups as well.
            Return Me.groupField
        End Get
        Set(ByVal value() As addressBookGroup)
            Me.groupField = value
        End Set
    End Property
End Class

'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"), _
 System.SerializableAttribute(), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://convio.com/crm/v1.0")> _
Public Class addressBookGroup

    Private idField As String

    Private nameField As String

    ''' <summary>
    ''' Member count as integer text; nillable, so an unknown count can be sent as a nil element
    ''' rather than as 0.
    ''' </summary>
    Private contactsCountField As String

    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute(DataType:="integer")> _
    Public Property id() As String
        Get
            Return Me.idField
        End Get
        Set(ByVal value As String)
            Me.idField = value
        End Set
    End Property

    '''<remarks/>
    Public Property name() As String
        Get
            Return Me.nameField
        End Get
        Set(ByVal value As String)
            Me.nameField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute(DataType:="integer", IsNullable:=True)> _
    Public Property contactsCount() As String
        Get
            Return Me.contactsCountField
        End Get
        Set(ByVal value As String)
            Me.contactsCountField = value
        End Set
    End Property
End Class

'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"), _
 System.SerializableAttribute(), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://convio.com/crm/v1.0")> _
Public Class csvMapping

    ''' <summary>
    ''' Column positions are Integers with no Specified flags, so all three are always written; left
    ''' unset, each one is 0 and they all point at the same column, so a caller should set every
    ''' index.
    ''' </summary>
    Private firstNameColumnIndexField As Integer

    Private lastNameColumnIndexField As Integer

    Private emailColumnIndexField As Integer

    '''<remarks/>
    Public Property firstNameColumnIndex() As Integer
        Get
            Return Me.firstNameColumnIndexField
        End Get
        Set(ByVal value As Integer)
            Me.firstNameColumnIndexField = value
        End Set
    End Property

    '''<remarks/>
    Public Property lastNameColumnIndex() As Integer
        Get
            Return Me.lastNameColumnIndexField
        End Get
        Set(ByVal value As Integer)
            Me.lastNameColumnIndexField = value
        End Set
    End Property

    '''<remarks/>
    Public Property emailColumnIndex() As Integer
        Get
            Return Me.emailColumnIndexField
        End Get
        Set(ByVal value As Integer)
            Me.emailColumnIndexField = value
        End Set
    End Property
End Class

'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"), _
 System.SerializableAttribute(), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://convio.com/crm/v1.0")> _
Public Class eventLocation

    ''' <summary>
    ''' Every address part in this class is a plain string; Nothing omits that element, and the
    ''' class never joins the parts into a single line.
    ''' </summary>
    Private street1Field As String

    Private street2Field As String

    Private cityField As String

    Private stateProvField As String

    Private zipField As String

    Private countryField As String

    ''' <summary>
    ''' Free-text location kept apart from the street and city fields; it is not filled in from
    ''' them.
    ''' </summary>
    Private locationField As String

    '''<remarks/>
    Public Property street1() As String
        Get
            Return Me.street1Field
        End Get
        Set(ByVal value As String)
            Me.street1Field = value
        End Set
    End Property

    '''<remarks/>
    Public Property street2() As String
        Get
            Return Me.street2Field
        End Get
        Set(ByVal value As String)
            Me.street2Field = value
        End Set
    End Property

    '''<remarks/>
    Public Property city() As String
        Get
            Return Me.cityField
        End Get
        Set(ByVal value As String)
            Me.cityField = value
        End Set
    End Property

    '''<remarks/>
    Public Property stateProv() As String
        Get
            Return Me.stateProvField
        End Get
        Set(ByVal value As String)
            Me.stateProvField = value
        End Set
    End Property

    '''<remarks/>
    Public Property zip() As String
        Get
            Return Me.zipField
        End Get
        Set(ByVal value As String)
            Me.zipField = value
        End Set
    End Property

    '''<remarks/>
    Public Property country() As String
        Get
            Return Me.countryField
        End Get
        Set(ByVal value As String)
            Me.countryField = value
        End Set
    End Property

    '''<remarks/>
    Public Property location() As String
        Get
            Return Me.locationField
        End Get
        Set(ByVal value As String)
            Me.locationField = value
        End Set
    End Property
End Class

'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"), _
 System.SerializableAttribute(), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://convio.com/crm/v1.0")> _
Public Class eventTicket

    Private nameField As String

    ''' <summary>
    ''' Unlike most ids in this file, this one is an Int32: it is always written, reads 0 when
    ''' unset, and element text outside the Int32 range cannot be read into it.
    ''' </summary>
    Private idField As Integer

    Private descriptionField As String

    ''' <summary>
    ''' Price kept as a string with no numeric DataType, so its format is whatever the sender
    ''' supplies; parse with care before arithmetic.
    ''' </summary>
    Private priceField As String

    ''' <summary>
    ''' Deductible amount is also a string and is independent of price; nothing here computes one
    ''' from the other.
    ''' </summary>
    Private deductibleField As String

    '''<remarks/>
    Public Property name() As String
        Get
            Return Me.nameField
        End Get
        Set(ByVal value As String)
            Me.nameField = value
        End Set
    End Property

    '''<remarks/>
    Public Property id() As Integer
        Get
            Return Me.idField
        End Get
        Set(ByVal value As Integer)
            Me.idField = value
        End Set
    End Property

    '''<remarks/>
    Public Property description() As String
        Get
            Return Me.descriptionField
        End Get
        Set(ByVal value As String)
            Me.descriptionField = value
        End Set
    End Property

    '''<remarks/>
    Public Property price() As String
        Get
            Return Me.priceField
        End Get
        Set(ByVal value As String)
            Me.priceField = value
        End Set
    End Property

    '''<remarks/>
    Public Property deductible() As String
        Get
            Return Me.deductibleField
        End Get
        Set(ByVal value As String)
            Me.deductibleField = value
        End Set
    End Property
End Class

'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"), _
 System.SerializableAttribute(), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://convio.com/crm/v1.0")> _
Public Class eventDate

    ''' <summary>
    ''' DataType date makes the serializer write only the calendar part of the Date, so any time of
    ''' day stored here is dropped on output; having no Specified flag, it is always written.
    ''' </summary>
    Private startDateField As Date

    Private endDateField As Date

    ''' <summary>
    ''' Companion flag for endDate: the serializer writes endDate only when this is True and sets it
    ''' to True when it reads an endDate element, so the flag tells "absent" apart from a real
    ''' value.
    ''' </summary>
    Private endDateFieldSpecified As Boolean

    ''' <summary>
    ''' DataType time makes the serializer write only the time-of-day part; the date part of the
    ''' stored Date is not sent.
    ''' </summary>
    Private startTimeField As Date

    Private startTimeFieldSpecified As Boolean

    Private endTimeField As Date

    Private endTimeFieldSpecified As Boolean

    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute(DataType:="date")> _
    Public Property startDate() As Date
        Get
            Return Me.startDateField
        End Get
        Set(ByVal value As Date)
            Me.startDateField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute(DataType:="date")> _
    Public Property endDate() As Date
        Get
            Return Me.endDateField
        End Get
        Set(ByVal value As Date)
            ' Assigning endDate does not set endDateSpecified, so a caller must also set that flag
            ' to True or the date will not be written.
            Me.endDateField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property endDateSpecified() As Boolean
        Get
            Return Me.endDateFieldSpecified
        End Get
        Set(ByVal value As Boolean)
            Me.endDateFieldSpecified = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute(DataType:="time")> _
    Public Property startTime() As Date
        Get
            Return Me.startTimeField
        End Get
        Set(ByVal value As Date)
            Me.startTimeField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property startTimeSpecified() As Boolean
        Get
            Return Me.startTimeFieldSpecified
        End Get
        Set(ByVal value As Boolean)
            ' As with endDate, setting startTime alone leaves this False and the time is not
            ' written.
            Me.startTimeFieldSpecified = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute(DataType:="time")> _
    Public Property endTime() As Date
        Get
            Return Me.endTimeField
        End Get
        Set(ByVal value As Date)
            Me.endTimeField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property endTimeSpecified() As Boolean
        Get
            Return Me.endTimeFieldSpecified
        End Get
        Set(ByVal value As Boolean)
            ' Must be True for endTime to appear in the output; reading an endTime element sets it
            ' automatically.
            Me.endTimeFieldSpecified = value
        End Set
    End Property
End Class

'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"), _
 System.SerializableAttribute(), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://convio.com/crm/v1.0")> _
Public Class [event]

    Private nameField As String

    Private idField As String

    ''' <summary>
    ''' HTML or rich description and the plain-text description are stored separately; the class
    ''' does not derive one from the other, so both must be kept in step by the caller.
    ''' </summary>
    Private descriptionField As String

    Private plainTextDescriptionField As String

    ''' <summary>
    ''' Nested eventDate whose optional parts depend on their own Specified flags; Nothing omits the
    ''' whole date element.
    ''' </summary>
    Private eventDateField As eventDate

    Private eventUrlField As String

    ''' <summary>
    ''' Int32 code, always written, 0 when unset; no meaning is attached to particular values in
    ''' this class.
    ''' </summary>
    Private eventTypeField As Integer

    ''' <summary>
    ''' Stored and serialized the same way as eventType: always present, 0 by default.
    ''' </summary>
    Private attendanceOptionField As Integer

    ''' <summary>
    ''' Each ticket becomes a repeated &lt;ticket&gt; sibling with no wrapper element; an empty
    ''' array writes none, and on read the siblings are collected into a new array.
    ''' </summary>
    Private ticketField() As eventTicket

    ''' <summary>
    ''' Nested location element; Nothing omits it.
    ''' </summary>
    Private eventLocationField As eventLocation

    Private statusField As String

    '''<remarks/>
    Public Property name() As String
        Get
            Return Me.nameField
        End Get
        Set(ByVal value As String)
            Me.nameField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute(DataType:="integer")> _
    Public Property id() As String
        Get
            Return Me.idField
        End Get
        Set(ByVal value As String)
            Me.idField = value
        End Set
    End Property

    '''<remarks/>
    Public Property description() As String
        Get
            Return Me.descriptionField
        End Get
        Set(ByVal value As String)
            Me.descriptionField = value
        End Set
    End Property

    '''<remarks/>
    Public Property plainTextDescription() As String
        Get
            Return Me.plainTextDescriptionField
        End Get
        Set(ByVal value As String)
            Me.plainTextDescriptionField = value
        End Set
    End Property

    '''<remarks/>
    Public Property eventDate() As eventDate
        Get
            Return Me.eventDateField
        End Get
        Set(ByVal value As eventDate)
            Me.eventDateField = value
        End Set
    End Property

    '''<remarks/>
    Public Property eventUrl() As String
        Get
            Return Me.eventUrlField
        End Get
        Set(ByVal value As String)
            Me.eventUrlField = value
        End Set
    End Property

    '''<remarks/>
    Public Property eventType() As Integer
        Get
            Return Me.eventTypeField
        End Get
        Set(ByVal value As Integer)
            Me.eventTypeField = value
        End Set
    End Property

    '''<remarks/>
    Public Property attendanceOption() As Integer
        Get
            Return Me.attendanceOptionField
        End Get
        Set(ByVal value As Integer)
            Me.attendanceOptionField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute("ticket")> _
    Public Property ticket() As eventTicket()
        Get
            Return Me.ticketField
        End Get
        Set(ByVal value() As eventTicket)
            Me.ticketField = value
        End Set
    End Property

    '''<remarks/>
    Public Property eventLocation() As eventLocation
        Get
            Return Me.eventLocationField
        End Get
        Set(ByVal value As eventLocation)
            Me.eventLocationField = value
        End Set
    End Property

    '''<remarks/>
    Public Property status() As String
        Get
            Return Me.statusField
        End Get
        Set(ByVal value As String)
            Me.statusField = value
        End Set
    End Property
End Class

'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"), _
 System.SerializableAttribute(), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://convio.com/crm/v1.0")> _
Public Class eventContactGiftHistoryRecord

    ''' <summary>
    ''' The underscored property names become the element names exactly, since no other name is
    ''' given; fr_id is integer text.
    ''' </summary>
    Private fr_idField As String

    Private internal_event_nameField As String

    Private external_event_nameField As String

    Private primary_classificationField As String

    ''' <summary>
    ''' Always written as xs:dateTime; an unset record carries Date.MinValue.
    ''' </summary>
    Private event_dateField As Date

    Private contact_idField As String

    ''' <summary>
    ''' Decimal keeps base-ten values exactly, so 0.1 + 0.2 equals 0.3 with no binary rounding;
    ''' always written, 0 when unset.
    ''' </summary>
    Private amountField As Decimal

    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute(DataType:="integer")> _
    Public Property fr_id() As String
        Get
            Return Me.fr_idField
        End Get
        Set(ByVal value As String)
            Me.fr_idField = value
        End Set
    End Property

    '''<remarks/>
    Public Property internal_event_name() As String
        Get
            Return Me.internal_event_nameField
        End Get
        Set(ByVal value As String)
            Me.internal_event_nameField = value
        End Set
    End Property

    '''<remarks/>
    Public Property external_event_name() As String
        Get
            Return Me.external_event_nameField
        End Get
        Set(ByVal value As String)
            Me.external_event_nameField = value
        End Set
    End Property

    '''<remarks/>
    Public Property primary_classification() As String
        Get
            Return Me.primary_classificationField
        End Get
        Set(ByVal value As String)
            Me.primary_classificationField = value
        End Set
    End Property

    '''<remarks/>
    Public Property event_date() As Date
        Get
            Return Me.event_dateField
        End Get
        Set(ByVal value As Date)
            Me.event_dateField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute(DataType:="integer")> _
    Public Property contact_id() As String
        Get
            ' Contact reference held as integer text, independent of fr_id.
            Return Me.contact_idField
        End Get
        Set(ByVal value As String)
            Me.contact_idField = value
        End Set
    End Property

    '''<remarks/>
    Public Property amount() As Decimal
        Get
            Return Me.amountField
        End Get
        Set(ByVal value As Decimal)
            Me.amountField = value
        End Set
    End Property
End Class

'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"), _
 System.SerializableAttribute(), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://convio.com/crm/v1.0")> _
Public Class simpleTeamraiserAddressBookContact

    Private idField As String

    ''' <summary>
    ''' Unlike addressBookContact, the names and email here are not nillable, so Nothing drops the
    ''' element instead of writing a nil one, and this class has no groups.
    ''' </summary>
    Private firstNameField As String

    Private lastNameField As String

    Private emailField As String

    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute(DataType:="integer")> _
    Public Property id() As String
        Get
            Return Me.idField
        End Get
        Set(ByVal value As String)
            Me.idField = value
        End Set
    End Property

    '''<remarks/>
    Public Property firstName() As String
        Get
            Return Me.firstNameField
        End Get
        Set(ByVal value As String)
            Me.firstNameField = value
        End Set
    End Property

    '''<remarks/>
    Public Property lastName() As String
        Get
            Return Me.lastNameField
        End Get
        Set(ByVal value As String)
            Me.lastNameField = value
        End Set
    End Property

    '''<remarks/>
    Public Property email() As String
        Get
            Return Me.emailField
        End Get
        Set(ByVal value As String)
            Me.emailField = value
        End Set
    End Property
End Class

'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"), _
 System.SerializableAttribute(), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://convio.com/crm/v1.0")> _
Public Class teamraiserAddressBookFilter

    ''' <summary>
    ''' Filter name and value are free strings; nothing here checks them against a fixed list.
    ''' </summary>
    Private filterNameField As String

    Private filterValueField As String

    ''' <summary>
    ''' Nillable integer text, so an unknown count is sent as a nil element.
    ''' </summary>
    Private contactsCountField As String

    ''' <summary>
    ''' Nillable string: Nothing is written as a nil element rather than omitted.
    ''' </summary>
    Private teamNameField As String

    '''<remarks/>
    Public Property filterName() As String
        Get
            Return Me.filterNameField
        End Get
        Set(ByVal value As String)
            Me.filterNameField = value
        End Set
    End Property

    '''<remarks/>
    Public Property filterValue() As String
        Get
            Return Me.filterValueField
        End Get
        Set(ByVal value As String)
            Me.filterValueField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute(DataType:="integer", IsNullable:=True)> _
    Public Property contactsCount() As String
        Get
            Return Me.contactsCountField
        End Get
        Set(ByVal value As String)
            Me.contactsCountField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute(IsNullable:=True)> _
    Public Property teamName() As String
        Get
            Return Me.teamNameField
        End Get
        Set(ByVal value As String)
            Me.teamNameField = value
        End Set
    End Property
End Class

'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"), _
 System.SerializableAttribute(), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://convio.com/crm/v1.0")> _
Public Class teamraiserAddressBookFilterGroup

    Private groupNameField As String

    ''' <summary>
    ''' Filters are serialized as repeated &lt;filter&gt; siblings under the group, with no wrapper;
    ''' Nothing writes none.
    ''' </summary>
    Private filterField() As teamraiserAddressBookFilter

    '''<remarks/>
    Public Property groupName() As String
        Get
            Return Me.groupNameField
        End Get
        Set(ByVal value As String)
            Me.groupNameField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute("filter")> _
    Public Property filter() As teamraiserAddressBookFilter()
        Get
            Return Me.filterField
        End Get
        Set(ByVal value() As teamraiserAddressBookFilter)
            Me.filterField = value
        End Set
    End Property
End Class

'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"), _
 System.SerializableAttribute(), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://convio.com/crm/v1.0")> _
Public Class teamraiserAddressBookContact

    ''' <summary>
    ''' Integer-typed id as text; every contact field below is independent of the others and is not
    ''' checked.
    ''' </summary>
    Private idField As String

    Private firstNameField As String

    Private lastNameField As String

    Private emailField As String

    ''' <summary>
    ''' Three street lines plus city, county, state, zip and country are plain strings; each is
    ''' omitted when Nothing.
    ''' </summary>
    Private street1Field As String

    Private street2Field As String

    Private street3Field As String

    Private cityField As String

    Private countyField As String

    Private stateField As String

    Private zipField As String

    Private phoneField As String

    Private countryField As String

    ''' <summary>
    ''' Decimal amount, always written and 0 when unset, so "nothing raised" and "not supplied" look
    ''' the same in the output.
    ''' </summary>
    Private amountRaisedField As Decimal

    ''' <summary>
    ''' Independent of amountRaised; the class does not compute a difference or total from the two.
    ''' </summary>
    Private previousAmountRaisedField As Decimal

    ''' <summary>
    ''' Counts of sent, opened and clicked messages are integer text; to compute an open rate, parse
    ''' first, e.g. opened "5" over sent "20" gives 0.25.
    ''' </summary>
    Private messagesSentField As String

    Private messagesOpenedField As String

    Private clickThroughsField As String

    ''' <summary>
    ''' Groups are written as repeated &lt;group&gt; siblings with nillable items, as in
    ''' addressBookContact.
    ''' </summary>
    Private groupField() As addressBookGroup

    ''' <summary>
    ''' The three last-activity dates have no Specified flags, so each is always written; a contact
    ''' with no activity carries Date.MinValue in each.
    ''' </summary>
    Private lastMessageSentDateField As Date

    Private lastMessageOpenDateField As Date

    Private lastClickThroughDateField As Date

    ''' <summary>
    ''' Nullable Boolean gives three states: True, False, or Nothing, which the nillable element
    ''' below writes as xsi:nil="true".
    ''' </summary>
    Private acknowledgedField As System.Nullable(Of Boolean)

    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute(DataType:="integer")> _
    Public Property id() As String
        Get
            Return Me.idField
        End Get
        Set(ByVal value As String)
            Me.idField = value
        End Set
    End Property

    '''<remarks/>
    Public Property firstName() As String
        Get
            Return Me.firstNameField
        End Get
        Set(ByVal value As String)
            Me.firstNameField = value
        End Set
    End Property

    '''<remarks/>
    Public Property lastName() As String
        Get
            Return Me.lastNameField
        End Get
        Set(ByVal value As String)
            Me.lastNameField = value
        End Set
    End Property

    '''<remarks/>
    Public Property email() As String
        Get
            Return Me.emailField
        End Get
        Set(ByVal value As String)
            Me.emailField = value
        End Set
    End Property

    '''<remarks/>
    Public Property street1() As String
        Get
            Return Me.street1Field
        End Get
        Set(ByVal value As String)
            Me.street1Field = value
        End Set
    End Property

    '''<remarks/>
    Public Property street2() As String
        Get
            Return Me.street2Field
        End Get
        Set(ByVal value As String)
            Me.street2Field = value
        End Set
    End Property

    '''<remarks/>
    Public Property street3() As String
        Get
            Return Me.street3Field
        End Get
        Set(ByVal value As String)
            Me.street3Field = value
        End Set
    End Property

    '''<remarks/>
    Public Property city() As String
        Get
            Return Me.cityField
        End Get
        Set(ByVal value As String)
            Me.cityField = value
        End Set
    End Property

    '''<remarks/>
    Public Property county() As String
        Get
            Return Me.countyField
        End Get
        Set(ByVal value As String)
            Me.countyField = value
        End Set
    End Property

    '''<remarks/>
    Public Property state() As String
        Get
            Return Me.stateField
        End Get
        Set(ByVal value As String)
            Me.stateField = value
        End Set
    End Property

    '''<remarks/>
    Public Property zip() As String
        Get
            Return Me.zipField
        End Get
        Set(ByVal value As String)
            Me.zipField = value
        End Set
    End Property

    '''<remarks/>
    Public Property phone() As String
        Get
            Return Me.phoneField
        End Get
        Set(ByVal value As String)
            Me.phoneField = value
        End Set
    End Property

    '''<remarks/>
    Public Property country() As String
        Get
            Return Me.countryField
        End Get
        Set(ByVal value As String)
            Me.countryField = value
        End Set
    End Property

    '''<remarks/>
    Public Property amountRaised() As Decimal
        Get
            Return Me.amountRaisedField
        End Get
        Set(ByVal value As Decimal)
            Me.amountRaisedField = value
        End Set
    End Property

    '''<remarks/>
    Public Property previousAmountRaised() As Decimal
        Get
            Return Me.previousAmountRaisedField
        End Get
        Set(ByVal value As Decimal)
            Me.previousAmountRaisedField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute(DataType:="integer")> _
    Public Property messagesSent() As String
        Get
            Return Me.messagesSentField
        End Get
        Set(ByVal value As String)
            Me.messagesSentField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute(DataType:="integer")> _
    Public Property messagesOpened() As String
        Get
            Return Me.messagesOpenedField
        End Get
        Set(ByVal value As String)
            Me.messagesOpenedField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute(DataType:="integer")> _
    Public Property clickThroughs() As String
        Get
            Return Me.clickThroughsField
        End Get
        Set(ByVal value As String)
            Me.clickThroughsField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute("group", IsNullable:=True)> _
    Public Property group() As addressBookGroup()
        Get
            Return Me.groupField
        End Get
        Set(ByVal value() As addressBookGroup)
            Me.groupField = value
        End Set
    End Property

    '''<remarks/>
    Public Property lastMessageSentDate() As Date
        Get
            Return Me.lastMessageSentDateField
        End Get
        Set(ByVal value As Date)
            Me.lastMessageSentDateField = value
        End Set
    End Property

    '''<remarks/>
    Public Property lastMessageOpenDate() As Date
        Get
            Return Me.lastMessageOpenDateField
        End Get
        Set(ByVal value As Date)
            Me.lastMessageOpenDateField = value
        End Set
    End Property

    '''<remarks/>
    Public Property lastClickThroughDate() As Date
        Get
            Return Me.lastClickThroughDateField
        End Get
        Set(ByVal value As Date)
            Me.lastClickThroughDateField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute(IsNullable:=True)> _
    Public Property acknowledged() As System.Nullable(Of Boolean)
        Get
            ' Returns the Nullable as stored; callers should test HasValue before reading Value,
            ' because reading Value of an empty Nullable throws.
            Return Me.acknowledgedField
        End Get
        Set(ByVal value As System.Nullable(Of Boolean))
            Me.acknowledgedField = value
        End Set
    End Property
End Class

'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"), _
 System.SerializableAttribute(), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://convio.com/crm/v1.0")> _
Public Class syncStatusDetail

    ''' <summary>
    ''' The detail type is written as a nested element using its own XML mapping; Nothing omits it.
    ''' </summary>
    Private typeField As syncStatusDetailType

    ''' <summary>
    ''' Plain string with no DataType here, unlike revision, so the id need not be numeric.
    ''' </summary>
    Private idField As String

    ''' <summary>
    ''' Revision is integer text; compare versions after parsing, since as strings "10" sorts before
    ''' "9".
    ''' </summary>
    Private revisionField As String

    '''<remarks/>
    Public Property type() As syncStatusDetailType
        Get
            Return Me.typeField
        End Get
        Set(ByVal value As syncStatusDetailType)
            Me.typeField = value
        End Set
    End Property

    '''<remarks/>
    Public Property id() As String
        Get
            Return Me.idField
        End Get
        Set(ByVal value As String)
            Me.idField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute(DataType:="integer")> _
    Public Property revision() As String
        Get
            Return Me.revisionField
        End Get
        Set(ByVal value As String)
            Me.revisionField = value
        End Set
    End Property
End Class

'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"), _
 System.SerializableAttribute(), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://convio.com/crm/v1.0")> _
Public Class discountRecord

    Private discountNameField As String

    ''' <summary>
    ''' The fee exists as a string and as a Decimal; the two are stored separately and nothing keeps
    ''' them equal.
    ''' </summary>
    Private discountedFeeField As String

    Private discountedFeeDecimalField As Decimal

    ''' <summary>
    ''' Controls whether discountedFeeDecimal is written; e.g. fee "10.00", decimal 10.00 and this
    ''' flag True writes both elements, while False writes only the string.
    ''' </summary>
    Private discountedFeeDecimalFieldSpecified As Boolean

    Private discountAmountField As String

    Private discountAmountDecimalField As Decimal

    Private discountAmountDecimalFieldSpecified As Boolean

    '''<remarks/>
    Public Property discountName() As String
        Get
            Return Me.discountNameField
        End Get
        Set(ByVal value As String)
            Me.discountNameField = value
        End Set
    End Property

    '''<remarks/>
    Public Property discountedFee() As String
        Get
            Return Me.discountedFeeField
        End Get
        Set(ByVal value As String)
            Me.discountedFeeField = value
        End Set
    End Property

    '''<remarks/>
    Public Property discountedFeeDecimal() As Decimal
        Get
            Return Me.discountedFeeDecimalField
        End Get
        Set(ByVal value As Decimal)
            ' Assigning the Decimal does not set its Specified flag, so the caller must set that
            ' too for the value to appear.
            Me.discountedFeeDecimalField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property discountedFeeDecimalSpecified() As Boolean
        Get
            Return Me.discountedFeeDecimalFieldSpecified
        End Get
        Set(ByVal value As Boolean)
            Me.discountedFeeDecimalFieldSpecified = value
        End Set
    End Property

    '''<remarks/>
    Public Property discountAmount() As String
        Get
            ' Text form of the discount amount, kept apart from its Decimal twin just as the fee
            ' is.
            Return Me.discountAmountField
        End Get
        Set(ByVal value As String)
            Me.discountAmountField = value
        End Set
    End Property

    '''<remarks/>
    Public Property discountAmountDecimal() As Decimal
        Get
            Return Me.discountAmountDecimalField
        End Get
        Set(ByVal value As Decimal)
            ' Same rule as the fee: this value is written only when discountAmountDecimalSpecified
            ' is True.
            Me.discountAmountDecimalField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property discountAmountDecimalSpecified() As Boolean
        Get
            Return Me.discountAmountDecimalFieldSpecified
        End Get
        Set(ByVal value As Boolean)
            Me.discountAmountDecimalFieldSpecified = value
        End Set
    End Property
End Class

'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"), _
 System.SerializableAttribute(), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://convio.com/crm/v1.0")> _
Public Class ukAddressRecord

    ''' <summary>
    ''' Three address lines plus town, county, postcode and country, all plain strings; Nothing
    ''' omits an element and no postcode format is checked here.
    ''' </summary>
    Private address1Field As String

    Private address2Field As String

    Private address3Field As String

    Private townField As String

    Private countyField As String

    Private postcodeField As String

    Private countryField As String

    '''<remarks/>
    Public Property address1() As String
        Get
            Return Me.address1Field
        End Get
        Set(ByVal value As String)
            Me.address1Field = value
        End Set
    End Property

    '''<remarks/>
    Public Property address2() As String
        Get
            Return Me.address2Field
        End Get
        Set(ByVal value As String)
            Me.address2Field = value
        End Set
    End Property

    '''<remarks/>
    Public Property address3() As String
        Get
            Return Me.address3Field
        End Get
        Set(ByVal value As String)
            Me.address3Field = value
        End Set
    End Property

    '''<remarks/>
    Public Property town() As String
        Get
            Return Me.townField
        End Get
        Set(ByVal value As String)
            Me.townField = value
        End Set
    End Property

    '''<remarks/>
    Public Property county() As String
        Get
            Return Me.countyField
        End Get
        Set(ByVal value As String)
            Me.countyField = value
        End Set
    End Property

    '''<remarks/>
    Public Property postcode() As String
        Get
            ' Postcode kept exactly as given; no spacing or case is changed in this class.
            Return Me.postcodeField
        End Get
        Set(ByVal value As String)
            Me.postcodeField = value
        End Set
    End Property

    '''<remarks/>
    Public Property country() As String
        Get
            Return Me.countryField
        End Get
        Set(ByVal value As String)
            Me.countryField = value
        End Set
    End Property
End Class

'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"), _
 System.SerializableAttribute(), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://convio.com/crm/v1.0")> _
Public Class folderItemType

    ''' <summary>
    ''' Here id has no DataType, so any string is allowed, unlike the nonNegativeInteger id on
    ''' folderItem.
    ''' </summary>
    Private idField As String

    ''' <summary>
    ''' Label text paired with id; the two are set independently.
    ''' </summary>
    Private labelField As String

    '''<remarks/>
    Public Property id() As String
        Get
            Return Me.idField
        End Get
        Set(ByVal value As String)
            Me.idField = value
        End Set
    End Property

    '''<remarks/>
    Public Property label() As String
        Get
            Return Me.labelField
        End Get
        Set(ByVal value As String)
            Me.labelField = value
        End Set
    End Property
End Class
