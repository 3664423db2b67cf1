Namespace My

    ''' <summary>
    ''' My.Settings（MySettings.Designer.vb の自動保存が使う）
    ''' </summary>
    <Global.Microsoft.VisualBasic.HideModuleNameAttribute()>
    Friend Module MySettingsProperty

        ''' <summary>
        ''' HideModuleName on the module lets callers reach this property as My.Settings without
        ''' naming the module.
        ''' </summary>
        Friend ReadOnly Property Settings() As Global.PRJ_SetteiSyo.My.MySettings
            Get
                ' Each read returns MySettings.Default instead of building a new settings object.
                Return Global.PRJ_SetteiSyo.My.MySettings.Default
            End Get
        End Property
    End Module
End Namespace
