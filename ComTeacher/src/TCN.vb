Imports ComLib.DB
Imports ComShare.CS

''' <summary>
''' 先生・学年ごとの教科のデータ（単元、観点、採用、補助簿、指導要録 …）。画面の C_TCN。
''' </summary>
Public Class TCN

    Private _DB As clsDB

    ''' <summary>開いている画面</summary>
    Public Property MenuNo As clsCst.メニューNO
    Public Property TeacherId As String = String.Empty
    Public Property Nen As Integer = -1
    Public Property SY As ComSys.SY
    Public Property TC As TC

    ''' <summary>
    ''' Each of these lists is Nothing until ProcNew runs and is replaced whole on every later call;
    ''' the check methods below read them without a null test, so they need a loaded object.
    ''' </summary>
    Public Property L_TC_SAIYO As LIST_TC_SAIYO
    Public Property L_TC_SAIYOKANTEN As LIST_TC_SAIYOKANTEN
    Public Property L_TC_TANGEN As LIST_TC_TANGEN
    Public Property L_TC_KANTEN As LIST_TC_KANTEN
    Public Property L_TC_TANGEN_HOJO As LIST_TC_TANGEN_HOJO
    Public Property L_TC_TANGEN_SYO As LIST_TC_TANGEN_SYO
    Public Property L_TC_SENTAKU_TANGEN As LIST_TC_SENTAKU_TANGEN
    Public Property L_TC_SAIYO_MINI As LIST_TC_SAIYO_MINI
    Public Property L_TC_SYOSETSU_GAKUTORE As LIST_TC_SYOSETSU_GAKUTORE
    Public Property L_TC_HYOKA As LIST_TC_HYOKA
    Public Property L_TC_SIDO_CSV As LIST_TC_SIDO_CSV
    Public Property L_TC_SIDO_HYOTEI As LIST_TC_SIDO_HYOTEI
    Public Property L_TC_DOTOKU_TANGEN As LIST_TC_DOTOKU_TANGEN
    Public Property L_TC_DOTOKU_KANTEN As LIST_TC_DOTOKU_KANTEN
    Public Property L_TC_DOTOKU_CHECKPOINT As LIST_TC_DOTOKU_CHECKPOINT
    Public Property L_TC_DOTOKU_KANTEN_NERAI As LIST_TC_DOTOKU_KANTEN_NERAI
    Public Property L_TC_GAKUSYU_YOSU_SAVE As LIST_TC_GAKUSYU_YOSU_SAVE
    Public Property L_TC_GAKUSYU_YOSU_KOUMU As LIST_TC_GAKUSYU_YOSU_KOUMU

    ''' <summary>空（ProcNew で読む）</summary>
    Public Sub New()
    End Sub

    ''' <summary>作って読む（ProcNew と同じ）</summary>
    Public Sub New(ByVal MenuNo As clsCst.メニューNO, ByVal DB As clsDB, ByVal SY As ComSys.SY, ByVal TC As TC,
                   ByVal TeacherId As String, ByVal Nen As Integer, Optional ByVal DataAccess As Boolean = False, Optional ByVal IsLoad As Boolean = True)
        ' Same loading as ProcNew, so an object made this way is ready to use; the empty
        ' constructor leaves the lists Nothing.
        ProcNew(MenuNo, DB, SY, TC, TeacherId, Nen, DataAccess, IsLoad)
    End Sub

    ''' <summary>
    ''' 先生・学年の教科のデータを読み直す。IsLoad = False は TC を読み直さない（True なら TC も読み直す）。
    ''' DataAccess は呼び出し側が接続を用意したかの印で、接続が無ければここで接続して切る。
    ''' </summary>
    Public Sub ProcNew(ByVal MenuNo As clsCst.メニューNO, ByVal DB As clsDB, ByVal SY As ComSys.SY, ByVal TC As TC,
                       ByVal TeacherId As String, ByVal Nen As Integer, Optional ByVal DataAccess As Boolean = False, Optional ByVal IsLoad As Boolean = True)
        ' Settings are stored before any list is read, so L_TC_TANGEN_HOJO, which is handed Me,
        ' sees the new TeacherId and Nen.
        Me.MenuNo = MenuNo
        _DB = DB
        Me.SY = SY
        Me.TC = TC
        Me.TeacherId = TeacherId
        Me.Nen = Nen
        ' TC.Reload and all eighteen list reads run inside one Open: if DB was not connected it is
        ' connected before the first and closed after the last, and a caller's open connection is
        ' left open. If a read throws, lists set before it are already new and later ones keep
        ' their old values.
        TCDB.Open(DB, Sub()
                          ' TC is reloaded first, and only when IsLoad is True and TC is set; a
                          ' Nothing TC is skipped without error.
                          If IsLoad AndAlso TC IsNot Nothing Then TC.Reload()
                          L_TC_SAIYO = New LIST_TC_SAIYO(DB, TeacherId, Nen)
                          L_TC_SAIYOKANTEN = New LIST_TC_SAIYOKANTEN(DB, TeacherId, Nen)
                          L_TC_TANGEN = New LIST_TC_TANGEN(DB, TeacherId, Nen)
                          L_TC_KANTEN = New LIST_TC_KANTEN(DB, TeacherId, Nen)
                          ' Gets Me while only the four lists above it are new; the lists below
                          ' still hold the previous load or Nothing.
                          L_TC_TANGEN_HOJO = New LIST_TC_TANGEN_HOJO(DB, Me, TeacherId, Nen)
                          L_TC_TANGEN_SYO = New LIST_TC_TANGEN_SYO(DB, TeacherId, Nen)
                          L_TC_SENTAKU_TANGEN = New LIST_TC_SENTAKU_TANGEN(DB, TeacherId, Nen)
                          L_TC_SAIYO_MINI = New LIST_TC_SAIYO_MINI(DB, TeacherId, Nen)
                          L_TC_SYOSETSU_GAKUTORE = New LIST_TC_SYOSETSU_GAKUTORE(DB, TeacherId, Nen)
                          L_TC_HYOKA = New LIST_TC_HYOKA(DB, TeacherId, Nen)
                          L_TC_SIDO_CSV = New LIST_TC_SIDO_CSV(DB, TeacherId, Nen)
                          L_TC_SIDO_HYOTEI = New LIST_TC_SIDO_HYOTEI(DB, TeacherId, Nen)
                          L_TC_DOTOKU_TANGEN = New LIST_TC_DOTOKU_TANGEN(DB, TeacherId, Nen)
                          L_TC_DOTOKU_KANTEN = New LIST_TC_DOTOKU_KANTEN(DB, TeacherId, Nen)
                          L_TC_DOTOKU_CHECKPOINT = New LIST_TC_DOTOKU_CHECKPOINT(DB, TeacherId, Nen)
                          L_TC_DOTOKU_KANTEN_NERAI = New LIST_TC_DOTOKU_KANTEN_NERAI(DB, TeacherId, Nen)
                          L_TC_GAKUSYU_YOSU_SAVE = New LIST_TC_GAKUSYU_YOSU_SAVE(DB, TeacherId, Nen)
                          L_TC_GAKUSYU_YOSU_KOUMU = New LIST_TC_GAKUSYU_YOSU_KOUMU(DB, TeacherId, Nen)
                      End Sub)
    End Sub

    ''' <summary>
    ''' 単元で問題を作れるか：学期・教科にその単元があり、観点が 1 つ以上ある。単元が空なら True。
    ''' </summary>
    Public Function TangenYukoCheck(ByVal Gaki As Integer, ByVal SubjectCd As Integer, ByVal TangenCd As String) As Boolean
        ' An empty or Nothing TangenCd counts as valid before any list is consulted.
        If String.IsNullOrEmpty(TangenCd) Then Return True
        If L_TC_TANGEN.FindData(Gaki, SubjectCd, TangenCd) Is Nothing Then Return False
        ' Rows with DelFlg = 1 don't count: if a 単元 has two 観点 and both are deleted, the result is
        ' False.
        Return L_TC_KANTEN.FindList(Gaki, SubjectCd, TangenCd).Any(Function(k) k.DelFlg <> 1)
    End Function

    ''' <summary>
    ''' 単元の小節がどれも単元にある観点を使っているか（単元が空なら True）
    ''' </summary>
    Public Function SyosetsuYukoCheck(ByVal Gaki As Integer, ByVal SubjectCd As Integer, ByVal TangenCd As String) As Boolean
        If String.IsNullOrEmpty(TangenCd) Then Return True
        ' Codes of every 観点 FindList returns for the 単元, taken without a DelFlg test.
        Dim kanten As List(Of Integer) = L_TC_KANTEN.FindList(Gaki, SubjectCd, TangenCd).Select(Function(k) k.KantenCd).ToList
        ' Deleted 小節 and those with KantenCd 0 or below are skipped, and All is True when none are
        ' left. Example: 観点 {1, 2} with 小節 codes 0 and 2 gives True; a 小節 with code 3 gives False.
        Return L_TC_TANGEN_SYO.FindList(Gaki, SubjectCd, TangenCd).Where(Function(s) s.DelFlg <> 1 AndAlso s.KantenCd > 0) _
                                                                  .All(Function(s) kanten.Contains(s.KantenCd))
    End Function

    ''' <summary>
    ''' 学期・教科の単元を単元コンボに入れる（値 = TangenCd）
    ''' </summary>
    Public Sub SetTangenComboSyo(ByVal cmb As ComboBox, ByVal Gaki As Integer, ByVal SubjectCd As Integer)
        ' Each entry is keyed by TangenCd and shown as TangenNm, in the order PickupTangen
        ' returns; PickupTangen receives Me.
        ComTeacher.TC.SetCombo(cmb, L_TC_TANGEN.PickupTangen(Me, Gaki, SubjectCd).Select(Function(t) New KeyValuePair(Of String, String)(t.TangenCd, t.TangenNm)).ToList)
    End Sub

    ''' <summary>
    ''' 先生のクラスをクラス番号の順にコンボに入れる（値 = ClassNo、表示 = 組）
    ''' </summary>
    Public Sub SetClassRenNoCombo(ByVal cmb As ComboBox)
        ' Rows come from TC's class list for 少人数クラス and this object's Nen; those with DelFlg = 1
        ' or a SubjectCd other than the global G_SubjectCd are dropped, and the rest are ordered
        ' by ClassNo, whose text becomes the key.
        ComTeacher.TC.SetCombo(cmb, TC.L_TC_CLASS.FindList(-1, ComShare.CS.clsCst.クラス区分.少人数クラス, Nen).Where(Function(c) c.DelFlg <> 1 AndAlso c.SubjectCd = ComShare.GL.clsGlobal.G_SubjectCd).OrderBy(Function(c) c.ClassNo) _
                           .Select(Function(c) New KeyValuePair(Of String, String)(c.ClassNo.ToString, c.Kumi)).ToList)
    End Sub

    ''' <summary>
    ''' 印刷するミニテストの観点（TC の学期・種類・教科のミニテスト単元の観点）
    ''' </summary>
    Public Function PickupPrintTestKanten(ByVal Gaki As Integer, ByVal MiniKbn As Integer, ByVal SubjectCd As Integer, ByVal 集計単位 As Integer) As List(Of Integer)
        ' Reads TC's list, not this object's, so TC must be set.
        Return TC.L_TC_TANGEN_MINI.GetAllKanten(Gaki, MiniKbn, SubjectCd, 集計単位)
    End Function

    ''' <summary>
    ''' 校務支援の指導要録の項目（学年末 = 9 の学習の様子の項目を教科ごとに）
    ''' </summary>
    Public Function GetKoumuSidoKanten() As Dictionary(Of Integer, List(Of TC_GAKUSYU_YOSU_SAVE))
        Return L_TC_GAKUSYU_YOSU_KOUMU.GetSubjectList(9)
    End Function

    ''' <summary>
    ''' 学期の評定を自動で付けるか（M_SIDO_HYOTEI の AutoFlg = 1 の行がある）
    ''' </summary>
    Public Function 校務支援通知表評定自動設定フラグ(ByVal Gaki As Integer) As Boolean
        ' False when the term has no rows at all.
        Return L_TC_SIDO_HYOTEI.FindList(Gaki).Any(Function(h) h.AutoFlg = 1)
    End Function

End Class
