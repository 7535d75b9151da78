' Declares the XML-serializable shapes used to pick and carry exported record fields. Each
' Selection class is a set of Boolean flags, one per export field, and the Data classes hold
' values as FieldData, strings, arrays or nested data. Flags carry an XField attribute with the
' export label, and nested groups carry an XGroup attribute giving an ExportNodeAlias, whether the
' group repeats, and the tag for repeated items. Since each selection flag is declared
' DefaultValue(False), XmlSerializer writes only the flags that are set. FieldData converts to and
' from String so callers can treat it as text.
Imports System.Runtime.CompilerServices

Imports Eltelix.PIA.RE7.ExportData
Imports System.ComponentModel
Imports System.Xml.Serialization

Namespace LO.Data
    ''' <summary>
    ''' Selection for a primary business record; member names cannot contain spaces, so each XField
    ''' string carries the spaced label, for example Contact_Type carries "Contact Type".
    ''' </summary>
    <XmlType([Namespace]:="urn:eltelix.RE7.XDATA")> _
    Public Class PrimaryBusinessSelection
        Inherits Selection


        ''' <summary>
        ''' DefaultValue(False) makes XmlSerializer leave out a flag that is still False, so only
        ''' requested fields appear in the serialized selection; every flag below follows the same
        ''' pattern.
        ''' </summary>
        <DefaultValue(False), XField("AddedBy")> _
        Public AddedBy As Boolean

        <DefaultValue(False), XField("ChangedBy")> _
        Public ChangedBy As Boolean


        <DefaultValue(False), XField("Contact Type")> _
        Public Contact_Type As Boolean


        <DefaultValue(False), XField("Date From")> _
        Public Date_From As Boolean


        <DefaultValue(False), XField("Date To")> _
        Public Date_To As Boolean


        <DefaultValue(False), XField("DateAdded")> _
        Public DateAdded As Boolean


        <DefaultValue(False), XField("DateChanged")> _
        Public DateChanged As Boolean


        <DefaultValue(False), XField("Do Not Mail")> _
        Public Do_Not_Mail As Boolean


        <DefaultValue(False), XField("Fiscal Year Starts")> _
        Public Fiscal_Year_Starts As Boolean


        <DefaultValue(False), XField("Hon Mem Acknowledge")> _
        Public Hon_Mem_Acknowledge As Boolean


        <DefaultValue(False), XField("Hon Mem Contact")> _
        Public Hon_Mem_Contact As Boolean


        <DefaultValue(False), XField("ID")> _
        Public ID As Boolean


        <DefaultValue(False), XField("Import_ID")> _
        Public Import_ID As Boolean


        <DefaultValue(False), XField("Inactive")> _
        Public Inactive As Boolean


        <DefaultValue(False), XField("Income")> _
        Public Income As Boolean


        <DefaultValue(False), XField("Industry")> _
        Public Industry As Boolean


        <DefaultValue(False), XField("Is Constituent")> _
        Public Is_Constituent As Boolean


        <DefaultValue(False), XField("Is Contact")> _
        Public Is_Contact As Boolean


        <DefaultValue(False), XField("Is Employee")> _
        Public Is_Employee As Boolean


        <DefaultValue(False), XField("Is Primary")> _
        Public Is_Primary As Boolean


        <DefaultValue(False), XField("Key Position")> _
        Public Key_Position As Boolean


        <DefaultValue(False), XField("Match Notes")> _
        Public Match_Notes As Boolean


        <DefaultValue(False), XField("Matching Factor")> _
        Public Matching_Factor As Boolean


        <DefaultValue(False), XField("Matching Gift Flag")> _
        Public Matching_Gift_Flag As Boolean


        <DefaultValue(False), XField("Max Match Annual")> _
        Public Max_Match_Annual As Boolean


        <DefaultValue(False), XField("Max Match Per Gift")> _
        Public Max_Match_Per_Gift As Boolean


        <DefaultValue(False), XField("Max Match Total")> _
        Public Max_Match_Total As Boolean


        <DefaultValue(False), XField("Min Match Annual")> _
        Public Min_Match_Annual As Boolean


        <DefaultValue(False), XField("Min Match Per Gift")> _
        Public Min_Match_Per_Gift As Boolean


        <DefaultValue(False), XField("Min Match Total")> _
        Public Min_Match_Total As Boolean


        <DefaultValue(False), XField("Notes")> _
        Public Notes As Boolean


        <DefaultValue(False), XField("Org Name")> _
        Public Org_Name As Boolean


        <DefaultValue(False), XField("Position")> _
        Public Position As Boolean


        <DefaultValue(False), XField("Primary phone")> _
        Public Primary_phone As Boolean


        <DefaultValue(False), XField("Print Org")> _
        Public Print_Org As Boolean


        <DefaultValue(False), XField("Print Position")> _
        Public Print_Position As Boolean


        <DefaultValue(False), XField("Profession")> _
        Public Profession As Boolean


        <DefaultValue(False), XField("Recip Relation Code")> _
        Public Recip_Relation_Code As Boolean


        <DefaultValue(False), XField("Reciprocal Type")> _
        Public Reciprocal_Type As Boolean


        <DefaultValue(False), XField("Reciprocate")> _
        Public Reciprocate As Boolean


        <DefaultValue(False), XField("Relation Code")> _
        Public Relation_Code As Boolean


        <DefaultValue(False), XField("Relationship Type")> _
        Public Relationship_Type As Boolean


        <DefaultValue(False), XField("Softcredit Gifts")> _
        Public Softcredit_Gifts As Boolean


        <DefaultValue(False), XField("Sort name")> _
        Public Sort_name As Boolean


        <DefaultValue(False), XField("System_ID")> _
        Public System_ID As Boolean


        ''' <summary>
        ''' Nested single group: the False argument marks it as not repeating, and the field stays
        ''' Nothing, which XmlSerializer omits, until a caller attaches an IndOrgAddressSelection.
        ''' </summary>
        <XGroup(ExportNodeAlias.xnaOrgAddress, False)> _
        Public _
  Address As IndOrgAddressSelection


        ''' <summary>
        ''' Group tagged ExportNodeAlias.xnaOrgAttributes; like Address it is left out of the XML
        ''' while Nothing.
        ''' </summary>
        <XGroup(ExportNodeAlias.xnaOrgAttributes, False)> _
        Public _
  Attributes As AttrSelection
    End Class
    ''' <summary>
    ''' Values for the address group chosen by IndOrgAddressSelection; fields are FieldData, so each
    ''' value serializes as element text with an optional selected attribute, and a field never
    ''' filled stays Nothing.
    ''' </summary>
    <XmlType([Namespace]:="urn:eltelix.RE7.XDATA")> _
    Public Class IndOrgAddressData
        Inherits XData


        Public Type As FieldData


        Public AddrBlock As FieldData


        Public Address As FieldData


        Public Addrline1 As FieldData


        Public Addrline2 As FieldData


        Public Addrline3 As FieldData


        Public Addrline4 As FieldData


        Public Addrline5 As FieldData


        Public City As FieldData


        Public CountryLongDescription As FieldData
        Public County As FieldData


        Public Import_ID As FieldData

        Public NZ_City As FieldData
        Public NZ_Suburb As FieldData
        Public Position As FieldData
        Public Send_mail_to_this_address As FieldData
        Public State As FieldData
        Public ZIP As FieldData
        ''' <summary>
        ''' One PhoneData per phone; the element type matches the "PhoneData" item tag on
        ''' IndOrgAddressSelection.Phones, and the array is Nothing when no phones were set.
        ''' </summary>
        Public Phones() As PhoneData
        ''' <summary>
        ''' Attribute values as an AttrData, which adds no members of its own to XData.
        ''' </summary>
        Public Attributes As AttrData


    End Class
    ''' <summary>
    ''' Field flags for the address group; the list matches AddressSelection except that this class
    ''' has no Preferred flag.
    ''' </summary>
    <XmlType([Namespace]:="urn:eltelix.RE7.XDATA")> _
    Public Class IndOrgAddressSelection
        Inherits Selection


        <DefaultValue(False), XField("Type")> _
        Public Type As Boolean


        <DefaultValue(False), XField("AddedBy")> _
        Public AddedBy As Boolean


        <DefaultValue(False), XField("AddrBlock")> _
        Public AddrBlock As Boolean


        <DefaultValue(False), XField("Address")> _
        Public Address As Boolean


        <DefaultValue(False), XField("Addrline1")> _
        Public Addrline1 As Boolean


        <DefaultValue(False), XField("Addrline2")> _
        Public Addrline2 As Boolean


        <DefaultValue(False), XField("Addrline3")> _
        Public Addrline3 As Boolean


        <DefaultValue(False), XField("Addrline4")> _
        Public Addrline4 As Boolean


        <DefaultValue(False), XField("Addrline5")> _
        Public Addrline5 As Boolean


        <DefaultValue(False), XField("CART")> _
        Public CART As Boolean


        <DefaultValue(False), XField("Certification Data")> _
        Public Certification_Data As Boolean


        <DefaultValue(False), XField("ChangedBy")> _
        Public ChangedBy As Boolean


        ''' <summary>
        ''' The label is "City~" with the trailing tilde, the same string AddressSelection uses for
        ''' its City flag.
        ''' </summary>
        <DefaultValue(False), XField("City~")> _
        Public City As Boolean


        <DefaultValue(False), XField("CountryLongDescription")> _
        Public CountryLongDescription As Boolean


        <DefaultValue(False), XField("CountryShortDescription")> _
        Public CountryShortDescription As Boolean


        <DefaultValue(False), XField("County")> _
        Public County As Boolean


        <DefaultValue(False), XField("Date From")> _
        Public Date_From As Boolean


        <DefaultValue(False), XField("Date To")> _
        Public Date_To As Boolean


        <DefaultValue(False), XField("DateAdded")> _
        Public DateAdded As Boolean


        <DefaultValue(False), XField("DateLastChanged")> _
        Public DateLastChanged As Boolean


        <DefaultValue(False), XField("DPC")> _
        Public DPC As Boolean


        <DefaultValue(False), XField("Import_ID")> _
        Public Import_ID As Boolean


        <DefaultValue(False), XField("Indicator")> _
        Public Indicator As Boolean


        <DefaultValue(False), XField("Info Source")> _
        Public Info_Source As Boolean


        <DefaultValue(False), XField("Linked")> _
        Public Linked As Boolean


        <DefaultValue(False), XField("LOT")> _
        Public LOT As Boolean


        <DefaultValue(False), XField("NZ City")> _
        Public NZ_City As Boolean


        <DefaultValue(False), XField("NZ Suburb")> _
        Public NZ_Suburb As Boolean


        <DefaultValue(False), XField("OrgName")> _
        Public OrgName As Boolean


        <DefaultValue(False), XField("Position")> _
        Public Position As Boolean


        <DefaultValue(False), XField("Print org name?")> _
        Public Print_org_name As Boolean


        <DefaultValue(False), XField("Print position?")> _
        Public Print_position As Boolean


        <DefaultValue(False), XField("Region")> _
        Public Region As Boolean


        <DefaultValue(False), XField("Seasonal")> _
        Public Seasonal As Boolean


        <DefaultValue(False), XField("Seasonal From")> _
        Public Seasonal_From As Boolean


        <DefaultValue(False), XField("Seasonal To")> _
        Public Seasonal_To As Boolean


        <DefaultValue(False), XField("Send mail to this address")> _
        Public Send_mail_to_this_address As Boolean


        <DefaultValue(False), XField("State")> _
        Public State As Boolean


        <DefaultValue(False), XField("System_ID")> _
        Public System_ID As Boolean


        <DefaultValue(False), XField("ZIP")> _
        Public ZIP As Boolean


        ''' <summary>
        ''' Repeating group: True marks it one-to-many and "PhoneData" is the tag for each item,
        ''' matching the PhoneData class and the element type of the Phones arrays in the address
        ''' data classes.
        ''' </summary>
        <XGroup(ExportNodeAlias.xnaPhone, True, "PhoneData")> _
        Public _
  Phones As PhoneSelection


        ''' <summary>
        ''' Single (False) group under alias xnaAddressAttributes, the same alias
        ''' AddressSelection.Attributes uses.
        ''' </summary>
        <XGroup(ExportNodeAlias.xnaAddressAttributes, False)> _
        Public _
  Attributes As AttrSelection

    End Class
    ''' <summary>
    ''' One phone entry; its fields are plain strings rather than FieldData, so selection is tracked
    ''' for the whole entry by Selected instead of per field.
    ''' </summary>
    <XmlType([Namespace]:="urn:eltelix.RE7.XDATA")> _
    Public Class PhoneData
        Inherits XData


        Public Import_ID As String


        Public Phone_number As String


        Public Phone_type As String


        Public System_ID As String

        ''' <summary>
        ''' Starts True and is declared DefaultValue(True), so XmlSerializer writes selected="false"
        ''' only for deselected entries, and an entry read back without the attribute keeps True
        ''' from the initializer.
        ''' </summary>
        <DefaultValue(True), XmlAttribute("selected")> _
      Public Selected As Boolean = True
    End Class
    ''' <summary>
    ''' Field flags for a phone entry; it derives from OneToManySelection, the base the one-to-many
    ''' Phones groups point at.
    ''' </summary>
    <XmlType([Namespace]:="urn:eltelix.RE7.XDATA")> _
    Public Class PhoneSelection
        Inherits OneToManySelection


        <DefaultValue(False), XField("Import_ID")> _
        Public Import_ID As Boolean


        <DefaultValue(False), XField("Phone number")> _
        Public Phone_number As Boolean


        <DefaultValue(False), XField("Phone type")> _
        Public Phone_type As Boolean


        <DefaultValue(False), XField("System_ID")> _
        Public System_ID As Boolean


    End Class
    ''' <summary>
    ''' Address values for a record: one preferred address plus an array of addresses, each an
    ''' AddressData.
    ''' </summary>
    <XmlType([Namespace]:="urn:eltelix.RE7.XDATA")> _
    Public Class MainAddressData
        Inherits XData


        Public Preferred_Address As AddressData


        ''' <summary>
        ''' Pairs with the "AddressData" item tag declared on MainAddressSelection.All_Addresses;
        ''' Nothing when no addresses were set.
        ''' </summary>
        Public All_Addresses() As AddressData
    End Class

    <XmlType([Namespace]:="urn:eltelix.RE7.XDATA")> _
    Public Class MainAddressSelection
        Inherits Selection


        ''' <summary>
        ''' Single group under alias xnaPreferredAddress.
        ''' </summary>
        <XGroup(ExportNodeAlias.xnaPreferredAddress, False)> _
        Public _
  Preferred_Address As AddressSelection


        ''' <summary>
        ''' Repeating group under alias xnaAlternateAddress; the True flag and "AddressData" tag
        ''' pair it with the AddressData array MainAddressData.All_Addresses.
        ''' </summary>
        <XGroup(ExportNodeAlias.xnaAlternateAddress, True, "AddressData")> _
        Public _
  All_Addresses As AddressSelection
    End Class
    ''' <summary>
    ''' Values for one address; compared with IndOrgAddressData it has no Position field but adds
    ''' CountryShortDescription, OrgName, Preferred and Region, plus two plain-string email fields
    ''' that, not being FieldData, carry no selected attribute.
    ''' </summary>
    <XmlType([Namespace]:="urn:eltelix.RE7.XDATA")> _
    Public Class AddressData
        Inherits XData


        Public Type As FieldData


        Public AddrBlock As FieldData


        Public Address As FieldData


        Public Addrline1 As FieldData


        Public Addrline2 As FieldData


        Public Addrline3 As FieldData


        Public Addrline4 As FieldData


        Public Addrline5 As FieldData


        Public City As FieldData


        Public CountryLongDescription As FieldData


        Public CountryShortDescription As FieldData


        Public County As FieldData


        Public Import_ID As FieldData


        Public NZ_City As FieldData


        Public NZ_Suburb As FieldData


        Public OrgName As FieldData


        Public Preferred As FieldData


        Public Region As FieldData


        Public Send_mail_to_this_address As FieldData


        Public State As FieldData


        Public ZIP As FieldData


        ''' <summary>
        ''' Phone entries for this address, Nothing until assigned.
        ''' </summary>
        Public Phones() As PhoneData


        Public Attributes As AttrData

        ''' <summary>
        ''' Gets or sets the original email address of the address
        ''' </summary>
        Public OriginalEmailAddress As String

        ''' <summary>
        ''' Gets or sets the original Status of the email address. 
        ''' </summary>
        Public OriginalEmailStatus As String

    End Class
    ''' <summary>
    ''' Field flags for AddressData; the labels match IndOrgAddressSelection plus Preferred, and
    ''' City again uses "City~".
    ''' </summary>
    <XmlType([Namespace]:="urn:eltelix.RE7.XDATA")> _
    Public Class AddressSelection
        Inherits Selection


        <DefaultValue(False), XField("Type")> _
        Public Type As Boolean


        <DefaultValue(False), XField("AddedBy")> _
        Public AddedBy As Boolean


        <DefaultValue(False), XField("AddrBlock")> _
        Public AddrBlock As Boolean


        <DefaultValue(False), XField("Address")> _
        Public Address As Boolean


        <DefaultValue(False), XField("Addrline1")> _
        Public Addrline1 As Boolean


        <DefaultValue(False), XField("Addrline2")> _
        Public Addrline2 As Boolean


        <DefaultValue(False), XField("Addrline3")> _
        Public Addrline3 As Boolean


        <DefaultValue(False), XField("Addrline4")> _
        Public Addrline4 As Boolean


        <DefaultValue(False), XField("Addrline5")> _
        Public Addrline5 As Boolean


        <DefaultValue(False), XField("CART")> _
        Public CART As Boolean


        <DefaultValue(False), XField("Certification Data")> _
        Public Certification_Data As Boolean


        <DefaultValue(False), XField("ChangedBy")> _
        Public ChangedBy As Boolean


        <DefaultValue(False), XField("City~")> _
        Public City As Boolean


        <DefaultValue(False), XField("CountryLongDescription")> _
        Public CountryLongDescription As Boolean


        <DefaultValue(False), XField("CountryShortDescription")> _
        Public CountryShortDescription As Boolean


        <DefaultValue(False), XField("County")> _
        Public County As Boolean


        <DefaultValue(False), XField("Date From")> _
        Public Date_From As Boolean


        <DefaultValue(False), XField("Date To")> _
        Public Date_To As Boolean


        <DefaultValue(False), XField("DateAdded")> _
        Public DateAdded As Boolean


        <DefaultValue(False), XField("DateLastChanged")> _
        Public DateLastChanged As Boolean


        <DefaultValue(False), XField("DPC")> _
        Public DPC As Boolean


        <DefaultValue(False), XField("Import_ID")> _
        Public Import_ID As Boolean


        <DefaultValue(False), XField("Indicator")> _
        Public Indicator As Boolean


        <DefaultValue(False), XField("Info Source")> _
        Public Info_Source As Boolean


        <DefaultValue(False), XField("Linked")> _
        Public Linked As Boolean


        <DefaultValue(False), XField("LOT")> _
        Public LOT As Boolean


        <DefaultValue(False), XField("NZ City")> _
        Public NZ_City As Boolean


        <DefaultValue(False), XField("NZ Suburb")> _
        Public NZ_Suburb As Boolean


        <DefaultValue(False), XField("OrgName")> _
        Public OrgName As Boolean


        <DefaultValue(False), XField("Position")> _
        Public Position As Boolean


        ''' <summary>
        ''' The one flag present here and absent from IndOrgAddressSelection.
        ''' </summary>
        <DefaultValue(False), XField("Preferred")> _
        Public Preferred As Boolean


        <DefaultValue(False), XField("Print org name?")> _
        Public Print_org_name As Boolean


        <DefaultValue(False), XField("Print position?")> _
        Public Print_position As Boolean


        <DefaultValue(False), XField("Region")> _
        Public Region As Boolean


        <DefaultValue(False), XField("Seasonal")> _
        Public Seasonal As Boolean


        <DefaultValue(False), XField("Seasonal From")> _
        Public Seasonal_From As Boolean


        <DefaultValue(False), XField("Seasonal To")> _
        Public Seasonal_To As Boolean


        <DefaultValue(False), XField("Send mail to this address")> _
        Public Send_mail_to_this_address As Boolean


        <DefaultValue(False), XField("State")> _
        Public State As Boolean


        <DefaultValue(False), XField("System_ID")> _
        Public System_ID As Boolean


        <DefaultValue(False), XField("ZIP")> _
        Public ZIP As Boolean


        ''' <summary>
        ''' Same one-to-many phone group and "PhoneData" item tag as IndOrgAddressSelection.Phones.
        ''' </summary>
        <XGroup(ExportNodeAlias.xnaPhone, True, "PhoneData")> _
        Public _
  Phones As PhoneSelection


        <XGroup(ExportNodeAlias.xnaAddressAttributes, False)> _
        Public _
  Attributes As AttrSelection
    End Class
    ''' <summary>
    ''' Values for the primary addressee and salutation, paired with MainAddrSalSelection whose
    ''' labels are "Primary Addressee" and "Primary Salutation".
    ''' </summary>
    <XmlType([Namespace]:="urn:eltelix.RE7.XDATA")> _
    Public Class MainAddrSalData
        Inherits XData


        Public PrimaryAddressee As FieldData


        Public PrimarySalutation As FieldData
    End Class
    <XmlType([Namespace]:="urn:eltelix.RE7.XDATA")> _
    Public Class MainAddrSalSelection
        Inherits Selection


        <DefaultValue(False), XField("Primary Addressee")> _
        Public PrimaryAddressee As Boolean


        <DefaultValue(False), XField("Primary Salutation")> _
        Public PrimarySalutation As Boolean

    End Class
    ''' <summary>
    ''' Declares no members of its own, so it carries only what XData provides; no XmlType namespace
    ''' is set on it.
    ''' </summary>
    Public Class AttrData
        Inherits XData


    End Class
    ''' <summary>
    ''' Plain class, not derived from XData and without an XmlType namespace; Value is FieldData,
    ''' Comments and ISO4217 are strings, and the ids and Sequence are integers that default to
    ''' zero.
    ''' </summary>
    Public Class AttributeData


        Public AttributeTypeID As Integer
        Public AttributeDataType As Integer

        Public Value As FieldData

        Public Comments As String

        Public Sequence As Integer
        Public System_ID As Integer

        Public ISO4217 As String

    End Class
    ''' <summary>
    ''' Attribute group selection; it derives from OneToManySelection and declares no flags of its
    ''' own.
    ''' </summary>
    Public Class AttrSelection
        Inherits OneToManySelection

        ''' <summary>
        ''' Composes nested selections in code: a BioSelection is assigned to the Biographical group
        ''' of a ConstitSelection and its first and last name flags are set to True; nothing is
        ''' returned or stored.
        ''' </summary>
        Sub Test()
            Dim sel As New ConstitSelection
            Dim sel2 As New BioSelection
            sel.Biographical = sel2
            sel2.First_Name = True
            sel2.Last_Name = True
        End Sub

    End Class
    ''' <summary>
    ''' Result of an automatic match; ConstituentIDs is never created here and stays Nothing until
    ''' assigned.
    ''' </summary>
    <XmlType([Namespace]:="urn:eltelix.RE7.XDATA")> _
    Public Class AutoMatchData
        Inherits XData


        Public MatchID As Integer


        Public ConstituentIDs As List(Of Integer)


        Public DuplicatesFound As Boolean
    End Class
    ''' <summary>
    ''' One exported value: text plus a selected marker, with conversions so callers can use it
    ''' where a String is expected.
    ''' </summary>
    <XmlType([Namespace]:="urn:eltelix.RE7.XDATA")> _
    Public Class FieldData
        Inherits XData


        'Selected is only used in Export, When responses get deserialized, they're assumed Selected
        'if selected is true, it is exported with the rest of the Data.  Otherwise it is ignored
        'This attribute is used to bypass the need to create custom serializers
        <DefaultValue(True), XmlAttribute("selected")> _
        Public Selected As Boolean = True


        ''' <summary>
        ''' XmlText writes the value as the element's text content; it starts as String.Empty, not
        ''' Nothing.
        ''' </summary>
        <XmlText()> _
        Public Value As String = String.Empty
        ''' <summary>
        ''' Used to map a FieldData object to its value.  Not used for data storage.
        ''' This function allows you to treat a FieldData object as if it were a string.
        ''' Returns the FieldData's Value, or an empty string if the Value is Nothing.
        ''' </summary>
        Public Shared Widening Operator CType(ByVal data As FieldData) As String
            ' A Nothing FieldData yields String.Empty, so text can be read from fields never
            ' filled, for example Dim s As String = address.City with City Nothing gives "".
            If data Is Nothing Then Return String.Empty
            Return data.Value
        End Operator
        ''' <summary>
        ''' Used to map a string to a FieldData object.  Not used for data storage.  This
        ''' function allows you to treat a string as if it were a FieldData.
        ''' </summary>
        Public Shared Narrowing Operator CType(ByVal val As String) As FieldData
            ' Being Narrowing, this needs an explicit CType under Option Strict On; the new object
            ' keeps Selected = True from its initializer, so CType("abc", FieldData) is a selected
            ' field with text "abc".
            Return New FieldData With {
                .Value = val
            }
        End Operator
        ''' <summary>
        ''' Used to validate the result of a FieldData object to its value.  Not used for data storage.
        ''' Returns the FieldData's Value, or an empty string if the Value is Nothing.
        ''' </summary>
        Public Shared Function ParseFieldData(fieldData As FieldData) As String
            ' Same result as the widening CType, callable by name: a Nothing argument gives
            ' String.Empty, otherwise Value.
            If (fieldData Is Nothing) Then
                Return String.Empty
            End If
            Return fieldData.Value
        End Function
    End Class
''' <summary>
''' Attribute, allowed only on fields, that holds the export label for a selection flag.
''' </summary>
<AttributeUsage(AttributeTargets.Field)> _
  Public Class XFieldAttribute
        Inherits System.Attribute


        Public Name As String
        Sub New(ByVal sName As String)
            Name = sName
        End Sub
        ''' <summary>
        ''' Leaves Name as Nothing.
        ''' </summary>
        Sub New()
        End Sub
    End Class
    ''' <summary>
    ''' Marks a selection field as a nested group, holding its aliases, whether it repeats, and the
    ''' item tag for repeated groups.
    ''' </summary>
    <AttributeUsage(AttributeTargets.Field), CLSCompliant(False)> _
    Public Class XGroupAttribute
        Inherits Attribute


        Public IsOneToMany As Boolean
        Public ManyTag As String


        Public Aliases() As Integer


        ''' <summary>
        ''' Not set by either constructor, so it is 0 unless given as a named argument where the
        ''' attribute is applied.
        ''' </summary>
        Public Secondary As Integer
        ''' <summary>
        ''' Puts iAlias in slot 0 of Aliases with zeros elsewhere; for example
        ''' XGroup(ExportNodeAlias.xnaPhone, True, "PhoneData") gives Aliases {xnaPhone, 0, 0, 0,
        ''' 0}, IsOneToMany True and ManyTag "PhoneData", while single groups keep ManyTag "".
        ''' </summary>
        Sub New(ByVal iAlias As ExportNodeAlias, Optional ByVal bIsOneToMany As Boolean = False, Optional ByVal sManyTag As String = "")
            Aliases = InternalAliases(iAlias, 0, 0, 0, 0)
            IsOneToMany = bIsOneToMany
            ManyTag = sManyTag
        End Sub
        Sub New()
            ' All five aliases are 0, IsOneToMany is False and ManyTag stays Nothing, not the ""
            ' the other constructor defaults to.
            Aliases = InternalAliases(0, 0, 0, 0, 0)
        End Sub
        ''' <summary>
        ''' Packs the five values into an array in parameter order, so REAlias is index 0 and
        ''' iStudentAlias index 4.
        ''' </summary>
        Private Function InternalAliases(ByVal REAlias As Integer, ByVal iApplicantAlias As Integer, ByVal iFacultyAlias As Integer, ByVal iIndividualAlias As Integer, ByVal iStudentAlias As Integer) As Integer()
            Return New Integer() {REAlias, iApplicantAlias, iFacultyAlias, iIndividualAlias, iStudentAlias}
        End Function
    End Class

End Namespace
