' Holds one constituent record for XML exchange, with identifier text, biographical, address,
' salutation and business sections, attributes and matching data. Spouse is another ConstitData,
' so a record can nest its spouse's full record.
Imports System.Xml.Serialization
Imports Eltelix.PIA.RE7

Namespace LO.Data
    <XmlType(Namespace:="urn:eltelix.RE7.XDATA")> _
    <XmlRoot(Namespace:="urn:eltelix.RE7.XDATA")> _
    Public Class ConstitData
        Inherits XData

        Public EA7RecordsID As String
        Public Biographical As BioData
        Public Spouse As ConstitData
        Public Address As MainAddressData
        Public Addressee_Salutation As MainAddrSalData
        Public Primary_Business_information As PrimaryBusinessData
        Public Attributes() As AttributeData
        Public AutoMatchData As AutoMatchData

    End Class
End Namespace
