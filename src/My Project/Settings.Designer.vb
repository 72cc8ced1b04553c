Namespace My

    'ユーザー設定: afiry はあなたのアフィリコードです。終了時に MyApplication が保存します。
    Partial Friend NotInheritable Class MySettings
        Inherits Global.System.Configuration.ApplicationSettingsBase

        Private Shared defaultInstance As MySettings = CType(Global.System.Configuration.ApplicationSettingsBase.Synchronized(New MySettings()), MySettings)

        Public Shared ReadOnly Property [Default]() As MySettings
            Get
                Return defaultInstance
            End Get
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("")> _
        Public Property afiry() As String
            Get
                Return CType(Me("afiry"), String)
            End Get
            Set(value As String)
                Me("afiry") = value
            End Set
        End Property
    End Class

End Namespace
