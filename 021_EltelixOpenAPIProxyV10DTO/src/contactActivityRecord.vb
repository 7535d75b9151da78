' Holds one activity tied to a contact, its type, activity text, subject, body and date text, for
' XML exchange in the crm v1.0 namespace; each property is a straight pass-through to its field.
Imports System.Web
Imports System.Xml.Serialization

<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"), _
 System.SerializableAttribute(), _
 System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://convio.com/crm/v1.0"), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code")> _
Public Class contactActivityRecord

  Private typeField As activityType

  Private activityField As String

  Private subjectField As String

  Private bodyField As String

  Private dateField As String

  Public Property type() As activityType
    Get
      Return Me.typeField
    End Get
    Set(value As activityType)
      Me.typeField = value
    End Set
  End Property


  ''' <summary>
  ''' activity, subject and body are nillable, so an entry with no subject or body text is written
  ''' as a nil element rather than left out.
  ''' </summary>
  <System.Xml.Serialization.XmlElementAttribute(IsNullable:=True)> _
  Public Property activity() As String
    Get
      Return Me.activityField
    End Get
    Set(value As String)
      Me.activityField = value
    End Set
  End Property


  <System.Xml.Serialization.XmlElementAttribute(IsNullable:=True)> _
  Public Property subject() As String
    Get
      Return Me.subjectField
    End Get
    Set(value As String)
      Me.subjectField = value
    End Set
  End Property

  <System.Xml.Serialization.XmlElementAttribute(IsNullable:=True)> _
  Public Property body() As String
    Get
      Return Me.bodyField
    End Get
    Set(value As String)
      Me.bodyField = value
    End Set
  End Property

  ''' <summary>
  ''' date is a String and, unlike the three fields above, not nillable; a Nothing date is omitted
  ''' entirely, and any text is kept as given with no date parsing.
  ''' </summary>
  Public Property [date]() As String
    Get
      Return Me.dateField
    End Get
    Set(value As String)
      Me.dateField = value
    End Set
  End Property
End Class
