' Declares the request shapes that say which constituent data to fetch. ConstitSelection groups
' per-section selections, while BioSelection and ConstituencySelection hold one Boolean flag per
' field. Every class descends from XData through Selection, so a selection serializes to XML in
' the shared namespace through ToXML. Flags and counts carry DefaultValue, which makes
' XmlSerializer leave out members still at False or 0, so a serialized selection lists only what
' was set. Each ConstitSelection member except SelectAttributes carries an XGroup attribute, and
' each field flag carries an XField label.
Imports System
Imports System.ComponentModel
Imports System.Xml.Serialization
Imports Eltelix.PIA.RE7
Imports Eltelix.WebServices.Common.Validation.DataAnnotations
Imports System.ComponentModel.DataAnnotations

Namespace LO.Data

    ''' <summary>
    ''' Adds nothing to XData, and only groups the selection types under one abstract base.
    ''' </summary>
    <XmlType(Namespace:="urn:eltelix.RE7.XDATA")> _
    Public MustInherit Class Selection
        Inherits XData

    End Class

    <XmlType(Namespace:="urn:eltelix.RE7.XDATA")> _
    Public MustInherit Class OneToManySelection
        Inherits Selection

        ''' <summary>
        ''' Because of DefaultValue, a count of 0 is omitted from the XML, while a count of 3 is
        ''' written as the attribute NumberToFetch="3" on the element rather than as a child
        ''' element.
        ''' </summary>
        <DefaultValue(0)> _
        <XmlAttribute()> _
        Public NumberToFetch As Integer

    End Class

    <XmlType(Namespace:="urn:eltelix.RE7.XDATA")> _
    <XmlRoot(Namespace:="urn:eltelix.RE7.XDATA")> _
    Public Class ConstitSelection
        Inherits Selection

        ''' <summary>
        ''' XmlSerializer needs this public parameterless constructor to build instances when
        ''' reading a selection back.
        ''' </summary>
        Public Sub New()
            MyBase.New()
        End Sub

        ''' <summary>
        ''' Each group passes a node alias from ExportData.ExportNodeAlias, False and an empty
        ''' string, and only Constituent_Codes passes different values.
        ''' </summary>
        <XGroup(ExportData.ExportNodeAlias.xnaBio, False, "")>
        Public Biographical As BioSelection
        ''' <summary>
        ''' A spouse selection is itself a ConstitSelection and can hold its own Spouse, so how deep
        ''' the nesting goes depends only on what the caller builds.
        ''' </summary>
        <XGroup(ExportData.ExportNodeAlias.xnaSpouse, False, "")>
        Public Spouse As ConstitSelection
        <XGroup(ExportData.ExportNodeAlias.xnaAddress, False, "")>
        Public Address As MainAddressSelection
        <XGroup(ExportData.ExportNodeAlias.xnaAddrSal, False, "")>
        Public Addressee_Salutation As MainAddrSalSelection
        <XGroup(ExportData.ExportNodeAlias.xnaPrimaryBusiness, False, "")>
        Public Primary_Business_information As PrimaryBusinessSelection
        <XGroup(ExportData.ExportNodeAlias.xnaConstitAttributes, False, "")>
        Public Attributes As AttrSelection
        ''' <summary>
        ''' This is the only group that passes True and a non-empty name, and its type is the
        ''' one-to-many kind that adds NumberToFetch.
        ''' </summary>
        <XGroup(ExportData.ExportNodeAlias.xnaConstituencyCode, True, "ConstituencyData")>
        Public Constituent_Codes As ConstituencySelection

        ''' <summary>
        ''' SelectAttributes has neither XGroup nor DefaultValue, so XmlSerializer writes it even
        ''' when it is False.
        ''' </summary>
        Public SelectAttributes As Boolean
    End Class

    ''' <summary>
    ''' For example, a BioSelection with only First_Name and Last_Name set to True serializes with
    ''' just those two child elements. The XML element names come from the member names, not from
    ''' the XField labels.
    ''' </summary>
    <XmlType(Namespace:="urn:eltelix.RE7.XDATA")> _
    Public Class BioSelection
        Inherits Selection

        <DefaultValue(False), XField("Academy ID")>
        Public Academy_ID As Boolean
        <DefaultValue(False), XField("AddedBy")>
        Public AddedBy As Boolean
        <DefaultValue(False), XField("Address")>
        Public Address As Boolean
        <DefaultValue(False), XField("Age")>
        Public Age As Boolean
        <DefaultValue(False), XField("AnnotateAutoDisp")>
        Public AnnotateAutoDisp As Boolean
        <DefaultValue(False), XField("Annotation")>
        Public Annotation As Boolean
        <DefaultValue(False), XField("Anonymous")>
        Public Anonymous As Boolean
        ''' <summary>
        ''' The label "Birth date" has a space where the member name has an underscore, and most
        ''' labels here follow that pattern.
        ''' </summary>
        <DefaultValue(False), XField("Birth date")>
        Public Birth_date As Boolean
        <DefaultValue(False), XField("Birthplace")>
        Public Birthplace As Boolean
        <DefaultValue(False), XField("ChangedBy")>
        Public ChangedBy As Boolean
        <DefaultValue(False), XField("Constituent Code")>
        Public Constituent_Code As Boolean
        <DefaultValue(False), XField("Constituent is a solicitor?")>
        Public Constituent_is_a_solicitor As Boolean
        ''' <summary>
        ''' Labels keep punctuation such as "?" and "/", which the member names drop.
        ''' </summary>
        <DefaultValue(False), XField("Constituent is an honor/memorial?")>
        Public Constituent_is_an_honor_memorial As Boolean
        <DefaultValue(False), XField("DateAdded")>
        Public DateAdded As Boolean
        <DefaultValue(False), XField("DateChanged")>
        Public DateChanged As Boolean
        <DefaultValue(False), XField("Deceased")>
        Public Deceased As Boolean
        <DefaultValue(False), XField("Deceased Date")>
        Public Deceased_Date As Boolean
        ''' <summary>
        ''' The label "Integration ID" shares no prefix with EEIntegrationID, so searching by label
        ''' will not find this member.
        ''' </summary>
        <DefaultValue(False), XField("Integration ID")>
        Public EEIntegrationID As Boolean
        <DefaultValue(False), XField("Ethnicity")>
        Public Ethnicity As Boolean
        <DefaultValue(False), XField("First Name")>
        Public First_Name As Boolean
        <DefaultValue(False), XField("Fiscal Year Starts")>
        Public Fiscal_Year_Starts As Boolean
        <DefaultValue(False), XField("Gender")>
        Public Gender As Boolean
        <DefaultValue(False), XField("ID")>
        Public ID As Boolean
        ''' <summary>
        ''' Import_ID and System_ID keep their underscores in the label, unlike most other fields.
        ''' </summary>
        <DefaultValue(False), XField("Import_ID")>
        Public Import_ID As Boolean
        <DefaultValue(False), XField("Inactive")>
        Public Inactive As Boolean
        <DefaultValue(False), XField("Income")>
        Public Income As Boolean
        <DefaultValue(False), XField("Industry")>
        Public Industry As Boolean
        <DefaultValue(False), XField("Key Indicator")>
        Public Key_Indicator As Boolean
        <DefaultValue(False), XField("Key Position")>
        Public Key_Position As Boolean
        <DefaultValue(False), XField("Last Name")>
        Public Last_Name As Boolean
        ''' <summary>
        ''' The member name LookupID has no underscore, while its label "Lookup ID" has a space.
        ''' </summary>
        <DefaultValue(False), XField("Lookup ID")>
        Public LookupID As Boolean
        <DefaultValue(False), XField("Maiden name")>
        Public Maiden_name As Boolean
        <DefaultValue(False), XField("Marital status")>
        Public Marital_status As Boolean
        <DefaultValue(False), XField("Match Notes")>
        Public Match_Notes As Boolean
        <DefaultValue(False), XField("Matching Factor")>
        Public Matching_Factor As Boolean
        <DefaultValue(False), XField("Matching Gift Flag")>
        Public Matching_Gift_Flag As Boolean
        <DefaultValue(False), XField("Max Match Annual")>
        Public Max_Match_Annual As Boolean
        <DefaultValue(False), XField("Max Match Per Gift")>
        Public Max_Match_Per_Gift As Boolean
        <DefaultValue(False), XField("Max Match Total")>
        Public Max_Match_Total As Boolean
        <DefaultValue(False), XField("Middle Name")>
        Public Middle_Name As Boolean
        <DefaultValue(False), XField("Min Match Annual")>
        Public Min_Match_Annual As Boolean
        <DefaultValue(False), XField("Min Match Per Gift")>
        Public Min_Match_Per_Gift As Boolean
        <DefaultValue(False), XField("Min Match Total")>
        Public Min_Match_Total As Boolean
        <DefaultValue(False), XField("Month born")>
        Public Month_born As Boolean
        <DefaultValue(False), XField("Name")>
        Public Name As Boolean
        <DefaultValue(False), XField("Nickname")>
        Public Nickname As Boolean
        ''' <summary>
        ''' The label keeps the period in "No.", which the member name drops.
        ''' </summary>
        <DefaultValue(False), XField("No. employees")>
        Public No_employees As Boolean
        <DefaultValue(False), XField("No. subsidiaries")>
        Public No_subsidiaries As Boolean
        <DefaultValue(False), XField("No Valid Addresses")>
        Public No_Valid_Addresses As Boolean
        <DefaultValue(False), XField("Org ID")>
        Public Org_ID As Boolean
        <DefaultValue(False), XField("Org Name")>
        Public Org_Name As Boolean
        <DefaultValue(False), XField("Parent Corp")>
        Public Parent_Corp As Boolean
        <DefaultValue(False), XField("Receipt type")>
        Public Receipt_type As Boolean
        <DefaultValue(False), XField("Religion")>
        Public Religion As Boolean
        ''' <summary>
        ''' The label spells "e-mail" with a hyphen, while the member name reads "email".
        ''' </summary>
        <DefaultValue(False), XField("Requests no e-mail")>
        Public Requests_no_email As Boolean
        <DefaultValue(False), XField("Solicitor Inactive?")>
        Public Solicitor_Inactive As Boolean
        <DefaultValue(False), XField("Sort name")>
        Public Sort_name As Boolean
        <DefaultValue(False), XField("SortKey")>
        Public SortKey As Boolean
        <DefaultValue(False), XField("Spouse ID")>
        Public Spouse_ID As Boolean
        <DefaultValue(False), XField("SSN")>
        Public SSN As Boolean
        <DefaultValue(False), XField("Suffix 1")>
        Public Suffix_1 As Boolean
        <DefaultValue(False), XField("Suffix 2")>
        Public Suffix_2 As Boolean
        <DefaultValue(False), XField("System_ID")>
        Public System_ID As Boolean
        <DefaultValue(False), XField("Target")>
        Public Target As Boolean
        <DefaultValue(False), XField("Title 1")>
        Public Title_1 As Boolean
        <DefaultValue(False), XField("Title 2")>
        Public Title_2 As Boolean
        <DefaultValue(False), XField("Year born")>
        Public Year_born As Boolean

    End Class

    ''' <summary>
    ''' Inherits NumberToFetch from OneToManySelection, so along with the six field flags it can
    ''' carry a count written as an XML attribute.
    ''' </summary>
    <XmlType(Namespace:="urn:eltelix.RE7.XDATA")> _
    Public Class ConstituencySelection
        Inherits OneToManySelection

        <DefaultValue(False), XField("CodeLong")>
        Public CodeLong As Boolean
        <DefaultValue(False), XField("CodeShort")>
        Public CodeShort As Boolean
        <DefaultValue(False), XField("Date From")>
        Public Date_From As Boolean
        <DefaultValue(False), XField("Date To")>
        Public Date_To As Boolean
        ''' <summary>
        ''' The Import_ID and System_ID labels match those used in BioSelection.
        ''' </summary>
        <DefaultValue(False), XField("Import_ID")>
        Public Import_ID As Boolean
        <DefaultValue(False), XField("System_ID")>
        Public System_ID As Boolean

    End Class

End Namespace
