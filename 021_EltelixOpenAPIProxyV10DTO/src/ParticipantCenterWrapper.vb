' Holds, for one participant, the event id, display names for the organization, event, team and
' company, a set of page and profile URLs, free-text content, and share settings including a list
' of share providers, all moved to and from XML in the crm v1.0 namespace by XmlSerializer. Every
' public property is a plain pass-through to a private field, with no validation, defaulting or
' derived values, so callers see exactly what the XML held. Element names come from the property
' names and are written in declaration order, so renaming or reordering properties changes the
' XML.
Imports System.Web
Imports System.Xml.Serialization

''' <summary>
''' XmlType places the type in the crm v1.0 namespace, so its child elements are qualified with that
''' namespace; elements in another namespace are not bound and leave the property at its default.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"), _
 System.SerializableAttribute(), _
 System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://convio.com/crm/v1.0"), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code")> _
Public Class participantCenterWrapper

  ''' <summary>
  ''' Private fields start as Nothing on a new instance and change only through the matching
  ''' property, either from caller code or from the serializer on read.
  ''' </summary>
  Private eventIdField As String

  Private logoutUrlField As String

  Private consProfileUrlField As String

  Private helpLinkUrlField As String

  Private personalPageUrlField As String

  Private personalDonationUrlField As String

  Private teamPageUrlField As String

  Private companyPageUrlField As String

  Private organizationNameField As String

  Private eventNameField As String

  Private teamNameField As String

  Private companyNameField As String

  Private participantCompanyNameField As String

  Private contentField As String

  Private shareKeyField As String

  ''' <summary>
  ''' Backing array for the shareProvider list; it is Nothing on a new instance until a value is
  ''' assigned or read from XML, so check it before iterating.
  ''' </summary>
  Private shareProviderField() As shareProvider

  Private shareTitleField As String

  Private shareActionField As String

  Private shareMessageField As String

  Private shareIdField As String

  ''' <summary>
  ''' Kept as a String but typed xs:integer, so an id of any length round-trips without numeric
  ''' overflow; nothing here parses or checks the digits.
  ''' </summary>
  <System.Xml.Serialization.XmlElementAttribute(DataType:="integer")> _
  Public Property eventId() As String
    Get
      Return Me.eventIdField
    End Get
    Set(value As String)
      Me.eventIdField = value
    End Set
  End Property

  ''' <summary>
  ''' Without IsNullable, a Nothing value makes the serializer omit this element from the written
  ''' XML altogether.
  ''' </summary>
  Public Property logoutUrl() As String
    Get
      Return Me.logoutUrlField
    End Get
    Set(value As String)
      Me.logoutUrlField = value
    End Set
  End Property

  Public Property consProfileUrl() As String
    Get
      Return Me.consProfileUrlField
    End Get
    Set(value As String)
      Me.consProfileUrlField = value
    End Set
  End Property

  Public Property helpLinkUrl() As String
    Get
      Return Me.helpLinkUrlField
    End Get
    Set(value As String)
      Me.helpLinkUrlField = value
    End Set
  End Property

  Public Property personalPageUrl() As String
    Get
      Return Me.personalPageUrlField
    End Get
    Set(value As String)
      Me.personalPageUrlField = value
    End Set
  End Property

  Public Property personalDonationUrl() As String
    Get
      Return Me.personalDonationUrlField
    End Get
    Set(value As String)
      Me.personalDonationUrlField = value
    End Set
  End Property

  ''' <summary>
  ''' IsNullable makes a Nothing value go out as an element marked xsi:nil instead of being left
  ''' out, and an xsi:nil element reads back as Nothing.
  ''' </summary>
  <System.Xml.Serialization.XmlElementAttribute(IsNullable:=True)> _
  Public Property teamPageUrl() As String
    Get
      Return Me.teamPageUrlField
    End Get
    Set(value As String)
      Me.teamPageUrlField = value
    End Set
  End Property

  <System.Xml.Serialization.XmlElementAttribute(IsNullable:=True)> _
  Public Property companyPageUrl() As String
    Get
      Return Me.companyPageUrlField
    End Get
    Set(value As String)
      Me.companyPageUrlField = value
    End Set
  End Property

  Public Property organizationName() As String
    Get
      Return Me.organizationNameField
    End Get
    Set(value As String)
      Me.organizationNameField = value
    End Set
  End Property

  Public Property eventName() As String
    Get
      Return Me.eventNameField
    End Get
    Set(value As String)
      Me.eventNameField = value
    End Set
  End Property

  ''' <summary>
  ''' teamName, companyName and participantCompanyName use the same nil rule, so a Nothing value
  ''' still writes the element, flagged nil.
  ''' </summary>
  <System.Xml.Serialization.XmlElementAttribute(IsNullable:=True)> _
  Public Property teamName() As String
    Get
      Return Me.teamNameField
    End Get
    Set(value As String)
      Me.teamNameField = value
    End Set
  End Property

  <System.Xml.Serialization.XmlElementAttribute(IsNullable:=True)> _
  Public Property companyName() As String
    Get
      Return Me.companyNameField
    End Get
    Set(value As String)
      Me.companyNameField = value
    End Set
  End Property

  <System.Xml.Serialization.XmlElementAttribute(IsNullable:=True)> _
  Public Property participantCompanyName() As String
    Get
      Return Me.participantCompanyNameField
    End Get
    Set(value As String)
      Me.participantCompanyNameField = value
    End Set
  End Property

  ''' <summary>
  ''' Free text passed through unchanged; any markup characters in it are escaped by the serializer
  ''' on write and restored on read.
  ''' </summary>
  Public Property content() As String
    Get
      Return Me.contentField
    End Get
    Set(value As String)
      Me.contentField = value
    End Set
  End Property

  ''' <summary>
  ''' shareKey and shareId are nillable while shareTitle, shareAction and shareMessage are not, so a
  ''' Nothing shareKey still writes a nil element but a Nothing shareTitle writes nothing.
  ''' </summary>
  <System.Xml.Serialization.XmlElementAttribute(IsNullable:=True)> _
  Public Property shareKey() As String
    Get
      Return Me.shareKeyField
    End Get
    Set(value As String)
      Me.shareKeyField = value
    End Set
  End Property


  ''' <summary>
  ''' Because the attribute names the element on an array property, each item is written as its own
  ''' sibling shareProvider element directly inside this record, with no wrapping list element.
  ''' </summary>
  <System.Xml.Serialization.XmlElementAttribute("shareProvider")> _
  Public Property shareProvider() As shareProvider()
    Get
      Return Me.shareProviderField
    End Get
    Set(value As shareProvider())
      Me.shareProviderField = value
    End Set
  End Property

  Public Property shareTitle() As String
    Get
      Return Me.shareTitleField
    End Get
    Set(value As String)
      Me.shareTitleField = value
    End Set
  End Property

  Public Property shareAction() As String
    Get
      Return Me.shareActionField
    End Get
    Set(value As String)
      Me.shareActionField = value
    End Set
  End Property

  Public Property shareMessage() As String
    Get
      Return Me.shareMessageField
    End Get
    Set(value As String)
      Me.shareMessageField = value
    End Set
  End Property

  <System.Xml.Serialization.XmlElementAttribute(IsNullable:=True)> _
  Public Property shareId() As String
    Get
      Return Me.shareIdField
    End Get
    Set(value As String)
      Me.shareIdField = value
    End Set
  End Property
End Class
