''' <summary>
''' 通知票レイアウトのグローバル変数
''' </summary>
Public Module mdlGlobal
    ''' <summary>学年ごとのページ設定</summary>
    Public G_Page As PageList
    ''' <summary>学校種別（グループ）</summary>
    Public G_Group As New GroupInfo
    ''' <summary>追加項目</summary>
    Public G_Tsuika As List(Of Object)
    ''' <summary>枠線</summary>
    Public G_Rectangle As List(Of Object)
    ''' <summary>予備項目</summary>
    Public G_Yobi As List(Of Object)
    ''' <summary>システム設定</summary>
    Public G_System As GroupSystem

    ''' <summary>
    ''' レイアウトのグローバル変数を初期化する（G_Group は CheckSyoshiki で設定したものを残す）
    ''' </summary>
    Public Sub InitializeGlobal()
        G_Page = New PageList
        G_Tsuika = New List(Of Object)
        G_Rectangle = New List(Of Object)
        G_Yobi = New List(Of Object)
        G_System = New GroupSystem
    End Sub
End Module
