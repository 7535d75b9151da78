' Defines the response payloads of a CRM web API as plain classes that
' System.Xml.Serialization.XmlSerializer fills from XML and writes back to it, all in one shared
' XML namespace. Each class is matched to a response by the root element name in its XmlRoot
' attribute, not by its class name, and each property is a private field behind a getter and
' setter with no logic. Data takes one path: the serializer reads the response, sets each field
' through its setter, and callers read the values through the getters. Nested element types and
' enums are filled in the same way, and the classes share no state. XML numeric types are kept as
' String, so callers must convert them explicitly under Option Strict On.
Option Explicit On
Option Strict On

'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"), _
 System.SerializableAttribute(), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://convio.com/crm/v1.0"), _
 System.Xml.Serialization.XmlRootAttribute("getAddressBookContactsResponse", [Namespace]:="http://convio.com/crm/v1.0", IsNullable:=False)> _
Public Class getAddressBookContactsResult

    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute(DataType:="integer")> _
    Public Property totalNumberResults() As String
        Get
            ' Returns the raw count text as it arrived; callers must parse it themselves, because
            ' Option Strict On rejects an implicit String-to-number conversion.
            Return Me.totalNumberResultsField
        End Get
        Set(ByVal value As String)
            ' Stores the value as given, with no parsing, trimming or range check, so a
            ' non-numeric string is accepted here.
            Me.totalNumberResultsField = value
        End Set
    End Property
    ''' <summary>
    ''' Kept as String because xs:integer has no upper bound; a count such as 12345678901234567890
    ''' still round-trips, where an Int64 field would overflow.
    ''' </summary>
    Private totalNumberResultsField As String

    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute("addressBookContact")> _
    Public Property addressBookContact() As addressBookContact()
        Get
            ' Returns the stored array reference itself, so changing an element through the result
            ' changes this object's data.
            Return Me.addressBookContactField
        End Get
        Set(ByVal value As addressBookContact())
            ' Replaces the whole array reference; the serializer calls this once with all the
            ' contacts it collected.
            Me.addressBookContactField = value
        End Set
    End Property
    ''' <summary>
    ''' XmlElement on an array means each contact is a repeated addressBookContact element directly
    ''' under the root, with no wrapper element around the list.
    ''' </summary>
    Private addressBookContactField As addressBookContact()

End Class

'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"), _
 System.SerializableAttribute(), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://convio.com/crm/v1.0"), _
 System.Xml.Serialization.XmlRootAttribute("getAddressBookGroupsResponse", [Namespace]:="http://convio.com/crm/v1.0", IsNullable:=False)> _
Public Class getAddressBookGroupsResult

    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute("group", IsNullable:=True)> _
    Public Property group() As addressBookGroup()
        Get
            ' Entries can be Nothing: with IsNullable True, a group element marked xsi:nil reads
            ' back as an empty slot, so check each entry before using it.
            Return Me.groupField
        End Get
        Set(ByVal value As addressBookGroup())
            ' No check is made on the array contents; Nothing entries written here are serialized
            ' as nil group elements rather than dropped.
            Me.groupField = value
        End Set
    End Property
    ''' <summary>
    ''' The element name is group, while the element type is addressBookGroup; renaming the property
    ''' does not change the XML, because the attribute fixes the name.
    ''' </summary>
    Private groupField As addressBookGroup()

End Class

'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"), _
 System.SerializableAttribute(), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://convio.com/crm/v1.0"), _
 System.Xml.Serialization.XmlRootAttribute("addAddressBookContactResponse", [Namespace]:="http://convio.com/crm/v1.0", IsNullable:=False)> _
Public Class addAddressBookContactResult

    '''<remarks/>
    Public Property addressBookContact() As addressBookContact
        Get
            ' A single contact rather than an array, so the response carries at most one
            ' addressBookContact element; if that element is absent this stays Nothing.
            Return Me.addressBookContactField
        End Get
        Set(ByVal value As addressBookContact)
            ' Stores the reference as given; the contact object is shared with the caller, not
            ' copied.
            Me.addressBookContactField = value
        End Set
    End Property
    Private addressBookContactField As addressBookContact

End Class

'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"), _
 System.SerializableAttribute(), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://convio.com/crm/v1.0"), _
 System.Xml.Serialization.XmlRootAttribute("updateAddressBookContactResponse", [Namespace]:="http://convio.com/crm/v1.0", IsNullable:=False)> _
Public Class updateAddressBookContactResult

    '''<remarks/>
    Public Property success() As Boolean
        Get
            ' Reads False both when the response said false and when no success element arrived,
            ' because a Boolean field starts as False and is only set when the element is present.
            Return Me.successField
        End Get
        Set(ByVal value As Boolean)
            Me.successField = value
        End Set
    End Property
    ''' <summary>
    ''' A plain Boolean with no specified flag, so an absent value cannot be told apart from an
    ''' explicit false.
    ''' </summary>
    Private successField As Boolean

End Class

'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"), _
 System.SerializableAttribute(), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://convio.com/crm/v1.0"), _
 System.Xml.Serialization.XmlRootAttribute("deleteAddressBookContactsResponse", [Namespace]:="http://convio.com/crm/v1.0", IsNullable:=False)> _
Public Class deleteAddressBookContactsResult

    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute("contactId", DataType:="integer", IsNullable:=True)> _
    Public Property contactId() As String()
        Get
            ' Each entry is integer text; a contactId element marked xsi:nil becomes a Nothing
            ' entry, so an array of length 3 can hold only 2 usable IDs.
            Return Me.contactIdField
        End Get
        Set(ByVal value As String())
            Me.contactIdField = value
        End Set
    End Property
    ''' <summary>
    ''' Kept as String() because xs:integer is unbounded; convert each entry separately and skip
    ''' Nothing entries first.
    ''' </summary>
    Private contactIdField As String()

    '''<remarks/>
    Public Property errors() As Boolean
        Get
            ' Defaults to False when the errors element is missing, since only an element that is
            ' present calls the setter.
            Return Me.errorsField
        End Get
        Set(ByVal value As Boolean)
            Me.errorsField = value
        End Set
    End Property
    ''' <summary>
    ''' Independent of contactId; nothing in this class ties the flag to the number of IDs returned.
    ''' </summary>
    Private errorsField As Boolean

End Class

'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"), _
 System.SerializableAttribute(), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://convio.com/crm/v1.0"), _
 System.Xml.Serialization.XmlRootAttribute("addAddressBookGroupResponse", [Namespace]:="http://convio.com/crm/v1.0", IsNullable:=False)> _
Public Class addressBookGroupResult

    '''<remarks/>
    Public Property addressBookGroup() As addressBookGroup
        Get
            ' Matched through the root element addAddressBookGroupResponse, so the class name and
            ' the XML name differ, and renaming the class leaves the XML it reads unchanged.
            Return Me.addressBookGroupField
        End Get
        Set(ByVal value As addressBookGroup)
            ' Stores the group reference as given; a later change to that object is seen here too.
            Me.addressBookGroupField = value
        End Set
    End Property
    Private addressBookGroupField As addressBookGroup

    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute("contactId", DataType:="integer", IsNullable:=True)> _
    Public Property contactId() As String()
        Get
            ' Same rules as the contact list of the delete result: repeated contactId elements,
            ' integer text, with nil elements read as Nothing entries.
            Return Me.contactIdField
        End Get
        Set(ByVal value As String())
            Me.contactIdField = value
        End Set
    End Property
    ''' <summary>
    ''' Read alongside addressBookGroup, but the class does not check that these IDs belong to that
    ''' group.
    ''' </summary>
    Private contactIdField As String()

End Class

'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"), _
 System.SerializableAttribute(), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://convio.com/crm/v1.0"), _
 System.Xml.Serialization.XmlRootAttribute("removedAddressBookGroupResponse", [Namespace]:="http://convio.com/crm/v1.0", IsNullable:=False)> _
Public Class removeAddressBookGroupResult

    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute("group_id", DataType:="integer")> _
    Public Property group_id() As String()
        Get
            ' Here group_id is an array of repeated elements, unlike the single String of the same
            ' name in the contact-removal result.
            Return Me.group_idField
        End Get
        Set(ByVal value As String())
            ' Without IsNullable, a Nothing entry in this array cannot be written as a nil
            ' element, so keep entries non-empty when serializing.
            Me.group_idField = value
        End Set
    End Property
    ''' <summary>
    ''' The root element matched is removedAddressBookGroupResponse, which differs from both the
    ''' class name and the other response names in this file.
    ''' </summary>
    Private group_idField As String()

End Class

'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"), _
 System.SerializableAttribute(), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://convio.com/crm/v1.0"), _
 System.Xml.Serialization.XmlRootAttribute("removeContactFromGroupResponse", [Namespace]:="http://convio.com/crm/v1.0", IsNullable:=False)> _
Public Class removeContactFromGroupResult

    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute(DataType:="integer")> _
    Public Property group_id() As String
        Get
            ' A single integer-text ID, not an array; parse it explicitly before numeric use.
            Return Me.group_idField
        End Get
        Set(ByVal value As String)
            Me.group_idField = value
        End Set
    End Property
    ''' <summary>
    ''' When the group_id element is absent this stays Nothing, not an empty string.
    ''' </summary>
    Private group_idField As String

    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute(DataType:="integer")> _
    Public Property contact_id() As String
        Get
            ' Same handling as group_id: text of an xs:integer, one value per response.
            Return Me.contact_idField
        End Get
        Set(ByVal value As String)
            Me.contact_idField = value
        End Set
    End Property
    ''' <summary>
    ''' Paired with group_id by position in the same response only; no link between the two values
    ''' is checked.
    ''' </summary>
    Private contact_idField As String

End Class

'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"), _
 System.SerializableAttribute(), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://convio.com/crm/v1.0"), _
 System.Xml.Serialization.XmlRootAttribute("startOnlineAddressBookImportResponse", [Namespace]:="http://convio.com/crm/v1.0", IsNullable:=False)> _
Public Class startOnlineAddressBookImportResult

    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute(DataType:="anyURI")> _
    Public Property oauthUrl() As String
        Get
            ' anyURI text is kept as a String and is not turned into a Uri, so callers must build
            ' a Uri themselves and deal with malformed text.
            Return Me.oauthUrlField
        End Get
        Set(ByVal value As String)
            Me.oauthUrlField = value
        End Set
    End Property
    ''' <summary>
    ''' Nothing when the oauthUrl element is absent; an empty element gives an empty string instead.
    ''' </summary>
    Private oauthUrlField As String

    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute(DataType:="positiveInteger")> _
    Public Property jobId() As String
        Get
            ' xs:positiveInteger excludes zero, so a valid job ID is 1 or more, yet it is stored
            ' as text and zero is not rejected here.
            Return Me.jobIdField
        End Get
        Set(ByVal value As String)
            Me.jobIdField = value
        End Set
    End Property
    ''' <summary>
    ''' Kept as String because positiveInteger is unbounded like xs:integer; a very large ID still
    ''' fits.
    ''' </summary>
    Private jobIdField As String

End Class

'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"), _
 System.SerializableAttribute(), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://convio.com/crm/v1.0"), _
 System.Xml.Serialization.XmlRootAttribute("parseCsvContactsResponse", [Namespace]:="http://convio.com/crm/v1.0", IsNullable:=False)> _
Public Class parseCsvContactsResult

    '''<remarks/>
    <System.Xml.Serialization.XmlArrayItemAttribute("columnHeaderLabel", IsNullable:=False)> _
    Public Property columnHeaderLabels() As String()
        Get
            ' XmlArrayItem means a columnHeaderLabels wrapper element containing one
            ' columnHeaderLabel child per entry, unlike the flat repeated elements used elsewhere.
            Return Me.columnHeaderLabelsField
        End Get
        Set(ByVal value As String())
            Me.columnHeaderLabelsField = value
        End Set
    End Property
    ''' <summary>
    ''' IsNullable False on the items: a Nothing label is left out when written rather than sent as
    ''' a nil element, which shifts the remaining labels by one position.
    ''' </summary>
    Private columnHeaderLabelsField As String()

    '''<remarks/>
    Public Property proposedMapping() As csvMapping
        Get
            ' A nested mapping object; the serializer fills it with the same rules as this class.
            Return Me.proposedMappingField
        End Get
        Set(ByVal value As csvMapping)
            Me.proposedMappingField = value
        End Set
    End Property
    Private proposedMappingField As csvMapping

    '''<remarks/>
    Public Property proposedCharacterEncoding() As String
        Get
            ' Free text with no DataType, so the serializer keeps whatever encoding name the
            ' response holds, unvalidated.
            Return Me.proposedCharacterEncodingField
        End Get
        Set(ByVal value As String)
            Me.proposedCharacterEncodingField = value
        End Set
    End Property
    Private proposedCharacterEncodingField As String

    '''<remarks/>
    Public Property confidenceLevel() As parseCsvContactsResultConfidenceLevel
        Get
            ' An enum value: if the XML holds text that matches no enum member, deserialization
            ' fails with an exception rather than storing it.
            Return Me.confidenceLevelField
        End Get
        Set(ByVal value As parseCsvContactsResultConfidenceLevel)
            Me.confidenceLevelField = value
        End Set
    End Property
    ''' <summary>
    ''' When the confidenceLevel element is absent the field keeps the enum's default value, which
    ''' cannot be told apart from a response that sent that member.
    ''' </summary>
    Private confidenceLevelField As parseCsvContactsResultConfidenceLevel

    '''<remarks/>
    <System.Xml.Serialization.XmlArrayItemAttribute("csvDataRow", IsNullable:=False), _
     System.Xml.Serialization.XmlArrayItemAttribute("csvValue", NestingLevel:=1)> _
    Public Property csvDataRows() As String()()
        Get
            ' Two attributes shape this jagged array: level 0 maps each row to a csvDataRow
            ' element, and NestingLevel 1 maps each cell to a csvValue inside it. Two rows of
            ' three values give an outer Length of 2, each inner Length 3.
            Return Me.csvDataRowsField
        End Get
        Set(ByVal value As String()())
            ' Rows need not be the same length; nothing here checks them against the number of
            ' columnHeaderLabels.
            Me.csvDataRowsField = value
        End Set
    End Property
    ''' <summary>
    ''' The whole grid sits inside one csvDataRows wrapper element, because the property itself is
    ''' not marked XmlElement.
    ''' </summary>
    Private csvDataRowsField As String()()

End Class

'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"), _
 System.SerializableAttribute(), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://convio.com/crm/v1.0"), _
 System.Xml.Serialization.XmlRootAttribute("getAddressBookImportJobStatusResponse", [Namespace]:="http://convio.com/crm/v1.0", IsNullable:=False)> _
Public Class getAddressBookImportJobStatusResult

    '''<remarks/>
    Public Property jobStatus() As getAddressBookImportJobStatusResultJobStatus
        Get
            ' An enum again: unknown status text makes deserialization fail, and a missing element
            ' leaves the enum's default value.
            Return Me.jobStatusField
        End Get
        Set(ByVal value As getAddressBookImportJobStatusResultJobStatus)
            Me.jobStatusField = value
        End Set
    End Property
    ''' <summary>
    ''' The property name jobStatus is also the element name, since no attribute overrides it.
    ''' </summary>
    Private jobStatusField As getAddressBookImportJobStatusResultJobStatus

    '''<remarks/>
    <System.Xml.Serialization.XmlArrayItemAttribute("event", IsNullable:=False)> _
    Public Property events() As String()
        Get
            ' Events arrive as event children inside an events wrapper, kept as plain strings in
            ' document order.
            Return Me.eventsField
        End Get
        Set(ByVal value As String())
            Me.eventsField = value
        End Set
    End Property
    ''' <summary>
    ''' IsNullable False on the items means a Nothing entry is dropped when written, not sent as
    ''' nil.
    ''' </summary>
    Private eventsField As String()

End Class

'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"), _
 System.SerializableAttribute(), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://convio.com/crm/v1.0"), _
 System.Xml.Serialization.XmlRootAttribute("getAddressBookImportContactsResponse", [Namespace]:="http://convio.com/crm/v1.0", IsNullable:=False)> _
Public Class getAddressBookImportContactsResult

    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute("contact")> _
    Public Property contact() As addressBookContact()
        Get
            ' The same addressBookContact type as the contact-list result, but read from repeated
            ' contact elements, so the two responses are not interchangeable.
            Return Me.contactField
        End Get
        Set(ByVal value As addressBookContact())
            Me.contactField = value
        End Set
    End Property
    ''' <summary>
    ''' Flat repeated elements with no wrapper; treat Nothing and an empty array alike when no
    ''' contact element arrives.
    ''' </summary>
    Private contactField As addressBookContact()

End Class

'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"), _
 System.SerializableAttribute(), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://convio.com/crm/v1.0"), _
 System.Xml.Serialization.XmlRootAttribute("importAddressBookContactsResponse", [Namespace]:="http://convio.com/crm/v1.0", IsNullable:=False)> _
Public Class importAddressBookContactsResult

    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute("savedContact")> _
    Public Property savedContact() As contactResult()
        Get
            ' The serializer sorts contactResult entries into the four arrays by element name
            ' alone: savedContact, duplicateContact, potentialDuplicateContact or errorContact.
            Return Me.savedContactField
        End Get
        Set(ByVal value As contactResult())
            Me.savedContactField = value
        End Set
    End Property
    ''' <summary>
    ''' Each bucket is filled independently; this class does not check that a contact appears in
    ''' only one of them.
    ''' </summary>
    Private savedContactField As contactResult()

    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute("duplicateContact")> _
    Public Property duplicateContact() As contactResult()
        Get
            ' Read from repeated duplicateContact elements; these sit directly under the root,
            ' with no wrapper.
            Return Me.duplicateContactField
        End Get
        Set(ByVal value As contactResult())
            Me.duplicateContactField = value
        End Set
    End Property
    ''' <summary>
    ''' Same element type as the other buckets; only the element name decides which array an entry
    ''' lands in.
    ''' </summary>
    Private duplicateContactField As contactResult()

    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute("potentialDuplicateContact")> _
    Public Property potentialDuplicateContact() As contactResult()
        Get
            ' Filled from repeated potentialDuplicateContact elements, which the serializer keeps
            ' apart from duplicateContact.
            Return Me.potentialDuplicateContactField
        End Get
        Set(ByVal value As contactResult())
            Me.potentialDuplicateContactField = value
        End Set
    End Property
    ''' <summary>
    ''' Treat Nothing and an empty array alike when this element name does not appear.
    ''' </summary>
    Private potentialDuplicateContactField As contactResult()

    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute("errorContact")> _
    Public Property errorContact() As contactResult()
        Get
            ' Filled from repeated errorContact elements; the class adds no error detail of its
            ' own.
            Return Me.errorContactField
        End Get
        Set(ByVal value As contactResult())
            Me.errorContactField = value
        End Set
    End Property
    ''' <summary>
    ''' Last of the four buckets; adding another bucket means adding a property with its own element
    ''' name.
    ''' </summary>
    Private errorContactField As contactResult()

End Class

'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"), _
 System.SerializableAttribute(), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://convio.com/crm/v1.0"), _
 System.Xml.Serialization.XmlRootAttribute("addImageResponse", [Namespace]:="http://convio.com/crm/v1.0", IsNullable:=False)> _
Public Class addImageResult

    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute("image", GetType(imageInfo)), _
     System.Xml.Serialization.XmlElementAttribute("errorCodes", GetType(String))> _
    Public Property Items() As Object()
        Get
            ' A choice list: each image element becomes an imageInfo and each errorCodes element
            ' becomes a String, so callers must test each item's type before casting it.
            Return Me.itemsField
        End Get
        Set(ByVal value As Object())
            ' When serializing, each item must be an imageInfo or a String; any other type has no
            ' mapped element name and cannot be written.
            Me.itemsField = value
        End Set
    End Property
    ''' <summary>
    ''' Mixed results keep document order, so an image and an error code can sit next to each other
    ''' in one array.
    ''' </summary>
    Private itemsField As Object()

End Class

'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"), _
 System.SerializableAttribute(), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://convio.com/crm/v1.0"), _
 System.Xml.Serialization.XmlRootAttribute("getMessageBundleResponse", [Namespace]:="http://convio.com/crm/v1.0", IsNullable:=False)> _
Public Class messageBundle

    '''<remarks/>
    Public Property bundle() As String
        Get
            ' The bundle text is returned as received; no DataType limits its content.
            Return Me.bundleField
        End Get
        Set(ByVal value As String)
            Me.bundleField = value
        End Set
    End Property
    ''' <summary>
    ''' Nothing when the bundle element is absent.
    ''' </summary>
    Private bundleField As String

    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute("values")> _
    Public Property values() As catalogValue()
        Get
            ' Repeated values elements map to catalogValue entries with no wrapper, even though
            ' the element name is plural.
            Return Me.valuesField
        End Get
        Set(ByVal value As catalogValue())
            Me.valuesField = value
        End Set
    End Property
    ''' <summary>
    ''' The class name differs from its root element getMessageBundleResponse; only the XmlRoot name
    ''' is matched.
    ''' </summary>
    Private valuesField As catalogValue()

End Class


'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"), _
 System.SerializableAttribute(), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://convio.com/crm/v1.0"), _
 System.Xml.Serialization.XmlRootAttribute("getTagEditorResponse", [Namespace]:="http://convio.com/crm/v1.0", IsNullable:=False)> _
Public Class contentTagEditor

    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute(IsNullable:=True)> _
    Public Property editor_html() As String
        Get
            ' With IsNullable True, a nil editor_html element reads back as Nothing, while an
            ' empty element reads back as an empty string, so the two cases stay apart.
            Return Me.editor_htmlField
        End Get
        Set(ByVal value As String)
            Me.editor_htmlField = value
        End Set
    End Property
    ''' <summary>
    ''' HTML is carried as ordinary element text, so markup arrives escaped in the XML and unescaped
    ''' in this string.
    ''' </summary>
    Private editor_htmlField As String

    '''<remarks/>
    Public Property javascript_get_value_call() As String
        Get
            ' Not nullable: a Nothing value is written by leaving the element out, not by sending
            ' a nil element.
            Return Me.javascript_get_value_callField
        End Get
        Set(ByVal value As String)
            Me.javascript_get_value_callField = value
        End Set
    End Property
    ''' <summary>
    ''' Root element getTagEditorResponse maps to this class, whose name does not follow the Result
    ''' pattern.
    ''' </summary>
    Private javascript_get_value_callField As String

End Class


'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"), _
 System.SerializableAttribute(), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://convio.com/crm/v1.0"), _
 System.Xml.Serialization.XmlRootAttribute("getTagInfoResponse", [Namespace]:="http://convio.com/crm/v1.0", IsNullable:=False)> _
Public Class contentTagInfo

    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute(DataType:="anyURI", IsNullable:=True)> _
    Public Property editor_url() As String
        Get
            ' anyURI text, nullable: a nil element gives Nothing and an empty element gives an
            ' empty string.
            Return Me.editor_urlField
        End Get
        Set(ByVal value As String)
            Me.editor_urlField = value
        End Set
    End Property
    ''' <summary>
    ''' Not converted to a Uri; any parsing and validation is up to the caller.
    ''' </summary>
    Private editor_urlField As String

    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute(DataType:="anyURI", IsNullable:=True)> _
    Public Property editor_page_url() As String
        Get
            ' Same rules as editor_url: anyURI text kept as a String, with xsi:nil read as
            ' Nothing.
            Return Me.editor_page_urlField
        End Get
        Set(ByVal value As String)
            Me.editor_page_urlField = value
        End Set
    End Property
    Private editor_page_urlField As String

    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute(IsNullable:=True)> _
    Public Property preview() As String
        Get
            ' Nullable plain text; check for Nothing before using the preview string.
            Return Me.previewField
        End Get
        Set(ByVal value As String)
            Me.previewField = value
        End Set
    End Property
    Private previewField As String

    '''<remarks/>
    Public Property source() As String
        Get
            ' Unlike its siblings, source is not nullable, so a Nothing value is omitted when
            ' written rather than sent as nil.
            Return Me.sourceField
        End Get
        Set(ByVal value As String)
            Me.sourceField = value
        End Set
    End Property
    ''' <summary>
    ''' Stored as plain text with no DataType applied.
    ''' </summary>
    Private sourceField As String

    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute(IsNullable:=True)> _
    Public Property description() As String
        Get
            ' Nullable like preview: nil reads as Nothing, an empty element as an empty string.
            Return Me.descriptionField
        End Get
        Set(ByVal value As String)
            Me.descriptionField = value
        End Set
    End Property
    ''' <summary>
    ''' Root element getTagInfoResponse maps here, so the class name does not match the response
    ''' name.
    ''' </summary>
    Private descriptionField As String

End Class

'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"), _
 System.SerializableAttribute(), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://convio.com/crm/v1.0"), _
 System.Xml.Serialization.XmlRootAttribute("listCmsFolderContentsResponse", [Namespace]:="http://convio.com/crm/v1.0", IsNullable:=False)> _
Public Class listFolderContentsResult

    '''<remarks/>
    Public Property pagingMetadata() As pagingMetadata
        Get
            ' Paging details travel in a nested object; the items for the page are in item below.
            Return Me.pagingMetadataField
        End Get
        Set(ByVal value As pagingMetadata)
            Me.pagingMetadataField = value
        End Set
    End Property
    ''' <summary>
    ''' Nothing when the response has no pagingMetadata element.
    ''' </summary>
    Private pagingMetadataField As pagingMetadata

    '''<remarks/>
    Public Property showSecurityCatFilter() As Boolean
        Get
            ' False both when the response said false and when the element was missing.
            Return Me.showSecurityCatFilterField
        End Get
        Set(ByVal value As Boolean)
            Me.showSecurityCatFilterField = value
        End Set
    End Property
    ''' <summary>
    ''' A plain Boolean, so a missing flag reads the same as false.
    ''' </summary>
    Private showSecurityCatFilterField As Boolean

    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute(DataType:="nonNegativeInteger")> _
    Public Property folderId() As String
        Get
            ' xs:nonNegativeInteger allows zero, unlike the positiveInteger jobId, so 0 is a valid
            ' folder ID here; stored as text all the same.
            Return Me.folderIdField
        End Get
        Set(ByVal value As String)
            Me.folderIdField = value
        End Set
    End Property
    ''' <summary>
    ''' Kept as String because nonNegativeInteger is unbounded; parse it explicitly before numeric
    ''' use.
    ''' </summary>
    Private folderIdField As String

    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute(DataType:="nonNegativeInteger")> _
    Public Property categoryId() As String
        Get
            ' Same type and rules as folderId: zero or more, held as text.
            Return Me.categoryIdField
        End Get
        Set(ByVal value As String)
            Me.categoryIdField = value
        End Set
    End Property
    ''' <summary>
    ''' No check links categoryId to folderId; each is read from its own element.
    ''' </summary>
    Private categoryIdField As String

    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute("item")> _
    Public Property item() As folderItem()
        Get
            ' Repeated item elements directly under the root; the property keeps them in document
            ' order.
            Return Me.itemField
        End Get
        Set(ByVal value As folderItem())
            Me.itemField = value
        End Set
    End Property
    ''' <summary>
    ''' Treat Nothing and an empty array alike when a folder has no item elements.
    ''' </summary>
    Private itemField As folderItem()

End Class

'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"), _
 System.SerializableAttribute(), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://convio.com/crm/v1.0"), _
 System.Xml.Serialization.XmlRootAttribute("listCmsHostsResponse", [Namespace]:="http://convio.com/crm/v1.0", IsNullable:=False)> _
Public Class listCmsHostsResult

    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute("host")> _
    Public Property host() As cmsHost()
        Get
            ' Repeated host elements with no wrapper map to cmsHost entries.
            Return Me.hostField
        End Get
        Set(ByVal value As cmsHost())
            Me.hostField = value
        End Set
    End Property
    ''' <summary>
    ''' Matched through root listCmsHostsResponse, not through the class name.
    ''' </summary>
    Private hostField As cmsHost()

End Class

'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"), _
 System.SerializableAttribute(), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://convio.com/crm/v1.0"), _
 System.Xml.Serialization.XmlRootAttribute("listComponentProvidersResponse", [Namespace]:="http://convio.com/crm/v1.0", IsNullable:=False)> _
Public Class listComponentProvidersResult

    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute("provider")> _
    Public Property provider() As componentProvider()
        Get
            ' Repeated provider elements with no wrapper map to componentProvider entries.
            Return Me.providerField
        End Get
        Set(ByVal value As componentProvider())
            Me.providerField = value
        End Set
    End Property
    ''' <summary>
    ''' The link-provider result uses the same provider element name with a different type, so the
    ''' root element alone decides which class is used.
    ''' </summary>
    Private providerField As componentProvider()

End Class

'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"), _
 System.SerializableAttribute(), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://convio.com/crm/v1.0"), _
 System.Xml.Serialization.XmlRootAttribute("listComponentsResponse", [Namespace]:="http://convio.com/crm/v1.0", IsNullable:=False)> _
Public Class listComponentsResult

    '''<remarks/>
    Public Property pagingMetadata() As pagingMetadata
        Get
            ' Paging details for the component list, filled by the same rules as the other list
            ' results.
            Return Me.pagingMetadataField
        End Get
        Set(ByVal value As pagingMetadata)
            Me.pagingMetadataField = value
        End Set
    End Property
    ''' <summary>
    ''' Nothing when the pagingMetadata element is absent.
    ''' </summary>
    Private pagingMetadataField As pagingMetadata

    '''<remarks/>
    <System.Xml.Serialization.XmlArrayItemAttribute("sortColumn", IsNullable:=False)> _
    Public Property sortingMetadata() As String()
        Get
            ' Sort columns arrive as sortColumn children inside a sortingMetadata wrapper, in the
            ' order they are listed.
            Return Me.sortingMetadataField
        End Get
        Set(ByVal value As String())
            Me.sortingMetadataField = value
        End Set
    End Property
    ''' <summary>
    ''' IsNullable False on the items, so a Nothing entry is dropped when written.
    ''' </summary>
    Private sortingMetadataField As String()

    '''<remarks/>
    Public Property showSecurityCatFilter() As Boolean
        Get
            ' Defaults to False when the element is missing.
            Return Me.showSecurityCatFilterField
        End Get
        Set(ByVal value As Boolean)
            Me.showSecurityCatFilterField = value
        End Set
    End Property
    ''' <summary>
    ''' Independent of the paging and sorting data; nothing here combines them.
    ''' </summary>
    Private showSecurityCatFilterField As Boolean

    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute("component")> _
    Public Property component() As component()
        Get
            ' Repeated component elements map to entries of the type of the same name.
            Return Me.componentField
        End Get
        Set(ByVal value As component())
            Me.componentField = value
        End Set
    End Property
    ''' <summary>
    ''' Treat Nothing and an empty array alike when no component element arrives.
    ''' </summary>
    Private componentField As component()

End Class

'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"), _
 System.SerializableAttribute(), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://convio.com/crm/v1.0"), _
 System.Xml.Serialization.XmlRootAttribute("listImagesResponse", [Namespace]:="http://convio.com/crm/v1.0", IsNullable:=False)> _
Public Class listImagesResult

    '''<remarks/>
    Public Property pagingMetadata() As pagingMetadata
        Get
            ' Paging details for the image list.
            Return Me.pagingMetadataField
        End Get
        Set(ByVal value As pagingMetadata)
            Me.pagingMetadataField = value
        End Set
    End Property
    Private pagingMetadataField As pagingMetadata

    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute("image")> _
    Public Property image() As imageInfo()
        Get
            ' Repeated image elements map to imageInfo, the same type that can appear in the
            ' image-upload result's choice list.
            Return Me.imageField
        End Get
        Set(ByVal value As imageInfo())
            Me.imageField = value
        End Set
    End Property
    ''' <summary>
    ''' Flat repeated elements with no wrapper around the list.
    ''' </summary>
    Private imageField As imageInfo()

    '''<remarks/>
    Public Property showSecurityCatFilter() As Boolean
        Get
            ' Defaults to False when the element is missing.
            Return Me.showSecurityCatFilterField
        End Get
        Set(ByVal value As Boolean)
            Me.showSecurityCatFilterField = value
        End Set
    End Property
    Private showSecurityCatFilterField As Boolean

End Class

'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"), _
 System.SerializableAttribute(), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://convio.com/crm/v1.0"), _
 System.Xml.Serialization.XmlRootAttribute("listLinkProvidersResponse", [Namespace]:="http://convio.com/crm/v1.0", IsNullable:=False)> _
Public Class listLinkProvidersResult

    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute("provider")> _
    Public Property provider() As linkProvider()
        Get
            ' Repeated provider elements map to linkProvider entries here.
            Return Me.providerField
        End Get
        Set(ByVal value As linkProvider())
            Me.providerField = value
        End Set
    End Property
    ''' <summary>
    ''' Root element listLinksProvidersResponse is not it: this class answers to
    ''' listLinkProvidersResponse only.
    ''' </summary>
    Private providerField As linkProvider()

End Class

'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"), _
 System.SerializableAttribute(), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://convio.com/crm/v1.0"), _
 System.Xml.Serialization.XmlRootAttribute("listLinksResponse", [Namespace]:="http://convio.com/crm/v1.0", IsNullable:=False)> _
Public Class listLinksResult

    '''<remarks/>
    Public Property pagingMetadata() As pagingMetadata
        Get
            ' Paging details for the link list.
            Return Me.pagingMetadataField
        End Get
        Set(ByVal value As pagingMetadata)
            Me.pagingMetadataField = value
        End Set
    End Property
    Private pagingMetadataField As pagingMetadata

    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute("linkableObject")> _
    Public Property linkableObject() As linkTarget()
        Get
            ' Element name linkableObject, element type linkTarget; the attribute keeps the XML
            ' name fixed when either changes.
            Return Me.linkableObjectField
        End Get
        Set(ByVal value As linkTarget())
            Me.linkableObjectField = value
        End Set
    End Property
    ''' <summary>
    ''' Flat repeated elements; treat Nothing and an empty array alike.
    ''' </summary>
    Private linkableObjectField As linkTarget()

End Class

'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"), _
 System.SerializableAttribute(), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://convio.com/crm/v1.0"), _
 System.Xml.Serialization.XmlRootAttribute("listPersonalizationFieldGroupsResponse", [Namespace]:="http://convio.com/crm/v1.0", IsNullable:=False)> _
Public Class personalizationFieldGroups

    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute("personalization_field_groups")> _
    Public Property personalization_field_groups() As personalizationFieldGroup()
        Get
            ' Each personalization_field_groups element, repeated directly under the root, becomes
            ' one entry.
            Return Me.personalization_field_groupsField
        End Get
        Set(ByVal value As personalizationFieldGroup())
            Me.personalization_field_groupsField = value
        End Set
    End Property
    ''' <summary>
    ''' The class name drops the list prefix of its root element
    ''' listPersonalizationFieldGroupsResponse; only the XmlRoot name is matched.
    ''' </summary>
    Private personalization_field_groupsField As personalizationFieldGroup()

End Class

'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"), _
 System.SerializableAttribute(), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://convio.com/crm/v1.0"), _
 System.Xml.Serialization.XmlRootAttribute("listSecurityCategoriesResponse", [Namespace]:="http://convio.com/crm/v1.0", IsNullable:=False)> _
Public Class listSecurityCategoriesResult

    '''<remarks/>
    Public Property isSelectAllAllowed() As Boolean
        Get
            ' False both when sent as false and when the element is missing.
            Return Me.isSelectAllAllowedField
        End Get
        Set(ByVal value As Boolean)
            Me.isSelectAllAllowedField = value
        End Set
    End Property
    Private isSelectAllAllowedField As Boolean

    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute("category")> _
    Public Property category() As securityCategory()
        Get
            ' Repeated category elements map to securityCategory entries.
            Return Me.categoryField
        End Get
        Set(ByVal value As securityCategory())
            Me.categoryField = value
        End Set
    End Property
    ''' <summary>
    ''' No check ties isSelectAllAllowed to the number of categories returned.
    ''' </summary>
    Private categoryField As securityCategory()

End Class

'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"), _
 System.SerializableAttribute(), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://convio.com/crm/v1.0"), _
 System.Xml.Serialization.XmlRootAttribute("listSupportedLocalesResponse", [Namespace]:="http://convio.com/crm/v1.0", IsNullable:=False)> _
Public Class listSupportedLocalesResult

    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute("supportedLocale")> _
    Public Property supportedLocale() As supportedLocale()
        Get
            ' Element and type share the name supportedLocale; each repeated element is one entry.
            Return Me.supportedLocaleField
        End Get
        Set(ByVal value As supportedLocale())
            Me.supportedLocaleField = value
        End Set
    End Property
    ''' <summary>
    ''' Treat Nothing and an empty array alike when no locale arrives.
    ''' </summary>
    Private supportedLocaleField As supportedLocale()

End Class

'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"), _
 System.SerializableAttribute(), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://convio.com/crm/v1.0"), _
 System.Xml.Serialization.XmlRootAttribute("listCountriesResponse", [Namespace]:="http://convio.com/crm/v1.0", IsNullable:=False)> _
Public Class listCountriesResult

    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute("country")> _
    Public Property country() As String()
        Get
            ' Plain String entries with no DataType, so whatever text each country element holds
            ' is kept as is.
            Return Me.countryField
        End Get
        Set(ByVal value As String())
            Me.countryField = value
        End Set
    End Property
    ''' <summary>
    ''' Flat repeated country elements under listCountriesResponse, with no wrapper.
    ''' </summary>
    Private countryField As String()

End Class

'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"), _
 System.SerializableAttribute(), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://convio.com/crm/v1.0"), _
 System.Xml.Serialization.XmlRootAttribute("tinyMCEspellCheckResponse", [Namespace]:="http://convio.com/crm/v1.0", IsNullable:=False)> _
Public Class tinyMCESpellCheckResult

    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute(IsNullable:=True)> _
    Public Property id() As String
        Get
            ' Nullable: a nil id element reads as Nothing, an empty one as an empty string.
            Return Me.idField
        End Get
        Set(ByVal value As String)
            Me.idField = value
        End Set
    End Property
    Private idField As String

    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute("result", IsNullable:=True)> _
    Public Property result() As String()
        Get
            ' Repeated result elements, each nullable, so single entries can be Nothing.
            Return Me.resultField
        End Get
        Set(ByVal value As String())
            Me.resultField = value
        End Set
    End Property
    ''' <summary>
    ''' Order follows the document; nothing here links entries to id.
    ''' </summary>
    Private resultField As String()

    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute(IsNullable:=True)> _
    Public Property [error]() As String
        Get
            ' Bracketed because Error is a Visual Basic keyword; the XML element is still named
            ' error.
            Return Me.errorField
        End Get
        Set(ByVal value As String)
            Me.errorField = value
        End Set
    End Property
    ''' <summary>
    ''' Nullable like id: nil reads as Nothing.
    ''' </summary>
    Private errorField As String

End Class


'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"), _
 System.SerializableAttribute(), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://convio.com/crm/v1.0"), _
 System.Xml.Serialization.XmlRootAttribute("uploadFileResponse", [Namespace]:="http://convio.com/crm/v1.0", IsNullable:=False)> _
Public Class uploadFileResult

    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute("item")> _
    Public Property Item() As folderItem
        Get
            ' The property is Item but the attribute fixes the element name as lowercase item,
            ' which is what the XML must contain.
            Return Me.itemField
        End Get
        Set(ByVal value As folderItem)
            Me.itemField = value
        End Set
    End Property
    ''' <summary>
    ''' A single folderItem, not an array; if no item element arrives this stays Nothing.
    ''' </summary>
    Private itemField As folderItem

End Class

'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"), _
 System.SerializableAttribute(), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://convio.com/crm/v1.0"), _
 System.Xml.Serialization.XmlRootAttribute("echoResponse", [Namespace]:="http://convio.com/crm/v1.0", IsNullable:=False)> _
Public Class echoResult

    '''<remarks/>
    Public Property rawServletParam() As String
        Get
            ' Returned as received; no DataType applies.
            Return Me.rawServletParamField
        End Get
        Set(ByVal value As String)
            Me.rawServletParamField = value
        End Set
    End Property
    ''' <summary>
    ''' Nothing when rawServletParam is absent.
    ''' </summary>
    Private rawServletParamField As String

    '''<remarks/>
    Public Property parsedRestParam() As String
        Get
            ' Read from its own element, separately from rawServletParam; the class does not
            ' compare the two.
            Return Me.parsedRestParamField
        End Get
        Set(ByVal value As String)
            Me.parsedRestParamField = value
        End Set
    End Property
    ''' <summary>
    ''' Nothing when parsedRestParam is absent.
    ''' </summary>
    Private parsedRestParamField As String

End Class

'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"), _
 System.SerializableAttribute(), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://convio.com/crm/v1.0"), _
 System.Xml.Serialization.XmlRootAttribute("getAdvocacyAlertsResponse", [Namespace]:="http://convio.com/crm/v1.0", IsNullable:=False)> _
Public Class getAdvocacyAlertsResult

    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute("alert")> _
    Public Property alert() As advocacyAlert()
        Get
            ' Repeated alert elements directly under the root map to advocacyAlert entries.
            Return Me.alertField
        End Get
        Set(ByVal value As advocacyAlert())
            Me.alertField = value
        End Set
    End Property
    ''' <summary>
    ''' Treat Nothing and an empty array alike when no alert arrives.
    ''' </summary>
    Private alertField As advocacyAlert()

    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute(DataType:="nonNegativeInteger")> _
    Public Property alertCount() As String
        Get
            ' Read from an alertCount attribute on the root element, not from a child element,
            ' because of XmlAttribute.
            Return Me.alertCountField
        End Get
        Set(ByVal value As String)
            ' Stored unchecked; nothing compares it with the length of alert, so the two can
            ' differ.
            Me.alertCountField = value
        End Set
    End Property
    ''' <summary>
    ''' nonNegativeInteger text, so zero is allowed; kept as String and parsed by the caller.
    ''' </summary>
    Private alertCountField As String

End Class
