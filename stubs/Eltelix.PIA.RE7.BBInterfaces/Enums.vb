' Stands in for the RE7 host's BBInterfaces enums: the members the project names, each spelling
' callers use kept as an alias of one value. Values are this stand-in's own.
Namespace PIA.RE7.BBInterfaces

    Public Enum BBVersionInfo
        eVersion = 1
        bbvDesktopBuildVersionNumber = 2
        bbvMinor = 3
        BBVerInfoMajor = 4
        BBVerInfoMinor = 5
        BBVerInfoBuild = 6
        BBVER_Major = 7
        BBVER_Minor = 8
        BBVER_Build = 9
        ebbviBuildNumber = 10
        bbvieBBVersion = 11
        bbviMajorVersion = 12
        REUS_MAJOR_VER = 13
        BBVI_PATCH = 14
        BBVI_RELEASE = 15
        bbviReBase = 16
        bbviPatchData = 17
        bbviMajor = 18
        bbversioninfo_RenXT = 19
        BBREApiVersion = 20
        EducationEdge = 21
    End Enum

    <Flags>
    Public Enum BYPASS_FLAG
        BYPASS_SECURITY = 1
        DV_BYPASS_SECURITY_CHECKS = 2
        DV_BYPASS_VALIDATIONS = 4
        DV_BYPASS_VOLATILEDATA = 8
        BP_RECORDS_UPDATING_FROM_GIFT_AND_SPECIAL_EVENT = 16
        BP_IGNORE_RELATIONSHIP_CONTACTREPORT_STATUS = 32
        BP_VO_AND_PO_CHECKED = 64
        BYPASS_FLAGS_SOFT_DELETES = 128
        BYPASS_FLAGS_READONLY = 256
        BYPASS_FLAGS_FILE_CABINET = 512
        BYPASS_CANCHANGE_HELD_ITEM = 1024
        BYPASS_HISTORY = 2048
        BYPASS_DB_CONTEXT_RESET = 4096
        BYPASS_ALL = 8191
    End Enum

    Public Enum EBBEncryptionMethods
        EBBEncryptionMethodNSDHash = 1
        EBBEncryptionMethodNone = 2
    End Enum

    Public Enum EBBFieldProperties
        EBBFieldProperties_None = 1
    End Enum

    Public Enum EBBQueryDatabases
        eBBQueryDBLocal = 1
    End Enum

    Public Enum EBBSpecialFields
        EBBSpecialFields_None = 1
    End Enum

    Public Enum EBBUnmaskedCharacterPosition
        EBBUnmaskedCharacterPositionLeft = 1
    End Enum

    Public Enum ECONSTIT_ADDRESSFields
        kFieldType = 1
        kFieldID = 2
        kFieldAddressBlock = 3
        kFieldCity = 4
        kFieldState = 5
        kFieldPostcode = 6
        kFieldCounty = 7
        kFieldCountry = 8
        ADDRESSTYPE = 9
        ADDRESSID = 10
        ADDRESS = 11
        POSTCITY = 12
        POSTSTATE = 13
        POSTZIP = 65
        PREFERREDADDRESS = 15
        MAROUTINGINFO = 16
        FROMDATE = 17
        TODATE = 18
        SAVEEXISTINGADD = 19
        MISSINGPOSTAL = 20
        INVALIDADDRESS = 21
        DONOTMAIL = 66
        DONOTMAILCODE = 23
        ADDRESSVERIFIED = 67
        VERIFICATIONDATE = 25
        V7FREEFORMLINE5 = 26
        ADDEDBY = 68
        LASTDESIGNATIONLOOKUP = 28
        DATEADDED = 69
        PENDING = 30
        BILLINGCOUNTRY = 31
        ECONSTIT_ADDRESSFields_TYPE = 32
        ECONSTIT_ADDRESSFields_ID = 33
        ECONSTIT_ADDRESSFields_ADDRESS = 34
        ECONSTIT_ADDRESSFields_CITY = 35
        ECONSTIT_ADDRESSFields_STATE = 36
        ECONSTIT_ADDRESSFields_POST_CODE = 37
        ECONSTIT_ADDRESSFields_COUNTY = 38
        ECONSTIT_ADDRESSFields_COUNTRY = 39
        constit_addrCONSTIT_ID = 40
        addrADDRBLOCK = 41
        addrCITY = 42
        addrCOUNTRY = 43
        addrSTATE = 44
        addrZIPCODE = 45
        CONSTIT_ADDRESS_fld_USE_IMAIL = 46
        CONSTIT_ADDRESS_fld_CITY = 47
        CONSTIT_ADDRESS_fld_STATE = 48
        CONSTIT_ADDRESS_fld_ZIP = 49
        CONSTIT_ADDRESS_fld_COUNTRY = 50
        CONSTIT_ADDRESS_fld_ADDR = 51
        CONSTIT_ADDRESS_fld_COUNTY = 52
        CONSTIT_ADDRESS_fld_FORMERADDR = 53
        CONSTIT_ADDRESS_fld_STATPROVDSCR = 54
        CONSTIT_ADDRESS_fld_TYPE = 55
        CONSTIT_ADDRESS_fld_ISPREFERRED = 56
        CONSTIT_ADDRESS_fld_LINK_GROUP = 57
        CONSTIT_ADDRESS_fld_DNMAIL_SALES = 58
        ADDRESS_ID = 59
        ADDRESS_TYPE = 14
        ADDRESS_LINE_1 = 22
        ADDRESS_CITY = 24
        ADDRESS_STATE = 29
        ADDRESS_ZIP = 27
    End Enum

    Public Enum ECodeTableNumbers
        kCountryCodes = 5001
        REGULARCOUNTRY = 5001
        ectAddressCountry = 5001
        ECodeTableNumbers_COUNTRY = 5001
        COUNTRY_CODES = 5001
        eCodeCountry = 5001
        TABLE_LOOKUP_COUNTRY = 5001
        eCountryTable_ = 5001
        bbCodeTableCountry = 5001
        TABLE_ADDRESS_COUNTRIES = 5001
        ectAddressState = 5
        eCodeState = 5
        tbnumPhoneTypes = 5014
        GIFT_TABLE_PHONE_TYPE_CODE = 5014
        bbCTN_PhoneTypes = 5014
        CODE_TABLE_CONSTIT_PHONE_TYPE = 5014
        ADDRESSTYPECODES = 5002
        CstAddrType = 5002
        kCountyCodes = 5003
        ECodeTableNumbers_COUNTY = 5003
        eCodeTitle = 5007
        eCodeSuf_Title = 5008
        bbCTN_UserAttributeTypes = 5101
        etaActionNotepadTable = 5102
        eOrgFunds_Investment_Name_ = 5103
        TABLE_RECEIPT_STACKS = 5104
        CODE_TABLE_CONSTIT_ORG_TYPE = 5105
        CODE_TABLE_CONSTIT_CONSTIT_CODE = 5106
        tableConstituentAliasType = 5107
        ECodeTableNumbers_NOTEPAD_TYPE = 5108
        kctPrimaryContact = 5109
        eFinancialInfoType = 5110
        eFinancialInfoSource = 5111
        eRatingCategory = 5112
    End Enum

    Public Enum EFormatDescriptors
        EFD_GENERIC_DATE_COMPACT = 1
        bbSmallDate = 2
        bbDate = 3
        FMT_shortdate = 4
        FMT_SearchName = 5
        FD_ShortDate = 6
        FD_Integer = 7
        FD_MultiLine = 8
        bbFMT_DateFormatStandard = 9
        bbFMT_Currency = 10
        bbFMT_DateEntry_All = 11
        FORMAT_DESCRIPTOR_BIRTHDATE = 12
        eFmtFuzzyDate = 13
        bbwfFmtDateISO = 14
        bbwfFmtDateMDY = 15
        eFormatFoundationOnly = 16
        eFormatYesNo = 17
        edDateLong = 18
        edMoneyDollars = 19
        EF_FUZZY_DATE = 20
    End Enum

    Public Enum ERECORDSFields
        kFieldMaidenName = 100
        kFieldDateOfBirth = 101
        kFieldLastName = 102
        kFieldFirstName = 103
        kFieldMiddleName = 104
        kFieldSSN = 105
        erIndividual = 106
        ERECORDSFields_ConstitID = 107
        ERECORDSFields_No_Email_Flag = 108
        ERECORDSFields_Record_Type = 109
        ERECORDSFields_Ramaining_Name = 110
        EServ_Recordid_14 = 14
        EServ_Bequestid_64 = 64
        EServ_Str_Spouse_8 = 8
        EServ_Strsort_59 = 59
        EServ_Namece_5 = 5
        bbRECORDsID = 111
        bbRECORDsEndDateReason = 112
        bbRECORDsEndDate = 113
        bbRECORDsFullName = 114
        bbRECORDsFullAddress = 115
        IntID = 116
        ConstitNoEMailFlag = 117
        EDITEDBY = 118
        Entry_Date = 119
        CCB_REFERENCE_ID = 120
        CCB_LOOKUP_ID = 121
        CCB_CONKEY = 122
        records_DA_KeyIndicator = 123
        ERECORDSFields_KEY = 124
        ERECORDSFields_LAST_NAME = 125
        ERECORDSFields_FIRST_NAME = 126
        ERECORDSFields_MIDDLE_NAME = 127
        TypeString = 128
        RMID = 129
        ProspectControl = 130
        recIS_INDIVIDUAL = 131
        LAST_OR_GROUP_NAME = 132
        FIRST_NAME = 133
        MIDDLE_NAME = 134
        nickname_ID = 135
        recGENDER_CODE = 136
        DATE_OF_BIRTH_FUZZY = 137
        recTITLE1 = 138
        recTITLE2 = 139
        recSUF_TITLE1 = 140
        recSUF_TITLE2 = 141
        recKEY_NAME = 142
        recRECORDS_ID = 143
        RECORD_fld_ID = 144
        RECORD_fld_TITLE1 = 145
        RECORD_fld_SALUTATION1 = 146
        RECORD_fld_SALUTATION1CUSTOM = 147
        RECORD_fld_ADDRESSEE1 = 148
        RECORD_fld_ADDRESSEE1CUSTOM = 149
        RECORD_fld_FIRST_NAME = 150
        RECORD_fld_MIDDLE_NAME = 151
        RECORD_fld_LAST_NAME = 152
        RECORD_fld_MAIDEN_NAME = 153
        RECORD_fld_NICKNAME = 154
        RECORD_fld_SUFFIX1 = 155
        RECORD_fld_SUFFIX2 = 156
        RECORD_fld_BIRTH_DATE = 157
        RECORD_fld_TYPE_GENDER = 158
        RECORD_fld_MARITAL_STATUS = 159
        RECORD_fld_DECEASED = 160
        RECORD_fld_ETHNICITY = 161
        RECORD_fld_RELIGION = 162
        RECORD_fld_DO_NOT_SHARE_EMAIL = 163
        RECORD_fld_RECORDTYPE = 164
        RECORD_fld_ORG_NAME = 165
        RECORD_fld_IS_CONSTITUENT = 166
        RECORDS_fld_SPOUSE_ID = 167
        RECORDS_fld_SALUTATION = 168
        RECORDS_fld_PRIMARY_SALUTATION_CODE = 169
        RECORDS_fld_PRIMARY_SALUTATION_IS_MODIFIED = 170
        RECORDS_fld_PRIMARY_CASUAL_SALUTATION = 171
        RECORDS_fld_PRIMARY_ADDRESSEE_CODE = 172
        RECORDS_fld_PRIMARY_ADDRESSEE_IS_MODIFIED = 173
        RECORDS_fld_PRIMARY_FORMAL_SALUTATION = 174
        RECORDS_fld_FIRST_NAME = 175
        RECORDS_fld_MIDDLE_NAME = 176
        RECORDS_fld_LAST_NAME = 177
        RECORDS_fld_CONSTIT_MAIDEN_NAME = 178
        RECORDS_fld_NICKNAME = 179
        RECORDS_fld_SUFFIX = 180
        RECORDS_fld_PROFESSIONAL_SUFFIX = 181
        RECORDS_fld_BirthDate_DATE = 182
        RECORDS_fld_GENDER = 183
        RECORDS_fld_MARITAL_STATUS = 184
        RECORDS_fld_Deceased_yn = 185
        RECORDS_fld_ETHNICITY = 186
        RECORDS_fld_RELIGION = 187
        RECORDS_fld_RequestsNoEmail_YN = 188
        RECORDS_fld_TOP_ORG_KEY = 189
        e_typeID = 190
        Name = 191
        kERECORDSFieldsFULLHASH = 192
        EServ_Birth_Date_4 = 4
        EServ_First_Name_11 = 11
        EServ_Last_Name_22 = 22
        EServ_Middle_Name_30 = 30
        EServ_Spouse_ID_51 = 51
    End Enum

    Public Enum EReR_FieldNames
        eRFN_Prompt_SelectionType = 1
        eRFN_Setting_Value = 2
    End Enum

    Public Enum EReR_ParameterTypeOffSets
        ereProcessingParametersType = 1
        EReR_FormatParameters_1 = 2
        EReR_QueryParameters_1 = 3
        EReR_Specific_1 = 4
        errOffSets_FormatParameters = 5
        errOffSets_BO18_DESIntegrationSpecificParams = 6
        eReR_Specific = 7
        ParameterTypeOffset_NA = 8
        erOptData = 9
    End Enum

    Public Enum EReR_ParameterValuesFields
        FldRI_All = 1
        FldRI_ValueSetColumn = 2
        FldRI_Value = 3
        FldRI_BooleanValue = 4
        Right_SetNow_Value = 5
        EReR_ParameterValues_Value = 6
        EReR_ParameterValues_Disabled = 7
        EReR_ParameterValues_Option = 8
        eParamOpMinEx1 = 9
        eParamOpsST = 10
        eParamOpsLG = 11
        eParamOpsBY = 12
        errparam_ParameterTypeSpecific = 13
        errparam_Width = 14
        errparam_ColumnValue = 15
        errparam_DescriptionValue = 16
        eFldTranslation = 17
        eFldSelection = 18
        eFldDestination = 19
        eFldName = 20
        eConstantValue = 21
        ParameterValue = 22
        ParameterString = 23
        ParameterInteger = 24
        erFieldFieldValue = 25
        erFieldValueSelection1 = 26
        erFieldValueSelection2 = 27
        erFieldDefault = 28
    End Enum

    Public Enum EReR_ProcessOptions
        Dlg = 1
        Prog = 2
        Rep = 3
        eReReportPreview = 4
        eReReportPrint = 5
        eReR_Checklist = 6
        eReR_Print = 7
        eReR_Export = 8
        eReR_DontPreview = 9
        eReR_Preview = 10
        ePO_SHOWPARAMS = 11
        ProcessOption_CustomUserMapReport = 12
        ProcessOption_ConstituentReport = 13
        bbROPprint = 14
        bbROPpreview = 15
        espProcess = 16
        espSelect = 17
        espPrintControlReport = 18
        EReR_ProcessOption_Default = 19
        EReR_ProcessOptions_PRINTUI = 20
        EReR_ProcessOptions_PRINTUI_NOPREVIEW = 21
    End Enum

    Public Enum EReR_ProcessSelectedFromSetup
        ESel_Ok = 1
    End Enum

    Public Enum EReR_PromptParamSelectionType
        ePPST_POPULATION = 1
    End Enum

    Public Enum EReR_QueryParamters
        ReR_QueryParameter_LimitingQuery = 1
        ReR_QueryParameter_ProcessingParameters = 2
        ReR_QueryParameter_QueryType = 3
    End Enum

    Public Enum EReR_QueryType
        ekeQT_AllRecords = 1
        ekeQT_Query = 2
    End Enum

    Public Enum EReR_WebReportType
        NonWebReport = 1
        eWebReportType_None = 2
        eRWRT_NotWebBase = 3
    End Enum

    Public Enum EST_PhoneFormat
        CASF_UXF_Basic = 1
        CASF_UXF_Basic_HTML = 2
    End Enum

    Public Enum EST_PhoneType
        EST_PhoneType_Email = 1
        ptPhone = 2
        ptEmail = 3
        CASTP_UXF_Phone = 4
        bbPHT_Phone = 5
        ST_PHONE_WORKTELEXTENSION = 6
    End Enum

    Public Enum ESecurityAccessEIS
        eAccessDeny = 1
    End Enum

    Public Enum ESecurityDocuments
        DT_AnaylticalReports = 1
    End Enum

    Public Enum ESecurityProductID
        ePi_RE = 1
    End Enum

    Public Enum ESecuritySectorTypes
        ESecurity_Query = 1
        bbsstDataHealthCenter = 2
    End Enum

    Public Enum ESecuritySpecificAccess
        eNoSecurity = 1
    End Enum

    Public Enum EStaticTableNumbers
        TABLE_Record_Type = 1
        ST_GIFTTYPE = 2
        ST_PHONETYPE = 3
        eRE_ConstituentClass = 4
        eStaticTableAddressType = 5
        eStaticTable_Prefix_DESDataEntrySource = 6
        zReCMEUpdAddressStatus = 7
        bbSTN_PhoneFormat = 8
        REGISTRATION_STATUS = 9
        PARTICIPANT_TITLES = 10
        GIFT_TYPES = 11
        PAY_METHODS = 12
        estaticGenders = 13
        STATIC_TABLE_PHONE_SHARESTATUS = 14
        eNameFormat = 15
        bbCFGiftGiftType = 16
    End Enum

    Public Enum ETopViewFilter_ModelingRecord
        ETopViewFilter_ModelingRecord_None = 1
    End Enum

    Public Enum EUSERFields
        kFieldViewColor = 1
        USERSFld_ColorReqDataEntries = 2
        EUSERFields_PICTURE = 3
        BBOption_UseShortenedName = 4
        USERS_fld_USEDESC = 5
        USERS_WC_CODETBL_NOCASE = 6
    End Enum

    Public Enum EattributeFields
        ATTRIBUTETYPEID = 1
        ALPHADATA = 2
        Attribute_fld_ATTRIBUTETYPES_ID = 3
        Attribute_fld_VALUE = 4
        Attribute_fld_ATTRIBUTEDATE = 5
        Attribute_fld_COMMENTS = 6
        attributes_DA_Label = 7
        attributes_DA_Detail = 8
        AA_AttributeTypeID = 9
        AA_AttributeValue = 10
        AA_Date = 11
        ATTRIBUTES_fld_TYPE = 12
        attr__fld_ATTRIBUTE_TYPEID = 13
        ATTRIBUTES_fld_VALUE = 14
        attr__fld_COMMENT = 15
        AT_ATTRIBUTETYPESID = 16
        AT_VALUE = 17
    End Enum

    Public Enum RecordFinderLimits
        RecordFinderLimits_None = 1
    End Enum

    Public Enum bbAttributeRecordTypes
        bbRECTYPEAddress = 1
        bbARecDon_Cons = 2
        bbARTIndividual = 3
        bbConstitAddressPhone = 4
        bbConstitAddress = 5
        bbAttRT_Constituents = 6
        bbAR_Gift = 7
    End Enum

    Public Enum bbAttributeTypes
        bbTYPEText = 1
        bbAT_Standard_Attribute = 2
        bbATTRIB_String = 3
        bbAttributeTypeDate = 4
        bbBoolean = 5
        bbMoney = 6
    End Enum

    Public Enum bbCantSaveReasons
        bbCantSaveReasons_None = 1
    End Enum

    Public Enum bbDataEntryFormatType
        bbDataEntryFormatType_None = 1
    End Enum

    Public Enum bbDataObjConstants
        bbDataObjConstants_None = 1
    End Enum

    Public Enum bbExporterFormats
        bbExporterFormats_None = 1
    End Enum

    Public Enum bbGLAcctCategories
        bbGLAcctCategories_None = 1
    End Enum

    Public Enum bbGLAcctTypes
        bbGLAcctTypes_None = 1
    End Enum

    Public Enum bbKeyIndicator
        bbKI_INDIVIDUAL = 1
        RecordType_Individual = 1
        bbKeyIndIndividual = 1
        bbKeyIndivid = 1
        bbKI_ORGANIZATION = 2
        bbKeyOrgID = 2
        bbKeyDefinitelyYes = 2
        Relationships = 3
    End Enum

    Public Enum bbMetaObjects
        BBMO_AllConstituents = 1
        BBMO_GiftConstit = 2
        COM_GIFTS = 3
        mboConstituent = 4
        mboAddress = 5
    End Enum

    Public Enum bbObjectEvents
        bbObjectEvents_None = 1
    End Enum

    Public Enum bbQueryTypes
        bbQueryConstSearch = 1
        bbQT_Constituent = 1
        bbQTConstituent = 1
        bbQTConstituents = 1
        bbQUERY_CONSTITUENT = 1
        bbQTRecord = 1
        eTblQueries = 1
        SingleConstituents = 1
        BBREQ6RE = 1
        bbQueryTypeSQL = 1
        bbQTConstituencySelect = 1
        bbQTIndividuals = 2
        bbQTName = 2
        bbQTLabels = 2
        Organizations = 3
        bbQueryConstitAttr = 4
        bbQueryPhones = 5
        bbQTypeAction = 6
        bbQTYPE_SELECT = 6
        bbQTPledge = 7
        bbQTConstGift = 7
        bbQT_Participant = 8
        Address = 9
        Relationships = 10
        TempIndividualRelationships = 10
        bbQTRelationshipIndividualSelect = 10
        REQUEX_RELATIONSHIPS = 10
        bbQUERY_NOTES_SHORT = 11
        bbQTSolicitorSync = 12
        REQUEX_FUND_CONSTIT = 13
        bbQueryCPIndividualCP_Ind = 14
        bbQueryDataForm = 15
        QueryTypeDB = 16
        qtListOneTableWRefs = 17
        qtProcessingOrder = 19
        bbQTCUSTOM = 21
        qtHaphazard = 22
    End Enum

    Public Enum bbSQLOperators
        bbSQLOpNone = 0
        OpEQ = 1
        bbOpEqual = 1
        bbSQLOpEqual = 1
        bbSQLOpEqualTo = 1
        SQL_OP_EQUAL = 1
        bbSO_Equal = 1
        OpEquals = 1
        bbOpEQUALS = 1
        bbOptEQ = 1
        bbEQUAL = 1
        quEqualTo = 1
        bbSQLEqualTo = 1
        bbSQLEquals = 1
        SQLEQUALS = 1
        eSQLOpEquals = 1
        OP_EQUAL = 1
        bbsoEqualTo = 1
        bbSQLO_EQUAL = 1
        bbSQL_EQUALTO = 1
        Equals = 1
        bbSQLOprEQUALTO = 1
        bbBracketValueString = 1
        bbOpNotEqual = 2
        bbsoNotEqualTo = 2
        SQL_OP_LESS_THAN = 3
        bbSQLOpSmaller = 3
        bbOpLessThanorEqual = 4
        bbOpLESSTHANEQUAL = 4
        bbOptLE = 4
        bbLESSTHANEQ_TO = 4
        quLessThanOrEqualTo = 4
        OP_LESS_THAN_OR_EQUAL = 4
        bbSQLO_LESS_THAN_OR_EQUAL_TO = 4
        bbSQLGreaterThan = 5
        OP_GREATER_THAN = 5
        bbSQLO_GREATER_THAN = 5
        bbOpGreaterThanorEqual = 6
        bbSQLOpGreaterEqual = 6
        bbSO_GreaterThanOrEqual = 6
        OpGreaterEq = 6
        bbOpGREATERTHANEQUAL = 6
        bbOptGE = 6
        bbGREATERTHANEQ_TO = 6
        quGreaterThanOrEqualTo = 6
        OP_GREATER_THAN_OR_EQUAL = 6
        bbSQLO_GREATER_THAN_OR_EQUAL_TO = 6
        bbSQLOprGTEQTO = 6
        OpLike = 11
        bbSO_Like = 11
        bbOptLike = 11
        eSQLOpLike = 11
        Likes = 11
        bbSQLOprLIKE = 11
        SQLBEGINSL = 11
        bbOpIsNull = 9
        bbISNULL = 9
        quIsNull = 9
        OP_IS_BLANK = 9
        bbsoBlank = 9
        bbOpIsNotNull = 18
        bbSQLOpIsNotNull = 18
        bbISNOTNULL = 18
        OP_IS_NOT_BLANK = 18
        bbSQL_NOTNULL = 18
        SQL_OP_IN_LIST = 13
        bbSQLInList = 13
        eOpNotIn = 14
    End Enum

    Public Enum bbSearchScreenOption
        bbSearchScreenOption_None = 1
    End Enum

    Public Enum bbSearchTypes
        bbSearchTypeConstituent = 1
        bbsTypeAllAlumni = 1
        bbsTypeIndivids = 2
        bbsTypeOrgs = 3
    End Enum

    Public Enum bbSortDirections
        bbSortDescending = 2
    End Enum

    Public Enum bbTF
        bbFalse = 0
        bbTF_FALSE = 0
        TF_TRUE = -1
        bbTrue = -1
        bbTF_TRUE = -1
        bbYES = -1
        tfTrue = -1
    End Enum

    Public Enum EST_BatchType
        Est_btMultiGift = 1
    End Enum

    Public Enum EBBFieldDefaultSetTypes
        ebbFdst_Individual = 1
        ebbFdst_EventParticipant = 2
    End Enum

    Public Enum EST_PhoneShareStatus
        PHONE_SHARESTATUS_SHARED_OWNER = 1
        PHONE_SHARESTATUS_OWN = 2
    End Enum

    Public Enum BBModuleNumber
        BB_ModuleNumber_201_MOBILE_WEB = 201
        BB_ModuleNumber_NOLICENSE = 0
        eModCOM70 = 900
        eModEEWebserviceNoTuition = 901
        bbMNeServer = 902
        bbMNmobileDev = 903
    End Enum

    Public Enum ERATINGFields
        bbRAF_ScoreTxt = 1
        bbRAF_ExplanationTxt = 2
        bbRAF_DescriptionTxt = 3
        bbRAF_Source = 4
        bbRAF_DateEstimated = 5
    End Enum

    Public Enum EORGANIZATION2FIELDS
        eorgNAME = 1
        eorgBIZDIVISION = 2
        ORGANIZATION2_fld_IS_PRIMARY = 3
        ORGANIZATION2_fld_ID = 4
        ORGANIZATION2_fld_POSITION = 5
        ORGANIZATION2_fld_PROFESSION = 6
        ORGANIZATION2_fld_IS_CONSTITUENT = 7
        ORGANIZATION2_fld_NAME = 8
        ORGANIZATION2_fld_CONSTIT_ID = 9
        ORGANIZATION2_fld_IS_EMPLOYEE = 10
        ORGANIZATION2_fld_IS_CONTACT = 11
        ORGANIZATION2_fld_RELATION_ID = 12
        ORGANIZATION2_fld_FULL_ADDRESS = 13
        ORGANIZATION2_fld_CITY = 14
        ORGANIZATION2_fld_STATE = 15
        ORGANIZATION2_fld_POST_CODE = 16
        ORGANIZATION2_fld_COUNTRY = 17
    End Enum

    Public Enum EINDIVIDUAL2Fields
        INDIVIDUAL2_fld_ID = 1
        INDIVIDUAL2_fld_IS_CONSTITUENT = 2
        INDIVIDUAL2_fld_RELATION_ID = 3
        INDIVIDUAL2_fld_CONSTIT_ID = 4
        INDIVIDUAL2_fld_IS_SPOUSE = 5
        INDIVIDUAL2_fld_LAST_NAME = 6
        INDIVIDUAL2_fld_TITLE1 = 7
        INDIVIDUAL2_fld_FIRST_NAME = 8
        INDIVIDUAL2_fld_MIDDLE_NAME = 9
        INDIVIDUAL2_fld_SUFFIX1 = 10
        INDIVIDUAL2_fld_GENDER = 11
    End Enum

    Public Enum EGiftFields
        eglfGIFT_TYPE = 1
        eglfDATE_POSTED = 2
        eglfAMOUNT = 3
        GIFT_fld_TRX_AMOUNT = 4
        GIFT_fld_DATE_REC = 5
        GIFT_fld_GIFT_DESC = 6
        GIFT_fld_FUND_ID = 7
        GIFT_fld_CAMPAIGN_ID = 8
        GIFT_fld_APPEAL_ID = 9
        GIFT_fld_PACKAGE_ID = 10
        GiftAmount = 11
        ConstitID = 12
        Post_GiftTypeCode = 13
        GiftPayMethod = 14
        GI_BACKOFFICEID = 15
    End Enum

    Public Enum EACTIONFields
        eaActionsConstituentId = 1
        eaActionsId = 2
        eaActionsActionCategoryDescription = 3
        eaActionsCompleted = 4
        eaActionsActionDate = 5
        eaActionsActionTypeDescription = 6
        eaActionsSolicitorNames = 7
        eaActionsActionDescription = 8
        eaActionsDeptFundraisingFlag = 9
        eaActionsFavorite = 10
        eaActionConstituentId = 11
        eaActionFundraisingDepartment = 12
        eaActionCategoryCode = 13
        eaActionTypeCode = 14
        eaActionDate = 15
        eaActionCompleted = 16
        eaActionCompletedOnDate = 17
        eaActionsRecordId = 18
        EACTIONFields_CONSTITUENTID = 19
        EACTIONFields_ACTION = 20
        EACTIONFields_ACTION_CATEGORY = 21
        EACTIONFields_DATE = 22
        EACTIONFields_ACTION_COMPLETED = 23
        EACTIONFields_COMPLETED_DATE = 24
    End Enum

    Public Enum EParticipantsFields
        ParticipantsEventid = 1
        ParticipantsNotes = 2
        ParticipantsParticipantName = 3
        ParticipantsRegistration = 4
        ParticipantsId = 5
        Useridframbvo = 6
        ParticipantsRecordsid = 7
        ParticipantsCreationdate = 8
        ParticipantsPartyQuantity = 9
        ParticipantsKeyName = 10
        ParticipantIsGuest = 11
        ParticipantsParticipation = 12
        ParticipantsGuestOf = 13
        Participant_Invitation = 14
    End Enum

    Public Enum EParticipantFeesFields
        ParticipantFeesPricingdetailsid = 1
        PF_Number_Of_Units = 2
        ParticipantFeesGiftAmount = 3
        ParticipantFeesReceiptAmount = 4
        ParticipantFeesComment = 5
        ParticipantFeesCommentDate = 6
        ParticipantFeesPricedetailsDescription = 7
    End Enum

    Public Enum ENotepadFields
        bbnFLD_AUTHOR = 1
        bbnFLD_IMPORTID = 2
        bbnFLD_TITLE = 3
        bbnFLD_BODY = 4
        bbnFLD_DATE = 5
        bbnFLD_TYPE = 6
        bbnFLD_SHORT_DESCRIPTION = 7
        bbnFLD_DESCRIPTION = 8
        eNotepadShortText = 9
        eNotepadLongText = 10
        eNotepadPostDate = 11
        eNotepadTableCode = 12
        ENotepadFields_NOTES = 13
        ENotepadFields_ACTUAL_NOTES = 14
        ENotepadFields_NOTEPAD_DATE = 15
        ENotepadFields_NOTEPAD_TYPE = 16
        kFldNPDBUser = 17
        kFldNPBatchNumber = 18
        kFldNPNote1 = 19
        kFldNPNote2 = 20
        kFldNPDate = 21
        kFldNPType = 22
        kFldNPTag = 23
        kFldNPDescription = 24
    End Enum

    Public Enum EPhoneFields
        phone_fld_NUM = 1
        phone_fld_PHONETYPE = 2
        phone_fld_SEQUENCE = 3
        phone_fld_ISPREFERRED = 4
        phone_fld_IsInActive = 5
    End Enum

    Public Enum EPhonesFields
        bbPhF_Type = 1
        bbPhF_LocalNumber = 2
        bbPhF_ID = 3
        bbPhF_NoCalls = 4
    End Enum

    Public Enum EADDRESSFields
        addrADDRLI1 = 1
        addrADDRLI2 = 2
        addrADDRLI3 = 3
        addrCITY = 4
        addrSTATE = 5
        addrZIPCODE = 6
        addrEND_DATE = 7
        addrBEGIN_DATE = 8
        addrPREFERRED_TYPE_CODE = 9
        addrTYPE_CODE = 10
    End Enum

    Public Enum EGiftTributeFields
        GT_TRIBUTEID = 1
        GT_TRIBUTESIDRECORD = 2
    End Enum

    Public Enum EGiftTributeAcknowledgeeFields
        GTAA_RELATIONSHIPSIDCONSTITUENTS = 1
        GTAA_TRIBUTEACKNOWLEDGEEID = 2
        GTAA_SELFACKNOWLEDGE = 3
    End Enum

    Public Enum EGiftParticipantFields
        GP_GiftAmount = 1
        GP_ParticipantsID = 2
    End Enum

    Public Enum ECONSTITUENT_CODEFields
        CONSTITUENT_CODE_fld_CODE = 1
        CONSTITUENT_CODE_fld_DATE_FROM = 2
    End Enum

    Public Enum EST_GiftTypes
        GTCash = 1
        bbGTCash = 1
        GTCheck = 2
        bbGTCheck = 2
        GTPledgePayment = 3
        bbGTPledgePayment = 3
        GTTEXASSTD = 900
        GTImplied = 901
        GTImpliedPlus = 902
        GTPledgeFull = 903
        GTSustainer = 904
        bbGTMatchingGift = 905
        bbGTPayrollDeduct = 906
        bbGTGift = 907
        bbGTStock = 908
        bbGTSale = 909
        bbGTInKind = 910
        bbGTOnlinePayment = 911
        gtPayCash = 912
        gtPayGiftInKind = 913
        gtPayOther = 914
        gtPayStockPropertySold = 915
        gtPayStockProperty = 916
        gtMGPayCash = 917
        gtMGPayGiftInKind = 918
        gtMGPayOther = 919
        gtMGPayStockPropertySold = 920
        gtMGPayStockProperty = 921
    End Enum

    Public Enum EST_EventRegistrationStatus
        ST_EVREGSTAT_Registered = 1
        ST_EVREGSTAT_DoNotRegister = 2
    End Enum

    Public Enum EActionSolicitorFields
        eaSolicitorSolicitorId = 1
        EActionSolicitorFields_CONSTITUENTID = 2
    End Enum

    Public Enum EST_EventParticipantTitles
        ST_EVPARTTITLE_Guest = 1
    End Enum

    Public Enum EBBDateTypes
        BBDATE_THIS_CLND_YEAR = 1
        bbDTThisYear = 1
    End Enum

    Public Enum bbSortOrders
        bbSortDesc = 1
    End Enum

    Public Enum bbConstituentDB
        bbConO_FIRSTNAME = 1
        bbConO_LASTNAME = 2
    End Enum

    Public Enum bbAddressDB
        bbADRO_ADDRESSBLOCK = 1
        bbADRO_CITY = 2
        bbADRO_STATECODE = 3
        bbADRO_POSTCODE = 4
    End Enum

    Public Enum bbAppIds
        bbAppRE = 1
    End Enum

    Public Enum EBBVersionInfoIDs
        bbVI_ServerBuild = 1
    End Enum

    Public Enum UserPreferences
        ConstitNameSortOrderPref = 101
    End Enum

    Public Enum ERECORDTypes
        e_Individual = 1
        e_Organization = 2
    End Enum

    Public Enum ESecurityFeatureTypes
        bbefQueryRep = 1
    End Enum

    Public Module BBConstants
        ' The yes value of the RE7 flag fields (-1).
        Public Const CBLTrue As Integer = -1
    End Module

End Namespace

' Enums and constants 030 names (stand-in, written from its callers).
Namespace PIA.RE7.BBInterfaces

    Public Enum ERDT_Table_Callid
        ER_TABLEID_GENERAL = 4
    End Enum

    Public Enum ERDT_GenTable_Callid
        GN_ACTION_TYPE_CD = 3
        GD_REPORT_ACTION_TYPE_CD = 2
    End Enum

    Public Enum EST_AttribDataType
        adtText = 1
        adtNumber = 2
        adtDate = 3
        adtYesNo = 4
        adtTableEntry = 6
    End Enum

    Public Enum bbInstalledCountries
        bbicUS = 0
        bbicCanada = 1
        bbicUK = 2
        bbicAustralia = 3
        bbicNewZealand = 4
    End Enum

    Public Module BBConstants030
        ''' <summary>Phone type category of an e-mail address.</summary>
        Public Const bbctEmail As Integer = 2
    End Module

    ''' <summary>Report security groups.</summary>
    Public Class GrpReportBase
        Public Enum SecureGroupId
            rgNeighbors = 27
        End Enum
    End Class

End Namespace
