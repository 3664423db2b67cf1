Imports ComClass
Imports ComTeacher
Imports ComShare

''' <summary>
''' 得点入力集計表（D01）のヘッダー情報
''' </summary>
Public Class TokutenHeaderInfo
    Inherits HeaderBaseInfo

    ''' <summary>
    ''' Four extra header fields. ReadHeader parses them back by position, so adding one means
    ''' changing GetHeaderInfo and ReadHeader together.
    ''' </summary>
    Public Property SubjectCd As Integer                                                 '//教科コード
    Public Property TestCd As Integer                                                    '//テストコード
    ''' <summary>
    ''' AddData and 得点設定 treat 1 as numeric entry for the 補助簿 column (0 to Manten). Any other value
    ''' means A/B/C grades.
    ''' </summary>
    Public Property NyuryokuKbn As Integer                                               '//入力区分
    Public Property Manten As Integer                                                    '//満点

    Public Sub New(ByVal CL As CL, ByVal prmGaki As Integer)
        MyBase.New(データ区分_得点入力, CL, prmGaki)
    End Sub

    ''' <summary>
    ''' Form used for reading: ReadHeader fills the fields afterwards.
    ''' </summary>
    Public Sub New()
    End Sub

    ''' <summary>ヘッダーの値（基本の後に 教科、テストコード、入力区分、満点）</summary>
    Public Overloads Function GetHeaderInfo() As List(Of String)
        Return MyBase.GetHeaderInfo(New Object() {SubjectCd, TestCd, NyuryokuKbn, Manten})
    End Function

    ''' <summary>ヘッダーを読む（GetHeaderInfo と同じ順）</summary>
    Public Shadows Sub ReadHeader(ByVal xls As ComControl.ComExcelEx)
        ' Indexes 0 to 3 are the values after the base fields, in GetHeaderInfo order. The list
        ' must hold at least four entries, and Integer.Parse throws FormatException on a
        ' non-numeric value.
        Dim strValue As List(Of String) = MyBase.ReadHeader(xls)
        SubjectCd = Integer.Parse(strValue(0))
        TestCd = Integer.Parse(strValue(1))
        NyuryokuKbn = Integer.Parse(strValue(2))
        Manten = Integer.Parse(strValue(3))
    End Sub
End Class

''' <summary>
''' 得点入力集計表の列の目印（1行目に "単元コード,補助簿,入力順,観点コード,配点,言語,連番"）
''' </summary>
Public Class TokutenDataInfo
    ''' <summary>
    ''' Neither Read nor the constructors set this. AddData puts it into each error entry.
    ''' </summary>
    Public Property SheetName As String = String.Empty
    ''' <summary>
    ''' Set only by a successful Read. The constructors leave it 0 because Write takes the column as
    ''' a parameter.
    ''' </summary>
    Public Property Col As Integer = 0
    Public Property TangenCd As String = String.Empty
    ''' <summary>
    ''' Tells the two column kinds apart. Score columns fill Nyujun, KantenCd and Haiten, 補助簿
    ''' columns fill RenNo, and the unused ones stay 0.
    ''' </summary>
    Public Property Hojobo As Boolean = False
    Public Property Nyujun As Integer = 0
    Public Property KantenCd As Integer = 0
    Public Property Haiten As Integer = 0
    Public Property Gengo As Integer = 0
    Public Property RenNo As Integer = 0

    Public Sub New()
    End Sub

    ''' <summary>得点の列</summary>
    Public Sub New(ByVal TAN As TC_TANGEN, ByVal KAN As TC_KANTEN)
        TangenCd = TAN.TangenCd
        Gengo = TAN.Gengo
        Nyujun = KAN.Nyujun
        KantenCd = KAN.KantenCd
        Haiten = KAN.Haiten
    End Sub

    ''' <summary>補助簿（態度）の列</summary>
    Public Sub New(ByVal TAN As TC_TANGEN, ByVal intRenNo As Integer)
        TangenCd = TAN.TangenCd
        Gengo = TAN.Gengo
        Hojobo = True
        RenNo = intRenNo
    End Sub

    Public Sub Write(ByVal xls As ComControl.ComExcel, ByVal intCol As Integer)
        ' Seven comma-separated fields in the order Read expects. For example, a score column for
        ' unit T01 with Nyujun 2, KantenCd 3, Haiten 10 and Gengo 0 becomes "T01,0,2,3,10,0,0".
        ' TangenCd must not contain a comma, or Read would split it into extra fields and shift
        ' every later value.
        xls.SetValue(1, intCol, String.Join(",", {TangenCd, If(Hojobo, "1", "0"), Nyujun.ToString, KantenCd.ToString, Haiten.ToString, Gengo.ToString, RenNo.ToString}))
    End Sub

    ''' <summary>目印の無い列は False</summary>
    Public Function Read(ByVal xls As ComControl.ComExcelEx, ByVal intCol As Integer) As Boolean
        ' Row 1 holds the marker. A blank cell means the column carries no data, so the caller can
        ' skip it.
        Dim str As String = CStr(xls.CellEx(1, intCol))
        If String.IsNullOrEmpty(str) Then Return False
        Dim ary As String() = str.Split(","c)
        ' Fewer than seven fields returns False before any property is changed. Fields beyond the
        ' seventh are ignored.
        If ary.Length < 7 Then Return False
        TangenCd = ary(0)
        ' Only the exact text "1" counts as 補助簿.
        Hojobo = (ary(1) = "1")
        ' Integer.Parse throws on a non-numeric field, so a seven-field marker with bad numbers
        ' raises instead of returning False. Properties assigned before the failure keep their new
        ' values.
        Nyujun = Integer.Parse(ary(2))
        KantenCd = Integer.Parse(ary(3))
        Haiten = Integer.Parse(ary(4))
        Gengo = Integer.Parse(ary(5))
        RenNo = Integer.Parse(ary(6))
        ' Set last, only after every field has parsed.
        Col = intCol
        Return True
    End Function
End Class

''' <summary>
''' 読み込んだ1セル（児童・列）
''' </summary>
Public Class TokutenInfo
    Public Property JidoId As String = String.Empty
    Public Property Data As TokutenDataInfo
    ''' <summary>
    ''' Starts at -1, meaning no score. It stays -1 for blank cells and 欠, and Check欠席 resets absent
    ''' children to -1.
    ''' </summary>
    Public Property Tokuten As Integer = -1
    ''' <summary>
    ''' 1 when this cell held 欠, or after Check欠席 when any score cell of the same unit did;
    ''' otherwise 0.
    ''' </summary>
    Public Property Ketsu As Integer = 0
    Public Property Hyoka As String = String.Empty
End Class

''' <summary>
''' 得点入力集計表の読込値（単元コードごと、児童の値の一覧）
''' </summary>
Public Class TokutenTangenDic
    Inherits Dictionary(Of String, List(Of TokutenInfo))

    ''' <summary>
    ''' Both use the same key as the dictionary itself and keep the unit and header from the first
    ''' AddData call for that key. 得点設定 reads them back per key.
    ''' </summary>
    Private ReadOnly _Tangen As New Dictionary(Of String, TC_TANGEN)
    Private ReadOnly _Head As New Dictionary(Of String, TokutenHeaderInfo)

    ''' <summary>
    ''' 列の各児童のセルを読んで検査する（得点：0～配点の整数か「欠」、補助簿：入力区分1なら0～満点、それ以外はA～C）。
    ''' 誤りは {シート名, 行, 列, メッセージ} で lstError へ。
    ''' </summary>
    Public Sub AddData(ByVal xls As ComControl.ComExcelEx, ByVal TCN As TCN, ByVal head As TokutenHeaderInfo, ByVal data As TokutenDataInfo,
                       ByVal TAN As TC_TANGEN, ByVal JidoList As List(Of JidoInfo), ByVal lstError As List(Of Object()))
        ' The key joins term, subject and unit: Gaki 1, SubjectCd 3 and TangenCd "T01" give
        ' "1_3_T01". All columns of one unit therefore gather in one list.
        Dim strKey As String = head.Gaki & "_" & head.SubjectCd & "_" & TAN.TangenCd
        ' On a repeated key the first TAN and head stay; later ones are not stored.
        If Not Me.ContainsKey(strKey) Then
            Me.Add(strKey, New List(Of TokutenInfo))
            _Tangen.Add(strKey, TAN)
            _Head.Add(strKey, head)
        End If
        ' One TokutenInfo per child is added for every column, blank cells included, so each call
        ' grows the list by JidoList.Count.
        For Each JD As JidoInfo In JidoList
            Dim strValue As String = CStr(xls.CellEx(JD.Row, data.Col))
            Dim info As New TokutenInfo With {.JidoId = JD.DAT.JidoId, .Data = data}
            ' Column letters for the error entry; the row is the child's sheet row.
            Dim strCell As String = clsUtil.ExlC1toA(data.Col)
            If Not String.IsNullOrEmpty(strValue) Then
                If data.Hojobo Then
                    If head.NyuryokuKbn <> 1 Then
                        ' Upper-casing accepts a, b and c. An invalid value is still stored in
                        ' Hyoka; only the error list marks it.
                        info.Hyoka = strValue.ToUpper
                        If info.Hyoka <> "A" AndAlso info.Hyoka <> "B" AndAlso info.Hyoka <> "C" Then
                            lstError.Add(New Object() {data.SheetName, JD.Row, strCell, "A、B、Cのいずれかを入力してください。"})
                        End If
                    ElseIf Not Integer.TryParse(strValue, info.Tokuten) OrElse info.Tokuten < 0 OrElse info.Tokuten > head.Manten Then
                        ' Numeric 補助簿 entry, allowed range 0 to the header's Manten.
                        ' Integer.TryParse stores 0 in Tokuten when parsing fails, so an invalid
                        ' cell carries 0, not -1.
                        lstError.Add(New Object() {data.SheetName, JD.Row, strCell, "０以上" & head.Manten.ToString & "以下の整数を入力してください。"})
                    End If
                ElseIf strValue = "欠" Then
                    ' 欠 is checked before parsing, so Tokuten stays -1.
                    info.Ketsu = 1
                ElseIf Not Integer.TryParse(strValue, info.Tokuten) OrElse info.Tokuten < 0 OrElse info.Tokuten > data.Haiten Then
                    ' The range comes from this column's Haiten: Haiten 10 accepts 0 to 10 and
                    ' rejects 11, -1 or 7.5.
                    lstError.Add(New Object() {data.SheetName, JD.Row, strCell, "0以上、配点以下の整数か「欠」を入力してください。"})
                End If
            End If
            ' Added whether or not an error was recorded; the error list is the only place a bad
            ' value is flagged.
            Me(strKey).Add(info)
        Next
    End Sub

    ''' <summary>
    ''' 単元のどこかの観点が「欠」の児童は、その単元の全観点を欠にする（得点は無し）
    ''' </summary>
    Public Sub Check欠席()
        For Each lst As List(Of TokutenInfo) In Me.Values
            ' Per unit list, collects every child with 欠 in any score column. 補助簿 rows are left
            ' out of both the test and the update.
            Dim ketsu = lst.Where(Function(x) Not x.Data.Hojobo AndAlso x.Ketsu = 1).Select(Function(x) x.JidoId).Distinct.ToList
            ' A child with 欠 in 観点 1 and 8 in 観点 2 ends with both rows at Ketsu 1 and Tokuten -1,
            ' so partial scores are dropped. This only reaches the stored records if it runs
            ' before 得点設定.
            For Each info In lst.Where(Function(x) Not x.Data.Hojobo AndAlso ketsu.Contains(x.JidoId))
                info.Ketsu = 1
                info.Tokuten = -1
            Next
        Next
    End Sub

    ''' <summary>
    ''' 読んだ値を CL の得点（D_TOKUTEN）と補助簿（D_TOKUTEN_HOJO）へ設定する
    ''' </summary>
    Public Sub 得点設定(ByVal CL As CL)
        ' Each key's stored TAN and head supply term, subject, unit and status; the per-child
        ' values come from the TokutenInfo entries.
        For Each strKey As String In Me.Keys
            Dim TAN As TC_TANGEN = _Tangen(strKey)
            Dim head As TokutenHeaderInfo = _Head(strKey)
            For Each info As TokutenInfo In Me(strKey)
                If info.Data.Hojobo Then
                    ' The record is found by term, child, subject, unit and RenNo. Every key field
                    ' is then assigned again before SetData, so the saved keys match these values.
                    Dim JD As JD_TOKUTEN_HOJO = CL.L_JD_TOKUTEN_HOJO.FindData(head.Gaki, info.JidoId, head.SubjectCd, TAN.TangenCd, info.Data.RenNo)
                    JD.JidoId = info.JidoId
                    JD.Gaki = head.Gaki
                    JD.SubjectCd = head.SubjectCd
                    JD.TangenCd = TAN.TangenCd
                    JD.RenNo = info.Data.RenNo
                    '態度は得点入力（051・054）と同じく 主体的に学習に取り組む態度（13・51）の記録
                    JD.PKantenCd = 13
                    JD.CKantenCd = 51
                    ' Only the field for the header's input kind is written; the other keeps
                    ' whatever FindData returned.
                    If head.NyuryokuKbn <> 1 Then
                        JD.Hyoka = info.Hyoka
                    Else
                        JD.Tokuten = info.Tokuten
                    End If
                    CL.L_JD_TOKUTEN_HOJO.SetData(JD)
                Else
                    ' Score records are also keyed by the unit's Status, Nyujun and KantenCd.
                    ' Tokuten -1 and Ketsu pass through unchanged, so blanks and absences are
                    ' stored as read.
                    Dim JD As JD_TEST = CL.L_JD_TEST.FindData(head.Gaki, info.JidoId, head.SubjectCd, TAN.TangenCd, TAN.Status, info.Data.Nyujun, info.Data.KantenCd)
                    JD.JidoId = info.JidoId
                    JD.Gaki = head.Gaki
                    JD.SubjectCd = head.SubjectCd
                    JD.TangenCd = TAN.TangenCd
                    JD.Status = TAN.Status
                    JD.Nyujun = info.Data.Nyujun
                    JD.KantenCd = info.Data.KantenCd
                    JD.Tokuten = info.Tokuten
                    JD.Ketsu = info.Ketsu
                    CL.L_JD_TEST.SetData(JD)
                End If
            Next
        Next
    End Sub
End Class

''' <summary>
''' 得点入力集計表の1列の情報
''' </summary>
Public Class ColInfo
    ''' <summary>
    ''' Several names share a value: 単元観点 and 点数 are 0, 合計 and 印字 are 1, 態度 and 補助簿 are 2. They are
    ''' aliases, and a comparison cannot tell them apart.
    ''' </summary>
    Public Enum Enum列種類
        単元観点 = 0
        点数 = 0
        合計 = 1
        印字 = 1
        態度 = 2
        補助簿 = 2
        到達率 = 3
    End Enum

    Public Property ColIndex As Integer = 0
    Public Property StartIndex As Integer = 0
    Public Property ColSpan As Integer = 0
    Public Property ColType As Enum列種類 = Enum列種類.単元観点
    Public Property Break As Boolean = False
    Public Property RightLine As Boolean = False
    Public Property TC_TANGEN As TC_TANGEN = Nothing
    Public Property TC_KANTEN As TC_KANTEN = Nothing
    Public Property SY_KANTEN As ComSys.SY_KANTEN = Nothing
    Public Property TC_HOJOBO As TC_TANGEN_HOJO = Nothing
End Class

''' <summary>
''' 単元と、その単元の観点（並べた順）・補助簿
''' </summary>
Public Class TangenInfoEx
    Public Property TC_TANGEN As TC_TANGEN
    Public Property TC_HOJOBO As TC_TANGEN_HOJO
    Public Property TC_KANTEN As New List(Of TC_KANTEN)

    Public Sub New(ByVal TAN As TC_TANGEN, ByVal HOJ As TC_TANGEN_HOJO)
        TC_TANGEN = TAN
        TC_HOJOBO = HOJ
    End Sub

    ''' <summary>単元の列数（観点＋合計＋補助簿があれば態度）</summary>
    Public ReadOnly Property ColCount As Integer
        Get
            ' Kanten columns, one total column, and a 態度 column only when a 補助簿 exists. Three
            ' kantens give 5 with 補助簿 and 4 without.
            Return TC_KANTEN.Count + 1 + If(TC_HOJOBO Is Nothing, 0, 1)
        End Get
    End Property
End Class

''' <summary>
''' 観点と、その観点を持つ単元
''' </summary>
Public Class KantenInfoEx
    Public Property SY_KANTEN As ComSys.SY_KANTEN
    Public Property TC_TANGEN As New List(Of TC_TANGEN)
End Class

''' <summary>
''' 入力規則（シート番号 → 規則の一覧）
''' </summary>
Public Class ValidationDic
    Inherits Dictionary(Of Integer, List(Of ValidationInfo))

    Public Overloads Sub Add(ByVal intSheetNo As Integer, ByVal info As ValidationInfo)
        ' Creates the sheet's list on first use, so callers add rules one at a time without
        ' checking the key.
        If Not Me.ContainsKey(intSheetNo) Then MyBase.Add(intSheetNo, New List(Of ValidationInfo))
        Me(intSheetNo).Add(info)
    End Sub
End Class

''' <summary>
''' 1セルの入力規則
''' </summary>
Public Class ValidationInfo
    ''' <summary>
    ''' Members without a value take the previous one plus 1. Haiten and 得点 are 0, Hyouka_ABC and 評価
    ''' 1, Hyotei 2, up to Check 6, Tokuten and 補助簿数値 7, and All 8. Aliases match the same Case.
    ''' </summary>
    Public Enum EnumValidationType
        Haiten
        得点 = Haiten
        Hyouka_ABC
        評価 = Hyouka_ABC
        Hyotei
        Seikatu
        Length
        TokubetuKatudo
        Check
        Tokuten
        補助簿数値 = Tokuten
        All
    End Enum

    Public Enum EnumHyoka
        ''' <summary>
        ''' Each value equals its number of grades; ABC is 3.
        ''' </summary>
        ABC = 3
        ABCD = 4
        ABCDE = 5
    End Enum

    Public Property ValidationType As EnumValidationType
    Public Property Row As Integer
    Public Property Col As Integer
    Public Property Haiten As Integer
    Public Property HyokaDankai As Integer
    Public Property HyoteiDankai As Integer
    Public Property MaxLength As Integer
    Public Property Seikatu As String = String.Empty
    Public Property TokubetuKatudo As String = String.Empty

    ''' <summary>
    ''' value は種類により 配点・満点（得点/補助簿数値）、評価段階（評価）、評定段階（評定）、文字数（Length）、
    ''' 記号の並び（Seikatu、"A,B"）、選択肢（TokubetuKatudo）
    ''' </summary>
    Public Sub New(ByVal prmType As EnumValidationType, ByVal intRow As Integer, ByVal intCol As Integer, Optional ByVal value As Object = Nothing)
        ValidationType = prmType
        Row = intRow
        Col = intCol
        ' Only the property matching the type is filled. Check and All keep nothing, and other
        ' types ignore value. When value is omitted, CInt(Nothing) gives 0.
        Select Case prmType
            Case EnumValidationType.Haiten, EnumValidationType.Tokuten
                Haiten = CInt(value)
            Case EnumValidationType.Hyouka_ABC
                HyokaDankai = CInt(value)
            Case EnumValidationType.Hyotei
                HyoteiDankai = CInt(value)
            Case EnumValidationType.Length
                MaxLength = CInt(value)
            Case EnumValidationType.Seikatu
                Seikatu = CStr(value)
            Case EnumValidationType.TokubetuKatudo
                TokubetuKatudo = CStr(value)
        End Select
    End Sub
End Class
