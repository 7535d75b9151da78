' Holds one activity entry, its type, activity text, follow-up note, date text and the ids of the
' contacts involved, as an XML-serializable record in the crm v1.0 namespace. All five properties
' are plain field pass-throughs with no checks.
Imports System.Xml.Serialization

<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"), _
 System.SerializableAttribute(), _
 System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://convio.com/crm/v1.0"), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code")> _
Public Class activityRecord

  Private typeField As activityType

  Private activityField As String

  Private followupField As String

  Private dateField As String

  ''' <summary>
  ''' Starts as Nothing on a new instance, so code reading the contact ids has to allow for a
  ''' missing array.
  ''' </summary>
  Private contactIdField() As String

  Public Property type() As activityType
    Get
      Return Me.typeField
    End Get
    Set(value As activityType)
      Me.typeField = value
    End Set
  End Property

  Public Property activity() As String
    Get
      Return Me.activityField
    End Get
    Set(value As String)
      Me.activityField = value
    End Set
  End Property

  Public Property followup() As String
    Get
      Return Me.followupField
    End Get
    Set(value As String)
      Me.followupField = value
    End Set
  End Property

  ''' <summary>
  ''' The date is a String, not a Date, so whatever text the XML holds is kept verbatim and no date
  ''' format is parsed or enforced here.
  ''' </summary>
  Public Property [date]() As String
    Get
      Return Me.dateField
    End Get
    Set(value As String)
      Me.dateField = value
    End Set
  End Property

  ''' <summary>
  ''' Each id is written as a separate sibling contactId element typed xs:integer; the ids stay
  ''' strings so large values are not truncated.
  ''' </summary>
  <System.Xml.Serialization.XmlElementAttribute("contactId", DataType:="integer")> _
  Public Property contactId() As String()
    Get
      Return Me.contactIdField
    End Get
    Set(value As String())
      Me.contactIdField = value
    End Set
  End Property
End Class
