' Holds only named integer constants and no logic: a public Application enum that can be written
' by the XML serializer, and several Friend enums that give readable names to fixed numbers for
' gift, event, query, action, constituent and participant queries. Every value is written out
' explicitly, so declaration order carries no meaning, and inserting or reordering members never
' shifts another member's number. Nothing here holds state or needs calls in any order. The same
' member name can carry different numbers in different enums, so a value cast from one enum to
' another picks up an unrelated member.
Imports System.Xml.Serialization

''' <summary>
''' XmlSerializer writes this enum under the XML type name "Name" and writes each value as its
''' member name, such as RELO, rather than as the number 2.
''' </summary>
<XmlType(TypeName:="Name")>
Public Enum Application
    REMobile = 1
    RELO = 2
    REEvents = 3
    EECustom = 4
    EEMobile = 5
	RERP = 6
End Enum

''' <summary>
''' IsFavorite is 130952 here, 130951 in ActionQueryFields and 130950 in LO.ConstituentQueryFields.
''' Members with the same name in different enums are never interchangeable.
''' </summary>
Friend Enum GiftQueryFields
    IsFavorite = 130952
    RecordID = 69540
    ConstituentName = 4572
    KeyIndicator = 4542
    Acknowledge = 3163
    AcknowledgeDate = 3164
    Amount = 649
    ''' <summary>
    ''' The brackets escape the keyword Date, and callers still write GiftQueryFields.Date.
    ''' </summary>
    [Date] = 536
    Reference = 559
    Type = 639
    AppealList = 89484
    FundList = 89483
    CampaignList = 89485
    PledgeBalance = 102589
End Enum

''' <summary>
''' Enum.GetValues returns members sorted by value rather than by declaration. For example, EndDate
''' (950) comes before StartDate (958), and Capacity (946) comes first.
''' </summary>
Friend Enum EventQueryFields
    SystemRecordId = 954
    Name = 956
    UserDefinedId = 964
    Inactive = 1037
    StartDate = 958
    EndDate = 950
    StartTime = 959
    EndTime = 951
    Capacity = 946
    Registered = 15354
    Attended = 15355
    PriceUnit = 1811
    PriceGiftAmount = 1812
    PriceReceiptAmount = 1813
    PriceComment = 1814
    CampaignID = 103629
    CampaignDescription = 104041
End Enum

''' <summary>
''' ToString on these members returns the underscored names as written, for example "Query_Name".
''' </summary>
Friend Enum QueriesQueryFields
    System_Record_ID = 164
    Query_Name = 166
    Query_Description = 167
    Query_Type = 191
    Query_Format = 190
    Date_Added = 169
    Num_Records = 171
    Created_By = 1693
    Created_From = 187
    Query_Hidden = 218
End Enum

Friend Enum ActionQueryFields
    IsFavorite = 130951
    ConstituentID = 69541
    ConstituentName = 2696
    ConstituentKeyIndicator = 2666
    ID = 1437
    Category = 1468
    Completed = 2406
	''' <summary>
	''' The brackets escape the keyword, as in GiftQueryFields.
	''' </summary>
	[Date] = 1436
	Type  = 1469
	SolicitorList = 98841
	SolicitorID = 101105
	Note = 118314
	NoteDate = 118311
End Enum

Namespace LO
''' <summary>
''' This is the only enum placed in namespace LO, so code outside that namespace must write
''' LO.ConstituentQueryFields. The enums around it sit in the file's root namespace.
''' </summary>
Friend Enum ConstituentQueryFields
    RecordID = 349
    ImportID = 350
    IsFavorite = 130950
    KeyIndicator = 354
    DateLastChanged = 335
    ConstituentID = 425
    Name = 597
    FirstName = 424
    MiddleName = 423
    LastName = 422
    MaidenName = 358
    Nickname = 370
    Salutation = 689
    SalutationID = 376
    SalutationEditable = 692
    Addressee = 690
    AddresseeID = 375
    AddresseeEditable = 691
    Birthdate = 752
    Religion = 759
    Age = 880
    Gender = 132294
    Title1 = 884
    Title2 = 885
    Suffix1 = 886
    Suffix2 = 887
    MaritalStatus = 755
    Deceased = 1527
    DeceasedDate = 734
    Ethnicity = 758
    Inactive = 409
    RequestsNoEmail = 101488
    AliasName = 2277
    AliasType = 2278
    SortKey = 13599
    Position = 90697
    Business = 90696
    Profession = 94314
    ''' <summary>
    ''' The combined AddressLines value (482) is separate from the single-line values 859 to 861, so
    ''' asking for one does not bring back the others.
    ''' </summary>
    PreferredAddress_AddressLines = 482
	PreferredAddress_AddressLine1 = 859
	PreferredAddress_AddressLine2 = 860
	PreferredAddress_AddressLine3 = 861
    PreferredAddress_City = 486
    PreferredAddress_State = 791
    PreferredAddress_Zip = 484
    PreferredAddress_NZCity = 96638
    PreferredAddress_NZSuburb = 13535
    PreferredAddress_Country = 13529
    PreferredAddress_County = 13530
    PreferredAddress_Type = 698
    PreferredAddress_ImportID = 94543
    ''' <summary>
    ''' Underlying type is Integer by default, and every value in this file fits within it.
    ''' </summary>
    PreferredAddress_SendMailToThisAddress = 13562
	PreferredAddress_State_Description = 487
	BusinessAddress_AddressLines = 90712
	BusinessAddress_AddressLine1 = 90706
	BusinessAddress_AddressLine2 = 90707
	BusinessAddress_AddressLine3 = 90708
    BusinessAddress_City = 90714
    BusinessAddress_State = 90725
    BusinessAddress_Zip = 90730
    BusinessAddress_NZCity = 98882
	BusinessAddress_NZSuburb = 90726
	BusinessAddress_Country = 90716
    BusinessAddress_Type = 90711
	BusinessAddress_Phone = 90735
	AddressProcessing_AddressLines = 105199
	AddressProcessing_City = 105202
	AddressProcessing_State = 105223
	AddressProcessing_Zip = 105224
	AddressProcessing_NZCity = 105215
	AddressProcessing_NZSuburb = 105216
	AddressProcessing_Country = 105204
	AddressProcessing_Type = 105200

    BusinessPhoneNumberEmailAddress = 131378
    BusinessPhoneType = 131379
    BusinessPhoneInactive = 131381


    EducationType = 4380
    SchoolName = 4379

    ''' <summary>
    ''' This has the same value, 698, as PreferredAddress_Type. The two compare equal, and
    ''' Enum.GetName or ToString on 698 cannot tell which name was used.
    ''' </summary>
    PreferredAddressType = 698
	PrimarySchoolName = 90604
	PrimaryClassOf = 101141


	SpouseId = 89939
	SpouseImportId = 89905
	SpouseName = 89902
	SpouseFirstName = 89900
	SpouseMiddleName = 89919
	SpouseMaidenName = 89912
	SpouseLastName = 89911
	SpouseTitle1 = 89941
	SpouseTitle2 = 89942
	SpouseSuffix1 = 89936
	SpouseSuffix2 = 89937
	SpouseGender = 89903
    SpouseAddressee = 90047

	SpouseNickname = 89923
	SpouseBirthday = 89891
	SpouseAge = 89888
	SpouseBusiness = 90368
	SpousePosition = 90369
	SpouseSchoolName = 90160
	SpouseSchoolType = 90161
    SpouseSchoolClassOf = 101143
    SpouseIsPrimaryAlum = 90158
    SpouseIsAConstituent = 131001
    SpouseDeceased = 89897
    SpouseIsInactive = 89906
    SpouseDeceasedDate = 89898
    SpouseAliasName = 89943
    SpouseAliasType = 89944
    SpouseIsPrimaryBusiness = 90370
	''' <summary>
	''' This shares 90368 with SpouseBusiness, so the two members are equal and a lookup by value
	''' returns only one of the names.
	''' </summary>
	SpouseBusinessAddress = 90368
	SpouseBusinessAddressLine1 = 90379
	SpouseBusinessAddressLine2 = 90380
	SpouseBusinessAddressLine3 = 90381
	SpouseBusinessAddressCity = 90387
	SpouseBusinessAddressState = 90398
	SpouseBusinessAddressZip = 90403
	SpousePreferredAddressLine1 = 89957
	SpousePreferredAddressLine2 = 89958
	SpousePreferredAddressLine3 = 89959
	SpousePreferredAddressCity = 89965
	SpousePreferredAddressState = 89976
	SpousePreferredAddressZip = 89981
    SpousePreferredPhone = 123358
    ''' <summary>
    ''' This shares 89891 with SpouseBirthday, with the same equality and name-lookup effect.
    ''' </summary>
    SpouseBirthdate = 89891
    IndividualRelationship_Id = 14490
    IndividualRelationship_Name = 4068
    IndividualRelationship_Type = 4101
    IndividualRelationship_Addressee = 4102
    IndividualRelationship_Nickname = 4075
    IndividualRelationship_Birthday = 4079
    IndividualRelationship_Age = 4078
    IndividualRelationship_Business = 14480
    IndividualRelationship_Position = 14482
    IndividualRelationship_IsPrimaryBusiness = 14471
    IndividualRelationship_SchoolName = 14454
    IndividualRelationship_SchoolType = 14457
    IndividualRelationship_SchoolClassOf = 101145
    IndividualRelationship_IsPrimaryAlum = 14452
    IndividualRelationship_IsConstituent = 104933

    SolicitorID = 96235
    SolicitorName = 4317
    SolicitorDateFrom = 4335
    SolicitorDateTo = 4336
    SolicitorType = 4340
    SolicitorFirstName = 4316
    SolicitorMiddleName = 4319
    SolicitorLastName = 4318
    SolicitorImportID = 4327
    SolicitorSuffix1 = 4320
    SolicitorSuffix2 = 4321
    SolicitorTitle1 = 4322
    SolicitorTitle2 = 4323
    TotalEducationCount = 98941
    ConstituencyDescription = 71939
    TotalConstituencies = 96239
    ConstituencyFromDate = 2214
    ConstituencyToDate = 2215
    ConstituenceCode = 2217
    AttributeCategory = 14339
    AttributeComments = 14340
    AttributeDate = 14341
    ConstitAddressPhoneType = 1291
    ConstitAddressPhoneNumberEmailAddress = 1289
    ConstitAddressPhoneDontContact = 123763
    ConstitAddressPhoneEmailLinkValue = 13571
    ConstitAddressPhoneEmailLinkType = 13572
    PhoneType = 131222
    PhoneNumberEmailAddress = 131221
    PhoneDontContact = 131228
    PhoneInactive = 131224
    ''' <summary>
    ''' These gift values differ from GiftQueryFields. For example, GiftAmount is 8469 here while
    ''' GiftQueryFields.Amount is 649, so the two sets cannot be swapped.
    ''' </summary>
    GiftAcknowledgeDate = 8453
    GiftAcknowledge = 8452
    GiftAmount = 8469
    GiftDate = 8471
    GiftReference = 8475
    GiftType = 8476
    GiftID = 8472

    ConstituentNoteType = 732
    ConstituentNoteTitle = 727

    ConstituentNoteContent = 731

    ConstituentNoteImportID = 742

    ConstituentNoteDescription = 728
    ConstituentNoteDate = 733
    ConstituentNoteAuthor = 729

    ActionID = 3207

    ActionNoteType = 118340
    ActionNoteTitle = 118342
    ActionNoteContent = 118343
    ActionNoteImportID = 118344
    ActionNoteDescription = 118345
    ActionNoteDate = 118346
    ActionNoteAuthor = 118347

    FundRelationship = 117720
    FundDescription = 117717
    TotalFundCount = 117722

    OrganizationID = 14640
    OrganizationName = 4123
    OrganizationRelationshipType = 4152


    GivingAmount = 71937

    UserCanViewConstituent = 2397

    ' specific pics for reMobile
    SpecificAttributeDescription = 656
    SpecificPhoneTypeNumber = 13519

    ' getting it to work for passback itself
    AddressImportId = 95153
    ''' <summary>
    ''' The unprefixed Address members are their own set of numbers. AddressLine1 is 13581, while
    ''' PreferredAddress_AddressLine1 is 859 and BusinessAddress_AddressLine1 is 90706.
    ''' </summary>
    AddressLine1 = 13581
    AddressLine2 = 13582
    AddressLine3 = 13583
	AddressLines = 13587
	AddressCity = 13589
	AddressState = 13595
    AddressZip = 13597
    AddressCountry = 13591
    AddressType = 13586
    AddressDateFrom = 13579
    AddressDateTo = 13580
    AddressSeasonalFrom = 13574
    AddressSeasonalTo = 13598
    AddressSeasonal = 13576
    AddressDateAdded = 95151
    AddressDateChanged = 95152
    AddressPreferred = 101146

	' this amount is by design not suppose to use local currency

	FirstGiftDate = 68100
	''' <summary>
	''' Each first, last and largest gift comes as an amount and date pair with separate numbers,
	''' such as 68098 with 68100, so a caller wanting both must ask for both.
	''' </summary>
	FirstGiftAmount = 68098
	LastGiftDate = 68586
	LastGiftAmount = 68584
	LargestGiftAmount = 69474
	LargestGiftDate = 69476

End Enum
End Namespace

''' <summary>
''' Participant attribute values (24507 to 24509) differ from the constituent ones (14339 to 14341),
''' despite the matching member names.
''' </summary>
Friend Enum ParticipantQueryFields
        EventID = 27958
        Name = 1765
        FirstName = 1256
        LastName = 94310
        OrganizationName = 94309
        SortKey = 24505
        ''' <summary>
        ''' The extra indentation in this enum has no effect. Only the explicit values matter.
        ''' </summary>
        KeyIndicator = 7084
        RecordsID = 69538
        Registration = 1275
        AmountPaid = 27623
        Attended = 1181
        Participation = 99069
        GuestOf = 72558
        SeatingSectionName = 119784
        SeatingTableName = 119782
		SeatingSeatName = 119780
		AddressLines = 1865
		City = 1771
        State = 1772
		Zip = 1773
        Country = 1775
		NZCity = 98856
        NZSuburb = 2286
        ''' <summary>
        ''' The six RegistrationFee members are consecutive or nearby numbers, but they are listed
        ''' out of numeric order. Code that iterates them through Enum.GetValues gets Comments
        ''' (27618) first and Unit (27639) last.
        ''' </summary>
        RegistrationFee_Unit = 27639
        RegistrationFee_NumberOfUnits = 27621
        RegistrationFee_GiftAmount = 27620
        RegistrationFee_ReceiptAmount = 27622
        RegistrationFee_Date = 27619
        RegistrationFee_Comments = 27618
        AttributeCategory = 24507
        AttributeComments = 24508
        AttributeDate = 24509
End Enum
