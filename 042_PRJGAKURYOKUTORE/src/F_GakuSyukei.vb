' Shows a class's scores from the 学力調査トレーニング tests in a FarPoint spread grid, with one row per
' student and one column per viewpoint or total, and prints or exports that grid to Excel.
' MakeupColList first builds ColList, the ordered column descriptors: optional 総合 columns, then
' each enabled subject's viewpoint columns followed by its total column, each with full marks and
' a class or year average. CreateSortList then walks ColList once per student to build SortList,
' and SortJido orders SortList by the key chosen in cmbSort and cmbKanten. ProcSearch lays out the
' sheet, tags each data column with its KantenInfo, and calls SetSubjectKanten and SetJidoInfo to
' fill the headers and the student rows. The control handlers rerun only the parts of this chain
' that their setting affects, and they use _LoadFlag to ignore events raised by their own
' programmatic changes.
Imports System.Text
Imports ComDB
Imports ComClass
Imports ComSys
Imports ComTangen
Imports ComTeacher
Imports ComShare.CS
Imports ComShare.CS.clsCst
Imports ComShare.GL.clsGlobal
Imports ComShare.MS.clsMsg
Imports ComShare.clsUtil
Imports FarPoint.Win.Spread
Imports FarPoint.Win.Spread.Model
Imports JalvoRia.ExcelCreator

''' <summary>
''' The column layout is kept in the sheet itself: row ROW_Subject of each data column holds that
''' column's KantenInfo in Tag, and the header fill, the row fill and the Excel export all read it
''' back from there.
''' </summary>
Public Class F_GakuSyukei
    Inherits ComControl.ComHimaFormC

    '----------------------------------------------------------------------
    ' プロパティ
    '----------------------------------------------------------------------
    Public Property L_FX_TANGEN_GAKUTORE As LIST_FX_TANGEN_GAKUTORE = Nothing
    ''' <summary>
    ''' These lists are read from ModuleInitialize onward, where L_FX_GAKUTORE_SUBJECT.FindData
    ''' already runs, so they must be assigned before the form initialises.
    ''' </summary>
    Public Property L_FX_SYOSETSUMON_GAKUTORE As LIST_FX_SYOSETSUMON_GAKUTORE = Nothing
    Public Property L_FX_GAKUTORE_SUBJECT As LIST_FX_GAKUTORE_SUBJECT = Nothing

    '----------------------------------------------------------------------
    ' メンバー
    '----------------------------------------------------------------------

    ' 年単位の得点（LIST）
    Dim NEN_JD_TOKUTEN_SYO As LIST_JD_TOKUTEN_SYO = Nothing
    ''' <summary>
    ''' Year-wide score lists loaded in ModuleInitialize. MakeupColList uses them instead of the
    ''' class lists under C_CL when cmbAvg is at index 1 (学年), so averages can switch between class
    ''' and year without a reload.
    ''' </summary>
    Dim NEN_JD_GAKUTORE As LIST_JD_GAKUTORE = Nothing

    ' 表示順リスト
    Dim SortList As List(Of JIDO_SORT) = Nothing

    ' 表示する教科一覧
    Dim SubjectList As List(Of Integer) = Nothing

    ' 表示順列リスト
    Dim ColList As List(Of KantenInfo) = Nothing

    '----------------------------------------------------------------------
    ' 定数
    '----------------------------------------------------------------------

    Private ReadOnly FIXED_ROWS As Integer = 4      ' 固定行数
    ''' <summary>
    ''' Student rows start at FIXED_ROWS and score columns at FIXED_COLS. ProcSearch sizes the sheet
    ''' to SortList.Count + FIXED_ROWS rows, so 30 students give 34 rows, with the students in rows
    ''' 4 to 33.
    ''' </summary>
    Private ReadOnly FIXED_COLS As Integer = 2      ' 固定列数

    ''' <summary>
    ''' Header row indices, which must stay below FIXED_ROWS because student rows begin there and
    ''' ProcSearch clears everything from FIXED_ROWS down.
    ''' </summary>
    Private ReadOnly ROW_Subject As Integer = 0     ' 教科行インデックス
    Private ReadOnly ROW_Kanten As Integer = 1      ' 観点行インデックス
    Private ReadOnly ROW_Haiten As Integer = 2      ' 配点行インデックス
    Private ReadOnly ROW_Average As Integer = 3     ' 平均点行インデックス

    ''' <summary>
    ''' Indices of the two fixed columns; COL_Name + 1 equals FIXED_COLS, which is the first score
    ''' column that ProcSearch colours blue.
    ''' </summary>
    Private ReadOnly COL_MeiboNo As Integer = 0     ' 出席番号列インデックス
    Private ReadOnly COL_Name As Integer = 1        ' 氏名列インデックス

    Private ReadOnly CLR_HED As Color = Color_強調ベース_2             ' ヘッダー背景色
    Private ReadOnly CLR_ALT As Color = Color_通常ベース_2             ' 交互行背景色
    Private ReadOnly CLR_SYO As Color = Color.FromArgb(225, 225, 225)   ' 小計行背景色

    ' EXCELファイル
    Private ReadOnly EXL_TMP_FILE As String = "学力調査トレーニング得点集計表.xlsx"
    ''' <summary>
    ''' Both names are passed to ExcelSaveFileDialog. ProcExcel prefixes the save name with grade
    ''' and class, so Nen 5 and Kumi 2 suggest 5年2組_ followed by this name.
    ''' </summary>
    Private ReadOnly EXL_SAVE_FILE As String = "学力調査トレーニング得点集計表.xlsx"

    Private Const PAGE_BREAK_COLUMN_A3 As Integer = 59
    Private Const PAGE_BREAK_COLUMN_A4 As Integer = 39
    Private Const PAGE_BREAK_COLUMN_B4 As Integer = 51
    Private Const PAGE_BREAK_COLUMN_B5 As Integer = 35
    Private Const PRINT_LEFT_MARGIN As Integer = 56         '左印刷マージン
    Private Const PRINT_TOP_MARGIN As Integer = 40          '上印刷マージン

    '----------------------------------------------------------------------
    ' 出力単位に割付けられる教科情報クラス
    '----------------------------------------------------------------------
    Public Class JIDO_SUBJECT

        ''' <summary>
        ''' One student's scores in one subject, built in CreateSortList. KantenCd and Tokuten are
        ''' parallel lists in ColList order, and TokutenGokei is the subject total. TokutenGokei is
        ''' -1, with Ketsu = 1, when the student is marked absent.
        ''' </summary>
        Public Property SubjectCd As Integer                    ' 教科コード
        Public Property TokutenGokei As Integer                 ' 総合得点
        Public Property KantenCd As List(Of Integer)            ' 観点コードリスト
        Public Property Tokuten As List(Of Integer)             ' 観点ごと得点
        Public Property Ketsu As Integer                        ' 欠時

        ''' <summary>
        ''' Finds a viewpoint's score through the parallel lists. With KantenCd {3, 5} and Tokuten
        ''' {8, 6}, GetTokuten(5) finds position 1 and returns 6. GetTokuten(7) returns -1 because
        ''' IndexOf gives -1.
        ''' </summary>
        Public Function GetTokuten(prmKantenCd As Integer) As Integer
            Const cst_KANTEN_NONE As Integer = -1
            Dim Pos As Integer = KantenCd.IndexOf(prmKantenCd)
            If Pos = cst_KANTEN_NONE Then
                Return -1
            Else
                Return Tokuten(Pos)
            End If
        End Function

    End Class

    '----------------------------------------------------------------------
    ' 表示順ソート情報クラス
    '----------------------------------------------------------------------
    Public Class JIDO_SORT

        ''' <summary>
        ''' One student row: identity from C_CL.L_JD_BASE, four subject slots filled in ColList
        ''' order, and the three 総合 values. SortValue reads its keys from here and SetJidoInfo
        ''' writes the sheet cells from it.
        ''' </summary>
        Public Property JidoId As String        ' 児童ID
        Public Property MeiboNo As Integer      ' 出席番号
        Public Property Name As String          ' 氏名
        Public Property SubjectData As JIDO_SUBJECT()
        ''' <summary>
        ''' Kanten1 and Kanten2 come from GetKanten(11, 0) and GetKanten(12, 0) in CreateSortList.
        ''' SetJidoInfo chooses between them by comparing GetPKanten of the column's code with 11.
        ''' </summary>
        Public Property Kanten1 As Integer      ' 観点得点（総合観点１）
        Public Property Kanten2 As Integer      ' 観点得点（総合観点２）
        Public Property AllTokuten As Integer   ' 総合総計

        '***************************************************************************************************
        '機能      : 児童の教科情報取得処理
        '返り値    : 教科情報（該当なしの場合は Nothing）
        '機能説明  :
        '引数      : intSubjectCd : 教科コード
        '***************************************************************************************************
        Public Function GetJidoSubject(intSubjectCd As Integer) As JIDO_SUBJECT
            ' Linear scan over the slots that skips unfilled ones. It returns Nothing when no slot
            ' carries the code, because a slot is only created when a subject's first viewpoint
            ' column is met in ColList.
            For Each ItemList As JIDO_SUBJECT In SubjectData
                If ItemList IsNot Nothing AndAlso ItemList.SubjectCd = intSubjectCd Then
                    Return ItemList
                End If
            Next
            Return Nothing
        End Function

    End Class

    '----------------------------------------------------------------------
    ' 表示順整列列情報クラス
    '----------------------------------------------------------------------
    Public Class KantenInfo

        ''' <summary>
        ''' 総合観点 and 総合総評 are the cross-subject columns, and 観点 and 総評 are the per-subject viewpoint
        ''' and total columns. The type decides how SetSubjectKanten labels a column and where
        ''' SetJidoInfo takes its value from.
        ''' </summary>
        Public Enum Enumデータ種別
            総合観点             ' 総合観点
            総合総評             ' 総合総評
            観点                 ' 観点
            総評                 ' 総評
        End Enum

        Public Property DataType As Enumデータ種別
        Public Property SY_SUBJECT As SY_SUBJECT = Nothing  ' 教科マスター
        Public Property KantenCd As Integer                 ' 観点コード
        ''' <summary>
        ''' ColSpan and Break are used only on the first column of a group, where SetSubjectKanten
        ''' writes the group label and spans it over ColSpan columns. For example, a subject with
        ''' three viewpoints gets ColSpan 4: three viewpoints plus the total.
        ''' </summary>
        Public Property ColSpan As Integer = 0              ' 教科単位で結合する列数
        Public Property Break As Boolean = False            ' 教科単位で最初の観点フラグ（スパンで整列表示のため）
        ''' <summary>
        ''' Filled by MakeupColList. An Average of -1 marks a viewpoint whose unit status is not 1.
        ''' </summary>
        Public Property Haiten As Integer = 0               ' 満点
        Public Property Average As Integer = 0              ' 平均点

        Public Sub New(prmDataType As Enumデータ種別, prmKantenCd As Integer, prmColSpan As Integer, prmBreak As Boolean)
            Me.DataType = prmDataType       ' データ種別
            Me.KantenCd = prmKantenCd       ' 観点コード
            Me.ColSpan = prmColSpan         ' 教科単位で結合する列数
            Me.Break = prmBreak             ' 教科単位で最初の観点
        End Sub

    End Class

    ''' <summary>
    ''' One entry of cmbKanten. SortValue casts the selected item back to SortItem and uses
    ''' SubjectCd, ValueType and KantenCd to pick the sort key, while ToString supplies the text
    ''' that the combo shows.
    ''' </summary>
    Public Class SortItem

        Public Enum ValueTypes
            総合総計
            総合観点１
            総合観点２
            観点
            総評
        End Enum

        Public Property SubjectCd As Integer
        Public Property ValueType As ValueTypes
        Public Property KantenCd As Integer
        Public Property Text As String

        ''' <summary>
        ''' Constructor for items without a specific viewpoint: KantenCd stays -1 and Text depends
        ''' on the value type. For the two 総合観点 types, Text is the short name KantenRkNm looked up
        ''' under code 1 with the code that GetKanten returns.
        ''' </summary>
        Public Sub New(prmSubjectCd As Integer, prmValueType As ValueTypes)

            Me.SubjectCd = prmSubjectCd
            Me.ValueType = prmValueType
            Me.KantenCd = -1

            Select Case prmValueType
                Case ValueTypes.総合総計
                    Me.Text = "総計"
                Case ValueTypes.総合観点１
                    Me.Text = DBGlobal.G_SY.L_SY_KANTEN.FindData(1, GetKanten(11, 0)).KantenRkNm
                Case ValueTypes.総合観点２
                    Me.Text = DBGlobal.G_SY.L_SY_KANTEN.FindData(1, GetKanten(12, 0)).KantenRkNm
                Case ValueTypes.総評
                    Me.Text = "総計"
            End Select


        End Sub

        ''' <summary>
        ''' Constructor for a subject viewpoint item; SetSortKantenCombo passes the viewpoint code
        ''' and the viewpoint's full name.
        ''' </summary>
        Public Sub New(prmSubjectCd As Integer, prmValueType As ValueTypes, prmKantenCd As Integer, prmText As String)

            Me.SubjectCd = prmSubjectCd
            Me.ValueType = prmValueType
            Me.KantenCd = prmKantenCd
            Me.Text = prmText

        End Sub

        ''' <summary>
        ''' Returning Text is what cmbKanten displays, and it is also what the print header and
        ''' ProcExcel read through cmbKanten.Text.
        ''' </summary>
        Public Overrides Function ToString() As String

            Return Me.Text

        End Function

    End Class

    ''' <summary>
    ''' Switching between attendance order and score order only reorders SortList. Columns and
    ''' values stay the same, so nothing is rebuilt.
    ''' </summary>
    Private Sub rdbOrder1_CheckedChanged(sender As Object, e As EventArgs) Handles rdbOrder1.CheckedChanged
        If _LoadFlag Then Exit Sub
        SortJido()
        ProcSearch(画面表示理由.再表示)
    End Sub

    ''' <summary>
    ''' A change of aggregation unit changes which viewpoints PickupKanten yields per subject.
    ''' ColList is therefore rebuilt, and then SortList, whose per-subject lists follow ColList.
    ''' </summary>
    Private Sub rdbKanten1_CheckedChanged(sender As Object, e As EventArgs) Handles rdbKanten1.CheckedChanged
        If _LoadFlag Then Exit Sub
        MakeupColList()
        CreateSortList()

        ' cmbSort is reset to 総合 with _LoadFlag set, so its own handler does not sort and redraw
        ' first. cmbKanten is then refilled from the new ColList, because its old SortItems may
        ' name viewpoints that no longer exist.
        _LoadFlag = True
        Me.cmbSort.SelectedIndex = 0
        SetSortKantenCombo()
        _LoadFlag = False

        SortJido()
        ProcSearch(画面表示理由.再表示)

    End Sub

    ''' <summary>
    ''' Only toggles the average row and the class/year combo. The averages are already stored in
    ''' ColList, so nothing is recomputed.
    ''' </summary>
    Private Sub chkAvg_CheckedChanged(sender As Object, e As EventArgs) Handles chkAvg.CheckedChanged

        If Me.chkAvg.Checked Then
            Me.cmbAvg.Enabled = True
        Else
            Me.cmbAvg.Enabled = False
        End If
        Me.FpSpread1_Sheet1.Rows(ROW_Average).Visible = Me.chkAvg.Checked

    End Sub

    ''' <summary>
    ''' ColList already holds every enabled subject whether its box is checked or not, so these
    ''' boxes only change SubjectCount and thus whether the 総合 columns exist. CreateSortList ignores
    ''' those columns, so SortList is kept, and ColVisible hides the unchecked subjects during the
    ''' redraw.
    ''' </summary>
    Private Sub chkKanji_CheckedChanged(sender As Object, e As EventArgs) Handles chkSougou.CheckedChanged, chkRika.CheckedChanged, chkSansu.CheckedChanged, chkSyakai.CheckedChanged, chkKokugo.CheckedChanged
        If _LoadFlag Then Exit Sub
        MakeupColList()
        ProcSearch(画面表示理由.再表示)
    End Sub

    ''' <summary>
    ''' Closing saves the aggregation unit as the print default. On a database error the transaction
    ''' is rolled back and the exception propagates out of the close.
    ''' </summary>
    Protected Overrides Function OnCloseButton() As Boolean
        Return SavePrintSetting()
    End Function

    Protected Overrides Sub OnPrintButton()
        ProcPrint()
    End Sub

    Protected Overrides Sub OnExcelButton()
        ProcExcel()
    End Sub

    ''' <summary>
    ''' After class data is reloaded, ColList is rebuilt before SortList because CreateSortList
    ''' walks ColList.
    ''' </summary>
    Protected Overrides Sub OnPostClassDataReload()

        MakeupColList()
        CreateSortList()

    End Sub

    ''' <summary>
    ''' Averages live in the KantenInfo objects, so switching between class and year rebuilds
    ''' ColList and recalculates the grid. SortList and its order are kept.
    ''' </summary>
    Private Sub cmbAvg_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbAvg.SelectedIndexChanged
        If _LoadFlag Then Exit Sub
        MakeupColList()
        ProcSearch(画面表示理由.スプレッド再計算)
    End Sub

    ''' <summary>
    ''' Picking a sort subject implies score order. rdbOrder2 is checked with _LoadFlag set, so any
    ''' CheckedChanged this raises is ignored. cmbKanten is refilled for the subject before sorting
    ''' because SortValue reads its selected item.
    ''' </summary>
    Private Sub cmbSort_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbSort.SelectedIndexChanged
        If _LoadFlag Then Exit Sub
        _LoadFlag = True
        rdbOrder2.Checked = True
        _LoadFlag = False
        SetSortKantenCombo()
        SortJido()
        ProcSearch(画面表示理由.スプレッド再計算)
    End Sub

    ''' <summary>
    ''' Picking a viewpoint likewise forces score order and re-sorts; the combo's items stay
    ''' unchanged.
    ''' </summary>
    Private Sub cmbKanten_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbKanten.SelectedIndexChanged
        If _LoadFlag Then Exit Sub
        _LoadFlag = True
        rdbOrder2.Checked = True
        _LoadFlag = False
        SortJido()
        ProcSearch(画面表示理由.スプレッド再計算)
    End Sub

    '***************************************************************************************************
    '機能      : 印刷ロジック中のヘッダ用文字列設定処理
    '返り値    :
    '機能説明  : 
    '引数      : なし
    '備考      : string.format のフォーマット書式で日本語を使用する場合は日本語文字を{}でくくらない
    '***************************************************************************************************
    ''' <summary>
    ''' 印刷ロジック中のヘッダ用文字列設定を行う
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub ComPrintSettei_RequestHeaderFooterString(sender As Object, e As EventArgs)
        ' Header request from ComPrintSettei, attached only while ProcPrint's dialog is open. It
        ' freezes number and name and narrows the score columns for paper, then builds a FarPoint
        ' header string. In it, /fn, /fz, /cl, /fb, /fu and /fi set font, size, colour, bold,
        ' underline and italic, /p and /pc give page and page count, and /ds the date.
        Dim PS As ComControl.ComPrintSettei = CType(sender, ComControl.ComPrintSettei)

        ' 出席番号と氏名を印刷時固定にしておく
        FpSpread1_Sheet1.FrozenColumnCount = 2

        ' 2列目以降の列幅を印刷に適した大きさにする
        FpSpread1_Sheet1.Columns(2, FpSpread1_Sheet1.ColumnCount - 1).Width = 25

        Dim strNendo As String
        Dim sb As New StringBuilder

        ' Header value {0}. For example, Nen 5 and Kumi 2 give 5 年 2 組, which is 7 characters
        ' long; its length and the paper size choose the padding between header parts.
        strNendo = C_CL.D_CL_INFO.Nen.ToString & " 年 " & C_CL.D_CL_INFO.Kumi & " 組"

        ' Sizes other than B5 give a label under 10 characters the widest padding, and a longer
        ' label narrower padding on A4 and medium padding on other sizes. B5 pads tightly and adds
        ' extra space before the date only when the label is 10 characters or fewer.
        If PS.PaperKind <> 13 Then      'B5以外
            sb.Append("/fn""ＭＳ ゴシック""/fz""14""/cl""0""/fb1/fu0/fi0")
            sb.Append(" 学力調査トレーニング得点集計表")
            sb.Append("/fn""ＭＳ ゴシック""/fz""12""/cl""0""/fb0/fu0/fi0")
            sb.Append("        (/p///pc)")
            sb.Append("/fn""ＭＳ ゴシック""/fz""12""/cl""0""/fb1/fu0/fi0")
            sb.Append("        {0}")
            sb.Append("/fn""ＭＳ ゴシック""/fz""11""/cl""0""/fb1/fu0/fi0")
            If strNendo.Length < 10 Then
                sb.Append("        {1}")
                sb.Append("/fn""ＭＳ ゴシック""/fz""11""/cl""0""/fb0/fu0/fi0")
                sb.Append("              出力日：/ds")
            ElseIf PS.PaperKind = 9 Then    'A4
                sb.Append("  {1}")
                sb.Append("/fn""ＭＳ ゴシック""/fz""11""/cl""0""/fb0/fu0/fi0")
                sb.Append("  出力日：/ds")
            Else
                sb.Append("      {1}")
                sb.Append("/fn""ＭＳ ゴシック""/fz""11""/cl""0""/fb0/fu0/fi0")
                sb.Append("       出力日：/ds")
            End If
        Else                                'B5
            sb.Append("/fn""ＭＳ ゴシック""/fz""14""/cl""0""/fb1/fu0/fi0")
            sb.Append(" 学力調査トレーニング得点集計表")
            sb.Append("/fn""ＭＳ ゴシック""/fz""12""/cl""0""/fb0/fu0/fi0")
            sb.Append(" (/p///pc)")
            sb.Append("/fn""ＭＳ ゴシック""/fz""12""/cl""0""/fb1/fu0/fi0")
            sb.Append("      {0}")
            sb.Append("/fn""ＭＳ ゴシック""/fz""11""/cl""0""/fb1/fu0/fi0")
            sb.Append(" {1}")
            sb.Append("/fn""ＭＳ ゴシック""/fz""11""/cl""0""/fb0/fu0/fi0")
            If strNendo.Length > 10 Then
                sb.Append(" 出力日：/ds")
            Else
                sb.Append("          出力日：/ds")
            End If
        End If

        ' Header value {1}, built the same way as in ProcExcel: 出席番号順, or the cmbSort text in
        ' brackets followed by the cmbKanten text and 順.
        Dim strSort As String = ""
        If rdbOrder1.Checked Then
            strSort = "出席番号順"
        Else
            strSort = "【" & cmbSort.Text & "】" & cmbKanten.Text & "順"
        End If

        ' String.Format fills only {0} and {1}; the FarPoint codes contain no braces, so they pass
        ' through unchanged.
        PS.HeaderString = String.Format(sb.ToString, strNendo, strSort)

    End Sub

    '***************************************************************************************************
    '機能      : 一覧初期化処理
    '返り値    : なし
    '機能説明  :
    '引数      : 
    '***************************************************************************************************
    ''' <summary>
    ''' 一覧初期化処理
    ''' </summary>
    ''' <remarks></remarks>
    Protected Overrides Sub ModuleInitialize()

        ' 児童得点（LIST）の取得など

        Try
            ' Both year-wide lists load on one connection, and Finally closes it even if a load
            ' throws.
            DBGlobal.G_DB.Connect()

            ' 学年の児童の観点得点クラス（LIST）
            NEN_JD_TOKUTEN_SYO = New LIST_JD_TOKUTEN_SYO(DBGlobal.G_DB)
            NEN_JD_GAKUTORE = New LIST_JD_GAKUTORE(DBGlobal.G_DB)

        Finally
            DBGlobal.G_DB.DisConnect(True)
        End Try

        '----------------------------------------
        Dim TcPrintDefault As TC_PRINT_DEFAULT
        ' S01 holds the value written by SetPrintDefault: 2 selects rdbKanten2, and anything else
        ' selects rdbKanten1.
        TcPrintDefault = DBGlobal.G_TC.L_TC_PRINT_DEFAULT.FindData(Me.Name)

        If TcPrintDefault.S01 = "2" Then
            rdbKanten2.Checked = True
        Else
            rdbKanten1.Checked = True
        End If

        ' Starts with the four subjects in a fixed order. MakeupColList later rebuilds SubjectList
        ' in the same order from the enabled boxes, which keeps cmbSort item k matched with
        ' SubjectList(k - 1).
        SubjectList = New List(Of Integer)
        SubjectList.Add(CInt(教科コード.国語.ToID()))
        SubjectList.Add(CInt(教科コード.社会.ToID()))
        SubjectList.Add(CInt(教科コード.算数.ToID()))
        SubjectList.Add(CInt(教科コード.理科.ToID()))

        ' 平均点
        Me.cmbAvg.Items.Clear()
        Me.cmbAvg.Items.Add("学級")
        Me.cmbAvg.Items.Add("学年")
        Me.cmbAvg.SelectedIndex = 0

        ' 教科表示のコンボボックスも前もって作っておく
        _LoadFlag = True
        Dim SUBJECT_G As FX_GAKUTORE_SUBJECT
        ' Walks backward so that RemoveAt(I) never shifts an entry not yet visited. A subject is
        ' dropped, and its box cleared and disabled, when KantenCdA is Nothing or both KantenCdA
        ' and KantenCdB are empty. AndAlso binds tighter than OrElse, so the Nothing test stands
        ' alone.
        For I As Integer = SubjectList.Count - 1 To 0 Step -1

            SUBJECT_G = L_FX_GAKUTORE_SUBJECT.FindData(SubjectList(I))
            If SUBJECT_G.KantenCdA Is Nothing OrElse SUBJECT_G.KantenCdA.Count = 0 AndAlso SUBJECT_G.KantenCdB.Count = 0 Then
                ' SubjectList holds integers while the Case labels are ToID() values, so the code
                ' is matched as a string.
                Select Case SubjectList(I).ToString
                    Case 教科コード.国語.ToID()
                        Me.chkKokugo.Checked = False
                        Me.chkKokugo.Enabled = False
                    Case 教科コード.社会.ToID()
                        Me.chkSyakai.Checked = False
                        Me.chkSyakai.Enabled = False
                    Case 教科コード.算数.ToID()
                        Me.chkSansu.Checked = False
                        Me.chkSansu.Enabled = False
                    Case 教科コード.理科.ToID()
                        Me.chkRika.Checked = False
                        Me.chkRika.Enabled = False
                End Select
                SubjectList.RemoveAt(I)
            End If

        Next

        ' cmbSort gets 総合 at index 0 and then one name per remaining subject in SubjectList order.
        ' _LoadFlag keeps its handler from running before ColList exists.
        Me.cmbSort.Items.Clear()
        Me.cmbSort.Items.Add("総合")

        Dim SY_S As SY_SUBJECT
        For Each SubjectCd As Integer In SubjectList

            SY_S = DBGlobal.G_SY.L_SY_SUBJECT.FindData(SubjectCd)
            Me.cmbSort.Items.Add(SY_S.SubjectNm)

        Next
        Me.cmbSort.SelectedIndex = 0
        _LoadFlag = False

        ' The order is required: ColList comes first, then SortList, which is built from ColList,
        ' then cmbKanten, which is also read from ColList. SortValue needs a cmbKanten selection
        ' before any score-order sort.
        MakeupColList()

        ' 表示順整列の作成
        CreateSortList()

        SetSortKantenCombo()

        ' アクティブ表示
        Me.FpSpread1.FocusRenderer = New DefaultFocusIndicatorRenderer(1)

    End Sub

    '***************************************************************************************************
    '機能      : 画面出力用項目の作成処理
    '返り値    : 
    '機能説明  :
    '引数      : 
    '***************************************************************************************************
    ''' <summary>
    ''' 画面出力用項目の作成処理
    ''' </summary>
    ''' <param name="Reason"></param>
    ''' <remarks></remarks>
    Protected Overrides Sub ProcSearch(Reason As 画面表示理由, ByVal ParamArray params() As Object)

        '----------------------------------------
        ' スプレッド行設定
        FpSpread1_Sheet1.RowCount = SortList.Count + FIXED_ROWS
        '----------------------------------------

        FpSpread1_Sheet1.Columns(FIXED_COLS, FpSpread1_Sheet1.ColumnCount - 1).Visible = True

        '----------------------------------------
        ' タグエリアの初期化
        For C As Integer = FIXED_COLS To FpSpread1_Sheet1.ColumnCount - 1
            ' Tag, span and label of every data column are cleared before the new layout is
            ' written, so columns beyond a shorter ColList keep no stale KantenInfo. ProcExcel
            ' stops at the first Nothing tag.
            FpSpread1_Sheet1.Cells(ROW_Subject, C).Tag = Nothing
            FpSpread1_Sheet1.Cells(ROW_Subject, C).ColumnSpan = 1
            FpSpread1_Sheet1.Cells(ROW_Subject, C).Value = Nothing
        Next
        '----------------------------------------

        ' ColListに設定した後の列の非表示の設定
        FpSpread1_Sheet1.Columns(ColList.Count + FIXED_COLS, FpSpread1_Sheet1.ColumnCount - 1).Visible = False

        '----------------------------------------
        ' 明細行背景色変更　２行ごと色を変える
        FpSpread1_Sheet1.AlternatingRows(1).BackColor = Color_Alternate

        ' Freezing keeps the four header rows and the number and name columns in view while
        ' scrolling. The print handler changes the frozen columns, and ProcPrint sets them back.
        FpSpread1_Sheet1.FrozenRowCount = FIXED_ROWS    ' 上部固定行数
        FpSpread1_Sheet1.FrozenColumnCount = FIXED_COLS ' 左側固定列数


        ' Tags are written in ColList order from FIXED_COLS, so sheet column Col holds ColList(Col
        ' - FIXED_COLS). With five entries, columns 2 to 6 are tagged and column 7 onward was
        ' hidden just above.
        Dim intCol As Integer = FIXED_COLS

        For Each objColList As KantenInfo In ColList
            FpSpread1_Sheet1.Cells(ROW_Subject, intCol).Tag = objColList
            intCol += 1
        Next

        ' Only student rows get the fixed height; the header rows keep the heights they already
        ' have.
        FpSpread1_Sheet1.Rows(FIXED_ROWS, FpSpread1_Sheet1.RowCount - 1).Height = 17  '行の高さを決める

        '----------------------------------------
        ' 罫線をリセットしてから行う
        ' 初期化
        FpSpread1_Sheet1.Cells(FIXED_ROWS, 0, FpSpread1_Sheet1.RowCount - 1, FpSpread1_Sheet1.ColumnCount - 1).ResetBorder()
        ' Student rows are reset as one block so that nothing remains from an earlier layout. The
        ' number and name columns are then set black, and the score columns blue and centred;
        ' SetJidoInfo recolours the cells by column type.
        FpSpread1_Sheet1.Cells(FIXED_ROWS, 0, FpSpread1_Sheet1.RowCount - 1, FpSpread1_Sheet1.ColumnCount - 1).Locked = True ' ロック
        FpSpread1_Sheet1.Cells(FIXED_ROWS, 0, FpSpread1_Sheet1.RowCount - 1, FpSpread1_Sheet1.ColumnCount - 1).TabStop = False
        FpSpread1_Sheet1.Cells(FIXED_ROWS, 0, FpSpread1_Sheet1.RowCount - 1, FpSpread1_Sheet1.ColumnCount - 1).Value = String.Empty ' 値をクリア
        ' 色設定
        FpSpread1_Sheet1.Cells(FIXED_ROWS, 0, FpSpread1_Sheet1.RowCount - 1, COL_Name).ForeColor = Color.Black
        ' 横位置設定
        FpSpread1_Sheet1.Cells(FIXED_ROWS, COL_MeiboNo, FpSpread1_Sheet1.RowCount - 1, COL_MeiboNo).HorizontalAlignment = CellHorizontalAlignment.Center   ' 出席番号
        FpSpread1_Sheet1.Cells(FIXED_ROWS, COL_Name, FpSpread1_Sheet1.RowCount - 1, COL_Name).HorizontalAlignment = CellHorizontalAlignment.Left    ' 氏名
        FpSpread1_Sheet1.Cells(FIXED_ROWS, COL_Name + 1, FpSpread1_Sheet1.RowCount - 1, FpSpread1_Sheet1.ColumnCount - 1).ForeColor = Color.Blue
        FpSpread1_Sheet1.Cells(FIXED_ROWS, COL_Name + 1, FpSpread1_Sheet1.RowCount - 1, FpSpread1_Sheet1.ColumnCount - 1).HorizontalAlignment = CellHorizontalAlignment.Center

        FpSpread1_Sheet1.Cells(FIXED_ROWS, 0, FpSpread1_Sheet1.RowCount - 1, FpSpread1_Sheet1.ColumnCount - 1).VerticalAlignment = CellVerticalAlignment.Center

        ' The label follows cmbAvg, giving 学級平均 or 学年平均, with a three-space indent that ProcExcel
        ' trims when copying.
        FpSpread1_Sheet1.Cells(ROW_Average, 0).Value = "   " & Me.cmbAvg.Text & "平均"

        ' Must run before SetJidoInfo: it sets the subject columns' visibility, and SetJidoInfo
        ' skips hidden columns.
        SetSubjectKanten()

        ' 児童情報をセットする
        SetJidoInfo()

        ' The active cell moves to the first score cell only when the reason is not 再表示, so a
        ' plain redisplay keeps the user's position.
        If Not Reason = 画面表示理由.再表示 Then
            '最初の1回は設定する
            FpSpread1.CustomSetActiveCell(FIXED_ROWS, 2)
        End If
    End Sub

    '***************************************************************************************************
    '機能      : 表示順整列リスト初期化処理
    '返り値    : なし
    '機能説明  :
    '引数      : 
    '***************************************************************************************************
    ''' <summary>
    ''' 表示順整列リスト初期化処理
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub CreateSortList()

        '----------------------------------------
        ' 列の初期化
        SortList = New List(Of JIDO_SORT)
        '----------------------------------------

        ' 児童分について
        For Each JD As JD_BASE In C_CL.L_JD_BASE.LIST

            ' Each student in C_CL.L_JD_BASE gets one JIDO_SORT, in list order; SortJido reorders
            ' them later.
            Dim JidoSort As New JIDO_SORT
            JidoSort.JidoId = JD.JidoId
            JidoSort.MeiboNo = JD.MeiboNo
            JidoSort.Name = JD.Name

            ' Four subject slots, filled in ColList order as each subject's first viewpoint column
            ' is reached.
            JidoSort.SubjectData = {Nothing, Nothing, Nothing, Nothing}

            ' The 総合 values are read independently of ColList, so they exist even when the 総合
            ' columns are not shown.
            JidoSort.Kanten1 = C_CL.L_JD_TOKUTEN_SYO.GetKantenTokuten(L_FX_TANGEN_GAKUTORE, JD.JidoId, GetKanten(11, 0))
            JidoSort.Kanten2 = C_CL.L_JD_TOKUTEN_SYO.GetKantenTokuten(L_FX_TANGEN_GAKUTORE, JD.JidoId, GetKanten(12, 0))
            JidoSort.AllTokuten = C_CL.L_JD_GAKUTORE.GetAllSubject(C_TCN, L_FX_TANGEN_GAKUTORE, JD.JidoId)


            Dim SubjectNo As Integer = 0
            Dim SubjectInfo As JIDO_SUBJECT = Nothing

            ' ColList lists each subject's viewpoint columns followed by its 総評 column. A Break
            ' column opens a new JIDO_SUBJECT, later viewpoint columns append to it, and the 総評
            ' column sets its total; 総合 columns are passed over.
            For Each KantenInfo As KantenInfo In ColList
                If KantenInfo.DataType = KantenInfo.Enumデータ種別.観点 Then
                    If KantenInfo.Break Then
                        SubjectInfo = New JIDO_SUBJECT
                        SubjectInfo.SubjectCd = KantenInfo.SY_SUBJECT.SubjectCd
                        SubjectInfo.KantenCd = New List(Of Integer)
                        SubjectInfo.Tokuten = New List(Of Integer)

                        JidoSort.SubjectData(SubjectNo) = SubjectInfo
                        SubjectNo += 1
                    End If

                    Dim T_G As FX_TANGEN_GAKUTORE
                    ' The subject's unit for the current year and grade is looked up for each
                    ' column, and the unit's status in C_TCN decides whether the stored score is
                    ' kept.
                    T_G = L_FX_TANGEN_GAKUTORE.FindData(G_Nendo, G_Nen, KantenInfo.SY_SUBJECT.SubjectCd)
                    Dim TC_SG As TC_SYOSETSU_GAKUTORE = C_TCN.L_TC_SYOSETSU_GAKUTORE.FindData(KantenInfo.SY_SUBJECT.SubjectCd, T_G.TangenCd)

                    Dim Tokuten As Integer = C_CL.L_JD_TOKUTEN_SYO.GetKantenTokuten(JidoSort.JidoId, KantenInfo.SY_SUBJECT.SubjectCd, T_G.TangenCd, KantenInfo.KantenCd)
                    ' A unit whose status is not 1 gets -1 for every viewpoint, the same value
                    ' GetTokuten returns for a viewpoint that is missing.
                    If TC_SG.Status <> 1 Then
                        Tokuten = -1
                    End If
                    SubjectInfo.KantenCd.Add(KantenInfo.KantenCd)
                    SubjectInfo.Tokuten.Add(Tokuten)
                ElseIf KantenInfo.DataType = KantenInfo.Enumデータ種別.総評 Then
                    Dim TotalInfo As JD_RESULT = C_CL.L_JD_GAKUTORE.GetSubjectTotal(C_TCN, L_FX_TANGEN_GAKUTORE, JidoSort.JidoId, KantenInfo.SY_SUBJECT.SubjectCd)
                    ' A Ketsu of 1 stores -1 as the total and keeps Ketsu = 1. SortValue turns
                    ' that into -1 and SetJidoInfo shows 欠.
                    If Not TotalInfo.Ketsu = 1 Then
                        SubjectInfo.TokutenGokei = TotalInfo.Tokuten
                        SubjectInfo.Ketsu = 0
                    Else
                        SubjectInfo.TokutenGokei = -1
                        SubjectInfo.Ketsu = 1
                    End If
                End If
            Next
            SortList.Add(JidoSort)

        Next

    End Sub

    '***************************************************************************************************
    '機能      : 表示順のソート処理
    '返り値    : なし
    '機能説明  : バブルソートでソートする
    '引数      : 
    '***************************************************************************************************
    ''' <summary>
    ''' 表示順のソート処理
    ''' </summary>
    ''' <remarks>
    ''' バブルソートでソートする
    ''' </remarks>
    Private Sub SortJido()
        For I As Integer = 0 To SortList.Count - 2
            For J As Integer = I + 1 To SortList.Count - 1
                ' Both entries are reread on each inner step, because a swap has already replaced
                ' the entry at I.
                Dim v1 As JIDO_SORT = SortList(I)
                Dim v2 As JIDO_SORT = SortList(J)
                If rdbOrder1.Checked Then
                    If SortValue(v1) > SortValue(v2) Then
                        SortList(I) = v2
                        SortList(J) = v1
                    End If
                Else
                    If SortValue(v1) < SortValue(v2) Then
                        SortList(I) = v2
                        SortList(J) = v1
                    ElseIf SortValue(v1) = SortValue(v2) Then
                        If v1.MeiboNo > v2.MeiboNo Then
                            SortList(I) = v2
                            SortList(J) = v1
                        End If
                    End If
                End If
            Next
        Next
    End Sub

    '***************************************************************************************************
    '機能      : 表示順の並び計算用の得点値を返します
    '返り値    : 並び順の得点値
    '機能説明  : 
    '引数      : JidoSort(I/ )  : 並び順に値を返す児童のソート情報
    '***************************************************************************************************
    ''' <summary>
    ''' 表示順の並び計算用の得点値を返す
    ''' </summary>
    ''' <param name="JidoSort">並び順に値を返す児童のソート情報</param>
    ''' <returns>並び順の得点値</returns>
    ''' <remarks></remarks>
    Private Function SortValue(JidoSort As JIDO_SORT) As Integer
        '----------------------------------------
        ' 初期値
        Dim Value As Integer = 0
        '----------------------------------------

        If rdbOrder1.Checked Then

            Value = JidoSort.MeiboNo

        Else

            ' The key comes from the SortItem selected in cmbKanten, so SetSortKantenCombo must
            ' have filled the combo and selected an item before any score-order sort.
            Dim SI As SortItem = CType(Me.cmbKanten.SelectedItem, SortItem)

            ' SubjectCd 9 is the code SetSortKantenCombo gives every 総合 item; those keys are read
            ' straight from the JIDO_SORT fields.
            If SI.SubjectCd = 9 Then
                Select Case SI.ValueType
                    Case SortItem.ValueTypes.総合総計
                        Value = JidoSort.AllTokuten
                    Case SortItem.ValueTypes.総合観点１
                        Value = JidoSort.Kanten1
                    Case SortItem.ValueTypes.総合観点２
                        Value = JidoSort.Kanten2
                End Select
            Else


                ' A subject key looks up the student's JIDO_SUBJECT. An absence (Ketsu = 1) gives
                ' -1, which places the student after every non-negative score in the descending
                ' order.
                Dim JS As JIDO_SUBJECT = JidoSort.GetJidoSubject(SI.SubjectCd)

                If JS.Ketsu = 1 Then
                    Value = -1
                Else
                    Select Case SI.ValueType
                        Case SortItem.ValueTypes.総評
                            Value = JS.TokutenGokei
                        Case SortItem.ValueTypes.観点
                            ' GetTokuten returns -1 for a viewpoint absent from the student's
                            ' list, and CreateSortList stores -1 under units whose status is not
                            ' 1, so such students also sort last.
                            Dim KantenTokuten As Integer = JS.GetTokuten(SI.KantenCd)
                            Value = KantenTokuten
                    End Select
                End If
            End If

        End If

        ' When no case matches, the key stays 0.
        Return Value

    End Function

    '***************************************************************************************************
    '機能      : 教科観点設定処理
    '返り値    : なし
    '機能説明  : 児童一覧(FpSpread1_Sheet1)に教科と観点をセットする
    '引数      : なし
    '***************************************************************************************************
    ''' <summary>
    ''' 教科観点設定処理
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub SetSubjectKanten()

        ' 教科行
        For Col As Integer = FIXED_COLS To FpSpread1_Sheet1.ColumnCount - 1
            ' Each tagged column is labelled from its KantenInfo; columns without a tag, past the
            ' end of ColList, are skipped.
            Dim ColData As KantenInfo = CType(FpSpread1_Sheet1.Cells(ROW_Subject, Col).Tag, KantenInfo)
            If ColData Is Nothing Then Continue For
            Select Case ColData.DataType
                Case KantenInfo.Enumデータ種別.総合観点, KantenInfo.Enumデータ種別.総合総評
                    ' Only a group's first column writes the group label and spans it across the
                    ' group. The group's other columns keep the Nothing value set in ProcSearch
                    ' beneath the span.
                    If ColData.Break Then
                        FpSpread1_Sheet1.Cells(ROW_Subject, Col).Value = "総合"
                        FpSpread1_Sheet1.Cells(ROW_Subject, Col).ColumnSpan = ColData.ColSpan
                    End If
                    If ColData.DataType = KantenInfo.Enumデータ種別.総合観点 Then
                        ' The viewpoint row receives the SY_KANTEN object that FindData returns:
                        ' it is looked up under code 1 for 総合 columns and under the subject code
                        ' for subject columns.
                        FpSpread1_Sheet1.Cells(ROW_Kanten, Col).Value = DBGlobal.G_SY.L_SY_KANTEN.FindData(1, ColData.KantenCd)
                        FpSpread1_Sheet1.Cells(ROW_Average, Col).Value = gfncEmptyCnvInt(ColData.Average)
                    Else
                        FpSpread1_Sheet1.Cells(ROW_Kanten, Col).Value = "総計"
                        FpSpread1_Sheet1.Cells(ROW_Average, Col).Value = gfncEmptyCnvInt(ColData.Average)
                        ' A right border after every total column separates the groups in the
                        ' student rows.
                        FpSpread1.CustomCellSetLineOnly(FIXED_ROWS, Col, FpSpread1_Sheet1.RowCount - 1, Col, Color.Black, 1, False, False, True, False)       ' 小計欄罫線 縦の罫線(右)

                    End If
                    FpSpread1_Sheet1.Cells(ROW_Haiten, Col).Value = gfncEmptyCnvInt(ColData.Haiten)
                Case KantenInfo.Enumデータ種別.観点
                    If ColData.Break Then
                        FpSpread1_Sheet1.Cells(ROW_Subject, Col).Value = ColData.SY_SUBJECT.SubjectNm
                        FpSpread1_Sheet1.Cells(ROW_Subject, Col).ColumnSpan = ColData.ColSpan
                    End If
                    FpSpread1_Sheet1.Cells(ROW_Kanten, Col).Value = DBGlobal.G_SY.L_SY_KANTEN.FindData(ColData.SY_SUBJECT.SubjectCd, ColData.KantenCd)
                    FpSpread1_Sheet1.Cells(ROW_Haiten, Col).Value = gfncEmptyCnvInt(ColData.Haiten)
                    FpSpread1_Sheet1.Cells(ROW_Average, Col).Value = gfncEmptyCnvInt(ColData.Average)

                    ' Subject columns take their visibility from the subject's box here; the 総合
                    ' columns get theirs in SetJidoInfo.
                    FpSpread1_Sheet1.Columns(Col).Visible = ColVisible(ColData.SY_SUBJECT.SubjectCd)
                Case KantenInfo.Enumデータ種別.総評
                    FpSpread1_Sheet1.Cells(ROW_Kanten, Col).Value = "総計"
                    FpSpread1_Sheet1.Cells(ROW_Haiten, Col).Value = gfncEmptyCnvInt(ColData.Haiten)
                    FpSpread1_Sheet1.Cells(ROW_Average, Col).Value = gfncEmptyCnvInt(ColData.Average)
                    FpSpread1_Sheet1.Columns(Col).Visible = ColVisible(ColData.SY_SUBJECT.SubjectCd)
                    FpSpread1.CustomCellSetLineOnly(FIXED_ROWS, Col, FpSpread1_Sheet1.RowCount - 1, Col, Color.Black, 1, False, False, True, False)       ' 小計欄罫線 縦の罫線(右)

            End Select
        Next

        '-------------------------------------------------------------------------
        FpSpread1.CustomCellSetLineOnly(FIXED_ROWS, FIXED_COLS - 1, FpSpread1_Sheet1.RowCount - 1, FIXED_COLS - 1, Color.Black, 1, False, False, True, False)      ' 氏名列罫線 縦の罫線(右)
        '-------------------------------------------------------------------------

    End Sub

    ''' <summary>
    ''' Maps a subject code to its box. Any code other than 国語, 社会 and 算数 falls through to chkRika.
    ''' </summary>
    Private Function ColVisible(intSubjectCd As Integer) As Boolean
        Select Case intSubjectCd.ToString
            Case 教科コード.国語.ToID() : Return chkKokugo.Checked
            Case 教科コード.社会.ToID() : Return chkSyakai.Checked
            Case 教科コード.算数.ToID() : Return chkSansu.Checked
        End Select
        Return chkRika.Checked
    End Function

    Private Sub SetJidoInfo()

        ' Rows are written in SortList order directly below the header rows, so the sheet's order
        ' is the sort order.
        Dim Row As Integer = FIXED_ROWS

        '-----------------------------------------------------------------------------------
        ' 児童ごとの得点をセット

        For Each JidoSort As JIDO_SORT In SortList

            ' 氏名情報
            FpSpread1_Sheet1.Cells(Row, COL_MeiboNo).Value = JidoSort.MeiboNo
            FpSpread1_Sheet1.Cells(Row, COL_Name).Value = JidoSort.Name

            '-------------------------------------------------------------------------
            ' 観点

            For Col As Integer = FIXED_COLS To FpSpread1_Sheet1.ColumnCount - 1
                ' Hidden columns are skipped. A visible column always has a tag, because
                ' ProcSearch hides every column past the end of ColList.
                If Not FpSpread1_Sheet1.Columns(Col).Visible Then Continue For
                Dim ColData As KantenInfo = CType(FpSpread1_Sheet1.Cells(ROW_Subject, Col).Tag, KantenInfo)

                Select Case ColData.DataType
                    Case KantenInfo.Enumデータ種別.総合観点
                        ' GetPKanten of the column's code picks one of the two stored 総合観点 values,
                        ' in line with how CreateSortList filled Kanten1 from GetKanten(11, 0).
                        Dim Kanten1_2 As Integer = GetPKanten(ColData.KantenCd)
                        If Kanten1_2 = 11 Then
                            FpSpread1_Sheet1.Cells(Row, Col).Value = gfncEmptyCnvInt(JidoSort.Kanten1)
                        Else
                            FpSpread1_Sheet1.Cells(Row, Col).Value = gfncEmptyCnvInt(JidoSort.Kanten2)
                        End If
                        FpSpread1_Sheet1.Cells(Row, Col).ForeColor = Color.Black
                        ' 総合 visibility follows chkSougou. ProcSearch made all columns visible
                        ' first, so the first student row reaches these columns and sets their
                        ' visibility.
                        FpSpread1_Sheet1.Columns(Col).Visible = chkSougou.Checked
                    Case KantenInfo.Enumデータ種別.総合総評
                        FpSpread1_Sheet1.Cells(Row, Col).Value = gfncEmptyCnvInt(JidoSort.AllTokuten)
                        FpSpread1_Sheet1.Cells(Row, Col).ForeColor = Color.Blue
                        FpSpread1_Sheet1.Columns(Col).Visible = chkSougou.Checked
                    Case KantenInfo.Enumデータ種別.観点
                        ' GetTokuten gives -1 when the student has no entry for the viewpoint;
                        ' like every score, the value passes through gfncEmptyCnvInt.
                        Dim JS As JIDO_SUBJECT = JidoSort.GetJidoSubject(ColData.SY_SUBJECT.SubjectCd)
                        Dim Tokuten As Integer = JS.GetTokuten(ColData.KantenCd)
                        FpSpread1_Sheet1.Cells(Row, Col).Value = gfncEmptyCnvInt(Tokuten)
                        FpSpread1_Sheet1.Cells(Row, Col).ForeColor = Color.Black
                    Case KantenInfo.Enumデータ種別.総評
                        Dim JS As JIDO_SUBJECT = JidoSort.GetJidoSubject(ColData.SY_SUBJECT.SubjectCd)

                        ' An absent student shows 欠 in the subject total instead of a number.
                        If Not JS.Ketsu = 1 Then
                            FpSpread1_Sheet1.Cells(Row, Col).Value = gfncEmptyCnvInt(JS.TokutenGokei)
                        Else
                            FpSpread1_Sheet1.Cells(Row, Col).Value = "欠"
                        End If
                        FpSpread1_Sheet1.Cells(Row, Col).ForeColor = Color.Blue
                End Select

            Next
            '-------------------------------------------------------------------------

            ' 5行ごと罫線(下)
            If (Row - FIXED_ROWS) Mod 5 = 4 OrElse (Row = FpSpread1_Sheet1.RowCount - 1) Then
                ' Bottom border after every fifth student and after the last row. (Row -
                ' FIXED_ROWS) Mod 5 = 4 holds for rows 8, 13, 18 and so on, which are the 5th,
                ' 10th and 15th students.
                FpSpread1.CustomCellSetLineOnly(Row, COL_MeiboNo, Row, FpSpread1_Sheet1.ColumnCount - 1, Color.Black, 1, False, False, False, True)        ' 罫線
            End If
            ' 1行加算
            Row += 1

        Next

        ' 最後に縦の罫線
        FpSpread1.CustomCellSetLineOnly(FIXED_ROWS, COL_Name, FpSpread1_Sheet1.RowCount - 1, COL_Name, Color.Black, 1, False, False, True, False)      ' 氏名列の右側


    End Sub

    ''' <summary>
    ''' Refills cmbKanten for the current cmbSort selection by reading ColList, so it must run after
    ''' MakeupColList. 総合 offers the overall total plus each 総合観点 present in ColList; a subject
    ''' offers its total plus each of its viewpoint columns.
    ''' </summary>
    Private Sub SetSortKantenCombo()

        Me.cmbKanten.Items.Clear()

        If Me.cmbSort.SelectedIndex = 0 Then

            ' 総合の場合
            '　(総合総計)
            '  総合 > (総合観点）
            ' を選択させる

            Me.cmbKanten.Items.Add(New SortItem(9, SortItem.ValueTypes.総合総計))

            '----------------------------------------
            ' 総合観点

            Dim IsKanten1 As Boolean = False
            Dim IsKanten2 As Boolean = False

            ' 総合観点 columns exist only when chkSougou is on, more than one subject is checked and
            ' AllSubjectInput is true, so the two viewpoint items appear only in that case.
            For Each ColInfo As KantenInfo In ColList
                If ColInfo.DataType = KantenInfo.Enumデータ種別.総合観点 Then
                    Dim Kanten1_2 As Integer = GetPKanten(ColInfo.KantenCd)
                    If Kanten1_2 = 11 Then
                        IsKanten1 = True
                    Else
                        IsKanten2 = True
                    End If
                End If
            Next

            If IsKanten1 Then
                Me.cmbKanten.Items.Add(New SortItem(9, SortItem.ValueTypes.総合観点１))
            End If
            If IsKanten2 Then
                Me.cmbKanten.Items.Add(New SortItem(9, SortItem.ValueTypes.総合観点２))
            End If

        Else

            ' 教科の場合
            '  国 > (総計) > 国語
            '  国 > (言語事項) > 理解する
            '  国 > (記述) > 記述する
            '  国 > (読之) > 読む
            ' を選択させる

            Dim SubjectCd As Integer = SubjectList(Me.cmbSort.SelectedIndex - 1)

            ' Index 0 of cmbSort is 総合 and the subject names follow in SubjectList order, which is
            ' why cmbSort index k maps to SubjectList(k - 1).
            Me.cmbKanten.Items.Add(New SortItem(SubjectCd, SortItem.ValueTypes.総評))

            For Each ColInfo As KantenInfo In ColList
                If ColInfo.DataType = KantenInfo.Enumデータ種別.観点 AndAlso ColInfo.SY_SUBJECT.SubjectCd = SubjectCd Then
                    ' Subject viewpoint items are labelled with the full name KantenNm, whereas
                    ' the 総合 items use the short name.
                    Dim KantenInfo As SY_KANTEN = DBGlobal.G_SY.L_SY_KANTEN.FindData(SubjectCd, ColInfo.KantenCd)
                    Me.cmbKanten.Items.Add(New SortItem(SubjectCd, SortItem.ValueTypes.観点, ColInfo.KantenCd, KantenInfo.KantenNm))
                End If
            Next

        End If

        ' Selecting the first item with _LoadFlag set gives SortValue a selection without running
        ' cmbKanten_SelectedIndexChanged.
        _LoadFlag = True
        Me.cmbKanten.SelectedIndex = 0
        _LoadFlag = False

    End Sub

    '***************************************************************************************************
    '機能      : 印刷処理
    '返り値    : なし
    '機能説明  :
    '引数      : 
    '***************************************************************************************************
    ''' <summary>
    ''' 印刷処理
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub ProcPrint()

        ' The header handler is attached only for the dialog's lifetime and is removed before
        ' Using disposes the dialog.
        Using frm As New ComControl.ComPrintSettei
            AddHandler frm.RequestHeaderFooterString, AddressOf ComPrintSettei_RequestHeaderFooterString

            ' 印刷処理に入る前に2列目の列幅を取っておく
            Dim Col2Width As Integer = CType(FpSpread1_Sheet1.Columns(2).Width, Integer)

            frm.Title = Me.Title & Me.SubTitle
            frm.FpSpread = FpSpread1
            frm.FormName = Me.Name & "_PRINT"
            ' ShowDialog blocks until printing ends, and the handler meanwhile changed the frozen
            ' columns and widths. Both are restored afterwards, with every score column taking the
            ' width that column 2 had before printing.
            frm.ShowDialog()

            ' 出席番号と氏名を固定に戻す
            FpSpread1_Sheet1.FrozenColumnCount = FIXED_COLS

            ' 2列目以降の列幅を元に戻す
            FpSpread1_Sheet1.Columns(2, FpSpread1_Sheet1.ColumnCount - 1).Width = Col2Width

            ' イベント　解除
            RemoveHandler frm.RequestHeaderFooterString, AddressOf ComPrintSettei_RequestHeaderFooterString

        End Using

    End Sub

    '***************************************************************************************************
    '機能      : Excel出力処理
    '返り値    : なし
    '機能説明  :
    '引数      : 
    '***************************************************************************************************
    ''' <summary>
    ''' Excel出力処理
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub ProcExcel()

        ' ﾌｧｲﾙ名設定
        Dim strFileName As String
        Dim fileName As Object
        strFileName = CStr(C_CL.D_CL_INFO.Nen) & "年" & C_CL.D_CL_INFO.Kumi & "組_"
        fileName = strFileName & EXL_SAVE_FILE
        ' Nothing is written unless the dialog returns a non-empty path.
        Dim saveFilePath As String = ExcelSaveFileDialog(Me, EXL_TMP_FILE, CStr(fileName))

        ' ファイル名が指定されている場合のみ実行
        If Not String.IsNullOrEmpty(saveFilePath) Then

            '----------------------------------------------------------------------
            ' エクセルファイルへの書き込み
            XlsCreator1.OpenBook(saveFilePath, String.Empty)

            '----------------------------------------------------------------------
            ' ヘッダー情報
            XlsCreator1.Cell(ExlR1C1ToA1(1, 12)).Value = C_CL.D_CL_INFO.Nen.ToString & " 年 " & C_CL.D_CL_INFO.Kumi & " 組"        ' ヘッダー年組情報

            Dim strSort As String = ""  ' 表示順

            If rdbOrder1.Checked Then
                strSort = "出席番号順"
            Else
                strSort = "【" & cmbSort.Text & "】" & cmbKanten.Text & "順"
            End If

            ' Row 1 carries the header texts at fixed template columns: class at 12, sort
            ' description at 27 and output date at 34. Row 5, column 1 gets the average label
            ' without its indent.
            XlsCreator1.Cell(ExlR1C1ToA1(1, 27)).Value = strSort
            XlsCreator1.Cell(ExlR1C1ToA1(5, 1)).Value = FpSpread1_Sheet1.Cells(ROW_Average, 0).Text.Trim        ' タイトル行　平均
            XlsCreator1.Cell(ExlR1C1ToA1(1, 34)).Value = "出力日：" & DateTime.Now.ToString("yyyy/MM/dd")                '印刷日

            '----------------------------------------------------------------------

            ' 罫線を引く最終行
            Dim RowEnd As Integer = FpSpread1_Sheet1.RowCount + 1

            '-------------------------------------------------------------------------
            ' 表示中の列数を求め、罫線を引く範囲の最終列とする
            Dim ColPos As Integer = 2
            ' ColPos ends as the last Excel column to draw borders on. Columns 1 and 2 hold number
            ' and name, and each visible tagged sheet column adds one, so ten visible score
            ' columns give ColPos 12. The scan stops at the first untagged column.
            For Col As Integer = 2 To FpSpread1_Sheet1.ColumnCount - 1
                If FpSpread1_Sheet1.Cells(ROW_Subject, Col).Tag Is Nothing Then Exit For
                If Not FpSpread1_Sheet1.Columns(Col).Visible Then Continue For
                ColPos += 1
            Next
            '-------------------------------------------------------------------------

            Dim RowPos As Integer = FIXED_ROWS + 2     ' 見出し行まで省く

            '-------------------------------------------------------------------------
            ' 行データ(児童別得点)の設定と罫線の設定
            For Row As Integer = FIXED_ROWS To FpSpread1_Sheet1.RowCount - 1
                ' Sheet row Row lands on Excel row Row + 2, so the first student (sheet row 4)
                ' goes to row 6, below the header rows 2 to 5. RowEnd is therefore RowCount + 1:
                ' with 30 students RowCount is 34 and the last student lands on row 35.
                If Not FpSpread1_Sheet1.Rows(Row).Visible Then Exit For
                XlsCreator1.Cell(ExlR1C1ToA1(RowPos, 1)).Value = FpSpread1_Sheet1.Cells(Row, COL_MeiboNo).Value      ' 番号
                XlsCreator1.Cell(ExlR1C1ToA1(RowPos, 2)).Value = FpSpread1_Sheet1.Cells(Row, COL_Name).Value    ' 名前

                Dim ColPosData As Integer = 3       ' 出力列カウンター　タイトル行のカウントと一致させる
                For Col As Integer = 2 To FpSpread1_Sheet1.ColumnCount - 1
                    If FpSpread1_Sheet1.Cells(ROW_Subject, Col).Tag Is Nothing Then Exit For
                    If Not FpSpread1_Sheet1.Columns(Col).Visible Then Continue For                  ' 表示を指示されていない場合
                    ' Only visible columns are copied, so ColPosData stays aligned with the header
                    ' columns written below, which skip the same hidden columns.
                    XlsCreator1.Cell(ExlR1C1ToA1(RowPos, ColPosData)).Value = FpSpread1_Sheet1.Cells(Row, Col).Value           ' データ転送

                    ' 行間罫線を引く
                    If (RowPos - 5) Mod 5 = 0 OrElse RowPos = RowEnd Then
                        ' The bottom border spans the whole row. It is thick after every fifth
                        ' student, since (RowPos - 5) Mod 5 = 0 holds on rows 10, 15 and so on,
                        ' and on the last row; otherwise it is hair-thin.
                        XlsCreator1.Cell(ExlR1C1ToA1(RowPos, 1, RowPos, ColPos)).Attr.LineBottom(JalvoRia.ExcelCreator.BorderStyle.Thick, xlColor.Black)     ' 罫線
                    Else
                        XlsCreator1.Cell(ExlR1C1ToA1(RowPos, 1, RowPos, ColPos)).Attr.LineBottom(JalvoRia.ExcelCreator.BorderStyle.Hair, xlColor.Black)     ' 罫線
                    End If

                    ColPosData += 1
                Next

                RowPos += 1
            Next
            '-------------------------------------------------------------------------

            ' 行ヘッダー後の中央縦罫線
            XlsCreator1.Cell(ExlR1C1ToA1(2, 2, RowEnd, 2)).Attr.LineRight(JalvoRia.ExcelCreator.BorderStyle.Thick, xlColor.Black)

            '-------------------------------------------------------------------------
            ' 教科行＆観点行目
            Dim ColPos2 As Integer = 3      ' 観点行列位置
            ' Writes the subject row and the three header rows below it. A column starts a group
            ' when it is column 2 or its subject cell spans more than one column, and the group's
            ' visible columns are counted so that the label merges over those only.
            For Col As Integer = 2 To FpSpread1_Sheet1.ColumnCount - 1
                If FpSpread1_Sheet1.Cells(ROW_Subject, Col).Tag Is Nothing Then Exit For
                If FpSpread1_Sheet1.Cells(ROW_Subject, Col).ColumnSpan > 1 OrElse Col = 2 Then      ' 文字列がセットされている場合
                    Dim ColumnSpanCnt As Integer = 0            ' 表示中の列数カウントクリア
                    For c As Integer = Col To Col + FpSpread1_Sheet1.Cells(ROW_Subject, Col).ColumnSpan - 1
                        If FpSpread1_Sheet1.Columns(c).Visible Then ColumnSpanCnt += 1
                    Next

                    ' A group whose columns are all hidden gets no label and no borders. The
                    ' Continue also skips its first column's header values, and that column is
                    ' hidden anyway.
                    If ColumnSpanCnt = 0 Then Continue For     ' 表示対象列がない場合は作成を取りやめる

                    XlsCreator1.Cell(ExlR1C1ToA1(2, ColPos2)).Value = FpSpread1_Sheet1.Cells(ROW_Subject, Col).Value       ' 教科名転送

                    ' Example: a group starting at Excel column 3 with four visible columns is
                    ' merged over columns 3 to 6. It gets hair lines to the right of columns 3, 4
                    ' and 5 from row 3 down, and a thick line to the right of column 6 from row 2
                    ' down.
                    Dim KanjiMergeColPos As Integer = ColPos2 + ColumnSpanCnt - 1
                    XlsCreator1.Cell(ExlR1C1ToA1(2, ColPos2)).Attr.HorizontalAlignment = JalvoRia.ExcelCreator.HorizontalAlignment.Centering     ' 文字列そろえる
                    XlsCreator1.Cell(ExlR1C1ToA1(2, ColPos2, 2, KanjiMergeColPos)).Attr.MergeCells = True     ' セル結合

                    ' 教科内の観点列の間に罫線を引く
                    For ColTmp As Integer = ColPos2 To KanjiMergeColPos - 1
                        XlsCreator1.Cell(ExlR1C1ToA1(3, ColTmp, RowEnd, ColTmp)).Attr.LineRight(JalvoRia.ExcelCreator.BorderStyle.Hair, xlColor.Black)      '縦罫線（点）
                    Next

                    XlsCreator1.Cell(ExlR1C1ToA1(2, KanjiMergeColPos, RowEnd, KanjiMergeColPos)).Attr.LineRight(JalvoRia.ExcelCreator.BorderStyle.Thick, xlColor.Black)
                End If


                ' Header values are copied per visible column, so ColPos2 advances in step with
                ' the data columns written above.
                If Not FpSpread1_Sheet1.Columns(Col).Visible Then Continue For

                XlsCreator1.Cell(ExlR1C1ToA1(3, ColPos2)).Value = FpSpread1_Sheet1.Cells(ROW_Kanten, Col).Value        ' 観点行
                XlsCreator1.Cell(ExlR1C1ToA1(4, ColPos2)).Value = FpSpread1_Sheet1.Cells(ROW_Haiten, Col).Value        '配点行
                XlsCreator1.Cell(ExlR1C1ToA1(5, ColPos2)).Value = FpSpread1_Sheet1.Cells(ROW_Average, Col).Value       '平均得点

                ColPos2 += 1

            Next

            ' Frame and header borders: thick above row 2 and left of column 1, thin under the
            ' subject and full-marks rows, thick under the viewpoint and average rows.
            XlsCreator1.Cell(ExlR1C1ToA1(2, 1, 2, ColPos)).Attr.LineTop(JalvoRia.ExcelCreator.BorderStyle.Thick, xlColor.Black)      '横罫線　一番上
            XlsCreator1.Cell(ExlR1C1ToA1(2, 1, RowEnd, 1)).Attr.LineLeft(JalvoRia.ExcelCreator.BorderStyle.Thick, xlColor.Black)      '縦罫線　左　

            XlsCreator1.Cell(ExlR1C1ToA1(2, 1, 2, ColPos)).Attr.LineBottom(JalvoRia.ExcelCreator.BorderStyle.Hair, xlColor.Black)      '横罫線
            XlsCreator1.Cell(ExlR1C1ToA1(3, 1, 3, ColPos)).Attr.LineBottom(JalvoRia.ExcelCreator.BorderStyle.Thick, xlColor.Black)      '横罫線
            XlsCreator1.Cell(ExlR1C1ToA1(4, 1, 4, ColPos)).Attr.LineBottom(JalvoRia.ExcelCreator.BorderStyle.Hair, xlColor.Black)      '横罫線
            XlsCreator1.Cell(ExlR1C1ToA1(5, 1, 5, ColPos)).Attr.LineBottom(JalvoRia.ExcelCreator.BorderStyle.Thick, xlColor.Black)      '横罫線

            ' When the average row is not shown, RowDelete(4, 1) removes one row and a thick line
            ' is redrawn under row 4, so the header still ends on a thick border.
            If chkAvg.Checked = False Then
                XlsCreator1.RowDelete(4, 1) ' 1行分を削除
                XlsCreator1.Cell(ExlR1C1ToA1(4, 1, 4, ColPos)).Attr.LineBottom(JalvoRia.ExcelCreator.BorderStyle.Thick, xlColor.Black)     '横罫線
            End If

            '-------------------------------------------------------------------------


            XlsCreator1.SheetName = C_CL.D_CL_INFO.Nen.ToString & " 年 " & C_CL.D_CL_INFO.Kumi & " 組"        'シート名設定

            ' ﾌｧｲﾙを閉じる
            XlsCreator1.CloseBook(True)

            ' The completion message follows only after CloseBook(True) has returned.
            ShowMessage(Me, メッセージID.M2046_EXCEL出力完了)

        End If

    End Sub

    '***************************************************************************************************
    '機能      : 画面の表示設定を印刷初期値として保存する
    '返り値    : True
    '機能説明  :
    '引数      :
    '***************************************************************************************************
    Private Function SavePrintSetting() As Boolean

        ' Connects, then wraps SetData and updateM_PRINT_DEFAULT in one transaction. Success
        ' commits and returns True, and an exception rolls back and is rethrown. Finally
        ' disconnects in both cases.
        Try
            DBGlobal.G_DB.Connect()

            Try
                DBGlobal.G_DB.BeginTransaction()

                ' The record is the one stored under the form's name, updated with the current
                ' radio selection.
                Dim TcPrintDefault As TC_PRINT_DEFAULT = SetPrintDefault()

                DBGlobal.G_TC.L_TC_PRINT_DEFAULT.SetData(TcPrintDefault)
                DBGlobal.G_TC.L_TC_PRINT_DEFAULT.updateM_PRINT_DEFAULT()

                'トランザクション終了
                DBGlobal.G_DB.Commit()
                Return True

            Catch ex As Exception
                DBGlobal.G_DB.RollBack()
                Throw
            End Try

        Finally
            'DB接続の解放
            DBGlobal.G_DB.DisConnect(True)
        End Try

    End Function

    Private Function SetPrintDefault() As TC_PRINT_DEFAULT

        Dim TC_PD As TC_PRINT_DEFAULT
        ' This is the same lookup by form name that ModuleInitialize reads S01 from, so the value
        ' saved here is what the next load selects.
        TC_PD = DBGlobal.G_TC.L_TC_PRINT_DEFAULT.FindData(Me.Name)
        With TC_PD
            .TeacherId = G_TeacherId
            .Title = Me.Name

            ' S01 stores 1 for rdbKanten1 and 2 otherwise.
            If rdbKanten1.Checked Then
                .S01 = "1"
            Else
                .S01 = "2"
            End If

        End With

        Return TC_PD

    End Function

    ''' <summary>
    ''' Rebuilds ColList and SubjectList from the boxes, the aggregation unit and cmbAvg, computing
    ''' full marks and averages for every column; it always returns 0.
    ''' </summary>
    Private Function MakeupColList() As Integer

        '----------------------------------------
        ' 列の初期化
        ColList = New List(Of KantenInfo)
        ' Only enabled boxes contribute, and ModuleInitialize disabled the subjects that have no
        ' viewpoints. This yields the same subjects, in the same order, as cmbSort's items.
        SubjectList = New List(Of Integer)
        '----------------------------------------

        Dim UseTotal As Boolean

        '----------------------------------------
        ' 教科表示設定
        Dim SubjectCount As Integer = 0
        ' Every enabled subject gets columns whether or not it is checked, because ColVisible
        ' hides unchecked ones later. SubjectCount counts only checked subjects and decides only
        ' whether the 総合 group appears.
        If chkKokugo.Enabled Then
            SubjectList.Add(CInt(教科コード.国語.ToID()))
            If chkKokugo.Checked Then SubjectCount += 1
        End If
        If chkSyakai.Enabled Then
            SubjectList.Add(CInt(教科コード.社会.ToID()))
            If chkSyakai.Checked Then SubjectCount += 1
        End If
        If chkSansu.Enabled Then
            SubjectList.Add(CInt(教科コード.算数.ToID()))
            If chkSansu.Checked Then SubjectCount += 1
        End If
        If chkRika.Enabled Then
            SubjectList.Add(CInt(教科コード.理科.ToID()))
            If chkRika.Checked Then SubjectCount += 1
        End If
        ' UseTotal decides whether the 総合 group shows per-viewpoint columns or only the overall
        ' total.
        UseTotal = C_TCN.L_TC_SYOSETSU_GAKUTORE.AllSubjectInput(L_FX_TANGEN_GAKUTORE)
        '----------------------------------------

        '----------------------------------------
        ' 観点集計単位
        Dim KantenTanniName As Enum集計単位
        ' The unit chosen here is passed to PickupKanten for each subject and so decides which
        ' viewpoint columns appear.
        If rdbKanten1.Checked Then
            KantenTanniName = Enum集計単位.観点別
        Else
            KantenTanniName = Enum集計単位.説明単位だけ
        End If
        '----------------------------------------


        '----------------------------------------
        ' 総合
        '----------------------------------------
        If chkSougou.Checked AndAlso SubjectCount > 1 Then
            ' The 総合 group needs chkSougou and at least two checked subjects. ColPos starts at 1
            ' for the total and grows by one per 総合 viewpoint, so with two viewpoints each column
            ' in the group has ColSpan 3. Without UseTotal, the total column stands alone with
            ' ColSpan 1 and Break True.
            Dim ColPos As Integer = 1
            Dim FirstFlag As Boolean = True
            Dim SY_K_ListA As List(Of Integer) = L_FX_SYOSETSUMON_GAKUTORE.PickupKanten(L_FX_TANGEN_GAKUTORE)

            ' 集計単位が全教科情報
            If UseTotal Then
                ColPos += SY_K_ListA.Count
                For Each SY_KantenCd As Integer In SY_K_ListA
                    Dim KantenInfo As New KantenInfo(KantenInfo.Enumデータ種別.総合観点, SY_KantenCd, ColPos, FirstFlag)
                    KantenInfo.Haiten = L_FX_SYOSETSUMON_GAKUTORE.GetHaiten(L_FX_TANGEN_GAKUTORE, SY_KantenCd)
                    ' cmbAvg index 0 takes averages from the class lists under C_CL, and index 1
                    ' from the year-wide lists loaded in ModuleInitialize; every average below
                    ' makes the same choice.
                    If Me.cmbAvg.SelectedIndex = 0 Then
                        KantenInfo.Average = C_CL.L_JD_TOKUTEN_SYO.GetKantenAverage(L_FX_TANGEN_GAKUTORE, L_FX_SYOSETSUMON_GAKUTORE, SY_KantenCd)
                    Else
                        KantenInfo.Average = NEN_JD_TOKUTEN_SYO.GetKantenAverage(L_FX_TANGEN_GAKUTORE, L_FX_SYOSETSUMON_GAKUTORE, SY_KantenCd)
                    End If
                    ColList.Add(KantenInfo)
                    FirstFlag = False
                Next
            End If

            ' The overall total uses the fixed code 99, as the per-subject totals do.
            Dim SougouInfo As New KantenInfo(KantenInfo.Enumデータ種別.総合総評, 99, ColPos, FirstFlag)

            ' Its full marks are the sum of the full marks of the first two viewpoints that
            ' PickupKanten returns for the whole set of units.
            SougouInfo.Haiten = L_FX_SYOSETSUMON_GAKUTORE.GetHaiten(L_FX_TANGEN_GAKUTORE, SY_K_ListA.Item(0)) _
                            + L_FX_SYOSETSUMON_GAKUTORE.GetHaiten(L_FX_TANGEN_GAKUTORE, SY_K_ListA.Item(1))

            Dim JD_Result As JD_RESULT = Nothing
            If Me.cmbAvg.SelectedIndex = 0 Then
                JD_Result = C_CL.L_JD_GAKUTORE.GetAllSubject(C_TCN, L_FX_TANGEN_GAKUTORE, L_FX_GAKUTORE_SUBJECT)
            Else
                JD_Result = NEN_JD_GAKUTORE.GetAllSubject(C_TCN, L_FX_TANGEN_GAKUTORE, L_FX_GAKUTORE_SUBJECT)
            End If

            ' The average shown is the TokutenAvg of the all-subject JD_RESULT from the chosen
            ' list.
            SougouInfo.Average = JD_Result.TokutenAvg

            ColList.Add(SougouInfo)

        End If


        '----------------------------------------
        ' 各教科
        '----------------------------------------
        For Each SubjectCd As Integer In SubjectList

            ' For each subject, the unit of the current year and grade is looked up, and
            ' PickupKanten yields its viewpoints under the chosen aggregation unit.
            Dim TG As FX_TANGEN_GAKUTORE = L_FX_TANGEN_GAKUTORE.FindData(G_Nendo, G_Nen, SubjectCd)
            Dim TC_SG As TC_SYOSETSU_GAKUTORE = C_TCN.L_TC_SYOSETSU_GAKUTORE.FindData(SubjectCd, TG.TangenCd)
            Dim SY_K_ListA As List(Of Integer) = L_FX_SYOSETSUMON_GAKUTORE.PickupKanten(TG.TangenCd, KantenTanniName)

            Dim FirstPos As Boolean = True

            For Each SY_KantenCd As Integer In SY_K_ListA

                ' Every viewpoint column carries ColSpan SY_K_ListA.Count + 1 (the viewpoints plus
                ' the subject total), and only the first has Break True. For example, three
                ' viewpoints give columns with ColSpan 4.
                Dim KantenInfo As New KantenInfo(KantenInfo.Enumデータ種別.観点, SY_KantenCd, SY_K_ListA.Count + 1, FirstPos)
                KantenInfo.SY_SUBJECT = DBGlobal.G_SY.L_SY_SUBJECT.FindData(SubjectCd)
                KantenInfo.Haiten = L_FX_SYOSETSUMON_GAKUTORE.GetHaiten(TG.TangenCd, SY_KantenCd)
                If Me.cmbAvg.SelectedIndex = 0 Then
                    KantenInfo.Average = C_CL.L_JD_TOKUTEN_SYO.GetKantenAverage(L_FX_SYOSETSUMON_GAKUTORE, SubjectCd, TG.TangenCd, String.Empty, SY_KantenCd)
                Else
                    KantenInfo.Average = NEN_JD_TOKUTEN_SYO.GetKantenAverage(L_FX_SYOSETSUMON_GAKUTORE, SubjectCd, TG.TangenCd, String.Empty, SY_KantenCd)
                End If

                ' When the unit's status is not 1, the viewpoint average becomes -1, matching the
                ' -1 scores that CreateSortList stores for that status.
                If TC_SG.Status <> 1 Then
                    KantenInfo.Average = -1
                End If

                ColList.Add(KantenInfo)
                FirstPos = False

            Next

            ' The subject total column follows its viewpoints, which lets CreateSortList attach
            ' the total to the JIDO_SUBJECT opened by the subject's first viewpoint.
            Dim SougouInfo As New KantenInfo(KantenInfo.Enumデータ種別.総評, 99, SY_K_ListA.Count + 1, FirstPos)
            SougouInfo.SY_SUBJECT = DBGlobal.G_SY.L_SY_SUBJECT.FindData(SubjectCd)
            ' Full marks for the subject total are requested from GetHaiten with viewpoint code
            ' -1.
            SougouInfo.Haiten = L_FX_SYOSETSUMON_GAKUTORE.GetHaiten(TG.TangenCd, -1)
            If Me.cmbAvg.SelectedIndex = 0 Then
                SougouInfo.Average = C_CL.L_JD_GAKUTORE.GetSubjectAverage(C_TCN, L_FX_TANGEN_GAKUTORE, SubjectCd)
            Else
                SougouInfo.Average = NEN_JD_GAKUTORE.GetSubjectAverage(C_TCN, L_FX_TANGEN_GAKUTORE, SubjectCd)
            End If
            ColList.Add(SougouInfo)

        Next

        Return 0

    End Function

    Private Sub rdbKanten1_DragEnter(sender As Object, e As DragEventArgs) Handles rdbKanten1.DragEnter

    End Sub
End Class
