' Holds one day's chart point, the date plus counts of gifts made and emails sent, serialized to
' and from XML in the crm v1.0 namespace; each property just stores and returns its field.
Imports System.Web
Imports System.Xml.Serialization

<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"), _
 System.SerializableAttribute(), _
 System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://convio.com/crm/v1.0"), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code")> _
Public Class chartDataByDay

  Private dateField As Date

  Private numberGiftsMadeField As String

  Private numberEmailsSentField As String

  ''' <summary>
  ''' xs:date keeps only the day part, so two values that differ only by time of day write the same
  ''' element.
  ''' </summary>
  <System.Xml.Serialization.XmlElementAttribute(DataType:="date")> _
  Public Property [date]() As Date
    Get
      Return Me.dateField
    End Get
    Set(value As Date)
      Me.dateField = value
    End Set
  End Property

  ''' <summary>
  ''' Counts are strings typed xs:integer, so parse them before doing arithmetic; an absent element
  ''' leaves Nothing, not zero.
  ''' </summary>
  <System.Xml.Serialization.XmlElementAttribute(DataType:="integer")> _
  Public Property numberGiftsMade() As String
    Get
      Return Me.numberGiftsMadeField
    End Get
    Set(value As String)
      Me.numberGiftsMadeField = value
    End Set
  End Property

  ''' <summary>
  ''' Same rule as numberGiftsMade: text in, text out, with no numeric check in this class.
  ''' </summary>
  <System.Xml.Serialization.XmlElementAttribute(DataType:="integer")> _
  Public Property numberEmailsSent() As String
    Get
      Return Me.numberEmailsSentField
    End Get
    Set(value As String)
      Me.numberEmailsSentField = value
    End Set
  End Property
End Class
