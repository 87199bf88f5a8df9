Namespace My

    Partial Friend NotInheritable Class MySettings
        Inherits Global.System.Configuration.ApplicationSettingsBase

        Private Shared defaultInstance As MySettings = CType(Global.System.Configuration.ApplicationSettingsBase.Synchronized(New MySettings()), MySettings)

        Public Shared ReadOnly Property [Default]() As MySettings
            Get
                Return defaultInstance
            End Get
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("816")>
        Public Property cnf_WithForm() As Integer
            Get
                Return CType(Me("cnf_WithForm"), Integer)
            End Get
            Set
                Me("cnf_WithForm") = Value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("489")>
        Public Property cnf_HeightForm() As Integer
            Get
                Return CType(Me("cnf_HeightForm"), Integer)
            End Get
            Set
                Me("cnf_HeightForm") = Value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("100")>
        Public Property cnf_XposForm() As Integer
            Get
                Return CType(Me("cnf_XposForm"), Integer)
            End Get
            Set
                Me("cnf_XposForm") = Value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("100")>
        Public Property cnf_YposForm() As Integer
            Get
                Return CType(Me("cnf_YposForm"), Integer)
            End Get
            Set
                Me("cnf_YposForm") = Value
            End Set
        End Property

    End Class

    <Global.Microsoft.VisualBasic.HideModuleNameAttribute()>
    Friend Module MySettingsProperty

        Friend ReadOnly Property Settings() As Global.AIRPORTS_LIST.My.MySettings
            Get
                Return Global.AIRPORTS_LIST.My.MySettings.Default
            End Get
        End Property

    End Module

End Namespace
