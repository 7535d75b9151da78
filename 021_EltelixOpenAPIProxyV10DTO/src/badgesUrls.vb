' Groups three badge sets, participant milestone, personal donation and team milestone, each with
' a large image URL, a small image URL, a name and a description, twelve strings in all, for XML
' exchange in the crm v1.0 namespace. Every property is nillable, so a Nothing value travels as an
' explicit xsi:nil element and an xsi:nil element reads back as Nothing. An absent element also
' leaves Nothing, so after reading, a nil badge and a missing badge look the same.
' participantRecord holds one instance in its badges property, so these elements appear nested
' inside that record's badges element.
Imports System.Xml.Serialization

<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"), _
  System.SerializableAttribute(), _
  System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://convio.com/crm/v1.0"), _
  System.Diagnostics.DebuggerStepThroughAttribute(), _
  System.ComponentModel.DesignerCategoryAttribute("code")> _
Public Class badgesUrls

  ''' <summary>
  ''' Twelve backing fields, one per property, each Nothing on a new instance and set independently
  ''' of the others.
  ''' </summary>
  Private participantMilestoneLargeBadgeUrlField As String

  Private participantMilestoneSmallBadgeUrlField As String

  Private participantMilestoneBadgeNameField As String

  Private participantMilestoneBadgeDescField As String

  Private personalDonationBadgeLargeUrlField As String

  Private personalDonationBadgeSmallUrlField As String

  Private personalDonationBadgeNameField As String

  Private personalDonationBadgeDescField As String

  Private teamMilestoneBadgeLargeUrlField As String

  Private teamMilestoneBadgeSmallUrlField As String

  Private teamMilestoneBadgeNameField As String

  Private teamMilestoneBadgeDescField As String

  ''' <summary>
  ''' The participant milestone URL names put Large or Small before Badge, while the other two
  ''' groups put it after; element names come straight from these property names, so aligning them
  ''' would change the XML names read and written.
  ''' </summary>
  <System.Xml.Serialization.XmlElementAttribute(IsNullable:=True)> _
  Public Property participantMilestoneLargeBadgeUrl() As String
    Get
      Return Me.participantMilestoneLargeBadgeUrlField
    End Get
    Set(value As String)
      Me.participantMilestoneLargeBadgeUrlField = value
    End Set
  End Property

  ''' <summary>
  ''' Small image URL for the participant milestone badge; it can be Nothing while the large URL is
  ''' set, since nothing here ties the two together.
  ''' </summary>
  <System.Xml.Serialization.XmlElementAttribute(IsNullable:=True)> _
  Public Property participantMilestoneSmallBadgeUrl() As String
    Get
      Return Me.participantMilestoneSmallBadgeUrlField
    End Get
    Set(value As String)
      Me.participantMilestoneSmallBadgeUrlField = value
    End Set
  End Property

  ''' <summary>
  ''' Name and description follow the same nil handling as the URLs, so a badge can carry images
  ''' without text or text without images.
  ''' </summary>
  <System.Xml.Serialization.XmlElementAttribute(IsNullable:=True)> _
  Public Property participantMilestoneBadgeName() As String
    Get
      Return Me.participantMilestoneBadgeNameField
    End Get
    Set(value As String)
      Me.participantMilestoneBadgeNameField = value
    End Set
  End Property

  <System.Xml.Serialization.XmlElementAttribute(IsNullable:=True)> _
  Public Property participantMilestoneBadgeDesc() As String
    Get
      Return Me.participantMilestoneBadgeDescField
    End Get
    Set(value As String)
      Me.participantMilestoneBadgeDescField = value
    End Set
  End Property

  ''' <summary>
  ''' Personal donation group, laid out like the participant milestone group: large and small image
  ''' URLs, then name and description.
  ''' </summary>
  <System.Xml.Serialization.XmlElementAttribute(IsNullable:=True)> _
  Public Property personalDonationBadgeLargeUrl() As String
    Get
      Return Me.personalDonationBadgeLargeUrlField
    End Get
    Set(value As String)
      Me.personalDonationBadgeLargeUrlField = value
    End Set
  End Property

  <System.Xml.Serialization.XmlElementAttribute(IsNullable:=True)> _
  Public Property personalDonationBadgeSmallUrl() As String
    Get
      Return Me.personalDonationBadgeSmallUrlField
    End Get
    Set(value As String)
      Me.personalDonationBadgeSmallUrlField = value
    End Set
  End Property

  <System.Xml.Serialization.XmlElementAttribute(IsNullable:=True)> _
  Public Property personalDonationBadgeName() As String
    Get
      Return Me.personalDonationBadgeNameField
    End Get
    Set(value As String)
      Me.personalDonationBadgeNameField = value
    End Set
  End Property

  ''' <summary>
  ''' Description of the personal donation badge; stored and returned as given, with any markup
  ''' escaped by the serializer on write.
  ''' </summary>
  <System.Xml.Serialization.XmlElementAttribute(IsNullable:=True)> _
  Public Property personalDonationBadgeDesc() As String
    Get
      Return Me.personalDonationBadgeDescField
    End Get
    Set(value As String)
      Me.personalDonationBadgeDescField = value
    End Set
  End Property

  ''' <summary>
  ''' Team milestone group; each of its four values may be Nothing on its own, so check every field
  ''' rather than inferring one from another.
  ''' </summary>
  <System.Xml.Serialization.XmlElementAttribute(IsNullable:=True)> _
  Public Property teamMilestoneBadgeLargeUrl() As String
    Get
      Return Me.teamMilestoneBadgeLargeUrlField
    End Get
    Set(value As String)
      Me.teamMilestoneBadgeLargeUrlField = value
    End Set
  End Property

  <System.Xml.Serialization.XmlElementAttribute(IsNullable:=True)> _
  Public Property teamMilestoneBadgeSmallUrl() As String
    Get
      Return Me.teamMilestoneBadgeSmallUrlField
    End Get
    Set(value As String)
      Me.teamMilestoneBadgeSmallUrlField = value
    End Set
  End Property

  <System.Xml.Serialization.XmlElementAttribute(IsNullable:=True)> _
  Public Property teamMilestoneBadgeName() As String
    Get
      Return Me.teamMilestoneBadgeNameField
    End Get
    Set(value As String)
      Me.teamMilestoneBadgeNameField = value
    End Set
  End Property

  ''' <summary>
  ''' Last element of the team milestone group; declaration order here is the order the serializer
  ''' writes the twelve elements.
  ''' </summary>
  <System.Xml.Serialization.XmlElementAttribute(IsNullable:=True)> _
  Public Property teamMilestoneBadgeDesc() As String
    Get
      Return Me.teamMilestoneBadgeDescField
    End Get
    Set(value As String)
      Me.teamMilestoneBadgeDescField = value
    End Set
  End Property
End Class
