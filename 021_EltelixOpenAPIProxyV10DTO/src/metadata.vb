' Holds two standalone XML records. emailCommunication carries an email's campaign and message
' identifiers, its name and address text, and its send and open times. consFieldDescription
' describes a field by name, label, value type, length limit, Boolean flags, allowed choices and
' group placement. Neither type has a constructor or Specified flags, so every Boolean, enum and
' plain Date member is always written, defaults included. String members left as Nothing are
' omitted unless they are marked nullable, in which case they are written as nil.
Option Strict On
Option Explicit On



<System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://convio.com/crm/v1.0")>  _
Partial Public Class emailCommunication
    
    ''' <summary>
    ''' The identifiers are integer text that starts as Nothing. With no DefaultValue, they are
    ''' written whenever they are not Nothing, including "0".
    ''' </summary>
    Private emailCampaignIdField As String
    
    Private emailCampaignNameField As String
    
    Private emailCampaignTypeField As String
    
    Private emailMessageIdField As String
    
    Private emailVersionIdField As String
    
    Private emailMessageNameField As String
    
    Private emailMessageUrlField As String
    
    ''' <summary>
    ''' A plain Date with no Specified flag, so it is always written. An unset value goes out as
    ''' Date.MinValue.
    ''' </summary>
    Private dateSentField As Date
    
    ''' <summary>
    ''' A nullable Date marked IsNullable. Nothing writes an element flagged xsi:nil, so an absent
    ''' open time still appears in the XML, and a nil element reads back as Nothing.
    ''' </summary>
    Private dateOpenedField As System.Nullable(Of Date)
    
    <System.Xml.Serialization.XmlElementAttribute(DataType:="integer")>  _
    Public Property emailCampaignId() As String
        Get
            Return Me.emailCampaignIdField
        End Get
        Set
            Me.emailCampaignIdField = value
        End Set
    End Property
    
    Public Property emailCampaignName() As String
        Get
            Return Me.emailCampaignNameField
        End Get
        Set
            Me.emailCampaignNameField = value
        End Set
    End Property
    
    Public Property emailCampaignType() As String
        Get
            Return Me.emailCampaignTypeField
        End Get
        Set
            Me.emailCampaignTypeField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlElementAttribute(DataType:="integer")>  _
    Public Property emailMessageId() As String
        Get
            Return Me.emailMessageIdField
        End Get
        Set
            Me.emailMessageIdField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlElementAttribute(DataType:="integer")>  _
    Public Property emailVersionId() As String
        Get
            Return Me.emailVersionIdField
        End Get
        Set
            Me.emailVersionIdField = value
        End Set
    End Property
    
    Public Property emailMessageName() As String
        Get
            Return Me.emailMessageNameField
        End Get
        Set
            Me.emailMessageNameField = value
        End Set
    End Property
    
    ''' <summary>
    ''' Nullable, so a missing address is sent as an empty nil element instead of being left out.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)>  _
    Public Property emailMessageUrl() As String
        Get
            Return Me.emailMessageUrlField
        End Get
        Set
            Me.emailMessageUrlField = value
        End Set
    End Property
    
    Public Property dateSent() As Date
        Get
            Return Me.dateSentField
        End Get
        Set
            Me.dateSentField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)>  _
    Public Property dateOpened() As System.Nullable(Of Date)
        Get
            Return Me.dateOpenedField
        End Get
        Set
            Me.dateOpenedField = value
        End Set
    End Property
End Class

<System.SerializableAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://convio.com/crm/v1.0"),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440")>  _
Partial Public Class consFieldDescription
    
    ''' <summary>
    ''' Declared as the xsd token type, a string form without leading, trailing or repeated internal
    ''' whitespace.
    ''' </summary>
    Private nameField As String
    
    Private labelField As String
    
    ''' <summary>
    ''' An enum with no Specified partner, so it is always written. An unset value goes out as the
    ''' enum's zero member.
    ''' </summary>
    Private valueTypeField As consFieldType
    
    ''' <summary>
    ''' None of these Booleans has a Specified partner, so False is written explicitly rather than
    ''' omitted.
    ''' </summary>
    Private requiredField As Boolean
    
    ''' <summary>
    ''' Non-negative integer text. When Nothing it is omitted, so a missing limit can be told apart
    ''' from "0".
    ''' </summary>
    Private maxCharsField As String
    
    Private isSensitiveField As Boolean
    
    Private requiredForUserField As Boolean
    
    Private isUserModifiableField As Boolean
    
    ''' <summary>
    ''' Serialized as a choices wrapper with one choice child per entry, each of xsd
    ''' normalizedString type. A Nothing array writes no wrapper.
    ''' </summary>
    Private choicesField() As String
    
    ''' <summary>
    ''' Free-text group names. The matching order members below are separate non-negative integer
    ''' strings.
    ''' </summary>
    Private groupField As String
    
    Private subGroupField As String
    
    ''' <summary>
    ''' Ordering values are kept as text and not compared here. Any numeric sorting must parse them
    ''' first.
    ''' </summary>
    Private groupOrderField As String
    
    Private subGroupOrderField As String
    
    <System.Xml.Serialization.XmlElementAttribute(DataType:="token")>  _
    Public Property name() As String
        Get
            Return Me.nameField
        End Get
        Set
            Me.nameField = value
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
    
    Public Property valueType() As consFieldType
        Get
            Return Me.valueTypeField
        End Get
        Set
            Me.valueTypeField = value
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
    
    <System.Xml.Serialization.XmlElementAttribute(DataType:="nonNegativeInteger")>  _
    Public Property maxChars() As String
        Get
            Return Me.maxCharsField
        End Get
        Set
            Me.maxCharsField = value
        End Set
    End Property
    
    Public Property isSensitive() As Boolean
        Get
            Return Me.isSensitiveField
        End Get
        Set
            Me.isSensitiveField = value
        End Set
    End Property
    
    Public Property requiredForUser() As Boolean
        Get
            Return Me.requiredForUserField
        End Get
        Set
            Me.requiredForUserField = value
        End Set
    End Property
    
    Public Property isUserModifiable() As Boolean
        Get
            Return Me.isUserModifiableField
        End Get
        Set
            Me.isUserModifiableField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlArrayItemAttribute("choice", DataType:="normalizedString", IsNullable:=false)>  _
    Public Property choices() As String()
        Get
            Return Me.choicesField
        End Get
        Set
            Me.choicesField = value
        End Set
    End Property
    
    Public Property group() As String
        Get
            Return Me.groupField
        End Get
        Set
            Me.groupField = value
        End Set
    End Property
    
    Public Property subGroup() As String
        Get
            Return Me.subGroupField
        End Get
        Set
            Me.subGroupField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlElementAttribute(DataType:="nonNegativeInteger")>  _
    Public Property groupOrder() As String
        Get
            Return Me.groupOrderField
        End Get
        Set
            Me.groupOrderField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlElementAttribute(DataType:="nonNegativeInteger")>  _
    Public Property subGroupOrder() As String
        Get
            Return Me.subGroupOrderField
        End Get
        Set
            Me.subGroupOrderField = value
        End Set
    End Property
End Class
