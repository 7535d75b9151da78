Partial Friend Class AddressAccelerator

	''' <summary>Where the Address Accelerator program is downloaded from.</summary>
	Friend Const DOWNLOAD_URL As String = "http://www.vendor.example/downloads/addressaccelerator"

	''' <summary>The Address Accelerator results file the report and the update read.</summary>
	Public Property ResultsPath As String = ""

	''' <summary>
	''' Asks for the Address Accelerator results file; False when the user cancels.
	''' </summary>
	Public Function PromptForPath() As Boolean
		Using dlg As New Windows.Forms.OpenFileDialog()
			dlg.Title = Name
			dlg.Filter = "Address Accelerator results (*.txt;*.csv)|*.txt;*.csv|All files (*.*)|*.*"
			dlg.FileName = ResultsPath
			If dlg.ShowDialog() <> Windows.Forms.DialogResult.OK Then Return False
			ResultsPath = dlg.FileName
			Return True
		End Using
	End Function

End Class
