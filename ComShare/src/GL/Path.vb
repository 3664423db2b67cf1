Namespace GL

    ''' <summary>
    ''' ファイルの場所。Menu が起動時にデータフォルダの下に設定する（Mono でも動くよう Path.Combine で組み立てる）。
    ''' </summary>
    Public Module Path
        ''' <summary>先生のデータ（作業中のDB）</summary>
        Public P_CURRENTDB As String = String.Empty
        ''' <summary>サーバー側の元のDB（ローカルコピーモード時）</summary>
        Public P_ORIGINALDB As String = String.Empty
        ''' <summary>ローカルにコピーしたDB</summary>
        Public P_LOCALDB As String = String.Empty
        ''' <summary>DBの場所（単独利用）</summary>
        Public P_DBPass As String = String.Empty
        ''' <summary>DBの場所（LAN利用）</summary>
        Public P_LanDBPass As String = String.Empty
        ''' <summary>LAN利用フラグ</summary>
        Public P_LanDBFlg As Boolean
        ''' <summary>固定カタログDB</summary>
        Public P_FixPass As String = String.Empty
        ''' <summary>一時フォルダ</summary>
        Public P_TemporaryPath As String = System.IO.Path.GetTempPath()
        ''' <summary>画像フォルダ</summary>
        Public P_ImagePass As String = String.Empty
        ''' <summary>アイコンフォルダ</summary>
        Public P_IconPass As String = String.Empty
        ''' <summary>全校成績管理DB（037 が P_TemplatePass から作る）</summary>
        Public P_ManagementPass As String = String.Empty
        ''' <summary>期間変換ファイルの場所</summary>
        Public P_KikanHenkanPass As String = String.Empty
        ''' <summary>XMLフォルダ</summary>
        Public P_XmlPass As String = String.Empty
        ''' <summary>学校全体のひな形DB</summary>
        Public P_TemplatePass As String = String.Empty
    End Module

End Namespace
