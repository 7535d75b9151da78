Partial Friend Class EmailFinder

	''' <summary>
	''' Import of one row for hosts from 794 on. The host keeps the e-mail addresses among the
	''' phones of the address as before, so the row goes through the same steps.
	''' </summary>
	Private Sub ImportRow_New(data As System.Data.DataRow, ByRef report As ControlReportValues, reportOnly As Boolean)
		ImportRow_Old(data, report, reportOnly)
	End Sub

End Class
