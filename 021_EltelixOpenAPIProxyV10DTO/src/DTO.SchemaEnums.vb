' Declares the enumerations that XmlSerializer uses to read and write fixed-choice values in the
' schema's namespace, so each member's name is the exact text that appears in the XML. Nothing
' here runs on its own: these types are used by the proxy's data classes whenever a field holds
' one of these values. No member is given an explicit number, so each takes its position counting
' from zero, and that zero member is what a field of the type holds before anything assigns it.
' Renaming a member changes the XML it reads and writes, and reordering members changes the
' integers behind them.
Imports System.Xml.Serialization

''' <summary>
''' The first member, UNDEFINED, has the value 0, so a field of this type that is never set
''' serializes as UNDEFINED rather than being left out.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440")> _
<System.SerializableAttribute()> _
<System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://convio.com/crm/v1.0")> _
Public Enum origin

    UNDEFINED

    SELF_REG

    ADMIN_REG

    PROSPECT_LIST

    EXCHANGE

    QUICK_REG

    DONATION

    JOINT_DONATION

    TRIBUTE

    MEMORIAL

    GIFT_NOTIF

    TICKET

    GUEST

    ALERT

    TELL_A_FRIEND

    ''' <summary>
    ''' UNKNOWN is a separate member from UNDEFINED: counting from zero it has the value 15, so the
    ''' two never compare equal.
    ''' </summary>
    UNKNOWN

    AUTOREG

    NEWS_CONTRIBUTION

    TR_PARTICIPANT

    TR_FRIEND

    FORWARDED_EMAIL

    SURVEY_PARTICIPANT

    PREREGISTRATION

    ECOMMERCE_PURCHASE

    LDAP

    RSVP

    EMAIL_UPLOAD

    ECARD

    TR_COMPANY_CONTACT

    TR_TRIBUTES_FUND

    AUCTION_UPLOAD

    WIDGETS

    TR_REG_FAMILY

    EXTENSION_API

    GETTOGETHER_HOST

    GETTOGETHER_ATTENDEE

    GETTOGETHER_FRIEND

    ''' <summary>
    ''' New members belong after this one, so the integers of the members above stay the same.
    ''' </summary>
    IMPORT
End Enum

''' <summary>
''' AnonymousType:=True marks this enum as matching a type declared inline in the schema, not a
''' named schema type.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440")> _
<System.SerializableAttribute()> _
<System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://convio.com/crm/v1.0")> _
Public Enum parseCsvContactsResultConfidenceLevel

    ''' <summary>
    ''' LOW is the zero member, so a result whose level is never set reads as LOW.
    ''' </summary>
    LOW

    HIGH
End Enum


<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440")> _
<System.SerializableAttribute()> _
<System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://convio.com/crm/v1.0")> _
Public Enum paymentMethod

    ''' <summary>
    ''' UNKNOWN is 0 and so is the default; OFFLINE, ONLINE and RECURRING are 1, 2 and 3.
    ''' </summary>
    UNKNOWN

    OFFLINE

    ONLINE

    RECURRING
End Enum


<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440")> _
<System.SerializableAttribute()> _
<System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://convio.com/crm/v1.0")> _
Public Enum personalPageConfig

    PARTICIPANTS

    CAPTAINS

    ADMINISTRATORS
End Enum


<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440")> _
<System.SerializableAttribute()> _
<System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://convio.com/crm/v1.0")> _
Public Enum preferredAddress

    PRIMARY

    ALTERNATE1

    ALTERNATE2
End Enum


<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440")> _
<System.SerializableAttribute()> _
<System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://convio.com/crm/v1.0")> _
Public Enum preferredPhone

    HOME

    WORK

    MOBILE
End Enum


<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440")> _
<System.SerializableAttribute()> _
<System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://convio.com/crm/v1.0")> _
Public Enum recurringGiftStatus

    ''' <summary>
    ''' UNKNOWN comes first, so an unset gift status defaults to it and not to NEVER.
    ''' </summary>
    UNKNOWN

    NEVER

    CURRENT

    FORMER

    POSTPONED

    COMPLETED

    TERMINATED_PAYMENT_FAILURE

    TERMINATED_BY_USER

    TERMINATED_BY_ADMIN

    LAPSED

    PARTIALLY_LAPSED
End Enum


<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440")> _
<System.SerializableAttribute()> _
<System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://convio.com/crm/v1.0")> _
Public Enum recurringHistoryStatus

    COMPLETED

    FAILED

    REFUNDED
End Enum


<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440")> _
<System.SerializableAttribute()> _
<System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://convio.com/crm/v1.0")> _
Public Enum recurringStatus

    ''' <summary>
    ''' ACTIVE is the zero member and so the default; ACTIVE_DELAYED and ACTIVE_CARD_ERROR are
    ''' separate values that a test for ACTIVE alone does not match.
    ''' </summary>
    ACTIVE

    COMPLETE

    CANCELED

    DELAYED

    ACTIVE_DELAYED

    ACTIVE_CARD_ERROR
End Enum


<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440")> _
<System.SerializableAttribute()> _
<System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://convio.com/crm/v1.0")> _
Public Enum registrationDocumentQuestionType

    ''' <summary>
    ''' The brackets escape the Visual Basic keyword Event; the member's name is still EVENT, and
    ''' that is the text the serializer reads and writes.
    ''' </summary>
    [EVENT]

    PARTICIPATION_TYPE

    TEAM_CAPTAIN
End Enum


<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440")> _
<System.SerializableAttribute()> _
<System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://convio.com/crm/v1.0")> _
Public Enum registrationFieldName

    ''' <summary>
    ''' These members are lower camel case, and the serializer matches the XML text to member names
    ''' with case sensitivity, so renaming one to another case stops that value from parsing.
    ''' </summary>
    firstName

    lastName

    title

    middleName

    suffix

    professionalSuffix

    email

    address

    phoneNumber

    dateOfBirth

    gender

    employerName

    occupation

    emergencyContact

    honoree

    emailOptIn

    mailOptIn
End Enum


<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440")> _
<System.SerializableAttribute()> _
<System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://convio.com/crm/v1.0")> _
Public Enum registrationLimitWarningType

    ''' <summary>
    ''' Bracketed for the same keyword reason as in the question type; EVENT here is 0 in this enum
    ''' as well.
    ''' </summary>
    [EVENT]

    PARTICIPATION_TYPE
End Enum


<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440")> _
<System.SerializableAttribute()> _
<System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://convio.com/crm/v1.0")> _
Public Enum shareProvider

    FACEBOOK

    LINKEDIN

    MYSPACE

    TWITTER

    YAHOO
End Enum


<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440")> _
<System.SerializableAttribute()> _
<System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://convio.com/crm/v1.0")> _
Public Enum softCreditSoftCreditType

    TR_PARTICIPANT

    TR_TEAM

    TR_EVENT
End Enum

<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440")> _
<System.SerializableAttribute()> _
<System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://convio.com/crm/v1.0")> _
Public Enum surveyState

    DRAFT

    UNPUBLISHED

    PUBLISHED

    EXPIRED
End Enum


<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440")> _
<System.SerializableAttribute()> _
<System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://convio.com/crm/v1.0")> _
Public Enum syncStatusDetailType

    ''' <summary>
    ''' These names are Pascal case, unlike the upper-case members elsewhere in the file, and the
    ''' XML must use that exact casing.
    ''' </summary>
    TeamRaiserRegistration

    TeamRaiserTeam

    Donation

    CalendarEvent
End Enum

<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440")> _
<System.SerializableAttribute()> _
<System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://convio.com/crm/v1.0")> _
Public Enum syncResult

    ''' <summary>
    ''' SUCCESS is the zero member, so a result field that is never assigned holds SUCCESS.
    ''' </summary>
    SUCCESS

    TRANSIENT_ERROR

    FATAL_ERROR
End Enum


<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440")> _
<System.SerializableAttribute()> _
<System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://convio.com/crm/v1.0")> _
Public Enum taxExemptReason

    ''' <summary>
    ''' UNKNOWN is 0 and TAXABLE is 1, so a default-valued field reads as UNKNOWN, not TAXABLE.
    ''' </summary>
    UNKNOWN

    TAXABLE

    FOR_RESALE

    GOVERNMENT_NATIONAL

    GOVERNMENT_EXCLUDING_NATIONAL

    CHARITABLE_ORGANIZATION

    RELIGIOUS_ORGANIZATION

    TAX_EXEMPT_CERTIFICATE_HOLDER

    DIRECT_PAY

    HOSPITAL_MEDICAL_FACILITY_OR_PRACTITIONER

    OTHER_NON_TAXABLE
End Enum


<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440")> _
<System.SerializableAttribute()> _
<System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://convio.com/crm/v1.0")> _
Public Enum teamGiftsConfig

    ''' <summary>
    ''' CAPTAINS is 1 and MEMBERS is 2 here, while teamRosterConfig below puts MEMBERS at 1 and
    ''' CAPTAINS at 2, so converting between the two through their integers swaps those members.
    ''' </summary>
    NONE

    CAPTAINS

    MEMBERS
End Enum


<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440")> _
<System.SerializableAttribute()> _
<System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://convio.com/crm/v1.0")> _
Public Enum teamRosterConfig

    NONE

    MEMBERS

    CAPTAINS
End Enum


<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440")> _
<System.SerializableAttribute()> _
<System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://convio.com/crm/v1.0")> _
Public Enum tenderType

    ''' <summary>
    ''' INVALID is the zero member, so a tender type that is never set reads as INVALID.
    ''' </summary>
    INVALID

    CREDIT_CARD

    CHECK

    CASH

    ACH

    XCHECKOUT
End Enum


<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440")> _
<System.SerializableAttribute()> _
<System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://convio.com/crm/v1.0")> _
Public Enum trMessageType

    RECRUIT

    SOLICIT

    FOLLOWUP

    THANKS

    OTHER
End Enum

<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440")> _
<System.SerializableAttribute()> _
<System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://convio.com/crm/v1.0")> _
Public Enum transactionType

    ''' <summary>
    ''' DONATION is 0 and the default; the pending, settled and failed states follow as separate
    ''' members, so a check for DONATION alone does not match them.
    ''' </summary>
    DONATION

    PLEDGE

    RECURRING_GIFT

    TICKET

    DONATION_PENDING

    DONATION_PENDING_ACCEPTED

    DONATION_PENDING_REJECTED

    DONATION_PENDING_ACCEPTED_FAILED

    DONATION_PENDING_REJECTED_FAILED

    DONATION_ACCEPTED_FAILED

    DONATION_REJECTED_FAILED

    DONATION_SETTLED

    DONATION_REJECTED

    F2F_REGISTRATION

    TRIBUTES_REGISTRATION

    ECOMMERCE_PURCHASE

    REFUND

    FAILED_RECURRING_DONATION_DECLINED

    FAILED_RECURRING_DONATION_FRAUD
End Enum


<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440")> _
<System.SerializableAttribute()> _
<System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://convio.com/crm/v1.0")> _
Public Enum suggestionType

    CONTACTS

    COMPOSE

    COMPOSE_THANKS

    COMPOSE_REMINDER

    COMPOSE_OTHER

    PERSONAL_PAGE

    GOAL

    ''' <summary>
    ''' NONE is last with the value 7, not 0, so the default of this enum is CONTACTS.
    ''' </summary>
    NONE
End Enum
