' Holds one primary registration body as a plain data object that XmlSerializer maps to and from
' XML elements in a fixed XML namespace, on top of the members inherited from
' registrationDocumentBody. Each public property only reads or writes its own private backing
' field, with no checks, conversions or links to other members. The one rule spanning members is
' the pairing of each Nullable value with its ...Specified flag. XmlSerializer writes the value
' only when the flag is True and sets the flag when it reads the element, so callers must set both
' before serializing.
Option Strict Off
Option Explicit On

Imports System
Imports System.CodeDom.Compiler
Imports System.ComponentModel
Imports System.Diagnostics
Imports System.Xml.Serialization


''' <summary>
''' Serializable lets runtime serialization copy the private backing fields, DebuggerStepThrough
''' makes the debugger step over the one-line accessors, DesignerCategory code stops the designer
''' from opening the class as a component, and XmlType places the type in the same XML namespace as
''' the two record classes.
''' </summary>
<GeneratedCodeAttribute("xsd", "4.0.30319.33440"),  _
 SerializableAttribute(),  _
 DebuggerStepThroughAttribute(),  _
 DesignerCategoryAttribute("code"),  _
 XmlTypeAttribute([Namespace]:="http://convio.com/crm/v1.0")>  _
Public Class primaryRegistrationDocumentBody
    Inherits registrationDocumentBody
    
    ''' <summary>
    ''' Backing fields start as Nothing or False. A freshly created object therefore serializes
    ''' every IsNullable element as nil, leaves out emailOptIn and mailOptIn, and leaves out the
    ''' five Nullable values because their flags are False.
    ''' </summary>
    Private additionalGiftField As registrationDocumentAdditionalGift
    
    Private emailOptInField As registrationDocumentBooleanField
    
    Private mailOptInField As registrationDocumentBooleanField
    
    Private emergencyContactNameField As registrationDocumentStringField
    
    Private emergencyContactPhoneNumberField As registrationDocumentStringField
    
    Private honoreeTitleField As String
    
    Private honoreeFirstNameField As String
    
    Private honoreeMiddleNameField As String
    
    Private honoreeLastNameField As String
    
    Private honoreeEmailField As String
    
    Private honoreeStreet1Field As String
    
    Private honoreeStreet2Field As String
    
    Private honoreeStreet3Field As String
    
    Private honoreeCityField As String
    
    Private honoreeStateProvField As String
    
    Private honoreeCountyField As String
    
    Private honoreePostalCodeField As String
    
    Private honoreeCountryField As String
    
    Private honoreeRelationshipField As String
    
    ''' <summary>
    ''' The Nullable holds the value and the flag below it decides whether the element appears at
    ''' all. A Nothing value with the flag True still produces a nil element.
    ''' </summary>
    Private honoreeDeceasedField As System.Nullable(Of Boolean)
    
    Private honoreeDeceasedFieldSpecified As Boolean
    
    Private giftNotificationField As System.Nullable(Of Boolean)
    
    Private giftNotificationFieldSpecified As Boolean
    
    Private emailFormatField As System.Nullable(Of emailFormat)
    
    Private emailFormatFieldSpecified As Boolean
    
    Private registrationDateField As System.Nullable(Of Date)
    
    Private registrationDateFieldSpecified As Boolean
    
    Private checkInStatusField As System.Nullable(Of checkInStatus)
    
    Private checkInStatusFieldSpecified As Boolean
    
    Private flowStepField As String
    
    Private raceNumberField As String
    
    ''' <summary>
    ''' IsNullable makes a Nothing value come out as an empty element marked xsi:nil instead of
    ''' being left out. Reading such an element back gives Nothing.
    ''' </summary>
    <XmlElement(IsNullable:=true)>  _
    Public Property additionalGift() As registrationDocumentAdditionalGift
        Get
            Return Me.additionalGiftField
        End Get
        Set
            Me.additionalGiftField = value
        End Set
    End Property
    
    ''' <summary>
    ''' This property has no IsNullable, unlike its neighbours, so a Nothing value drops the element
    ''' from the XML rather than writing nil; mailOptIn behaves the same way.
    ''' </summary>
    Public Property emailOptIn() As registrationDocumentBooleanField
        Get
            Return Me.emailOptInField
        End Get
        Set
            Me.emailOptInField = value
        End Set
    End Property
    
    Public Property mailOptIn() As registrationDocumentBooleanField
        Get
            Return Me.mailOptInField
        End Get
        Set
            Me.mailOptInField = value
        End Set
    End Property
    
    <XmlElement(IsNullable:=true)>  _
    Public Property emergencyContactName() As registrationDocumentStringField
        Get
            Return Me.emergencyContactNameField
        End Get
        Set
            Me.emergencyContactNameField = value
        End Set
    End Property
    
    <XmlElement(IsNullable:=true)>  _
    Public Property emergencyContactPhoneNumber() As registrationDocumentStringField
        Get
            Return Me.emergencyContactPhoneNumberField
        End Get
        Set
            Me.emergencyContactPhoneNumberField = value
        End Set
    End Property
    
    ''' <summary>
    ''' The honoree strings from here through honoreeRelationship share one rule: Nothing becomes a
    ''' nil element while an empty string becomes an empty element without nil, so the two are not
    ''' interchangeable in the output.
    ''' </summary>
    <XmlElement(IsNullable:=true)>  _
    Public Property honoreeTitle() As String
        Get
            Return Me.honoreeTitleField
        End Get
        Set
            Me.honoreeTitleField = value
        End Set
    End Property
    
    <XmlElement(IsNullable:=true)>  _
    Public Property honoreeFirstName() As String
        Get
            Return Me.honoreeFirstNameField
        End Get
        Set
            Me.honoreeFirstNameField = value
        End Set
    End Property
    
    <XmlElement(IsNullable:=true)>  _
    Public Property honoreeMiddleName() As String
        Get
            Return Me.honoreeMiddleNameField
        End Get
        Set
            Me.honoreeMiddleNameField = value
        End Set
    End Property
    
    <XmlElement(IsNullable:=true)>  _
    Public Property honoreeLastName() As String
        Get
            Return Me.honoreeLastNameField
        End Get
        Set
            Me.honoreeLastNameField = value
        End Set
    End Property
    
    <XmlElement(IsNullable:=true)>  _
    Public Property honoreeEmail() As String
        Get
            Return Me.honoreeEmailField
        End Get
        Set
            Me.honoreeEmailField = value
        End Set
    End Property
    
    <XmlElement(IsNullable:=true)>  _
    Public Property honoreeStreet1() As String
        Get
            Return Me.honoreeStreet1Field
        End Get
        Set
            Me.honoreeStreet1Field = value
        End Set
    End Property
    
    <XmlElement(IsNullable:=true)>  _
    Public Property honoreeStreet2() As String
        Get
            Return Me.honoreeStreet2Field
        End Get
        Set
            Me.honoreeStreet2Field = value
        End Set
    End Property
    
    <XmlElement(IsNullable:=true)>  _
    Public Property honoreeStreet3() As String
        Get
            Return Me.honoreeStreet3Field
        End Get
        Set
            Me.honoreeStreet3Field = value
        End Set
    End Property
    
    <XmlElement(IsNullable:=true)>  _
    Public Property honoreeCity() As String
        Get
            Return Me.honoreeCityField
        End Get
        Set
            Me.honoreeCityField = value
        End Set
    End Property
    
    <XmlElement(IsNullable:=true)>  _
    Public Property honoreeStateProv() As String
        Get
            Return Me.honoreeStateProvField
        End Get
        Set
            Me.honoreeStateProvField = value
        End Set
    End Property
    
    <XmlElement(IsNullable:=true)>  _
    Public Property honoreeCounty() As String
        Get
            Return Me.honoreeCountyField
        End Get
        Set
            Me.honoreeCountyField = value
        End Set
    End Property
    
    <XmlElement(IsNullable:=true)>  _
    Public Property honoreePostalCode() As String
        Get
            Return Me.honoreePostalCodeField
        End Get
        Set
            Me.honoreePostalCodeField = value
        End Set
    End Property
    
    <XmlElement(IsNullable:=true)>  _
    Public Property honoreeCountry() As String
        Get
            Return Me.honoreeCountryField
        End Get
        Set
            Me.honoreeCountryField = value
        End Set
    End Property
    
    <XmlElement(IsNullable:=true)>  _
    Public Property honoreeRelationship() As String
        Get
            Return Me.honoreeRelationshipField
        End Get
        Set
            Me.honoreeRelationshipField = value
        End Set
    End Property
    
    ''' <summary>
    ''' Assigning a value here is not enough to send it, because honoreeDeceasedSpecified must also
    ''' be True or the element is skipped. With the flag True and this property left Nothing, a nil
    ''' element is written.
    ''' </summary>
    <XmlElement(IsNullable:=true)>  _
    Public Property honoreeDeceased() As System.Nullable(Of Boolean)
        Get
            Return Me.honoreeDeceasedField
        End Get
        Set
            Me.honoreeDeceasedField = value
        End Set
    End Property
    
    ''' <summary>
    ''' XmlIgnore keeps the flag itself out of the XML. XmlSerializer finds the flag by the property
    ''' name plus Specified, so renaming either member silently breaks the pairing.
    ''' </summary>
    <XmlIgnoreAttribute()>  _
    Public Property honoreeDeceasedSpecified() As Boolean
        Get
            Return Me.honoreeDeceasedFieldSpecified
        End Get
        Set
            Me.honoreeDeceasedFieldSpecified = value
        End Set
    End Property
    
    <XmlElement(IsNullable:=true)>  _
    Public Property giftNotification() As System.Nullable(Of Boolean)
        Get
            Return Me.giftNotificationField
        End Get
        Set
            Me.giftNotificationField = value
        End Set
    End Property
    
    ''' <summary>
    ''' For example, setting giftNotification to True while this flag stays False yields no
    ''' giftNotification element. After deserializing a document that contains the element, this
    ''' flag reads True.
    ''' </summary>
    <XmlIgnoreAttribute()>  _
    Public Property giftNotificationSpecified() As Boolean
        Get
            Return Me.giftNotificationFieldSpecified
        End Get
        Set
            Me.giftNotificationFieldSpecified = value
        End Set
    End Property
    
    ''' <summary>
    ''' The property shares its name with its enum type. It is written as the enum member's XML
    ''' name, and XmlSerializer refuses a numeric value that is not a defined member.
    ''' </summary>
    <XmlElement(IsNullable:=true)>  _
    Public Property emailFormat() As System.Nullable(Of emailFormat)
        Get
            Return Me.emailFormatField
        End Get
        Set
            Me.emailFormatField = value
        End Set
    End Property
    
    <XmlIgnoreAttribute()>  _
    Public Property emailFormatSpecified() As Boolean
        Get
            Return Me.emailFormatFieldSpecified
        End Get
        Set
            Me.emailFormatFieldSpecified = value
        End Set
    End Property
    
    ''' <summary>
    ''' DataType date writes only the calendar part in yyyy-MM-dd form, so a time of 14:30 on some
    ''' day serializes as that day alone and reads back as midnight. The value is sent only when
    ''' registrationDateSpecified is True.
    ''' </summary>
    <XmlElement(DataType:="date", IsNullable:=true)>  _
    Public Property registrationDate() As System.Nullable(Of Date)
        Get
            Return Me.registrationDateField
        End Get
        Set
            Me.registrationDateField = value
        End Set
    End Property
    
    <XmlIgnoreAttribute()>  _
    Public Property registrationDateSpecified() As Boolean
        Get
            Return Me.registrationDateFieldSpecified
        End Get
        Set
            Me.registrationDateFieldSpecified = value
        End Set
    End Property
    
    ''' <summary>
    ''' This uses the same Specified pairing as emailFormat: checkInStatusSpecified must be set to
    ''' True before serializing, or the status is omitted even when it holds a value.
    ''' </summary>
    <XmlElement(IsNullable:=true)>  _
    Public Property checkInStatus() As System.Nullable(Of checkInStatus)
        Get
            Return Me.checkInStatusField
        End Get
        Set
            Me.checkInStatusField = value
        End Set
    End Property
    
    <XmlIgnoreAttribute()>  _
    Public Property checkInStatusSpecified() As Boolean
        Get
            Return Me.checkInStatusFieldSpecified
        End Get
        Set
            Me.checkInStatusFieldSpecified = value
        End Set
    End Property
    
    ''' <summary>
    ''' The property is typed as String but declared as a schema integer, so its text is written as
    ''' the number. Nothing in this class checks that it holds digits, and Nothing becomes a nil
    ''' element.
    ''' </summary>
    <XmlElement(DataType:="integer", IsNullable:=true)>  _
    Public Property flowStep() As String
        Get
            Return Me.flowStepField
        End Get
        Set
            Me.flowStepField = value
        End Set
    End Property
    
    ''' <summary>
    ''' This is the last element of the body and uses the same integer-as-text mapping as flowStep,
    ''' so a value such as "42" goes out as the text 42.
    ''' </summary>
    <XmlElement(DataType:="integer", IsNullable:=true)>  _
    Public Property raceNumber() As String
        Get
            Return Me.raceNumberField
        End Get
        Set
            Me.raceNumberField = value
        End Set
    End Property
End Class
