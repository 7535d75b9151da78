' Stands in for the RE7 host's query-field and record-field enums that only 014 (the first-generation
' mobile adapter, on no job's path) names. Members with a field in the query engine stand-in's catalog
' (stubs/Eltelix.PIA.RE7.REQUEX/Fields.cs) carry its id; the others carry ids the catalog doesn't hold,
' which the engine refuses by name. Values are this stand-in's own.
Namespace PIA.RE7.BBInterfaces

    Public Enum bbIDS
        QUERY_ROOT_PRIMARY_KEY = 349
        PROGRAM_VIRTUAL_IS_FAVORITED = 130950
        Notes_Constituent_ID = 9100001
        NotesUserDefined_Notes_PrimaryKey = 9100002
        AppConstituents_Notes_IsUnapprovedRE = 9100003
        Notes_Notes_Date = 9100004
        Notes_Notes_Description = 9100005
        Notes_Notes_Note = 9100006
        Notes_Notes_Operator = 9100007
        Notes_Notes_Title = 9100008
        Notes_Notes_TypeDescription = 9100009
        Phone_Constituent_ID = 9100010
        Phone_Phone_Type = 9100011
        Phone_Phone_Phone = 9100012
        Phone_Phone_Inactive = 9100013
        FundraisingSolicitor_Constituent_ID = 9100014
        FundraisingSolicitor_SolicitorName = 9100015
        AssignedSolicitor_Solicitor_AssignmentDescription = 9100016
        AssignedSolicitor_Solicitor_ConstituentClassDescription = 9100017
    End Enum

    Public Enum SearchFields
        Constituent_Info_Constituent_ID = 349
        Constituent_Info_Email_Type = 9100101
        Constituent_Info_Email = 9100102
    End Enum

    Public Enum Context
        flConstFavorite = 130950
        flEmPrefer = 9100201
    End Enum

    Public Enum RelBaseFields
        ConstituentID = 349
        aint_constituent_Id = 349
        FaveFlag = 130950
        aint_key_name_id = 9100301
    End Enum

    Public Enum RECORDSFields
        RECORDS_ID = 349
        RECORDS_KEY_INDICATOR = 354
    End Enum

    Public Enum BBFieldIDs
        KeyID = 349
        KeyNameCompany = 9100401
        KeyNamePosition = 9100402
    End Enum

    Public Enum HouseholdRelFields
        Relationship_Record_ID = 9100501
        Relative_Is_Constituent = 9100502
        OrganizationName = 9100503
        OrganizationPosition = 9100504
    End Enum

    Public Enum SpouseRelFields
        Relative_Is_Constituent = 9100601
        OrganizationName = 9100602
        OrganizationPosition = 9100603
    End Enum

    Public Enum FundsRelFields
        Description = 9100701
        Credit_Given = 9100702
        IsGift = 9100703
    End Enum

    Public Enum EducationRelFields
        EducationSchoolLongValue = 9100801
        Graduation_Year = 9100802
        IsGift = 9100803
    End Enum

    Public Enum SolicitorRelFields
        abyt_indiv_ind = 9100901
    End Enum

    Public Enum ERecordFields
        kFldRTConstituent = 9101001
        kFldRTIndividual = 9101002
        kFldRTIndividualReversed = 9101003
    End Enum

    Public Enum ECRecordFields
        kFldCRIsFavorite = 130950
        kFldCRIndustry = 9101101
        kFldCRPrimaryContactCode = 9101102
    End Enum

    Public Enum ENCRecordFields
        kFldNCOrganizationID = 9101201
    End Enum

    Public Enum ENRecordFields
        kFldENName = 9101301
    End Enum

    Public Enum ERLRecordFields
        kFldRLRecID = 9101401
    End Enum

    Public Enum ERelationshipFields
        kFldRLType = 9101501
        kFldRLRelRecID = 9101502
        kFldRLOrgRelated = 9101503
    End Enum

    ''' <summary>Field ids of the host's record searches (CRecordSearch-style field lists).</summary>
    Public Enum bbConstituentFields
        bbCstFldConstituentID = 1
        bbCstFldName = 2
        bbCstFldPrimaryIndividualName = 3
        bbCstFldPrimaryIndividualTitle = 4
        bbCstFldPrimaryBusinessName = 5
        bbCstFldFavoriteInd = 6
        bbCstFldConstituentTypeCode = 7
    End Enum

    Public Enum bbAddressFields
        bbAddFldAddrLine1 = 1
        bbAddFldAddrLine3 = 3
        bbAddFldAddrLine4 = 4
        bbAddFldAddrLine5 = 5
        bbAddFldAddrTypeID = 6
        bbAddFldStateCode = 7
    End Enum

    Public Enum bbNameFields
        bbNameFldFirstName = 1
        bbNameFldLastName = 2
    End Enum

    Public Enum bbReferenceFields
        bbRefFldAddrType = 1
        bbRefFldInputCode = 2
        bbRefFldUserDefined9 = 9
    End Enum

    ''' <summary>The kind of value an attribute type holds.</summary>
    Public Enum bbFieldDescriptor
        bbDateField = 1
        bbCodeTableField = 2
        bbYNField = 3
    End Enum

    Public Enum bbSQLSortOrders
        bbSQLSortDSC = bbSortOrders.bbSortDesc
    End Enum

    Public Enum bbSTDGiftGiftTypes
        bbSTDGFTypPLEDGE = 8
    End Enum

End Namespace
