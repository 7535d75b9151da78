' Response holding one constituent identifier and a combined giving amount, read from a
' getConstituentCombinedGivingSummaryResponse root element.
Option Strict On
Option Explicit On



<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"), _
 System.SerializableAttribute(), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://convio.com/crm/v1.0"), _
 System.Xml.Serialization.XmlRootAttribute("getConstituentCombinedGivingSummaryResponse", [Namespace]:="http://convio.com/crm/v1.0", IsNullable:=False)> _
Public Class constituentCombinedGivingSummary
    
    Private consIdField As String
    
    Private combinedGivingField As Decimal
    
    ''' <summary>
    ''' Typed as xs:integer in the XML but held here as text, so this class does no numeric check; a
    ''' caller that needs a number must parse it.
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
    ''' A Decimal with no Specified companion is always written. It reads back as 0 when the element
    ''' is absent, so a zero total and a missing total look the same.
    ''' </summary>
    Public Property combinedGiving() As Decimal
        Get
            Return Me.combinedGivingField
        End Get
        Set(value As Decimal)
            Me.combinedGivingField = value
        End Set
    End Property
End Class
