' Plain data classes that XmlSerializer turns into XML elements and reads back from them, all in
' one shared XML namespace. The accessors hold no logic: each property only stores or returns its
' private field, so the output shape comes entirely from the attributes on the types and
' properties. Objects nest to form larger documents. teamraiserRecord owns arrays of upsell,
' participationType and sponsorshipLogo, each upsell owns upsellOption entries, and teamraiserGift
' holds a name and an emailAddress object. Option Strict forbids implicit narrowing conversions
' and late binding here, so a parsed value must be converted explicitly before it is assigned.
Option Strict On
Option Explicit On



''' <summary>
''' Holds a page's text blocks as flat strings. None of these string properties has IsNullable, so a
''' string left as Nothing is simply left out of the XML. DebuggerStepThrough makes the debugger
''' step over these trivial accessors, and the type's namespace also qualifies every child element
''' it writes.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://convio.com/crm/v1.0")>  _
Public Class companyPage
	
	''' <summary>
	''' XmlSerializer reads and writes through the public properties, not these fields. The
	''' properties' declaration order sets the order of elements in the output, so moving a property
	''' changes the element sequence that a schema-bound reader sees.
	''' </summary>
	Private pageTitleField As String
	
	Private headline1Field As String
	
	Private text1Field As String
	
	Private headline2Field As String
	
	Private text2Field As String
	
	Private headline3Field As String
	
	Private text3Field As String
	
	''' <summary>
	''' As a Boolean value type this defaults to False. It has no Specified partner, so it is always
	''' written, and a reader cannot tell "never set" apart from an explicit false.
	''' </summary>
	Private richTextEnabledField As Boolean
	
	Private richTextField As String
	
	''' <summary>
	''' status1 through status5 are independent free-text slots. Nothing ties them together or
	''' limits their values.
	''' </summary>
	Private status1Field As String
	
	Private status2Field As String
	
	Private status3Field As String
	
	Private status4Field As String
	
	Private status5Field As String
	
	Public Property pageTitle() As String
		Get
			Return Me.pageTitleField
		End Get
		Set
			Me.pageTitleField = value
		End Set
	End Property
	
	Public Property headline1() As String
		Get
			Return Me.headline1Field
		End Get
		Set
			Me.headline1Field = value
		End Set
	End Property
	
	Public Property text1() As String
		Get
			Return Me.text1Field
		End Get
		Set
			Me.text1Field = value
		End Set
	End Property
	
	Public Property headline2() As String
		Get
			Return Me.headline2Field
		End Get
		Set
			Me.headline2Field = value
		End Set
	End Property
	
	Public Property text2() As String
		Get
			Return Me.text2Field
		End Get
		Set
			Me.text2Field = value
		End Set
	End Property
	
	Public Property headline3() As String
		Get
			Return Me.headline3Field
		End Get
		Set
			Me.headline3Field = value
		End Set
	End Property
	
	Public Property text3() As String
		Get
			Return Me.text3Field
		End Get
		Set
			Me.text3Field = value
		End Set
	End Property
	
	Public Property richTextEnabled() As Boolean
		Get
			Return Me.richTextEnabledField
		End Get
		Set
			Me.richTextEnabledField = value
		End Set
	End Property
	
	''' <summary>
	''' richText sits beside richTextEnabled, but nothing in this class links the two. Setting one
	''' never changes the other.
	''' </summary>
	Public Property richText() As String
		Get
			Return Me.richTextField
		End Get
		Set
			Me.richTextField = value
		End Set
	End Property
	
	Public Property status1() As String
		Get
			Return Me.status1Field
		End Get
		Set
			Me.status1Field = value
		End Set
	End Property
	
	Public Property status2() As String
		Get
			Return Me.status2Field
		End Get
		Set
			Me.status2Field = value
		End Set
	End Property
	
	Public Property status3() As String
		Get
			Return Me.status3Field
		End Get
		Set
			Me.status3Field = value
		End Set
	End Property
	
	Public Property status4() As String
		Get
			Return Me.status4Field
		End Get
		Set
			Me.status4Field = value
		End Set
	End Property
	
	Public Property status5() As String
		Get
			Return Me.status5Field
		End Get
		Set
			Me.status5Field = value
		End Set
	End Property
End Class

''' <summary>
''' A smaller page shape with a description, a rich-text flag and the rich text itself. It follows
''' the same rules: a Nothing string is omitted and the Boolean is always emitted.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://convio.com/crm/v1.0")>  _
Public Class teamPage
	
	Private descriptionField As String
	
	''' <summary>
	''' Always serialized, as false when never assigned, because value types have no way to be
	''' omitted here.
	''' </summary>
	Private richTextEnabledField As Boolean
	
	Private richTextField As String
	
	Public Property description() As String
		Get
			Return Me.descriptionField
		End Get
		Set
			Me.descriptionField = value
		End Set
	End Property
	
	Public Property richTextEnabled() As Boolean
		Get
			Return Me.richTextEnabledField
		End Get
		Set
			Me.richTextEnabledField = value
		End Set
	End Property
	
	Public Property richText() As String
		Get
			Return Me.richTextField
		End Get
		Set
			Me.richTextField = value
		End Set
	End Property
End Class

''' <summary>
''' One link entry made only of strings. A Nothing value drops that element, and nothing checks
''' whether url or defaultUrl is a well-formed URI.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://convio.com/crm/v1.0")>  _
Public Class shortcutItem
	
	Private prefixField As String
	
	''' <summary>
	''' url and defaultUrl are stored independently. No fallback from one to the other happens in
	''' this class.
	''' </summary>
	Private urlField As String
	
	Private textField As String
	
	Private hintField As String
	
	Private defaultUrlField As String
	
	Public Property prefix() As String
		Get
			Return Me.prefixField
		End Get
		Set
			Me.prefixField = value
		End Set
	End Property
	
	Public Property url() As String
		Get
			Return Me.urlField
		End Get
		Set
			Me.urlField = value
		End Set
	End Property
	
	Public Property text() As String
		Get
			Return Me.textField
		End Get
		Set
			Me.textField = value
		End Set
	End Property
	
	Public Property hint() As String
		Get
			Return Me.hintField
		End Get
		Set
			Me.hintField = value
		End Set
	End Property
	
	Public Property defaultUrl() As String
		Get
			Return Me.defaultUrlField
		End Get
		Set
			Me.defaultUrlField = value
		End Set
	End Property
End Class

''' <summary>
''' A single gift with identifiers, donor details, amount, timing and status flags. The value-type
''' members (Decimal, Date and the Booleans) are always written, even on a fresh instance.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://convio.com/crm/v1.0")>  _
Public Class teamraiserGift
	
	''' <summary>
	''' Kept as String because the property maps to xsd integer, which has no fixed size. Callers
	''' must parse it themselves before doing arithmetic.
	''' </summary>
	Private idField As String
	
	Private contactIdField As String
	
	''' <summary>
	''' Holds a reference to a name object. When this is Nothing the whole name element is omitted.
	''' </summary>
	Private nameField As name
	
	Private emailField As emailAddress
	
	Private recognitionNameField As String
	
	Private giftMessageField As String
	
	''' <summary>
	''' Decimal keeps base-10 amounts exact: 10.10 stays 10.10 rather than becoming a binary
	''' approximation. An unset amount is serialized as 0.
	''' </summary>
	Private giftAmountField As Decimal
	
	Private giftAidStatusField As String
	
	''' <summary>
	''' Date is the same type as System.DateTime and is written as xsd dateTime. An unassigned value
	''' is DateTime.MinValue, and that value is still emitted.
	''' </summary>
	Private dateField As Date
	
	Private paymentTypeField As String
	
	Private checkNumberField As String
	
	''' <summary>
	''' isOnlineGift, confirmed, rejected, acknowledged and isRecurring are separate flags. Nothing
	''' here stops, for example, confirmed and rejected from both being True.
	''' </summary>
	Private isOnlineGiftField As Boolean
	
	Private confirmedField As Boolean
	
	Private rejectedField As Boolean
	
	Private acknowledgedField As Boolean
	
	Private isRecurringField As Boolean
	
	Private receiptUrlField As String
	
	''' <summary>
	''' DataType integer requires a String property. The text is carried as-is, for example "12345",
	''' so any numeric parsing or range check belongs to the caller.
	''' </summary>
	<System.Xml.Serialization.XmlElementAttribute(DataType:="integer")>  _
	Public Property id() As String
		Get
			Return Me.idField
		End Get
		Set
			Me.idField = value
		End Set
	End Property
	
	''' <summary>
	''' IsNullable true means Nothing is written as an element carrying xsi:nil="true" instead of
	''' being omitted. On reading, such an element gives Nothing, so check for it before parsing.
	''' </summary>
	<System.Xml.Serialization.XmlElementAttribute(DataType:="integer", IsNullable:=true)>  _
	Public Property contactId() As String
		Get
			Return Me.contactIdField
		End Get
		Set
			Me.contactIdField = value
		End Set
	End Property
	
	Public Property name() As name
		Get
			Return Me.nameField
		End Get
		Set
			Me.nameField = value
		End Set
	End Property
	
	Public Property email() As emailAddress
		Get
			Return Me.emailField
		End Get
		Set
			Me.emailField = value
		End Set
	End Property
	
	Public Property recognitionName() As String
		Get
			Return Me.recognitionNameField
		End Get
		Set
			Me.recognitionNameField = value
		End Set
	End Property
	
	Public Property giftMessage() As String
		Get
			Return Me.giftMessageField
		End Get
		Set
			Me.giftMessageField = value
		End Set
	End Property
	
	Public Property giftAmount() As Decimal
		Get
			Return Me.giftAmountField
		End Get
		Set
			Me.giftAmountField = value
		End Set
	End Property
	
	''' <summary>
	''' nonNegativeInteger is also mapped to String. Values such as "0" or "2" arrive as text, and
	''' the caller must reject negatives or non-digits if that matters.
	''' </summary>
	<System.Xml.Serialization.XmlElementAttribute(DataType:="nonNegativeInteger")>  _
	Public Property giftAidStatus() As String
		Get
			Return Me.giftAidStatusField
		End Get
		Set
			Me.giftAidStatusField = value
		End Set
	End Property
	
	''' <summary>
	''' Brackets escape the Visual Basic keyword Date so the property, and therefore the XML
	''' element, can be named date.
	''' </summary>
	Public Property [date]() As Date
		Get
			Return Me.dateField
		End Get
		Set
			Me.dateField = value
		End Set
	End Property
	
	Public Property paymentType() As String
		Get
			Return Me.paymentTypeField
		End Get
		Set
			Me.paymentTypeField = value
		End Set
	End Property
	
	Public Property checkNumber() As String
		Get
			Return Me.checkNumberField
		End Get
		Set
			Me.checkNumberField = value
		End Set
	End Property
	
	Public Property isOnlineGift() As Boolean
		Get
			Return Me.isOnlineGiftField
		End Get
		Set
			Me.isOnlineGiftField = value
		End Set
	End Property
	
	Public Property confirmed() As Boolean
		Get
			Return Me.confirmedField
		End Get
		Set
			Me.confirmedField = value
		End Set
	End Property
	
	Public Property rejected() As Boolean
		Get
			Return Me.rejectedField
		End Get
		Set
			Me.rejectedField = value
		End Set
	End Property
	
	Public Property acknowledged() As Boolean
		Get
			Return Me.acknowledgedField
		End Get
		Set
			Me.acknowledgedField = value
		End Set
	End Property
	
	Public Property isRecurring() As Boolean
		Get
			Return Me.isRecurringField
		End Get
		Set
			Me.isRecurringField = value
		End Set
	End Property
	
	''' <summary>
	''' Nillable like contactId: a missing receipt URL is written as an explicit nil element rather
	''' than dropped.
	''' </summary>
	<System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)>  _
	Public Property receiptUrl() As String
		Get
			Return Me.receiptUrlField
		End Get
		Set
			Me.receiptUrlField = value
		End Set
	End Property
End Class

''' <summary>
''' An email element whose address is the element's own text, with an optional importID attribute on
''' it.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://convio.com/crm/v1.0")>  _
Public Class emailAddress
	
	Private importIDField As String
	
	Private valueField As String
	
	''' <summary>
	''' XmlAttribute puts importID on the email element itself as an attribute, not in a child
	''' element. When it is Nothing the attribute is not written.
	''' </summary>
	<System.Xml.Serialization.XmlAttributeAttribute(DataType:="normalizedString")>  _
	Public Property importID() As String
		Get
			Return Me.importIDField
		End Get
		Set
			Me.importIDField = value
		End Set
	End Property
	
	''' <summary>
	''' XmlText makes Value the text content of the email element, so the element has no child
	''' elements.
	''' </summary>
	<System.Xml.Serialization.XmlTextAttribute(DataType:="normalizedString")>  _
	Public Property Value() As String
		Get
			Return Me.valueField
		End Get
		Set
			' Inside this setter, lowercase value resolves to the setter's implicit parameter
			' rather than the Value property, because Visual Basic names ignore case and the
			' parameter is the nearer scope.
			Me.valueField = value
		End Set
	End Property
End Class

''' <summary>
''' A personal page with the same headline/text pairs as companyPage. It has two status slots
''' instead of five, plus a blog flag and layout choices.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://convio.com/crm/v1.0")>  _
Public Class personalPage
	
	Private pageTitleField As String
	
	Private headline1Field As String
	
	Private text1Field As String
	
	Private headline2Field As String
	
	Private text2Field As String
	
	Private headline3Field As String
	
	Private text3Field As String
	
	Private richTextEnabledField As Boolean
	
	Private richTextField As String
	
	Private status1Field As String
	
	Private status2Field As String
	
	''' <summary>
	''' Always serialized, like the other Booleans, as false when never set.
	''' </summary>
	Private blogEnabledField As Boolean
	
	''' <summary>
	''' A string array of layout names. Callers replace the whole array rather than adding entries
	''' to it.
	''' </summary>
	Private availableLayoutsField() As String
	
	Private selectedLayoutField As String
	
	Public Property pageTitle() As String
		Get
			Return Me.pageTitleField
		End Get
		Set
			Me.pageTitleField = value
		End Set
	End Property
	
	Public Property headline1() As String
		Get
			Return Me.headline1Field
		End Get
		Set
			Me.headline1Field = value
		End Set
	End Property
	
	Public Property text1() As String
		Get
			Return Me.text1Field
		End Get
		Set
			Me.text1Field = value
		End Set
	End Property
	
	Public Property headline2() As String
		Get
			Return Me.headline2Field
		End Get
		Set
			Me.headline2Field = value
		End Set
	End Property
	
	Public Property text2() As String
		Get
			Return Me.text2Field
		End Get
		Set
			Me.text2Field = value
		End Set
	End Property
	
	Public Property headline3() As String
		Get
			Return Me.headline3Field
		End Get
		Set
			Me.headline3Field = value
		End Set
	End Property
	
	Public Property text3() As String
		Get
			Return Me.text3Field
		End Get
		Set
			Me.text3Field = value
		End Set
	End Property
	
	Public Property richTextEnabled() As Boolean
		Get
			Return Me.richTextEnabledField
		End Get
		Set
			Me.richTextEnabledField = value
		End Set
	End Property
	
	Public Property richText() As String
		Get
			Return Me.richTextField
		End Get
		Set
			Me.richTextField = value
		End Set
	End Property
	
	Public Property status1() As String
		Get
			Return Me.status1Field
		End Get
		Set
			Me.status1Field = value
		End Set
	End Property
	
	Public Property status2() As String
		Get
			Return Me.status2Field
		End Get
		Set
			Me.status2Field = value
		End Set
	End Property
	
	Public Property blogEnabled() As Boolean
		Get
			Return Me.blogEnabledField
		End Get
		Set
			Me.blogEnabledField = value
		End Set
	End Property
	
	''' <summary>
	''' The array is written inside an availableLayouts wrapper, with each entry as a layout
	''' element. XmlArray IsNullable true writes a nil wrapper when the array is Nothing. IsNullable
	''' false on the items means Nothing entries get no element. An empty array gives an empty
	''' wrapper.
	''' </summary>
	<System.Xml.Serialization.XmlArrayItemAttribute("layout", IsNullable:=false),  _
	 System.Xml.Serialization.XmlArrayAttribute(IsNullable:=true)>  _
	Public Property availableLayouts() As String()
		Get
			Return Me.availableLayoutsField
		End Get
		Set
			Me.availableLayoutsField = value
		End Set
	End Property
	
	''' <summary>
	''' Nillable, so an unset layout is sent as nil. Nothing here checks that the value appears in
	''' availableLayouts.
	''' </summary>
	<System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)>  _
	Public Property selectedLayout() As String
		Get
			Return Me.selectedLayoutField
		End Get
		Set
			Me.selectedLayoutField = value
		End Set
	End Property
End Class

''' <summary>
''' One ranked entry holding a name, a total and an id, all carried as strings.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://convio.com/crm/v1.0")>  _
Public Class trTopResult
	
	Private nameField As String
	
	''' <summary>
	''' total has no DataType, so any text is accepted and stored without numeric parsing. Convert
	''' it explicitly before comparing or summing.
	''' </summary>
	Private totalField As String
	
	Private idField As String
	
	Public Property name() As String
		Get
			Return Me.nameField
		End Get
		Set
			Me.nameField = value
		End Set
	End Property
	
	Public Property total() As String
		Get
			Return Me.totalField
		End Get
		Set
			Me.totalField = value
		End Set
	End Property
	
	''' <summary>
	''' id is an xsd integer held as text, just like the other id properties in this namespace.
	''' </summary>
	<System.Xml.Serialization.XmlElementAttribute(DataType:="integer")>  _
	Public Property id() As String
		Get
			Return Me.idField
		End Get
		Set
			Me.idField = value
		End Set
	End Property
End Class

''' <summary>
''' One donor row with names, visibility flags, an amount and a rank.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://convio.com/crm/v1.0")>  _
Public Class donorRecord
	
	Private firstNameField As String
	
	Private lastNameField As String
	
	Private recognitionNameField As String
	
	''' <summary>
	''' anonymous and suppressAmount are stored as plain flags. Hiding the name or the amount is
	''' left to whoever displays the record; this class leaves giftAmount and the names unchanged.
	''' </summary>
	Private anonymousField As Boolean
	
	Private suppressAmountField As Boolean
	
	Private giftAmountField As Decimal
	
	Private rankField As String
	
	Public Property firstName() As String
		Get
			Return Me.firstNameField
		End Get
		Set
			Me.firstNameField = value
		End Set
	End Property
	
	Public Property lastName() As String
		Get
			Return Me.lastNameField
		End Get
		Set
			Me.lastNameField = value
		End Set
	End Property
	
	Public Property recognitionName() As String
		Get
			Return Me.recognitionNameField
		End Get
		Set
			Me.recognitionNameField = value
		End Set
	End Property
	
	Public Property anonymous() As Boolean
		Get
			Return Me.anonymousField
		End Get
		Set
			Me.anonymousField = value
		End Set
	End Property
	
	Public Property suppressAmount() As Boolean
		Get
			Return Me.suppressAmountField
		End Get
		Set
			Me.suppressAmountField = value
		End Set
	End Property
	
	Public Property giftAmount() As Decimal
		Get
			Return Me.giftAmountField
		End Get
		Set
			Me.giftAmountField = value
		End Set
	End Property
	
	''' <summary>
	''' rank is a numeric string. Sorting it as text puts "10" before "9", so parse it first, for
	''' example Integer.Parse("10") = 10 &gt; 9, before ordering donors.
	''' </summary>
	<System.Xml.Serialization.XmlElementAttribute(DataType:="integer")>  _
	Public Property rank() As String
		Get
			Return Me.rankField
		End Get
		Set
			Me.rankField = value
		End Set
	End Property
End Class

''' <summary>
''' A sponsor logo entry holding an image URL, alt text and a link, all strings omitted when
''' Nothing.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://convio.com/crm/v1.0")>  _
Public Class sponsorshipLogo
	
	Private logoUrlField As String
	
	Private altTextField As String
	
	Private sponsorUrlField As String
	
	Public Property logoUrl() As String
		Get
			Return Me.logoUrlField
		End Get
		Set
			Me.logoUrlField = value
		End Set
	End Property
	
	Public Property altText() As String
		Get
			Return Me.altTextField
		End Get
		Set
			Me.altTextField = value
		End Set
	End Property
	
	Public Property sponsorUrl() As String
		Get
			Return Me.sponsorUrlField
		End Get
		Set
			Me.sponsorUrlField = value
		End Set
	End Property
End Class

''' <summary>
''' An event record that mixes event facts, a street location, a separate mailing address, several
''' registration and donation URLs, and nested arrays. Most strings are optional elements, while the
''' few nillable ones are written as nil when unset.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://convio.com/crm/v1.0")>  _
Public Class teamraiserRecord
	
	Private nameField As String
	
	Private idField As String
	
	''' <summary>
	''' System.DateTime is the same type as Date elsewhere in this namespace. It is always emitted,
	''' with DateTime.MinValue on a fresh object.
	''' </summary>
	Private event_dateField As System.DateTime
	
	Private accepting_registrationsField As Boolean
	
	Private accepting_donationsField As Boolean
	
	Private location_nameField As String
	
	Private street_addressField As String
	
	Private cityField As String
	
	Private stateField As String
	
	Private zipField As String
	
	Private countyField As String
	
	Private countryField As String
	
	Private regionField As String
	
	Private areaField As String
	
	Private mailingAddrAttnField As String
	
	''' <summary>
	''' The mail_* fields form an address separate from street_address, city, state and zip. Neither
	''' set is copied into the other.
	''' </summary>
	Private mail_street1Field As String
	
	Private mail_street2Field As String
	
	Private mail_cityField As String
	
	Private mail_stateField As String
	
	Private mail_zipField As String
	
	''' <summary>
	''' Double, unlike the amounts, which are Decimal. Whether it is written depends on
	''' distanceFieldSpecified.
	''' </summary>
	Private distanceField As Double
	
	''' <summary>
	''' Paired with distance by XmlSerializer's name-plus-Specified convention. When it is False,
	''' distance is left out entirely. When reading, the serializer sets it True only if a distance
	''' element was present.
	''' </summary>
	Private distanceFieldSpecified As Boolean
	
	Private greeting_urlField As String
	
	Private find_urlField As String
	
	Private donate_event_urlField As String
	
	Private reg_indiv_urlField As String
	
	Private reg_new_team_urlField As String
	
	Private reg_join_team_urlField As String
	
	Private public_event_type_nameField As String
	
	''' <summary>
	''' Array of upsell objects; see the wrapper rules on potential_upsells below.
	''' </summary>
	Private potential_upsellsField() As upsell
	
	Private participation_typesField() As participationType
	
	Private ecommerce_event_urlField As String
	
	Private descriptionField As String
	
	Private statusField As String
	
	Private eventManageUrlField As String
	
	Private teamNameField As String
	
	Private teamPageUrlField As String
	
	Private sponsorshipLogosField() As sponsorshipLogo
	
	Public Property name() As String
		Get
			Return Me.nameField
		End Get
		Set
			Me.nameField = value
		End Set
	End Property
	
	<System.Xml.Serialization.XmlElementAttribute(DataType:="integer")>  _
	Public Property id() As String
		Get
			Return Me.idField
		End Get
		Set
			Me.idField = value
		End Set
	End Property
	
	Public Property event_date() As System.DateTime
		Get
			Return Me.event_dateField
		End Get
		Set
			Me.event_dateField = value
		End Set
	End Property
	
	Public Property accepting_registrations() As Boolean
		Get
			Return Me.accepting_registrationsField
		End Get
		Set
			Me.accepting_registrationsField = value
		End Set
	End Property
	
	Public Property accepting_donations() As Boolean
		Get
			Return Me.accepting_donationsField
		End Get
		Set
			Me.accepting_donationsField = value
		End Set
	End Property
	
	Public Property location_name() As String
		Get
			Return Me.location_nameField
		End Get
		Set
			Me.location_nameField = value
		End Set
	End Property
	
	Public Property street_address() As String
		Get
			Return Me.street_addressField
		End Get
		Set
			Me.street_addressField = value
		End Set
	End Property
	
	Public Property city() As String
		Get
			Return Me.cityField
		End Get
		Set
			Me.cityField = value
		End Set
	End Property
	
	Public Property state() As String
		Get
			Return Me.stateField
		End Get
		Set
			Me.stateField = value
		End Set
	End Property
	
	Public Property zip() As String
		Get
			Return Me.zipField
		End Get
		Set
			Me.zipField = value
		End Set
	End Property
	
	Public Property county() As String
		Get
			Return Me.countyField
		End Get
		Set
			Me.countyField = value
		End Set
	End Property
	
	Public Property country() As String
		Get
			Return Me.countryField
		End Get
		Set
			Me.countryField = value
		End Set
	End Property
	
	Public Property region() As String
		Get
			Return Me.regionField
		End Get
		Set
			Me.regionField = value
		End Set
	End Property
	
	Public Property area() As String
		Get
			Return Me.areaField
		End Get
		Set
			Me.areaField = value
		End Set
	End Property
	
	Public Property mailingAddrAttn() As String
		Get
			Return Me.mailingAddrAttnField
		End Get
		Set
			Me.mailingAddrAttnField = value
		End Set
	End Property
	
	Public Property mail_street1() As String
		Get
			Return Me.mail_street1Field
		End Get
		Set
			Me.mail_street1Field = value
		End Set
	End Property
	
	Public Property mail_street2() As String
		Get
			Return Me.mail_street2Field
		End Get
		Set
			Me.mail_street2Field = value
		End Set
	End Property
	
	Public Property mail_city() As String
		Get
			Return Me.mail_cityField
		End Get
		Set
			Me.mail_cityField = value
		End Set
	End Property
	
	Public Property mail_state() As String
		Get
			Return Me.mail_stateField
		End Get
		Set
			Me.mail_stateField = value
		End Set
	End Property
	
	Public Property mail_zip() As String
		Get
			Return Me.mail_zipField
		End Get
		Set
			Me.mail_zipField = value
		End Set
	End Property
	
	Public Property distance() As Double
		Get
			Return Me.distanceField
		End Get
		Set
			Me.distanceField = value
		End Set
	End Property
	
	''' <summary>
	''' XmlIgnore keeps the flag itself out of the XML. Set it True whenever distance is assigned,
	''' or a value of, say, 4.5 is silently dropped from the output.
	''' </summary>
	<System.Xml.Serialization.XmlIgnoreAttribute()>  _
	Public Property distanceSpecified() As Boolean
		Get
			Return Me.distanceFieldSpecified
		End Get
		Set
			Me.distanceFieldSpecified = value
		End Set
	End Property
	
	Public Property greeting_url() As String
		Get
			Return Me.greeting_urlField
		End Get
		Set
			Me.greeting_urlField = value
		End Set
	End Property
	
	Public Property find_url() As String
		Get
			Return Me.find_urlField
		End Get
		Set
			Me.find_urlField = value
		End Set
	End Property
	
	Public Property donate_event_url() As String
		Get
			Return Me.donate_event_urlField
		End Get
		Set
			Me.donate_event_urlField = value
		End Set
	End Property
	
	Public Property reg_indiv_url() As String
		Get
			Return Me.reg_indiv_urlField
		End Get
		Set
			Me.reg_indiv_urlField = value
		End Set
	End Property
	
	''' <summary>
	''' Nillable team URLs let a reader tell "explicitly no team link" (nil) apart from a missing
	''' element.
	''' </summary>
	<System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)>  _
	Public Property reg_new_team_url() As String
		Get
			Return Me.reg_new_team_urlField
		End Get
		Set
			Me.reg_new_team_urlField = value
		End Set
	End Property
	
	<System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)>  _
	Public Property reg_join_team_url() As String
		Get
			Return Me.reg_join_team_urlField
		End Get
		Set
			Me.reg_join_team_urlField = value
		End Set
	End Property
	
	Public Property public_event_type_name() As String
		Get
			Return Me.public_event_type_nameField
		End Get
		Set
			Me.public_event_type_nameField = value
		End Set
	End Property
	
	''' <summary>
	''' The array is written inside a potential_upsells wrapper, with each item as potential_upsell.
	''' A Nothing array omits the wrapper, while an empty array writes an empty wrapper.
	''' </summary>
	<System.Xml.Serialization.XmlArrayItemAttribute("potential_upsell", IsNullable:=false)>  _
	Public Property potential_upsells() As upsell()
		Get
			Return Me.potential_upsellsField
		End Get
		Set
			Me.potential_upsellsField = value
		End Set
	End Property
	
	''' <summary>
	''' Same wrapper pattern, with participation_type item elements. The item type's own members
	''' decide what appears inside each one.
	''' </summary>
	<System.Xml.Serialization.XmlArrayItemAttribute("participation_type", IsNullable:=false)>  _
	Public Property participation_types() As participationType()
		Get
			Return Me.participation_typesField
		End Get
		Set
			Me.participation_typesField = value
		End Set
	End Property
	
	<System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)>  _
	Public Property ecommerce_event_url() As String
		Get
			Return Me.ecommerce_event_urlField
		End Get
		Set
			Me.ecommerce_event_urlField = value
		End Set
	End Property
	
	Public Property description() As String
		Get
			Return Me.descriptionField
		End Get
		Set
			Me.descriptionField = value
		End Set
	End Property
	
	''' <summary>
	''' status is an xsd integer held as a String, so compare it after parsing, not as text.
	''' </summary>
	<System.Xml.Serialization.XmlElementAttribute(DataType:="integer")>  _
	Public Property status() As String
		Get
			Return Me.statusField
		End Get
		Set
			Me.statusField = value
		End Set
	End Property
	
	<System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)>  _
	Public Property eventManageUrl() As String
		Get
			Return Me.eventManageUrlField
		End Get
		Set
			Me.eventManageUrlField = value
		End Set
	End Property
	
	<System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)>  _
	Public Property teamName() As String
		Get
			Return Me.teamNameField
		End Get
		Set
			Me.teamNameField = value
		End Set
	End Property
	
	<System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)>  _
	Public Property teamPageUrl() As String
		Get
			Return Me.teamPageUrlField
		End Get
		Set
			Me.teamPageUrlField = value
		End Set
	End Property
	
	''' <summary>
	''' With no item name given, each entry's element takes its type name, sponsorshipLogo, inside a
	''' sponsorshipLogos wrapper. Nothing entries are skipped.
	''' </summary>
	<System.Xml.Serialization.XmlArrayItemAttribute(IsNullable:=false)>  _
	Public Property sponsorshipLogos() As sponsorshipLogo()
		Get
			Return Me.sponsorshipLogosField
		End Get
		Set
			Me.sponsorshipLogosField = value
		End Set
	End Property
End Class

''' <summary>
''' An optional add-on offered with an event, with pricing, display order, selection defaults, stock
''' state and a list of choices.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://convio.com/crm/v1.0")>  _
Public Class upsell
	
	Private nameField As String
	
	Private descriptionField As String
	
	Private labelField As String
	
	Private idField As String
	
	''' <summary>
	''' price and fairMarketValue are separate Decimals. Nothing derives one from the other, so a
	''' caller needing the difference, for example 25.00 - 10.00 = 15.00, computes it itself.
	''' </summary>
	Private priceField As Decimal
	
	Private fairMarketValueField As Decimal
	
	Private moreInfoLinkField As String
	
	''' <summary>
	''' A plain Boolean, always written. Contrast it with initiallyChecked, which can also be
	''' absent.
	''' </summary>
	Private requiredField As Boolean
	
	''' <summary>
	''' Nullable(Of Boolean) gives three states: True, False, or Nothing. With IsNullable true,
	''' Nothing is written as an xsi:nil element.
	''' </summary>
	Private initiallyCheckedField As System.Nullable(Of Boolean)
	
	Private orderField As String
	
	Private preselectedOptionField As String
	
	Private inventoryDepletedField As System.Nullable(Of Boolean)
	
	Private optionField() As upsellOption
	
	Public Property name() As String
		Get
			Return Me.nameField
		End Get
		Set
			Me.nameField = value
		End Set
	End Property
	
	Public Property description() As String
		Get
			Return Me.descriptionField
		End Get
		Set
			Me.descriptionField = value
		End Set
	End Property
	
	Public Property label() As String
		Get
			Return Me.labelField
		End Get
		Set
			Me.labelField = value
		End Set
	End Property
	
	<System.Xml.Serialization.XmlElementAttribute(DataType:="integer")>  _
	Public Property id() As String
		Get
			Return Me.idField
		End Get
		Set
			Me.idField = value
		End Set
	End Property
	
	Public Property price() As Decimal
		Get
			Return Me.priceField
		End Get
		Set
			Me.priceField = value
		End Set
	End Property
	
	Public Property fairMarketValue() As Decimal
		Get
			Return Me.fairMarketValueField
		End Get
		Set
			Me.fairMarketValueField = value
		End Set
	End Property
	
	Public Property moreInfoLink() As String
		Get
			Return Me.moreInfoLinkField
		End Get
		Set
			Me.moreInfoLinkField = value
		End Set
	End Property
	
	Public Property required() As Boolean
		Get
			Return Me.requiredField
		End Get
		Set
			Me.requiredField = value
		End Set
	End Property
	
	<System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)>  _
	Public Property initiallyChecked() As System.Nullable(Of Boolean)
		Get
			Return Me.initiallyCheckedField
		End Get
		Set
			Me.initiallyCheckedField = value
		End Set
	End Property
	
	''' <summary>
	''' order is an integer string used for sequencing, so "2" versus "10" must be parsed before
	''' sorting.
	''' </summary>
	<System.Xml.Serialization.XmlElementAttribute(DataType:="integer")>  _
	Public Property order() As String
		Get
			Return Me.orderField
		End Get
		Set
			Me.orderField = value
		End Set
	End Property
	
	''' <summary>
	''' Held as free text. No check ties it to any id in the option array.
	''' </summary>
	Public Property preselectedOption() As String
		Get
			Return Me.preselectedOptionField
		End Get
		Set
			Me.preselectedOptionField = value
		End Set
	End Property
	
	<System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)>  _
	Public Property inventoryDepleted() As System.Nullable(Of Boolean)
		Get
			Return Me.inventoryDepletedField
		End Get
		Set
			Me.inventoryDepletedField = value
		End Set
	End Property
	
	''' <summary>
	''' No wrapper here: each upsellOption becomes an option element placed directly inside upsell
	''' and repeated once per entry. Brackets escape the keyword Option.
	''' </summary>
	<System.Xml.Serialization.XmlElementAttribute("option")>  _
	Public Property [option]() As upsellOption()
		Get
			Return Me.optionField
		End Get
		Set
			Me.optionField = value
		End Set
	End Property
End Class

''' <summary>
''' One selectable choice within an upsell, holding its label text, extra charge, id, visibility,
''' order and stock state.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://convio.com/crm/v1.0")>  _
Public Class upsellOption
	
	Private textField As String
	
	''' <summary>
	''' Decimal amount. It is always serialized, as 0 when the option costs nothing extra or was
	''' never set.
	''' </summary>
	Private additionalChargeField As Decimal
	
	Private idField As String
	
	''' <summary>
	''' Always written. False is indistinguishable from an unset value.
	''' </summary>
	Private displayField As Boolean
	
	Private orderField As String
	
	''' <summary>
	''' Same three-state nillable pattern as upsell.inventoryDepleted. Nothing here combines the two
	''' flags, so each level is read on its own.
	''' </summary>
	Private inventoryDepletedField As System.Nullable(Of Boolean)
	
	Public Property text() As String
		Get
			Return Me.textField
		End Get
		Set
			Me.textField = value
		End Set
	End Property
	
	Public Property additionalCharge() As Decimal
		Get
			Return Me.additionalChargeField
		End Get
		Set
			Me.additionalChargeField = value
		End Set
	End Property
	
	<System.Xml.Serialization.XmlElementAttribute(DataType:="integer")>  _
	Public Property id() As String
		Get
			Return Me.idField
		End Get
		Set
			Me.idField = value
		End Set
	End Property
	
	Public Property display() As Boolean
		Get
			Return Me.displayField
		End Get
		Set
			Me.displayField = value
		End Set
	End Property
	
	<System.Xml.Serialization.XmlElementAttribute(DataType:="integer")>  _
	Public Property order() As String
		Get
			Return Me.orderField
		End Get
		Set
			Me.orderField = value
		End Set
	End Property
	
	<System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)>  _
	Public Property inventoryDepleted() As System.Nullable(Of Boolean)
		Get
			Return Me.inventoryDepletedField
		End Get
		Set
			Me.inventoryDepletedField = value
		End Set
	End Property
End Class
