' Holds a constituent's biographical values for XML exchange as one FieldData per field, under the
' namespace that XData serializes into. Every field name here also appears as a Boolean flag on
' BioSelection, so BioData elements and BioSelection flags use the same names.
Imports System.Xml.Serialization

Namespace LO.Data
    <XmlType(Namespace:="urn:eltelix.RE7.XDATA")> _
    Public Class BioData
        Inherits XData

        Public Address As FieldData
        Public Anonymous As FieldData
        Public Birth_date As FieldData
        Public Constituent_Code As FieldData
        Public Deceased As FieldData
        Public EEIntegrationID As FieldData
        Public Ethnicity As FieldData
        Public First_Name As FieldData
        Public Gender As FieldData
        Public ID As FieldData
        Public Import_ID As FieldData
        Public Inactive As FieldData
        Public Income As FieldData
        Public Industry As FieldData
        Public Key_Indicator As FieldData
        Public Last_Name As FieldData
        Public Maiden_name As FieldData
        Public Marital_status As FieldData
        Public Middle_Name As FieldData
        Public Name As FieldData
        Public Nickname As FieldData
        Public No_employees As FieldData
        Public No_subsidiaries As FieldData
        Public Org_Name As FieldData
        Public Receipt_type As FieldData
        Public Religion As FieldData
        Public Requests_no_email As FieldData
        Public Solicitor_Inactive As FieldData
        Public Sort_name As FieldData
        ''' <summary>
        ''' Spouse_ID holds only a reference value, while ConstitData carries the spouse's full
        ''' record in its own Spouse member.
        ''' </summary>
        Public Spouse_ID As FieldData
        Public SSN As FieldData
        Public Suffix_1 As FieldData
        Public Suffix_2 As FieldData
        Public System_ID As FieldData
        Public Target As FieldData
        Public Title_1 As FieldData
        Public Title_2 As FieldData

    End Class
End Namespace
