Namespace My

    ''' <summary>
    ''' The part's settings: the scorecard service's address, read from the host program's
    ''' configuration (applicationSettings, DES.My.MySettings) with this default.
    ''' </summary>
    Friend NotInheritable Class MySettings
        Inherits Global.System.Configuration.ApplicationSettingsBase

        ''' <summary>
        ''' One shared instance serves the whole part, and Synchronized makes reads from several
        ''' threads take turns.
        ''' </summary>
        Private Shared ReadOnly defaultInstance As MySettings = CType(Global.System.Configuration.ApplicationSettingsBase.Synchronized(New MySettings()), MySettings)

        Public Shared ReadOnly Property [Default]() As MySettings
            Get
                Return defaultInstance
            End Get
        End Property

        ''' <summary>
        ''' Being application-scoped, the value is read-only at run time: it comes from the host's
        ''' configuration when present, and from this default otherwise.
        ''' </summary>
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("http://scorecard.vendor.example/ScorecardService.asmx"),
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl)>
        Public ReadOnly Property Eltelix_WSE_DES_ScorecardGeneratorReference_ScorecardService() As String
            Get
                ' The indexer looks the setting up by name, so this string must stay identical to
                ' the property's name.
                Return CType(Me("Eltelix_WSE_DES_ScorecardGeneratorReference_ScorecardService"), String)
            End Get
        End Property
    End Class

End Namespace
