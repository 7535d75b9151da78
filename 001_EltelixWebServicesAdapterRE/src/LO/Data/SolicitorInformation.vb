' Carries a solicitor's record number for XML exchange in the shared namespace.
Imports System
Imports System.Xml.Serialization

Namespace LO.Data

    <XmlType(Namespace:="urn:eltelix.RE7.XDATA")> _
    Public NotInheritable Class SolicitorInformation
        Inherits XData

        Public RecordsID As Int32

    End Class

End Namespace
