' Holds the typed replies of a web API: each class maps one XML response root, for message drafts,
' sent and suggested messages, photos, team rosters, companies, media settings, tenting and gift
' categories. XmlSerializer creates an instance, sets each property from the child element of the
' same name, and callers then read the properties. Every property is a plain pass-through to a
' private field, so no class keeps shared state or needs its calls in any order. Whole numbers are
' held as String, repeated elements as arrays, and the three upload replies keep their mixed code,
' message and photoItem elements in paired arrays. Option Strict Off permits implicit narrowing
' and late binding throughout, while Option Explicit On still requires every variable to be
' declared.
Option Strict Off
Option Explicit On

Imports System
Imports System.ComponentModel
Imports System.Diagnostics
Imports System.Xml.Serialization

''' <summary>
''' The XmlRoot name getSuggestedMessagesResponse differs from the class name, so an XmlSerializer
''' built for this type reads and writes only that root element in the shared namespace. IsNullable
''' False means the root is never written as an xsi:nil element. DebuggerStepThrough makes the
''' debugger step over these accessors, and Serializable lets runtime serialization copy the private
''' field.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"), _
 System.SerializableAttribute(), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://convio.com/crm/v1.0"), _
 System.Xml.Serialization.XmlRootAttribute("getSuggestedMessagesResponse", [Namespace]:="http://convio.com/crm/v1.0", IsNullable:=False)> _
Public Class getSuggestedMessagesResult

    ''' <summary>
    ''' Stays Nothing until the serializer or a caller assigns an array.
    ''' </summary>
    Private suggestedMessageField() As suggestedMessage

    ''' <summary>
    ''' Each suggestedMessage child element becomes one array entry, in document order, and
    ''' serializing writes the entries back as repeated sibling elements with no wrapping list
    ''' element. For example, three suggestedMessage elements give an array of length 3.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute("suggestedMessage")> _
    Public Property suggestedMessage() As suggestedMessage()
        Get
            Return Me.suggestedMessageField
        End Get
        Set(ByVal value As suggestedMessage())
            Me.suggestedMessageField = value
        End Set
    End Property
End Class

''' <summary>
''' The singular form of the reply above: one messageInfo instead of an array of suggestedMessage.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"), _
 System.SerializableAttribute(), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://convio.com/crm/v1.0"), _
 System.Xml.Serialization.XmlRootAttribute("getSuggestedMessageResponse", [Namespace]:="http://convio.com/crm/v1.0", IsNullable:=False)> _
Public Class getSuggestedMessageResult

    Private messageInfoField As messageInfo

    ''' <summary>
    ''' With no XmlElement attribute, the element name comes from the property name, so renaming
    ''' this property changes which element is read and written.
    ''' </summary>
    Public Property messageInfo() As messageInfo
        Get
            Return Me.messageInfoField
        End Get
        Set(ByVal value As messageInfo)
            Me.messageInfoField = value
        End Set
    End Property
End Class

''' <summary>
''' Paged list of draft messages: a count plus the items on this page.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"), _
 System.SerializableAttribute(), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://convio.com/crm/v1.0"), _
 System.Xml.Serialization.XmlRootAttribute("getDraftsResponse", [Namespace]:="http://convio.com/crm/v1.0", IsNullable:=False)> _
Public Class getDraftsResult

    ''' <summary>
    ''' Kept as text, not as a numeric type, because the element is declared as an integer.
    ''' </summary>
    Private totalNumberResultsField As String

    Private messageItemField() As listMessageItem

    ''' <summary>
    ''' DataType integer on a String lets the value be an unbounded xs:integer, which no fixed-size
    ''' .NET number holds in every case. Callers must parse it themselves, for example Integer.Parse
    ''' on "42" gives 42. Because it is held apart from messageItem, it is never derived from the
    ''' array's length.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute(DataType:="integer")> _
    Public Property totalNumberResults() As String
        Get
            Return Me.totalNumberResultsField
        End Get
        Set(ByVal value As String)
            Me.totalNumberResultsField = value
        End Set
    End Property

    ''' <summary>
    ''' Each messageItem element adds one listMessageItem in document order; the
    ''' getSentMessagesResult class below reuses the same item type and layout.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute("messageItem")> _
    Public Property messageItem() As listMessageItem()
        Get
            Return Me.messageItemField
        End Get
        Set(ByVal value As listMessageItem())
            Me.messageItemField = value
        End Set
    End Property
End Class

''' <summary>
''' Same shape as getDraftsResult, but bound to the getSentMessagesResponse root, so each serializer
''' accepts only its own root.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"), _
 System.SerializableAttribute(), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://convio.com/crm/v1.0"), _
 System.Xml.Serialization.XmlRootAttribute("getSentMessagesResponse", [Namespace]:="http://convio.com/crm/v1.0", IsNullable:=False)> _
Public Class getSentMessagesResult

    Private totalNumberResultsField As String

    Private messageItemField() As listMessageItem

    ''' <summary>
    ''' Unbounded integer text, like the count on the drafts reply.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute(DataType:="integer")> _
    Public Property totalNumberResults() As String
        Get
            Return Me.totalNumberResultsField
        End Get
        Set(ByVal value As String)
            Me.totalNumberResultsField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlElementAttribute("messageItem")> _
    Public Property messageItem() As listMessageItem()
        Get
            Return Me.messageItemField
        End Get
        Set(ByVal value As listMessageItem())
            Me.messageItemField = value
        End Set
    End Property
End Class

''' <summary>
''' Reply for a single draft. It mirrors getSuggestedMessageResult and differs only in its root
''' element name.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"), _
 System.SerializableAttribute(), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://convio.com/crm/v1.0"), _
 System.Xml.Serialization.XmlRootAttribute("getDraftResponse", [Namespace]:="http://convio.com/crm/v1.0", IsNullable:=False)> _
Public Class getDraftResult

    Private messageInfoField As messageInfo

    Public Property messageInfo() As messageInfo
        Get
            Return Me.messageInfoField
        End Get
        Set(ByVal value As messageInfo)
            Me.messageInfoField = value
        End Set
    End Property
End Class

''' <summary>
''' Reply after a draft is added. It carries the stored draft under an element named message, not
''' messageInfo.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"), _
 System.SerializableAttribute(), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://convio.com/crm/v1.0"), _
 System.Xml.Serialization.XmlRootAttribute("addDraftResponse", [Namespace]:="http://convio.com/crm/v1.0", IsNullable:=False)> _
Public Class addDraftResult

    Private messageField As messageInfo

    ''' <summary>
    ''' The XML element is &lt;message&gt; even though the type is messageInfo, because the element
    ''' name follows the property name. It must not be confused with
    ''' getMessagePreviewResult.message, which is plain text.
    ''' </summary>
    Public Property message() As messageInfo
        Get
            Return Me.messageField
        End Get
        Set(ByVal value As messageInfo)
            Me.messageField = value
        End Set
    End Property
End Class

''' <summary>
''' Same layout as addDraftResult, bound to the updateDraftResponse root.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"), _
 System.SerializableAttribute(), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://convio.com/crm/v1.0"), _
 System.Xml.Serialization.XmlRootAttribute("updateDraftResponse", [Namespace]:="http://convio.com/crm/v1.0", IsNullable:=False)> _
Public Class updateDraftResult

    Private messageField As messageInfo

    Public Property message() As messageInfo
        Get
            Return Me.messageField
        End Get
        Set(ByVal value As messageInfo)
            Me.messageField = value
        End Set
    End Property
End Class

''' <summary>
''' Reply to a draft deletion. It returns only the identifier of the removed message.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"), _
 System.SerializableAttribute(), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://convio.com/crm/v1.0"), _
 System.Xml.Serialization.XmlRootAttribute("deleteDraftResponse", [Namespace]:="http://convio.com/crm/v1.0", IsNullable:=False)> _
Public Class deleteDraftResult

    Private messageIdField As String

    ''' <summary>
    ''' The identifier stays as integer text, so values beyond Long's range still round-trip
    ''' unchanged.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute(DataType:="integer")> _
    Public Property messageId() As String
        Get
            Return Me.messageIdField
        End Get
        Set(ByVal value As String)
            Me.messageIdField = value
        End Set
    End Property
End Class

''' <summary>
''' Rendered preview of a message, as two plain strings.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"), _
 System.SerializableAttribute(), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://convio.com/crm/v1.0"), _
 System.Xml.Serialization.XmlRootAttribute("getMessagePreviewResponse", [Namespace]:="http://convio.com/crm/v1.0", IsNullable:=False)> _
Public Class getMessagePreviewResult

    Private subjectField As String

    Private messageField As String

    ''' <summary>
    ''' No attributes, so the element names are subject and message, in the class's namespace.
    ''' </summary>
    Public Property subject() As String
        Get
            Return Me.subjectField
        End Get
        Set(ByVal value As String)
            Me.subjectField = value
        End Set
    End Property

    ''' <summary>
    ''' Here message is String, while in addDraftResult and updateDraftResult the same element name
    ''' carries a messageInfo; the root element decides which one applies.
    ''' </summary>
    Public Property message() As String
        Get
            Return Me.messageField
        End Get
        Set(ByVal value As String)
            Me.messageField = value
        End Set
    End Property
End Class

''' <summary>
''' Reply for one sent message. It uses sentMessageInfo, not the messageInfo type used for drafts.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"), _
 System.SerializableAttribute(), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://convio.com/crm/v1.0"), _
 System.Xml.Serialization.XmlRootAttribute("getSentMessageResponse", [Namespace]:="http://convio.com/crm/v1.0", IsNullable:=False)> _
Public Class getSentMessageResult

    Private messageInfoField As sentMessageInfo

    Public Property messageInfo() As sentMessageInfo
        Get
            Return Me.messageInfoField
        End Get
        Set(ByVal value As sentMessageInfo)
            Me.messageInfoField = value
        End Set
    End Property
End Class

''' <summary>
''' Deletion reply for sent messages, mirroring deleteDraftResult under its own root.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"), _
 System.SerializableAttribute(), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://convio.com/crm/v1.0"), _
 System.Xml.Serialization.XmlRootAttribute("deleteSentMessageResponse", [Namespace]:="http://convio.com/crm/v1.0", IsNullable:=False)> _
Public Class deleteSentMessageResult

    Private messageIdField As String

    <System.Xml.Serialization.XmlElementAttribute(DataType:="integer")> _
    Public Property messageId() As String
        Get
            Return Me.messageIdField
        End Get
        Set(ByVal value As String)
            Me.messageIdField = value
        End Set
    End Property
End Class

''' <summary>
''' Roster reply: three optional download links plus one team member record.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"), _
 System.SerializableAttribute(), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://convio.com/crm/v1.0"), _
 System.Xml.Serialization.XmlRootAttribute("getTeamRosterResponse", [Namespace]:="http://convio.com/crm/v1.0", IsNullable:=False)> _
Public Class getTeamRosterResult

    ''' <summary>
    ''' The three download URL fields are strings that may legitimately be Nothing; see the
    ''' IsNullable attributes below.
    ''' </summary>
    Private teamRosterDownloadUrlField As String

    Private teamDonationsDownloadUrlField As String

    Private teamStatsDownloadUrlField As String

    Private teamMemberField As teamMember

    ''' <summary>
    ''' IsNullable True makes a Nothing value serialize as an element marked xsi:nil="true" instead
    ''' of being left out. On reading, an xsi:nil element yields Nothing, not an empty string.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute(IsNullable:=True)> _
    Public Property teamRosterDownloadUrl() As String
        Get
            Return Me.teamRosterDownloadUrlField
        End Get
        Set(ByVal value As String)
            Me.teamRosterDownloadUrlField = value
        End Set
    End Property

    ''' <summary>
    ''' Same nil handling as teamRosterDownloadUrl.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute(IsNullable:=True)> _
    Public Property teamDonationsDownloadUrl() As String
        Get
            Return Me.teamDonationsDownloadUrlField
        End Get
        Set(ByVal value As String)
            Me.teamDonationsDownloadUrlField = value
        End Set
    End Property

    ''' <summary>
    ''' Same nil handling as the other two download links.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute(IsNullable:=True)> _
    Public Property teamStatsDownloadUrl() As String
        Get
            Return Me.teamStatsDownloadUrlField
        End Get
        Set(ByVal value As String)
            Me.teamStatsDownloadUrlField = value
        End Set
    End Property

    ''' <summary>
    ''' Holds a single teamMember, not an array. Without IsNullable, a Nothing value is simply
    ''' omitted when writing.
    ''' </summary>
    Public Property teamMember() As teamMember
        Get
            Return Me.teamMemberField
        End Get
        Set(ByVal value As teamMember)
            Me.teamMemberField = value
        End Set
    End Property
End Class

''' <summary>
''' Upload reply whose children can be any mix of code, message and photoItem elements, so they are
''' held in two parallel arrays instead of separate properties.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"), _
 System.SerializableAttribute(), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://convio.com/crm/v1.0"), _
 System.Xml.Serialization.XmlRootAttribute("uploadPersonalPhotoResponse", [Namespace]:="http://convio.com/crm/v1.0", IsNullable:=False)> _
Public Class uploadPersonalPhotoResult

    ''' <summary>
    ''' Entries are either String (for code or message) or trPhotoItem (for photoItem).
    ''' </summary>
    Private itemsField() As Object

    ''' <summary>
    ''' Parallel to itemsField: position i names the element that produced itemsField(i).
    ''' </summary>
    Private itemsElementNameField() As ItemsChoiceType3

    ''' <summary>
    ''' Both code and message map to String, so the type alone cannot tell them apart;
    ''' XmlChoiceIdentifier points the serializer at ItemsElementName for that. For example, reading
    ''' &lt;code&gt;0&lt;/code&gt;&lt;message&gt;ok&lt;/message&gt; gives Items = {"0", "ok"} with
    ''' ItemsElementName naming code, then message. The code entry is integer text.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute("code", GetType(String), DataType:="integer"), _
     System.Xml.Serialization.XmlElementAttribute("message", GetType(String)), _
     System.Xml.Serialization.XmlElementAttribute("photoItem", GetType(trPhotoItem)), _
     System.Xml.Serialization.XmlChoiceIdentifierAttribute("ItemsElementName")> _
    Public Property Items() As Object()
        Get
            Return Me.itemsField
        End Get
        Set(ByVal value As Object())
            Me.itemsField = value
        End Set
    End Property

    ''' <summary>
    ''' XmlIgnore keeps this array from being written as its own element; it only steers Items. When
    ''' serializing, it needs the same length as Items, and each entry must match the type of its
    ''' item, or the serializer throws.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute("ItemsElementName"), _
     System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property ItemsElementName() As ItemsChoiceType3()
        Get
            Return Me.itemsElementNameField
        End Get
        Set(ByVal value As ItemsChoiceType3())
            Me.itemsElementNameField = value
        End Set
    End Property
End Class

''' <summary>
''' Lists every personal photo as repeated photoItem elements.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"), _
 System.SerializableAttribute(), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://convio.com/crm/v1.0"), _
 System.Xml.Serialization.XmlRootAttribute("getPersonalPhotosResponse", [Namespace]:="http://convio.com/crm/v1.0", IsNullable:=False)> _
Public Class getPersonalPhotosResult

    Private photoItemField() As trPhotoItem

    ''' <summary>
    ''' Each photoItem element adds one trPhotoItem, in document order.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute("photoItem")> _
    Public Property photoItem() As trPhotoItem()
        Get
            Return Me.photoItemField
        End Get
        Set(ByVal value As trPhotoItem())
            Me.photoItemField = value
        End Set
    End Property
End Class

''' <summary>
''' Same choice layout as uploadPersonalPhotoResult. The XML choice pattern needs one identifier
''' enum per choice, so this reply uses its own ItemsChoiceType4.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"), _
 System.SerializableAttribute(), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://convio.com/crm/v1.0"), _
 System.Xml.Serialization.XmlRootAttribute("uploadTeamPhotoResponse", [Namespace]:="http://convio.com/crm/v1.0", IsNullable:=False)> _
Public Class uploadTeamPhotoResult

    Private itemsField() As Object

    ''' <summary>
    ''' Must stay the same length as itemsField when an instance is serialized.
    ''' </summary>
    Private itemsElementNameField() As ItemsChoiceType4

    ''' <summary>
    ''' Identical mapping to the personal upload reply. Adding a new child element here needs a
    ''' matching XmlElement line and a matching ItemsChoiceType4 value.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute("code", GetType(String), DataType:="integer"), _
     System.Xml.Serialization.XmlElementAttribute("message", GetType(String)), _
     System.Xml.Serialization.XmlElementAttribute("photoItem", GetType(trPhotoItem)), _
     System.Xml.Serialization.XmlChoiceIdentifierAttribute("ItemsElementName")> _
    Public Property Items() As Object()
        Get
            Return Me.itemsField
        End Get
        Set(ByVal value As Object())
            Me.itemsField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlElementAttribute("ItemsElementName"), _
     System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property ItemsElementName() As ItemsChoiceType4()
        Get
            Return Me.itemsElementNameField
        End Get
        Set(ByVal value As ItemsChoiceType4())
            Me.itemsElementNameField = value
        End Set
    End Property
End Class

''' <summary>
''' Single team photo, unlike the array in getPersonalPhotosResult.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"), _
 System.SerializableAttribute(), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://convio.com/crm/v1.0"), _
 System.Xml.Serialization.XmlRootAttribute("getTeamPhotoResponse", [Namespace]:="http://convio.com/crm/v1.0", IsNullable:=False)> _
Public Class getTeamPhotoResult

    Private photoItemField As trPhotoItem

    Public Property photoItem() As trPhotoItem
        Get
            Return Me.photoItemField
        End Get
        Set(ByVal value As trPhotoItem)
            Me.photoItemField = value
        End Set
    End Property
End Class

''' <summary>
''' Third copy of the upload choice layout, keyed by ItemsChoiceType5.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"), _
 System.SerializableAttribute(), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://convio.com/crm/v1.0"), _
 System.Xml.Serialization.XmlRootAttribute("uploadCompanyPhotoResponse", [Namespace]:="http://convio.com/crm/v1.0", IsNullable:=False)> _
Public Class uploadCompanyPhotoResult

    Private itemsField() As Object

    Private itemsElementNameField() As ItemsChoiceType5

    ''' <summary>
    ''' As with the other upload replies, the two String-typed choices, code and message, can only
    ''' be told apart through ItemsElementName.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute("code", GetType(String), DataType:="integer"), _
     System.Xml.Serialization.XmlElementAttribute("message", GetType(String)), _
     System.Xml.Serialization.XmlElementAttribute("photoItem", GetType(trPhotoItem)), _
     System.Xml.Serialization.XmlChoiceIdentifierAttribute("ItemsElementName")> _
    Public Property Items() As Object()
        Get
            Return Me.itemsField
        End Get
        Set(ByVal value As Object())
            Me.itemsField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlElementAttribute("ItemsElementName"), _
     System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property ItemsElementName() As ItemsChoiceType5()
        Get
            Return Me.itemsElementNameField
        End Get
        Set(ByVal value As ItemsChoiceType5())
            Me.itemsElementNameField = value
        End Set
    End Property
End Class

''' <summary>
''' Single company photo, shaped like getTeamPhotoResult.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"), _
 System.SerializableAttribute(), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://convio.com/crm/v1.0"), _
 System.Xml.Serialization.XmlRootAttribute("getCompanyPhotoResponse", [Namespace]:="http://convio.com/crm/v1.0", IsNullable:=False)> _
Public Class getCompanyPhotoResult

    Private photoItemField As trPhotoItem

    Public Property photoItem() As trPhotoItem
        Get
            Return Me.photoItemField
        End Get
        Set(ByVal value As trPhotoItem)
            Me.photoItemField = value
        End Set
    End Property
End Class

''' <summary>
''' Suggestion reply: one chosen suggestedAction plus the full allSuggestions block.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"), _
 System.SerializableAttribute(), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://convio.com/crm/v1.0"), _
 System.Xml.Serialization.XmlRootAttribute("getTeamraiserSuggestionResponse", [Namespace]:="http://convio.com/crm/v1.0", IsNullable:=False)> _
Public Class getTeamraiserSuggestionResult

    Private suggestionField As suggestedAction

    Private allSuggestionsField As allSuggestions

    Public Property suggestion() As suggestedAction
        Get
            Return Me.suggestionField
        End Get
        Set(ByVal value As suggestedAction)
            Me.suggestionField = value
        End Set
    End Property

    ''' <summary>
    ''' The property shares its name with its type, which Visual Basic allows. The element name
    ''' allSuggestions follows the property, not the type.
    ''' </summary>
    Public Property allSuggestions() As allSuggestions
        Get
            Return Me.allSuggestionsField
        End Get
        Set(ByVal value As allSuggestions)
            Me.allSuggestionsField = value
        End Set
    End Property
End Class

''' <summary>
''' Company team reply: an optional download link and one companyTeam record.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"), _
 System.SerializableAttribute(), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://convio.com/crm/v1.0"), _
 System.Xml.Serialization.XmlRootAttribute("getCompanyTeamsResponse", [Namespace]:="http://convio.com/crm/v1.0", IsNullable:=False)> _
Public Class getCompanyTeamsResult

    Private companyTeamsDownloadUrlField As String

    Private companyTeamField As companyTeam

    ''' <summary>
    ''' IsNullable True, so a missing link travels as an xsi:nil element that reads back as Nothing.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute(IsNullable:=True)> _
    Public Property companyTeamsDownloadUrl() As String
        Get
            Return Me.companyTeamsDownloadUrlField
        End Get
        Set(ByVal value As String)
            Me.companyTeamsDownloadUrlField = value
        End Set
    End Property

    ''' <summary>
    ''' Single companyTeam, not an array. A Nothing value is omitted rather than marked nil.
    ''' </summary>
    Public Property companyTeam() As companyTeam
        Get
            Return Me.companyTeamField
        End Get
        Set(ByVal value As companyTeam)
            Me.companyTeamField = value
        End Set
    End Property
End Class

''' <summary>
''' Three properties of the same companyItem type. Only their element names, nationalItem,
''' regionalItem and companyItem, tell the levels apart, so renaming a property changes which
''' element fills it.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"), _
 System.SerializableAttribute(), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://convio.com/crm/v1.0"), _
 System.Xml.Serialization.XmlRootAttribute("getCompanyListResponse", [Namespace]:="http://convio.com/crm/v1.0", IsNullable:=False)> _
Public Class getCompanyListResult

    Private nationalItemField As companyItem

    Private regionalItemField As companyItem

    Private companyItemField As companyItem

    Public Property nationalItem() As companyItem
        Get
            Return Me.nationalItemField
        End Get
        Set(ByVal value As companyItem)
            Me.nationalItemField = value
        End Set
    End Property

    Public Property regionalItem() As companyItem
        Get
            Return Me.regionalItemField
        End Get
        Set(ByVal value As companyItem)
            Me.regionalItemField = value
        End Set
    End Property

    Public Property companyItem() As companyItem
        Get
            Return Me.companyItemField
        End Get
        Set(ByVal value As companyItem)
            Me.companyItemField = value
        End Set
    End Property
End Class

''' <summary>
''' Echo of a team's updated settings. Every element is nillable, so each field can read back as
''' Nothing when the reply marks it nil.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"), _
 System.SerializableAttribute(), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://convio.com/crm/v1.0"), _
 System.Xml.Serialization.XmlRootAttribute("updateTeamInformationResponse", [Namespace]:="http://convio.com/crm/v1.0", IsNullable:=False)> _
Public Class updateTeamInformationResult

    Private teamNameField As String

    ''' <summary>
    ''' Nullable(Of Decimal) lets an xsi:nil goal read back as no value, which stays distinct from a
    ''' goal of 0.
    ''' </summary>
    Private teamGoalField As System.Nullable(Of Decimal)

    Private companyIdField As String

    Private companyNameField As String

    Private divisionNameField As String

    Private passwordField As String

    Private recruitingGoalField As String

    ''' <summary>
    ''' IsNullable True on each property below writes Nothing as xsi:nil instead of leaving the
    ''' element out.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute(IsNullable:=True)> _
    Public Property teamName() As String
        Get
            Return Me.teamNameField
        End Get
        Set(ByVal value As String)
            Me.teamNameField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlElementAttribute(IsNullable:=True)> _
    Public Property teamGoal() As System.Nullable(Of Decimal)
        Get
            Return Me.teamGoalField
        End Get
        Set(ByVal value As System.Nullable(Of Decimal))
            Me.teamGoalField = value
        End Set
    End Property

    ''' <summary>
    ''' Integer text that may also be nil, so Nothing means no company, not company 0.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute(DataType:="integer", IsNullable:=True)> _
    Public Property companyId() As String
        Get
            Return Me.companyIdField
        End Get
        Set(ByVal value As String)
            Me.companyIdField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlElementAttribute(IsNullable:=True)> _
    Public Property companyName() As String
        Get
            Return Me.companyNameField
        End Get
        Set(ByVal value As String)
            Me.companyNameField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlElementAttribute(IsNullable:=True)> _
    Public Property divisionName() As String
        Get
            Return Me.divisionNameField
        End Get
        Set(ByVal value As String)
            Me.divisionNameField = value
        End Set
    End Property

    ''' <summary>
    ''' Held and serialized as plain text with no masking in this class.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute(IsNullable:=True)> _
    Public Property password() As String
        Get
            Return Me.passwordField
        End Get
        Set(ByVal value As String)
            Me.passwordField = value
        End Set
    End Property

    ''' <summary>
    ''' Integer text like companyId. A nil value reads back as Nothing.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute(DataType:="integer", IsNullable:=True)> _
    Public Property recruitingGoal() As String
        Get
            Return Me.recruitingGoalField
        End Get
        Set(ByVal value As String)
            Me.recruitingGoalField = value
        End Set
    End Property
End Class

''' <summary>
''' Reply after a video URL update. It returns the stored URL as plain text.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"), _
 System.SerializableAttribute(), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://convio.com/crm/v1.0"), _
 System.Xml.Serialization.XmlRootAttribute("updatePersonalVideoUrlResponse", [Namespace]:="http://convio.com/crm/v1.0", IsNullable:=False)> _
Public Class updatePersonalVideoUrlResult

    Private videoUrlField As String

    Public Property videoUrl() As String
        Get
            Return Me.videoUrlField
        End Get
        Set(ByVal value As String)
            Me.videoUrlField = value
        End Set
    End Property
End Class

''' <summary>
''' Read counterpart of updatePersonalVideoUrlResult, with an identical layout under its own root.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"), _
 System.SerializableAttribute(), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://convio.com/crm/v1.0"), _
 System.Xml.Serialization.XmlRootAttribute("getPersonalVideoUrlResponse", [Namespace]:="http://convio.com/crm/v1.0", IsNullable:=False)> _
Public Class getPersonalVideoUrlResult

    Private videoUrlField As String

    Public Property videoUrl() As String
        Get
            Return Me.videoUrlField
        End Get
        Set(ByVal value As String)
            Me.videoUrlField = value
        End Set
    End Property
End Class

''' <summary>
''' Reply after the media layout changes. The layout value is opaque text here.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"), _
 System.SerializableAttribute(), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://convio.com/crm/v1.0"), _
 System.Xml.Serialization.XmlRootAttribute("updatePersonalMediaLayoutResponse", [Namespace]:="http://convio.com/crm/v1.0", IsNullable:=False)> _
Public Class updatePersonalMediaLayoutResult

    Private personalMediaLayoutField As String

    Public Property personalMediaLayout() As String
        Get
            Return Me.personalMediaLayoutField
        End Get
        Set(ByVal value As String)
            Me.personalMediaLayoutField = value
        End Set
    End Property
End Class

''' <summary>
''' Read counterpart of updatePersonalMediaLayoutResult.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"), _
 System.SerializableAttribute(), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://convio.com/crm/v1.0"), _
 System.Xml.Serialization.XmlRootAttribute("getPersonalMediaLayoutResponse", [Namespace]:="http://convio.com/crm/v1.0", IsNullable:=False)> _
Public Class getPersonalMediaLayoutResult

    Private personalMediaLayoutField As String

    Public Property personalMediaLayout() As String
        Get
            Return Me.personalMediaLayoutField
        End Get
        Set(ByVal value As String)
            Me.personalMediaLayoutField = value
        End Set
    End Property
End Class

''' <summary>
''' The root is updatePersonalPagePrivacyResponse even though the class name lacks Personal, so
''' search by root name when matching replies to classes.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"), _
 System.SerializableAttribute(), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://convio.com/crm/v1.0"), _
 System.Xml.Serialization.XmlRootAttribute("updatePersonalPagePrivacyResponse", [Namespace]:="http://convio.com/crm/v1.0", IsNullable:=False)> _
Public Class updatePagePrivacyResult

    Private privatePageField As Boolean

    ''' <summary>
    ''' Boolean without IsNullable: an absent element leaves the default False, so absent and false
    ''' look the same. Reading accepts the xs:boolean forms true, false, 1 and 0.
    ''' </summary>
    Public Property privatePage() As Boolean
        Get
            Return Me.privatePageField
        End Get
        Set(ByVal value As Boolean)
            Me.privatePageField = value
        End Set
    End Property
End Class

''' <summary>
''' Paged tenting search: a total count plus the records on this page.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"), _
 System.SerializableAttribute(), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://convio.com/crm/v1.0"), _
 System.Xml.Serialization.XmlRootAttribute("getTentingSearchResponse", [Namespace]:="http://convio.com/crm/v1.0", IsNullable:=False)> _
Public Class getTentingSearchResult

    Private totalNumberResultsField As String

    Private recordField() As tentingSearchRecord

    ''' <summary>
    ''' Unbounded integer text that is kept apart from the record array's length.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute(DataType:="integer")> _
    Public Property totalNumberResults() As String
        Get
            Return Me.totalNumberResultsField
        End Get
        Set(ByVal value As String)
            Me.totalNumberResultsField = value
        End Set
    End Property

    ''' <summary>
    ''' Each record element adds one tentingSearchRecord, in document order.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute("record")> _
    Public Property record() As tentingSearchRecord()
        Get
            Return Me.recordField
        End Get
        Set(ByVal value As tentingSearchRecord())
            Me.recordField = value
        End Set
    End Property
End Class

''' <summary>
''' Reply for a single tentmate. The record may be nil when there is none.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"), _
 System.SerializableAttribute(), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://convio.com/crm/v1.0"), _
 System.Xml.Serialization.XmlRootAttribute("getTentmateResponse", [Namespace]:="http://convio.com/crm/v1.0", IsNullable:=False)> _
Public Class getTentmateResult

    Private recordField As tentingSearchRecord

    ''' <summary>
    ''' IsNullable True, so an xsi:nil record reads back as Nothing.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute(IsNullable:=True)> _
    Public Property record() As tentingSearchRecord
        Get
            Return Me.recordField
        End Get
        Set(ByVal value As tentingSearchRecord)
            Me.recordField = value
        End Set
    End Property
End Class

''' <summary>
''' Reply after a tenting status change, carrying the new status as integer text.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"), _
 System.SerializableAttribute(), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://convio.com/crm/v1.0"), _
 System.Xml.Serialization.XmlRootAttribute("updateTentingStatusResponse", [Namespace]:="http://convio.com/crm/v1.0", IsNullable:=False)> _
Public Class updateTentingStatusResult

    Private tentmateStatusField As String

    ''' <summary>
    ''' The status stays as text with no enum, so callers compare or parse the digits themselves.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute(DataType:="integer")> _
    Public Property tentmateStatus() As String
        Get
            Return Me.tentmateStatusField
        End Get
        Set(ByVal value As String)
            Me.tentmateStatusField = value
        End Set
    End Property
End Class

''' <summary>
''' Participant details for social sharing: event name, page links, team name and whether the
''' participant leads the team.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"), _
 System.SerializableAttribute(), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://convio.com/crm/v1.0"), _
 System.Xml.Serialization.XmlRootAttribute("getParticipantFBConnectInfoResponse", [Namespace]:="http://convio.com/crm/v1.0", IsNullable:=False)> _
Public Class getParticipantFBConnectInfoResult

    Private eventNameField As String

    Private personalPageUrlField As String

    Private teamNameField As String

    Private teamPageUrlField As String

    Private aTeamCaptainField As Boolean

    ''' <summary>
    ''' The four string properties below have no attributes, so a missing element leaves Nothing and
    ''' no nil marker is ever written.
    ''' </summary>
    Public Property eventName() As String
        Get
            Return Me.eventNameField
        End Get
        Set(ByVal value As String)
            Me.eventNameField = value
        End Set
    End Property

    Public Property personalPageUrl() As String
        Get
            Return Me.personalPageUrlField
        End Get
        Set(ByVal value As String)
            Me.personalPageUrlField = value
        End Set
    End Property

    Public Property teamName() As String
        Get
            Return Me.teamNameField
        End Get
        Set(ByVal value As String)
            Me.teamNameField = value
        End Set
    End Property

    Public Property teamPageUrl() As String
        Get
            Return Me.teamPageUrlField
        End Get
        Set(ByVal value As String)
            Me.teamPageUrlField = value
        End Set
    End Property

    ''' <summary>
    ''' Boolean without IsNullable: a missing aTeamCaptain element reads as False, the same as an
    ''' explicit false.
    ''' </summary>
    Public Property aTeamCaptain() As Boolean
        Get
            Return Me.aTeamCaptainField
        End Get
        Set(ByVal value As Boolean)
            Me.aTeamCaptainField = value
        End Set
    End Property
End Class

''' <summary>
''' Lists gift categories as repeated giftCategory elements.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"), _
 System.SerializableAttribute(), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://convio.com/crm/v1.0"), _
 System.Xml.Serialization.XmlRootAttribute("getGiftCategoriesResponse", [Namespace]:="http://convio.com/crm/v1.0", IsNullable:=False)> _
Public Class getGiftCategoriesResult

    Private giftCategoryField() As giftCategory

    ''' <summary>
    ''' Each giftCategory element becomes one array entry, in document order.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute("giftCategory")> _
    Public Property giftCategory() As giftCategory()
        Get
            Return Me.giftCategoryField
        End Get
        Set(ByVal value As giftCategory())
            Me.giftCategoryField = value
        End Set
    End Property
End Class

''' <summary>
''' Lists division names as bare strings with no wrapper type.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"), _
 System.SerializableAttribute(), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://convio.com/crm/v1.0"), _
 System.Xml.Serialization.XmlRootAttribute("getTeamDivisionsResponse", [Namespace]:="http://convio.com/crm/v1.0", IsNullable:=False)> _
Public Class getTeamDivisionsResult

    Private divisionNameField() As String

    ''' <summary>
    ''' Each divisionName element adds one String, in document order. Writing the array emits one
    ''' divisionName element per entry.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute("divisionName")> _
    Public Property divisionName() As String()
        Get
            Return Me.divisionNameField
        End Get
        Set(ByVal value As String())
            Me.divisionNameField = value
        End Set
    End Property
End Class
