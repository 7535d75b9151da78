' Carries the same event fields as teamraiserCreateRecord plus frId, as String properties over
' private fields with no logic between them, for XmlSerializer to write or read in declaration
' order. Two attribute choices differ from the create record. eventTitle is nullable, so Nothing
' becomes nil instead of being left out, and frId is a schema integer without IsNullable, so
' Nothing omits it. Every other property keeps the same mapping as in the create record, and the
' members can be set in any order.
Option Strict Off
Option Explicit On

Imports System
Imports System.CodeDom.Compiler
Imports System.ComponentModel
Imports System.Diagnostics
Imports System.Xml.Serialization


''' <summary>
''' The namespace and serialization attributes match the create record, so the two types share one
''' XML namespace.
''' </summary>
<GeneratedCodeAttribute("xsd", "4.0.30319.33440"),  _
 SerializableAttribute(),  _
 DebuggerStepThroughAttribute(),  _
 DesignerCategoryAttribute("code"),  _
 XmlTypeAttribute([Namespace]:="http://convio.com/crm/v1.0")>  _
Public Class teamraiserUpdateRecord
    
    ''' <summary>
    ''' All 47 backing fields are Strings that start as Nothing. That is one more field than the
    ''' create record, the extra one being frId.
    ''' </summary>
    Private eventTitleField As String
    
    Private eventUserTitleField As String
    
    Private eventDateField As String
    
    Private eventDateMonthField As String
    
    Private eventDateDayField As String
    
    Private eventDateYearField As String
    
    Private eventLocationStateField As String
    
    Private eventLocationCityField As String
    
    Private eventLocationCountryField As String
    
    Private eventLocationCountyField As String
    
    Private eventLocationRegionField As String
    
    Private eventLocationAreaField As String
    
    Private eventLocationField As String
    
    Private eventLocationStreet1Field As String
    
    Private eventLocationZipField As String
    
    Private eventLocalOfficeAttnField As String
    
    Private eventLocalOfficeStreet1Field As String
    
    Private eventLocalOfficeStreet2Field As String
    
    Private eventLocalOfficeCityField As String
    
    Private eventLocalOfficeStateField As String
    
    Private eventLocalOfficeZipField As String
    
    Private eventScheduleField As String
    
    Private fundraisingCampaignField As String
    
    Private fundraisingFormField As String
    
    Private eventCategoryField As String
    
    Private eventInterestField As String
    
    Private mapLinkField As String
    
    Private coordinatorNameField As String
    
    Private coordinatorPhoneField As String
    
    Private coordinatorEmailField As String
    
    Private sponsor1Field As String
    
    Private sponsor2Field As String
    
    Private sponsor3Field As String
    
    Private sponsor4Field As String
    
    Private sponsor5Field As String
    
    Private prevFrIdField As String
    
    Private classificationIdField As String
    
    Private fiscalYearField As String
    
    Private localeField As String
    
    Private publicEventTypeField As String
    
    Private eventStatusField As String
    
    ''' <summary>
    ''' frIdField is the only field here without a counterpart in teamraiserCreateRecord.
    ''' </summary>
    Private frIdField As String
    
    Private classificationId2Field As String
    
    Private leadFrIdField As String
    
    Private affiliateTypeIdField As String
    
    Private redirectURLField As String
    
    Private descriptionField As String
    
    ''' <summary>
    ''' eventTitle is nullable here, unlike in the create record, so a Nothing title produces a nil
    ''' element rather than no element.
    ''' </summary>
    <XmlElement(IsNullable:=true)>  _
    Public Property eventTitle() As String
        Get
            Return Me.eventTitleField
        End Get
        Set
            Me.eventTitleField = value
        End Set
    End Property
    
    <XmlElement(IsNullable:=true)>  _
    Public Property eventUserTitle() As String
        Get
            Return Me.eventUserTitleField
        End Get
        Set
            Me.eventUserTitleField = value
        End Set
    End Property
    
    ''' <summary>
    ''' The free-text date sits alongside the separate integer parts, and nothing here keeps the two
    ''' forms consistent.
    ''' </summary>
    <XmlElement(IsNullable:=true)>  _
    Public Property eventDate() As String
        Get
            Return Me.eventDateField
        End Get
        Set
            Me.eventDateField = value
        End Set
    End Property
    
    ''' <summary>
    ''' This is a schema integer without IsNullable, so Nothing omits the element while a value such
    ''' as "11" is written as that text.
    ''' </summary>
    <XmlElement(DataType:="integer")>  _
    Public Property eventDateMonth() As String
        Get
            Return Me.eventDateMonthField
        End Get
        Set
            Me.eventDateMonthField = value
        End Set
    End Property
    
    ''' <summary>
    ''' The day part, like the month part, is omitted when Nothing and is not checked against the
    ''' month or year.
    ''' </summary>
    <XmlElement(DataType:="integer")>  _
    Public Property eventDateDay() As String
        Get
            Return Me.eventDateDayField
        End Get
        Set
            Me.eventDateDayField = value
        End Set
    End Property
    
    ''' <summary>
    ''' The year part is the last of the three date-part members whose Nothing value leaves the
    ''' element out.
    ''' </summary>
    <XmlElement(DataType:="integer")>  _
    Public Property eventDateYear() As String
        Get
            Return Me.eventDateYearField
        End Get
        Set
            Me.eventDateYearField = value
        End Set
    End Property
    
    ''' <summary>
    ''' The location strings through eventLocationZip are nullable. Nothing writes nil and an empty
    ''' string writes an empty element.
    ''' </summary>
    <XmlElement(IsNullable:=true)>  _
    Public Property eventLocationState() As String
        Get
            Return Me.eventLocationStateField
        End Get
        Set
            Me.eventLocationStateField = value
        End Set
    End Property
    
    <XmlElement(IsNullable:=true)>  _
    Public Property eventLocationCity() As String
        Get
            Return Me.eventLocationCityField
        End Get
        Set
            Me.eventLocationCityField = value
        End Set
    End Property
    
    <XmlElement(IsNullable:=true)>  _
    Public Property eventLocationCountry() As String
        Get
            Return Me.eventLocationCountryField
        End Get
        Set
            Me.eventLocationCountryField = value
        End Set
    End Property
    
    <XmlElement(IsNullable:=true)>  _
    Public Property eventLocationCounty() As String
        Get
            Return Me.eventLocationCountyField
        End Get
        Set
            Me.eventLocationCountyField = value
        End Set
    End Property
    
    <XmlElement(IsNullable:=true)>  _
    Public Property eventLocationRegion() As String
        Get
            Return Me.eventLocationRegionField
        End Get
        Set
            Me.eventLocationRegionField = value
        End Set
    End Property
    
    <XmlElement(IsNullable:=true)>  _
    Public Property eventLocationArea() As String
        Get
            Return Me.eventLocationAreaField
        End Get
        Set
            Me.eventLocationAreaField = value
        End Set
    End Property
    
    <XmlElement(IsNullable:=true)>  _
    Public Property eventLocation() As String
        Get
            Return Me.eventLocationField
        End Get
        Set
            Me.eventLocationField = value
        End Set
    End Property
    
    <XmlElement(IsNullable:=true)>  _
    Public Property eventLocationStreet1() As String
        Get
            Return Me.eventLocationStreet1Field
        End Get
        Set
            Me.eventLocationStreet1Field = value
        End Set
    End Property
    
    <XmlElement(IsNullable:=true)>  _
    Public Property eventLocationZip() As String
        Get
            Return Me.eventLocationZipField
        End Get
        Set
            Me.eventLocationZipField = value
        End Set
    End Property
    
    ''' <summary>
    ''' The local office strings through eventLocalOfficeZip are a group independent from the event
    ''' location strings above.
    ''' </summary>
    <XmlElement(IsNullable:=true)>  _
    Public Property eventLocalOfficeAttn() As String
        Get
            Return Me.eventLocalOfficeAttnField
        End Get
        Set
            Me.eventLocalOfficeAttnField = value
        End Set
    End Property
    
    <XmlElement(IsNullable:=true)>  _
    Public Property eventLocalOfficeStreet1() As String
        Get
            Return Me.eventLocalOfficeStreet1Field
        End Get
        Set
            Me.eventLocalOfficeStreet1Field = value
        End Set
    End Property
    
    <XmlElement(IsNullable:=true)>  _
    Public Property eventLocalOfficeStreet2() As String
        Get
            Return Me.eventLocalOfficeStreet2Field
        End Get
        Set
            Me.eventLocalOfficeStreet2Field = value
        End Set
    End Property
    
    <XmlElement(IsNullable:=true)>  _
    Public Property eventLocalOfficeCity() As String
        Get
            Return Me.eventLocalOfficeCityField
        End Get
        Set
            Me.eventLocalOfficeCityField = value
        End Set
    End Property
    
    <XmlElement(IsNullable:=true)>  _
    Public Property eventLocalOfficeState() As String
        Get
            Return Me.eventLocalOfficeStateField
        End Get
        Set
            Me.eventLocalOfficeStateField = value
        End Set
    End Property
    
    <XmlElement(IsNullable:=true)>  _
    Public Property eventLocalOfficeZip() As String
        Get
            Return Me.eventLocalOfficeZipField
        End Get
        Set
            Me.eventLocalOfficeZipField = value
        End Set
    End Property
    
    ''' <summary>
    ''' The schedule text is passed through unchanged.
    ''' </summary>
    <XmlElement(IsNullable:=true)>  _
    Public Property eventSchedule() As String
        Get
            Return Me.eventScheduleField
        End Get
        Set
            Me.eventScheduleField = value
        End Set
    End Property
    
    ''' <summary>
    ''' This is an integer in the schema but text here. Nothing gives a nil element, and any
    ''' non-numeric text is not rejected by this class.
    ''' </summary>
    <XmlElement(DataType:="integer", IsNullable:=true)>  _
    Public Property fundraisingCampaign() As String
        Get
            Return Me.fundraisingCampaignField
        End Get
        Set
            Me.fundraisingCampaignField = value
        End Set
    End Property
    
    ''' <summary>
    ''' fundraisingForm uses the same nullable integer-as-text mapping as fundraisingCampaign.
    ''' </summary>
    <XmlElement(DataType:="integer", IsNullable:=true)>  _
    Public Property fundraisingForm() As String
        Get
            Return Me.fundraisingFormField
        End Get
        Set
            Me.fundraisingFormField = value
        End Set
    End Property
    
    <XmlElement(IsNullable:=true)>  _
    Public Property eventCategory() As String
        Get
            Return Me.eventCategoryField
        End Get
        Set
            Me.eventCategoryField = value
        End Set
    End Property
    
    <XmlElement(IsNullable:=true)>  _
    Public Property eventInterest() As String
        Get
            Return Me.eventInterestField
        End Get
        Set
            Me.eventInterestField = value
        End Set
    End Property
    
    ''' <summary>
    ''' The map link is written as plain text with no URL check.
    ''' </summary>
    <XmlElement(IsNullable:=true)>  _
    Public Property mapLink() As String
        Get
            Return Me.mapLinkField
        End Get
        Set
            Me.mapLinkField = value
        End Set
    End Property
    
    ''' <summary>
    ''' The coordinator name, phone and email are separate nullable elements with no format checks.
    ''' </summary>
    <XmlElement(IsNullable:=true)>  _
    Public Property coordinatorName() As String
        Get
            Return Me.coordinatorNameField
        End Get
        Set
            Me.coordinatorNameField = value
        End Set
    End Property
    
    <XmlElement(IsNullable:=true)>  _
    Public Property coordinatorPhone() As String
        Get
            Return Me.coordinatorPhoneField
        End Get
        Set
            Me.coordinatorPhoneField = value
        End Set
    End Property
    
    <XmlElement(IsNullable:=true)>  _
    Public Property coordinatorEmail() As String
        Get
            Return Me.coordinatorEmailField
        End Get
        Set
            Me.coordinatorEmailField = value
        End Set
    End Property
    
    ''' <summary>
    ''' The five sponsor slots are separate nullable elements. Any slot left Nothing is still
    ''' written, as nil, between the filled ones.
    ''' </summary>
    <XmlElement(IsNullable:=true)>  _
    Public Property sponsor1() As String
        Get
            Return Me.sponsor1Field
        End Get
        Set
            Me.sponsor1Field = value
        End Set
    End Property
    
    <XmlElement(IsNullable:=true)>  _
    Public Property sponsor2() As String
        Get
            Return Me.sponsor2Field
        End Get
        Set
            Me.sponsor2Field = value
        End Set
    End Property
    
    <XmlElement(IsNullable:=true)>  _
    Public Property sponsor3() As String
        Get
            Return Me.sponsor3Field
        End Get
        Set
            Me.sponsor3Field = value
        End Set
    End Property
    
    <XmlElement(IsNullable:=true)>  _
    Public Property sponsor4() As String
        Get
            Return Me.sponsor4Field
        End Get
        Set
            Me.sponsor4Field = value
        End Set
    End Property
    
    <XmlElement(IsNullable:=true)>  _
    Public Property sponsor5() As String
        Get
            Return Me.sponsor5Field
        End Get
        Set
            Me.sponsor5Field = value
        End Set
    End Property
    
    ''' <summary>
    ''' prevFrId is a plain string element, while frId below is typed as a schema integer.
    ''' </summary>
    <XmlElement(IsNullable:=true)>  _
    Public Property prevFrId() As String
        Get
            Return Me.prevFrIdField
        End Get
        Set
            Me.prevFrIdField = value
        End Set
    End Property
    
    <XmlElement(IsNullable:=true)>  _
    Public Property classificationId() As String
        Get
            Return Me.classificationIdField
        End Get
        Set
            Me.classificationIdField = value
        End Set
    End Property
    
    ''' <summary>
    ''' The fiscal year is held as nullable integer text.
    ''' </summary>
    <XmlElement(DataType:="integer", IsNullable:=true)>  _
    Public Property fiscalYear() As String
        Get
            Return Me.fiscalYearField
        End Get
        Set
            Me.fiscalYearField = value
        End Set
    End Property
    
    <XmlElement(IsNullable:=true)>  _
    Public Property locale() As String
        Get
            Return Me.localeField
        End Get
        Set
            Me.localeField = value
        End Set
    End Property
    
    <XmlElement(IsNullable:=true)>  _
    Public Property publicEventType() As String
        Get
            Return Me.publicEventTypeField
        End Get
        Set
            Me.publicEventTypeField = value
        End Set
    End Property
    
    ''' <summary>
    ''' The status code is held as nullable integer text rather than an enum, so any value passes
    ''' through.
    ''' </summary>
    <XmlElement(DataType:="integer", IsNullable:=true)>  _
    Public Property eventStatus() As String
        Get
            Return Me.eventStatusField
        End Get
        Set
            Me.eventStatusField = value
        End Set
    End Property
    
    ''' <summary>
    ''' frId is written between eventStatus and classificationId2 because of where it is declared.
    ''' It is a schema integer without IsNullable, so Nothing omits it and "1001" is sent as that
    ''' text.
    ''' </summary>
    <XmlElement(DataType:="integer")>  _
    Public Property frId() As String
        Get
            Return Me.frIdField
        End Get
        Set
            Me.frIdField = value
        End Set
    End Property
    
    ''' <summary>
    ''' The second classification field is independent of classificationId.
    ''' </summary>
    <XmlElement(IsNullable:=true)>  _
    Public Property classificationId2() As String
        Get
            Return Me.classificationId2Field
        End Get
        Set
            Me.classificationId2Field = value
        End Set
    End Property
    
    ''' <summary>
    ''' leadFrId is a plain nullable string, unlike frId, so no integer typing is declared for it.
    ''' </summary>
    <XmlElement(IsNullable:=true)>  _
    Public Property leadFrId() As String
        Get
            Return Me.leadFrIdField
        End Get
        Set
            Me.leadFrIdField = value
        End Set
    End Property
    
    ''' <summary>
    ''' affiliateTypeId uses the same nullable integer-as-text mapping as fiscalYear and
    ''' eventStatus.
    ''' </summary>
    <XmlElement(DataType:="integer", IsNullable:=true)>  _
    Public Property affiliateTypeId() As String
        Get
            Return Me.affiliateTypeIdField
        End Get
        Set
            Me.affiliateTypeIdField = value
        End Set
    End Property
    
    ''' <summary>
    ''' The redirect target is written as plain text without a check of its form.
    ''' </summary>
    <XmlElement(IsNullable:=true)>  _
    Public Property redirectURL() As String
        Get
            Return Me.redirectURLField
        End Get
        Set
            Me.redirectURLField = value
        End Set
    End Property
    
    ''' <summary>
    ''' This is the last element of the update record; Nothing is written as a nil element.
    ''' </summary>
    <XmlElement(IsNullable:=true)>  _
    Public Property description() As String
        Get
            Return Me.descriptionField
        End Get
        Set
            Me.descriptionField = value
        End Set
    End Property
End Class
