' Describes one company taking part in an event: event and company ids, name, type and URL, an
' optional coordinator id, money goal and amount raised, and team and participant counts, carried
' as XML in the crm v1.0 namespace. Money values are Nullable(Of Decimal), so a missing or nil
' amount stays distinct from zero, while ids and counts are strings typed xs:integer and are never
' parsed here. Each property only stores and returns its backing field.
Imports System.Web
Imports System.Xml.Serialization

<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"), _
  System.SerializableAttribute(), _
  System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://convio.com/crm/v1.0"), _
  System.Diagnostics.DebuggerStepThroughAttribute(), _
  System.ComponentModel.DesignerCategoryAttribute("code")> _
Public Class companyRecord

  Private eventIdField As String

  ''' <summary>
  ''' Nullable, so a goal that was never set is no value rather than 0; with IsNullable on the
  ''' property, Nothing is written as an xsi:nil element.
  ''' </summary>
  Private goalField As Nullable(Of Decimal)

  Private companyIdField As String

  Private companyNameField As String

  Private eventTypeField As String

  Private coordinatorIdField As String

  Private amountRaisedField As Nullable(Of Decimal)

  Private companyURLField As String

  Private companyTypeField As String

  Private teamCountField As String

  Private participantCountField As String

  ''' <summary>
  ''' Event id as xs:integer text; it is not nillable, so a Nothing value is left out of the written
  ''' XML rather than marked nil.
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

  <System.Xml.Serialization.XmlElementAttribute(IsNullable:=True)> _
  Public Property goal() As Nullable(Of Decimal)
    Get
      Return Me.goalField
    End Get
    Set(value As Nullable(Of Decimal))
      Me.goalField = value
    End Set
  End Property

  <System.Xml.Serialization.XmlElementAttribute(DataType:="integer")> _
  Public Property companyId() As String
    Get
      Return Me.companyIdField
    End Get
    Set(value As String)
      Me.companyIdField = value
    End Set
  End Property

  Public Property companyName() As String
    Get
      Return Me.companyNameField
    End Get
    Set(value As String)
      Me.companyNameField = value
    End Set
  End Property

  ''' <summary>
  ''' eventType is nillable text, so Nothing writes a nil element; no check ties it to any list of
  ''' event types.
  ''' </summary>
  <System.Xml.Serialization.XmlElementAttribute(IsNullable:=True)> _
  Public Property eventType() As String
    Get
      Return Me.eventTypeField
    End Get
    Set(value As String)
      Me.eventTypeField = value
    End Set
  End Property

  ''' <summary>
  ''' Combines xs:integer with IsNullable, so a company with no coordinator id still writes a
  ''' coordinatorId element marked nil; set Nothing, not an empty string, to express no coordinator.
  ''' </summary>
  <System.Xml.Serialization.XmlElementAttribute(DataType:="integer", IsNullable:=True)> _
  Public Property coordinatorId() As String
    Get
      Return Me.coordinatorIdField
    End Get
    Set(value As String)
      Me.coordinatorIdField = value
    End Set
  End Property

  ''' <summary>
  ''' Same Nothing-versus-zero rule as goal; in VB, goal - amountRaised with goal 500 and
  ''' amountRaised Nothing yields Nothing, not 500, so test HasValue before doing sums.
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

  <System.Xml.Serialization.XmlElementAttribute(IsNullable:=True)> _
  Public Property companyURL() As String
    Get
      Return Me.companyURLField
    End Get
    Set(value As String)
      Me.companyURLField = value
    End Set
  End Property

  ''' <summary>
  ''' companyType is a plain string with no IsNullable, so a Nothing value omits the element rather
  ''' than writing nil.
  ''' </summary>
  Public Property companyType() As String
    Get
      Return Me.companyTypeField
    End Get
    Set(value As String)
      Me.companyTypeField = value
    End Set
  End Property

  ''' <summary>
  ''' teamCount and participantCount are integer-typed text; compare them after parsing, since as
  ''' strings "10" sorts before "9".
  ''' </summary>
  <System.Xml.Serialization.XmlElementAttribute(DataType:="integer")> _
  Public Property teamCount() As String
    Get
      Return Me.teamCountField
    End Get
    Set(value As String)
      Me.teamCountField = value
    End Set
  End Property

  <System.Xml.Serialization.XmlElementAttribute(DataType:="integer")> _
  Public Property participantCount() As String
    Get
      Return Me.participantCountField
    End Get
    Set(value As String)
      Me.participantCountField = value
    End Set
  End Property
End Class
