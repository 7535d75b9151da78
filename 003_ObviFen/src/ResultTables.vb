''' <summary>
''' Holds one short code string per source. Most equal the same-named constants in CommonFieldNames
''' and CLIENTREQUEST.FieldNames, so THOMSON is "VI" in all three. The appends entries build on
''' "EX", and THOMSON_TRANSACTIONS builds on "VI".
''' </summary>
Module ResultTables
    Public Const DANDB As String = "DB"
    Public Const Experian As String = "EX"
    Public Const ExperianAppends As String = "EX_APPENDS"
    Public Const ExperianPhoneAppends As String = "EX_PHONE_APPENDS"
    Public Const FEC As String = "FEC"
    Public Const FOUNDATION As String = "FA"
    Public Const GUIDESTAR As String = "GS"
    Public Const LARKSPUR As String = "LS"
    Public Const LEXISNEXIS As String = "LX"
    Public Const MARKETGUIDE As String = "MG"
    Public Const THOMSON As String = "VI"
    Public Const WALTMANS As String = "WM"
    Public Const WHOSWHO As String = "WW"
    Public Const THOMSON_TRANSACTIONS As String = "VI_TRANS"
    Public Const OtherAssets As String = "OA"
End Module
