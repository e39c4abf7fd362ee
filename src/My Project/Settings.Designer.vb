' The project's settings: the saved language and theme (user-scoped), and the addresses the form opens
' (application-scoped). The addresses are placeholders under https://example.com/; u_version points at
' the version file that stubs/update serves on this machine.
Namespace My

    Partial Friend NotInheritable Class MySettings
        Inherits Global.System.Configuration.ApplicationSettingsBase

        Public Shared ReadOnly Property [Default] As MySettings = CType(Synchronized(New MySettings()), MySettings)

        <Global.System.Configuration.UserScopedSetting(), Global.System.Configuration.DefaultSettingValue("en")>
        Public Property lang As String
            Get
                Return CStr(Me("lang"))
            End Get
            Set(value As String)
                Me("lang") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSetting(), Global.System.Configuration.DefaultSettingValue("Blue")>
        Public Property theme As String
            Get
                Return CStr(Me("theme"))
            End Get
            Set(value As String)
                Me("theme") = value
            End Set
        End Property

        ' Mono's Save writes a user-scoped setting that still holds its default value (never set, never
        ' read from the saved file) as an empty string. Setting both to their own values before each save
        ' has them written as they are.
        Private Sub MySettings_SettingsSaving(sender As Object, e As Global.System.ComponentModel.CancelEventArgs) Handles MyBase.SettingsSaving
            lang = lang : theme = theme
        End Sub

        <Global.System.Configuration.ApplicationScopedSetting(), Global.System.Configuration.DefaultSettingValue("https://example.com/help")>
        Public ReadOnly Property u_usage As String
            Get
                Return CStr(Me("u_usage"))
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSetting(), Global.System.Configuration.DefaultSettingValue("https://example.com/sc/help")>
        Public ReadOnly Property u_usage_sc As String
            Get
                Return CStr(Me("u_usage_sc"))
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSetting(), Global.System.Configuration.DefaultSettingValue("https://example.com/tc/help")>
        Public ReadOnly Property u_usage_tc As String
            Get
                Return CStr(Me("u_usage_tc"))
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSetting(), Global.System.Configuration.DefaultSettingValue("https://example.com/updates")>
        Public ReadOnly Property u_updates As String
            Get
                Return CStr(Me("u_updates"))
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSetting(), Global.System.Configuration.DefaultSettingValue("https://example.com/sc/updates")>
        Public ReadOnly Property u_updates_sc As String
            Get
                Return CStr(Me("u_updates_sc"))
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSetting(), Global.System.Configuration.DefaultSettingValue("https://example.com/tc/updates")>
        Public ReadOnly Property u_updates_tc As String
            Get
                Return CStr(Me("u_updates_tc"))
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSetting(), Global.System.Configuration.DefaultSettingValue("https://example.com/support")>
        Public ReadOnly Property u_support As String
            Get
                Return CStr(Me("u_support"))
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSetting(), Global.System.Configuration.DefaultSettingValue("https://example.com/de/support")>
        Public ReadOnly Property u_support_de As String
            Get
                Return CStr(Me("u_support_de"))
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSetting(), Global.System.Configuration.DefaultSettingValue("https://example.com/fr/support")>
        Public ReadOnly Property u_support_fr As String
            Get
                Return CStr(Me("u_support_fr"))
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSetting(), Global.System.Configuration.DefaultSettingValue("https://example.com/sc/support")>
        Public ReadOnly Property u_support_sc As String
            Get
                Return CStr(Me("u_support_sc"))
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSetting(), Global.System.Configuration.DefaultSettingValue("https://example.com/tc/support")>
        Public ReadOnly Property u_support_tc As String
            Get
                Return CStr(Me("u_support_tc"))
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSetting(), Global.System.Configuration.DefaultSettingValue("https://example.com/home")>
        Public ReadOnly Property u_home As String
            Get
                Return CStr(Me("u_home"))
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSetting(), Global.System.Configuration.DefaultSettingValue("https://example.com/sc/home")>
        Public ReadOnly Property u_home_sc As String
            Get
                Return CStr(Me("u_home_sc"))
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSetting(), Global.System.Configuration.DefaultSettingValue("https://example.com/tc/home")>
        Public ReadOnly Property u_home_tc As String
            Get
                Return CStr(Me("u_home_tc"))
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSetting(), Global.System.Configuration.DefaultSettingValue("https://example.com/freeware")>
        Public ReadOnly Property u_free As String
            Get
                Return CStr(Me("u_free"))
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSetting(), Global.System.Configuration.DefaultSettingValue("https://example.com/de/freeware")>
        Public ReadOnly Property u_free_de As String
            Get
                Return CStr(Me("u_free_de"))
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSetting(), Global.System.Configuration.DefaultSettingValue("https://example.com/fr/freeware")>
        Public ReadOnly Property u_free_fr As String
            Get
                Return CStr(Me("u_free_fr"))
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSetting(), Global.System.Configuration.DefaultSettingValue("https://example.com/sc/freeware")>
        Public ReadOnly Property u_free_sc As String
            Get
                Return CStr(Me("u_free_sc"))
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSetting(), Global.System.Configuration.DefaultSettingValue("https://example.com/tc/freeware")>
        Public ReadOnly Property u_free_tc As String
            Get
                Return CStr(Me("u_free_tc"))
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSetting(), Global.System.Configuration.DefaultSettingValue("https://example.com/company")>
        Public ReadOnly Property u_company As String
            Get
                Return CStr(Me("u_company"))
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSetting(), Global.System.Configuration.DefaultSettingValue("https://example.com/de/company")>
        Public ReadOnly Property u_company_de As String
            Get
                Return CStr(Me("u_company_de"))
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSetting(), Global.System.Configuration.DefaultSettingValue("https://example.com/fr/company")>
        Public ReadOnly Property u_company_fr As String
            Get
                Return CStr(Me("u_company_fr"))
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSetting(), Global.System.Configuration.DefaultSettingValue("https://example.com/sc/company")>
        Public ReadOnly Property u_company_sc As String
            Get
                Return CStr(Me("u_company_sc"))
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSetting(), Global.System.Configuration.DefaultSettingValue("https://example.com/tc/company")>
        Public ReadOnly Property u_company_tc As String
            Get
                Return CStr(Me("u_company_tc"))
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSetting(), Global.System.Configuration.DefaultSettingValue("https://example.com/translate")>
        Public ReadOnly Property u_translate As String
            Get
                Return CStr(Me("u_translate"))
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSetting(), Global.System.Configuration.DefaultSettingValue("https://example.com/recommend")>
        Public ReadOnly Property u_recommend As String
            Get
                Return CStr(Me("u_recommend"))
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSetting(), Global.System.Configuration.DefaultSettingValue("https://example.com/sc/recommend")>
        Public ReadOnly Property u_recommend_sc As String
            Get
                Return CStr(Me("u_recommend_sc"))
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSetting(), Global.System.Configuration.DefaultSettingValue("https://example.com/tc/recommend")>
        Public ReadOnly Property u_recommend_tc As String
            Get
                Return CStr(Me("u_recommend_tc"))
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSetting(), Global.System.Configuration.DefaultSettingValue("https://example.com/donate")>
        Public ReadOnly Property u_pp As String
            Get
                Return CStr(Me("u_pp"))
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSetting(), Global.System.Configuration.DefaultSettingValue("https://example.com/sc/donate")>
        Public ReadOnly Property u_pp_sc As String
            Get
                Return CStr(Me("u_pp_sc"))
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSetting(), Global.System.Configuration.DefaultSettingValue("https://example.com/facebook")>
        Public ReadOnly Property u_facebook As String
            Get
                Return CStr(Me("u_facebook"))
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSetting(), Global.System.Configuration.DefaultSettingValue("https://example.com/twitter")>
        Public ReadOnly Property u_twitter As String
            Get
                Return CStr(Me("u_twitter"))
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSetting(), Global.System.Configuration.DefaultSettingValue("https://example.com/features")>
        Public ReadOnly Property u_we As String
            Get
                Return CStr(Me("u_we"))
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSetting(), Global.System.Configuration.DefaultSettingValue("https://example.com/de/features")>
        Public ReadOnly Property u_we_de As String
            Get
                Return CStr(Me("u_we_de"))
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSetting(), Global.System.Configuration.DefaultSettingValue("https://example.com/fr/features")>
        Public ReadOnly Property u_we_fr As String
            Get
                Return CStr(Me("u_we_fr"))
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSetting(), Global.System.Configuration.DefaultSettingValue("https://example.com/sc/features")>
        Public ReadOnly Property u_we_sc As String
            Get
                Return CStr(Me("u_we_sc"))
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSetting(), Global.System.Configuration.DefaultSettingValue("https://example.com/tc/features")>
        Public ReadOnly Property u_we_tc As String
            Get
                Return CStr(Me("u_we_tc"))
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSetting(), Global.System.Configuration.DefaultSettingValue("http://127.0.0.1:8000/version.txt")>
        Public ReadOnly Property u_version As String
            Get
                Return CStr(Me("u_version"))
            End Get
        End Property
    End Class

    <Global.Microsoft.VisualBasic.HideModuleName()>
    Friend Module MySettingsProperty
        Friend ReadOnly Property Settings As MySettings
            Get
                Return MySettings.Default
            End Get
        End Property
    End Module

End Namespace
