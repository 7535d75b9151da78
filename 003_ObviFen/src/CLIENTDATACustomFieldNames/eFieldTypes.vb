' Defines the value kinds a custom field can hold, numbered 0 to 4.
Namespace CLIENTDATACustomFieldNames
  Enum eFieldTypes
    [String]
    [Integer]
    Currency
    [Date]
    [Numeric]
  End Enum
End Namespace
