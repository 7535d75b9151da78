' Describes one event participant: constituent id, a nested name object, page, donation and
' purchase URLs, team data, privacy and captain flags, amount raised against a goal, a nested
' badgesUrls object and the event it belongs to, all moved through XML in the crm v1.0 namespace.
' The nested objects serialize as child elements with their own members inside, and a Nothing
' nested object is left out of the written XML. Every property is a plain pass-through with no
' checks or derived values.
Imports System.Xml.Serialization

<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"), _
  System.SerializableAttribute(), _
  System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://convio.com/crm/v1.0"), _
  System.Diagnostics.DebuggerStepThroughAttribute(), _
  System.ComponentModel.DesignerCategoryAttribute("code")> _
Public Class participantRecord

  ''' <summary>
  ''' Backing fields keep the defaults of their types until set: Nothing for strings and objects,
  ''' False for flags, 0 for goal.
  ''' </summary>
  Private consIdField As String

  Private nameField As name

  Private personalPageUrlField As String

  Private donationUrlField As String

  Private teamNameField As String

  Private aTeamCaptainField As Boolean

  Private teamPageUrlField As String

  Private achievementBadgesField As String

  Private personalPagePrivateField As Boolean

  Private teamEcommercePurchaseUrlField As String

  Private ecommercePurchaseUrlField As String

  Private amountRaisedField As Nullable(Of Decimal)

  Private goalField As Decimal

  Private badgesField As badgesUrls

  Private eventNameField As String

  Private eventIdField As String

  ''' <summary>
  ''' Constituent id as xs:integer text, never parsed here, so ids of any length are kept exactly.
  ''' </summary>
  <System.Xml.Serialization.XmlElementAttribute(DataType:="integer")> _
  Public Property consId() As String
    Get
      Return Me.consIdField
    End Get
    Set(value As String)
      Me.consIdField = value
    End Set
  End Property

  ''' <summary>
  ''' Nested object written as a name child element; it is Nothing on a new instance, so check it
  ''' before reading its parts.
  ''' </summary>
  Public Property name() As name
    Get
      Return Me.nameField
    End Get
    Set(value As name)
      Me.nameField = value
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

  <System.Xml.Serialization.XmlElementAttribute(IsNullable:=True)> _
  Public Property donationUrl() As String
    Get
      Return Me.donationUrlField
    End Get
    Set(value As String)
      Me.donationUrlField = value
    End Set
  End Property

  <System.Xml.Serialization.XmlElementAttribute(IsNullable:=True)> _
  Public Property teamName() As String
    Get
      Return Me.teamNameField
    End Get
    Set(value As String)
      Me.teamNameField = value
    End Set
  End Property

  ''' <summary>
  ''' A plain Boolean, so a missing element reads as False and cannot be told apart from an explicit
  ''' false; personalPagePrivate behaves the same way.
  ''' </summary>
  Public Property aTeamCaptain() As Boolean
    Get
      Return Me.aTeamCaptainField
    End Get
    Set(value As Boolean)
      Me.aTeamCaptainField = value
    End Set
  End Property

  <System.Xml.Serialization.XmlElementAttribute(IsNullable:=True)> _
  Public Property teamPageUrl() As String
    Get
      Return Me.teamPageUrlField
    End Get
    Set(value As String)
      Me.teamPageUrlField = value
    End Set
  End Property

  ''' <summary>
  ''' achievementBadges is a single nillable string, kept apart from the structured badges object
  ''' below; nothing here keeps the two in step.
  ''' </summary>
  <System.Xml.Serialization.XmlElementAttribute(IsNullable:=True)> _
  Public Property achievementBadges() As String
    Get
      Return Me.achievementBadgesField
    End Get
    Set(value As String)
      Me.achievementBadgesField = value
    End Set
  End Property

  Public Property personalPagePrivate() As Boolean
    Get
      Return Me.personalPagePrivateField
    End Get
    Set(value As Boolean)
      Me.personalPagePrivateField = value
    End Set
  End Property

  <System.Xml.Serialization.XmlElementAttribute(IsNullable:=True)> _
  Public Property teamEcommercePurchaseUrl() As String
    Get
      Return Me.teamEcommercePurchaseUrlField
    End Get
    Set(value As String)
      Me.teamEcommercePurchaseUrlField = value
    End Set
  End Property

  <System.Xml.Serialization.XmlElementAttribute(IsNullable:=True)> _
  Public Property ecommercePurchaseUrl() As String
    Get
      Return Me.ecommercePurchaseUrlField
    End Get
    Set(value As String)
      Me.ecommercePurchaseUrlField = value
    End Set
  End Property

  ''' <summary>
  ''' amountRaised may be Nothing, so test HasValue before using it in sums or comparisons.
  ''' </summary>
  <System.Xml.Serialization.XmlElementAttribute(IsNullable:=True)> _
  Public Property amountRaised() As Nullable(Of Decimal)
    Get
      Return Me.amountRaisedField
    End Get
    Set(value As Nullable(Of Decimal))
      Me.amountRaisedField = value
    End Set
  End Property

  ''' <summary>
  ''' goal is a plain Decimal defaulting to 0, so a missing goal looks like a zero goal; a
  ''' percent-of-goal figure such as amountRaised 50 divided by goal 0 throws DivideByZeroException
  ''' for Decimal.
  ''' </summary>
  Public Property goal() As Decimal
    Get
      Return Me.goalField
    End Get
    Set(value As Decimal)
      Me.goalField = value
    End Set
  End Property

  ''' <summary>
  ''' Nested badgesUrls object; it stays Nothing unless set or read from a badges element, so check
  ''' it before reading any badge URL.
  ''' </summary>
  Public Property badges() As badgesUrls
    Get
      Return Me.badgesField
    End Get
    Set(value As badgesUrls)
      Me.badgesField = value
    End Set
  End Property

  <System.Xml.Serialization.XmlElementAttribute(IsNullable:=True)> _
  Public Property eventName() As String
    Get
      Return Me.eventNameField
    End Get
    Set(value As String)
      Me.eventNameField = value
    End Set
  End Property

  ''' <summary>
  ''' Nillable xs:integer id, so a participant with no event id writes an eventId element marked nil
  ''' rather than dropping it.
  ''' </summary>
  <System.Xml.Serialization.XmlElementAttribute(DataType:="integer", IsNullable:=True)> _
  Public Property eventId() As String
    Get
      Return Me.eventIdField
    End Get
    Set(value As String)
      Me.eventIdField = value
    End Set
  End Property
End Class
