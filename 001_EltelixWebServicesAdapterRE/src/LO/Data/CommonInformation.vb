' Holds two small XML-serializable records in the shared namespace: four contact strings grouped
' as PhoneTypeInformation, and an attribute's type number paired with its text.
Imports System
Imports System.Xml.Serialization

Namespace LO.Data

    <Serializable()> _
    <XmlType(Namespace:="urn:eltelix.RE7.XDATA")> _
    Public Class PhoneTypeInformation

        Public Personal As String
        Public Business As String
        Public Fax As String
        Public Email As String

    End Class

    <Serializable()> _
    <XmlType(Namespace:="urn:eltelix.RE7.XDATA")> _
    Public NotInheritable Class AttributeInformation

        Public AttributeTypeID As Int32
        Public Data As String

    End Class

End Namespace
