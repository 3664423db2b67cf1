Option Strict Off

Namespace ComClass

    ''' <summary>
    ''' 児童（D_JIDO の1行と、読み込んだ学級での D_JIDO_CLASS の1行）。
    ''' </summary>
    Public Class JD_BASE
#Region "D_JIDO"
        Public Property JidoId As String = ""
        Public Property Nendo As Integer = 0
        ''' <summary>本籍学級</summary>
        Public Property ClassId As String = ""
        Public Property Name As String = ""
        Public Property FName As String = ""
        Public Property Sex As Integer = 0
        Public Property ManagementNo As String = ""
        Public Property Seinen As Integer = 0
        Public Property Seituki As Integer = 0
        Public Property Seihi As Integer = 0
        Public Property TenFlg As Integer = 0
        Public Property Tennen As Integer = 0
        Public Property Tentuki As Integer = 0
        Public Property Tenhi As Integer = 0
        Public Property Hogo As String = ""
        Public Property Kankei As String = ""
        Public Property Yubin As String = ""
        Public Property Adre As String = ""
        Public Property Tel As String = ""
        Public Property Fax As String = ""
        Public Property Telkin1 As String = ""
        Public Property Telkin2 As String = ""
        Public Property Renraku As String = ""
        Public Property Renrakumo As Integer = 0
        Public Property Family1 As String = ""
        Public Property FKankei1 As String = ""
        Public Property Family2 As String = ""
        Public Property FKankei2 As String = ""
        Public Property Family3 As String = ""
        Public Property FKankei3 As String = ""
        Public Property Family4 As String = ""
        Public Property FKankei4 As String = ""
        Public Property Family5 As String = ""
        Public Property FKankei5 As String = ""
        Public Property FMemo As String = ""
        Public Property ImagePass As String = ""
        Public Property TKanten As String = ""
#End Region
#Region "D_JIDO_CLASS"
        ''' <summary>この行を読み込んだ学級</summary>
        Public Property ClassIdJido As String = ""
        Public Property MeiboNo As Integer = 0
        Public Property SyusekiNo As Integer = 0
        Public Property ZasekiIti As Integer = 0
#End Region
#Region "学級から"
        Public Property Nen As Integer = 0
        Public Property Kumi As String = ""
        Public Property ClassNo As Integer = 0
        Public Property HonsekiKumi As String = ""
        Public Property HonsekiMeiboNo As Integer = 0
#End Region
        ''' <summary>画面で並べ替える前の出席番号</summary>
        Public Property SyusekiNoSave As Integer = 0
        ''' <summary>UpdateData で書く管理番号</summary>
        Public Property NewManagementNo As String = ""
        Public Property AddFlg As Integer = 0
        Public Property ModFlg As Integer = 0
        ''' <summary>1 なら更新時にこの学級から外す</summary>
        Public Property DelFlg As Integer = 0

        Friend Shared ReadOnly C_JIDO As String() = {"JidoId", "Nendo", "ClassId", "Name", "FName", "Sex", "ManagementNo", "Seinen", "Seituki", "Seihi", "TenFlg", "Tennen", "Tentuki", "Tenhi", "Hogo", "Kankei", "Yubin", "Adre", "Tel", "Fax", "Telkin1", "Telkin2", "Renraku", "Renrakumo", "Family1", "FKankei1", "Family2", "FKankei2", "Family3", "FKankei3", "Family4", "FKankei4", "Family5", "FKankei5", "FMemo", "ImagePass", "TKanten"}
        Friend Shared ReadOnly C_JIDO_CLASS As String() = {"JidoId", "ClassIdJido", "MeiboNo", "SyusekiNo", "ZasekiIti"}

        ''' <summary>
        ''' 管理番号を NewManagementNo で書き換える。
        ''' </summary>
        Public Sub UpdateData(ByVal DB As ComLib.DB.clsDB)
            ' The in-memory value is updated before the row, and only the ManagementNo column is
            ' written.
            ManagementNo = NewManagementNo
            Exec(DB, "UPDATE D_JIDO SET ManagementNo = @p0 WHERE JidoId = @p1", NewManagementNo, JidoId)
        End Sub
    End Class

    ''' <summary>
    ''' 学級の児童（名簿順）。
    ''' </summary>
    Public Class LIST_JD_BASE
        Inherits LIST_JD(Of JD_BASE)

        ''' <summary>
        ''' K supplies year and class of the loaded membership row, H the home class's Kumi, and HC
        ''' the child's membership row in the home class for HonsekiMeiboNo. Left joins keep
        ''' children whose class rows are missing, with empty values. The trailing space lets
        ''' "WHERE" be appended.
        ''' </summary>
        Private Const C_SELECT As String =
            "SELECT J.*, C.ClassIdJido, C.MeiboNo, C.SyusekiNo, C.ZasekiIti, K.Nen, K.Kumi, K.ClassNo, H.Kumi AS HonsekiKumi, HC.MeiboNo AS HonsekiMeiboNo " &
            "FROM D_JIDO_CLASS C INNER JOIN D_JIDO J ON J.JidoId = C.JidoId " &
            "LEFT JOIN M_CLASS K ON K.ClassId = C.ClassIdJido " &
            "LEFT JOIN M_CLASS H ON H.ClassId = J.ClassId " &
            "LEFT JOIN D_JIDO_CLASS HC ON HC.JidoId = J.JidoId AND HC.ClassIdJido = J.ClassId "

        Public Sub New()
            ' Rows are keyed by child and membership class, so one child can appear once per
            ' class.
            MyBase.New("D_JIDO", {"JidoId", "ClassIdJido"}, JD_BASE.C_JIDO)
        End Sub

        ''' <summary>全校の児童（本籍学級の行）</summary>
        Public Sub New(ByVal DB As ComLib.DB.clsDB)
            Me.New()
            Me.DB = DB
            ' Only each child's membership row in their home class is read.
            Read("C.ClassIdJido = J.ClassId")
        End Sub

        ''' <summary>学級 ClassId の児童</summary>
        Public Sub New(ByVal DB As ComLib.DB.clsDB, ByVal TC As Object, ByVal ClassId As String)
            Me.New()
            Me.DB = DB
            Read("C.ClassIdJido = @p0", ClassId)
            ' 少人数クラスの設定で作った仮の学級（TmpClassId…）の児童は少人数クラスの持ち方
            少人数 = ClassId Like "TmpClassId*"
        End Sub

        ''' <summary>少人数クラスの児童（ClassId に所属の少人数クラス、ClassIdJido に本籍学級。更新は ClassId の所属を書く）</summary>
        Public Property 少人数 As Boolean = False

        ''' <summary>読み込んだ学級 ClassId の児童を少人数クラスの持ち方にする</summary>
        Public Sub 少人数に読み替える(ByVal ClassId As String)
            少人数 = True
            For Each o As JD_BASE In LIST
                ' Swaps the two ids: ClassIdJido receives the home class from D_JIDO, and ClassId
                ' the class that was loaded. updateD_JIDO_CLASS then writes the membership under
                ' ClassId.
                o.ClassIdJido = o.ClassId
                o.ClassId = ClassId
            Next
        End Sub

        ''' <summary>学級（複数）の児童</summary>
        Public Sub SelectList(ByVal DB As ComLib.DB.clsDB, ByVal ClassIds As List(Of String))
            Me.DB = DB
            ' No query is sent for an empty list, since "IN ()" would not be valid SQL; LIST is
            ' simply emptied.
            If ClassIds.Count = 0 Then
                LIST = New List(Of JD_BASE)
                Exit Sub
            End If
            ' One placeholder per id, e.g. 3 classes give "IN (@p0, @p1, @p2)". The ids are passed
            ' in the same order.
            Read("C.ClassIdJido IN (" & String.Join(", ", ClassIds.Select(Function(c, i) "@p" & i.ToString)) & ")", ClassIds.Cast(Of Object).ToArray)
        End Sub

        Private Sub Read(ByVal strWhere As String, ByVal ParamArray prms() As Object)
            LIST = New List(Of JD_BASE)
            ' Sorted by class, then name-list number; LIST is rebuilt on every read.
            Using dt As DataTable = Fill(DB, C_SELECT & "WHERE " & strWhere & " ORDER BY C.ClassIdJido, C.MeiboNo", prms)
                For Each dr As DataRow In dt.Rows
                    Dim o As New JD_BASE
                    SetRow(o, dr)
                    ' Keeps the loaded number so later reordering on screen can be compared with
                    ' the original.
                    o.SyusekiNoSave = o.SyusekiNo
                    LIST.Add(o)
                Next
            End Using
        End Sub

        Public Function FindData(ByVal JidoId As String) As JD_BASE
            ' 児童IDが空(児童のいない枠など)は空の行(空の ID は検索条件にならないため)
            If String.IsNullOrEmpty(JidoId) Then Return New JD_BASE
            Return Find({"JidoId"}, JidoId)
        End Function

        ''' <summary>学級の児童（名簿順）</summary>
        Public Function FindList(ByVal ClassId As String) As List(Of JD_BASE)
            ' Matches on the loaded class (ClassIdJido) and sorts again by MeiboNo in memory.
            Return FindAll({"ClassIdJido"}, ClassId).OrderBy(Function(j) j.MeiboNo).ToList
        End Function

        ''' <summary>座席 1～MaxIti に着いている児童（座席順）。MaxIti が 0 なら座席に着いていない児童（名簿順）</summary>
        Public Function FindListZaseki(ByVal ClassId As String, ByVal MaxIti As Integer) As List(Of JD_BASE)
            ' MaxIti 0 selects unseated children (ZasekiIti ≤ 0); otherwise seats 1 to MaxIti,
            ' e.g. MaxIti 30 leaves out seat 31. OrderBy is stable, so equal seat values keep
            ' name-list order.
            Return FindList(ClassId).Where(Function(j) If(MaxIti = 0, j.ZasekiIti <= 0, j.ZasekiIti > 0 AndAlso j.ZasekiIti <= MaxIti)).OrderBy(Function(j) j.ZasekiIti).ToList
        End Function

        ''' <summary>座席 ZasekiIti の児童（いなければ空の行）</summary>
        Public Function FindDataZaseki(ByVal ClassId As String, ByVal ZasekiIti As Integer) As JD_BASE
            Return Find({"ClassIdJido", "ZasekiIti"}, ClassId, ZasekiIti)
        End Function

        ''' <summary>
        ''' 同じ児童・学級の行を置き換える（無ければ追加）。
        ''' </summary>
        Public Overrides Sub SetData(ByVal x As JD_BASE)
            ' The match uses child and class; an x with a blank JidoId never matches, so it is
            ' always added as new.
            Dim o As JD_BASE = LIST.FirstOrDefault(Function(j) j.JidoId = x.JidoId AndAlso j.ClassIdJido = x.ClassIdJido AndAlso x.JidoId <> "")
            If o Is Nothing Then
                x.AddFlg = 1
                LIST.Add(x)
            ElseIf Not Object.ReferenceEquals(o, x) Then
                LIST(LIST.IndexOf(o)) = x
            End If
            ' Additions are marked modified as well.
            x.ModFlg = 1
        End Sub

        ''' <summary>
        ''' 児童（D_JIDO）と学級の所属（D_JIDO_CLASS）を書き戻す。JidoId の無い児童には
        ''' 先生ID＋連番の JidoId を付ける。DelFlg=1 の児童はこの学級から外し、本籍学級なら児童も消す。
        ''' </summary>
        Public Sub updateD_JIDO(ByVal TC_INFO As Object)
            For Each o As JD_BASE In LIST.ToArray
                If o.DelFlg <> 1 AndAlso String.IsNullOrEmpty(o.JidoId) Then
                    ' New children get the teacher's id plus a number; with no TC_INFO the prefix
                    ' is empty.
                    o.JidoId = NewJidoId(If(TC_INFO Is Nothing, "", CStr(TC_INFO.TeacherId)))
                    ' A new child with no home class takes the class it was entered in as home.
                    If String.IsNullOrEmpty(o.ClassId) Then o.ClassId = o.ClassIdJido
                End If
                If o.DelFlg = 1 Then
                    ' The child record is deleted only when the removed membership is the home
                    ' class. Otherwise only the membership row goes, in updateD_JIDO_CLASS.
                    If o.ClassId = o.ClassIdJido Then Exec(DB, "DELETE FROM D_JIDO WHERE JidoId = @p0", o.JidoId)
                Else
                    ' INSERT OR REPLACE rewrites the whole D_JIDO row from the properties listed
                    ' in C_JIDO.
                    Exec(DB, InsertSql("D_JIDO", JD_BASE.C_JIDO), JD_BASE.C_JIDO.Select(Function(c) CallByName(o, c, CallType.Get)).ToArray)
                End If
            Next
            ' Memberships are written after every child row, including deletions.
            updateD_JIDO_CLASS()
        End Sub

        ''' <summary>
        ''' 学級の所属（D_JIDO_CLASS）だけを書き戻す。DelFlg=1 の行は消して LIST から除く。
        ''' </summary>
        Public Sub updateD_JIDO_CLASS()
            For Each o As JD_BASE In LIST.ToArray
                If o.DelFlg = 1 Then
                    ' In small-class mode the membership key is ClassId, because after the swap
                    ' ClassIdJido holds the home class.
                    Exec(DB, "DELETE FROM D_JIDO_CLASS WHERE JidoId = @p0 AND ClassIdJido = @p1", o.JidoId, If(少人数, o.ClassId, o.ClassIdJido))
                    ' Removing here is possible because the loop walks a copy taken by ToArray.
                    LIST.Remove(o)
                ElseIf Not String.IsNullOrEmpty(o.JidoId) Then
                    ' In small-class mode the ClassIdJido column is written from ClassId (the
                    ' small class).
                    Exec(DB, InsertSql("D_JIDO_CLASS", JD_BASE.C_JIDO_CLASS), JD_BASE.C_JIDO_CLASS.Select(Function(c) If(少人数 AndAlso c = "ClassIdJido", o.ClassId, CallByName(o, c, CallType.Get))).ToArray)
                    ' Written rows are cleared of their add/modify marks.
                    o.AddFlg = 0
                    o.ModFlg = 0
                End If
            Next
        End Sub

        Private Function NewJidoId(ByVal TeacherId As String) As String
            Dim n As Integer = 1
            ' Takes one past the largest numeric suffix after the teacher prefix. For example,
            ' prefix T01 with T0100003 and T0100012 on file gives 13. Suffixes that are not
            ' numbers are ignored.
            Using dt As DataTable = Fill(DB, "SELECT JidoId FROM D_JIDO WHERE JidoId LIKE @p0", TeacherId & "%")
                For Each dr As DataRow In dt.Rows
                    Dim v As Integer
                    If Integer.TryParse(dr(0).ToString.Substring(TeacherId.Length), v) AndAlso v >= n Then n = v + 1
                Next
            End Using
            ' Numbers already handed out in LIST are skipped too; the number is padded to at least
            ' five digits.
            Do While LIST.Any(Function(j) j.JidoId = TeacherId & n.ToString("00000"))
                n += 1
            Loop
            Return TeacherId & n.ToString("00000")
        End Function

        Friend Shared Function InsertSql(ByVal strTable As String, ByVal cols As String()) As String
            ' Example: ("T", {"A", "B"}) gives "INSERT OR REPLACE INTO T (A, B) VALUES (@p0,
            ' @p1)".
            Return "INSERT OR REPLACE INTO " & strTable & " (" & String.Join(", ", cols) & ") VALUES (" & String.Join(", ", cols.Select(Function(c, i) "@p" & i.ToString)) & ")"
        End Function
    End Class

    ''' <summary>
    ''' 全校の児童（管理番号の引き継ぎに使う）。
    ''' </summary>
    Public Class LIST_JD_MANAGEMENT
        Inherits LIST_JD_BASE
        Public Sub New(ByVal DB As ComLib.DB.clsDB)
            ' Reads every child's home-class row across the school.
            MyBase.New(DB)
        End Sub
    End Class

    ''' <summary>
    ''' 学級（M_CLASS の1行）。
    ''' </summary>
    Partial Public Class CL_INFO
    End Class

    ''' <summary>
    ''' 学級の一覧（M_CLASS）。
    ''' </summary>
    Public Class LIST_CL_INFO
        Inherits LIST_JD(Of CL_INFO)

        Public Sub New()
            ' Table, key and column names come from CL_INFO; its properties must match those
            ' column names for CallByName.
            MyBase.New(CL_INFO.C_TABLE, CL_INFO.C_KEYS, CL_INFO.C_COLUMNS)
        End Sub

        ''' <summary>全学級（All=False なら先生 TeacherId の学級だけ）</summary>
        Public Sub New(ByVal DB As ComLib.DB.clsDB, ByVal All As Boolean, Optional ByVal TeacherId As String = "")
            Me.New()
            Me.DB = DB
            ' An empty TeacherId loads every class, just as All does.
            If All OrElse String.IsNullOrEmpty(TeacherId) Then
                ' "0 = 0" is a condition that always holds, so that ORDER BY still follows the
                ' WHERE that Load builds.
                Load("0 = 0 ORDER BY Nen, ClassNo, Kumi")
            Else
                Load("TeacherId = @p0 ORDER BY Nen, ClassNo, Kumi", TeacherId)
            End If
        End Sub

        ''' <summary>先生 TeacherId の学級</summary>
        Public Sub New(ByVal DB As ComLib.DB.clsDB, ByVal TeacherId As String)
            Me.New(DB, False, TeacherId)
        End Sub

        Public Function FindData(ByVal ClassId As String) As CL_INFO
            Return Find({"ClassId"}, ClassId)
        End Function

        ''' <summary>学級を書き戻す（Data を渡せばその学級だけ）。先生IDの無い学級には先生IDを入れる。</summary>
        Public Sub updateM_CLASS(ByVal TC_INFO As Object, Optional ByVal Data As CL_INFO = Nothing)
            ' Data is merged into LIST first, so it also takes part in the teacher-id fill below.
            If Data IsNot Nothing Then SetData(Data)
            For Each c As CL_INFO In LIST
                ' Classes without a teacher id take TC_INFO's; with no TC_INFO they stay empty.
                If String.IsNullOrEmpty(c.TeacherId) AndAlso TC_INFO IsNot Nothing Then c.TeacherId = TC_INFO.TeacherId
            Next
            If Data Is Nothing Then
                ' 外した組（DelFlg = 1）も消さずに書く（Save は DelFlg = 1 の行を消す）
                For Each c As CL_INFO In LIST
                    Exec(DB, LIST_JD_BASE.InsertSql(CL_INFO.C_TABLE, CL_INFO.C_COLUMNS), CL_INFO.C_COLUMNS.Select(Function(n) CallByName(c, n, CallType.Get)).ToArray)
                Next
            ElseIf Data.DelFlg = 1 AndAlso (String.IsNullOrEmpty(Data.ClassId) OrElse Data.ClassId Like "TmpClassId*") Then
                ' まだ書いていない組を外したままなら書かない（書いた組は外しても DelFlg = 1 で名前ごと残す）
                Exit Sub
            Else
                ' 学級IDの無い学級や少人数クラスの設定で作った仮の学級（TmpClassId…）には本当の学級IDを付ける
                If String.IsNullOrEmpty(Data.ClassId) OrElse Data.ClassId Like "TmpClassId*" Then
                    ' A class with no year takes the current year from the global setting.
                    If Data.Nendo = 0 Then Data.Nendo = ComShare.GL.clsGlobal.G_Nendo
                    ' The id is M, the four-digit year, two digits each of Nen, SubjectCd and
                    ' ClassNo; e.g. Nen 3, SubjectCd 0 and ClassNo 2 end in 030002.
                    Dim strBase As String = "M" & Data.Nendo.ToString("0000") & Data.Nen.ToString("00") & Data.SubjectCd.ToString("00") & Data.ClassNo.ToString("00")
                    Data.ClassId = strBase
                    Dim n As Integer = 1
                    ' If the id is taken, _1, _2, … is appended to the base until a free id is
                    ' found.
                    Do While CInt(Fill(DB, "SELECT COUNT(*) FROM M_CLASS WHERE ClassId = @p0", Data.ClassId).Rows(0)(0)) > 0
                        Data.ClassId = strBase & "_" & n.ToString
                        n += 1
                    Loop
                End If
                ' Only Data is written in this branch; the rest of LIST is not.
                Exec(DB, LIST_JD_BASE.InsertSql(CL_INFO.C_TABLE, CL_INFO.C_COLUMNS), CL_INFO.C_COLUMNS.Select(Function(c) CallByName(Data, c, CallType.Get)).ToArray)
            End If
        End Sub
    End Class

    ''' <summary>
    ''' 見守りノートの投稿（D_MIMAMORI の1行と、児童・学級の表示用の値）。
    ''' </summary>
    Partial Public Class JD_MIMAMORI
        ''' <summary>
        ''' Filled from the joins in SelectAll, not from D_MIMAMORI itself.
        ''' </summary>
        Public Property JidoNm As String = ""
        Public Property Nen As Integer = 0
        Public Property Kumi As String = ""

        ''' <summary>タグ RenNo（1～10）が付いているか（TagFlag の RenNo 文字目が "1"）</summary>
        Public Function GetTagOnOff(ByVal RenNo As Integer) As Boolean
            ' Example: TagFlag "0100000000" with RenNo 2 gives True. A RenNo of 0 or past the
            ' flag's length gives False.
            Return RenNo >= 1 AndAlso TagFlag.Length >= RenNo AndAlso TagFlag.Substring(RenNo - 1, 1) = "1"
        End Function

        ''' <summary>TagFlag を書き戻す</summary>
        Public Sub UpdateTags(ByVal DB As ComLib.DB.clsDB)
            Exec(DB, "UPDATE D_MIMAMORI SET TagFlag = @p0 WHERE TokoNo = @p1", TagFlag, TokoNo)
        End Sub

        ''' <summary>投稿日が同じか</summary>
        Public Function IsSameTokobi(ByVal x As JD_MIMAMORI) As Boolean
            ' Compares year, month and day separately; Nothing gives False.
            Return x IsNot Nothing AndAlso TokoNen = x.TokoNen AndAlso TokoTuki = x.TokoTuki AndAlso TokoHi = x.TokoHi
        End Function

        ''' <summary>投稿日（区切り用、例 "2024年4月1日"）</summary>
        Public ReadOnly Property TokobiString1 As String
            Get
                Return String.Format("{0}年{1}月{2}日", TokoNen, TokoTuki, TokoHi)
            End Get
        End Property

        ''' <summary>投稿日（項目用、例 "4/1"）</summary>
        Public ReadOnly Property TokobiString2 As String
            Get
                Return String.Format("{0}/{1}", TokoTuki, TokoHi)
            End Get
        End Property
    End Class

    ''' <summary>
    ''' 見守りノート（D_MIMAMORI、新しい順）。
    ''' </summary>
    Public Class LIST_JD_MIMAMORI
        Inherits LIST_JD(Of JD_MIMAMORI)

        ''' <summary>SelectAll の絞り方</summary>
        Public Enum 検索モード
            ''' <summary>全投稿</summary>
            全件
            ''' <summary>学級 Value の児童の投稿</summary>
            クラス
            ''' <summary>児童 Value の投稿</summary>
            児童
            ''' <summary>児童 Value の投稿（タグで絞る）</summary>
            直接指定
            ''' <summary>学級 Value の児童の投稿（タグは見ない）</summary>
            自動
            ''' <summary>タグの絞り込みだけ（全件と同じ。045 の一覧はこれで最後の投稿 No を覚える）</summary>
            Tag指定 = 全件
        End Enum

        Public Sub New()
            MyBase.New(JD_MIMAMORI.C_TABLE, JD_MIMAMORI.C_KEYS, JD_MIMAMORI.C_COLUMNS)
        End Sub

        Public Sub New(ByVal DB As ComLib.DB.clsDB)
            Me.New()
            Me.DB = DB
        End Sub

        ''' <summary>
        ''' 投稿を読み込む（新しい順）。Filter に True があれば、そのタグ（添字+1 = RenNo）のどれかが付いた投稿だけ。
        ''' </summary>
        Public Sub SelectAll(ByVal Mode As 検索モード, ByVal Filter As Boolean(), ByVal Value As String)
            ' Left joins keep posts whose child or home class is missing, with empty name, year
            ' and class.
            Dim sql As String = "SELECT M.*, J.Name AS JidoNm, K.Nen, K.Kumi FROM D_MIMAMORI M " &
                                "LEFT JOIN D_JIDO J ON J.JidoId = M.JidoId LEFT JOIN M_CLASS K ON K.ClassId = J.ClassId WHERE "
            Select Case Mode
                Case 検索モード.クラス, 検索モード.自動
                    ' Matches any membership row in class Value, not only the home class.
                    sql &= "M.JidoId IN (SELECT JidoId FROM D_JIDO_CLASS WHERE ClassIdJido = @p0)"
                Case 検索モード.児童, 検索モード.直接指定
                    sql &= "M.JidoId = @p0"
                Case Else
                    ' Value は表示範囲：15桁の日付キー(yyyyMMdd0000000)ならその日以降、ほかの値は前回の最終 TokoNo 以降、空は全件
                    If Value IsNot Nothing AndAlso Value.Length = 15 Then
                        ' The post date becomes a yyyyMMdd number and is compared with the first 8
                        ' characters of Value.
                        sql &= "(M.TokoNen * 10000 + M.TokoTuki * 100 + M.TokoHi) >= CAST(substr(@p0, 1, 8) AS INTEGER)"
                    ElseIf Not String.IsNullOrEmpty(Value) Then
                        sql &= "M.TokoNo >= CAST(@p0 AS INTEGER)"
                    Else
                        ' This condition always holds but still references @p0, because a
                        ' parameter is always passed.
                        sql &= "@p0 IS NOT NULL OR 0 = 0"
                    End If
            End Select
            LIST = New List(Of JD_MIMAMORI)
            ' Value is passed as "" when Nothing, so @p0 always has a value; the newest post comes
            ' first.
            Using dt As DataTable = Fill(DB, sql & " ORDER BY M.TokoNo DESC", If(Value, ""))
                For Each dr As DataRow In dt.Rows
                    Dim o As New JD_MIMAMORI
                    SetRow(o, dr)
                    ' Tag filtering applies in every mode except 自動, and only when at least one
                    ' tag is selected.
                    If Mode <> 検索モード.自動 AndAlso Filter IsNot Nothing AndAlso Filter.Contains(True) Then
                        ' A post is kept when it carries any selected tag, e.g. Filter with index
                        ' 1 True keeps posts whose second flag character is "1".
                        If Not Enumerable.Range(0, Filter.Length).Any(Function(i) Filter(i) AndAlso o.GetTagOnOff(i + 1)) Then Continue For
                    End If
                    LIST.Add(o)
                Next
            End Using
        End Sub

        ''' <summary>
        ''' 今日の日付で投稿する（TokoNo は最大+1）。
        ''' </summary>
        Public Sub Toko(ByVal TeacherNm As String, ByVal Icon As String, ByVal JidoId As String, ByVal Comment As String)
            Dim n As Integer = 1
            Using dt As DataTable = Fill(DB, "SELECT MAX(TokoNo) FROM D_MIMAMORI")
                ' An empty table returns NULL for MAX, so the first post gets number 1.
                If dt.Rows.Count > 0 AndAlso dt.Rows(0)(0) IsNot DBNull.Value Then n = CInt(dt.Rows(0)(0)) + 1
            End Using
            Dim o As New JD_MIMAMORI With {.TokoNo = n, .TeacherNm = TeacherNm, .Icon = If(Icon, ""), .JidoId = JidoId, .Comment = Comment,
                                           .TokoNen = Date.Today.Year, .TokoTuki = Date.Today.Month, .TokoHi = Date.Today.Day, .TagFlag = "0000000000"}
            Exec(DB, LIST_JD_BASE.InsertSql(JD_MIMAMORI.C_TABLE, JD_MIMAMORI.C_COLUMNS), JD_MIMAMORI.C_COLUMNS.Select(Function(c) CallByName(o, c, CallType.Get)).ToArray)
            ' Inserting at the front keeps the list newest-first without reading it again.
            LIST.Insert(0, o)
        End Sub

        ''' <summary>投稿を消す</summary>
        Public Sub Delete(ByVal x As JD_MIMAMORI)
            ' The row is deleted by TokoNo and x is removed from LIST, so both stay in step.
            Exec(DB, "DELETE FROM D_MIMAMORI WHERE TokoNo = @p0", x.TokoNo)
            LIST.Remove(x)
        End Sub
    End Class

End Namespace
