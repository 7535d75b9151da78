Imports System.CodeDom.Compiler
Imports System.ComponentModel
Imports System.Xml.Serialization

<GeneratedCodeAttribute("xsd", "4.0.30319.33440"),  _
 SerializableAttribute(),  _
 DebuggerStepThroughAttribute(),  _
 DesignerCategoryAttribute("code"),  _
 XmlTypeAttribute([Namespace]:="http://convio.com/crm/v1.0"),  _
 XmlRootAttribute("getConsResponse", [Namespace]:="http://convio.com/crm/v1.0", IsNullable:=false)>  _
Public Class constituentRecord

    Private cons_idField As String

    Private user_nameField As String

    Private member_idField As String

    Private cat_idField As String

    Private affiliate_codeField As String

    Private affiliate_assignmentField As affiliateAssignment

    Private affiliate_assignmentFieldSpecified As Boolean

    Private activeField As constituentRecordActive

    Private originField As origin

    Private originFieldSpecified As Boolean

    Private origin_sourceField As String

    Private origin_subsourceField As String

    Private donor_statusField As donorStatus

    Private donor_statusFieldSpecified As Boolean

    Private matched_donorField As Boolean

    Private matched_donorFieldSpecified As Boolean

    Private reminder_hintField As String

    Private last_login_dateField As System.Nullable(Of Date)

    Private last_login_dateFieldSpecified As Boolean

    Private c3_originField As subOrgOrigin

    Private c4_originField As subOrgOrigin

    Private creation_dateField As System.Nullable(Of Date)

    Private creation_dateFieldSpecified As Boolean

    Private nameField As name

    Private nicknameField As String

    Private maiden_nameField As String

    Private genderField As System.Nullable(Of gender)

    Private genderFieldSpecified As Boolean

    Private birth_dateField As System.Nullable(Of Date)

    Private birth_dateFieldSpecified As Boolean

    Private place_of_birthField As String

    Private deceasedField As Boolean

    Private deceasedFieldSpecified As Boolean

    Private home_web_pageField As String

    Private work_web_pageField As String

    Private enrolled_nameField As String

    Private salutation_formalField As String

    Private salutation_casualField As String

    Private marital_statusField As String

    Private income_levelField As String

    Private religionField As String

    Private ethnicityField As String

    Private sig_otherField As significantOther

    Private preferred_localeField As String

    Private prefers_gift_aidField As Boolean

    Private prefers_gift_aidFieldSpecified As Boolean

    Private tax_exempt_reasonField As System.Nullable(Of taxExemptReason)

    Private tax_exempt_reasonFieldSpecified As Boolean

    Private tax_exempt_certificateField As String

    Private tax_exempt_issuerField As String

    Private emailField As constituentRecordEmail

    Private primary_addressField As address

    Private std_primary_addressField As standardizedAddress

    Private alternate_address1Field As address

    Private alternate_address2Field As address

    Private preferred_addressField As System.Nullable(Of preferredAddress)

    Private preferred_addressFieldSpecified As Boolean

    Private accepts_postal_mailField As Boolean

    Private accepts_postal_mailFieldSpecified As Boolean

    Private districtsField As districtIDs

    Private home_phoneField As phoneNumber

    Private home_faxField As phoneNumber

    Private work_phoneField As phoneNumber

    Private mobile_phoneField As phoneNumber

    Private preferred_phoneField As System.Nullable(Of preferredPhone)

    Private preferred_phoneFieldSpecified As Boolean

    Private employmentField As employment

    Private schoolsField As constituentRecordSchools

    Private first_transactionField As transactionSummary

    Private last_transactionField As transactionSummary

    Private largest_transactionField As transactionSummary

    Private external_first_giftField As transactionTimeAndAmount

    Private external_last_giftField As transactionTimeAndAmount

    Private external_largest_giftField As transactionTimeAndAmount

    Private prev_year_totalField As givingSummary

    Private curr_year_totalField As givingSummary

    Private lifetime_totalField As givingSummary

    Private external_ytd_totalField As givingSummary

    Private external_lifetime_totalField As givingSummary

    Private trans_recency_percentileField As String

    Private trans_frequency_percentileField As String

    Private trans_mon_val_percentileField As String

    Private prev_year_alert_response_countField As String

    Private curr_year_alert_response_countField As String

    Private lifetime_alert_response_countField As String

    Private current_reward_pointsField As String

    Private web_site_visitsField As constituentRecordWeb_site_visits

    Private web_commentsField As constituentRecordWeb_comments

    Private web_content_submitsField As constituentRecordWeb_content_submits

    Private engagement_factorsField() As String

    Private membershipField As membership

    Private sustained_giftField As recurringGift

    Private customField As customFields

    Private exchange_idField As String

    Private download_checksumField As System.Nullable(Of Long)

    Private download_checksumFieldSpecified As Boolean

    Private upload_checksumField As System.Nullable(Of Long)

    Private upload_checksumFieldSpecified As Boolean

    Private datasync_dateField As System.Nullable(Of Date)

    Private datasync_dateFieldSpecified As Boolean

    Private primary_business_org_import_idField As String

    Private primary_business_rel_link_idField As String

    Private individual_rel_linkField As String

    <XmlElementAttribute(DataType:="nonNegativeInteger")>  _
    Public Property cons_id() As String
        Get
            Return Me.cons_idField
        End Get
        Set
            Me.cons_idField = value
        End Set
    End Property

    <XmlElementAttribute(DataType:="token")>  _
    Public Property user_name() As String
        Get
            Return Me.user_nameField
        End Get
        Set
            Me.user_nameField = value
        End Set
    End Property

    <XmlElementAttribute(DataType:="normalizedString", IsNullable:=true)>  _
    Public Property member_id() As String
        Get
            Return Me.member_idField
        End Get
        Set
            Me.member_idField = value
        End Set
    End Property

    <XmlElementAttribute(DataType:="nonNegativeInteger", IsNullable:=true)>  _
    Public Property cat_id() As String
        Get
            Return Me.cat_idField
        End Get
        Set
            Me.cat_idField = value
        End Set
    End Property

    <XmlElementAttribute(DataType:="normalizedString", IsNullable:=true)>  _
    Public Property affiliate_code() As String
        Get
            Return Me.affiliate_codeField
        End Get
        Set
            Me.affiliate_codeField = value
        End Set
    End Property

    Public Property affiliate_assignment() As affiliateAssignment
        Get
            Return Me.affiliate_assignmentField
        End Get
        Set
            Me.affiliate_assignmentField = value
        End Set
    End Property

    <XmlIgnoreAttribute()>  _
    Public Property affiliate_assignmentSpecified() As Boolean
        Get
            Return Me.affiliate_assignmentFieldSpecified
        End Get
        Set
            Me.affiliate_assignmentFieldSpecified = value
        End Set
    End Property

    Public Property active() As constituentRecordActive
        Get
            Return Me.activeField
        End Get
        Set
            Me.activeField = value
        End Set
    End Property

    Public Property origin() As origin
        Get
            Return Me.originField
        End Get
        Set
            Me.originField = value
        End Set
    End Property

    <XmlIgnoreAttribute()>  _
    Public Property originSpecified() As Boolean
        Get
            Return Me.originFieldSpecified
        End Get
        Set
            Me.originFieldSpecified = value
        End Set
    End Property

    <XmlElementAttribute(DataType:="normalizedString", IsNullable:=true)>  _
    Public Property origin_source() As String
        Get
            Return Me.origin_sourceField
        End Get
        Set
            Me.origin_sourceField = value
        End Set
    End Property

    <XmlElementAttribute(DataType:="normalizedString", IsNullable:=true)>  _
    Public Property origin_subsource() As String
        Get
            Return Me.origin_subsourceField
        End Get
        Set
            Me.origin_subsourceField = value
        End Set
    End Property

    Public Property donor_status() As donorStatus
        Get
            Return Me.donor_statusField
        End Get
        Set
            Me.donor_statusField = value
        End Set
    End Property

    <XmlIgnoreAttribute()>  _
    Public Property donor_statusSpecified() As Boolean
        Get
            Return Me.donor_statusFieldSpecified
        End Get
        Set
            Me.donor_statusFieldSpecified = value
        End Set
    End Property

    Public Property matched_donor() As Boolean
        Get
            Return Me.matched_donorField
        End Get
        Set
            Me.matched_donorField = value
        End Set
    End Property

    <XmlIgnoreAttribute()>  _
    Public Property matched_donorSpecified() As Boolean
        Get
            Return Me.matched_donorFieldSpecified
        End Get
        Set
            Me.matched_donorFieldSpecified = value
        End Set
    End Property

    <XmlElementAttribute(DataType:="normalizedString", IsNullable:=true)>  _
    Public Property reminder_hint() As String
        Get
            Return Me.reminder_hintField
        End Get
        Set
            Me.reminder_hintField = value
        End Set
    End Property

    <XmlElementAttribute(IsNullable:=true)>  _
    Public Property last_login_date() As System.Nullable(Of Date)
        Get
            Return Me.last_login_dateField
        End Get
        Set
            Me.last_login_dateField = value
        End Set
    End Property

    <XmlIgnoreAttribute()>  _
    Public Property last_login_dateSpecified() As Boolean
        Get
            Return Me.last_login_dateFieldSpecified
        End Get
        Set
            Me.last_login_dateFieldSpecified = value
        End Set
    End Property

    <XmlElementAttribute(IsNullable:=true)>  _
    Public Property c3_origin() As subOrgOrigin
        Get
            Return Me.c3_originField
        End Get
        Set
            Me.c3_originField = value
        End Set
    End Property

    <XmlElementAttribute(IsNullable:=true)>  _
    Public Property c4_origin() As subOrgOrigin
        Get
            Return Me.c4_originField
        End Get
        Set
            Me.c4_originField = value
        End Set
    End Property

    <XmlElementAttribute(IsNullable:=true)>  _
    Public Property creation_date() As System.Nullable(Of Date)
        Get
            Return Me.creation_dateField
        End Get
        Set
            Me.creation_dateField = value
        End Set
    End Property

    <XmlIgnoreAttribute()>  _
    Public Property creation_dateSpecified() As Boolean
        Get
            Return Me.creation_dateFieldSpecified
        End Get
        Set
            Me.creation_dateFieldSpecified = value
        End Set
    End Property

    <XmlElementAttribute(IsNullable:=true)>  _
    Public Property name() As name
        Get
            Return Me.nameField
        End Get
        Set
            Me.nameField = value
        End Set
    End Property

    <XmlElementAttribute(IsNullable:=true)>  _
    Public Property nickname() As String
        Get
            Return Me.nicknameField
        End Get
        Set
            Me.nicknameField = value
        End Set
    End Property

    <XmlElementAttribute(IsNullable:=true)>  _
    Public Property maiden_name() As String
        Get
            Return Me.maiden_nameField
        End Get
        Set
            Me.maiden_nameField = value
        End Set
    End Property

    <XmlElementAttribute(IsNullable:=true)>  _
    Public Property gender() As System.Nullable(Of gender)
        Get
            Return Me.genderField
        End Get
        Set
            Me.genderField = value
        End Set
    End Property

    <XmlIgnoreAttribute()>  _
    Public Property genderSpecified() As Boolean
        Get
            Return Me.genderFieldSpecified
        End Get
        Set
            Me.genderFieldSpecified = value
        End Set
    End Property

    <XmlElementAttribute(DataType:="date", IsNullable:=true)>  _
    Public Property birth_date() As System.Nullable(Of Date)
        Get
            Return Me.birth_dateField
        End Get
        Set
            Me.birth_dateField = value
        End Set
    End Property

    <XmlIgnoreAttribute()>  _
    Public Property birth_dateSpecified() As Boolean
        Get
            Return Me.birth_dateFieldSpecified
        End Get
        Set
            Me.birth_dateFieldSpecified = value
        End Set
    End Property

    <XmlElementAttribute(IsNullable:=true)>  _
    Public Property place_of_birth() As String
        Get
            Return Me.place_of_birthField
        End Get
        Set
            Me.place_of_birthField = value
        End Set
    End Property

    Public Property deceased() As Boolean
        Get
            Return Me.deceasedField
        End Get
        Set
            Me.deceasedField = value
        End Set
    End Property

    <XmlIgnoreAttribute()>  _
    Public Property deceasedSpecified() As Boolean
        Get
            Return Me.deceasedFieldSpecified
        End Get
        Set
            Me.deceasedFieldSpecified = value
        End Set
    End Property

    <XmlElementAttribute(DataType:="normalizedString", IsNullable:=true)>  _
    Public Property home_web_page() As String
        Get
            Return Me.home_web_pageField
        End Get
        Set
            Me.home_web_pageField = value
        End Set
    End Property

    <XmlElementAttribute(DataType:="normalizedString", IsNullable:=true)>  _
    Public Property work_web_page() As String
        Get
            Return Me.work_web_pageField
        End Get
        Set
            Me.work_web_pageField = value
        End Set
    End Property

    <XmlElementAttribute(IsNullable:=true)>  _
    Public Property enrolled_name() As String
        Get
            Return Me.enrolled_nameField
        End Get
        Set
            Me.enrolled_nameField = value
        End Set
    End Property

    <XmlElementAttribute(IsNullable:=true)>  _
    Public Property salutation_formal() As String
        Get
            Return Me.salutation_formalField
        End Get
        Set
            Me.salutation_formalField = value
        End Set
    End Property

    <XmlElementAttribute(IsNullable:=true)>  _
    Public Property salutation_casual() As String
        Get
            Return Me.salutation_casualField
        End Get
        Set
            Me.salutation_casualField = value
        End Set
    End Property

    <XmlElementAttribute(DataType:="normalizedString", IsNullable:=true)>  _
    Public Property marital_status() As String
        Get
            Return Me.marital_statusField
        End Get
        Set
            Me.marital_statusField = value
        End Set
    End Property

    <XmlElementAttribute(DataType:="normalizedString", IsNullable:=true)>  _
    Public Property income_level() As String
        Get
            Return Me.income_levelField
        End Get
        Set
            Me.income_levelField = value
        End Set
    End Property

    <XmlElementAttribute(DataType:="normalizedString", IsNullable:=true)>  _
    Public Property religion() As String
        Get
            Return Me.religionField
        End Get
        Set
            Me.religionField = value
        End Set
    End Property

    <XmlElementAttribute(DataType:="normalizedString", IsNullable:=true)>  _
    Public Property ethnicity() As String
        Get
            Return Me.ethnicityField
        End Get
        Set
            Me.ethnicityField = value
        End Set
    End Property

    <XmlElementAttribute(IsNullable:=true)>  _
    Public Property sig_other() As significantOther
        Get
            Return Me.sig_otherField
        End Get
        Set
            Me.sig_otherField = value
        End Set
    End Property

    <XmlElementAttribute(DataType:="token", IsNullable:=true)>  _
    Public Property preferred_locale() As String
        Get
            Return Me.preferred_localeField
        End Get
        Set
            Me.preferred_localeField = value
        End Set
    End Property

    Public Property prefers_gift_aid() As Boolean
        Get
            Return Me.prefers_gift_aidField
        End Get
        Set
            Me.prefers_gift_aidField = value
        End Set
    End Property

    <XmlIgnoreAttribute()>  _
    Public Property prefers_gift_aidSpecified() As Boolean
        Get
            Return Me.prefers_gift_aidFieldSpecified
        End Get
        Set
            Me.prefers_gift_aidFieldSpecified = value
        End Set
    End Property

    <XmlElementAttribute(IsNullable:=true)>  _
    Public Property tax_exempt_reason() As System.Nullable(Of taxExemptReason)
        Get
            Return Me.tax_exempt_reasonField
        End Get
        Set
            Me.tax_exempt_reasonField = value
        End Set
    End Property

    <XmlIgnoreAttribute()>  _
    Public Property tax_exempt_reasonSpecified() As Boolean
        Get
            Return Me.tax_exempt_reasonFieldSpecified
        End Get
        Set
            Me.tax_exempt_reasonFieldSpecified = value
        End Set
    End Property

    <XmlElementAttribute(IsNullable:=true)>  _
    Public Property tax_exempt_certificate() As String
        Get
            Return Me.tax_exempt_certificateField
        End Get
        Set
            Me.tax_exempt_certificateField = value
        End Set
    End Property

    <XmlElementAttribute(IsNullable:=true)>  _
    Public Property tax_exempt_issuer() As String
        Get
            Return Me.tax_exempt_issuerField
        End Get
        Set
            Me.tax_exempt_issuerField = value
        End Set
    End Property

    <XmlElementAttribute(IsNullable:=true)>  _
    Public Property email() As constituentRecordEmail
        Get
            Return Me.emailField
        End Get
        Set
            Me.emailField = value
        End Set
    End Property

    <XmlElementAttribute(IsNullable:=true)>  _
    Public Property primary_address() As address
        Get
            Return Me.primary_addressField
        End Get
        Set
            Me.primary_addressField = value
        End Set
    End Property

    <XmlElementAttribute(IsNullable:=true)>  _
    Public Property std_primary_address() As standardizedAddress
        Get
            Return Me.std_primary_addressField
        End Get
        Set
            Me.std_primary_addressField = value
        End Set
    End Property

    <XmlElementAttribute(IsNullable:=true)>  _
    Public Property alternate_address1() As address
        Get
            Return Me.alternate_address1Field
        End Get
        Set
            Me.alternate_address1Field = value
        End Set
    End Property

    <XmlElementAttribute(IsNullable:=true)>  _
    Public Property alternate_address2() As address
        Get
            Return Me.alternate_address2Field
        End Get
        Set
            Me.alternate_address2Field = value
        End Set
    End Property

    <XmlElementAttribute(IsNullable:=true)>  _
    Public Property preferred_address() As System.Nullable(Of preferredAddress)
        Get
            Return Me.preferred_addressField
        End Get
        Set
            Me.preferred_addressField = value
        End Set
    End Property

    <XmlIgnoreAttribute()>  _
    Public Property preferred_addressSpecified() As Boolean
        Get
            Return Me.preferred_addressFieldSpecified
        End Get
        Set
            Me.preferred_addressFieldSpecified = value
        End Set
    End Property

    Public Property accepts_postal_mail() As Boolean
        Get
            Return Me.accepts_postal_mailField
        End Get
        Set
            Me.accepts_postal_mailField = value
        End Set
    End Property

    <XmlIgnoreAttribute()>  _
    Public Property accepts_postal_mailSpecified() As Boolean
        Get
            Return Me.accepts_postal_mailFieldSpecified
        End Get
        Set
            Me.accepts_postal_mailFieldSpecified = value
        End Set
    End Property

    <XmlElementAttribute(IsNullable:=true)>  _
    Public Property districts() As districtIDs
        Get
            Return Me.districtsField
        End Get
        Set
            Me.districtsField = value
        End Set
    End Property

    <XmlElementAttribute(IsNullable:=true)>  _
    Public Property home_phone() As phoneNumber
        Get
            Return Me.home_phoneField
        End Get
        Set
            Me.home_phoneField = value
        End Set
    End Property

    <XmlElementAttribute(IsNullable:=true)>  _
    Public Property home_fax() As phoneNumber
        Get
            Return Me.home_faxField
        End Get
        Set
            Me.home_faxField = value
        End Set
    End Property

    <XmlElementAttribute(IsNullable:=true)>  _
    Public Property work_phone() As phoneNumber
        Get
            Return Me.work_phoneField
        End Get
        Set
            Me.work_phoneField = value
        End Set
    End Property

    <XmlElementAttribute(IsNullable:=true)>  _
    Public Property mobile_phone() As phoneNumber
        Get
            Return Me.mobile_phoneField
        End Get
        Set
            Me.mobile_phoneField = value
        End Set
    End Property

    <XmlElementAttribute(IsNullable:=true)>  _
    Public Property preferred_phone() As System.Nullable(Of preferredPhone)
        Get
            Return Me.preferred_phoneField
        End Get
        Set
            Me.preferred_phoneField = value
        End Set
    End Property

    <XmlIgnoreAttribute()>  _
    Public Property preferred_phoneSpecified() As Boolean
        Get
            Return Me.preferred_phoneFieldSpecified
        End Get
        Set
            Me.preferred_phoneFieldSpecified = value
        End Set
    End Property

    <XmlElementAttribute(IsNullable:=true)>  _
    Public Property employment() As employment
        Get
            Return Me.employmentField
        End Get
        Set
            Me.employmentField = value
        End Set
    End Property

    <XmlElementAttribute(IsNullable:=true)>  _
    Public Property schools() As constituentRecordSchools
        Get
            Return Me.schoolsField
        End Get
        Set
            Me.schoolsField = value
        End Set
    End Property

    <XmlElementAttribute(IsNullable:=true)>  _
    Public Property first_transaction() As transactionSummary
        Get
            Return Me.first_transactionField
        End Get
        Set
            Me.first_transactionField = value
        End Set
    End Property

    <XmlElementAttribute(IsNullable:=true)>  _
    Public Property last_transaction() As transactionSummary
        Get
            Return Me.last_transactionField
        End Get
        Set
            Me.last_transactionField = value
        End Set
    End Property

    <XmlElementAttribute(IsNullable:=true)>  _
    Public Property largest_transaction() As transactionSummary
        Get
            Return Me.largest_transactionField
        End Get
        Set
            Me.largest_transactionField = value
        End Set
    End Property

    <XmlElementAttribute(IsNullable:=true)>  _
    Public Property external_first_gift() As transactionTimeAndAmount
        Get
            Return Me.external_first_giftField
        End Get
        Set
            Me.external_first_giftField = value
        End Set
    End Property

    <XmlElementAttribute(IsNullable:=true)>  _
    Public Property external_last_gift() As transactionTimeAndAmount
        Get
            Return Me.external_last_giftField
        End Get
        Set
            Me.external_last_giftField = value
        End Set
    End Property

    <XmlElementAttribute(IsNullable:=true)>  _
    Public Property external_largest_gift() As transactionTimeAndAmount
        Get
            Return Me.external_largest_giftField
        End Get
        Set
            Me.external_largest_giftField = value
        End Set
    End Property

    <XmlElementAttribute(IsNullable:=true)>  _
    Public Property prev_year_total() As givingSummary
        Get
            Return Me.prev_year_totalField
        End Get
        Set
            Me.prev_year_totalField = value
        End Set
    End Property

    <XmlElementAttribute(IsNullable:=true)>  _
    Public Property curr_year_total() As givingSummary
        Get
            Return Me.curr_year_totalField
        End Get
        Set
            Me.curr_year_totalField = value
        End Set
    End Property

    <XmlElementAttribute(IsNullable:=true)>  _
    Public Property lifetime_total() As givingSummary
        Get
            Return Me.lifetime_totalField
        End Get
        Set
            Me.lifetime_totalField = value
        End Set
    End Property

    <XmlElementAttribute(IsNullable:=true)>  _
    Public Property external_ytd_total() As givingSummary
        Get
            Return Me.external_ytd_totalField
        End Get
        Set
            Me.external_ytd_totalField = value
        End Set
    End Property

    <XmlElementAttribute(IsNullable:=true)>  _
    Public Property external_lifetime_total() As givingSummary
        Get
            Return Me.external_lifetime_totalField
        End Get
        Set
            Me.external_lifetime_totalField = value
        End Set
    End Property

    <XmlElementAttribute(DataType:="nonNegativeInteger", IsNullable:=true)>  _
    Public Property trans_recency_percentile() As String
        Get
            Return Me.trans_recency_percentileField
        End Get
        Set
            Me.trans_recency_percentileField = value
        End Set
    End Property

    <XmlElementAttribute(DataType:="nonNegativeInteger", IsNullable:=true)>  _
    Public Property trans_frequency_percentile() As String
        Get
            Return Me.trans_frequency_percentileField
        End Get
        Set
            Me.trans_frequency_percentileField = value
        End Set
    End Property

    <XmlElementAttribute(DataType:="nonNegativeInteger", IsNullable:=true)>  _
    Public Property trans_mon_val_percentile() As String
        Get
            Return Me.trans_mon_val_percentileField
        End Get
        Set
            Me.trans_mon_val_percentileField = value
        End Set
    End Property

    <XmlElementAttribute(DataType:="nonNegativeInteger", IsNullable:=true)>  _
    Public Property prev_year_alert_response_count() As String
        Get
            Return Me.prev_year_alert_response_countField
        End Get
        Set
            Me.prev_year_alert_response_countField = value
        End Set
    End Property

    <XmlElementAttribute(DataType:="nonNegativeInteger", IsNullable:=true)>  _
    Public Property curr_year_alert_response_count() As String
        Get
            Return Me.curr_year_alert_response_countField
        End Get
        Set
            Me.curr_year_alert_response_countField = value
        End Set
    End Property

    <XmlElementAttribute(DataType:="nonNegativeInteger", IsNullable:=true)>  _
    Public Property lifetime_alert_response_count() As String
        Get
            Return Me.lifetime_alert_response_countField
        End Get
        Set
            Me.lifetime_alert_response_countField = value
        End Set
    End Property

    <XmlElementAttribute(DataType:="nonNegativeInteger", IsNullable:=true)>  _
    Public Property current_reward_points() As String
        Get
            Return Me.current_reward_pointsField
        End Get
        Set
            Me.current_reward_pointsField = value
        End Set
    End Property

    <XmlElementAttribute(IsNullable:=true)>  _
    Public Property web_site_visits() As constituentRecordWeb_site_visits
        Get
            Return Me.web_site_visitsField
        End Get
        Set
            Me.web_site_visitsField = value
        End Set
    End Property

    <XmlElementAttribute(IsNullable:=true)>  _
    Public Property web_comments() As constituentRecordWeb_comments
        Get
            Return Me.web_commentsField
        End Get
        Set
            Me.web_commentsField = value
        End Set
    End Property

    <XmlElementAttribute(IsNullable:=true)>  _
    Public Property web_content_submits() As constituentRecordWeb_content_submits
        Get
            Return Me.web_content_submitsField
        End Get
        Set
            Me.web_content_submitsField = value
        End Set
    End Property

    <XmlArrayAttribute(IsNullable:=true),  _
     XmlArrayItemAttribute("factor", DataType:="nonNegativeInteger")>  _
    Public Property engagement_factors() As String()
        Get
            Return Me.engagement_factorsField
        End Get
        Set
            Me.engagement_factorsField = value
        End Set
    End Property

    <XmlElementAttribute(IsNullable:=true)>  _
    Public Property membership() As membership
        Get
            Return Me.membershipField
        End Get
        Set
            Me.membershipField = value
        End Set
    End Property

    <XmlElementAttribute(IsNullable:=true)>  _
    Public Property sustained_gift() As recurringGift
        Get
            Return Me.sustained_giftField
        End Get
        Set
            Me.sustained_giftField = value
        End Set
    End Property

    <XmlElementAttribute(IsNullable:=true)>  _
    Public Property custom() As customFields
        Get
            Return Me.customField
        End Get
        Set
            Me.customField = value
        End Set
    End Property

    <XmlElementAttribute(DataType:="normalizedString", IsNullable:=true)>  _
    Public Property exchange_id() As String
        Get
            Return Me.exchange_idField
        End Get
        Set
            Me.exchange_idField = value
        End Set
    End Property

    <XmlElementAttribute(IsNullable:=true)>  _
    Public Property download_checksum() As System.Nullable(Of Long)
        Get
            Return Me.download_checksumField
        End Get
        Set
            Me.download_checksumField = value
        End Set
    End Property

    <XmlIgnoreAttribute()>  _
    Public Property download_checksumSpecified() As Boolean
        Get
            Return Me.download_checksumFieldSpecified
        End Get
        Set
            Me.download_checksumFieldSpecified = value
        End Set
    End Property

    <XmlElementAttribute(IsNullable:=true)>  _
    Public Property upload_checksum() As System.Nullable(Of Long)
        Get
            Return Me.upload_checksumField
        End Get
        Set
            Me.upload_checksumField = value
        End Set
    End Property

    <XmlIgnoreAttribute()>  _
    Public Property upload_checksumSpecified() As Boolean
        Get
            Return Me.upload_checksumFieldSpecified
        End Get
        Set
            Me.upload_checksumFieldSpecified = value
        End Set
    End Property

    <XmlElementAttribute(IsNullable:=true)>  _
    Public Property datasync_date() As System.Nullable(Of Date)
        Get
            Return Me.datasync_dateField
        End Get
        Set
            Me.datasync_dateField = value
        End Set
    End Property

    <XmlIgnoreAttribute()>  _
    Public Property datasync_dateSpecified() As Boolean
        Get
            Return Me.datasync_dateFieldSpecified
        End Get
        Set
            Me.datasync_dateFieldSpecified = value
        End Set
    End Property

    <XmlElementAttribute(DataType:="normalizedString", IsNullable:=true)>  _
    Public Property primary_business_org_import_id() As String
        Get
            Return Me.primary_business_org_import_idField
        End Get
        Set
            Me.primary_business_org_import_idField = value
        End Set
    End Property

    <XmlElementAttribute(DataType:="normalizedString", IsNullable:=true)>  _
    Public Property primary_business_rel_link_id() As String
        Get
            Return Me.primary_business_rel_link_idField
        End Get
        Set
            Me.primary_business_rel_link_idField = value
        End Set
    End Property

    <XmlElementAttribute(IsNullable:=true)>  _
    Public Property individual_rel_link() As String
        Get
            Return Me.individual_rel_linkField
        End Get
        Set
            Me.individual_rel_linkField = value
        End Set
    End Property
End Class

<GeneratedCodeAttribute("xsd", "4.0.30319.33440"),  _
 SerializableAttribute(),  _
 DebuggerStepThroughAttribute(),  _
 DesignerCategoryAttribute("code"),  _
 XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://convio.com/crm/v1.0")>  _
Public Class constituentRecordActive

    Private statusField As activeStatus

    Private statusFieldSpecified As Boolean

    Private detailField As activeDetail

    Private detailFieldSpecified As Boolean

    <XmlAttributeAttribute()>  _
    Public Property status() As activeStatus
        Get
            Return Me.statusField
        End Get
        Set
            Me.statusField = value
        End Set
    End Property

    <XmlIgnoreAttribute()>  _
    Public Property statusSpecified() As Boolean
        Get
            Return Me.statusFieldSpecified
        End Get
        Set
            Me.statusFieldSpecified = value
        End Set
    End Property

    <XmlAttributeAttribute()>  _
    Public Property detail() As activeDetail
        Get
            Return Me.detailField
        End Get
        Set
            Me.detailField = value
        End Set
    End Property

    <XmlIgnoreAttribute()>  _
    Public Property detailSpecified() As Boolean
        Get
            Return Me.detailFieldSpecified
        End Get
        Set
            Me.detailFieldSpecified = value
        End Set
    End Property
End Class

<GeneratedCodeAttribute("xsd", "4.0.30319.33440"),  _
 SerializableAttribute(),  _
 DebuggerStepThroughAttribute(),  _
 DesignerCategoryAttribute("code"),  _
 XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://convio.com/crm/v1.0")>  _
Public Class constituentRecordEmail

    Private primary_addressField As emailAddress

    Private secondary_addressField As emailAddress

    Private lifetime_addressField As emailAddress

    Private lifetime_enabledField As Boolean

    Private lifetime_enabledFieldSpecified As Boolean

    Private accepts_emailField As Boolean

    Private accepts_emailFieldSpecified As Boolean

    Private preferred_formatField As emailFormat

    Private preferred_formatFieldSpecified As Boolean

    Private statusField As emailStatus

    Private statusFieldSpecified As Boolean

    Private hard_bounce_countField As String

    Private soft_bounce_countField As String

    <XmlElementAttribute(IsNullable:=true)>  _
    Public Property primary_address() As emailAddress
        Get
            Return Me.primary_addressField
        End Get
        Set
            Me.primary_addressField = value
        End Set
    End Property

    <XmlElementAttribute(IsNullable:=true)>  _
    Public Property secondary_address() As emailAddress
        Get
            Return Me.secondary_addressField
        End Get
        Set
            Me.secondary_addressField = value
        End Set
    End Property

    <XmlElementAttribute(IsNullable:=true)>  _
    Public Property lifetime_address() As emailAddress
        Get
            Return Me.lifetime_addressField
        End Get
        Set
            Me.lifetime_addressField = value
        End Set
    End Property

    Public Property lifetime_enabled() As Boolean
        Get
            Return Me.lifetime_enabledField
        End Get
        Set
            Me.lifetime_enabledField = value
        End Set
    End Property

    <XmlIgnoreAttribute()>  _
    Public Property lifetime_enabledSpecified() As Boolean
        Get
            Return Me.lifetime_enabledFieldSpecified
        End Get
        Set
            Me.lifetime_enabledFieldSpecified = value
        End Set
    End Property

    Public Property accepts_email() As Boolean
        Get
            Return Me.accepts_emailField
        End Get
        Set
            Me.accepts_emailField = value
        End Set
    End Property

    <XmlIgnoreAttribute()>  _
    Public Property accepts_emailSpecified() As Boolean
        Get
            Return Me.accepts_emailFieldSpecified
        End Get
        Set
            Me.accepts_emailFieldSpecified = value
        End Set
    End Property

    Public Property preferred_format() As emailFormat
        Get
            Return Me.preferred_formatField
        End Get
        Set
            Me.preferred_formatField = value
        End Set
    End Property

    <XmlIgnoreAttribute()>  _
    Public Property preferred_formatSpecified() As Boolean
        Get
            Return Me.preferred_formatFieldSpecified
        End Get
        Set
            Me.preferred_formatFieldSpecified = value
        End Set
    End Property

    Public Property status() As emailStatus
        Get
            Return Me.statusField
        End Get
        Set
            Me.statusField = value
        End Set
    End Property

    <XmlIgnoreAttribute()>  _
    Public Property statusSpecified() As Boolean
        Get
            Return Me.statusFieldSpecified
        End Get
        Set
            Me.statusFieldSpecified = value
        End Set
    End Property

    <XmlElementAttribute(DataType:="nonNegativeInteger", IsNullable:=true)>  _
    Public Property hard_bounce_count() As String
        Get
            Return Me.hard_bounce_countField
        End Get
        Set
            Me.hard_bounce_countField = value
        End Set
    End Property

    <XmlElementAttribute(DataType:="nonNegativeInteger", IsNullable:=true)>  _
    Public Property soft_bounce_count() As String
        Get
            Return Me.soft_bounce_countField
        End Get
        Set
            Me.soft_bounce_countField = value
        End Set
    End Property
End Class

<GeneratedCodeAttribute("xsd", "4.0.30319.33440"),  _
 SerializableAttribute(),  _
 DebuggerStepThroughAttribute(),  _
 DesignerCategoryAttribute("code"),  _
 XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://convio.com/crm/v1.0")>  _
Public Class constituentRecordSchools

    Private high_schoolField As school

    Private post_secondaryField() As postSecondarySchool

    <XmlElementAttribute(IsNullable:=true)>  _
    Public Property high_school() As school
        Get
            Return Me.high_schoolField
        End Get
        Set
            Me.high_schoolField = value
        End Set
    End Property

    <XmlElementAttribute("post_secondary", IsNullable:=true)>  _
    Public Property post_secondary() As postSecondarySchool()
        Get
            Return Me.post_secondaryField
        End Get
        Set
            Me.post_secondaryField = value
        End Set
    End Property
End Class
