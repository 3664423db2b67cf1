''' <summary>
''' 単元カタログ（FX_TANGEN）の１行
''' </summary>
Public Class FX_TANGEN
    ''' <summary>
    ''' TangenCd is the string key that LIST_FX_TANGEN.FindData and the question lists match
    ''' against.
    ''' </summary>
    Public Property TangenCd As String = String.Empty
    ''' <summary>
    ''' Nen is the field the grade-only constructor of LIST_FX_TANGEN filters on.
    ''' </summary>
    Public Property Nen As Integer = -1
    Public Property SubjectCd As Integer = -1
    Public Property Gaki As Integer = -1
    Public Property TangenNm As String = String.Empty
    ''' <summary>1=態度の観点を持つ単元</summary>
    Public Property TaidoFlg As Integer = 0
    ''' <summary>単元のねらい</summary>
    Public Property Nerai As String = String.Empty
End Class

''' <summary>
''' 単元テストの小設問（FX_SYOSETSUMON）の１行
''' </summary>
Public Class FX_SYOSETSUMON
    Public Property TangenCd As String = String.Empty
    ''' <summary>
    ''' RenNo orders the questions within a unit, because LIST_FX_SYOSETSUMON loads them by TangenCd
    ''' and then RenNo.
    ''' </summary>
    Public Property RenNo As Integer = -1
    ''' <summary>紙面コード（採点機の用紙）と紙面内の連番</summary>
    Public Property SimenCd As String = String.Empty
    ''' <summary>
    ''' LIST_FX_SYOSETSUMON.MaxSimenRenNo takes the largest SimenRenNo across every unit that shares
    ''' a SimenCd.
    ''' </summary>
    Public Property SimenRenNo As Integer = -1
    Public Property Daisetsu As String = String.Empty
    Public Property Cyusetsu As String = String.Empty
    Public Property Syosetsu As String = String.Empty
    ''' <summary>
    ''' KantenCd starts at -1, but PKantenCd and CKantenCd start at 0, unlike SY_KANTEN where all
    ''' three start at -1.
    ''' </summary>
    Public Property KantenCd As Integer = -1
    Public Property PKantenCd As Integer = 0
    Public Property CKantenCd As Integer = 0
    ''' <summary>
    ''' A default of 0 means an unset question adds nothing to point totals.
    ''' </summary>
    Public Property Haiten As Integer = 0
    Public Property NyuJun As Integer = -1
End Class

''' <summary>
''' 学力トレーニングの単元（FX_TANGEN_GAKUTORE）の１行：学年・教科ごとにひとつ
''' </summary>
Public Class FX_TANGEN_GAKUTORE
    ''' <summary>
    ''' The lists expect one row per grade and subject; LIST_FX_TANGEN_GAKUTORE.FindData takes only
    ''' the first match.
    ''' </summary>
    Public Property Nen As Integer = -1
    Public Property SubjectCd As Integer = -1
    Public Property TangenCd As String = String.Empty
    Public Property TangenNm As String = String.Empty
End Class

''' <summary>
''' 学力トレーニングの小設問（FX_SYOSETSUMON_GAKUTORE）の１行
''' </summary>
Public Class FX_SYOSETSUMON_GAKUTORE
    Public Property TangenCd As String = String.Empty
    Public Property RenNo As Integer = -1
    Public Property Syosetsu As String = String.Empty
    ''' <summary>
    ''' The code may be a parent or a child; GetHaiten and PickupKanten in
    ''' LIST_FX_SYOSETSUMON_GAKUTORE map it to its parent through ComShare.clsUtil.GetPKanten.
    ''' </summary>
    Public Property KantenCd As Integer = -1
    ''' <summary>
    ''' These points are summed per unit and per viewpoint by
    ''' LIST_FX_SYOSETSUMON_GAKUTORE.GetHaiten.
    ''' </summary>
    Public Property Haiten As Integer = 0
End Class

''' <summary>
''' 学力トレーニングの教科ごとの配点（単元と小設問から作る）。無い観点の配点は -1
''' </summary>
Public Class FX_GAKUTORE_SUBJECT
    Public Property SubjectCd As Integer = -1
    Public Property TangenCd As String = String.Empty
    ''' <summary>観点コード → 配点（小設問の順）</summary>
    Public Property KantenCd As New Dictionary(Of Integer, Integer)
    ''' <summary>A・B 各部の観点コード（無ければ空）</summary>
    Public Property KantenCdA As New List(Of Integer)
    Public Property KantenCdB As New List(Of Integer)
    ''' <summary>
    ''' -1 tells an absent part apart from a part worth 0 points; LIST_FX_GAKUTORE_SUBJECT sets
    ''' these only when the unit has at least one or two viewpoints.
    ''' </summary>
    Public Property HaitenA As Integer = -1
    Public Property HaitenB As Integer = -1
    ''' <summary>
    ''' Set to the total over every question of the unit, so it can exceed HaitenA + HaitenB when a
    ''' unit has a third parent viewpoint.
    ''' </summary>
    Public Property HaitenGokei As Integer = 0
End Class

''' <summary>
''' ミニテストの単元（FX_MINI_TANGEN）の１行
''' </summary>
Public Class FX_MINI_TANGEN
    ''' <summary>学校区分（1=小学校）</summary>
    Public Property SchoolKbn As Integer = -1
    Public Property Nen As Integer = -1
    Public Property Gaki As Integer = -1
    Public Property SubjectCd As Integer = -1
    Public Property SyuruiCd As Integer = -1
    Public Property JunkyoCd As String = String.Empty
    Public Property TangenCd As String = String.Empty
    Public Property TangenNm As String = String.Empty
    ''' <summary>
    ''' Left at -1 when the row was not filled.
    ''' </summary>
    Public Property MiniKbn As Integer = -1
End Class

''' <summary>
''' ミニテストの観点別配点（FX_MINI_KANTEN）の１行
''' </summary>
Public Class FX_MINI_KANTEN
    Public Property TangenCd As String = String.Empty
    ''' <summary>
    ''' Nyujun fixes the order of a unit's viewpoints, because LIST_FX_MINI_KANTEN loads by TangenCd
    ''' and then Nyujun.
    ''' </summary>
    Public Property Nyujun As Integer = -1
    Public Property KantenCd As Integer = -1
    Public Property Haiten As Integer = 0
End Class

''' <summary>
''' 評価規準の文（FX_HYOKA）の１行
''' </summary>
Public Class FX_HYOKA
    Public Property Nen As Integer = -1
    Public Property SubjectCd As Integer = -1
    Public Property KantenCd As Integer = -1
    ''' <summary>
    ''' Holds the criterion text; the fallback row from LIST_FX_HYOKA.FindData leaves it at its
    ''' default.
    ''' </summary>
    Public Property KantenNm As String = String.Empty
End Class

''' <summary>
''' 道徳の内容項目の系統（FX_DOTOKU_KEITOU）の１行
''' </summary>
Public Class FX_DOTOKU_KEITOU
    Public Property KeitouNo As Integer = -1
    Public Property KeitouNm As String = String.Empty
End Class

''' <summary>
''' 道徳の系統ごとのグラフ色（FX_DOTOKU_KEITOU_COLOR）の１行。UseFlg は画面で使用中の印
''' </summary>
Public Class FX_DOTOKU_KEITOU_COLOR
    Public Property KeitouNo As Integer = -1
    Public Property SortNo As Integer = -1
    Public Property R As Integer = 0
    Public Property G As Integer = 0
    Public Property B As Integer = 0
    ''' <summary>
    ''' Starts False on load. Only LIST_FX_DOTOKU_KEITOU_COLOR.PickupColor and ClearUseFlg change
    ''' it, and nothing in that class writes it back to the table.
    ''' </summary>
    Public Property UseFlg As Boolean = False
End Class

''' <summary>
''' 道徳のチェックポイントの初期値（FX_DOTOKU_CHECKPOINT）の１行
''' </summary>
Public Class FX_DOTOKU_CHECKPOINT
    Public Property RenNo As Integer = -1
    Public Property CPNm As String = String.Empty
    ''' <summary>
    ''' KeitouNo ties the checkpoint to a row of FX_DOTOKU_KEITOU.
    ''' </summary>
    Public Property KeitouNo As Integer = -1
End Class

''' <summary>
''' 道徳の評価の観点（FX_DOTOKU_KANTEN）の１行
''' </summary>
Public Class FX_DOTOKU_KANTEN
    Public Property KantenCd As Integer = -1
    Public Property KantenNm As String = String.Empty
End Class
