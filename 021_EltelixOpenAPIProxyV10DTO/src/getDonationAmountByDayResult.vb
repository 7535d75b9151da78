' Reads per-day donation records. The root element it binds to is
' getPersonalDonationByDayResponse, not a name matching the class, so renaming either side breaks
' deserialization.
Imports System.Xml.Serialization
Imports System.ComponentModel

<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"), _
System.SerializableAttribute(), _
System.Diagnostics.DebuggerStepThroughAttribute(), _
System.ComponentModel.DesignerCategoryAttribute("code"), _
System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://convio.com/crm/v1.0"), _
System.Xml.Serialization.XmlRootAttribute([Namespace]:="http://convio.com/crm/v1.0", ElementName:="getPersonalDonationByDayResponse", IsNullable:=False)> _
Public Class getDonationAmountByDayResult

    Private donationDataByDayField() As DonationAmountByDay

    ''' <summary>
    ''' The XML element is named donationDataByDay while the item type is DonationAmountByDay. Each
    ''' repeated element becomes one entry, and no elements leave the array Nothing.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute("donationDataByDay")> _
    Public Property donationDataByDay() As DonationAmountByDay()
        Get
            Return Me.donationDataByDayField
        End Get
        Set(ByVal value() As DonationAmountByDay)
            Me.donationDataByDayField = value
        End Set
    End Property
End Class
