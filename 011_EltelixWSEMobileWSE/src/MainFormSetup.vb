Partial Friend Class MainForm

    ''' <summary>
    ''' The domain the service checks Windows logins against: its Domain setting, else this
    ''' computer's domain when it belongs to one.
    ''' </summary>
    Private Function GetDomainName() As String
        Dim domainValue As String = String.Empty
        Dim psPath As String = CStr(Microsoft.Win32.Registry.GetValue("HKEY_LOCAL_MACHINE\SYSTEM\CurrentControlSet\Services\" + My.Resources.Content.WindowsServiceName, "ImagePath", String.Empty))
        If Not String.IsNullOrEmpty(psPath) Then
            Dim config As System.Configuration.Configuration = System.Configuration.ConfigurationManager.OpenExeConfiguration(psPath)
            Dim element As System.Configuration.KeyValueConfigurationElement = config.AppSettings.Settings("Domain")
            If element IsNot Nothing Then domainValue = element.Value
        End If
        If String.IsNullOrEmpty(domainValue) Then
            Dim localComp As NetworkInformation = NetworkInformation.LocalComputer
            If localComp.Status = NetworkInformation.JoinStatus.Domain Then
                domainValue = localComp.DomainName
                SaveDomainName(domainValue)
            End If
        End If
        Return domainValue
    End Function

    ''' <summary>
    ''' The "Mobile" query category, where the mobile app finds the queries it offers; made once.
    ''' </summary>
    Private Sub CreateMobileQueryCategory()
        Dim categories As Object = Utility.SafeComNew(_sessionContext, "REQuEx7.CQueryCategories")
        Try
            If categories.Item("Mobile") Is Nothing Then
                Dim category As Object = categories.Add()
                category.Name = "Mobile"
                category.Save()
            End If
        Finally
            categories.CloseDown()
        End Try
    End Sub

End Class
