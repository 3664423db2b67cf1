Option Strict On
Option Explicit On

Namespace My

    ''' <summary>
    ''' クラウド連携ファイルの暗号化キー・初期化ベクトル(V1:G_Version 1以上、無印:それ以前)
    ''' キーは32バイト以内の文字列、IVは16進32桁
    ''' </summary>
    Partial Friend NotInheritable Class MySettings

        ''' <summary>
        ''' Each property reads its value by name from the application-scoped settings. That makes
        ''' it read-only at run time, and the attribute's default applies when the configuration
        ''' file supplies none.
        ''' </summary>
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("ad311f15e2d0b1ae1bd09c8a2cbe387a")>
        Public ReadOnly Property EncryptionKeyV1() As String
            Get
                Return CType(Me("EncryptionKeyV1"), String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("0651fd16360f798cfe7fb4465f86bfb8")>
        Public ReadOnly Property EncryptionIVV1() As String
            Get
                Return CType(Me("EncryptionIVV1"), String)
            End Get
        End Property

        ''' <summary>
        ''' The key and IV are returned as stored strings; turning them into bytes is left to the
        ''' caller.
        ''' </summary>
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("d60aa44c556ca4cd95e5e3e669d6292b")>
        Public ReadOnly Property EncryptionKey() As String
            Get
                Return CType(Me("EncryptionKey"), String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("41f4c8ed04ee9ed7d4fb44d950397776")>
        Public ReadOnly Property EncryptionIV() As String
            Get
                Return CType(Me("EncryptionIV"), String)
            End Get
        End Property
    End Class

    ''' <summary>
    ''' HideModuleName lets callers write My.Settings without naming this module.
    ''' </summary>
    <Global.Microsoft.VisualBasic.HideModuleNameAttribute()>
    Friend Module MySettingsProperty

        <Global.System.ComponentModel.Design.HelpKeywordAttribute("My.Settings")>
        Friend ReadOnly Property Settings() As Global.PRJ_CloudRenkei.My.MySettings
            Get
                ' All callers share the single Default instance, so every part of the project
                ' reads the same settings object.
                Return Global.PRJ_CloudRenkei.My.MySettings.Default
            End Get
        End Property
    End Module
End Namespace
