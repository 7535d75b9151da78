
''' <summary>
''' Names each action query field by a fixed integer value, with one enum member for each field.
''' </summary>
Public Enum ActionQueryFields
    IsFavorite = 130951
    ConstituentID = 69541
    ConstituentName = 2696
    ConstituentKeyIndicator = 2666
    ID = 1437
    Category = 1468
    Completed = 2406
    [Date] = 1436
    Type = 1469
    SolicitorList = 98841
    SolicitorID = 101105
    Note = 118314
    NoteDate = 118311
End Enum
    
