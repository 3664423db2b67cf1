Option Strict Off

Imports ComClass

Namespace ComZenkou

    ''' <summary>
    ''' 全校の成績（学校全体の管理データベース GL.Path.P_ManagementPass）。
    ''' </summary>
    Public Class ZN

        ''' <summary>
        ''' DB is the single connection handed to every list below; the constructor assigns it
        ''' before it builds any list, so all eight lists read from and write to the same database.
        ''' </summary>
        Public Property DB As ComLib.DB.clsDB
        Public Property L_ZN_CLASS As LIST_ZN_CLASS
        Public Property L_ZN_JIDO As LIST_ZN_JIDO
        Public Property L_ZN_MANAGEMENT As LIST_ZN_MANAGEMENT
        Public Property L_ZN_JIDO_SEISEKI As LIST_ZN_JIDO_SEISEKI
        Public Property L_ZN_NEN_SEISEKI As LIST_ZN_NEN_SEISEKI
        Public Property L_ZN_CLASS_TANGEN As LIST_ZN_CLASS_TANGEN
        Public Property L_ZN_CLASS_KANTEN As LIST_ZN_CLASS_KANTEN
        Public Property L_ZN_CLASS_SEISEKI As LIST_ZN_CLASS_SEISEKI

        ''' <summary>
        ''' 管理データベース（GL.Path.P_ManagementPass）に接続して全表を読む（ファイルが無ければ空）。
        ''' </summary>
        Public Sub New()
            ' Passing Nothing fails the connection check in the other constructor, so this
            ' overload always ends up in OpenManagement.
            Me.New(Nothing)
        End Sub

        ''' <summary>
        ''' When the file at P_ManagementPass is missing, this returns an unconnected clsDB. The
        ''' LIST_ZN constructor then skips Load, so every list starts empty instead of failing.
        ''' </summary>
        Private Shared Function OpenManagement() As ComLib.DB.clsDB
            Dim db As New ComLib.DB.clsDB
            If IO.File.Exists(ComShare.GL.Path.P_ManagementPass) Then db.Connect(ComShare.GL.Path.P_ManagementPass, False)
            Return db
        End Function

        ''' <summary>
        ''' 管理データベース DB（接続済み）から全表を読む。DB が接続されていなければ GL.Path.P_ManagementPass を開く。
        ''' </summary>
        Public Sub New(ByVal DB As ComLib.DB.clsDB)
            ' An object that is given but not connected is replaced rather than connected, so the
            ' caller's own clsDB is then left unused.
            If DB Is Nothing OrElse Not DB.IsConnected Then DB = OpenManagement()
            Me.DB = DB
            L_ZN_CLASS = New LIST_ZN_CLASS(DB)
            L_ZN_JIDO = New LIST_ZN_JIDO(DB)
            L_ZN_MANAGEMENT = New LIST_ZN_MANAGEMENT(DB)
            L_ZN_JIDO_SEISEKI = New LIST_ZN_JIDO_SEISEKI(DB)
            ' This link has to be made after L_ZN_JIDO is built. Later SetData calls on
            ' L_ZN_JIDO_SEISEKI look up missing management numbers among its rows.
            L_ZN_JIDO_SEISEKI.P_ZN_JIDO = L_ZN_JIDO
            L_ZN_NEN_SEISEKI = New LIST_ZN_NEN_SEISEKI(DB)
            L_ZN_CLASS_TANGEN = New LIST_ZN_CLASS_TANGEN(DB)
            L_ZN_CLASS_KANTEN = New LIST_ZN_CLASS_KANTEN(DB)
            L_ZN_CLASS_SEISEKI = New LIST_ZN_CLASS_SEISEKI(DB)
        End Sub

    End Class

    ''' <summary>
    ''' 全校の一覧の共通部分（読み込み・進み具合の通知・集計の共通処理）。
    ''' </summary>
    Public MustInherit Class LIST_ZN(Of T As {Class, New})
        Inherits LIST_JD(Of T)

        ''' <summary>1件（学級・児童）処理するごとに起きる</summary>
        Public Event UpdateProgress()

        ''' <summary>
        ''' Used as the Kumi value of the grade rows that LIST_ZN_CLASS_TANGEN and
        ''' LIST_ZN_CLASS_KANTEN add after their class rows.
        ''' </summary>
        Friend Const C_学年 As String = "\学年\"
        ''' <summary>
        ''' Used as the TangenCd of the per-subject total row. LIST_ZN_CLASS_TANGEN.FindList filters
        ''' on it so that this row is left out.
        ''' </summary>
        Friend Const C_単元合計 As String = "9999999999"

        Protected Sub New(ByVal DB As ComLib.DB.clsDB, ByVal prmTable As String, ByVal prmKeys As String(), ByVal prmColumns As String())
            MyBase.New(prmTable, prmKeys, prmColumns)
            Me.DB = DB
            ' Loading happens only when the connection is open and the table exists; Load is given
            ' the condition 0 = 0, which holds for every row. Otherwise LIST stays empty and later
            ' SetData calls build it from scratch.
            If DB IsNot Nothing AndAlso DB.IsConnected AndAlso DB.IsExist(prmTable) Then Load("0 = 0")
        End Sub

        ''' <summary>
        ''' RaiseEvent can only be used in the class that declares the event, so derived lists call
        ''' this helper to report progress.
        ''' </summary>
        Protected Sub Progress()
            RaiseEvent UpdateProgress()
        End Sub

        ''' <summary>学級の年度（M_CLASS.Nendo、無ければ今の年度）</summary>
        Friend Shared Function NendoOf(ByVal c As CL_INFO) As Integer
            ' A Nendo of 0 or below falls back to G_Nendo. Every row is keyed with this value, so
            ' classes without a Nendo land in the current year.
            Return If(c.Nendo > 0, c.Nendo, ComShare.GL.clsGlobal.G_Nendo)
        End Function

        ''' <summary>集計する学級（学年・組のある学級）</summary>
        Friend Shared Function Classes(ByVal L_CL_INFO As LIST_CL_INFO) As List(Of CL_INFO)
            ' Classes with Nen 0 or an empty Kumi are left out of CreateData and every
            ' CreateSeisekiData.
            Return L_CL_INFO.LIST.Where(Function(c) c.Nen > 0 AndAlso Not String.IsNullOrEmpty(c.Kumi)).ToList
        End Function

        ''' <summary>学期（1～3 と学年 9）</summary>
        Friend Shared Function Gakis(ByVal T As LIST_JD_TANGEN_KANTEN) As List(Of Integer)
            ' Distinct positive Gaki values are kept in the order P_SY_GAKI lists them, without
            ' sorting. For example, 1, 2, 0, 2 gives [1, 2].
            Dim r As New List(Of Integer)
            If T.P_SY_GAKI IsNot Nothing Then
                For Each g In T.P_SY_GAKI.LIST
                    If Not r.Contains(CInt(g.Gaki)) AndAlso CInt(g.Gaki) > 0 Then r.Add(CInt(g.Gaki))
                Next
            End If
            ' The fallback applies both when P_SY_GAKI is Nothing and when it holds no positive
            ' Gaki.
            If r.Count = 0 Then r.AddRange({1, 2, 3, 9})
            Return r
        End Function

        ''' <summary>教科コード（先生の単元にある教科）</summary>
        Friend Shared Function Subjects(ByVal T As LIST_JD_TANGEN_KANTEN) As List(Of Integer)
            ' Distinct SubjectCd values, sorted ascending. When P_TC_TANGEN is Nothing the list is
            ' empty and the callers' subject loops write no rows.
            Dim r As New List(Of Integer)
            If T.P_TC_TANGEN IsNot Nothing Then
                For Each s In T.P_TC_TANGEN.LIST
                    If Not r.Contains(CInt(s.SubjectCd)) Then r.Add(CInt(s.SubjectCd))
                Next
            End If
            r.Sort()
            Return r
        End Function

        ''' <summary>学期・教科の単元にある観点（コード順、領域 111 などはその親の観点 11 も）と 99（総合）</summary>
        Friend Shared Function Kantens(ByVal T As LIST_JD_TANGEN_KANTEN, ByVal Gaki As Integer, ByVal SubjectCd As Integer) As List(Of Integer)
            ' SortedSet removes duplicates and keeps codes in ascending order, so a code reached
            ' through several units appears once. For a code of 100 or more, the value GetPKanten
            ' derives from it is added too.
            Dim s As New SortedSet(Of Integer)
            For Each tg In T.Tangens(Gaki, SubjectCd)
                For Each k In T.Kantens(tg, SubjectCd)
                    s.Add(CInt(k.KantenCd))
                    If CInt(k.KantenCd) >= 100 Then s.Add(ComShare.clsUtil.GetPKanten(CInt(k.KantenCd)))
                Next
            Next
            ' C_全観点 is added only when at least one code was found, so a term and subject without
            ' units yields an empty list, not a lone total code.
            If s.Count > 0 Then s.Add(LIST_JD_TANGEN_KANTEN.C_全観点)
            Return s.ToList
        End Function

        ''' <summary>学級の児童（本籍学級の行）</summary>
        Friend Shared Function Jidos(ByVal T As LIST_JD_TANGEN_KANTEN, ByVal c As CL_INFO) As List(Of JD_BASE)
            ' An empty list is returned when P_JD_BASE is missing, so callers loop over no
            ' children instead of failing.
            If T.P_JD_BASE Is Nothing Then Return New List(Of JD_BASE)
            Return T.P_JD_BASE.LIST.Where(Function(j) j.ClassIdJido = c.ClassId).OrderBy(Function(j) j.MeiboNo).ToList
        End Function

        ''' <summary>全校の到達率から結果を作る（評価は 80・50）</summary>
        Friend Shared Function Result(ByVal Totatsu As Decimal) As JD_RESULT
            ' A negative Totatsu (the -1 that marks no data) returns a default JD_RESULT with
            ' ExistKanten left unset. The grade uses the floored rate: 79.9 becomes 79 and gives
            ' B, 80.0 gives A, and 49.9 becomes 49 and gives C. BaseTotatuRituEx keeps the
            ' unfloored value.
            Dim r As New JD_RESULT
            If Totatsu >= 0 Then
                r.ExistKanten = True
                r.TotatuRitu = CInt(Math.Floor(Totatsu))
                r.BaseTotatuRituEx = Totatsu
                r.TotatuA = 80
                r.Hyoka = If(r.TotatuRitu >= 80, "A", If(r.TotatuRitu >= 50, "B", "C"))
            End If
            Return r
        End Function

        ''' <summary>平均（小数1桁、無ければ -1）</summary>
        Friend Shared Function Avg(ByVal v As IEnumerable(Of Decimal)) As Decimal
            ' Negative values are dropped before averaging. For example, {80.0, -1, 65.5} averages
            ' 72.75, which rounds half away from zero to 72.8. If every value is negative, the
            ' result stays -1.
            Dim l = v.Where(Function(x) x >= 0).ToList
            If l.Count = 0 Then Return -1
            Return Math.Round(l.Average, 1, MidpointRounding.AwayFromZero)
        End Function

        ''' <summary>書き戻す（1行ごとに UpdateProgress）</summary>
        Protected Sub SaveWithProgress()
            ' All rows are written first. UpdateProgress is then raised once per row in LIST, so a
            ' listener sees progress only after the save is done, and none at all for an empty
            ' list.
            Save()
            For i As Integer = 1 To LIST.Count
                Progress()
            Next
        End Sub
    End Class

    ''' <summary>全校の学級（M_CLASS）</summary>
    Public Class LIST_ZN_CLASS
        Inherits LIST_ZN(Of ZN_CLASS)

        Public Sub New(ByVal DB As ComLib.DB.clsDB)
            MyBase.New(DB, ZN_CLASS.C_TABLE, ZN_CLASS.C_KEYS, ZN_CLASS.C_COLUMNS)
        End Sub

        ''' <summary>学級の一覧から、今年度の学級を作る（学期制 GakiSei）</summary>
        Public Sub CreateData(ByVal L_CL_INFO As LIST_CL_INFO, ByVal GakiSei As Integer)
            ' Each qualifying class is stored under the key (Nendo, Nen, Kumi). ClassId and
            ' GakiSei are overwritten on every run, so a changed ClassId replaces the old one
            ' rather than adding a row.
            For Each c In Classes(L_CL_INFO)
                Dim z As ZN_CLASS = FindData(NendoOf(c), c.Nen, c.Kumi)
                z.Nendo = NendoOf(c)
                z.Nen = c.Nen
                z.Kumi = c.Kumi
                z.ClassId = c.ClassId
                z.GakiSei = GakiSei
                SetData(z)
                Progress()
            Next
        End Sub

        Public Function FindData(ByVal Nendo As Integer, ByVal Nen As Integer, ByVal Kumi As String) As ZN_CLASS
            Return Find({"Nendo", "Nen", "Kumi"}, Nendo, Nen, Kumi)
        End Function

        Public Function FindList(ByVal Nendo As Integer, ByVal Nen As Integer) As List(Of ZN_CLASS)
            Return FindAll({"Nendo", "Nen"}, Nendo, Nen).OrderBy(Function(c) c.Kumi).ToList
        End Function

        ''' <summary>年度・学年・組の順に並べる</summary>
        Public Sub Sort()
            ' A new list object is assigned to LIST, so any reference taken to the old list does
            ' not see the new order.
            LIST = LIST.OrderBy(Function(c) c.Nendo).ThenBy(Function(c) c.Nen).ThenBy(Function(c) c.Kumi).ToList
        End Sub

        Public Sub updateM_CLASS()
            SaveWithProgress()
        End Sub
    End Class

    ''' <summary>全校の児童（D_JIDO）</summary>
    Public Class LIST_ZN_JIDO
        Inherits LIST_ZN(Of ZN_JIDO)

        Public Sub New(ByVal DB As ComLib.DB.clsDB)
            MyBase.New(DB, ZN_JIDO.C_TABLE, ZN_JIDO.C_KEYS, ZN_JIDO.C_COLUMNS)
        End Sub

        Public Sub AddData(ByVal x As ZN_JIDO)
            SetData(x)
        End Sub

        Public Function FindData(ByVal Nendo As Integer, ByVal Nen As Integer, ByVal ManagementNo As String) As ZN_JIDO
            ' An empty ManagementNo skips the lookup and gives a fresh ZN_JIDO. updateD_JIDO
            ' always fills ManagementNo before calling this.
            If String.IsNullOrEmpty(ManagementNo) Then Return New ZN_JIDO '管理番号の無い児童（新しい児童）は無し
            Return Find({"Nendo", "Nen", "ManagementNo"}, Nendo, Nen, ManagementNo)
        End Function

        Public Function FindList(ByVal Nendo As Integer, ByVal Nen As Integer, ByVal Kumi As String) As List(Of ZN_JIDO)
            Return FindAll({"Nendo", "Nen", "Kumi"}, Nendo, Nen, Kumi).OrderBy(Function(j) j.MeiboNo).ToList
        End Function

        ''' <summary>年度・学年・組・名簿番号の順に並べる</summary>
        Public Sub Sort()
            LIST = LIST.OrderBy(Function(j) j.Nendo).ThenBy(Function(j) j.Nen).ThenBy(Function(j) j.Kumi).ThenBy(Function(j) j.MeiboNo).ToList
        End Sub

        ''' <summary>
        ''' 全校の児童を書く。管理番号の無い児童には 年度＋JidoId の管理番号を付け（JD_BASE.ManagementNo にも入れる）、
        ''' 家族などの個人情報は L_ZN_MANAGEMENT に入れる。1人ごとに UpdateProgress。
        ''' </summary>
        Public Sub updateD_JIDO(ByVal L_TC_INFO As Object, ByVal L_CL_INFO As LIST_CL_INFO, ByVal L_JD_BASE As LIST_JD_BASE, ByVal L_ZN_MANAGEMENT As LIST_ZN_MANAGEMENT)
            For Each j As JD_BASE In L_JD_BASE.LIST
                Dim c As CL_INFO = L_CL_INFO.FindData(j.ClassIdJido)
                ' The number is built by joining NendoOf(c) as text with JidoId, and it is written
                ' back into j. The JD_BASE row therefore keeps it, and the next run finds the same
                ' ZN_JIDO.
                If String.IsNullOrEmpty(j.ManagementNo) Then j.ManagementNo = NendoOf(c).ToString & j.JidoId
                Dim z As ZN_JIDO = FindData(NendoOf(c), c.Nen, j.ManagementNo)
                z.Nendo = NendoOf(c)
                z.Nen = c.Nen
                z.Kumi = c.Kumi
                z.MeiboNo = j.MeiboNo
                z.ManagementNo = j.ManagementNo
                z.Name = j.Name
                z.FName = j.FName
                z.Sex = j.Sex
                z.Syuseki = j.SyusekiNo
                SetData(z)
                ' This only adds the row to L_ZN_MANAGEMENT. That list is written when its own
                ' updateD_MANAGEMENT is called; the Save below writes only this list.
                L_ZN_MANAGEMENT.SetFrom(j)
                Progress()
            Next
            ' Save runs once, after every child has been set and reported, unlike
            ' SaveWithProgress, which reports after saving.
            Save()
        End Sub
    End Class

    ''' <summary>全校の児童の個人情報（D_MANAGEMENT、管理番号ごと）</summary>
    Public Class LIST_ZN_MANAGEMENT
        Inherits LIST_ZN(Of ZN_MANAGEMENT)

        Public Sub New(ByVal DB As ComLib.DB.clsDB)
            MyBase.New(DB, ZN_MANAGEMENT.C_TABLE, ZN_MANAGEMENT.C_KEYS, ZN_MANAGEMENT.C_COLUMNS)
        End Sub

        ''' <summary>児童の個人情報を写す（同じ名前の列）</summary>
        Friend Sub SetFrom(ByVal j As JD_BASE)
            ' For each column name, the JD_BASE property with the same name (matched
            ' case-sensitively) is copied into m with CallByName. Columns with no matching
            ' property keep the defaults of a new ZN_MANAGEMENT.
            Dim m As New ZN_MANAGEMENT
            For Each c As String In ZN_MANAGEMENT.C_COLUMNS
                Dim p = GetType(JD_BASE).GetProperty(c)
                If p IsNot Nothing Then CallByName(m, c, CallType.Let, p.GetValue(j))
            Next
            SetData(m)
        End Sub

        Public Sub updateD_MANAGEMENT()
            Save()
        End Sub
    End Class

    ''' <summary>
    ''' 全校の児童別成績（D_JIDO_SEISEKI）：児童・学期・教科・観点ごとの得点・配点・到達率（小数1桁）。
    ''' </summary>
    Public Class LIST_ZN_JIDO_SEISEKI
        Inherits LIST_ZN(Of ZN_JIDO_SEISEKI)

        Public Sub New(ByVal DB As ComLib.DB.clsDB)
            MyBase.New(DB, ZN_JIDO_SEISEKI.C_TABLE, ZN_JIDO_SEISEKI.C_KEYS, ZN_JIDO_SEISEKI.C_COLUMNS)
        End Sub

        ''' <summary>全校の児童（管理番号を引くため。ZN が入れる）</summary>
        Public Property P_ZN_JIDO As LIST_ZN_JIDO

        ''' <summary>
        ''' 行を入れる。観点コードが無ければ親・子の観点コードから（親観点 (P, P) は P、領域は 親*10+子、親が無ければ子）、
        ''' 管理番号が無ければ同じ年度・学年・組・名簿番号の児童のものを付ける（016 MakeupSeisekiSuii の行）。
        ''' </summary>
        Public Overrides Sub SetData(ByVal x As ZN_JIDO_SEISEKI)
            ' Derived only when KantenCd is 0. For example, P 1 with C 2 gives 12, P 3 with C 3
            ' gives 3, and P 0 with C 4 gives 4. Rows from CreateSeisekiData arrive with KantenCd
            ' already set, so this branch does not touch them.
            If x.KantenCd = 0 Then x.KantenCd = If(x.PKantenCd > 0 AndAlso x.PKantenCd <> x.CKantenCd, x.PKantenCd * 10 + x.CKantenCd, x.CKantenCd)
            If String.IsNullOrEmpty(x.ManagementNo) AndAlso P_ZN_JIDO IsNot Nothing Then
                ' The first child with the same Nendo, Nen, Kumi and MeiboNo supplies the number.
                ' With no match, or with P_ZN_JIDO unset, ManagementNo stays empty.
                Dim j As ZN_JIDO = P_ZN_JIDO.LIST.FirstOrDefault(Function(z) z.Nendo = x.Nendo AndAlso z.Nen = x.Nen AndAlso z.Kumi = x.Kumi AndAlso z.MeiboNo = x.MeiboNo)
                If j IsNot Nothing Then x.ManagementNo = j.ManagementNo
            End If
            MyBase.SetData(x)
        End Sub

        ''' <summary>
        ''' 各学級の児童の成績を集計する（学級の先生の設定で）。得点の無い観点は作らない。1人ごとに UpdateProgress。
        ''' </summary>
        Public Sub CreateSeisekiData(ByVal L_CL_INFO As LIST_CL_INFO, ByVal T As LIST_JD_TANGEN_KANTEN)
            For Each c In Classes(L_CL_INFO)
                ' P_TeacherId is set to the class's teacher before any call on T for that class,
                ' and it is cleared to "" once all classes are done.
                T.P_TeacherId = c.TeacherId
                For Each j In Jidos(T, c)
                    For Each g In Gakis(T)
                        For Each s In Subjects(T)
                            For Each k In Kantens(T, g, s)
                                Dim r As JD_RESULT = T.Calc(j.JidoId, g, s, "", k)
                                ' Combinations that Calc returns with a negative Tokuten write no
                                ' row, so a missing row means no score rather than zero.
                                If r.Tokuten < 0 Then Continue For
                                ' P and C are split back from k, for example 111 gives P 11 and C
                                ' 1, which the rule in SetData turns back into 111. Codes of 100
                                ' or below keep P 0 and C equal to k.
                                SetData(New ZN_JIDO_SEISEKI With {.Nendo = NendoOf(c), .Nen = c.Nen, .Kumi = c.Kumi, .MeiboNo = j.MeiboNo,
                                        .ManagementNo = j.ManagementNo, .Gaki = g, .SubjectCd = s, .KantenCd = k,
                                        .PKantenCd = If(k > 100, k \ 10, 0), .CKantenCd = If(k > 100, k Mod 10, k),
                                        .Tokuten = r.Tokuten, .Haiten = r.Haiten, .Totatsu = r.BaseTotatuRituEx})
                            Next
                        Next
                    Next
                    ' Progress is raised once per child, after all of that child's terms, subjects
                    ' and codes are done.
                    Progress()
                Next
            Next
            T.P_TeacherId = ""
        End Sub

        ''' <summary>児童（管理番号）の成績（到達率と評価 80・50）</summary>
        Public Function GetHyoka(ByVal Nendo As Integer, ByVal Nen As Integer, ByVal ManagementNo As String, ByVal Gaki As Integer, ByVal SubjectCd As Integer, ByVal KantenCd As Integer) As JD_RESULT
            Dim z = LIST.FirstOrDefault(Function(x) x.Nendo = Nendo AndAlso x.Nen = Nen AndAlso x.ManagementNo = ManagementNo AndAlso x.Gaki = Gaki AndAlso x.SubjectCd = SubjectCd AndAlso x.KantenCd = KantenCd)
            ' When no row matches, an empty JD_RESULT is returned without calling Result.
            ' Otherwise Result grades Totatsu, and Tokuten and Haiten are copied from the stored
            ' row.
            If z Is Nothing Then Return New JD_RESULT
            Dim r As JD_RESULT = Result(z.Totatsu)
            r.Tokuten = z.Tokuten
            r.Haiten = z.Haiten
            Return r
        End Function

        Public Sub updateD_JIDO_SEISEKI()
            SaveWithProgress()
        End Sub
    End Class

    ''' <summary>
    ''' 全校の学級別・単元別の到達率（D_CLASS_TANGEN）。到達率 = 学級全員の得点の和 ÷ 配点の和 × 100（小数1桁）。
    ''' 組 "\学年\" は学年（その学年の学級の到達率の平均）、単元 "9999999999" は教科の全単元。
    ''' </summary>
    Public Class LIST_ZN_CLASS_TANGEN
        Inherits LIST_ZN(Of ZN_CLASS_TANGEN)

        Public Sub New(ByVal DB As ComLib.DB.clsDB)
            MyBase.New(DB, ZN_CLASS_TANGEN.C_TABLE, ZN_CLASS_TANGEN.C_KEYS, ZN_CLASS_TANGEN.C_COLUMNS)
        End Sub

        Public Sub CreateSeisekiData(ByVal L_CL_INFO As LIST_CL_INFO, ByVal T As LIST_JD_TANGEN_KANTEN)
            ' Class rows are collected first so that the grade averages below can be computed from
            ' exactly this run's rows after they have been stored.
            Dim classRows As New List(Of ZN_CLASS_TANGEN)
            For Each c In Classes(L_CL_INFO)
                T.P_TeacherId = c.TeacherId
                Dim ids = Jidos(T, c).Select(Function(j) j.JidoId).ToList
                For Each g In Gakis(T)
                    For Each s In Subjects(T)
                        ' Only units whose Nen equals the class's Nen count. When none remain, the
                        ' term and subject are skipped entirely, including their total row.
                        Dim tgs = T.Tangens(g, s).Where(Function(tg) CInt(tg.Nen) = c.Nen).ToList
                        If tgs.Count = 0 Then Continue For
                        For Each tg In tgs
                            classRows.Add(Row(c, g, s, CStr(tg.TangenCd), CStr(tg.TangenNm), Rate(T, ids, g, s, CStr(tg.TangenCd))))
                        Next
                        ' The total row uses TangenCd "" in Rate and is stored under C_単元合計 with
                        ' an empty name.
                        classRows.Add(Row(c, g, s, C_単元合計, "", Rate(T, ids, g, s, "")))
                    Next
                Next
                Progress()
            Next
            T.P_TeacherId = ""
            For Each z In classRows
                SetData(z)
            Next
            ' The grouping key includes TangenCd, so each unit and the total row get their own
            ' grade row. The grade value is the mean of class rates, not pooled scores. For
            ' example, classes at 72.5, 80.0 and -1 give 76.3.
            For Each grp In classRows.GroupBy(Function(z) New With {Key z.Nendo, Key z.Nen, Key z.Gaki, Key z.SubjectCd, Key z.TangenCd})
                SetData(New ZN_CLASS_TANGEN With {.Nendo = grp.Key.Nendo, .Nen = grp.Key.Nen, .Kumi = C_学年, .Gaki = grp.Key.Gaki, .SubjectCd = grp.Key.SubjectCd,
                                                  .TangenCd = grp.Key.TangenCd, .TangenNm = grp.First.TangenNm, .Totatsu = Avg(grp.Select(Function(z) z.Totatsu))})
            Next
        End Sub

        Private Shared Function Row(ByVal c As CL_INFO, ByVal g As Integer, ByVal s As Integer, ByVal cd As String, ByVal nm As String, ByVal totatsu As Decimal) As ZN_CLASS_TANGEN
            Return New ZN_CLASS_TANGEN With {.Nendo = NendoOf(c), .Nen = c.Nen, .Kumi = c.Kumi, .Gaki = g, .SubjectCd = s, .TangenCd = cd, .TangenNm = nm, .Totatsu = totatsu}
        End Function

        ''' <summary>学級全員の得点の和 ÷ 配点の和 × 100（小数1桁、無ければ -1）</summary>
        Friend Shared Function Rate(ByVal T As LIST_JD_TANGEN_KANTEN, ByVal ids As List(Of String), ByVal g As Integer, ByVal s As Integer, ByVal TangenCd As String, Optional ByVal KantenCd As Integer = 99) As Decimal
            ' Only children with Tokuten 0 or more and Haiten above 0 count toward both sums. The
            ' rate is floored to one decimal: 47 of 60 gives 4700 / 60 = 78.33, which becomes
            ' 78.3.
            Dim tok As Integer = 0, hai As Integer = 0
            For Each id In ids
                Dim r = T.Calc(id, g, s, TangenCd, KantenCd)
                If r.Tokuten >= 0 AndAlso r.Haiten > 0 Then
                    tok += r.Tokuten
                    hai += r.Haiten
                End If
            Next
            ' When no child counted, -1 is returned. Avg and Result both treat that value as no
            ' data.
            If hai = 0 Then Return -1
            Return Math.Floor(tok * 1000D / hai) / 10D
        End Function

        Public Function FindData(ByVal Nendo As Integer, ByVal Nen As Integer, ByVal Kumi As String, ByVal Gaki As Integer, ByVal SubjectCd As Integer, ByVal TangenCd As String) As ZN_CLASS_TANGEN
            Return Find({"Nendo", "Nen", "Kumi", "Gaki", "SubjectCd", "TangenCd"}, Nendo, Nen, Kumi, Gaki, SubjectCd, TangenCd)
        End Function

        ''' <summary>学級の単元（全単元の行を除く）</summary>
        Public Function FindList(ByVal Nendo As Integer, ByVal Nen As Integer, ByVal Kumi As String, ByVal Gaki As Integer, ByVal SubjectCd As Integer) As List(Of ZN_CLASS_TANGEN)
            ' The total row is excluded, so callers get only real units; fetch the total with
            ' FindData and C_単元合計.
            Return FindAll({"Nendo", "Nen", "Kumi", "Gaki", "SubjectCd"}, Nendo, Nen, Kumi, Gaki, SubjectCd).Where(Function(z) z.TangenCd <> C_単元合計).ToList
        End Function

        Public Sub updateD_CLASS_TANGEN()
            SaveWithProgress()
        End Sub
    End Class

    ''' <summary>
    ''' 全校の学級別・観点別の到達率（D_CLASS_KANTEN）。組 "\学年\" は学年（学級の到達率の平均）。
    ''' </summary>
    Public Class LIST_ZN_CLASS_KANTEN
        Inherits LIST_ZN(Of ZN_CLASS_KANTEN)

        Public Sub New(ByVal DB As ComLib.DB.clsDB)
            MyBase.New(DB, ZN_CLASS_KANTEN.C_TABLE, ZN_CLASS_KANTEN.C_KEYS, ZN_CLASS_KANTEN.C_COLUMNS)
        End Sub

        ''' <summary>
        ''' Built in the same two passes as LIST_ZN_CLASS_TANGEN: class rows first, then one grade
        ''' row per term, subject and code under C_学年.
        ''' </summary>
        Public Sub CreateSeisekiData(ByVal L_CL_INFO As LIST_CL_INFO, ByVal T As LIST_JD_TANGEN_KANTEN)
            Dim classRows As New List(Of ZN_CLASS_KANTEN)
            For Each c In Classes(L_CL_INFO)
                T.P_TeacherId = c.TeacherId
                Dim ids = Jidos(T, c).Select(Function(j) j.JidoId).ToList
                For Each g In Gakis(T)
                    For Each s In Subjects(T)
                        For Each k In Kantens(T, g, s)
                            ' Ninzu is the whole class size, including children without scores,
                            ' and the rate is for the whole subject (TangenCd "") and code k.
                            classRows.Add(New ZN_CLASS_KANTEN With {.Nendo = NendoOf(c), .Nen = c.Nen, .Kumi = c.Kumi, .Gaki = g, .SubjectCd = s, .KantenCd = k,
                                                                    .Totatsu = LIST_ZN_CLASS_TANGEN.Rate(T, ids, g, s, "", k), .Ninzu = ids.Count})
                        Next
                    Next
                Next
                Progress()
            Next
            T.P_TeacherId = ""
            For Each z In classRows
                SetData(z)
            Next
            For Each grp In classRows.GroupBy(Function(z) New With {Key z.Nendo, Key z.Nen, Key z.Gaki, Key z.SubjectCd, Key z.KantenCd})
                ' The grade row's Ninzu is the sum of the class counts, and its Totatsu is the
                ' mean of class rates that ignores -1.
                SetData(New ZN_CLASS_KANTEN With {.Nendo = grp.Key.Nendo, .Nen = grp.Key.Nen, .Kumi = C_学年, .Gaki = grp.Key.Gaki, .SubjectCd = grp.Key.SubjectCd,
                                                  .KantenCd = grp.Key.KantenCd, .Totatsu = Avg(grp.Select(Function(z) z.Totatsu)), .Ninzu = grp.Sum(Function(z) z.Ninzu)})
            Next
        End Sub

        ''' <summary>学級（"\学年\" は学年）の観点の到達率と評価（80・50）</summary>
        Public Function GetHyoka(ByVal Nendo As Integer, ByVal Nen As Integer, ByVal Kumi As String, ByVal Gaki As Integer, ByVal SubjectCd As Integer, ByVal KantenCd As Integer) As JD_RESULT
            Dim z = LIST.FirstOrDefault(Function(x) x.Nendo = Nendo AndAlso x.Nen = Nen AndAlso x.Kumi = Kumi AndAlso x.Gaki = Gaki AndAlso x.SubjectCd = SubjectCd AndAlso x.KantenCd = KantenCd)
            ' Passing C_学年 as Kumi returns the grade row written by CreateSeisekiData.
            Return If(z Is Nothing, New JD_RESULT, Result(z.Totatsu))
        End Function

        Public Sub updateD_CLASS_KANTEN()
            SaveWithProgress()
        End Sub
    End Class

    ''' <summary>
    ''' 全校の学級別・観点別の評価の人数（D_CLASS_SEISEKI：A・B・C の人数と到達率）。
    ''' </summary>
    Public Class LIST_ZN_CLASS_SEISEKI
        Inherits LIST_ZN(Of ZN_CLASS_SEISEKI)

        Public Sub New(ByVal DB As ComLib.DB.clsDB)
            MyBase.New(DB, ZN_CLASS_SEISEKI.C_TABLE, ZN_CLASS_SEISEKI.C_KEYS, ZN_CLASS_SEISEKI.C_COLUMNS)
        End Sub

        ''' <summary>児童ごとの評価（テスト、テストが無ければ補助簿）を数える</summary>
        Public Sub CreateSeisekiData(ByVal L_CL_INFO As LIST_CL_INFO, ByVal T As LIST_JD_TANGEN_KANTEN, ByVal L_TOKUTEN_HOJO As LIST_JD_TOKUTEN_HOJO)
            ' One row is written per class, term, subject and code; no grade rows are added here.
            For Each c In Classes(L_CL_INFO)
                T.P_TeacherId = c.TeacherId
                Dim jds = Jidos(T, c)
                For Each g In Gakis(T)
                    For Each s In Subjects(T)
                        For Each k In Kantens(T, g, s)
                            Dim hs As New List(Of String)
                            For Each j In jds
                                Dim r = T.Calc(j.JidoId, g, s, "", k)
                                ' When Calc leaves Hyoka empty and a L_TOKUTEN_HOJO is given, the
                                ' grade comes from GetHyokaValue instead.
                                If r.Hyoka = "" AndAlso L_TOKUTEN_HOJO IsNot Nothing Then r = L_TOKUTEN_HOJO.GetHyokaValue(g, j.JidoId, s, k)
                                hs.Add(r.Hyoka)
                            Next
                            ' Grades other than A, B or C are not counted, so CntA + CntB + CntC
                            ' can be less than the class size. Totatsu comes from Rate alone and
                            ' does not use L_TOKUTEN_HOJO.
                            SetData(New ZN_CLASS_SEISEKI With {.Nendo = NendoOf(c), .Nen = c.Nen, .Kumi = c.Kumi, .Gaki = g, .SubjectCd = s, .KantenCd = k,
                                    .CntA = hs.Where(Function(h) h = "A").Count, .CntB = hs.Where(Function(h) h = "B").Count, .CntC = hs.Where(Function(h) h = "C").Count,
                                    .Totatsu = LIST_ZN_CLASS_TANGEN.Rate(T, jds.Select(Function(j) j.JidoId).ToList, g, s, "", k)})
                        Next
                    Next
                Next
                Progress()
            Next
            T.P_TeacherId = ""
        End Sub

        Public Sub updateD_CLASS_SEISEKI()
            SaveWithProgress()
        End Sub
    End Class

    ''' <summary>
    ''' 全校の学年別の到達率（D_NEN_SEISEKI）：学年全員の得点の和 ÷ 配点の和 × 100（小数1桁）。
    ''' </summary>
    Public Class LIST_ZN_NEN_SEISEKI
        Inherits LIST_ZN(Of ZN_NEN_SEISEKI)

        Public Sub New(ByVal DB As ComLib.DB.clsDB)
            MyBase.New(DB, ZN_NEN_SEISEKI.C_TABLE, ZN_NEN_SEISEKI.C_KEYS, ZN_NEN_SEISEKI.C_COLUMNS)
        End Sub

        ''' <summary>学年（1～6）ごとに集計する。1学年ごとに UpdateProgress。</summary>
        Public Sub CreateSeisekiData(ByVal L_CL_INFO As LIST_CL_INFO, ByVal T As LIST_JD_TANGEN_KANTEN)
            ' Classes are grouped by year and grade; the anonymous type's Key fields make two
            ' classes with the same Nendo and Nen fall in one group.
            For Each nen In Classes(L_CL_INFO).GroupBy(Function(c) New With {Key .Nendo = NendoOf(c), Key c.Nen})
                ' tot holds the Tokuten and Haiten sums under the key "term,subject,code", and cnt
                ' counts the children who added to them. Teachers can differ by class, so keys are
                ' the union over the grade's classes.
                Dim tot As New Dictionary(Of String, Integer()), cnt As New Dictionary(Of String, Integer)
                For Each c In nen
                    T.P_TeacherId = c.TeacherId
                    Dim ids = Jidos(T, c).Select(Function(j) j.JidoId).ToList
                    For Each g In Gakis(T)
                        For Each s In Subjects(T)
                            For Each k In Kantens(T, g, s)
                                Dim key As String = g & "," & s & "," & k
                                ' Both statements after Then belong to the If, so a key is
                                ' initialised only the first time it is seen and later classes add
                                ' to it.
                                If Not tot.ContainsKey(key) Then tot(key) = {0, 0} : cnt(key) = 0
                                For Each id In ids
                                    Dim r = T.Calc(id, g, s, "", k)
                                    If r.Tokuten >= 0 AndAlso r.Haiten > 0 Then
                                        tot(key)(0) += r.Tokuten
                                        tot(key)(1) += r.Haiten
                                        cnt(key) += 1
                                    End If
                                Next
                            Next
                        Next
                    Next
                Next
                For Each kv In tot
                    Dim p = kv.Key.Split(","c)
                    ' Sums are pooled over the whole grade: for example, 30 of 40 in one class and
                    ' 45 of 50 in another give 75 of 90, which is 83.3. A key that no child filled
                    ' gets Totatsu -1 and Ninzu 0.
                    SetData(New ZN_NEN_SEISEKI With {.Nendo = nen.Key.Nendo, .Nen = nen.Key.Nen, .Gaki = CInt(p(0)), .SubjectCd = CInt(p(1)), .KantenCd = CInt(p(2)),
                            .Totatsu = If(kv.Value(1) = 0, -1D, Math.Floor(kv.Value(0) * 1000D / kv.Value(1)) / 10D), .Ninzu = cnt(kv.Key)})
                Next
                ' Progress is raised once per year-and-grade group, after its rows are set.
                Progress()
            Next
            T.P_TeacherId = ""
        End Sub

        ''' <summary>年度 Nendo の学年 Nen の到達率と評価（80・50）</summary>
        Public Function GetHyoka(ByVal Nendo As Integer, ByVal Nen As Integer, ByVal Gaki As Integer, ByVal SubjectCd As Integer, ByVal KantenCd As Integer) As JD_RESULT
            Dim z = LIST.FirstOrDefault(Function(x) x.Nendo = Nendo AndAlso x.Nen = Nen AndAlso x.Gaki = Gaki AndAlso x.SubjectCd = SubjectCd AndAlso x.KantenCd = KantenCd)
            Return If(z Is Nothing, New JD_RESULT, Result(z.Totatsu))
        End Function

        Public Sub updateD_NEN_SEISEKI()
            SaveWithProgress()
        End Sub
    End Class

End Namespace
