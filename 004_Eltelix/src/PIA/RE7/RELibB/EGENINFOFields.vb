Imports System.Runtime.InteropServices

#Region "CDocInfoFields enum"
Namespace PIA.RE7.RELibB

    ''' <summary>
    ''' The Guid and the numeric values must stay as they are for COM callers to pass these field
    ''' IDs.
    ''' </summary>
    <Guid("E543770E-4B9A-11D4-80B5-00B0D0119B1C")> _
    Public Enum EGENINFOFields
        ''' <summary>
        ''' Every later field takes the previous value plus one (GENINFO_fld_ADDRESS_BLOCK = 2,
        ''' GENINFO_fld_CITY = 7). Adding or removing a line renumbers all the fields after it.
        ''' </summary>
        GENINFO_fld_ID = 1
        GENINFO_fld_ADDRESS_BLOCK
        GENINFO_fld_ALUMNI_SCHOOL_COLLEGE
        GENINFO_fld_AUTHORIZED
        GENINFO_fld_CHARITY_CLAIMS_NUMBER
        GENINFO_fld_CHECK_GL_NO
        GENINFO_fld_CITY
        GENINFO_fld_COUNTRY
        GENINFO_fld_COUNTY
        GENINFO_fld_SUBURB
        GENINFO_fld_NZCity
        GENINFO_fld_COVENANT_MIN_YEARS
        GENINFO_fld_DATE_EXPIRES
        GENINFO_fld_DB_VERSION
        GENINFO_fld_DEF_SO_FUND
        GENINFO_fld_FISCAL_YEAR_ENDS
        GENINFO_fld_GIFT_AID_CLOSED
        GENINFO_fld_GIFT_AID_INDIVIDUAL
        GENINFO_fld_GIFT_AID_OPEN
        GENINFO_fld_GL_PRESENT
        GENINFO_fld_GL_VERSION
        GENINFO_fld_SOURCECODE
        GENINFO_fld_GRIZZARD_SITE_ID
        GENINFO_fld_MEM_CARD_ADDR
        GENINFO_fld_NumUsersAllowed
        ''' <summary>
        ''' GENINFO_fld_ORGANIZATION_NAME is 26, and three alias members below point back to it:
        ''' giTblGenInfo_strOrganization, efGenInfo_OrgName and giOrgName.
        ''' </summary>
        GENINFO_fld_ORGANIZATION_NAME
        GENINFO_fld_ORGANIZATION_NUMBER
        GENINFO_fld_PHONE
        ''' <summary>
        ''' GENINFO_fld_PHONE is 28 and GENINFO_fld_POST_CODE is 29. Both ZIP alias names further
        ''' down resolve to this 29.
        ''' </summary>
        GENINFO_fld_POST_CODE
        GENINFO_fld_R185_REISSUE_VALUE
        GENINFO_fld_RECEIPT_NUMBER
        GENINFO_fld_REGISTERED_NAME
        GENINFO_fld_SAMPDATA
        ''' <summary>
        ''' GENINFO_fld_SERIAL_NUMBER is 34 and GENINFO_fld_STATE is 35. Five alias members below
        ''' resolve to 34.
        ''' </summary>
        GENINFO_fld_SERIAL_NUMBER
        GENINFO_fld_STATE
        GENINFO_fld_TAX_CLAIM_METHOD
        GENINFO_fld_YEAR_STARTS
        GENINFO_fld_COMPANYIDTYPE
        GENINFO_fld_COMPANYID
        GENINFO_fld_MerchantNumber
        GENINFO_fld_CARDLINKID
        GENINFO_fld_EFT_FILENO
        GENINFO_fld_GL_Eng_Name
        GENINFO_fld_GL_DB_Name
        GENINFO_fld_R185_REQUIRED
        GENINFO_fld_Bank_Prefix
        GENINFO_fld_MTL_Number
        GENINFO_fld_DDAuthority
        GENINFO_fld_GST_Fund
        GENINFO_fld_GST_TaxRate
        GENINFO_fld_AutoDisplaySysMessages
        GENINFO_fld_DemoVersion
        GENINFO_fld_QB_COMPANY_FILE
        GENINFO_fld_PAPERLESS_MANDATES
        GENINFO_fld_DAYS_ADVANCE_NOTICE
        GENINFO_fld_ACCOUNTABILITY_ACCOUNT_ATTRIBUTE
        GENINFO_fld_ACCOUNTABILITY_SHOW_BUDGETED
        GENINFO_fld_ACCOUNTABILITY_BUDGET_SCENARIO
        GENINFO_fld_ACCOUNTABILITY_INCLUDE_LOSS
        GENINFO_fld_ACCOUNTABILITY_INCLUDE_TRANSFER
        GENINFO_fld_CPCNumber
        GENINFO_fld_CDTF_Number
        GENINFO_fld_Westpac_ID
        GENINFO_fld_GL_ENG_TYPE
        GENINFO_fld_FE_TransCode
        GENINFO_fld_FE_TCode_Events
        GENINFO_fld_FE_TCode_Appeals
        GENINFO_fld_OriginalNumUsers
        GENINFO_fld_NumUsersExpires
        GENINFO_fld_HashValue
        GENINFO_fld_UseFundProjects
        GENINFO_fld_UseAppealTCode
        GENINFO_fld_EEDBNumber
        GENINFO_fld_EEDBSerialNumber
        GENINFO_fld_EEINTEGRATIONLASTRUNON
        GENINFO_fld_BNZID
        GENINFO_fld_CharityRegistrationType
        GENINFO_fld_CP_INTEGRATION_SERVER
        GENINFO_fld_CP_INTEGRATION_DATABASE
        GENINFO_fld_CP_INTEGRATION_AUTHENTICATION_METHOD
        GENINFO_fld_CP_INTEGRATION_USER_ID
        GENINFO_fld_CP_INTEGRATION_PASSWORD
        GENINFO_fld_AMP_PEOPLE_DATABASE
        GENINFO_fld_AMP_AUCTION_DATABASE
        GENINFO_fld_AMP_HISTORY_PATH

        ''' <summary>
        ''' The blank line does not restart numbering. GENINFO_fld_AMP_HISTORY_PATH is 85, so
        ''' GENINFO_fld_BBPS_CONVERSION_BATCHID is 86 and GENINFO_fld_BBPS_CCU_ENDPOINT is 90.
        ''' </summary>
        GENINFO_fld_BBPS_CONVERSION_BATCHID
        GENINFO_fld_BBPS_USER_ID
        GENINFO_fld_BBPS_PASSWORD
        GENINFO_fld_BBPS_SECURITY_TOKEN
        GENINFO_fld_BBPS_CCU_ENDPOINT
        ''' <summary>
        ''' From here on, every member is either an alias or has an explicit value, so none of them
        ''' advances the count. EGENINFO_COUNTRY equals GENINFO_fld_COUNTRY, which is 8.
        ''' </summary>
        EGENINFO_COUNTRY = GENINFO_fld_COUNTRY
        ''' <summary>
        ''' The explicit 91 follows directly after GENINFO_fld_BBPS_CCU_ENDPOINT at 90. A new
        ''' auto-numbered field appended after that line would also get 91 and collide with this
        ''' member without any compile error.
        ''' </summary>
        FGI_DEFAULT_COUNTRY_NAME = 91
        ''' <summary>
        ''' These resolve to 26, 25 and 34 in turn, because GENINFO_fld_NumUsersAllowed is 25. The
        ''' two members after them are 34 as well.
        ''' </summary>
        giTblGenInfo_strOrganization = GENINFO_fld_ORGANIZATION_NAME
        giTblGenInfo_lMaxUsers = GENINFO_fld_NumUsersAllowed
        giTblGenInfo_SerialNumber = GENINFO_fld_SERIAL_NUMBER
        gInternalISDID = GENINFO_fld_SERIAL_NUMBER
        geiRESerialNumber = GENINFO_fld_SERIAL_NUMBER
        ' 030's names of the same fields
        efGenInfo_OrgName = GENINFO_fld_ORGANIZATION_NAME
        efGenInfo_AddrLine1 = GENINFO_fld_ADDRESS_BLOCK
        efGenInfo_AddrLine2 = GENINFO_fld_ADDRESS_BLOCK
        efGenInfo_AddrLine3 = GENINFO_fld_ADDRESS_BLOCK
        efGenInfo_City = GENINFO_fld_CITY
        efGenInfo_State = GENINFO_fld_STATE
        efGenInfo_Country = GENINFO_fld_COUNTRY
        ''' <summary>
        ''' Both the five/three-digit name and the plus-four name equal 29. Passing either one
        ''' selects the same single post code field.
        ''' </summary>
        efGenInfo_Five_Three_Digit_Zip = GENINFO_fld_POST_CODE
        efGenInfo_Plus_Four_Zip = GENINFO_fld_POST_CODE
        efGenInfo_PhoneNumber = GENINFO_fld_PHONE
        ''' <summary>
        ''' geiSerialNumber and giSerialNumber are 34, and giOrgName is 26. In a Select Case over
        ''' this type, an alias and its target match the same value, so only the arm listed first
        ''' runs.
        ''' </summary>
        geiSerialNumber = GENINFO_fld_SERIAL_NUMBER
        giOrgName = GENINFO_fld_ORGANIZATION_NAME
        giSerialNumber = GENINFO_fld_SERIAL_NUMBER
    End Enum
End Namespace
#End Region
