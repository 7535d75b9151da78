Partial Friend Class PhoneFinder

  ''' <summary>Match codes of a returned number (see TranslateMatchType).</summary>
  Friend Enum MatchType
    Unknown = 0
    CurrentNumberVerified
    ExistingNumberUpdated
    NewPhoneAppended
    NewPrivateNumberFound
    ExistingPrivateNumberUpdated
  End Enum

  ''' <summary>Line status of a returned number (see TranslatePhoneStatus).</summary>
  Friend Enum PhoneStatus
    Unknown = 0
    Connected
    Delisted
  End Enum

  ''' <summary>
  ''' Import of one row for hosts from 794 on. The host keeps the phones of the address as before,
  ''' so the row goes through the same steps.
  ''' </summary>
  Private Sub ImportRow_New(ByVal data As System.Data.DataRow, ByRef report As Service.ControlReportValues, ByVal reportOnly As Boolean)
    ImportRow_Old(data, report, reportOnly)
  End Sub

End Class
