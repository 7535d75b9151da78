' Holds a constituent's primary business section for XML exchange: contact and organization values
' as FieldData, plus an address and attributes.
Imports System.Xml.Serialization

Namespace LO.Data
    <XmlType(Namespace:="urn:eltelix.RE7.XDATA")> _
    Public Class PrimaryBusinessData
        Inherits XData

        Public Contact_Type As FieldData
        Public DateChanged As FieldData
        Public Do_Not_Mail As FieldData
        Public Inactive As FieldData
        Public Income As FieldData
        Public Industry As FieldData
        Public Is_Primary As FieldData
        Public Org_Name As FieldData
        Public Position As FieldData
        Public Profession As FieldData
        ''' <summary>
        ''' System_ID here is a plain String, whereas BioData declares System_ID as FieldData.
        ''' </summary>
        Public System_ID As String
        Public Address As IndOrgAddressData
        Public Attributes As AttrData

    End Class
End Namespace
