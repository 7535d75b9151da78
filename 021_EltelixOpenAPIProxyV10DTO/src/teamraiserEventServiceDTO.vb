'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"), _
 System.SerializableAttribute(), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://convio.com/crm/v1.0")> _
Public Class ukAddressListItem

    ''' <summary>
    ''' Holds the addressIdentifier element text. It has no DataType or IsNullable option, so when
    ''' the value is Nothing the XmlSerializer leaves the element out instead of writing an empty or
    ''' nil element.
    ''' </summary>
    Private addressIdentifierField As String

    ''' <summary>
    ''' Carries addressString as plain text. The XmlSerializer names elements after the public
    ''' properties, so renaming a property changes the element name. Renaming this private field
    ''' changes only the field-based form used by the Serializable formatters.
    ''' </summary>
    Private addressStringField As String

    '''<remarks/>
    Public Property addressIdentifier() As String
        Get
            Return Me.addressIdentifierField
        End Get
        Set(ByVal value As String)
            ' The setter stores the value unchanged, with no trimming or validation. An empty
            ' string is therefore written as an empty element, while Nothing is left out of the
            ' output.
            Me.addressIdentifierField = value
        End Set
    End Property

    '''<remarks/>
    Public Property addressString() As String
        Get
            Return Me.addressStringField
        End Get
        Set(ByVal value As String)
            Me.addressStringField = value
        End Set
    End Property
End Class

'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"), _
 System.SerializableAttribute(), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://convio.com/crm/v1.0")> _
Public Class eventRegistrationLimit

    ''' <summary>
    ''' Kept as a String because the element is typed xs:integer, and that type has no fixed range,
    ''' so it can exceed any .NET integer type. Callers parse it themselves: for example,
    ''' Integer.Parse on the text "250" gives 250.
    ''' </summary>
    Private registrationLimitField As String

    ''' <summary>
    ''' Uses the same xs:integer text handling as registrationLimit. The two counts are stored as
    ''' separate strings, and nothing in this class compares them or derives limitReached from them.
    ''' </summary>
    Private currentRegistrationsField As String

    ''' <summary>
    ''' A Boolean value type with no Specified companion member, so the serializer writes it
    ''' whenever the object is serialized. When the element is missing on read, the value stays at
    ''' its default of False, which looks the same as an explicit false.
    ''' </summary>
    Private limitReachedField As Boolean

    ''' <summary>
    ''' Also reads as False when the element is missing. This flag and limitReached are stored
    ''' independently, and no code here keeps them consistent.
    ''' </summary>
    Private makeNewSlotsUnavailableField As Boolean

    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute(DataType:="integer")> _
    Public Property registrationLimit() As String
        Get
            Return Me.registrationLimitField
        End Get
        Set(ByVal value As String)
            ' The setter does no conversion or check, so a non-numeric string is accepted here. It
            ' only causes trouble later, for whatever code parses or validates the integer text.
            Me.registrationLimitField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute(DataType:="integer")> _
    Public Property currentRegistrations() As String
        Get
            Return Me.currentRegistrationsField
        End Get
        Set(ByVal value As String)
            Me.currentRegistrationsField = value
        End Set
    End Property

    '''<remarks/>
    Public Property limitReached() As Boolean
        Get
            Return Me.limitReachedField
        End Get
        Set(ByVal value As Boolean)
            Me.limitReachedField = value
        End Set
    End Property

    '''<remarks/>
    Public Property makeNewSlotsUnavailable() As Boolean
        Get
            Return Me.makeNewSlotsUnavailableField
        End Get
        Set(ByVal value As Boolean)
            Me.makeNewSlotsUnavailableField = value
        End Set
    End Property
End Class

'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"), _
 System.SerializableAttribute(), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://convio.com/crm/v1.0")> _
Public Class registrant

    ''' <summary>
    ''' Typed xs:integer, which allows negative values, while consId below is marked
    ''' nonNegativeInteger. Both are plain Strings, so neither range is enforced by this class.
    ''' </summary>
    Private registrationIdField As String

    ''' <summary>
    ''' The nonNegativeInteger DataType narrows the schema type compared with registrationId. It
    ''' affects only how the serializer labels the value; any string can still be assigned.
    ''' </summary>
    Private consIdField As String

    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute(DataType:="integer")> _
    Public Property registrationId() As String
        Get
            Return Me.registrationIdField
        End Get
        Set(ByVal value As String)
            Me.registrationIdField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute(DataType:="nonNegativeInteger")> _
    Public Property consId() As String
        Get
            ' Returns the stored text unchanged. An unset value is Nothing, and in that case the
            ' consId element is left out of serialized output.
            Return Me.consIdField
        End Get
        Set(ByVal value As String)
            Me.consIdField = value
        End Set
    End Property
End Class

'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"), _
 System.SerializableAttribute(), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://convio.com/crm/v1.0")> _
Public Class mediaLinks

    ''' <summary>
    ''' Because the property has IsNullable:=True, a Nothing value is written as an element marked
    ''' xsi:nil="true" rather than omitted. A nil element read back gives Nothing again.
    ''' </summary>
    Private videoSourceField As String

    ''' <summary>
    ''' Follows the same nil handling as videoSource. As a result, both elements appear in the
    ''' output whenever a mediaLinks instance is serialized, even if neither has been set.
    ''' </summary>
    Private videoDescriptionField As String

    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute(IsNullable:=True)> _
    Public Property videoSource() As String
        Get
            Return Me.videoSourceField
        End Get
        Set(ByVal value As String)
            ' Stores the reference as given. An empty string serializes as an empty element, which
            ' is different from the nil element produced by Nothing.
            Me.videoSourceField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute(IsNullable:=True)> _
    Public Property videoDescription() As String
        Get
            Return Me.videoDescriptionField
        End Get
        Set(ByVal value As String)
            Me.videoDescriptionField = value
        End Set
    End Property
End Class

'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"), _
 System.SerializableAttribute(), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://convio.com/crm/v1.0")> _
Public Class newsFeedRecord

    ''' <summary>
    ''' xs:integer text kept as a String, for the same unbounded-range reason as the counts in
    ''' eventRegistrationLimit. When Nothing, the element is omitted.
    ''' </summary>
    Private feedIdField As String

    Private feedTitleField As String

    ''' <summary>
    ''' feedContent and feedContentWithLink are separate stored strings, and neither is derived from
    ''' the other here. A caller that changes one must update the other itself if both are sent.
    ''' </summary>
    Private feedContentField As String

    Private imageSrcField As String

    Private imageAltTextField As String

    ''' <summary>
    ''' Like every Boolean member of this record, isNew has no Specified flag. It is written each
    ''' time the record is serialized and reads as False when absent.
    ''' </summary>
    Private isNewField As Boolean

    ''' <summary>
    ''' Held as a String, not a DateTime, so the incoming date text is kept exactly as received. No
    ''' parsing, time-zone conversion or format check happens in this class.
    ''' </summary>
    Private lastModifiedDateField As String

    ''' <summary>
    ''' A nested mediaLinks object. When it is Nothing, the mediaSrcs element is omitted. When it is
    ''' present, its two children are always written, using the nil rules of mediaLinks.
    ''' </summary>
    Private mediaSrcsField As mediaLinks

    Private feedContentWithLinkField As String

    ''' <summary>
    ''' Free text with no enumeration type behind it, so any value is accepted and carried through
    ''' unchanged.
    ''' </summary>
    Private feedTypeField As String

    ''' <summary>
    ''' Written on each serialization. False is both the default and the value produced when the
    ''' element is missing from input.
    ''' </summary>
    Private isCaptainsOnlyField As Boolean

    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute(DataType:="integer")> _
    Public Property feedId() As String
        Get
            Return Me.feedIdField
        End Get
        Set(ByVal value As String)
            Me.feedIdField = value
        End Set
    End Property

    '''<remarks/>
    Public Property feedTitle() As String
        Get
            Return Me.feedTitleField
        End Get
        Set(ByVal value As String)
            Me.feedTitleField = value
        End Set
    End Property

    '''<remarks/>
    Public Property feedContent() As String
        Get
            Return Me.feedContentField
        End Get
        Set(ByVal value As String)
            Me.feedContentField = value
        End Set
    End Property

    '''<remarks/>
    Public Property imageSrc() As String
        Get
            Return Me.imageSrcField
        End Get
        Set(ByVal value As String)
            Me.imageSrcField = value
        End Set
    End Property

    '''<remarks/>
    Public Property imageAltText() As String
        Get
            Return Me.imageAltTextField
        End Get
        Set(ByVal value As String)
            Me.imageAltTextField = value
        End Set
    End Property

    '''<remarks/>
    Public Property isNew() As Boolean
        Get
            Return Me.isNewField
        End Get
        Set(ByVal value As Boolean)
            Me.isNewField = value
        End Set
    End Property

    '''<remarks/>
    Public Property lastModifiedDate() As String
        Get
            Return Me.lastModifiedDateField
        End Get
        Set(ByVal value As String)
            Me.lastModifiedDateField = value
        End Set
    End Property

    '''<remarks/>
    Public Property mediaSrcs() As mediaLinks
        Get
            ' Returns the same mediaLinks instance that was assigned, not a copy. Changes made
            ' through the returned object are therefore visible in this record.
            Return Me.mediaSrcsField
        End Get
        Set(ByVal value As mediaLinks)
            Me.mediaSrcsField = value
        End Set
    End Property

    '''<remarks/>
    Public Property feedContentWithLink() As String
        Get
            Return Me.feedContentWithLinkField
        End Get
        Set(ByVal value As String)
            Me.feedContentWithLinkField = value
        End Set
    End Property

    '''<remarks/>
    Public Property feedType() As String
        Get
            Return Me.feedTypeField
        End Get
        Set(ByVal value As String)
            Me.feedTypeField = value
        End Set
    End Property

    '''<remarks/>
    Public Property isCaptainsOnly() As Boolean
        Get
            Return Me.isCaptainsOnlyField
        End Get
        Set(ByVal value As Boolean)
            Me.isCaptainsOnlyField = value
        End Set
    End Property
End Class

'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"), _
 System.SerializableAttribute(), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://convio.com/crm/v1.0")> _
Public Class rolePermission

    ''' <summary>
    ''' No ElementName override is given, so the underscore spelling of the property name becomes
    ''' the XML element name exactly as written.
    ''' </summary>
    Private permission_nameField As String

    ''' <summary>
    ''' Defaults to False, so a permission element that lacks its allowed child reads back as not
    ''' allowed.
    ''' </summary>
    Private allowedField As Boolean

    '''<remarks/>
    Public Property permission_name() As String
        Get
            Return Me.permission_nameField
        End Get
        Set(ByVal value As String)
            Me.permission_nameField = value
        End Set
    End Property

    '''<remarks/>
    Public Property allowed() As Boolean
        Get
            Return Me.allowedField
        End Get
        Set(ByVal value As Boolean)
            ' Stores the flag directly. No check ties it to permission_name, so a permission with
            ' an empty name can still be marked allowed.
            Me.allowedField = value
        End Set
    End Property
End Class

'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"), _
 System.SerializableAttribute(), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://convio.com/crm/v1.0")> _
Public Class role

    ''' <summary>
    ''' xs:integer text. eventManager.role_id holds the same kind of value, but nothing in these
    ''' classes links a role to an eventManager.
    ''' </summary>
    Private role_idField As String

    Private role_nameField As String

    ''' <summary>
    ''' An array of rolePermission items. XmlElementAttribute("permission") writes each item as a
    ''' repeated permission element directly inside role, with no wrapper element. A Nothing array
    ''' writes no permission elements at all.
    ''' </summary>
    Private permissionField() As rolePermission

    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute(DataType:="integer")> _
    Public Property role_id() As String
        Get
            Return Me.role_idField
        End Get
        Set(ByVal value As String)
            Me.role_idField = value
        End Set
    End Property

    '''<remarks/>
    Public Property role_name() As String
        Get
            Return Me.role_nameField
        End Get
        Set(ByVal value As String)
            Me.role_nameField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute("permission")> _
    Public Property permission() As rolePermission()
        Get
            ' Returns the stored array itself, not a copy. Replacing an entry through the returned
            ' array changes this role's data in place.
            Return Me.permissionField
        End Get
        Set(ByVal value As rolePermission())
            ' Replaces the whole array reference; this class has no add method. To append a
            ' permission, build a larger array, for example with ReDim Preserve from 2 to 3
            ' entries, and assign it here.
            Me.permissionField = value
        End Set
    End Property
End Class

'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"), _
 System.SerializableAttribute(), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://convio.com/crm/v1.0")> _
Public Class eventManager

    ''' <summary>
    ''' xs:integer text. Both members of this class are Strings, so each is left out of the output
    ''' whenever it is Nothing.
    ''' </summary>
    Private cons_idField As String

    ''' <summary>
    ''' Holds the role identifier as text only. Resolving it to a role object with matching role_id
    ''' is left to calling code.
    ''' </summary>
    Private role_idField As String

    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute(DataType:="integer")> _
    Public Property cons_id() As String
        Get
            Return Me.cons_idField
        End Get
        Set(ByVal value As String)
            Me.cons_idField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute(DataType:="integer")> _
    Public Property role_id() As String
        Get
            Return Me.role_idField
        End Get
        Set(ByVal value As String)
            Me.role_idField = value
        End Set
    End Property
End Class

'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"), _
 System.SerializableAttribute(), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://convio.com/crm/v1.0")> _
Public Class apiCreateUpdateError

    ''' <summary>
    ''' Plain text with no fixed set of levels defined in this class, so any level string is
    ''' accepted.
    ''' </summary>
    Private errorLevelField As String

    ''' <summary>
    ''' Backs the property declared as [error]. The brackets only let the name clash with the VB
    ''' keyword; the XML element is still named error.
    ''' </summary>
    Private errorField As String

    '''<remarks/>
    Public Property errorLevel() As String
        Get
            Return Me.errorLevelField
        End Get
        Set(ByVal value As String)
            Me.errorLevelField = value
        End Set
    End Property

    '''<remarks/>
    Public Property [error]() As String
        Get
            ' Returns the message text unchanged. Nothing here requires errorLevel to be set when
            ' an error message is present.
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
Public Class teamraiserJobResult

    ''' <summary>
    ''' A Boolean written on each serialization, with False as the default. A response that lacks
    ''' the success element therefore reads the same as a failed job.
    ''' </summary>
    Private successField As Boolean

    Private eventTitleField As String

    ''' <summary>
    ''' xs:integer text kept as a String, in line with the other integer-typed identifiers in this
    ''' document.
    ''' </summary>
    Private frIdField As String

    ''' <summary>
    ''' Unlike role.permission, this array uses XmlArrayItemAttribute, so a wrapper element named
    ''' errors holds one createUpdateError child per item. IsNullable:=False stops Nothing entries
    ''' from being written as nil items.
    ''' </summary>
    Private errorsField() As apiCreateUpdateError

    ''' <summary>
    ''' Serialized as an XML attribute on the result element, not as a child element, because its
    ''' property carries XmlAttributeAttribute. When the value is Nothing, the attribute is omitted.
    ''' </summary>
    Private idField As String

    '''<remarks/>
    Public Property success() As Boolean
        Get
            Return Me.successField
        End Get
        Set(ByVal value As Boolean)
            Me.successField = value
        End Set
    End Property

    '''<remarks/>
    Public Property eventTitle() As String
        Get
            Return Me.eventTitleField
        End Get
        Set(ByVal value As String)
            Me.eventTitleField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute(DataType:="integer")> _
    Public Property frId() As String
        Get
            Return Me.frIdField
        End Get
        Set(ByVal value As String)
            Me.frIdField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlArrayItemAttribute("createUpdateError", IsNullable:=False)> _
    Public Property errors() As apiCreateUpdateError()
        Get
            ' Returns the stored array reference. It is Nothing until an array is assigned, so
            ' check for Nothing before taking its Length.
            Return Me.errorsField
        End Get
        Set(ByVal value As apiCreateUpdateError())
            Me.errorsField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute(DataType:="nonNegativeInteger")> _
    Public Property Id() As String
        Get
            Return Me.idField
        End Get
        Set(ByVal value As String)
            ' The property is spelled Id with a capital I. That spelling, not the field's, becomes
            ' the attribute name, so renaming the property changes the attribute on the wire.
            Me.idField = value
        End Set
    End Property
End Class

'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"), _
 System.SerializableAttribute(), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://convio.com/crm/v1.0")> _
Public Class teamraiserPublicEventTypeSearchRecord

    ''' <summary>
    ''' Free text. This class does not check publicEventTypeName against primaryEventTypeName or
    ''' require either to be set.
    ''' </summary>
    Private publicEventTypeNameField As String

    ''' <summary>
    ''' Stored independently of the public name above, so a search record can carry a primary name
    ''' without a public one.
    ''' </summary>
    Private primaryEventTypeNameField As String

    ''' <summary>
    ''' Defaults to False, so a record read without an active element is treated as inactive.
    ''' </summary>
    Private activeField As Boolean

    '''<remarks/>
    Public Property publicEventTypeName() As String
        Get
            Return Me.publicEventTypeNameField
        End Get
        Set(ByVal value As String)
            Me.publicEventTypeNameField = value
        End Set
    End Property

    '''<remarks/>
    Public Property primaryEventTypeName() As String
        Get
            Return Me.primaryEventTypeNameField
        End Get
        Set(ByVal value As String)
            Me.primaryEventTypeNameField = value
        End Set
    End Property

    '''<remarks/>
    Public Property active() As Boolean
        Get
            Return Me.activeField
        End Get
        Set(ByVal value As Boolean)
            Me.activeField = value
        End Set
    End Property
End Class

'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"), _
 System.SerializableAttribute(), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://convio.com/crm/v1.0")> _
Public Class teamDivisionMultiLocale

    ''' <summary>
    ''' Plain text name. The three members of this class are independent strings with no culture
    ''' handling.
    ''' </summary>
    Private divisionNameField As String

    ''' <summary>
    ''' Locale text is passed through as given, with no CultureInfo parsing, so any format of locale
    ''' code is accepted.
    ''' </summary>
    Private divisionLocaleField As String

    ''' <summary>
    ''' Not derived from divisionLocale. A caller that changes the locale must also set the matching
    ''' locale name if it is needed.
    ''' </summary>
    Private divisionLocaleNameField As String

    '''<remarks/>
    Public Property divisionName() As String
        Get
            Return Me.divisionNameField
        End Get
        Set(ByVal value As String)
            Me.divisionNameField = value
        End Set
    End Property

    '''<remarks/>
    Public Property divisionLocale() As String
        Get
            Return Me.divisionLocaleField
        End Get
        Set(ByVal value As String)
            Me.divisionLocaleField = value
        End Set
    End Property

    '''<remarks/>
    Public Property divisionLocaleName() As String
        Get
            Return Me.divisionLocaleNameField
        End Get
        Set(ByVal value As String)
            Me.divisionLocaleNameField = value
        End Set
    End Property
End Class

'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"), _
 System.SerializableAttribute(), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://convio.com/crm/v1.0")> _
Public Class giftCategory

    ''' <summary>
    ''' The lowercase property name id becomes the element name. The value is xs:integer text stored
    ''' as a String.
    ''' </summary>
    Private idField As String

    ''' <summary>
    ''' Free text with no uniqueness rule in this class.
    ''' </summary>
    Private nameField As String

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
End Class

'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"), _
 System.SerializableAttribute(), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://convio.com/crm/v1.0")> _
Public Class tentingSearchRecord

    ''' <summary>
    ''' Typed xs:integer here, whereas registrant.consId is marked nonNegativeInteger. Both are
    ''' Strings, so the difference shows only in the DataType given to the serializer.
    ''' </summary>
    Private consIdField As String

    ''' <summary>
    ''' xs:integer text. This class keeps it as given and does not compare it with other event
    ''' identifiers.
    ''' </summary>
    Private eventIdField As String

    ''' <summary>
    ''' The property and its type share the identifier name, which VB resolves from context. A
    ''' Nothing value leaves the name element out of the output.
    ''' </summary>
    Private nameField As name

    ''' <summary>
    ''' Typed xs:integer, so the status travels as numeric text rather than as a word. Parse it
    ''' before making any numeric comparison.
    ''' </summary>
    Private tentmateStatusField As String

    ''' <summary>
    ''' A URL kept as an unvalidated String. Relative, absolute and empty values are all accepted.
    ''' </summary>
    Private personalPageUrlField As String

    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute(DataType:="integer")> _
    Public Property consId() As String
        Get
            Return Me.consIdField
        End Get
        Set(ByVal value As String)
            Me.consIdField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute(DataType:="integer")> _
    Public Property eventId() As String
        Get
            Return Me.eventIdField
        End Get
        Set(ByVal value As String)
            Me.eventIdField = value
        End Set
    End Property

    '''<remarks/>
    Public Property name() As name
        Get
            Return Me.nameField
        End Get
        Set(ByVal value As name)
            Me.nameField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute(DataType:="integer")> _
    Public Property tentmateStatus() As String
        Get
            Return Me.tentmateStatusField
        End Get
        Set(ByVal value As String)
            Me.tentmateStatusField = value
        End Set
    End Property

    '''<remarks/>
    Public Property personalPageUrl() As String
        Get
            Return Me.personalPageUrlField
        End Get
        Set(ByVal value As String)
            Me.personalPageUrlField = value
        End Set
    End Property
End Class

'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"), _
 System.SerializableAttribute(), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://convio.com/crm/v1.0")> _
Public Class companyItem

    ''' <summary>
    ''' Free text. Nothing here ties a company name to a single companyId.
    ''' </summary>
    Private companyNameField As String

    ''' <summary>
    ''' xs:integer text. When Nothing, the companyId element is omitted from output.
    ''' </summary>
    Private companyIdField As String

    '''<remarks/>
    Public Property companyName() As String
        Get
            Return Me.companyNameField
        End Get
        Set(ByVal value As String)
            Me.companyNameField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute(DataType:="integer")> _
    Public Property companyId() As String
        Get
            Return Me.companyIdField
        End Get
        Set(ByVal value As String)
            Me.companyIdField = value
        End Set
    End Property
End Class

'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"), _
 System.SerializableAttribute(), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://convio.com/crm/v1.0")> _
Public Class companyTeam

    ''' <summary>
    ''' xs:integer text, omitted from output when Nothing.
    ''' </summary>
    Private teamIdField As String

    Private teamNameField As String

    ''' <summary>
    ''' A Decimal, not a String, unlike the integer-typed members. It is written on each
    ''' serialization and reads as 0 when absent, so a missing amount and a zero amount look the
    ''' same.
    ''' </summary>
    Private amountField As Decimal

    ''' <summary>
    ''' The gift count is kept as xs:integer text, so parse it before summing or sorting. As text,
    ''' "12" sorts before "3" because "1" comes before "3".
    ''' </summary>
    Private numGiftsField As String

    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute(DataType:="integer")> _
    Public Property teamId() As String
        Get
            Return Me.teamIdField
        End Get
        Set(ByVal value As String)
            Me.teamIdField = value
        End Set
    End Property

    '''<remarks/>
    Public Property teamName() As String
        Get
            Return Me.teamNameField
        End Get
        Set(ByVal value As String)
            Me.teamNameField = value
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

    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute(DataType:="integer")> _
    Public Property numGifts() As String
        Get
            Return Me.numGiftsField
        End Get
        Set(ByVal value As String)
            Me.numGiftsField = value
        End Set
    End Property
End Class

'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"), _
 System.SerializableAttribute(), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://convio.com/crm/v1.0")> _
Public Class allSuggestions

    ''' <summary>
    ''' Holds a single suggestedAction, not an array, so only one suggestion element maps here. When
    ''' it is Nothing, that element is omitted.
    ''' </summary>
    Private suggestionField As suggestedAction

    '''<remarks/>
    Public Property suggestion() As suggestedAction
        Get
            Return Me.suggestionField
        End Get
        Set(ByVal value As suggestedAction)
            Me.suggestionField = value
        End Set
    End Property
End Class

'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"), _
 System.SerializableAttribute(), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://convio.com/crm/v1.0")> _
Public Class suggestedAction

    ''' <summary>
    ''' Typed as suggestionType rather than String, so the values this member can hold come from
    ''' that type instead of free text.
    ''' </summary>
    Private typeField As suggestionType

    ''' <summary>
    ''' Free text, omitted from output when Nothing.
    ''' </summary>
    Private messageField As String

    ''' <summary>
    ''' Defaults to False, so a suggestion read without a completed element is treated as not
    ''' completed.
    ''' </summary>
    Private completedField As Boolean

    '''<remarks/>
    Public Property type() As suggestionType
        Get
            Return Me.typeField
        End Get
        Set(ByVal value As suggestionType)
            Me.typeField = value
        End Set
    End Property

    '''<remarks/>
    Public Property message() As String
        Get
            Return Me.messageField
        End Get
        Set(ByVal value As String)
            Me.messageField = value
        End Set
    End Property

    '''<remarks/>
    Public Property completed() As Boolean
        Get
            Return Me.completedField
        End Get
        Set(ByVal value As Boolean)
            Me.completedField = value
        End Set
    End Property
End Class

'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"), _
 System.SerializableAttribute(), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://convio.com/crm/v1.0")> _
Public Class trPhotoItem

    ''' <summary>
    ''' xs:integer text kept as a String.
    ''' </summary>
    Private idField As String

    ''' <summary>
    ''' thumbnailUrl, customUrl and originalUrl are three separate strings. None is computed from
    ''' another, so each must be filled in explicitly.
    ''' </summary>
    Private thumbnailUrlField As String

    Private customUrlField As String

    Private originalUrlField As String

    ''' <summary>
    ''' Only caption is nil-able in this class. A Nothing caption is written as an xsi:nil element,
    ''' while a Nothing URL is simply left out.
    ''' </summary>
    Private captionField As String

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
    Public Property thumbnailUrl() As String
        Get
            Return Me.thumbnailUrlField
        End Get
        Set(ByVal value As String)
            Me.thumbnailUrlField = value
        End Set
    End Property

    '''<remarks/>
    Public Property customUrl() As String
        Get
            Return Me.customUrlField
        End Get
        Set(ByVal value As String)
            Me.customUrlField = value
        End Set
    End Property

    '''<remarks/>
    Public Property originalUrl() As String
        Get
            Return Me.originalUrlField
        End Get
        Set(ByVal value As String)
            Me.originalUrlField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute(IsNullable:=True)> _
    Public Property caption() As String
        Get
            Return Me.captionField
        End Get
        Set(ByVal value As String)
            Me.captionField = value
        End Set
    End Property
End Class

'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"), _
 System.SerializableAttribute(), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://convio.com/crm/v1.0")> _
Public Class teamMember

    ''' <summary>
    ''' xs:integer text, as in tentingSearchRecord.consId.
    ''' </summary>
    Private consIdField As String

    Private firstNameField As String

    Private lastNameField As String

    ''' <summary>
    ''' Free text with no format check on the address.
    ''' </summary>
    Private emailField As String

    ''' <summary>
    ''' A Decimal written on each serialization that reads as 0 when absent, the same handling as
    ''' companyTeam.amount.
    ''' </summary>
    Private amountField As Decimal

    ''' <summary>
    ''' A count kept as xs:integer text. As with companyTeam.numGifts, parse it before any
    ''' arithmetic or ordering.
    ''' </summary>
    Private numGiftsField As String

    ''' <summary>
    ''' A plain Boolean, so a member record read without this element is treated as not a captain.
    ''' </summary>
    Private aTeamCaptainField As Boolean

    Private screennameField As String

    ''' <summary>
    ''' Not nullable here, whereas recipient.anonymous is Nullable(Of Boolean). A teamMember cannot
    ''' hold an unknown state, and an absent element reads as False.
    ''' </summary>
    Private anonymousField As Boolean

    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute(DataType:="integer")> _
    Public Property consId() As String
        Get
            Return Me.consIdField
        End Get
        Set(ByVal value As String)
            Me.consIdField = value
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
    Public Property amount() As Decimal
        Get
            Return Me.amountField
        End Get
        Set(ByVal value As Decimal)
            Me.amountField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute(DataType:="integer")> _
    Public Property numGifts() As String
        Get
            Return Me.numGiftsField
        End Get
        Set(ByVal value As String)
            Me.numGiftsField = value
        End Set
    End Property

    '''<remarks/>
    Public Property aTeamCaptain() As Boolean
        Get
            Return Me.aTeamCaptainField
        End Get
        Set(ByVal value As Boolean)
            Me.aTeamCaptainField = value
        End Set
    End Property

    '''<remarks/>
    Public Property screenname() As String
        Get
            Return Me.screennameField
        End Get
        Set(ByVal value As String)
            Me.screennameField = value
        End Set
    End Property

    '''<remarks/>
    Public Property anonymous() As Boolean
        Get
            Return Me.anonymousField
        End Get
        Set(ByVal value As Boolean)
            Me.anonymousField = value
        End Set
    End Property
End Class

'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"), _
 System.SerializableAttribute(), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://convio.com/crm/v1.0")> _
Public Class sentMessageInfo

    ''' <summary>
    ''' xs:integer text, omitted from output when Nothing.
    ''' </summary>
    Private messageIdField As String

    ''' <summary>
    ''' Written as repeated recipient elements with no wrapper, the same layout as role.permission.
    ''' The property shares this array by reference.
    ''' </summary>
    Private recipientField() As recipient

    Private subjectField As String

    ''' <summary>
    ''' Body text is stored unchanged, with no encoding or escaping done in this class beyond what
    ''' the XmlSerializer applies.
    ''' </summary>
    Private messageBodyField As String

    Private messageNameField As String

    ''' <summary>
    ''' The date is kept as text with no parsing. The property is written [date] because Date is a
    ''' VB keyword, and the element is still named date.
    ''' </summary>
    Private dateField As String

    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute(DataType:="integer")> _
    Public Property messageId() As String
        Get
            Return Me.messageIdField
        End Get
        Set(ByVal value As String)
            Me.messageIdField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute("recipient")> _
    Public Property recipient() As recipient()
        Get
            Return Me.recipientField
        End Get
        Set(ByVal value As recipient())
            Me.recipientField = value
        End Set
    End Property

    '''<remarks/>
    Public Property subject() As String
        Get
            Return Me.subjectField
        End Get
        Set(ByVal value As String)
            Me.subjectField = value
        End Set
    End Property

    '''<remarks/>
    Public Property messageBody() As String
        Get
            Return Me.messageBodyField
        End Get
        Set(ByVal value As String)
            Me.messageBodyField = value
        End Set
    End Property

    '''<remarks/>
    Public Property messageName() As String
        Get
            Return Me.messageNameField
        End Get
        Set(ByVal value As String)
            Me.messageNameField = value
        End Set
    End Property

    '''<remarks/>
    Public Property [date]() As String
        Get
            Return Me.dateField
        End Get
        Set(ByVal value As String)
            Me.dateField = value
        End Set
    End Property
End Class

'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"), _
 System.SerializableAttribute(), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://convio.com/crm/v1.0")> _
Public Class recipient

    ''' <summary>
    ''' xs:integer text, omitted from output when Nothing.
    ''' </summary>
    Private contactIdField As String

    Private firstNameField As String

    Private lastNameField As String

    ''' <summary>
    ''' Free text with no format check on the address.
    ''' </summary>
    Private emailField As String

    Private screennameField As String

    ''' <summary>
    ''' Nullable(Of Boolean) combined with IsNullable:=True gives three states. Nothing is written
    ''' as an xsi:nil element, and True or False as boolean text. A nil element reads back as
    ''' Nothing.
    ''' </summary>
    Private anonymousField As System.Nullable(Of Boolean)

    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute(DataType:="integer")> _
    Public Property contactId() As String
        Get
            Return Me.contactIdField
        End Get
        Set(ByVal value As String)
            Me.contactIdField = value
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
    Public Property screenname() As String
        Get
            Return Me.screennameField
        End Get
        Set(ByVal value As String)
            Me.screennameField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute(IsNullable:=True)> _
    Public Property anonymous() As System.Nullable(Of Boolean)
        Get
            ' Check HasValue before reading Value, because Value on an empty Nullable(Of Boolean)
            ' throws InvalidOperationException.
            Return Me.anonymousField
        End Get
        Set(ByVal value As System.Nullable(Of Boolean))
            Me.anonymousField = value
        End Set
    End Property
End Class

'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"), _
 System.SerializableAttribute(), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://convio.com/crm/v1.0")> _
Public Class listMessageItem

    ''' <summary>
    ''' The underscore name is the element name, holding xs:integer text.
    ''' </summary>
    Private message_idField As String

    ''' <summary>
    ''' A single String here, not a recipient array as in messageInfo, so whatever list it holds
    ''' stays as unparsed text.
    ''' </summary>
    Private recipientsField As String

    Private subjectField As String

    ''' <summary>
    ''' The date is kept as text with no parsing, declared as [date] for the same keyword reason as
    ''' in sentMessageInfo.
    ''' </summary>
    Private dateField As String

    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute(DataType:="integer")> _
    Public Property message_id() As String
        Get
            Return Me.message_idField
        End Get
        Set(ByVal value As String)
            Me.message_idField = value
        End Set
    End Property

    '''<remarks/>
    Public Property recipients() As String
        Get
            Return Me.recipientsField
        End Get
        Set(ByVal value As String)
            Me.recipientsField = value
        End Set
    End Property

    '''<remarks/>
    Public Property subject() As String
        Get
            Return Me.subjectField
        End Get
        Set(ByVal value As String)
            Me.subjectField = value
        End Set
    End Property

    '''<remarks/>
    Public Property [date]() As String
        Get
            Return Me.dateField
        End Get
        Set(ByVal value As String)
            Me.dateField = value
        End Set
    End Property
End Class

'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"), _
 System.SerializableAttribute(), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://convio.com/crm/v1.0")> _
Public Class messageInfo

    ''' <summary>
    ''' xs:integer text, omitted from output when Nothing.
    ''' </summary>
    Private messageIdField As String

    ''' <summary>
    ''' Repeated recipient elements with no wrapper. A Nothing array writes none, and the stored
    ''' array is returned by reference.
    ''' </summary>
    Private recipientField() As recipient

    Private subjectField As String

    Private messageBodyField As String

    Private messageNameField As String

    ''' <summary>
    ''' A plain String with no integer DataType, unlike layout.layoutId, so the serializer treats it
    ''' as ordinary string text.
    ''' </summary>
    Private layoutIdField As String

    ''' <summary>
    ''' Defaults to False, so a message read without this element gets no salutation flag set.
    ''' </summary>
    Private prependsalutationField As Boolean

    ''' <summary>
    ''' Written on each serialization and False when absent, matching suggestedMessage.active.
    ''' </summary>
    Private activeField As Boolean

    ''' <summary>
    ''' Uses the same trMessageType type as suggestedMessage.messageType, so values can be copied
    ''' between the two classes without conversion.
    ''' </summary>
    Private messageTypeField As trMessageType

    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute(DataType:="integer")> _
    Public Property messageId() As String
        Get
            Return Me.messageIdField
        End Get
        Set(ByVal value As String)
            Me.messageIdField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute("recipient")> _
    Public Property recipient() As recipient()
        Get
            Return Me.recipientField
        End Get
        Set(ByVal value As recipient())
            Me.recipientField = value
        End Set
    End Property

    '''<remarks/>
    Public Property subject() As String
        Get
            Return Me.subjectField
        End Get
        Set(ByVal value As String)
            Me.subjectField = value
        End Set
    End Property

    '''<remarks/>
    Public Property messageBody() As String
        Get
            Return Me.messageBodyField
        End Get
        Set(ByVal value As String)
            Me.messageBodyField = value
        End Set
    End Property

    '''<remarks/>
    Public Property messageName() As String
        Get
            Return Me.messageNameField
        End Get
        Set(ByVal value As String)
            Me.messageNameField = value
        End Set
    End Property

    '''<remarks/>
    Public Property layoutId() As String
        Get
            Return Me.layoutIdField
        End Get
        Set(ByVal value As String)
            Me.layoutIdField = value
        End Set
    End Property

    '''<remarks/>
    Public Property prependsalutation() As Boolean
        Get
            Return Me.prependsalutationField
        End Get
        Set(ByVal value As Boolean)
            Me.prependsalutationField = value
        End Set
    End Property

    '''<remarks/>
    Public Property active() As Boolean
        Get
            Return Me.activeField
        End Get
        Set(ByVal value As Boolean)
            Me.activeField = value
        End Set
    End Property

    '''<remarks/>
    Public Property messageType() As trMessageType
        Get
            Return Me.messageTypeField
        End Get
        Set(ByVal value As trMessageType)
            Me.messageTypeField = value
        End Set
    End Property
End Class

'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"), _
 System.SerializableAttribute(), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://convio.com/crm/v1.0")> _
Public Class suggestedMessage

    ''' <summary>
    ''' xs:integer text, omitted from output when Nothing.
    ''' </summary>
    Private messageIdField As String

    Private nameField As String

    ''' <summary>
    ''' Defaults to False whenever the element is missing on read.
    ''' </summary>
    Private personalField As Boolean

    ''' <summary>
    ''' Shares the trMessageType type with messageInfo.messageType.
    ''' </summary>
    Private messageTypeField As trMessageType

    ''' <summary>
    ''' Written on each serialization. An absent element reads as inactive.
    ''' </summary>
    Private activeField As Boolean

    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute(DataType:="integer")> _
    Public Property messageId() As String
        Get
            Return Me.messageIdField
        End Get
        Set(ByVal value As String)
            Me.messageIdField = value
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
    Public Property personal() As Boolean
        Get
            Return Me.personalField
        End Get
        Set(ByVal value As Boolean)
            Me.personalField = value
        End Set
    End Property

    '''<remarks/>
    Public Property messageType() As trMessageType
        Get
            Return Me.messageTypeField
        End Get
        Set(ByVal value As trMessageType)
            Me.messageTypeField = value
        End Set
    End Property

    '''<remarks/>
    Public Property active() As Boolean
        Get
            Return Me.activeField
        End Get
        Set(ByVal value As Boolean)
            Me.activeField = value
        End Set
    End Property
End Class

'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"), _
 System.SerializableAttribute(), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://convio.com/crm/v1.0")> _
Public Class layout

    ''' <summary>
    ''' Typed xs:integer here, while messageInfo.layoutId carries a layout identifier as plain
    ''' string text.
    ''' </summary>
    Private layoutIdField As String

    Private nameField As String

    ''' <summary>
    ''' A URL kept as an unvalidated String.
    ''' </summary>
    Private thumbnailUrlField As String

    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute(DataType:="integer")> _
    Public Property layoutId() As String
        Get
            Return Me.layoutIdField
        End Get
        Set(ByVal value As String)
            Me.layoutIdField = value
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
    Public Property thumbnailUrl() As String
        Get
            Return Me.thumbnailUrlField
        End Get
        Set(ByVal value As String)
            Me.thumbnailUrlField = value
        End Set
    End Property
End Class

'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"), _
 System.SerializableAttribute(), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://convio.com/crm/v1.0")> _
Public Class donationLevel

    ''' <summary>
    ''' xs:integer text. Nothing here sorts levels by it, and sorting the strings directly would put
    ''' "10" before "2", so parse before ordering.
    ''' </summary>
    Private orderField As String

    Private nameField As String

    ''' <summary>
    ''' Typed as transactionAmount rather than Decimal, unlike companyTeam.amount. When it is
    ''' Nothing, the amount element is omitted.
    ''' </summary>
    Private amountField As transactionAmount

    ''' <summary>
    ''' Free text, omitted from output when Nothing.
    ''' </summary>
    Private descriptionField As String

    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute(DataType:="integer")> _
    Public Property order() As String
        Get
            Return Me.orderField
        End Get
        Set(ByVal value As String)
            Me.orderField = value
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
    Public Property amount() As transactionAmount
        Get
            Return Me.amountField
        End Get
        Set(ByVal value As transactionAmount)
            Me.amountField = value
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
End Class

'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"), _
 System.SerializableAttribute(), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://convio.com/crm/v1.0")> _
Public Class donationLevels

    ''' <summary>
    ''' Defaults to False, so input without this element reads as manual amounts not allowed.
    ''' </summary>
    Private manualAllowedField As Boolean

    ''' <summary>
    ''' Repeated donationLevel elements with no wrapper. Array order follows document order on read
    ''' and write, regardless of each level's order value.
    ''' </summary>
    Private donationLevelField() As donationLevel

    '''<remarks/>
    Public Property manualAllowed() As Boolean
        Get
            Return Me.manualAllowedField
        End Get
        Set(ByVal value As Boolean)
            Me.manualAllowedField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute("donationLevel")> _
    Public Property donationLevel() As donationLevel()
        Get
            Return Me.donationLevelField
        End Get
        Set(ByVal value As donationLevel())
            ' Replaces the array reference, so to add a level you build a new array and assign it.
            Me.donationLevelField = value
        End Set
    End Property
End Class

'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"), _
 System.SerializableAttribute(), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://convio.com/crm/v1.0")> _
Public Class paymentsAllowed

    ''' <summary>
    ''' Each payment flag is an independent Boolean written on each serialization. None excludes
    ''' another, so all four can be True or all can be False.
    ''' </summary>
    Private cashField As Boolean

    ''' <summary>
    ''' Reads as False when absent, like the other flags in this class.
    ''' </summary>
    Private checkField As Boolean

    Private creditField As Boolean

    ''' <summary>
    ''' An input that omits the later element leaves this flag False, which looks the same as that
    ''' payment option being disallowed.
    ''' </summary>
    Private laterField As Boolean

    '''<remarks/>
    Public Property cash() As Boolean
        Get
            Return Me.cashField
        End Get
        Set(ByVal value As Boolean)
            Me.cashField = value
        End Set
    End Property

    '''<remarks/>
    Public Property check() As Boolean
        Get
            Return Me.checkField
        End Get
        Set(ByVal value As Boolean)
            Me.checkField = value
        End Set
    End Property

    '''<remarks/>
    Public Property credit() As Boolean
        Get
            Return Me.creditField
        End Get
        Set(ByVal value As Boolean)
            Me.creditField = value
        End Set
    End Property

    '''<remarks/>
    Public Property later() As Boolean
        Get
            Return Me.laterField
        End Get
        Set(ByVal value As Boolean)
            Me.laterField = value
        End Set
    End Property
End Class
