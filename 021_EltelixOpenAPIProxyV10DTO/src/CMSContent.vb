' Plain data classes that carry advocacy, locale, personalization, link and component records to
' and from XML through XmlSerializer, each bound to one XML type in a shared namespace. Every
' property is a bare get/set over its private backing field with no checks, so whatever a caller
' assigns is written as is, and whatever the XML holds is read back as is. The classes nest by
' reference: an interaction holds an alert and its recipients, an alert holds a category and
' issues, a question holds choices, a link target holds pages that hold parameters that hold
' values, and a component provider holds components. The serialization attributes on each property
' decide its XML shape: a child element, an XML attribute, element text, a wrapped list or
' repeated siblings.
Imports System.ComponentModel
Imports System.Xml.Serialization

''' <summary>
''' Six Integer counters: a failure count and a total for each of the email, webform and fax
''' channels. Serializable exposes these private fields to formatter-based serialization, and
''' DebuggerStepThrough makes the debugger step over every accessor below. Each counter is written
''' as a child element named after its property. On reading, a missing element leaves the counter at
''' 0, so an explicit 0 and an absent value look the same after deserialization.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"), _
 System.SerializableAttribute(), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://convio.com/crm/v1.0")> _
Public Class advocacyTargetStats

    ''' <summary>
    ''' The failure counters here and on the next two fields pair by channel with the totals that
    ''' follow. Nothing keeps a failure count at or below its total, so a failure of 5 with a total
    ''' of 3 is stored as given.
    ''' </summary>
    Private emailFailureField As Integer

    Private webformFailureField As Integer

    Private faxFailureField As Integer

    ''' <summary>
    ''' Totals are Integer, so an XML value above Integer.MaxValue cannot be converted, and
    ''' Deserialize fails with an exception instead of clipping the value. A caller that turns a
    ''' failure and a total into a rate must guard against a total of 0. For example, emailFailure 3
    ''' over emailTotal 12 gives 0.25.
    ''' </summary>
    Private emailTotalField As Integer

    Private webformTotalField As Integer

    Private faxTotalField As Integer

    '''<remarks/>
    Public Property emailFailure() As Integer
        Get
            Return Me.emailFailureField
        End Get
        Set(ByVal value As Integer)
            Me.emailFailureField = value
        End Set
    End Property

    '''<remarks/>
    Public Property webformFailure() As Integer
        Get
            Return Me.webformFailureField
        End Get
        Set(ByVal value As Integer)
            Me.webformFailureField = value
        End Set
    End Property

    '''<remarks/>
    Public Property faxFailure() As Integer
        Get
            Return Me.faxFailureField
        End Get
        Set(ByVal value As Integer)
            Me.faxFailureField = value
        End Set
    End Property

    '''<remarks/>
    Public Property emailTotal() As Integer
        Get
            Return Me.emailTotalField
        End Get
        Set(ByVal value As Integer)
            Me.emailTotalField = value
        End Set
    End Property

    '''<remarks/>
    Public Property webformTotal() As Integer
        Get
            Return Me.webformTotalField
        End Get
        Set(ByVal value As Integer)
            Me.webformTotalField = value
        End Set
    End Property

    '''<remarks/>
    Public Property faxTotal() As Integer
        Get
            Return Me.faxTotalField
        End Get
        Set(ByVal value As Integer)
            Me.faxTotalField = value
        End Set
    End Property
End Class

''' <summary>
''' One target of an advocacy action, with its contact details, channel flags and two statistics
''' objects. The serializer takes element names from property names exactly as written, and XML
''' names are case-sensitive. That makes the mixed casing here (targetId, selectable and showDetails
''' in lower case; Name, Title, Internet and the rest capitalized) part of the wire format, so
''' renaming any property changes the XML it reads and writes. [Call] is bracketed only because Call
''' is a VB keyword, and its element is still named Call.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"), _
 System.SerializableAttribute(), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://convio.com/crm/v1.0")> _
Public Class advocacyTarget

    Private targetIdField As String

    ''' <summary>
    ''' This Boolean, like every flag in this class, has no Specified companion. It is therefore
    ''' always written, and a target read from XML that lacks the element comes back False.
    ''' </summary>
    Private selectableField As Boolean

    Private showDetailsField As Boolean

    Private nameField As String

    Private titleField As String

    Private partyField As String

    Private representingField As String

    ''' <summary>
    ''' Internet, Fax, Call and Print are independent flags. The class does not check that a flag
    ''' set to True has a matching address, number or status filled in.
    ''' </summary>
    Private internetField As Boolean

    Private faxField As Boolean

    Private callField As Boolean

    Private printField As Boolean

    Private descriptionField As String

    ''' <summary>
    ''' Channel status is free text. This class does not restrict it to any fixed set of values, and
    ''' it does not tie it to the Internet or Fax flags.
    ''' </summary>
    Private internetStatusField As String

    Private faxStatusField As String

    ''' <summary>
    ''' The address, number and social profile fields from here through blogField are plain strings
    ''' with no schema data type. Unlike the anyURI-typed URL properties elsewhere in this file,
    ''' their text is not marked as a URI when written.
    ''' </summary>
    Private internetAddressField As String

    Private faxNumberField As String

    Private phoneNumberField As String

    Private printAddressField As String

    Private photoField As String

    Private webAddressField As String

    Private facebookField As String

    Private twitterField As String

    Private youtubeField As String

    Private blogField As String

    ''' <summary>
    ''' NonConstituentsAllowed and IsConstituentsOnly are stored as two separate flags. Nothing here
    ''' keeps them opposite, so both can be True, or both False, at once.
    ''' </summary>
    Private nonConstituentsAllowedField As Boolean

    Private isConstituentsOnlyField As Boolean

    Private hasSpecialFieldField As Boolean

    ''' <summary>
    ''' RepId is an Integer, so a missing element reads as 0. Text that is not numeric, or is out of
    ''' range, makes deserialization fail.
    ''' </summary>
    Private repIdField As Integer

    ''' <summary>
    ''' A null reference child is left out of the output entirely, and it stays null after reading
    ''' XML that lacks the element. Callers must null-check it before reading counters from it.
    ''' </summary>
    Private alertStatisticsField As advocacyTargetStats

    ''' <summary>
    ''' Group statistics use a different type from the per-target statistics. The two are
    ''' independent, so a target can carry either one, both or neither.
    ''' </summary>
    Private alertGroupStatisticsField As advocacyGroupTargetStats

    '''<remarks/>
    Public Property targetId() As String
        Get
            Return Me.targetIdField
        End Get
        Set(ByVal value As String)
            Me.targetIdField = value
        End Set
    End Property

    '''<remarks/>
    Public Property selectable() As Boolean
        Get
            Return Me.selectableField
        End Get
        Set(ByVal value As Boolean)
            Me.selectableField = value
        End Set
    End Property

    '''<remarks/>
    Public Property showDetails() As Boolean
        Get
            Return Me.showDetailsField
        End Get
        Set(ByVal value As Boolean)
            Me.showDetailsField = value
        End Set
    End Property

    '''<remarks/>
    Public Property Name() As String
        Get
            Return Me.nameField
        End Get
        Set(ByVal value As String)
            Me.nameField = value
        End Set
    End Property

    '''<remarks/>
    Public Property Title() As String
        Get
            Return Me.titleField
        End Get
        Set(ByVal value As String)
            Me.titleField = value
        End Set
    End Property

    '''<remarks/>
    Public Property Party() As String
        Get
            Return Me.partyField
        End Get
        Set(ByVal value As String)
            Me.partyField = value
        End Set
    End Property

    '''<remarks/>
    Public Property Representing() As String
        Get
            Return Me.representingField
        End Get
        Set(ByVal value As String)
            Me.representingField = value
        End Set
    End Property

    '''<remarks/>
    Public Property Internet() As Boolean
        Get
            Return Me.internetField
        End Get
        Set(ByVal value As Boolean)
            Me.internetField = value
        End Set
    End Property

    '''<remarks/>
    Public Property Fax() As Boolean
        Get
            Return Me.faxField
        End Get
        Set(ByVal value As Boolean)
            Me.faxField = value
        End Set
    End Property

    '''<remarks/>
    Public Property [Call]() As Boolean
        Get
            Return Me.callField
        End Get
        Set(ByVal value As Boolean)
            Me.callField = value
        End Set
    End Property

    '''<remarks/>
    Public Property Print() As Boolean
        Get
            Return Me.printField
        End Get
        Set(ByVal value As Boolean)
            Me.printField = value
        End Set
    End Property

    '''<remarks/>
    Public Property Description() As String
        Get
            Return Me.descriptionField
        End Get
        Set(ByVal value As String)
            Me.descriptionField = value
        End Set
    End Property

    '''<remarks/>
    Public Property InternetStatus() As String
        Get
            Return Me.internetStatusField
        End Get
        Set(ByVal value As String)
            Me.internetStatusField = value
        End Set
    End Property

    '''<remarks/>
    Public Property FaxStatus() As String
        Get
            Return Me.faxStatusField
        End Get
        Set(ByVal value As String)
            Me.faxStatusField = value
        End Set
    End Property

    '''<remarks/>
    Public Property InternetAddress() As String
        Get
            Return Me.internetAddressField
        End Get
        Set(ByVal value As String)
            Me.internetAddressField = value
        End Set
    End Property

    '''<remarks/>
    Public Property FaxNumber() As String
        Get
            Return Me.faxNumberField
        End Get
        Set(ByVal value As String)
            Me.faxNumberField = value
        End Set
    End Property

    '''<remarks/>
    Public Property PhoneNumber() As String
        Get
            Return Me.phoneNumberField
        End Get
        Set(ByVal value As String)
            Me.phoneNumberField = value
        End Set
    End Property

    '''<remarks/>
    Public Property PrintAddress() As String
        Get
            Return Me.printAddressField
        End Get
        Set(ByVal value As String)
            Me.printAddressField = value
        End Set
    End Property

    '''<remarks/>
    Public Property Photo() As String
        Get
            Return Me.photoField
        End Get
        Set(ByVal value As String)
            Me.photoField = value
        End Set
    End Property

    '''<remarks/>
    Public Property WebAddress() As String
        Get
            Return Me.webAddressField
        End Get
        Set(ByVal value As String)
            Me.webAddressField = value
        End Set
    End Property

    '''<remarks/>
    Public Property Facebook() As String
        Get
            Return Me.facebookField
        End Get
        Set(ByVal value As String)
            Me.facebookField = value
        End Set
    End Property

    '''<remarks/>
    Public Property Twitter() As String
        Get
            Return Me.twitterField
        End Get
        Set(ByVal value As String)
            Me.twitterField = value
        End Set
    End Property

    '''<remarks/>
    Public Property Youtube() As String
        Get
            Return Me.youtubeField
        End Get
        Set(ByVal value As String)
            Me.youtubeField = value
        End Set
    End Property

    '''<remarks/>
    Public Property Blog() As String
        Get
            Return Me.blogField
        End Get
        Set(ByVal value As String)
            Me.blogField = value
        End Set
    End Property

    '''<remarks/>
    Public Property NonConstituentsAllowed() As Boolean
        Get
            Return Me.nonConstituentsAllowedField
        End Get
        Set(ByVal value As Boolean)
            Me.nonConstituentsAllowedField = value
        End Set
    End Property

    '''<remarks/>
    Public Property IsConstituentsOnly() As Boolean
        Get
            Return Me.isConstituentsOnlyField
        End Get
        Set(ByVal value As Boolean)
            Me.isConstituentsOnlyField = value
        End Set
    End Property

    '''<remarks/>
    Public Property HasSpecialField() As Boolean
        Get
            Return Me.hasSpecialFieldField
        End Get
        Set(ByVal value As Boolean)
            Me.hasSpecialFieldField = value
        End Set
    End Property

    '''<remarks/>
    Public Property RepId() As Integer
        Get
            Return Me.repIdField
        End Get
        Set(ByVal value As Integer)
            Me.repIdField = value
        End Set
    End Property

    '''<remarks/>
    Public Property AlertStatistics() As advocacyTargetStats
        Get
            Return Me.alertStatisticsField
        End Get
        Set(ByVal value As advocacyTargetStats)
            Me.alertStatisticsField = value
        End Set
    End Property

    '''<remarks/>
    Public Property AlertGroupStatistics() As advocacyGroupTargetStats
        Get
            Return Me.alertGroupStatisticsField
        End Get
        Set(ByVal value As advocacyGroupTargetStats)
            Me.alertGroupStatisticsField = value
        End Set
    End Property
End Class

''' <summary>
''' One answer option for a question. Its name and selected flag are written as XML attributes of
''' the choice element, and Value becomes the element's own text content. Because XmlText is used,
''' the property name Value never appears in the XML.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"), _
 System.SerializableAttribute(), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://convio.com/crm/v1.0")> _
Public Class advocacyChoice

    Private nameField As String

    ''' <summary>
    ''' The selected attribute is written only while selectedSpecified is True, because
    ''' XmlSerializer pairs a Boolean member named after a property plus "Specified" with that
    ''' property. For example, setting selected to True alone writes no attribute, and the choice
    ''' reads back with selected False. Setting selectedSpecified to True as well writes the
    ''' attribute.
    ''' </summary>
    Private selectedField As Boolean

    ''' <summary>
    ''' Marked XmlIgnore, so this flag never appears in the XML itself and serves only to gate the
    ''' selected attribute. Deserializing XML that carries the attribute sets it to True; if the
    ''' attribute is missing, both it and selected stay False.
    ''' </summary>
    Private selectedFieldSpecified As Boolean

    ''' <summary>
    ''' Holds the text inside the choice element. A class with an XmlText member has its content
    ''' read as that text, so child elements are not mapped into this class.
    ''' </summary>
    Private valueField As String

    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property name() As String
        Get
            Return Me.nameField
        End Get
        Set(ByVal value As String)
            Me.nameField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property selected() As Boolean
        Get
            Return Me.selectedField
        End Get
        Set(ByVal value As Boolean)
            Me.selectedField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property selectedSpecified() As Boolean
        Get
            Return Me.selectedFieldSpecified
        End Get
        Set(ByVal value As Boolean)
            Me.selectedFieldSpecified = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlTextAttribute()> _
    Public Property Value() As String
        Get
            Return Me.valueField
        End Get
        Set(ByVal value As String)
            Me.valueField = value
        End Set
    End Property
End Class

''' <summary>
''' A question with its prompt, an answer value and optional typed choices, media links and
''' selection bounds. questionChoices is written as a wrapper element named questionChoices,
''' containing one choice element per advocacyChoice. With IsNullable False on the item, null
''' entries in the array are skipped rather than written as nil elements.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"), _
 System.SerializableAttribute(), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://convio.com/crm/v1.0")> _
Public Class advocacyQuestion

    Private questionIdField As String

    Private questionTypeField As String

    ''' <summary>
    ''' The prompt text and the answer value are separate strings. The property named value has a
    ''' setter parameter also called value, and inside Set that name refers to the parameter, so the
    ''' assignment below stores the incoming text.
    ''' </summary>
    Private textField As String

    Private valueField As String

    ''' <summary>
    ''' This is a plain Boolean that is always written. Nothing here checks that a required question
    ''' actually has a value or a selected choice.
    ''' </summary>
    Private requiredField As Boolean

    ''' <summary>
    ''' A null array writes no questionChoices element at all, while an empty array writes an empty
    ''' wrapper. XML without the wrapper leaves this field Nothing, so readers must null-check it
    ''' before looping.
    ''' </summary>
    Private questionChoicesField() As advocacyChoice

    ''' <summary>
    ''' The schema types both bounds as nonNegativeInteger, but they are held as String because
    ''' XmlSerializer maps the unbounded integer schema types to String. Compare them only after
    ''' parsing: as strings, "10" sorts before "9". This class does not check that minSelected is at
    ''' or below maxSelected, or at or below the number of choices.
    ''' </summary>
    Private minSelectedField As String

    Private maxSelectedField As String

    ''' <summary>
    ''' Both media links carry the anyURI data type. The String is held as given and is not parsed
    ''' into a Uri object.
    ''' </summary>
    Private imageUrlField As String

    Private audioUrlField As String

    '''<remarks/>
    Public Property questionId() As String
        Get
            Return Me.questionIdField
        End Get
        Set(ByVal value As String)
            Me.questionIdField = value
        End Set
    End Property

    '''<remarks/>
    Public Property questionType() As String
        Get
            Return Me.questionTypeField
        End Get
        Set(ByVal value As String)
            Me.questionTypeField = value
        End Set
    End Property

    '''<remarks/>
    Public Property text() As String
        Get
            Return Me.textField
        End Get
        Set(ByVal value As String)
            Me.textField = value
        End Set
    End Property

    '''<remarks/>
    Public Property value() As String
        Get
            Return Me.valueField
        End Get
        Set(ByVal value As String)
            Me.valueField = value
        End Set
    End Property

    '''<remarks/>
    Public Property required() As Boolean
        Get
            Return Me.requiredField
        End Get
        Set(ByVal value As Boolean)
            Me.requiredField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlArrayItemAttribute("choice", IsNullable:=False)> _
    Public Property questionChoices() As advocacyChoice()
        Get
            Return Me.questionChoicesField
        End Get
        Set(ByVal value As advocacyChoice())
            Me.questionChoicesField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute(DataType:="nonNegativeInteger")> _
    Public Property minSelected() As String
        Get
            Return Me.minSelectedField
        End Get
        Set(ByVal value As String)
            Me.minSelectedField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute(DataType:="nonNegativeInteger")> _
    Public Property maxSelected() As String
        Get
            Return Me.maxSelectedField
        End Get
        Set(ByVal value As String)
            Me.maxSelectedField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute(DataType:="anyURI")> _
    Public Property imageUrl() As String
        Get
            Return Me.imageUrlField
        End Get
        Set(ByVal value As String)
            Me.imageUrlField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute(DataType:="anyURI")> _
    Public Property audioUrl() As String
        Get
            Return Me.audioUrlField
        End Get
        Set(ByVal value As String)
            Me.audioUrlField = value
        End Set
    End Property
End Class

''' <summary>
''' One recipient of a message, with contact data, its delivery channels and a political position.
''' Every property is lower case, so the element names are lower case, unlike the capitalized
''' members of advocacyTarget. deliveryOptions is written as a wrapper named deliveryOptions with
''' one delivery element per string.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"), _
 System.SerializableAttribute(), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://convio.com/crm/v1.0")> _
Public Class advocacyRecipient

    Private recipientIdField As String

    Private titleField As String

    Private nameField As String

    ''' <summary>
    ''' url is marked anyURI while phone is untyped text. Neither is checked for format.
    ''' </summary>
    Private urlField As String

    Private phoneField As String

    ''' <summary>
    ''' This is a Boolean with no Specified companion, so it is always written and reads as False
    ''' when the element is absent.
    ''' </summary>
    Private interactiveField As Boolean

    ''' <summary>
    ''' Each array entry becomes one delivery element inside the wrapper. Null entries are skipped
    ''' because the item is not nullable, and a null array writes no wrapper at all.
    ''' </summary>
    Private deliveryOptionsField() As String

    Private positionField As String

    ''' <summary>
    ''' Representing and party repeat fields that also exist on advocacyTarget. This class holds its
    ''' own copies and does not link to any target object.
    ''' </summary>
    Private representingField As String

    Private partyField As String

    '''<remarks/>
    Public Property recipientId() As String
        Get
            Return Me.recipientIdField
        End Get
        Set(ByVal value As String)
            Me.recipientIdField = value
        End Set
    End Property

    '''<remarks/>
    Public Property title() As String
        Get
            Return Me.titleField
        End Get
        Set(ByVal value As String)
            Me.titleField = value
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
    <System.Xml.Serialization.XmlElementAttribute(DataType:="anyURI")> _
    Public Property url() As String
        Get
            Return Me.urlField
        End Get
        Set(ByVal value As String)
            Me.urlField = value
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
    Public Property interactive() As Boolean
        Get
            Return Me.interactiveField
        End Get
        Set(ByVal value As Boolean)
            Me.interactiveField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlArrayItemAttribute("delivery", IsNullable:=False)> _
    Public Property deliveryOptions() As String()
        Get
            Return Me.deliveryOptionsField
        End Get
        Set(ByVal value As String())
            Me.deliveryOptionsField = value
        End Set
    End Property

    '''<remarks/>
    Public Property position() As String
        Get
            Return Me.positionField
        End Get
        Set(ByVal value As String)
            Me.positionField = value
        End Set
    End Property

    '''<remarks/>
    Public Property representing() As String
        Get
            Return Me.representingField
        End Get
        Set(ByVal value As String)
            Me.representingField = value
        End Set
    End Property

    '''<remarks/>
    Public Property party() As String
        Get
            Return Me.partyField
        End Get
        Set(ByVal value As String)
            Me.partyField = value
        End Set
    End Property
End Class

''' <summary>
''' One recorded action: when it happened, the full alert it answered, who received it, and the
''' message or call details. It embeds a complete advocacyAlert rather than an id, so serializing an
''' interaction writes the whole alert tree, including category, issues and targets, nested inside
''' it.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"), _
 System.SerializableAttribute(), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://convio.com/crm/v1.0")> _
Public Class advocacyInteraction

    ''' <summary>
    ''' The id is typed positiveInteger in the schema and is held as String. This class itself does
    ''' not reject text such as "0" or "-1".
    ''' </summary>
    Private interactionIdField As String

    ''' <summary>
    ''' Date is a value type with no Specified companion, so this element is always written. An
    ''' interaction read without it holds Date.MinValue. XmlSerializer writes a Date as xs:dateTime,
    ''' and its Kind decides the zone suffix: Utc values end in Z, Local values carry an offset, and
    ''' Unspecified values carry none.
    ''' </summary>
    Private interactedField As Date

    ''' <summary>
    ''' Holds the whole nested alert object. A null reference is left out of the output, and it
    ''' reads back as Nothing when the element is missing.
    ''' </summary>
    Private alertField As advocacyAlert

    ''' <summary>
    ''' recipients is written as a wrapper with one recipient element each. Null entries are
    ''' skipped, and a null array writes no wrapper.
    ''' </summary>
    Private recipientsField() As advocacyRecipient

    Private subjectField As String

    Private bodyField As String

    ''' <summary>
    ''' The called time is independent of the interacted time, and it is always written like any
    ''' Date. A record with no call still emits a called element holding Date.MinValue unless a
    ''' caller sets a value.
    ''' </summary>
    Private calledField As Date

    ''' <summary>
    ''' The contact fields, the reply and the note are free text. Nothing here requires them to be
    ''' present for any kind of interaction.
    ''' </summary>
    Private contactPositionField As String

    Private contactNameField As String

    Private replyField As String

    Private noteField As String

    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute(DataType:="positiveInteger")> _
    Public Property interactionId() As String
        Get
            Return Me.interactionIdField
        End Get
        Set(ByVal value As String)
            Me.interactionIdField = value
        End Set
    End Property

    '''<remarks/>
    Public Property interacted() As Date
        Get
            Return Me.interactedField
        End Get
        Set(ByVal value As Date)
            Me.interactedField = value
        End Set
    End Property

    '''<remarks/>
    Public Property alert() As advocacyAlert
        Get
            Return Me.alertField
        End Get
        Set(ByVal value As advocacyAlert)
            Me.alertField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlArrayItemAttribute("recipient", IsNullable:=False)> _
    Public Property recipients() As advocacyRecipient()
        Get
            Return Me.recipientsField
        End Get
        Set(ByVal value As advocacyRecipient())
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
    Public Property body() As String
        Get
            Return Me.bodyField
        End Get
        Set(ByVal value As String)
            Me.bodyField = value
        End Set
    End Property

    '''<remarks/>
    Public Property called() As Date
        Get
            Return Me.calledField
        End Get
        Set(ByVal value As Date)
            Me.calledField = value
        End Set
    End Property

    '''<remarks/>
    Public Property contactPosition() As String
        Get
            Return Me.contactPositionField
        End Get
        Set(ByVal value As String)
            Me.contactPositionField = value
        End Set
    End Property

    '''<remarks/>
    Public Property contactName() As String
        Get
            Return Me.contactNameField
        End Get
        Set(ByVal value As String)
            Me.contactNameField = value
        End Set
    End Property

    '''<remarks/>
    Public Property reply() As String
        Get
            Return Me.replyField
        End Get
        Set(ByVal value As String)
            Me.replyField = value
        End Set
    End Property

    '''<remarks/>
    Public Property note() As String
        Get
            Return Me.noteField
        End Get
        Set(ByVal value As String)
            Me.noteField = value
        End Set
    End Property
End Class

''' <summary>
''' An advocacy action with its message template, targeting, schedule and vote tallies. The schema's
''' integer types are held as Strings, its dates as Date values that are always written, and its
''' three lists as wrappers with singular item names: issue for issues, state for restrictByState,
''' target for targets.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"), _
 System.SerializableAttribute(), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://convio.com/crm/v1.0")> _
Public Class advocacyAlert

    ''' <summary>
    ''' The id is held as String with the positiveInteger data type. Compare ids as text or parse
    ''' them first; this class does neither.
    ''' </summary>
    Private alertIdField As String

    ''' <summary>
    ''' Type, status and priority are free strings. No enumeration or range is enforced here, so any
    ''' text from the XML is kept unchanged.
    ''' </summary>
    Private typeField As String

    Private statusField As String

    Private priorityField As String

    Private urlField As String

    ''' <summary>
    ''' The count is nonNegativeInteger text, so arithmetic needs parsing first. For example, "5"
    ''' &amp; "1" concatenates to "51", while parsing both values and adding them gives 6.
    ''' </summary>
    Private interactionCountField As String

    Private titleField As String

    ''' <summary>
    ''' thumbnail is marked anyURI, the same as url above. Both are held as given, with no Uri
    ''' conversion.
    ''' </summary>
    Private thumbnailField As String

    Private internalNameField As String

    Private descriptionField As String

    ''' <summary>
    ''' This is a single child holding the category id as an attribute and its name as text. A null
    ''' reference omits the category element.
    ''' </summary>
    Private categoryField As advocacyCategory

    ''' <summary>
    ''' Each issue becomes an issue element inside an issues wrapper. This class draws no meaning
    ''' from an empty or null list; it only carries the entries.
    ''' </summary>
    Private issuesField() As advocacyIssue

    ''' <summary>
    ''' The state names are plain strings in state items. An empty array writes an empty wrapper and
    ''' a null array writes nothing, and this class makes no further use of either case.
    ''' </summary>
    Private restrictByStateField() As String

    ''' <summary>
    ''' modified, publish and expire are independent Date values, each always written and each
    ''' Date.MinValue when absent. Nothing keeps publish earlier than expire.
    ''' </summary>
    Private modifiedField As Date

    Private publishField As Date

    Private expireField As Date

    ''' <summary>
    ''' Targets here are bare strings in target items, not advocacyTarget objects. Matching them to
    ''' full targets is left to the callers of this class.
    ''' </summary>
    Private targetsField() As String

    Private messageSubjectField As String

    ''' <summary>
    ''' The editable marker is typed String, not Boolean, so whatever text the XML carries is kept
    ''' without conversion. The same holds for messageBodyEditable.
    ''' </summary>
    Private messageSubjectEditableField As String

    ''' <summary>
    ''' The greeting, opening, body, closing and signature are stored as separate strings.
    ''' Assembling them into one letter is not done in this class.
    ''' </summary>
    Private messageGreetingField As String

    Private messageOpeningField As String

    Private messageBodyField As String

    Private messageBodyEditableField As String

    Private messageClosingField As String

    Private messageSignatureField As String

    ''' <summary>
    ''' Both limits are positiveInteger text held as String. Nothing here counts the letters or
    ''' words of any message against them.
    ''' </summary>
    Private letterLimitField As String

    Private wordLimitField As String

    Private positionField As String

    ''' <summary>
    ''' The vote tallies are nonNegativeInteger text. Summing them needs parsing: yea 12, nay 7,
    ''' abstain 1 and not present 0 give 20 once parsed, while joining the strings would give
    ''' "12710".
    ''' </summary>
    Private yeaCountField As String

    Private nayCountField As String

    Private abstainCountField As String

    Private notPresentCountField As String

    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute(DataType:="positiveInteger")> _
    Public Property alertId() As String
        Get
            Return Me.alertIdField
        End Get
        Set(ByVal value As String)
            Me.alertIdField = value
        End Set
    End Property

    '''<remarks/>
    Public Property type() As String
        Get
            Return Me.typeField
        End Get
        Set(ByVal value As String)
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
    Public Property priority() As String
        Get
            Return Me.priorityField
        End Get
        Set(ByVal value As String)
            Me.priorityField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute(DataType:="anyURI")> _
    Public Property url() As String
        Get
            Return Me.urlField
        End Get
        Set(ByVal value As String)
            Me.urlField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute(DataType:="nonNegativeInteger")> _
    Public Property interactionCount() As String
        Get
            Return Me.interactionCountField
        End Get
        Set(ByVal value As String)
            Me.interactionCountField = value
        End Set
    End Property

    '''<remarks/>
    Public Property title() As String
        Get
            Return Me.titleField
        End Get
        Set(ByVal value As String)
            Me.titleField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute(DataType:="anyURI")> _
    Public Property thumbnail() As String
        Get
            Return Me.thumbnailField
        End Get
        Set(ByVal value As String)
            Me.thumbnailField = value
        End Set
    End Property

    '''<remarks/>
    Public Property internalName() As String
        Get
            Return Me.internalNameField
        End Get
        Set(ByVal value As String)
            Me.internalNameField = value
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
    Public Property category() As advocacyCategory
        Get
            Return Me.categoryField
        End Get
        Set(ByVal value As advocacyCategory)
            Me.categoryField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlArrayItemAttribute("issue", IsNullable:=False)> _
    Public Property issues() As advocacyIssue()
        Get
            Return Me.issuesField
        End Get
        Set(ByVal value As advocacyIssue())
            Me.issuesField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlArrayItemAttribute("state", IsNullable:=False)> _
    Public Property restrictByState() As String()
        Get
            Return Me.restrictByStateField
        End Get
        Set(ByVal value As String())
            Me.restrictByStateField = value
        End Set
    End Property

    '''<remarks/>
    Public Property modified() As Date
        Get
            Return Me.modifiedField
        End Get
        Set(ByVal value As Date)
            Me.modifiedField = value
        End Set
    End Property

    '''<remarks/>
    Public Property publish() As Date
        Get
            Return Me.publishField
        End Get
        Set(ByVal value As Date)
            Me.publishField = value
        End Set
    End Property

    '''<remarks/>
    Public Property expire() As Date
        Get
            Return Me.expireField
        End Get
        Set(ByVal value As Date)
            Me.expireField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlArrayItemAttribute("target", IsNullable:=False)> _
    Public Property targets() As String()
        Get
            Return Me.targetsField
        End Get
        Set(ByVal value As String())
            Me.targetsField = value
        End Set
    End Property

    '''<remarks/>
    Public Property messageSubject() As String
        Get
            Return Me.messageSubjectField
        End Get
        Set(ByVal value As String)
            Me.messageSubjectField = value
        End Set
    End Property

    '''<remarks/>
    Public Property messageSubjectEditable() As String
        Get
            Return Me.messageSubjectEditableField
        End Get
        Set(ByVal value As String)
            Me.messageSubjectEditableField = value
        End Set
    End Property

    '''<remarks/>
    Public Property messageGreeting() As String
        Get
            Return Me.messageGreetingField
        End Get
        Set(ByVal value As String)
            Me.messageGreetingField = value
        End Set
    End Property

    '''<remarks/>
    Public Property messageOpening() As String
        Get
            Return Me.messageOpeningField
        End Get
        Set(ByVal value As String)
            Me.messageOpeningField = value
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
    Public Property messageBodyEditable() As String
        Get
            Return Me.messageBodyEditableField
        End Get
        Set(ByVal value As String)
            Me.messageBodyEditableField = value
        End Set
    End Property

    '''<remarks/>
    Public Property messageClosing() As String
        Get
            Return Me.messageClosingField
        End Get
        Set(ByVal value As String)
            Me.messageClosingField = value
        End Set
    End Property

    '''<remarks/>
    Public Property messageSignature() As String
        Get
            Return Me.messageSignatureField
        End Get
        Set(ByVal value As String)
            Me.messageSignatureField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute(DataType:="positiveInteger")> _
    Public Property letterLimit() As String
        Get
            Return Me.letterLimitField
        End Get
        Set(ByVal value As String)
            Me.letterLimitField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute(DataType:="positiveInteger")> _
    Public Property wordLimit() As String
        Get
            Return Me.wordLimitField
        End Get
        Set(ByVal value As String)
            Me.wordLimitField = value
        End Set
    End Property

    '''<remarks/>
    Public Property position() As String
        Get
            Return Me.positionField
        End Get
        Set(ByVal value As String)
            Me.positionField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute(DataType:="nonNegativeInteger")> _
    Public Property yeaCount() As String
        Get
            Return Me.yeaCountField
        End Get
        Set(ByVal value As String)
            Me.yeaCountField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute(DataType:="nonNegativeInteger")> _
    Public Property nayCount() As String
        Get
            Return Me.nayCountField
        End Get
        Set(ByVal value As String)
            Me.nayCountField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute(DataType:="nonNegativeInteger")> _
    Public Property abstainCount() As String
        Get
            Return Me.abstainCountField
        End Get
        Set(ByVal value As String)
            Me.abstainCountField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute(DataType:="nonNegativeInteger")> _
    Public Property notPresentCount() As String
        Get
            Return Me.notPresentCountField
        End Get
        Set(ByVal value As String)
            Me.notPresentCountField = value
        End Set
    End Property
End Class

''' <summary>
''' A category name tagged with its id. categoryId is written as a positiveInteger-typed attribute
''' and Value as the element's text, so a category appears as one element with an id attribute and
''' the name inside it.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"), _
 System.SerializableAttribute(), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://convio.com/crm/v1.0")> _
Public Class advocacyCategory

    ''' <summary>
    ''' The id attribute is held as String. Because it is an attribute, a Nothing value simply omits
    ''' it.
    ''' </summary>
    Private categoryIdField As String

    Private valueField As String

    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute(DataType:="positiveInteger")> _
    Public Property categoryId() As String
        Get
            Return Me.categoryIdField
        End Get
        Set(ByVal value As String)
            Me.categoryIdField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlTextAttribute()> _
    Public Property Value() As String
        Get
            Return Me.valueField
        End Get
        Set(ByVal value As String)
            Me.valueField = value
        End Set
    End Property
End Class

''' <summary>
''' Same shape as advocacyCategory: an issueId attribute typed positiveInteger, plus Value as the
''' element text. Alerts hold these in their issues list.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"), _
 System.SerializableAttribute(), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://convio.com/crm/v1.0")> _
Public Class advocacyIssue

    ''' <summary>
    ''' The id is held as String, so numeric ordering or lookup needs parsing first.
    ''' </summary>
    Private issueIdField As String

    Private valueField As String

    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute(DataType:="positiveInteger")> _
    Public Property issueId() As String
        Get
            Return Me.issueIdField
        End Get
        Set(ByVal value As String)
            Me.issueIdField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlTextAttribute()> _
    Public Property Value() As String
        Get
            Return Me.valueField
        End Get
        Set(ByVal value As String)
            Me.valueField = value
        End Set
    End Property
End Class

''' <summary>
''' One locale a site offers, given in machine form and display form for country, language and
''' variant. The last six properties are marked IsNullable True. A Nothing value is therefore
''' written as an empty element with a nil attribute rather than left out, and such an element reads
''' back as Nothing.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"), _
 System.SerializableAttribute(), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://convio.com/crm/v1.0")> _
Public Class supportedLocale

    ''' <summary>
    ''' fullyQualifiedName and displayName are not marked nullable, so a Nothing value leaves their
    ''' elements out entirely, unlike the country-to-displayVariant group below.
    ''' </summary>
    Private fullyQualifiedNameField As String

    Private displayNameField As String

    ''' <summary>
    ''' Nothing across a list of locales keeps only one of them marked as the default. Any number,
    ''' including none, can be True.
    ''' </summary>
    Private defaultLocaleField As Boolean

    Private countryField As String

    Private displayCountryField As String

    Private languageField As String

    Private displayLanguageField As String

    ''' <summary>
    ''' The property for this field is written [variant] only because Variant is reserved in VB. The
    ''' XML element is still named variant.
    ''' </summary>
    Private variantField As String

    Private displayVariantField As String

    ''' <summary>
    ''' XmlSerializer calls this parameterless constructor before filling members. A locale read
    ''' from XML without a defaultLocale element therefore comes out False, because the constructor
    ''' leaves it False and no setter call overwrites it.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        Me.defaultLocaleField = False
    End Sub

    '''<remarks/>
    Public Property fullyQualifiedName() As String
        Get
            Return Me.fullyQualifiedNameField
        End Get
        Set(ByVal value As String)
            Me.fullyQualifiedNameField = value
        End Set
    End Property

    '''<remarks/>
    Public Property displayName() As String
        Get
            Return Me.displayNameField
        End Get
        Set(ByVal value As String)
            Me.displayNameField = value
        End Set
    End Property

    '''<remarks/>
    Public Property defaultLocale() As Boolean
        Get
            Return Me.defaultLocaleField
        End Get
        Set(ByVal value As Boolean)
            Me.defaultLocaleField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute(IsNullable:=True)> _
    Public Property country() As String
        Get
            Return Me.countryField
        End Get
        Set(ByVal value As String)
            Me.countryField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute(IsNullable:=True)> _
    Public Property displayCountry() As String
        Get
            Return Me.displayCountryField
        End Get
        Set(ByVal value As String)
            Me.displayCountryField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute(IsNullable:=True)> _
    Public Property language() As String
        Get
            Return Me.languageField
        End Get
        Set(ByVal value As String)
            Me.languageField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute(IsNullable:=True)> _
    Public Property displayLanguage() As String
        Get
            Return Me.displayLanguageField
        End Get
        Set(ByVal value As String)
            Me.displayLanguageField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute(IsNullable:=True)> _
    Public Property [variant]() As String
        Get
            Return Me.variantField
        End Get
        Set(ByVal value As String)
            Me.variantField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute(IsNullable:=True)> _
    Public Property displayVariant() As String
        Get
            Return Me.displayVariantField
        End Get
        Set(ByVal value As String)
            Me.displayVariantField = value
        End Set
    End Property
End Class

''' <summary>
''' One personalization entry: a value, its label and a quick-link flag. Element names are taken as
''' written, underscore included, so is_quick_link must keep its exact spelling to match the XML.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"), _
 System.SerializableAttribute(), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://convio.com/crm/v1.0")> _
Public Class personalizationField

    Private valueField As String

    Private labelField As String

    ''' <summary>
    ''' The flag is a Boolean with no Specified companion, so it is always written and reads as
    ''' False when the element is missing.
    ''' </summary>
    Private is_quick_linkField As Boolean

    '''<remarks/>
    Public Property value() As String
        Get
            Return Me.valueField
        End Get
        Set(ByVal value As String)
            Me.valueField = value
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
    Public Property is_quick_link() As Boolean
        Get
            Return Me.is_quick_linkField
        End Get
        Set(ByVal value As Boolean)
            Me.is_quick_linkField = value
        End Set
    End Property
End Class

''' <summary>
''' A group with the same three members as personalizationField, plus the fields that belong to it.
''' The group's own value, label and flag behave exactly like those of a single field.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"), _
 System.SerializableAttribute(), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://convio.com/crm/v1.0")> _
Public Class personalizationFieldGroup

    Private valueField As String

    Private labelField As String

    Private is_quick_linkField As Boolean

    ''' <summary>
    ''' Because XmlElement is used instead of XmlArrayItem, each personalizationField is written as
    ''' its own sibling element named personalization_fields, with no wrapper around them. A null or
    ''' empty array writes no such elements at all.
    ''' </summary>
    Private personalization_fieldsField() As personalizationField

    '''<remarks/>
    Public Property value() As String
        Get
            Return Me.valueField
        End Get
        Set(ByVal value As String)
            Me.valueField = value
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
    Public Property is_quick_link() As Boolean
        Get
            Return Me.is_quick_linkField
        End Get
        Set(ByVal value As Boolean)
            Me.is_quick_linkField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute("personalization_fields")> _
    Public Property personalization_fields() As personalizationField()
        Get
            Return Me.personalization_fieldsField
        End Get
        Set(ByVal value As personalizationField())
            Me.personalization_fieldsField = value
        End Set
    End Property
End Class

''' <summary>
''' One option offered for a link parameter: a display label and the value it stands for, both
''' written as child elements.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"), _
 System.SerializableAttribute(), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://convio.com/crm/v1.0")> _
Public Class linkParameterValue

    Private labelField As String

    ''' <summary>
    ''' Label and value are kept apart, so the text shown to a user can differ from the text that
    ''' gets stored.
    ''' </summary>
    Private valueField As String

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
    Public Property value() As String
        Get
            Return Me.valueField
        End Get
        Set(ByVal value As String)
            Me.valueField = value
        End Set
    End Property
End Class

''' <summary>
''' A named link parameter with its options. choice uses XmlElement, so each linkParameterValue is
''' written as its own choice element directly inside the parameter. advocacyQuestion also uses the
''' item name choice, but there the items sit inside a questionChoices wrapper and have a different
''' type.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"), _
 System.SerializableAttribute(), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://convio.com/crm/v1.0")> _
Public Class linkParameter

    Private labelField As String

    ''' <summary>
    ''' name and label are separate strings. This class does not check that names are unique within
    ''' a page or target.
    ''' </summary>
    Private nameField As String

    Private choiceField() As linkParameterValue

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
    Public Property name() As String
        Get
            Return Me.nameField
        End Get
        Set(ByVal value As String)
            Me.nameField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute("choice")> _
    Public Property choice() As linkParameterValue()
        Get
            Return Me.choiceField
        End Get
        Set(ByVal value As linkParameterValue())
            Me.choiceField = value
        End Set
    End Property
End Class

''' <summary>
''' One page of a link target: a label, an anyURI url, and its parameters as repeated linkParameter
''' siblings with no wrapper. The property linkParameter shares its name with its element type; in
''' the As clause the name still resolves to the class.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"), _
 System.SerializableAttribute(), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://convio.com/crm/v1.0")> _
Public Class linkPage

    Private labelField As String

    Private urlField As String

    ''' <summary>
    ''' A null array writes no linkParameter elements. This class does not combine the parameters
    ''' into the url.
    ''' </summary>
    Private linkParameterField() As linkParameter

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
    <System.Xml.Serialization.XmlElementAttribute(DataType:="anyURI")> _
    Public Property url() As String
        Get
            Return Me.urlField
        End Get
        Set(ByVal value As String)
            Me.urlField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute("linkParameter")> _
    Public Property linkParameter() As linkParameter()
        Get
            Return Me.linkParameterField
        End Get
        Set(ByVal value As linkParameter())
            Me.linkParameterField = value
        End Set
    End Property
End Class

''' <summary>
''' The top of the link hierarchy: a target holds pages, pages hold parameters, and parameters hold
''' values. The two lists are laid out differently: pageList is wrapped, with page items whose type
''' GetType fixes to linkPage, while linkParameter items repeat unwrapped directly under the target.
''' Parameters can appear both here and on each page, and nothing merges the two sets.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"), _
 System.SerializableAttribute(), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://convio.com/crm/v1.0")> _
Public Class linkTarget

    Private idField As String

    Private displayNameField As String

    ''' <summary>
    ''' displayName and editName are separate strings. The class does not derive either one from the
    ''' other.
    ''' </summary>
    Private editNameField As String

    Private descriptionField As String

    Private urlField As String

    ''' <summary>
    ''' Both flags are plain Booleans that are always written and read as False when absent. No
    ''' other member of this class reads them.
    ''' </summary>
    Private optionsAllowedField As Boolean

    Private autoLoginAllowedField As Boolean

    ''' <summary>
    ''' Each linkPage becomes a page element inside a pageList wrapper. Null entries are skipped
    ''' because the item is marked not nullable.
    ''' </summary>
    Private pageListField() As linkPage

    Private linkParameterField() As linkParameter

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
    Public Property displayName() As String
        Get
            Return Me.displayNameField
        End Get
        Set(ByVal value As String)
            Me.displayNameField = value
        End Set
    End Property

    '''<remarks/>
    Public Property editName() As String
        Get
            Return Me.editNameField
        End Get
        Set(ByVal value As String)
            Me.editNameField = value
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
    <System.Xml.Serialization.XmlElementAttribute(DataType:="anyURI")> _
    Public Property url() As String
        Get
            Return Me.urlField
        End Get
        Set(ByVal value As String)
            Me.urlField = value
        End Set
    End Property

    '''<remarks/>
    Public Property optionsAllowed() As Boolean
        Get
            Return Me.optionsAllowedField
        End Get
        Set(ByVal value As Boolean)
            Me.optionsAllowedField = value
        End Set
    End Property

    '''<remarks/>
    Public Property autoLoginAllowed() As Boolean
        Get
            Return Me.autoLoginAllowedField
        End Get
        Set(ByVal value As Boolean)
            Me.autoLoginAllowedField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlArrayItemAttribute("page", GetType(linkPage), IsNullable:=False)> _
    Public Property pageList() As linkPage()
        Get
            Return Me.pageListField
        End Get
        Set(ByVal value As linkPage())
            Me.pageListField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute("linkParameter")> _
    Public Property linkParameter() As linkParameter()
        Get
            Return Me.linkParameterField
        End Get
        Set(ByVal value As linkParameter())
            Me.linkParameterField = value
        End Set
    End Property
End Class

''' <summary>
''' A link provider: a label and a typeId, both plain strings written as child elements.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"), _
 System.SerializableAttribute(), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://convio.com/crm/v1.0")> _
Public Class linkProvider

    Private labelField As String

    ''' <summary>
    ''' typeId is held as text, not as a number. Nothing here looks it up or checks it against any
    ''' list.
    ''' </summary>
    Private typeIdField As String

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
    Public Property typeId() As String
        Get
            Return Me.typeIdField
        End Get
        Set(ByVal value As String)
            Me.typeIdField = value
        End Set
    End Property
End Class

''' <summary>
''' One component entry that points to its group and its provider by id strings. Nothing in this
''' class resolves providerId against a componentProvider or groupId against anything else, so ids
''' that match no record are kept unchanged.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"), _
 System.SerializableAttribute(), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://convio.com/crm/v1.0")> _
Public Class component

    Private idField As String

    Private displayNameField As String

    Private descriptionField As String

    Private groupIdField As String

    Private providerIdField As String

    ''' <summary>
    ''' tagText is kept verbatim. No escaping or parsing of its content happens in this class.
    ''' </summary>
    Private tagTextField As String

    ''' <summary>
    ''' optionsUrl has no anyURI data type, unlike the url properties elsewhere in this file, so it
    ''' is written as plain text.
    ''' </summary>
    Private optionsUrlField As String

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
    Public Property displayName() As String
        Get
            Return Me.displayNameField
        End Get
        Set(ByVal value As String)
            Me.displayNameField = value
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
    Public Property groupId() As String
        Get
            Return Me.groupIdField
        End Get
        Set(ByVal value As String)
            Me.groupIdField = value
        End Set
    End Property

    '''<remarks/>
    Public Property providerId() As String
        Get
            Return Me.providerIdField
        End Get
        Set(ByVal value As String)
            Me.providerIdField = value
        End Set
    End Property

    '''<remarks/>
    Public Property tagText() As String
        Get
            Return Me.tagTextField
        End Get
        Set(ByVal value As String)
            Me.tagTextField = value
        End Set
    End Property

    '''<remarks/>
    Public Property optionsUrl() As String
        Get
            Return Me.optionsUrlField
        End Get
        Set(ByVal value As String)
            Me.optionsUrlField = value
        End Set
    End Property
End Class

''' <summary>
''' A provider label and id with the components it supplies, written as repeated component elements
''' with no wrapper. The property component shares its name with its element type; in the As clause
''' the name still resolves to the class.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"), _
 System.SerializableAttribute(), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://convio.com/crm/v1.0")> _
Public Class componentProvider

    Private labelField As String

    ''' <summary>
    ''' Each component carries its own providerId as well. This class does not keep those copies in
    ''' step with the provider's id.
    ''' </summary>
    Private providerIdField As String

    ''' <summary>
    ''' A null or empty array writes no component elements, so a provider with no components appears
    ''' with only its label and providerId.
    ''' </summary>
    Private componentField() As component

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
    Public Property providerId() As String
        Get
            Return Me.providerIdField
        End Get
        Set(ByVal value As String)
            Me.providerIdField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute("component")> _
    Public Property component() As component()
        Get
            Return Me.componentField
        End Get
        Set(ByVal value As component())
            Me.componentField = value
        End Set
    End Property
End Class
