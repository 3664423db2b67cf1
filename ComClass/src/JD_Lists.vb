Option Strict Off

Namespace ComClass

#Region "行の追加メンバー"

    Partial Public Class JD_AYUMI_JIDO
        ''' <summary>
        ''' 予備項目 1～10（Yobi1～Yobi10 列）
        ''' </summary>
        Public Property YobiValue(ByVal prmNo As Integer) As String
            Get
                ' The property name is built at run time: prmNo 3 reads Yobi3 and 12 reads Yobi12.
                ' A number with no matching property raises a missing-member error. Option Strict
                ' Off lets the late-bound Object result return as String.
                Return CallByName(Me, "Yobi" & prmNo.ToString, CallType.Get)
            End Get
            Set(value As String)
                ' CallType.Let assigns through the same run-time name, so any number that works
                ' for Get also works for Set.
                CallByName(Me, "Yobi" & prmNo.ToString, CallType.Let, value)
            End Set
        End Property

        ''' <summary>予備項目（記述）11～20（040 の Excel 読込が YobiValue(11～20) に入れる。表には列が無く、CL の中だけ）</summary>
        Public Property Yobi11 As String = ""
        ''' <summary>
        ''' Each of Yobi11 to Yobi20 starts as "", so YobiValue(11 to 20) returns an empty string
        ''' rather than Nothing for a row that was never filled.
        ''' </summary>
        Public Property Yobi12 As String = ""
        Public Property Yobi13 As String = ""
        Public Property Yobi14 As String = ""
        Public Property Yobi15 As String = ""
        Public Property Yobi16 As String = ""
        Public Property Yobi17 As String = ""
        Public Property Yobi18 As String = ""
        Public Property Yobi19 As String = ""
        Public Property Yobi20 As String = ""
    End Class

    Partial Public Class JD_INFO
        ''' <summary>
        ''' 行動の記録 1～10（Koudou1～Koudou10 列）
        ''' </summary>
        Public Property Kodo(ByVal prmNo As Integer) As String
            Get
                ' The indexer is named Kodo, but the properties it reaches are named Koudou plus
                ' the number. Kodo(4) therefore reads Koudou4.
                Return CallByName(Me, "Koudou" & prmNo.ToString, CallType.Get)
            End Get
            Set(value As String)
                CallByName(Me, "Koudou" & prmNo.ToString, CallType.Let, value)
            End Set
        End Property
    End Class

    Partial Public Class JD_SIDO_TOKUGAKU
        ''' <summary>
        ''' 枠ごとの評価 1～8（Hyoka1～Hyoka8 列）
        ''' </summary>
        Public Property HyokaValue(ByVal prmNo As Integer) As String
            Get
                ' Same late-bound pattern as YobiValue: HyokaValue(2) reads and writes Hyoka2.
                Return CallByName(Me, "Hyoka" & prmNo.ToString, CallType.Get)
            End Get
            Set(value As String)
                CallByName(Me, "Hyoka" & prmNo.ToString, CallType.Let, value)
            End Set
        End Property
    End Class

    Partial Public Class JD_DOTOKU_HOJOBO
        ''' <summary>授業日（Jyugyobi 列の日付、空なら今日）</summary>
        Public Property JyugyobiDate As Date
            Get
                ' ToDate gives today's date when Jyugyobi is blank or unparsable, so reading a
                ' fresh row never fails.
                Return ToDate(Jyugyobi)
            End Get
            Set(value As Date)
                ' In a .NET custom format, the "/" becomes the current culture's date separator.
                ' ToDate parses with the same culture, so a value written here reads back as the
                ' same day.
                Jyugyobi = value.ToString("yyyy/MM/dd")
            End Set
        End Property

        ''' <summary>
        ''' チェックポイント RenNo（1～10）が付いているか（CheckPoint の RenNo 文字目が "1"）
        ''' </summary>
        Public Function GetCheckPointValue(ByVal prmRenNo As Integer) As Boolean
            ' CheckPoint is a string of "0"/"1" characters, and position RenNo-1 holds point
            ' RenNo. For "0100000000", RenNo 2 is True and RenNo 1 is False. AndAlso stops before
            ' Substring when RenNo is below 1 or past the end of the string, so those cases give
            ' False instead of an exception.
            Return prmRenNo >= 1 AndAlso CheckPoint.Length >= prmRenNo AndAlso CheckPoint.Substring(prmRenNo - 1, 1) = "1"
        End Function

        ''' <summary>
        ''' 付いているチェックポイントの名前（prmCheckPoints の CPNm）を一行ずつ返す（セルは複数行）。
        ''' </summary>
        Public Function GetCheckPointString(ByVal prmCheckPoints As Object) As String
            ' prmCheckPoints is late-bound: it only needs a LIST member whose items are
            ' TC_DOTOKU_CHECKPOINT.
            Dim lst As New List(Of String)
            For Each cp As ComTeacher.TC_DOTOKU_CHECKPOINT In prmCheckPoints.LIST
                ' Names appear in the order of prmCheckPoints.LIST, not in RenNo order.
                If GetCheckPointValue(cp.RenNo) Then lst.Add(cp.CPNm)
            Next
            ' Names are joined with CRLF. If no point is set the result is "", which
            ' SetCheckPointValue turns back into all zeros.
            Return String.Join(vbCrLf, lst)
        End Function

        ''' <summary>
        ''' GetCheckPointString の形（一行ずつの名前）から CheckPoint を作り直す。
        ''' </summary>
        Public Sub SetCheckPointValue(ByVal prmCheckPoints As Object, ByVal prmValue As String)
            ' The string is rebuilt from ten zeros, so any point whose name is not in prmValue
            ' ends up cleared. Any characters past the tenth in the old CheckPoint are dropped.
            Dim c As Char() = "0000000000".ToCharArray
            ' Nothing is treated as "". At each position Split tries CRLF before LF, so text
            ' joined with either line ending splits into the same names.
            Dim names As String() = If(prmValue, "").Split({vbCrLf, vbLf}, StringSplitOptions.None)
            For Each cp As ComTeacher.TC_DOTOKU_CHECKPOINT In prmCheckPoints.LIST
                ' A name must match CPNm exactly (case and spaces included). Example: if LIST
                ' holds RenNo 3 named X and prmValue is "X", the result is "0010000000". RenNo
                ' outside 1 to 10 is skipped.
                If cp.RenNo >= 1 AndAlso cp.RenNo <= 10 AndAlso names.Contains(cp.CPNm) Then c(cp.RenNo - 1) = "1"c
            Next
            CheckPoint = New String(c)
        End Sub

        ''' <summary>
        ''' チェックポイント（RenNo 1～10）ひとつを付ける・外す。
        ''' </summary>
        Public Sub SetCheckPointValue(ByVal prmRenNo As Integer, ByVal prmOn As Boolean)
            ' Out-of-range numbers are ignored silently and leave CheckPoint unchanged.
            If prmRenNo < 1 OrElse prmRenNo > 10 Then Return
            ' Nothing or a short string is padded with "0" to ten characters. A longer string
            ' keeps its length, because PadRight never truncates.
            Dim c As Char() = If(CheckPoint, "").PadRight(10, "0"c).ToCharArray
            ' Only the one position changes. For example, "01" with RenNo 4 turned on becomes
            ' "0101000000".
            c(prmRenNo - 1) = If(prmOn, "1"c, "0"c)
            CheckPoint = New String(c)
        End Sub
    End Class

    Partial Public Class JD_DOTOKU_MEMO
        ''' <summary>授業日（Jyugyobi 列の日付、空なら今日）</summary>
        Public Property JyugyobiDate As Date
            Get
                Return ToDate(Jyugyobi)
            End Get
            Set(value As Date)
                Jyugyobi = value.ToString("yyyy/MM/dd")
            End Set
        End Property
    End Class

    Partial Public Class JD_GAKUTORE
        ''' <summary>
        ''' 合計 = 問題A + 問題B、到達率 = 合計 ÷ (配点A + 配点B) × 100（切り捨て）。欠席は -1。
        ''' </summary>
        Public Sub SetGokeiAndTotatsuRitu(ByVal prmHaitenA As Integer, ByVal prmHaitenB As Integer)
            ' Absence (Ketsu = 1), or both scores negative (nothing entered), marks both results
            ' -1 rather than 0.
            If Ketsu = 1 OrElse (TokutenA < 0 AndAlso TokutenB < 0) Then
                Goukei = -1
                Totatsu = -1
                Exit Sub
            End If
            ' If only one score is negative, that score counts as 0. For example, TokutenA 30 and
            ' TokutenB -1 give Goukei 30.
            Goukei = Math.Max(TokutenA, 0) + Math.Max(TokutenB, 0)
            ' VB's "/" divides in floating point and Floor truncates. For example, Goukei 45 with
            ' points 50 + 30 gives 4500 / 80 = 56.25, so Totatsu is 56. A zero or negative points
            ' total gives -1 instead of a division.
            Totatsu = If(prmHaitenA + prmHaitenB > 0, CInt(Math.Floor(Goukei * 100 / (prmHaitenA + prmHaitenB))), -1)
        End Sub
    End Class

    ''' <summary>
    ''' Helpers shared by the row classes and the list classes in this namespace.
    ''' </summary>
    Friend Module RowUtil
        Friend Function ToDate(ByVal s As String) As Date
            Dim d As Date
            ' Date.TryParse uses the current culture; "" and Nothing fail here.
            If Date.TryParse(s, d) Then Return d
            ' The fallback is today's date at midnight, not a stored value.
            Return Date.Today
        End Function

        ''' <summary>
        ''' 条件に合う行（"" / -1 / Nothing の値はどれにも合う）
        ''' </summary>
        Friend Function Matches(ByVal o As Object, ByVal names As String(), ByVal vals As Object()) As Boolean
            ' names(i) is paired with vals(i), so vals must be at least as long as names. With no
            ' names, every row matches.
            For i As Integer = 0 To names.Length - 1
                Dim v As Object = vals(i)
                ' Wildcards: Nothing, "", or a non-string numeric -1 skip that key. The string
                ' "-1" is still compared, because strings are excluded from the -1 test. For
                ' example, Find({"Gaki","JidoId"}, -1, "J1") matches J1 in every term.
                If v Is Nothing OrElse (TypeOf v Is String AndAlso CStr(v) = "") OrElse (IsNumeric(v) AndAlso Not TypeOf v Is String AndAlso CDbl(v) = -1) Then Continue For
                ' Both sides are compared as strings, so Integer 2 matches a property holding 2 or
                ' "2". Leading zeros or differing case cause a mismatch.
                If CStr(CallByName(o, names(i), CallType.Get)) <> CStr(v) Then Return False
            Next
            Return True
        End Function
    End Module

#End Region

    ''' <summary>
    ''' D_* 一覧の共通：FindData / FindList をキー名で答える。
    ''' </summary>
    Public MustInherit Class LIST_JD(Of T As {Class, New})
        Inherits LIST_BASE(Of T)

        ''' <summary>
        ''' The table name, key columns and column list from the row type are passed to LIST_BASE,
        ''' which the derived lists rely on for loading and saving.
        ''' </summary>
        Protected Sub New(ByVal prmTable As String, ByVal prmKeys As String(), ByVal prmColumns As String())
            MyBase.New(prmTable, prmKeys, prmColumns)
        End Sub

        ''' <summary>条件に合う最初の行、無ければ空の新しい行</summary>
        Protected Function Find(ByVal names As String(), ByVal ParamArray vals() As Object) As T
            ' The search walks LIST in its current order and returns the first match, so if
            ' duplicate keys exist, the earlier row wins.
            For Each o As T In LIST
                If Matches(o, names, vals) Then Return o
            Next
            ' When nothing matches, the result is a fresh T with default values. Find does not add
            ' it to LIST; callers fill in the keys and pass it to SetData.
            Return New T
        End Function

        ''' <summary>条件に合う行すべて</summary>
        Protected Function FindAll(ByVal names As String(), ByVal ParamArray vals() As Object) As List(Of T)
            ' Returns a new list, which is empty when nothing matches. Rows keep LIST order.
            Return LIST.Where(Function(o) Matches(o, names, vals)).ToList
        End Function
    End Class

    ''' <summary>児童の所見・出欠（D_JIDO_INFO）</summary>
    Public Class LIST_JD_INFO
        Inherits LIST_JD(Of JD_INFO)
        Public Sub New()
            ' Every list class below follows this pattern: the parameterless constructor wires up
            ' the table metadata, and the DB overload calls it first so the base is configured
            ' before LoadClass runs.
            MyBase.New(JD_INFO.C_TABLE, JD_INFO.C_KEYS, JD_INFO.C_COLUMNS)
        End Sub
        Public Sub New(ByVal DB As ComLib.DB.clsDB, Optional ByVal ClassId As String = "")
            Me.New()
            ' ClassId defaults to "", and the value goes to LoadClass unchanged.
            LoadClass(DB, ClassId)
        End Sub
        Public Function FindData(ByVal Gaki As Integer, ByVal JidoId As String) As JD_INFO
            ' The argument order (Gaki, JidoId) must line up with the order of the names array.
            Return Find({"Gaki", "JidoId"}, Gaki, JidoId)
        End Function
        Public Function FindList(ByVal Gaki As Integer) As List(Of JD_INFO)
            ' Returns every pupil's row for that term.
            Return FindAll({"Gaki"}, Gaki)
        End Function
        Public Sub updateD_JIDO_INFO()
            Save()
        End Sub

        ''' <summary>
        ''' 学期 Gaki の月別出欠（D_SYUSSEKI_M）を合計して、その学期の出欠欄へ入れる。先生（TC）の出欠の入力方法が
        ''' 学期別（M_SENSEI_FNC の Syuseki = 0）なら、学期別出欠（D_SYUSSEKI_S）の行を使う。
        ''' 出席しなければならない日数 = 授業日数 - 出停・忌引、出席日数 = それ - 欠席（病気+事故）。
        ''' 記録が無ければ何もしない。
        ''' </summary>
        Public Sub CalcSyusekiVal(ByVal TC As Object, ByVal CL As CL, ByVal Gaki As Integer, ByVal JidoId As String)
            If CL Is Nothing OrElse CL.L_JD_SYUSSEKI_M Is Nothing Then Exit Sub
            Dim lst = CL.L_JD_SYUSSEKI_M.LIST.Where(Function(m) m.JidoId = JidoId AndAlso m.Gaki = Gaki).ToList
            ' TC is late-bound. The setting for the current teacher and year (from the global
            ' values) decides the source. Syuseki = 0 swaps in the term rows, copied into
            ' JD_SYUSSEKI_M objects so the sums below work on one shape. When TC is Nothing, the
            ' monthly rows stay.
            If TC IsNot Nothing AndAlso TC.L_TC_FNC.FindData(ComShare.GL.clsGlobal.G_TeacherId, ComShare.GL.clsGlobal.G_Nen).Syuseki = 0 Then
                lst = CL.L_JD_SYUSSEKI_S.LIST.Where(Function(s) s.JidoId = JidoId AndAlso s.Gaki = Gaki).Select(Function(s) New JD_SYUSSEKI_M With {
                    .Jnichi = s.Jnichi, .Teishi = s.Teishi, .Kibiki = s.Kibiki, .Byouki = s.Byouki, .Jiko = s.Jiko}).ToList
            End If
            ' With no rows, the stored attendance values are left as they were, rather than being
            ' zeroed.
            If lst.Count = 0 Then Exit Sub
            ' FindData may return a blank new row, so the key fields are set before SetData.
            Dim info As JD_INFO = FindData(Gaki, JidoId)
            info.JidoId = JidoId
            info.Gaki = Gaki
            ' Worked example: Jnichi 20 and 18 give 38. Teishi+Kibiki of 1+0 and 0+2 give TeiKib
            ' 3, so YouSyuseki is 35. Byouki+Jiko of 2+1 give Kesseki 3, so Syuseki is 32. The
            ' assignments must stay in this order, because each difference reads fields set just
            ' above it.
            info.Jnichi = lst.Sum(Function(m) m.Jnichi)
            info.TeiKib = lst.Sum(Function(m) m.Teishi + m.Kibiki)
            info.YouSyuseki = info.Jnichi - info.TeiKib
            info.Kesseki = lst.Sum(Function(m) m.Byouki + m.Jiko)
            info.Syuseki = info.YouSyuseki - info.Kesseki
            SetData(info)
        End Sub
    End Class

    ''' <summary>通知表 児童別所見（D_AYUMI_JIDO）</summary>
    Public Class LIST_JD_AYUMI_JIDO
        Inherits LIST_JD(Of JD_AYUMI_JIDO)
        Public Sub New()
            MyBase.New(JD_AYUMI_JIDO.C_TABLE, JD_AYUMI_JIDO.C_KEYS, JD_AYUMI_JIDO.C_COLUMNS)
        End Sub
        Public Sub New(ByVal DB As ComLib.DB.clsDB, Optional ByVal ClassId As String = "")
            Me.New()
            LoadClass(DB, ClassId)
        End Sub
        Public Function FindData(ByVal JidoId As String, ByVal Gaki As Integer) As JD_AYUMI_JIDO
            ' The key order here is JidoId then Gaki, the reverse of LIST_JD_INFO.FindData.
            Return Find({"JidoId", "Gaki"}, JidoId, Gaki)
        End Function
        Public Sub updateD_AYUMI_JIDO()
            Save()
        End Sub
    End Class

    ''' <summary>通知表 観点別評価（D_AYUMI_HYOKA）</summary>
    Public Class LIST_JD_AYUMI_HYOKA
        Inherits LIST_JD(Of JD_AYUMI_HYOKA)
        Public Sub New()
            MyBase.New(JD_AYUMI_HYOKA.C_TABLE, JD_AYUMI_HYOKA.C_KEYS, JD_AYUMI_HYOKA.C_COLUMNS)
        End Sub
        Public Sub New(ByVal DB As ComLib.DB.clsDB, Optional ByVal ClassId As String = "")
            Me.New()
            LoadClass(DB, ClassId)
        End Sub
        Public Function FindData(ByVal JidoId As String, ByVal Gaki As Integer, ByVal SubjectCd As Integer, ByVal KantenCd As Integer) As JD_AYUMI_HYOKA
            ' All four keys are needed to pick one viewpoint row; a -1 or "" argument acts as a
            ' wildcard through Matches.
            Return Find({"JidoId", "Gaki", "SubjectCd", "KantenCd"}, JidoId, Gaki, SubjectCd, KantenCd)
        End Function
        Public Sub updateD_AYUMI_HYOKA()
            Save()
        End Sub

        ''' <summary>
        ''' 観点別評価から評定を自動設定する（通知表）。HeadGaki の観点評価を数え、
        ''' CL.L_JD_AYUMI_HYOTEI の Gaki の評定へ入れる（確定済みは変えない）。
        ''' </summary>
        Public Sub SetHyoteiAutoValue(ByVal TCN As Object, ByVal CL As CL, ByVal JidoId As String, ByVal HeadGaki As Integer, ByVal Gaki As Integer, ByVal SubjectCd As Integer, ByVal HyoteiDankai As Integer)
            ' The grades are read from this list for HeadGaki, while the result is written for
            ' Gaki. The source term and the target term can therefore differ.
            Dim lst = LIST.Where(Function(h) h.JidoId = JidoId AndAlso h.Gaki = HeadGaki AndAlso h.SubjectCd = SubjectCd).Select(Function(h) h.Hyoka).ToList
            Dim ht As JD_AYUMI_HYOTEI = CL.L_JD_AYUMI_HYOTEI.FindData(JidoId, Gaki, SubjectCd)
            ' A row with KakuteiFlg 1 is left untouched, including its keys and its Hyotei.
            If ht.KakuteiFlg = 1 Then Exit Sub
            ht.JidoId = JidoId
            ht.Gaki = Gaki
            ht.SubjectCd = SubjectCd
            ' If there are no A/B/C grades, Hyotei becomes -1. For example, A, A, B with
            ' HyoteiDankai 3 gives 3.
            ht.Hyotei = HyoteiFromHyoka(lst, HyoteiDankai)
            CL.L_JD_AYUMI_HYOTEI.SetData(ht)
        End Sub

        ''' <summary>
        ''' 校務支援形式の評定自動設定（同じ学期の観点評価から）。
        ''' </summary>
        Public Sub SetHyoteiAutoValueKoumu(ByVal TCN As Object, ByVal CL As CL, ByVal JidoId As String, ByVal Gaki As Integer, ByVal SubjectCd As Integer, ByVal HyoteiDankai As Integer)
            ' Source and target term are the same Gaki.
            SetHyoteiAutoValue(TCN, CL, JidoId, Gaki, Gaki, SubjectCd, HyoteiDankai)
        End Sub
    End Class

    ''' <summary>通知表 評定（D_AYUMI_HYOTEI）</summary>
    Public Class LIST_JD_AYUMI_HYOTEI
        Inherits LIST_JD(Of JD_AYUMI_HYOTEI)
        Public Sub New()
            MyBase.New(JD_AYUMI_HYOTEI.C_TABLE, JD_AYUMI_HYOTEI.C_KEYS, JD_AYUMI_HYOTEI.C_COLUMNS)
        End Sub
        Public Sub New(ByVal DB As ComLib.DB.clsDB, Optional ByVal ClassId As String = "")
            Me.New()
            LoadClass(DB, ClassId)
        End Sub
        Public Function FindData(ByVal JidoId As String, ByVal Gaki As Integer, ByVal SubjectCd As Integer) As JD_AYUMI_HYOTEI
            Return Find({"JidoId", "Gaki", "SubjectCd"}, JidoId, Gaki, SubjectCd)
        End Function
        Public Sub updateD_AYUMI_HYOTEI()
            Save()
        End Sub
    End Class

    ''' <summary>通知表 生活の評価（D_AYUMI_SEIKATSU）</summary>
    Public Class LIST_JD_AYUMI_SEIKATSU
        Inherits LIST_JD(Of JD_AYUMI_SEIKATSU)
        Public Sub New()
            MyBase.New(JD_AYUMI_SEIKATSU.C_TABLE, JD_AYUMI_SEIKATSU.C_KEYS, JD_AYUMI_SEIKATSU.C_COLUMNS)
        End Sub
        Public Sub New(ByVal DB As ComLib.DB.clsDB, Optional ByVal ClassId As String = "")
            Me.New()
            LoadClass(DB, ClassId)
        End Sub
        Public Function FindData(ByVal JidoId As String, ByVal Gaki As Integer, ByVal RenNo As Integer) As JD_AYUMI_SEIKATSU
            Return Find({"JidoId", "Gaki", "RenNo"}, JidoId, Gaki, RenNo)
        End Function
        Public Sub updateD_AYUMI_SEIKATSU()
            Save()
        End Sub
    End Class

    ''' <summary>通知表 特別の教科等（D_AYUMI_TOKUGAKU）</summary>
    Public Class LIST_JD_AYUMI_TOKUGAKU
        Inherits LIST_JD(Of JD_AYUMI_TOKUGAKU)
        Public Sub New()
            MyBase.New(JD_AYUMI_TOKUGAKU.C_TABLE, JD_AYUMI_TOKUGAKU.C_KEYS, JD_AYUMI_TOKUGAKU.C_COLUMNS)
        End Sub
        Public Sub New(ByVal DB As ComLib.DB.clsDB, Optional ByVal ClassId As String = "")
            Me.New()
            LoadClass(DB, ClassId)
        End Sub
        Public Function FindData(ByVal JidoId As String, ByVal Gaki As Integer, ByVal SubjectCd As Integer) As JD_AYUMI_TOKUGAKU
            Return Find({"JidoId", "Gaki", "SubjectCd"}, JidoId, Gaki, SubjectCd)
        End Function
        Public Sub updateD_AYUMI_TOKUGAKU()
            Save()
        End Sub
    End Class

    ''' <summary>指導要録 観点別評価（D_SIDO_HYOKA）</summary>
    Public Class LIST_JD_SIDO_HYOKA
        Inherits LIST_JD(Of JD_SIDO_HYOKA)
        Public Sub New()
            MyBase.New(JD_SIDO_HYOKA.C_TABLE, JD_SIDO_HYOKA.C_KEYS, JD_SIDO_HYOKA.C_COLUMNS)
        End Sub
        Public Sub New(ByVal DB As ComLib.DB.clsDB, Optional ByVal ClassId As String = "")
            Me.New()
            LoadClass(DB, ClassId)
        End Sub
        ''' <summary>学級（複数）の児童の分を読み込む</summary>
        Public Sub SelectList(ByVal DB As ComLib.DB.clsDB, ByVal ClassIds As List(Of String))
            Me.DB = DB
            ' The conditions built by ClassIdsWhere use @p0, @p1 … in the same order as ClassIds,
            ' which are passed here as the parameter values. An empty list yields the condition "0
            ' = 1", which matches no row.
            Load(ClassIdsWhere(ClassIds), ClassIds.Cast(Of Object).ToArray)
        End Sub
        Public Function FindData(ByVal JidoId As String, ByVal Gaki As Integer, ByVal SubjectCd As Integer, ByVal KantenCd As Integer) As JD_SIDO_HYOKA
            Return Find({"JidoId", "Gaki", "SubjectCd", "KantenCd"}, JidoId, Gaki, SubjectCd, KantenCd)
        End Function
        Public Function FindList(ByVal JidoId As String, ByVal Gaki As Integer, ByVal SubjectCd As Integer) As List(Of JD_SIDO_HYOKA)
            Return FindAll({"JidoId", "Gaki", "SubjectCd"}, JidoId, Gaki, SubjectCd)
        End Function
        Public Sub updateD_SIDO_HYOKA()
            Save()
        End Sub

        ''' <summary>
        ''' 観点別評価から評定を自動設定する（指導要録）。評価 A/B/C を数えて
        ''' CL.L_JD_SIDO_HYOTEI に入れる（3段階）。
        ''' </summary>
        Public Sub SetHyoteiAutoValue(ByVal TCN As Object, ByVal CL As CL, ByVal JidoId As String, ByVal Gaki As Integer, ByVal SubjectCd As Integer)
            ' Unlike the 通知表 version, there is no KakuteiFlg check here, and the scale is always
            ' 3, so any existing Hyotei for these keys is replaced.
            Dim lst = FindList(JidoId, Gaki, SubjectCd).Select(Function(h) h.Hyoka).ToList
            Dim ht As JD_SIDO_HYOTEI = CL.L_JD_SIDO_HYOTEI.FindData(JidoId, Gaki, SubjectCd)
            ht.JidoId = JidoId
            ht.Gaki = Gaki
            ht.SubjectCd = SubjectCd
            ht.Hyotei = HyoteiFromHyoka(lst, 3)
            CL.L_JD_SIDO_HYOTEI.SetData(ht)
        End Sub
    End Class

    ''' <summary>指導要録 評定（D_SIDO_HYOTEI）</summary>
    Public Class LIST_JD_SIDO_HYOTEI
        Inherits LIST_JD(Of JD_SIDO_HYOTEI)
        Public Sub New()
            MyBase.New(JD_SIDO_HYOTEI.C_TABLE, JD_SIDO_HYOTEI.C_KEYS, JD_SIDO_HYOTEI.C_COLUMNS)
        End Sub
        Public Sub New(ByVal DB As ComLib.DB.clsDB, Optional ByVal ClassId As String = "")
            Me.New()
            LoadClass(DB, ClassId)
        End Sub
        ''' <summary>学級（複数）の児童の分を読み込む</summary>
        Public Sub SelectList(ByVal DB As ComLib.DB.clsDB, ByVal ClassIds As List(Of String))
            Me.DB = DB
            ' Same multi-class loading as LIST_JD_SIDO_HYOKA.SelectList.
            Load(ClassIdsWhere(ClassIds), ClassIds.Cast(Of Object).ToArray)
        End Sub
        Public Function FindData(ByVal JidoId As String, ByVal Gaki As Integer, ByVal SubjectCd As Integer) As JD_SIDO_HYOTEI
            Return Find({"JidoId", "Gaki", "SubjectCd"}, JidoId, Gaki, SubjectCd)
        End Function
        Public Sub updateD_SIDO_HYOTEI()
            Save()
        End Sub
    End Class

    ''' <summary>指導要録 特別の教科等（D_SIDO_TOKUGAKU）</summary>
    Public Class LIST_JD_SIDO_TOKUGAKU
        Inherits LIST_JD(Of JD_SIDO_TOKUGAKU)
        Public Sub New()
            MyBase.New(JD_SIDO_TOKUGAKU.C_TABLE, JD_SIDO_TOKUGAKU.C_KEYS, JD_SIDO_TOKUGAKU.C_COLUMNS)
        End Sub
        Public Sub New(ByVal DB As ComLib.DB.clsDB, Optional ByVal ClassId As String = "")
            Me.New()
            LoadClass(DB, ClassId)
        End Sub
        Public Function FindData(ByVal JidoId As String) As JD_SIDO_TOKUGAKU
            ' Only JidoId is matched, so if a pupil has several rows the first one in LIST is
            ' returned.
            Return Find({"JidoId"}, JidoId)
        End Function
        Public Sub updateD_SIDO_TOKUGAKU()
            Save()
        End Sub
    End Class

    ''' <summary>道徳 補助簿（D_DOTOKU_HOJOBO）</summary>
    Public Class LIST_JD_DOTOKU_HOJOBO
        Inherits LIST_JD(Of JD_DOTOKU_HOJOBO)
        Public Sub New()
            MyBase.New(JD_DOTOKU_HOJOBO.C_TABLE, JD_DOTOKU_HOJOBO.C_KEYS, JD_DOTOKU_HOJOBO.C_COLUMNS)
        End Sub
        Public Sub New(ByVal DB As ComLib.DB.clsDB, Optional ByVal ClassId As String = "")
            Me.New()
            LoadClass(DB, ClassId)
        End Sub
        Public Function FindData(ByVal Gaki As Integer, ByVal JidoId As String, ByVal KyozaiCd As String, ByVal RenNo As Integer) As JD_DOTOKU_HOJOBO
            ' The key order here is Gaki, JidoId, KyozaiCd, RenNo.
            Return Find({"Gaki", "JidoId", "KyozaiCd", "RenNo"}, Gaki, JidoId, KyozaiCd, RenNo)
        End Function
        Public Function FindList(ByVal Gaki As Integer, ByVal JidoId As String, ByVal KyozaiCd As String) As List(Of JD_DOTOKU_HOJOBO)
            Return FindAll({"Gaki", "JidoId", "KyozaiCd"}, Gaki, JidoId, KyozaiCd)
        End Function
        ''' <summary>教材の記録（授業日が入っているもの）</summary>
        Public Function FindKyozaiList(ByVal Gaki As Integer, ByVal KyozaiCd As String) As List(Of JD_DOTOKU_HOJOBO)
            ' Matches only Gaki and KyozaiCd, so rows of every pupil are returned. There is no
            ' test on Jyugyobi in this method.
            Return FindAll({"Gaki", "KyozaiCd"}, Gaki, KyozaiCd)
        End Function
        Public Sub updateD_DOTOKU_HOJOBO()
            Save()
        End Sub

        ''' <summary>
        ''' 削除するチェックポイント（RenNo の一覧）がどれかの記録で付いているか
        ''' </summary>
        Public Shared Function CheckCheckPointUsed(ByVal DB As ComLib.DB.clsDB, ByVal DelPoints As IEnumerable) As Boolean
            ' The query reads the table itself, not this object's LIST, so edits that have not
            ' been saved are not seen.
            Using dt As DataTable = Fill(DB, "SELECT CheckPoint FROM D_DOTOKU_HOJOBO")
                For Each dr As DataRow In dt.Rows
                    ' Each value is wrapped in a temporary row so that GetCheckPointValue's
                    ' position rules apply. A DBNull value becomes "" and so counts as not set.
                    Dim o As New JD_DOTOKU_HOJOBO With {.CheckPoint = dr(0).ToString}
                    For Each p In DelPoints
                        ' Returns True at the first row that has any of the listed points set.
                        If o.GetCheckPointValue(PointNo(p)) Then Return True
                    Next
                Next
            End Using
            Return False
        End Function

        ''' <summary>
        ''' 削除するチェックポイントを全記録で外す
        ''' </summary>
        Public Shared Sub SetCheckPointOff(ByVal DB As ComLib.DB.clsDB, ByVal DelPoints As IEnumerable)
            ' Every row of the table is rewritten, including rows where no listed point was set.
            Using dt As DataTable = Fill(DB, "SELECT JidoId, Gaki, KyozaiCd, RenNo, CheckPoint FROM D_DOTOKU_HOJOBO")
                For Each dr As DataRow In dt.Rows
                    ' Padding to ten characters lets points up to 10 be cleared even when the
                    ' stored string is shorter.
                    Dim c As Char() = dr("CheckPoint").ToString.PadRight(10, "0"c).ToCharArray
                    For Each p In DelPoints
                        Dim n As Integer = PointNo(p)
                        ' Numbers outside 1 to the string length are skipped rather than raising
                        ' an error.
                        If n >= 1 AndAlso n <= c.Length Then c(n - 1) = "0"c
                    Next
                    ' The row is identified by its four key columns. The values are passed as @p0
                    ' to @p4 in the order written, so the new CheckPoint must stay first.
                    Exec(DB, "UPDATE D_DOTOKU_HOJOBO SET CheckPoint = @p0 WHERE JidoId = @p1 AND Gaki = @p2 AND KyozaiCd = @p3 AND RenNo = @p4",
                         New String(c), dr("JidoId"), dr("Gaki"), dr("KyozaiCd"), dr("RenNo"))
                Next
            End Using
        End Sub

        Private Shared Function PointNo(ByVal p As Object) As Integer
            ' Numbers, and strings that IsNumeric accepts, are converted directly. Any other
            ' object must expose a RenNo property, which is read late-bound.
            If IsNumeric(p) Then Return CInt(p)
            Return CInt(CallByName(p, "RenNo", CallType.Get))
        End Function
    End Class

    ''' <summary>道徳 メモ（D_DOTOKU_MEMO）</summary>
    Public Class LIST_JD_DOTOKU_MEMO
        Inherits LIST_JD(Of JD_DOTOKU_MEMO)
        Public Sub New()
            MyBase.New(JD_DOTOKU_MEMO.C_TABLE, JD_DOTOKU_MEMO.C_KEYS, JD_DOTOKU_MEMO.C_COLUMNS)
        End Sub
        Public Sub New(ByVal DB As ComLib.DB.clsDB, Optional ByVal ClassId As String = "")
            Me.New()
            LoadClass(DB, ClassId)
        End Sub
        Public Function FindData(ByVal JidoId As String, ByVal KyozaiCd As String) As JD_DOTOKU_MEMO
            ' Key order is JidoId then KyozaiCd, with no term key.
            Return Find({"JidoId", "KyozaiCd"}, JidoId, KyozaiCd)
        End Function
        Public Function FindList(ByVal JidoId As String, ByVal KyozaiCd As String) As List(Of JD_DOTOKU_MEMO)
            Return FindAll({"JidoId", "KyozaiCd"}, JidoId, KyozaiCd)
        End Function
        Public Function FindKyozaiList(ByVal KyozaiCd As String) As List(Of JD_DOTOKU_MEMO)
            ' Returns every pupil's memo rows for one KyozaiCd.
            Return FindAll({"KyozaiCd"}, KyozaiCd)
        End Function
        Public Sub updateD_DOTOKU_MEMO()
            Save()
        End Sub
    End Class

    ''' <summary>補助簿メモ（D_HOJO_MEMO）</summary>
    Public Class LIST_JD_HOJO_MEMO
        Inherits LIST_JD(Of JD_HOJO_MEMO)
        Public Sub New()
            MyBase.New(JD_HOJO_MEMO.C_TABLE, JD_HOJO_MEMO.C_KEYS, JD_HOJO_MEMO.C_COLUMNS)
        End Sub
        Public Sub New(ByVal DB As ComLib.DB.clsDB, Optional ByVal ClassId As String = "")
            Me.New()
            LoadClass(DB, ClassId)
        End Sub
        Public Function FindData(ByVal JidoId As String, ByVal SubjectCd As Integer, ByVal TangenCd As String) As JD_HOJO_MEMO
            ' Key order is JidoId, SubjectCd, TangenCd.
            Return Find({"JidoId", "SubjectCd", "TangenCd"}, JidoId, SubjectCd, TangenCd)
        End Function
        Public Sub updateD_HOJO_MEMO()
            Save()
        End Sub
    End Class

    ''' <summary>月別出欠（D_SYUSSEKI_M）</summary>
    Public Class LIST_JD_SYUSSEKI_M
        Inherits LIST_JD(Of JD_SYUSSEKI_M)
        Public Sub New()
            MyBase.New(JD_SYUSSEKI_M.C_TABLE, JD_SYUSSEKI_M.C_KEYS, JD_SYUSSEKI_M.C_COLUMNS)
        End Sub
        Public Sub New(ByVal DB As ComLib.DB.clsDB, Optional ByVal ClassId As String = "")
            Me.New()
            LoadClass(DB, ClassId)
        End Sub
        Public Function FindData(ByVal JidoId As String, ByVal Gaki As Integer, ByVal Month As Integer) As JD_SYUSSEKI_M
            ' The Month key picks one month; CalcSyusekiVal reads LIST directly to sum all months
            ' of a term.
            Return Find({"JidoId", "Gaki", "Month"}, JidoId, Gaki, Month)
        End Function
        Public Sub updateD_SYUSSEKI_M()
            Save()
        End Sub
    End Class

    ''' <summary>学期別出欠（D_SYUSSEKI_S）</summary>
    Public Class LIST_JD_SYUSSEKI_S
        Inherits LIST_JD(Of JD_SYUSSEKI_S)
        Public Sub New()
            MyBase.New(JD_SYUSSEKI_S.C_TABLE, JD_SYUSSEKI_S.C_KEYS, JD_SYUSSEKI_S.C_COLUMNS)
        End Sub
        Public Sub New(ByVal DB As ComLib.DB.clsDB, Optional ByVal ClassId As String = "")
            Me.New()
            LoadClass(DB, ClassId)
        End Sub
        Public Function FindData(ByVal JidoId As String, ByVal Gaki As Integer) As JD_SYUSSEKI_S
            ' One row per pupil and term. CalcSyusekiVal uses these rows when the teacher's
            ' setting is Syuseki = 0.
            Return Find({"JidoId", "Gaki"}, JidoId, Gaki)
        End Function
        Public Sub updateD_SYUSSEKI_S()
            Save()
        End Sub
    End Class

    ''' <summary>座席の設定（M_ZASEKI、学級ごと）</summary>
    Public Class LIST_JD_ZASEKI
        Inherits LIST_JD(Of JD_ZASEKI)
        Public Sub New()
            MyBase.New(JD_ZASEKI.C_TABLE, JD_ZASEKI.C_KEYS, JD_ZASEKI.C_COLUMNS)
        End Sub
        Public Sub New(ByVal DB As ComLib.DB.clsDB)
            Me.New()
            Me.DB = DB
            ' The condition "0 = 0" is always true, so every row is loaded, not just one class.
            Load("0 = 0")
        End Sub
        Public Function FindData(ByVal ClassId As String) As JD_ZASEKI
            ' Returns the first row for that class, or a blank row when there is none.
            Return Find({"ClassId"}, ClassId)
        End Function
        Public Sub updateM_ZASEKI()
            Save()
        End Sub
    End Class

    ''' <summary>
    ''' Rating and SQL-condition helpers used by the evaluation lists above.
    ''' </summary>
    Friend Module HyoteiUtil
        ''' <summary>
        ''' 観点評価（A/B/C）から評定を出す。A=3,B=2,C=1 の平均 m を、
        ''' 3段階は m≧2.5→3, m≧1.5→2, それ以外→1、
        ''' 5段階は m≧2.75→5, m≧2.25→4, m≧1.75→3, m≧1.25→2, それ以外→1、
        ''' 2段階以下は m≧1.5→2, それ以外→1 とする。評価が1つも無ければ -1。
        ''' </summary>
        Friend Function HyoteiFromHyoka(ByVal lst As IEnumerable(Of String), ByVal Dankai As Integer) As Integer
            ' Each grade is trimmed and upper-cased, so " a" counts as A = 3. Nothing is treated
            ' as "". Anything other than A/B/C gets index -1, which becomes 0 and is filtered out,
            ' so it does not pull the average down.
            Dim v = lst.Select(Function(s) Array.IndexOf({"C", "B", "A"}, If(s, "").Trim.ToUpper) + 1).Where(Function(n) n > 0).ToList
            ' If no usable grade is left, the result is -1.
            If v.Count = 0 Then Return -1
            Dim m As Double = v.Average
            Select Case Dankai
                Case 5
                    ' Example: A, A, B average 2.67, which is at least 2.25 but below 2.75, so the
                    ' result is 4.
                    Return If(m >= 2.75, 5, If(m >= 2.25, 4, If(m >= 1.75, 3, If(m >= 1.25, 2, 1))))
                Case 3
                    ' The same A, A, B (2.67) gives 3 on the three-step scale.
                    Return If(m >= 2.5, 3, If(m >= 1.5, 2, 1))
                Case Else
                    ' Every Dankai other than 3 or 5, including 4, falls into this two-step rule.
                    Return If(m >= 1.5, 2, 1)
            End Select
        End Function

        ''' <summary>ClassIdJido IN (@p0, @p1 …) の条件</summary>
        Friend Function ClassIdsWhere(ByVal ClassIds As List(Of String)) As String
            ' "0 = 1" is never true, so an empty class list loads nothing instead of producing an
            ' empty IN list.
            If ClassIds.Count = 0 Then Return "0 = 1"
            ' Pupils are selected through D_JIDO_CLASS by class, with one placeholder per class id
            ' (@p0 … @p(n-1)). The ids themselves are passed as separate parameter values, not
            ' written into the SQL text.
            Return "JidoId IN (SELECT JidoId FROM D_JIDO_CLASS WHERE ClassIdJido IN (" &
                   String.Join(", ", ClassIds.Select(Function(c, i) "@p" & i.ToString)) & "))"
        End Function
    End Module

End Namespace
