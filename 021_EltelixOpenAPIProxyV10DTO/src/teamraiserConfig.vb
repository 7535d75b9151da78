' Holds an event's configuration as one XML-serializable record in the crm v1.0 namespace:
' registration and donation switches, company and team rules, personal page options, paging and
' screenname limits, store and product ids, redirect URLs and several nested settings objects.
' Most switches are plain Booleans, so any flag whose element is absent reads as False, which
' consuming code sees as off. Numeric limits and ids are strings typed xs:integer and are not
' parsed here. additionalDonationAllowed alone is Nullable(Of Boolean), giving it a third, unknown
' state. Each property simply stores and returns its backing field.
Imports System.Xml.Serialization


''' <summary>
''' DebuggerStepThrough makes Step Into pass over these accessors, and DesignerCategory("code")
''' makes the file open in the code editor rather than a designer.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"), _
 System.SerializableAttribute(), _
 System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://convio.com/crm/v1.0"), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code")> _
Public Class teamraiserConfig

  ''' <summary>
  ''' Backing fields start at their type defaults on a new instance; reading XML overwrites only
  ''' those whose elements are present, so absent settings keep False, Nothing or 0.
  ''' </summary>
  Private acceptingRegistrationsField As Boolean

  Private acceptingDonationsField As Boolean

  Private companyAssociationAllowedField As Boolean

  Private companyNewEntryAllowedField As Boolean

  Private participantCompanyAssociationAllowedField As Boolean

  Private participantCompanyNewEntryAllowedField As Boolean

  Private familyRegistrationAllowedField As Boolean

  ''' <summary>
  ''' offlineGiftTypes, offlineTeamGifts, personalPageEditing, teamRosterConfig and donationLevels
  ''' hold values of other types, written as child elements named after these properties with those
  ''' types' own members inside.
  ''' </summary>
  Private offlineGiftTypesField As paymentsAllowed

  Private offlineTeamGiftsField As teamGiftsConfig

  Private indicateUnconfirmedField As Boolean

  Private personalBlogAllowedField As Boolean

  Private personalGoalAllowedField As Boolean

  Private personalOfflineGiftsAllowedField As Boolean

  Private personalPageApprovalRequiredField As Boolean

  Private personalPageEditingField As personalPageConfig

  Private personalPageSecondPhotoField As Boolean

  Private personalPageLayoutAllowedField As Boolean

  Private personalPageStyleAllowedField As Boolean

  Private personalPageStatusAllowedField As Boolean

  Private personalSurveyEditAllowedField As Boolean

  Private showGiftCategoriesField As Boolean

  Private teamCaptainsMaximumField As String

  Private teamSizeMaximumField As String

  Private fbConnectPublishFeedImageUrlField As String

  Private fbConnectPublishFeedImageSrcField As String

  Private ociEnabledField As Boolean

  Private ociBaseUrlField As String

  Private recruitingGoalsEnabledField As Boolean

  Private teamsAllowedField As Boolean

  Private teamDivisionsEnabledField As Boolean

  Private teamPasswordAllowedField As Boolean

  Private teamRosterConfigField As teamRosterConfig

  Private eventManageUrlField As String

  Private companyManageUrlField As String

  Private personalDonationsDownloadUrlField As String

  Private categoryIdField As String

  Private pagingMaxPageSizeField As String

  Private defaultStationeryIdField As String

  Private teamGiftsAllowedField As Boolean

  Private emailStatisticsEnabledField As Boolean

  Private adminNewsFeedsEnabledField As Boolean

  Private standardRegistrationAllowedField As Boolean

  Private anonymousRegistrationAllowedField As Boolean

  Private screennameRegistrationAllowedField As Boolean

  Private maxScreennameLengthAllowedField As String

  Private affiliateTypeIdField As String

  Private leadFrIdField As String

  Private eCommerceStoreIdField As String

  Private eCommerceStoreNameField As String

  Private eCommerceProductIdField As String

  Private eCommerceProductNameField As String

  Private redirectURLField As String

  Private systemRedirectURLField As String

  ''' <summary>
  ''' The only tri-state flag in this record; every other switch is a two-state Boolean.
  ''' </summary>
  Private additionalDonationAllowedField As Nullable(Of Boolean)

  Private donationLevelsField As donationLevels

  Private singleLocaleEventField As Boolean

  ''' <summary>
  ''' Properties are written in declaration order, so moving one changes the element order in the
  ''' serialized configuration.
  ''' </summary>
  Public Property acceptingRegistrations() As Boolean
    Get
      Return Me.acceptingRegistrationsField
    End Get
    Set(value As Boolean)
      Me.acceptingRegistrationsField = value
    End Set
  End Property

  ''' <summary>
  ''' acceptingDonations is independent of acceptingRegistrations; any combination of the two can be
  ''' stored.
  ''' </summary>
  Public Property acceptingDonations() As Boolean
    Get
      Return Me.acceptingDonationsField
    End Get
    Set(value As Boolean)
      Me.acceptingDonationsField = value
    End Set
  End Property

  ''' <summary>
  ''' The four company association flags are separate Booleans with no rule linking them, so a
  ''' new-entry flag can be True while its association flag is False.
  ''' </summary>
  Public Property companyAssociationAllowed() As Boolean
    Get
      Return Me.companyAssociationAllowedField
    End Get
    Set(value As Boolean)
      Me.companyAssociationAllowedField = value
    End Set
  End Property

  Public Property companyNewEntryAllowed() As Boolean
    Get
      Return Me.companyNewEntryAllowedField
    End Get
    Set(value As Boolean)
      Me.companyNewEntryAllowedField = value
    End Set
  End Property

  Public Property participantCompanyAssociationAllowed() As Boolean
    Get
      Return Me.participantCompanyAssociationAllowedField
    End Get
    Set(value As Boolean)
      Me.participantCompanyAssociationAllowedField = value
    End Set
  End Property

  Public Property participantCompanyNewEntryAllowed() As Boolean
    Get
      Return Me.participantCompanyNewEntryAllowedField
    End Get
    Set(value As Boolean)
      Me.participantCompanyNewEntryAllowedField = value
    End Set
  End Property

  ''' <summary>
  ''' Absent from the XML means False, so family registration counts as off unless the element says
  ''' true.
  ''' </summary>
  Public Property familyRegistrationAllowed() As Boolean
    Get
      Return Me.familyRegistrationAllowedField
    End Get
    Set(value As Boolean)
      Me.familyRegistrationAllowedField = value
    End Set
  End Property

  Public Property offlineGiftTypes() As paymentsAllowed
    Get
      Return Me.offlineGiftTypesField
    End Get
    Set(value As paymentsAllowed)
      Me.offlineGiftTypesField = value
    End Set
  End Property

  ''' <summary>
  ''' Stored alongside the teamGiftsAllowed and personalOfflineGiftsAllowed flags with no check that
  ''' the three agree.
  ''' </summary>
  Public Property offlineTeamGifts() As teamGiftsConfig
    Get
      Return Me.offlineTeamGiftsField
    End Get
    Set(value As teamGiftsConfig)
      Me.offlineTeamGiftsField = value
    End Set
  End Property

  ''' <summary>
  ''' Plain flag; like every Boolean here it cannot record whether the value came from the XML or
  ''' from the default.
  ''' </summary>
  Public Property indicateUnconfirmed() As Boolean
    Get
      Return Me.indicateUnconfirmedField
    End Get
    Set(value As Boolean)
      Me.indicateUnconfirmedField = value
    End Set
  End Property

  ''' <summary>
  ''' The personal page and blog options that follow are independent Booleans, each defaulting to
  ''' False when its element is missing.
  ''' </summary>
  Public Property personalBlogAllowed() As Boolean
    Get
      Return Me.personalBlogAllowedField
    End Get
    Set(value As Boolean)
      Me.personalBlogAllowedField = value
    End Set
  End Property

  Public Property personalGoalAllowed() As Boolean
    Get
      Return Me.personalGoalAllowedField
    End Get
    Set(value As Boolean)
      Me.personalGoalAllowedField = value
    End Set
  End Property

  Public Property personalOfflineGiftsAllowed() As Boolean
    Get
      Return Me.personalOfflineGiftsAllowedField
    End Get
    Set(value As Boolean)
      Me.personalOfflineGiftsAllowedField = value
    End Set
  End Property

  Public Property personalPageApprovalRequired() As Boolean
    Get
      Return Me.personalPageApprovalRequiredField
    End Get
    Set(value As Boolean)
      Me.personalPageApprovalRequiredField = value
    End Set
  End Property

  ''' <summary>
  ''' Nested setting written as a personalPageEditing child element; its contents are defined by its
  ''' own type.
  ''' </summary>
  Public Property personalPageEditing() As personalPageConfig
    Get
      Return Me.personalPageEditingField
    End Get
    Set(value As personalPageConfig)
      Me.personalPageEditingField = value
    End Set
  End Property

  Public Property personalPageSecondPhoto() As Boolean
    Get
      Return Me.personalPageSecondPhotoField
    End Get
    Set(value As Boolean)
      Me.personalPageSecondPhotoField = value
    End Set
  End Property

  Public Property personalPageLayoutAllowed() As Boolean
    Get
      Return Me.personalPageLayoutAllowedField
    End Get
    Set(value As Boolean)
      Me.personalPageLayoutAllowedField = value
    End Set
  End Property

  Public Property personalPageStyleAllowed() As Boolean
    Get
      Return Me.personalPageStyleAllowedField
    End Get
    Set(value As Boolean)
      Me.personalPageStyleAllowedField = value
    End Set
  End Property

  Public Property personalPageStatusAllowed() As Boolean
    Get
      Return Me.personalPageStatusAllowedField
    End Get
    Set(value As Boolean)
      Me.personalPageStatusAllowedField = value
    End Set
  End Property

  Public Property personalSurveyEditAllowed() As Boolean
    Get
      Return Me.personalSurveyEditAllowedField
    End Get
    Set(value As Boolean)
      Me.personalSurveyEditAllowedField = value
    End Set
  End Property

  ''' <summary>
  ''' Last of the personal-page-related flags; showGiftCategories likewise reads as False when
  ''' absent.
  ''' </summary>
  Public Property showGiftCategories() As Boolean
    Get
      Return Me.showGiftCategoriesField
    End Get
    Set(value As Boolean)
      Me.showGiftCategoriesField = value
    End Set
  End Property

  ''' <summary>
  ''' teamCaptainsMaximum and teamSizeMaximum are strings typed xs:integer; convert them before
  ''' comparing to a roster count, since as strings "10" sorts before "9".
  ''' </summary>
  <System.Xml.Serialization.XmlElementAttribute(DataType:="integer")> _
  Public Property teamCaptainsMaximum() As String
    Get
      Return Me.teamCaptainsMaximumField
    End Get
    Set(value As String)
      Me.teamCaptainsMaximumField = value
    End Set
  End Property

  <System.Xml.Serialization.XmlElementAttribute(DataType:="integer")> _
  Public Property teamSizeMaximum() As String
    Get
      Return Me.teamSizeMaximumField
    End Get
    Set(value As String)
      Me.teamSizeMaximumField = value
    End Set
  End Property

  ''' <summary>
  ''' fbConnectPublishFeedImageUrl and fbConnectPublishFeedImageSrc are plain strings, not nillable,
  ''' so a Nothing value drops the element from the output.
  ''' </summary>
  Public Property fbConnectPublishFeedImageUrl() As String
    Get
      Return Me.fbConnectPublishFeedImageUrlField
    End Get
    Set(value As String)
      Me.fbConnectPublishFeedImageUrlField = value
    End Set
  End Property

  Public Property fbConnectPublishFeedImageSrc() As String
    Get
      Return Me.fbConnectPublishFeedImageSrcField
    End Get
    Set(value As String)
      Me.fbConnectPublishFeedImageSrcField = value
    End Set
  End Property

  ''' <summary>
  ''' ociBaseUrl is stored whether or not ociEnabled is True; nothing here keeps the flag and the
  ''' URL consistent.
  ''' </summary>
  Public Property ociEnabled() As Boolean
    Get
      Return Me.ociEnabledField
    End Get
    Set(value As Boolean)
      Me.ociEnabledField = value
    End Set
  End Property

  Public Property ociBaseUrl() As String
    Get
      Return Me.ociBaseUrlField
    End Get
    Set(value As String)
      Me.ociBaseUrlField = value
    End Set
  End Property

  Public Property recruitingGoalsEnabled() As Boolean
    Get
      Return Me.recruitingGoalsEnabledField
    End Get
    Set(value As Boolean)
      Me.recruitingGoalsEnabledField = value
    End Set
  End Property

  ''' <summary>
  ''' teamsAllowed, teamDivisionsEnabled and teamPasswordAllowed are independent, so divisions or
  ''' passwords can read as enabled while teams are off.
  ''' </summary>
  Public Property teamsAllowed() As Boolean
    Get
      Return Me.teamsAllowedField
    End Get
    Set(value As Boolean)
      Me.teamsAllowedField = value
    End Set
  End Property

  Public Property teamDivisionsEnabled() As Boolean
    Get
      Return Me.teamDivisionsEnabledField
    End Get
    Set(value As Boolean)
      Me.teamDivisionsEnabledField = value
    End Set
  End Property

  Public Property teamPasswordAllowed() As Boolean
    Get
      Return Me.teamPasswordAllowedField
    End Get
    Set(value As Boolean)
      Me.teamPasswordAllowedField = value
    End Set
  End Property

  ''' <summary>
  ''' Nested roster settings, written as a teamRosterConfig child element; the property and its type
  ''' share a name, which VB resolves by context.
  ''' </summary>
  Public Property teamRosterConfig() As teamRosterConfig
    Get
      Return Me.teamRosterConfigField
    End Get
    Set(value As teamRosterConfig)
      Me.teamRosterConfigField = value
    End Set
  End Property

  ''' <summary>
  ''' The manage and download URLs are nillable, so Nothing is written as an xsi:nil element and nil
  ''' reads back as Nothing.
  ''' </summary>
  <System.Xml.Serialization.XmlElementAttribute(IsNullable:=True)> _
  Public Property eventManageUrl() As String
    Get
      Return Me.eventManageUrlField
    End Get
    Set(value As String)
      Me.eventManageUrlField = value
    End Set
  End Property

  <System.Xml.Serialization.XmlElementAttribute(IsNullable:=True)> _
  Public Property companyManageUrl() As String
    Get
      Return Me.companyManageUrlField
    End Get
    Set(value As String)
      Me.companyManageUrlField = value
    End Set
  End Property

  <System.Xml.Serialization.XmlElementAttribute(IsNullable:=True)> _
  Public Property personalDonationsDownloadUrl() As String
    Get
      Return Me.personalDonationsDownloadUrlField
    End Get
    Set(value As String)
      Me.personalDonationsDownloadUrlField = value
    End Set
  End Property

  ''' <summary>
  ''' categoryId, pagingMaxPageSize and defaultStationeryId are xs:integer text; a Nothing value
  ''' omits the element, and absence on read leaves Nothing, not 0.
  ''' </summary>
  <System.Xml.Serialization.XmlElementAttribute(DataType:="integer")> _
  Public Property categoryId() As String
    Get
      Return Me.categoryIdField
    End Get
    Set(value As String)
      Me.categoryIdField = value
    End Set
  End Property

  ''' <summary>
  ''' Parse before use as a page size limit, and treat Nothing as no limit given rather than as
  ''' zero.
  ''' </summary>
  <System.Xml.Serialization.XmlElementAttribute(DataType:="integer")> _
  Public Property pagingMaxPageSize() As String
    Get
      Return Me.pagingMaxPageSizeField
    End Get
    Set(value As String)
      Me.pagingMaxPageSizeField = value
    End Set
  End Property

  <System.Xml.Serialization.XmlElementAttribute(DataType:="integer")> _
  Public Property defaultStationeryId() As String
    Get
      Return Me.defaultStationeryIdField
    End Get
    Set(value As String)
      Me.defaultStationeryIdField = value
    End Set
  End Property

  ''' <summary>
  ''' Online team gift switch, separate from the offlineTeamGifts settings above.
  ''' </summary>
  Public Property teamGiftsAllowed() As Boolean
    Get
      Return Me.teamGiftsAllowedField
    End Get
    Set(value As Boolean)
      Me.teamGiftsAllowedField = value
    End Set
  End Property

  ''' <summary>
  ''' emailStatisticsEnabled and adminNewsFeedsEnabled are simple switches with the usual False
  ''' default.
  ''' </summary>
  Public Property emailStatisticsEnabled() As Boolean
    Get
      Return Me.emailStatisticsEnabledField
    End Get
    Set(value As Boolean)
      Me.emailStatisticsEnabledField = value
    End Set
  End Property

  Public Property adminNewsFeedsEnabled() As Boolean
    Get
      Return Me.adminNewsFeedsEnabledField
    End Get
    Set(value As Boolean)
      Me.adminNewsFeedsEnabledField = value
    End Set
  End Property

  ''' <summary>
  ''' The standard, anonymous and screenname registration flags are independent Booleans; nothing
  ''' prevents all three being False or all True.
  ''' </summary>
  Public Property standardRegistrationAllowed() As Boolean
    Get
      Return Me.standardRegistrationAllowedField
    End Get
    Set(value As Boolean)
      Me.standardRegistrationAllowedField = value
    End Set
  End Property

  Public Property anonymousRegistrationAllowed() As Boolean
    Get
      Return Me.anonymousRegistrationAllowedField
    End Get
    Set(value As Boolean)
      Me.anonymousRegistrationAllowedField = value
    End Set
  End Property

  Public Property screennameRegistrationAllowed() As Boolean
    Get
      Return Me.screennameRegistrationAllowedField
    End Get
    Set(value As Boolean)
      Me.screennameRegistrationAllowedField = value
    End Set
  End Property

  ''' <summary>
  ''' Screenname length limit as xs:integer text, kept apart from screennameRegistrationAllowed;
  ''' parse before comparing a name's length to it.
  ''' </summary>
  <System.Xml.Serialization.XmlElementAttribute(DataType:="integer")> _
  Public Property maxScreennameLengthAllowed() As String
    Get
      Return Me.maxScreennameLengthAllowedField
    End Get
    Set(value As String)
      Me.maxScreennameLengthAllowedField = value
    End Set
  End Property

  ''' <summary>
  ''' affiliateTypeId and leadFrId are integer-typed text, not nillable, so Nothing omits the
  ''' element.
  ''' </summary>
  <System.Xml.Serialization.XmlElementAttribute(DataType:="integer")> _
  Public Property affiliateTypeId() As String
    Get
      Return Me.affiliateTypeIdField
    End Get
    Set(value As String)
      Me.affiliateTypeIdField = value
    End Set
  End Property

  <System.Xml.Serialization.XmlElementAttribute(DataType:="integer")> _
  Public Property leadFrId() As String
    Get
      Return Me.leadFrIdField
    End Get
    Set(value As String)
      Me.leadFrIdField = value
    End Set
  End Property

  ''' <summary>
  ''' The store and product ids combine xs:integer with IsNullable, so an event without a store
  ''' writes nil id elements instead of dropping them.
  ''' </summary>
  <System.Xml.Serialization.XmlElementAttribute(DataType:="integer", IsNullable:=True)> _
  Public Property eCommerceStoreId() As String
    Get
      Return Me.eCommerceStoreIdField
    End Get
    Set(value As String)
      Me.eCommerceStoreIdField = value
    End Set
  End Property

  <System.Xml.Serialization.XmlElementAttribute(IsNullable:=True)> _
  Public Property eCommerceStoreName() As String
    Get
      Return Me.eCommerceStoreNameField
    End Get
    Set(value As String)
      Me.eCommerceStoreNameField = value
    End Set
  End Property

  <System.Xml.Serialization.XmlElementAttribute(DataType:="integer", IsNullable:=True)> _
  Public Property eCommerceProductId() As String
    Get
      Return Me.eCommerceProductIdField
    End Get
    Set(value As String)
      Me.eCommerceProductIdField = value
    End Set
  End Property

  ''' <summary>
  ''' Store and product names are nillable text that can be set independently of their ids.
  ''' </summary>
  <System.Xml.Serialization.XmlElementAttribute(IsNullable:=True)> _
  Public Property eCommerceProductName() As String
    Get
      Return Me.eCommerceProductNameField
    End Get
    Set(value As String)
      Me.eCommerceProductNameField = value
    End Set
  End Property

  ''' <summary>
  ''' redirectURL and systemRedirectURL are both nillable and independent; nothing chooses between
  ''' them here.
  ''' </summary>
  <System.Xml.Serialization.XmlElementAttribute(IsNullable:=True)> _
  Public Property redirectURL() As String
    Get
      Return Me.redirectURLField
    End Get
    Set(value As String)
      Me.redirectURLField = value
    End Set
  End Property

  <System.Xml.Serialization.XmlElementAttribute(IsNullable:=True)> _
  Public Property systemRedirectURL() As String
    Get
      Return Me.systemRedirectURLField
    End Get
    Set(value As String)
      Me.systemRedirectURLField = value
    End Set
  End Property

  ''' <summary>
  ''' True, False or Nothing; in VB, If config.additionalDonationAllowed Then treats Nothing as
  ''' False, so use HasValue when unknown must be handled apart, and with IsNullable, Nothing is
  ''' written as xsi:nil.
  ''' </summary>
  <System.Xml.Serialization.XmlElementAttribute(IsNullable:=True)> _
  Public Property additionalDonationAllowed() As Nullable(Of Boolean)
    Get
      Return Me.additionalDonationAllowedField
    End Get
    Set(value As Nullable(Of Boolean))
      Me.additionalDonationAllowedField = Value
    End Set
  End Property

  ''' <summary>
  ''' Nested donation level settings, written as a donationLevels child element.
  ''' </summary>
  Public Property donationLevels() As donationLevels
    Get
      Return Me.donationLevelsField
    End Get
    Set(value As donationLevels)
      Me.donationLevelsField = value
    End Set
  End Property

  ''' <summary>
  ''' Final element in declaration order; like the other Booleans, absent reads as False.
  ''' </summary>
  Public Property singleLocaleEvent() As Boolean
    Get
      Return Me.singleLocaleEventField
    End Get
    Set(value As Boolean)
      Me.singleLocaleEventField = value
    End Set
  End Property
End Class
