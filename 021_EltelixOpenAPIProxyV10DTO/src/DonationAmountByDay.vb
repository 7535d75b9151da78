' Holds one day's donation total, the date plus a Decimal amount, as a record that XmlSerializer
' reads and writes in the crm v1.0 namespace; each property only stores and returns its private
' backing field.
Imports System.Xml.Serialization

<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"), _
 System.SerializableAttribute(), _
 System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://convio.com/crm/v1.0"), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code")> _
Public Class DonationAmountByDay

  Private dateField As Date

  Private amountField As Decimal

  ''' <summary>
  ''' Typed xs:date, so only the calendar day is written and any time of day is dropped; 14:30 on a
  ''' given day reads back as midnight of that day.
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

  Public Property amount() As Decimal
    Get
      Return Me.amountField
    End Get
    Set(value As Decimal)
      Me.amountField = value
    End Set
  End Property
End Class
