#Region "教科"
''' <summary>
''' 教科マスタ（S_SUBJECT）の１行
''' </summary>
Public Class SY_SUBJECT
    ''' <summary>
    ''' -1 is the unset value and stays on any row made with New rather than loaded.
    ''' </summary>
    Public Property SubjectCd As Integer = -1
    Public Property SubjectNm As String = String.Empty
    ''' <summary>表示用の正式名（例：国語科）</summary>
    Public Property SubjectNmEx As String = String.Empty
    ''' <summary>並び順</summary>
    Public Property Rank As Integer = -1
    ''' <summary>1=テスト（得点入力）のある教科</summary>
    Public Property TestFlg As Integer = 0
    ''' <summary>その教科を学ぶ学年の範囲</summary>
    Public Property NenFrom As Integer = 1
    ''' <summary>
    ''' With these defaults, a row built with New covers every grade from 1 to 6.
    ''' </summary>
    Public Property NenTo As Integer = 6

    ''' <summary>SubjectCd の別名（専科との結合で使用）</summary>
    Public ReadOnly Property SubjectId As Integer
        Get
            ' Reads the same storage as SubjectCd and has no setter, so changing SubjectCd also
            ' changes SubjectId.
            Return SubjectCd
        End Get
    End Property

    ''' <summary>SubjectNm の別名</summary>
    Public ReadOnly Property Name As String
        Get
            Return SubjectNm
        End Get
    End Property

    Public Overrides Function ToString() As String
        ' Controls that show items through ToString display SubjectNm, so an unset row shows as a
        ' blank entry.
        Return SubjectNm
    End Function
End Class
#End Region

#Region "学期"
''' <summary>
''' 学期マスタ（S_GAKI）の１行。見つからないときは Gaki = -1
''' </summary>
Public Class SY_GAKI
    ''' <summary>学期制（0=三学期制、1=二学期制（前・後期）、2=二学期制（１・２学期））</summary>
    Public Property Gakisei As Integer = -1
    ''' <summary>学期（1～3、9=学年）</summary>
    Public Property Gaki As Integer = -1
    Public Property NmGaki As String = String.Empty
    ''' <summary>学期名の頭の１字（1学期→1、前期→前：049 の様式１Excel の狭い学期欄）</summary>
    Public ReadOnly Property NmGakiOmit1 As String
        Get
            ' Strings.Left returns at most one character and returns an empty string rather than
            ' throwing when NmGaki is empty or Nothing.
            Return Strings.Left(NmGaki, 1)
        End Get
    End Property

    Public Overrides Function ToString() As String
        ' Combos and lists show the term name; a not-found row with Gaki -1 shows as blank.
        Return NmGaki
    End Function
End Class
#End Region

#Region "観点"
''' <summary>
''' 観点マスタ（S_KANTEN）の１行。
''' 親観点は PKantenCd=CKantenCd=KantenCd（態度は CKantenCd=51）、子（領域）は PKantenCd=親・CKantenCd=連番（KantenCd=clsUtil.GetKanten(親, 連番)）。
''' 作っただけの行は PKantenCd=CKantenCd=-1（034 の「総合」の欄）
''' </summary>
Public Class SY_KANTEN
    Public Property SubjectCd As Integer = -1
    ''' <summary>
    ''' _KantenCd stays -1 until a value is set; the getter uses that -1 together with PKantenCd to
    ''' decide whether to fall back to CKantenCd.
    ''' </summary>
    Private _KantenCd As Integer = -1
    ''' <summary>観点コード（入れていなければ、016 の「総合」(0, 99) のように親の無いものは子）</summary>
    Public Property KantenCd As Integer
        Get
            ' The fallback applies only while the stored code is -1 and PKantenCd is exactly 0.
            ' For example, PKantenCd=0 and CKantenCd=99 read as 99. A made-only row with
            ' PKantenCd=-1 still reads -1. Any stored value other than -1 is returned unchanged.
            If _KantenCd = -1 AndAlso PKantenCd = 0 Then Return CKantenCd
            Return _KantenCd
        End Get
        Set(value As Integer)
            _KantenCd = value
        End Set
    End Property
    Public Property KantenNm As String = String.Empty
    ''' <summary>略称</summary>
    Public Property KantenRkNm As String = String.Empty
    ''' <summary>正式名称</summary>
    Public Property KantenSeiNm As String = String.Empty
    ''' <summary>
    ''' Both default to -1, so a new row never uses the KantenCd fallback until PKantenCd is set to
    ''' 0.
    ''' </summary>
    Public Property PKantenCd As Integer = -1
    Public Property CKantenCd As Integer = -1
    ''' <summary>1=態度の観点</summary>
    Public Property TaidoFlg As Integer = 0
    ''' <summary>1=2020年度より前の観点</summary>
    Public Property OldFlg As Integer = 0
    ''' <summary>1=テストの問題に付けられる観点</summary>
    Public Property TestFlg As Integer = 0
    Public Property SortNo As Integer = 0

    ''' <summary>態度の観点か</summary>
    Public ReadOnly Property Is態度 As Boolean
        Get
            ' Only the value 1 counts; 0 or any other value reads as False.
            Return TaidoFlg = 1
        End Get
    End Property

    Public Overrides Function ToString() As String
        ' Combos show the short name KantenNm, not the formal KantenSeiNm.
        Return KantenNm
    End Function
End Class
#End Region

#Region "グラフ色"
''' <summary>
''' グラフ色マスタ（S_GRAPH_COLOR）の１行。SubjectCd=0 は全教科共通
''' </summary>
Public Class SY_GRAPH_COLOR
    Public Property SubjectCd As Integer = -1
    Public Property KantenCd As Integer = -1
    ''' <summary>0=主色（棒・マーク）、1=副色（線）</summary>
    Public Property ColorKbn As Integer = 0
    Public Property R As Integer = 0
    Public Property G As Integer = 0
    Public Property B As Integer = 0
End Class
#End Region

#Region "見守りタグ"
''' <summary>
''' 見守りノートのタグ（S_MIMAMORI_TAG）の１行。RenNo は 1～10
''' </summary>
Public Class SY_MIMAMORI_TAG
    ''' <summary>
    ''' -1 marks an unset row, outside the loaded range.
    ''' </summary>
    Public Property RenNo As Integer = -1
    Public Property TagName As String = String.Empty
End Class
#End Region

#Region "専科クラス名"
''' <summary>
''' 専科クラスの初期名称（S_CLASS_SENKA）の１行
''' </summary>
Public Class SY_CLASS_SENKA
    ''' <summary>クラス区分</summary>
    Public Property ClassKbn As Integer = -1
    Public Property RenNo As Integer = -1
    ''' <summary>
    ''' ClassNm is an initial name keyed by ClassKbn and RenNo together.
    ''' </summary>
    Public Property ClassNm As String = String.Empty
End Class
#End Region

#Region "準拠教科書"
''' <summary>
''' 準拠教科書（S_JUNKYO）の１行。コンボの項目として表示する
''' </summary>
Public Class SY_JUNKYO
    ''' <summary>
    ''' JunkyoCd is the string code that the mini-test lists in LIST_FX match against
    ''' FX_MINI_TANGEN.JunkyoCd.
    ''' </summary>
    Public Property JunkyoCd As String = String.Empty
    Public Property JunkyoNm As String = String.Empty

    Public Overrides Function ToString() As String
        Return JunkyoNm
    End Function
End Class
#End Region

#Region "ミニテスト種類"
''' <summary>
''' ミニテストの種類（S_MINI）の１行。コンボの空欄は SyuruiCd=-1
''' </summary>
Public Class SY_MINI
    ''' <summary>
    ''' The blank item that SY.SetMiniTestCombo puts first is just a default SY_MINI, so callers can
    ''' test for SyuruiCd = -1 to see that nothing was chosen.
    ''' </summary>
    Public Property SyuruiCd As Integer = -1
    Public Property SyuruiNm As String = String.Empty

    Public Overrides Function ToString() As String
        ' An empty SyuruiNm makes the blank item show as an empty line in the combo.
        Return SyuruiNm
    End Function
End Class
#End Region

#Region "ログイン先生"
''' <summary>
''' 先生一覧（M_SENSEI から）の１行。コンボの項目として表示する
''' </summary>
Public Class SY_LOGIN
    Public Property TeacherId As String = String.Empty
    Public Property TeacherNm As String = String.Empty
    ''' <summary>
    ''' Left at -1 when the row was not filled from the query.
    ''' </summary>
    Public Property TeacherKbn As Integer = -1
    ''' <summary>担任する学年（担任でなければ -1）</summary>
    Public Property Nen As Integer = -1

    ''' <summary>
    ''' Combos show the teacher name, while the code reads TeacherId back from the selected item.
    ''' </summary>
    Public Overrides Function ToString() As String
        Return TeacherNm
    End Function
End Class
#End Region
