''' <summary>
''' Names each gift query field by a fixed integer value, with one enum member for each field, for
''' use inside this assembly only.
''' </summary>
Friend Enum GiftQueryFields
    IsFavorite = 130952
    RecordID = 69540
    ConstituentName = 4572
    KeyIndicator = 4542
    Acknowledge = 3163
    AcknowledgeDate = 3164
    Amount = 649
    [Date] = 536
    Reference = 559
    Type = 639
    AppealList = 89484
    FundList = 89483
    CampaignList = 89485
    PledgeBalance = 102589
    BatchNumber = 5994
    AmountToCredit = 1519
End Enum
    
