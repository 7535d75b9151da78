' Carries a donor's details for a gift: names, codes and identifiers, contact strings, grouped
' phone types, an address and a spouse record. AddressInformation is the address shape used here,
' and GiftInformation's acknowledgee reuses it.
Imports System
Imports System.Xml.Serialization

Namespace LO.Data

    <Serializable()> _
    <XmlType(Namespace:="urn:eltelix.RE7.XDATA")> _
    Public NotInheritable Class DonorInformation

        Public Title As String
        Public FirstName As String
        Public LastName As String
        Public ConstituentCodeID As Int32
        Public BackOfficeID As Int32
        Public CompanyName As String
        Public CompanyRelationID As Int32
        Public Phone As String
        Public Fax As String
        Public EmailAddress As String
        Public PhoneTypes As PhoneTypeInformation
        Public Address As AddressInformation
        Public Spouse As ConstitData
        ''' <summary>
        ''' Spouse being Nothing and RemoveSpouse being True are separate states here, and neither
        ''' member sets the other.
        ''' </summary>
        Public RemoveSpouse As Boolean

    End Class

    <Serializable()> _
    <XmlType(Namespace:="urn:eltelix.RE7.XDATA")> _
    Public NotInheritable Class AddressInformation

        Public StreetAddress As String
        Public City As String
        Public State As String
        Public ZIP As String
        Public NZSuburb As String
        Public NZCity As String
        Public Country As String
        Public County As String
        Public ID As String
        Public Type As String

    End Class

End Namespace
