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
    ''' <summary>学年(1～6)ごとの項目</summary>
    Public G_Entities As EntityList() = NewEntities()
    ''' <summary>入力中の児童と項目</summary>
    Public G_Manager As New TsutiManager
    ''' <summary>表示する学期</summary>
    Public G_Gaki As Integer
    ''' <summary>表示する学年</summary>
    Public G_Gakunen As Integer

    ''' <summary>
    ''' レイアウトのグローバル変数を初期化する（G_Group は CheckSyoshiki で設定したものを残す）
    ''' </summary>
    Public Sub InitializeGlobal()
        ' G_Group, G_Manager, G_Gaki and G_Gakunen are not reset here, so the format chosen by
        ' CheckSyoshiki and the pupil being edited survive a reload.
        G_Page = New PageList
        G_Tsuika = New List(Of Object)
        G_Rectangle = New List(Of Object)
        G_Yobi = New List(Of Object)
        G_System = New GroupSystem
        ' Fresh lists drop the items added by earlier LoadXML calls, because LoadXML only appends.
        G_Entities = NewEntities()
    End Sub

    Private Function NewEntities() As EntityList()
        ' Seven lists let grades 1 to 6 index directly; slot 0 is allocated, but LoadXML only
        ' fills grades 1 to 6.
        Return Enumerable.Range(0, 7).Select(Function(i) New EntityList).ToArray
    End Function

    ''' <summary>
    ''' 項目の欄に、入力中の児童（G_Manager.P_JD_BASE）の学期 G_Gaki の文字を学級のデータから入れる（IsClear は空にする）
    ''' </summary>
    Public Sub UpdateEntity(ByVal entity As Entity, ByVal IsClear As Boolean)
        Dim jd As ComClass.JD_BASE = G_Manager.P_JD_BASE
        Dim rows As New Dictionary(Of String, Object)
        ' With IsClear set or no pupil selected, rows stays empty and every field is blanked in
        ' the loop below.
        If Not IsClear AndAlso jd IsNot Nothing Then
            Dim DB As ComLib.DB.clsDB = ComDB.DBGlobal.G_DB
            ' A pupil-specific class id takes precedence over the general class id whenever it is
            ' set.
            Dim classId As String = If(String.IsNullOrEmpty(jd.ClassIdJido), jd.ClassId, jd.ClassIdJido)
            rows("A") = New ComClass.LIST_JD_AYUMI_JIDO(DB, classId).FindData(jd.JidoId, G_Gaki)
            rows("I") = New ComClass.LIST_JD_INFO(DB, classId).FindData(G_Gaki, jd.JidoId)
            ' The subject-specific row is looked up with the entity's SubjectCd, so each subject
            ' item reads its own record.
            rows("T") = New ComClass.LIST_JD_AYUMI_TOKUGAKU(DB, classId).FindData(jd.JidoId, G_Gaki, entity.SubjectCd)
        End If
        For Each f As EntityField In entity.Fields
            Dim col As String = Nothing
            If rows.Count = 0 Then
                f.Text = String.Empty
            ElseIf entity.LinkName = "予備項目" Then
                ' Spare items carry their sequence number as the field name, so every field name
                ' must be numeric here or CInt throws.
                f.Text = CType(rows("A"), ComClass.JD_AYUMI_JIDO).YobiValue(CInt(f.Name))
            ElseIf C_Columns.TryGetValue(entity.LinkName & "/" & f.Name, col) Then
                ' A mapped value such as "A.Syoken" splits into the table key A and the property
                ' name Syoken, which CallByName reads by late binding; for example, 道徳 with an
                ' unnamed field resolves to rows("A").DotokuSyoken.
                f.Text = CStr(CallByName(rows(col.Substring(0, 1)), col.Substring(2), CallType.Get))
            Else
                f.Text = String.Empty
            End If
        Next
    End Sub

    ''' <summary>図形/欄 → 表（A:D_AYUMI_JIDO I:D_JIDO_INFO T:D_AYUMI_TOKUGAKU）.列</summary>
    Private ReadOnly C_Columns As New Dictionary(Of String, String) From {
        {"総合所見/", "A.Syoken"}, {"道徳/", "A.DotokuSyoken"}, {"学習所見/", "A.GSyoken"}, {"交流級所見/", "A.KoryuSyoken"},
        {"総合的な学習の時間/学習活動", "A.Sougou"}, {"総合的な学習の時間/観点", "A.SKanten"}, {"総合的な学習の時間/評価", "A.SHyouka"},
        {"外国語活動の記録/知識・技能", "A.Language"}, {"外国語活動の記録/思考・判断・表現", "A.LKanten"},
        {"外国語活動の記録/主体的に学習に取組む態度", "A.LHyouka"}, {"外国語活動の記録/評価", "A.LSyoken"},
        {"特別活動の記録/学級活動", "I.Gkatsu"}, {"特別活動の記録/学級活動評価", "I.GkatsuM"},
        {"特別活動の記録/児童会活動", "I.Jkatsu"}, {"特別活動の記録/児童会活動評価", "I.JkatsuM"},
        {"特別活動の記録/クラブ活動", "I.Ckatsu"}, {"特別活動の記録/クラブ活動評価", "I.CkatsuM"},
        {"特別活動の記録/学校行事", "I.Gyoji"}, {"特別活動の記録/学校行事評価", "I.GyojiM"},
        {"特別活動の記録/活動のようす", "I.TSyoken"}, {"出欠備考/", "I.Biko"}, {"教科別所見/", "T.Hyoka"}}
End Module
