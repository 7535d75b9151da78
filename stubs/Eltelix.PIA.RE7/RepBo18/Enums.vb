' Stand-in for the RE7 host's report library (RepBo18) enums, with the members the callers name.
Namespace RepBo18

    Public Enum EReR_FormatParameters
        eFmtReportTitle = 1
        eFmtPrintCriteria = 2
    End Enum

    Public Enum EReR_ProcessSelectedValues
        eReR_Canceled = 0
        eReR_Processed = 1
    End Enum

    Public Enum EReR_DESIntegration_SpecificParams
        eActionType = 1
        eAddressLength
        eAddressLines
        eColumns
        eCreateFootnotes
        eDisposition
        eFieldName
        eHasType
        eIsEmailFinder
        eIsPhoneFinder
        eKeyIndicatorMask
        eListView
        eNameLength
        ePostUpdate
        eRecordsPerBatch
        eServiceDescription
        eServiceId
        eServiceName
        eShowDeceased
        eSortOrder
        FctDESIntegration_CreateControlReport
        FctDESIntegration_CreateExceptionQuery
        FctDESIntegration_CreateOutputQuery
        FctDESIntegration_EmailType
        FctDESIntegration_HoHProcessingOption
        FctDESIntegration_IncludeAllAddresses
        FctDESIntegration_IncludeDeceasedConstituents
        FctDESIntegration_IncludeInactiveConstituents
        FctDESIntegration_IncudeWithoutValidAddress
        FctDESIntegration_PhoneFinder_ReturnDoNotCall
        FctDESIntegration_PhoneFinder_VerifyPhoneNumbers
        FctDESIntegration_PhoneType
        FctDESIntegration_PreviewPrint
        REBO18_DES_SERVICE_CODE
        REBO18_EXCEPTION_QUERY
        REBO18_FILE_NAME
        REBO18_OUTPUT_QUERY
        REBO18_USE_CONSTITUENT_XML_FILE
    End Enum

    Public Enum EReR_MEPreProcess_SpecificParams
        EReR_MEPreProcess_SpecificParams_Criteria = 1
        EReR_MEPreProcess_SpecificParams_Sorting1 = 2
    End Enum

    Public Enum EReR_MEUpdateAddresses_SpecificParams
        eConstituentClass = 1
        eCounter
        eDESIntegrationApplication
        eFileName
        eParam_WhatFootnoteHelpFile
        eParams_WhatFootnoteHelpContextID
        eParams_WhatFootnoteHelpContextID_AfterAutoBreak
        eParams_WhatFootnoteHelpContextID_Aggregate
        eParams_WhatProgramHelpContextID
        eResponseFileName
        EReR_MEUpdateAddresses_SpecificParams_AddApproach
        EReR_MEUpdateAddresses_SpecificParams_ConstitType
        EReR_MEUpdateAddresses_SpecificParams_HelpFile2
        EReR_MEUpdateAddresses_SpecificParams_MaxReport
        EReR_MEUpdateAddresses_SpecificParams_OrgType
        EReR_MEUpdateAddresses_SpecificParams_Sorting1
        EReR_MEUpdateAddresses_SpecificParams_Sorting2
    End Enum

    Public Enum EReR_MEUpdateAddressReport_SpecificParams
        eConstituentClass = 1
        eDESIntegrationApplication
        eKindOfReport
        eParam_WhatFootnoteHelpFile
        eParams_WhatFootnoteHelpContextID
        eParams_WhatFootnoteHelpContextID_AfterAutoBreak
        eParams_WhatFootnoteHelpContextID_Aggregate
        eParams_WhatProgramHelpContextID
        eResponseFileName
        EReR_MEUpdateAddressReport_SpecificParams_AddApproach
        EReR_MEUpdateAddressReport_SpecificParams_ConstitType
        EReR_MEUpdateAddressReport_SpecificParams_HelpFile
        EReR_MEUpdateAddressReport_SpecificParams_MaxReport
        EReR_MEUpdateAddressReport_SpecificParams_OrgType
    End Enum

    ''' <summary>Columns of the export's report database, in its order.</summary>
    Public Enum EDESExportFields
        SystemRecordID = 0
        ImportID
        ID
        FirstName
        LastName
        Address
        PostCode
        EmployerSearchCode
        GivAsBusiness
        ThisYear
        Minus1Year
        Minus2Year
        Minus3Year
        Minus4Year
    End Enum

End Namespace

Namespace RepBo18
    ''' <summary>The choice made on a report's checklist dialog.</summary>
    Public Enum eReR_ProcessSelected
        eReRPS_Cancel = 0
        eReRPS_Report = 1
    End Enum
End Namespace
