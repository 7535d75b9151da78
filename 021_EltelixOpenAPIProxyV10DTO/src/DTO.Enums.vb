Imports System.Xml.Serialization

' The enums DTO.vb and the result classes name that DTO.SchemaEnums.vb does not hold.

' The schema's values for these are not in the repository: each holds UNDEFINED (value 0), the
' value an unset field takes. Text with no matching member fails deserialization, as in DTO.SchemaEnums.vb.
Public Enum achAccountType
    UNDEFINED
End Enum

Public Enum achType
    UNDEFINED
End Enum

Public Enum activeDetail
    UNDEFINED
End Enum

Public Enum activeStatus
    UNDEFINED
End Enum

Public Enum activityType
    UNDEFINED
End Enum

Public Enum addressCorrectionStatus
    UNDEFINED
End Enum

Public Enum affiliateAssignment
    UNDEFINED
End Enum

Public Enum apiRefundInfoRefund_type
    UNDEFINED
End Enum

Public Enum checkInStatus
    UNDEFINED
End Enum

Public Enum companyType
    UNDEFINED
End Enum

Public Enum consFieldType
    UNDEFINED
End Enum

Public Enum consNoteType
    UNDEFINED
End Enum

Public Enum criLayout
    UNDEFINED
End Enum

Public Enum criLoginPrompt
    UNDEFINED
End Enum

Public Enum donationDeclineReasonType
    UNDEFINED
End Enum

Public Enum donationErrorReasonType
    UNDEFINED
End Enum

Public Enum donationSustainingFrequency
    UNDEFINED
End Enum

Public Enum donorStatus
    UNDEFINED
End Enum

Public Enum emailFormat
    UNDEFINED
End Enum

Public Enum emailStatus
    UNDEFINED
End Enum

Public Enum fieldStatus
    UNDEFINED
End Enum

Public Enum gender
    UNDEFINED
End Enum

Public Enum GenderEnumeration
    UNDEFINED
End Enum

Public Enum getAddressBookImportJobStatusResultJobStatus
    UNDEFINED
End Enum

Public Enum groupMode
    UNDEFINED
End Enum

Public Enum groupSecurityMode
    UNDEFINED
End Enum

Public Enum membershipStatus
    UNDEFINED
End Enum

Public Enum MergeConstituentType
    UNDEFINED
End Enum

Public Enum MergeResult
    UNDEFINED
End Enum

Public Enum noteType
    UNDEFINED
End Enum

' Choice identifiers: one member per element name of the Items property that names the enum
' (XmlSerializer requires each).
<XmlType(IncludeInSchema:=False)>
Public Enum ItemsChoiceType
    token
    timestamp
    cons_id
    signature
    message
    login_test_url
End Enum

<XmlType(IncludeInSchema:=False)>
Public Enum ItemsChoiceType1
    credit_card_expiration
    check_number
    credit_card_type
    credit_card_number
End Enum

<XmlType(IncludeInSchema:=False)>
Public Enum ItemsChoiceType2
    interactionId
    code
    message
End Enum

<XmlType(IncludeInSchema:=False)>
Public Enum ItemsChoiceType3
    code
    message
    photoItem
End Enum

<XmlType(IncludeInSchema:=False)>
Public Enum ItemsChoiceType4
    code
    message
    photoItem
End Enum

<XmlType(IncludeInSchema:=False)>
Public Enum ItemsChoiceType5
    code
    message
    photoItem
End Enum
