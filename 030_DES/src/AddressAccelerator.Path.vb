Partial Friend Class AddressAccelerator

	''' <summary>Where the Address Accelerator program is downloaded from.</summary>
	Friend Const DOWNLOAD_URL As String = "http://www.vendor.example/downloads/addressaccelerator"

	''' <summary>
	''' Whether the report or the update can go ahead: the address-update product must be
	''' installed. When it is not, the user is told and offered the download; False is returned.
	''' </summary>
	Public Function PromptForPath() As Boolean
		If Installed Then Return True
		If MessageBox.Show(Common.Localize(_sc, Name & " is not installed. Download it now?"), _sc.MsgBoxCaption, _
			MessageBoxButtons.OKCancel, MessageBoxIcon.Information) = DialogResult.OK Then
			Download()
		End If
		Return False
	End Function

End Class
