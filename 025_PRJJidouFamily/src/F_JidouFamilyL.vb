' Lets a teacher view and edit each pupil's birth date, address and phone details, emergency
' contacts and memo in one spreadsheet grid, then writes them back to the database. ProcSearch
' reads the pupil records, copies them into a list of JidouFamilyStruct values and then into the
' sheet, one row per pupil from row 2, keeping each pupil ID in the Tag of column 0. The three
' display radio buttons switch which column group is visible. Per-cell checks run on cell leave,
' focus loss, mode switch and Excel paste. Closing the form or changing the class calls
' ProcExecute, which reads every body row back into the records by that Tag and commits them,
' together with the cursor-direction setting, in one transaction.
Imports ComDB.clsDB
Imports ComDB.DBGlobal
Imports ComShare
Imports ComShare.clsUtil
Imports ComShare.MS.clsMsg
Imports System.Text
Imports ComTeacher
Imports ComClass
Imports ComShare.GL.clsGlobal


Public Class F_JidouFamilyL

    '定数定義
    Friend Shared ReadOnly COLOR_HEADER As Color = ComShare.CS.clsCst.Color_強調タイトルベース ' セルヘッダーの色
    ''' <summary>
    ''' Applied in ProcSearch to every other pupil row, before CustomSaveBackColorAll takes its
    ''' snapshot of the colours.
    ''' </summary>
    Friend Shared ReadOnly COLOR_ALTERNATING As Color = ComShare.CS.clsCst.Color_通常ベース_2       ' 交互行の色
    Private _LoadFlg As Boolean = False
    ''' <summary>
    ''' Filled from C_CL.L_JD_BASE.LIST at the start of every search; subGetDetailData numbers
    ''' pupils by their order in this list.
    ''' </summary>
    Private JIDO_LIST As List(Of JD_BASE) = Nothing

    ''' <summary>
    ''' スプレッドの行固定
    ''' </summary>
    ''' <remarks></remarks>
    Private Enum SpreadRow
        COL_HEADER = 0
        JIDO_NM_START = 1
    End Enum

    ''' <summary>
    ''' 表示モード
    ''' </summary>
    ''' <remarks></remarks>
    Public Enum DispMode
        Normal = 0          '住所・TEL
        Kinkyu = 1          '緊急連絡先
        Memo = 2            'メモ
    End Enum
    ''' <summary>
    ''' Current column group; set to Normal on initialisation and by the display radio buttons, and
    ''' applied to the sheet only when subSetDispMode runs.
    ''' </summary>
    Private mintDispMode As DispMode

    ''' <summary>
    ''' 住所・TEL情報を格納する構造体
    ''' </summary>
    ''' <remarks></remarks>
    Private Structure JidouFamilyStruct
        Public Property Syuseki As String       '出席番号
        Public Property SeitoName As String     '生徒名
        Public Property intBirthdayY As String    '生年月日（年）
        Public Property intBirthdayM As String    '生年月日（月）
        Public Property intBirthdayD As String    '生年月日（日）
        Public Property Post As String          '郵便番号
        Public Property Addr As String          '住所
        Public Property Tel As String           '電話
        Public Property Fax As String           'FAX

        ''' <summary>
        ''' 緊急連絡先TEL
        ''' </summary>
        ''' <remarks></remarks>
        Default Public Property TelK(i As Integer) As String
            Get
                ' Only indices 1 and 2 map to stored numbers; any other index reads as an empty
                ' string, and a write to it is dropped.
                Select Case i
                    Case 1
                        Return Me._strTelK1
                    Case 2
                        Return Me._strTelK2
                    Case Else
                        Return ""
                End Select
            End Get
            Set(value As String)
                Select Case i
                    Case 1
                        Me._strTelK1 = value
                    Case 2
                        Me._strTelK2 = value
                End Select
            End Set
        End Property

        Private _strTelK1 As String     'TEL緊急1
        Private _strTelK2 As String     'TEL緊急2

#Region "追加：緊急連絡先用"
        Public Property KinkyuName As String    '緊急連絡名
        Public Property Hogosya As String       '保護者名
        Public Property Kankei As String        '関係
        Public Property Memo As String      'メモ
        ''' <summary>
        ''' Carried into the Tag of the pupil's column-0 cell so that ProcExecute can find the same
        ''' record again.
        ''' </summary>
        Public Property JidoId As String    '児童ID
#End Region
    End Structure

    ''' <summary>
    ''' One JidouFamilyStruct per pupil, in JIDO_LIST order; the entries are structures, so reading
    ''' one out of the ArrayList yields a copy and changing that copy does not change the stored
    ''' item.
    ''' </summary>
    Private mlstJidouFamilyData As System.Collections.ArrayList

    Private bolExcelPaste As Boolean = False
    Private enc As System.Text.Encoding
    Private WithEvents datamodel As FarPoint.Win.Spread.Model.DefaultSheetDataModel

    'スプレッドの行・列位置
    Private Const SPR_ROW_BODYTOP As Integer = 2
    ''' <summary>
    ''' Full-sheet validation starts at this column, which leaves the number and name columns (0 and
    ''' 1) unchecked.
    ''' </summary>
    Private Const SPR_COL_BODYTOP As Integer = 2
    ''' <summary>
    ''' Column indices of the sheet; subSetDetailData, subSetDispMode and the validators use the
    ''' same numbers as literals, so moving a column means changing those places as well.
    ''' </summary>
    Private Const SPR_COL_SYUSEKI As Integer = 0
    Private Const SPR_COL_SEITONM As Integer = 1
    Private Const SPR_COL_BIRTHDAYY As Integer = 2
    Private Const SPR_COL_BIRTHDAYM As Integer = 3
    Private Const SPR_COL_BIRTHDAYD As Integer = 4
    Private Const SPR_COL_POST As Integer = 5
    Private Const SPR_COL_ADDR As Integer = 6
    Private Const SPR_COL_TEL As Integer = 7
    Private Const SPR_COL_FAX As Integer = 8
    Private Const SPR_COL_HOGOSYA As Integer = 9
    Private Const SPR_COL_KANKEI As Integer = 10
    Private Const SPR_COL_KINKYUNM As Integer = 11
    Private Const SPR_COL_KINKYUTEL1 As Integer = 12
    Private Const SPR_COL_KINKYUTEL2 As Integer = 13
    Private Const SPR_COL_MEMO As Integer = 14

    '-----------------------
    ' プロパティ
    '-----------------------

    ' フォームのスタイルを設定する
    Protected Overrides ReadOnly Property CreateParams() As System.Windows.Forms.CreateParams
        Get
            Dim cp As System.Windows.Forms.CreateParams = MyBase.CreateParams
            ' ORs one extra bit into the window class style and keeps every bit the base form
            ' already set.
            cp.ClassStyle = cp.ClassStyle Or 512
            Return cp
        End Get
    End Property

    Private _KidoModeKbn As KidoMode = KidoMode.MENU
    Public WriteOnly Property KidoModeKbn() As KidoMode
        Set(ByVal value As KidoMode)
            _KidoModeKbn = value
        End Set
    End Property


    Public Enum KidoMode
        MENU = 0
        AYUMI = 1
        OTHER = 9
    End Enum

    '-----------------------
    ' イベント
    '-----------------------
    ''' <summary>
    ''' 閉じる処理
    ''' </summary>
    ''' <remarks></remarks>
    Protected Overrides Function OnCloseButton() As Boolean

        ' Saves before closing; ProcExecute returns True or throws, so a failed save surfaces as
        ' an exception rather than as a False result.
        Return ProcExecute() ' 保存処理

    End Function

    ''' <summary>
    ''' ラジオボタンクリックイベント
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub rdoDispMode_Click(ByVal sender As Object, ByVal e As EventArgs) _
    Handles rdoAddr.Click, rdoKinkyu.Click, rdoMemo.Click
        ' Validates the cell being edited first; if it fails, the mode stays unchanged and focus
        ' goes back to the sheet so the entry can be corrected.
        With Me.FpSpread1.ActiveSheet
            If Not fncCheckCellEntryData(.ActiveRowIndex, .ActiveColumnIndex) Then
                Me.FpSpread1.Focus()
                Return
            End If
        End With
        Me.FpSpread1.DehilightHeader()
        ' The undo and redo history is cleared before the set of visible columns changes.
        AllClearUndoRedo()

        ' Select Case True takes the branch whose sender comparison is true, so the clicked button
        ' alone decides the new mode.
        Select Case True
            Case sender.Equals(rdoAddr)
                Me.mintDispMode = DispMode.Normal
            Case sender.Equals(rdoKinkyu)
                Me.mintDispMode = DispMode.Kinkyu
            Case sender.Equals(rdoMemo)
                Me.mintDispMode = DispMode.Memo
        End Select
        ' Column visibility, frozen columns, the Excel column count and the active cell all come
        ' from subSetDispMode.
        subSetDispMode()
        Me.FpSpread1.CustomSetLeftTopCell(True)
        Me.FpSpread1.Focus()
    End Sub

    ''' <summary>
    ''' 事前処理（クラスコンボ変更時）
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Protected Overrides Function OnPreClassDataReload() As Boolean

        ' Changing the class reloads the sheet, so the current class's edits are written first,
        ' with the same result rules as closing.
        Return ProcExecute() ' 保存処理

    End Function


    ''' <summary>
    ''' カーソルの動き設定
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub rdbCursor_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rdbCursor1.CheckedChanged, rdbCursor2.CheckedChanged
        ' The Enter-key direction follows whichever cursor radio button is now checked.
        ControlCursor()
        Me.FpSpread1.Focus()
    End Sub

    ''' <summary>
    ''' 貼付後のイベント
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub FpSpread1_PasteItemAfter(ByVal sender As Object, ByVal e As ComSpread.PasteItemAfterEventArgs) _
    Handles FpSpread1.PasteItemAfter

    End Sub

    ''' <summary>
    ''' 貼付前のイベント
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub FpSpread1_PasteItemBefore(ByVal sender As Object, ByVal e As ComSpread.PasteItemBeforeEventArgs) _
    Handles FpSpread1.PasteItemBefore

    End Sub

    ''' <summary>
    ''' Excel貼付時の内容チェック
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub FpSpread1_PasteItemCheck2(ByVal sender As Object, ByVal e As ComSpread.PasteItemCheckEventArgs) _
    Handles FpSpread1.PasteItemCheck2
        '貼付する項目ごとにチェック
        If e.PasteCol = 5 Then
            ' Column 5 holds the postal code: a value is accepted only in the form 123-4567, and
            ' anything else is blanked and the paste cancelled; in .NET, \d also matches
            ' full-width digits, so those pass this pattern.
            If e.PasteValue Is Nothing Then
                '-----処理なし-----
            ElseIf e.PasteValue.Equals("") Then
                '空文字は貼付処理中止
                Return
            ElseIf Not System.Text.RegularExpressions.Regex.IsMatch(e.PasteValue, "^\d\d\d-\d\d\d\d$") Then
                '入力エラーならば Emptyにする
                e.PasteValue = ""
                e.Cancel = True
                Return
            End If
        End If

        ' Every column, including a postal code that passed, goes on to these checks, which mirror
        ' fncCheckCellEntryData without its messages: a null value falls through with nothing
        ' done, and an empty one returns unchanged.
        If e.PasteValue Is Nothing Then
            '-----処理なし-----
        ElseIf e.PasteValue.Equals("") Then
            '空文字は貼付処理中止
            Return
        ElseIf e.PasteCol = 2 Then
            ' The year must be one to four ASCII digits, so 2015 passes and 20155 fails; a failing
            ' value is blanked, but, unlike the other branches, e.Cancel is left unset.
            If Not System.Text.RegularExpressions.Regex.IsMatch(e.PasteValue, "^[0-9]{1,4}$") Then
                '入力エラーならば Emptyにする
                e.PasteValue = ""

                Return
            End If
        ElseIf e.PasteCol = 3 Or e.PasteCol = 4 Then
            ' Month and day take one or two ASCII digits with no range check, so 13 or 45 passes;
            ' a failing value is blanked without cancelling.
            If Not System.Text.RegularExpressions.Regex.IsMatch(e.PasteValue, "^[0-9]{1,2}$") Then

                e.PasteValue = ""

                Return
            End If
        ElseIf e.PasteCol = 9 Then
            '★テキスト用★
            Dim textCelltype As New FarPoint.Win.Spread.CellType.TextCellType
            '貼付先セルのテキストセルタイプを取得
            textCelltype = CType(Me.FpSpread1_Sheet1.Cells(e.PasteRow, e.PasteCol).CellType, FarPoint.Win.Spread.CellType.TextCellType)
            ' Column 9 is measured with clsUtil.LenB against the cell's MaxLength, while other
            ' text cells compare their character count with half of MaxLength; a value over the
            ' limit is blanked and the paste cancelled.
            If clsUtil.LenB(e.PasteValue) > textCelltype.MaxLength Then
                e.PasteValue = ""
                e.Cancel = True
                Return

            End If
        Else
            ' Only text cells are length-checked here; other cell types pass unchanged.
            If TypeOf Me.FpSpread1_Sheet1.Cells.Get(e.PasteRow, e.PasteCol).CellType Is FarPoint.Win.Spread.CellType.TextCellType Then
                Dim textCelltype As New FarPoint.Win.Spread.CellType.TextCellType
                '貼付先セルのテキストセルタイプを取得
                textCelltype = CType(Me.FpSpread1_Sheet1.Cells(e.PasteRow, e.PasteCol).CellType, FarPoint.Win.Spread.CellType.TextCellType)
                ' The limit is MaxLength / 2 with floating division, so with MaxLength 40 a
                ' 21-character value is blanked and cancelled, whatever the width of its
                ' characters.
                If e.PasteValue.Length > textCelltype.MaxLength / 2 Then
                    e.PasteValue = ""
                    e.Cancel = True
                    Return

                End If
            End If

        End If

    End Sub


    ''' <summary>
    ''' スプレッドのフォーカス喪失時イベント
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub sprList_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles FpSpread1.Validating
        ' Cancelling Validating keeps focus in the sheet, so the user cannot move to another
        ' control while the active cell holds invalid input.
        With Me.FpSpread1.ActiveSheet
            If Not fncCheckCellEntryData(.ActiveRowIndex, .ActiveColumnIndex) Then
                e.Cancel = True
                Return
            End If
        End With
    End Sub

    ''' <summary>
    ''' スプレッドのセル離脱時イベント
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub sprList_LeaveCell(ByVal sender As Object, ByVal e As FarPoint.Win.Spread.LeaveCellEventArgs) Handles FpSpread1.LeaveCell
        ' Cancelling LeaveCell keeps the cursor in the failing cell after its warning has been
        ' shown.
        If Not fncCheckCellEntryData(e.Row, e.Column) Then
            e.Cancel = True
            Return
        End If


    End Sub


    '-----------------------
    ' メソッド
    '-----------------------

    ''' <summary>
    ''' 画面の初期化処理を行う
    ''' </summary>
    ''' <remarks></remarks>
    Protected Overrides Sub ModuleInitialize()
        '前回終了時取得処理
        Dim TmpData As TC_PRINT_DEFAULT = G_TC.L_TC_PRINT_DEFAULT.FindData(Me.Name)
        ' Restores the cursor direction saved by SetDefault for this form name: S01 "2" means
        ' downward, and any other value means the first option.
        With TmpData
            If .S01 = "2" Then
                Me.rdbCursor2.Checked = True
            Else
                Me.rdbCursor1.Select()
            End If
        End With

        ' Initialisation always starts in the address and phone mode.
        Me.mintDispMode = DispMode.Normal
        Me.rdoAddr.Checked = True
    End Sub

    ''' <summary>
    ''' データを検索して表示する
    ''' </summary>
    ''' <remarks></remarks>
    Protected Overrides Sub ProcSearch(ByVal Reason As ComControl.ComHimaFormB.画面表示理由, ByVal ParamArray params() As Object)
        ' Refetched on every search before the sheet is rebuilt.
        JIDO_LIST = C_CL.L_JD_BASE.LIST

        Me.FpSpread1.DehilightHeader()
        ' The order matters: the sheet is cut back to its two header rows, the header and detail
        ' cells are set up, and only then are values written into the body rows.
        ResetSpread()

        '行ヘッダーのセル設定
        HeaderCellSetInfo()


        '名前欄のセル設定
        DetailCellSetInfo()

        '詳細データの取得と設定
        subGetDetailData()
        ' Fills rows from SPR_ROW_BODYTOP in list order and tags each row with its pupil ID.
        subSetDetailData()

        '児童行の交互色処理
        For i As Integer = SPR_ROW_BODYTOP To Me.FpSpread1_Sheet1.RowCount - 1
            ' (i - 1) Mod 2 = 0 holds for odd rows, so with the body starting at row 2, pupils 2,
            ' 4, 6 and so on get the alternating colour.
            If (i - 1) Mod 2 = 0 Then
                Me.FpSpread1_Sheet1.Cells(i, 0, i, Me.FpSpread1_Sheet1.ColumnCount - 1).BackColor = COLOR_ALTERNATING
            End If
            '５行毎と最終行に罫線追加
            If (i - 1) Mod 5 = 0 OrElse i = Me.FpSpread1_Sheet1.RowCount - 1 Then
                ' (i - 1) Mod 5 = 0 hits rows 6, 11, 16 and so on, which hold pupils 5, 10, 15, so
                ' a black rule is drawn every fifth pupil and on the last row.
                Me.FpSpread1.CustomCellSetLineOnly(i, 0, i, Me.FpSpread1_Sheet1.ColumnCount - 1,
                        Color.Black, 1, False, False, False, True)
            End If
        Next
        '列毎の罫線追加
        For i As Integer = 0 To Me.FpSpread1_Sheet1.ColumnCount - 1
            ' Column 0 is skipped, so vertical rules run from the body top to the last row for
            ' columns 1 onward only.
            If i <> 0 Then
                Me.FpSpread1.CustomCellSetLineOnly(SPR_ROW_BODYTOP, i, Me.FpSpread1_Sheet1.RowCount - 1, i,
                            Color.Black, 1, False, False, True, False)
            End If
        Next

        ControlCursor()
        ' Taken after the alternating colours are applied, so the saved colours include them.
        Me.FpSpread1.CustomSaveBackColorAll()
        Me.FpSpread1.CustomSetLeftTopCell(True)

        ' Applies the current mode's visible columns, frozen columns and starting cell to the
        ' freshly built sheet.
        subSetDispMode()
        Me.FpSpread1.Focus()
    End Sub

    ''' <summary>
    ''' スプレッドのリセット
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub ResetSpread()

        Me.FpSpread1.FocusRenderer = New FarPoint.Win.Spread.DefaultFocusIndicatorRenderer(0)
        Me.FpSpread1.InterfaceRenderer = Nothing

        Me.FpSpread1.BorderCollapse = FarPoint.Win.Spread.BorderCollapse.Separate
        Me.FpSpread1.ColumnSplitBoxPolicy = FarPoint.Win.Spread.SplitBoxPolicy.Never
        Me.FpSpread1.RowSplitBoxPolicy = FarPoint.Win.Spread.SplitBoxPolicy.Never
        ' Edit mode stays on, so the active cell is always open for typing.
        Me.FpSpread1.EditModePermanent = True
        Me.FpSpread1.HilightColumns = 2
        Me.FpSpread1.HilightStaColumn = 0
        Me.FpSpread1.HilightRows = 2
        Me.FpSpread1.HilightStaRow = 0

        ' Drops every pupil row left from the previous load, leaving only the two header rows.
        Me.FpSpread1_Sheet1.RowCount = 2

    End Sub

    ''' <summary>
    ''' 行ヘッダーのセル設定
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub HeaderCellSetInfo()
        '-------------------------
        'ヘッダ行(0,1)のテキスト設定
        '-------------------------

        For i As Integer = 0 To 1
            ' Both header rows get the same centred MS Gothic text style across every column,
            ' hidden ones included.
            For j As Integer = 0 To Me.FpSpread1_Sheet1.ColumnCount - 1
                Me.FpSpread1.CustomCellSetText(i, j, FarPoint.Win.Spread.CellHorizontalAlignment.Center, FarPoint.Win.Spread.CellVerticalAlignment.Center, FarPoint.Win.TextOrientation.TextHorizontal, True, True, "ＭＳ ゴシック", 11.25F, FontStyle.Regular, ImeMode.Hiragana, True, False)
            Next j
        Next i
    End Sub


    ''' <summary>
    ''' スプレッドを表示モードに制御する
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub subSetDispMode()
        '表示モードに応じて列の表示・非表示を設定
        Try
            With Me.FpSpread1.ActiveSheet
                ' Each mode shows one column group and hides the rest; columns 0 and 1 are never
                ' touched, so the number and name stay visible in every mode.
                Select Case mintDispMode
                    Case DispMode.Normal
                        .Columns(2).Visible = True            '生年月日-年
                        .Columns(3).Visible = True            '      -月
                        .Columns(4).Visible = True            '      -日
                        .Columns(5).Visible = True            '郵便番号
                        .Columns(6).Visible = True            '住所
                        .Columns(7).Visible = True            '電話
                        .Columns(8).Visible = True            'FAX
                        .Columns(9).Visible = False           '保護者名
                        .Columns(10).Visible = False          '関係
                        .Columns(11).Visible = False          '緊急連絡先名
                        .Columns(12).Visible = False          '緊急連絡先TEL
                        .Columns(13).Visible = False          '緊急連絡先TEL2
                        .Columns(14).Visible = False          'メモ
                        .SetActiveCell(2, 2)                  '選択セル
                        ' ColumnsFromExcel equals the number of visible data columns in each mode:
                        ' seven here (2 to 8), five for emergency contacts (9 to 13) and one for
                        ' the memo (14).
                        Me.FpSpread1.ColumnsFromExcel = 7                 'Excelの取り込む列数を指定
                        ' The frozen count includes hidden columns, so in each mode the frozen
                        ' part that is actually visible is still only the number and name columns.
                        Me.FpSpread1_Sheet1.FrozenColumnCount = 2
                        '
                    Case DispMode.Kinkyu
                        .Columns(2).Visible = False          '生年月日-年
                        .Columns(3).Visible = False          '      -月
                        .Columns(4).Visible = False          '      -日
                        .Columns(5).Visible = False          '郵便番号
                        .Columns(6).Visible = False          '住所
                        .Columns(7).Visible = False          '電話
                        .Columns(8).Visible = False          'FAX
                        .Columns(9).Visible = True           '保護者名
                        .Columns(10).Visible = True          '関係
                        .Columns(11).Visible = True          '緊急連絡先名
                        .Columns(12).Visible = True          '緊急連絡先TEL
                        .Columns(13).Visible = True          '緊急連絡先TEL2
                        .Columns(14).Visible = False         'メモ
                        .SetActiveCell(2, 9)                 '選択セル
                        Me.FpSpread1.ColumnsFromExcel = 5                 'Excel取込列数
                        Me.FpSpread1_Sheet1.FrozenColumnCount = 9
                        '
                    Case DispMode.Memo
                        .Columns(2).Visible = False          '生年月日-年
                        .Columns(3).Visible = False          '      -月
                        .Columns(4).Visible = False          '      -日
                        .Columns(5).Visible = False          '郵便番号
                        .Columns(6).Visible = False           '住所
                        .Columns(7).Visible = False           '電話
                        .Columns(8).Visible = False           'FAX
                        .Columns(9).Visible = False           '保護者名
                        .Columns(10).Visible = False          '関係
                        .Columns(11).Visible = False          '緊急連絡先名
                        .Columns(12).Visible = False          '緊急連絡先TEL
                        .Columns(13).Visible = False          '緊急連絡先TEL2
                        .Columns(14).Visible = True          'メモ
                        .SetActiveCell(2, 14)                 '選択セル
                        Me.FpSpread1.ColumnsFromExcel = 1                 'Excel取込列数
                        Me.FpSpread1_Sheet1.FrozenColumnCount = 14


                End Select
            End With
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' チェック処理
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function fncCheckCellEntryData() As Boolean
        ' Scans every body row and every column from 2, hidden ones included, and stops at the
        ' first failing cell, which becomes the active cell; the warning comes from the per-cell
        ' overload.
        Try
            With Me.FpSpread1.ActiveSheet
                For i As Integer = SPR_ROW_BODYTOP To .Rows.Count - 1
                    For j As Integer = SPR_COL_BODYTOP To .Columns.Count - 1
                        If Not fncCheckCellEntryData(i, j) Then
                            .SetActiveCell(i, j)
                            Return (False)
                        End If
                    Next j
                Next i
            End With
            Return (True)

        Catch ex As Exception
            Throw ex
        End Try
    End Function
    ''' <summary>
    ''' チェック処理
    ''' </summary>
    ''' <param name="intRow">行ID</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function fncCheckCellEntryData(ByVal intRow As Integer, ByVal intColumn As Integer) As Boolean
        ' Returns True for a blank cell in any column; otherwise it applies the column's rule and
        ' shows a warning naming the field before returning False.
        Try
            With Me.FpSpread1.ActiveSheet
                Dim strItem As String = .Cells(intRow, intColumn).Text '入力値
                '郵便番号チェック
                If intColumn = 5 Then
                    ' For the postal code, "123-4567" passes and "1234567" fails; a valid code
                    ' still continues to the general text-length check below.
                    If (strItem Is Nothing) OrElse (strItem.Equals("")) Then
                        '入力なしはチェックを抜ける
                        Return True
                    ElseIf Not System.Text.RegularExpressions.Regex.IsMatch(strItem, "^\d\d\d-\d\d\d\d$") Then
                        ShowMessage(Me, ComShare.MS.clsMsg.メッセージID.警告_入力形式エラー,
                                    "郵便番号")
                        Return False
                    End If
                End If
                '------------------------------
                '生年月日チェック
                '------------------------------
                If (strItem Is Nothing) OrElse (strItem.Equals("")) Then
                    '入力なしはチェックを抜ける
                    Return True
                ElseIf intColumn = 2 Then
                    'Excel貼付内容から全角が貼付けされるが表示は半角となるので
                    'ここでは半角交換は行わない。
                    If Not System.Text.RegularExpressions.Regex.IsMatch(strItem, "^[0-9]{1,4}$") Then
                        ' The year accepts one to four ASCII digits, so "2015" passes while
                        ' "20155" fails.
                        ShowMessage(Me, ComShare.MS.clsMsg.メッセージID.警告_入力エラー,
                                    "生年月日の年は半角4")
                        Return False

                    End If
                ElseIf intColumn = 3 Or intColumn = 4 Then
                    ' Month and day accept one or two ASCII digits only, with no calendar range
                    ' check.
                    If Not System.Text.RegularExpressions.Regex.IsMatch(strItem, "^[0-9]{1,2}$") Then
                        ShowMessage(Me, ComShare.MS.clsMsg.メッセージID.警告_入力エラー,
                                    "生年月日の月・日は半角2")
                        Return False

                    End If
                ElseIf intColumn = 9 Then
                    '★テキスト用★
                    Dim textCelltype As New FarPoint.Win.Spread.CellType.TextCellType
                    '貼付先セルのテキストセルタイプを取得
                    textCelltype = CType(.Cells(intRow, intColumn).CellType, FarPoint.Win.Spread.CellType.TextCellType)
                    ' For column 9 the limit compares the byte length from clsUtil.LenB with
                    ' MaxLength; with MaxLength 20, ten full-width characters (20 bytes) pass and
                    ' eleven fail.
                    If clsUtil.LenB(strItem) > textCelltype.MaxLength Then
                        '英数・半角ｶﾅは1Byte +全角は2Byte

                        ShowMessage(Me, ComShare.MS.clsMsg.メッセージID.警告_入力エラー,
                                    .Cells(0, intColumn).Text + "は全角" +
                                                CStr(textCelltype.MaxLength) + "文字、または半角" +
                                                CStr((textCelltype.MaxLength) / 2))
                        Return False
                    End If


                Else
                    ' Any other text cell is limited by character count to MaxLength / 2, so
                    ' full-width and half-width characters count the same; non-text cells pass.
                    If TypeOf .Cells.Get(intRow, intColumn).CellType Is FarPoint.Win.Spread.CellType.TextCellType Then
                        '★テキスト用★
                        Dim textCelltype As New FarPoint.Win.Spread.CellType.TextCellType
                        '貼付先セルのテキストセルタイプを取得
                        textCelltype = CType(.Cells(intRow, intColumn).CellType, FarPoint.Win.Spread.CellType.TextCellType)
                        ' With MaxLength 60, 30 characters are allowed and 31 are rejected; the
                        ' message takes the field name from header row 0.
                        If strItem.Length > textCelltype.MaxLength / 2 Then
                            ShowMessage(Me, ComShare.MS.clsMsg.メッセージID.警告_入力エラー,
                                         .Cells(0, intColumn).Text + "は" + CStr(textCelltype.MaxLength / 2))
                            Return False
                        End If

                    End If

                End If
            End With
            Return (True)
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' 児童情報を取得する
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub subGetDetailData()
        Dim JD_CLS As JD_BASE
        ' The list is always rebuilt, so with no pupils mlstJidouFamilyData is empty.
        mlstJidouFamilyData = New System.Collections.ArrayList
        If Me.JIDO_LIST.Count > 0 Then
            Dim intSyuseki As Integer = 0
            Dim udtNewFamily As JidouFamilyStruct
            For Each JD_CLS In Me.JIDO_LIST
                With JD_CLS
                    ' The attendance number is the 1-based position in JIDO_LIST, not a stored
                    ' value, so it follows the list order.
                    intSyuseki += 1
                    udtNewFamily = New JidouFamilyStruct
                    udtNewFamily.Syuseki = CStr(intSyuseki)
                    udtNewFamily.SeitoName = JD_CLS.Name
                    ' Zero or negative birth-date parts become empty text, so a record with Seinen
                    ' 0 shows a blank year.
                    udtNewFamily.intBirthdayY = If(JD_CLS.Seinen > 0, CStr(JD_CLS.Seinen), "")
                    udtNewFamily.intBirthdayM = If(JD_CLS.Seituki > 0, CStr(JD_CLS.Seituki), "")
                    udtNewFamily.intBirthdayD = If(JD_CLS.Seihi > 0, CStr(JD_CLS.Seihi), "")
                    udtNewFamily.Post = JD_CLS.Yubin
                    udtNewFamily.Addr = JD_CLS.Adre
                    udtNewFamily.Tel = JD_CLS.Tel
                    udtNewFamily.Fax = JD_CLS.Fax
                    ' Goes through the TelK default property, which stores indices 1 and 2 in the
                    ' two private fields.
                    udtNewFamily.TelK(1) = JD_CLS.Telkin1
                    udtNewFamily.TelK(2) = JD_CLS.Telkin2

                    udtNewFamily.KinkyuName = JD_CLS.Renraku
                    udtNewFamily.Hogosya = JD_CLS.Hogo
                    udtNewFamily.Kankei = JD_CLS.Kankei
                    udtNewFamily.Memo = JD_CLS.FMemo

                    udtNewFamily.JidoId = JD_CLS.JidoId

                    ' Adding the structure to the ArrayList boxes a copy of its current values.
                    Me.mlstJidouFamilyData.Add(udtNewFamily)
                End With
            Next
        End If
    End Sub

    ''' <summary>
    ''' 詳細欄にデータを設定する
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub subSetDetailData()
        Dim objJidouData As JidouFamilyStruct
        Dim model As FarPoint.Win.Spread.Model.DefaultSheetDataModel = Nothing
        '詳細行から最終行までデータを格納

        With Me.FpSpread1.ActiveSheet
            ' Writes through the sheet's data model; the sheet must already have a row for each
            ' list entry from SPR_ROW_BODYTOP onward.
            model = CType(.Models.Data, FarPoint.Win.Spread.Model.DefaultSheetDataModel)
            Dim intRow As Integer = SPR_ROW_BODYTOP
            For Each udtWork As JidouFamilyStruct In Me.mlstJidouFamilyData
                objJidouData = udtWork
                model.SetValue(intRow, 0, objJidouData.Syuseki)      '出席番号
                model.SetValue(intRow, 1, objJidouData.SeitoName)    '生徒名
                model.SetValue(intRow, 2, objJidouData.intBirthdayY) '生年月日（年）
                model.SetValue(intRow, 3, objJidouData.intBirthdayM) '生年月日（月）
                model.SetValue(intRow, 4, objJidouData.intBirthdayD) '生年月日（日）
                model.SetValue(intRow, 5, objJidouData.Post)         '郵便番号
                model.SetValue(intRow, 6, objJidouData.Addr)         '住所
                model.SetValue(intRow, 7, objJidouData.Tel)          '電話
                model.SetValue(intRow, 8, objJidouData.Fax)          'FAX
                model.SetValue(intRow, 9, objJidouData.Hogosya)      '保護者名
                model.SetValue(intRow, 10, objJidouData.Kankei)      '関係
                model.SetValue(intRow, 11, objJidouData.KinkyuName)  '緊急連絡先名
                model.SetValue(intRow, 12, objJidouData.TelK(1))      '緊急連絡先TEL
                model.SetValue(intRow, 13, objJidouData.TelK(2))      '緊急連絡先TEL2
                model.SetValue(intRow, 14, objJidouData.Memo)        'メモ

                ' The pupil ID goes into the Tag of column 0, which ProcExecute reads to find the
                ' record to update.
                .Cells(intRow, 0).Tag = objJidouData.JidoId         '児童ID
                intRow += 1
            Next

        End With
        ' Assigns the same model back to the sheet after the loop.
        Me.FpSpread1.ActiveSheet.Models.Data = model
    End Sub

    ''' <summary>
    ''' 処理実行
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function ProcExecute() As Boolean


        Dim jidoGaid As String = String.Empty
        Try

            ' Connects once for the whole save; the Finally below disconnects whether the save
            ' commits or throws.
            G_DB.Connect()


            Try

                ' Every row and the print defaults go in one transaction, so any exception rolls
                ' all of them back and is rethrown.
                G_DB.BeginTransaction()
                'DBへ更新処理
                With Me.FpSpread1.ActiveSheet
                    Dim jdClass As JD_BASE
                    ' Every body row is written back from the sheet whatever the display mode,
                    ' since hidden columns keep their values.
                    For i As Integer = SPR_ROW_BODYTOP To .Rows.Count - 1
                        jidoGaid = CStr(.Cells(i, 0).Tag)
                        ' Looks the record up by the ID tagged on column 0 in subSetDetailData;
                        ' the sheet's row order plays no part.
                        jdClass = C_CL.L_JD_BASE.FindData(jidoGaid)
                        ' Birth-date text goes back to integers through clsUtil.gfncNullDefInt,
                        ' and the blanks that subGetDetailData writes for zero values go through
                        ' the same call.
                        jdClass.Seinen = clsUtil.gfncNullDefInt(.Cells(i, 2).Text)
                        jdClass.Seituki = clsUtil.gfncNullDefInt(.Cells(i, 3).Text)
                        jdClass.Seihi = clsUtil.gfncNullDefInt(.Cells(i, 4).Text)
                        jdClass.Yubin = CStr(IIf(.Cells(i, 5).Text = "", "", .Cells(i, 5).Text))
                        jdClass.Adre = .Cells(i, 6).Text
                        jdClass.Tel = .Cells(i, 7).Text
                        jdClass.Fax = .Cells(i, 8).Text
                        jdClass.Telkin1 = .Cells(i, SPR_COL_KINKYUTEL1).Text
                        jdClass.Telkin2 = .Cells(i, SPR_COL_KINKYUTEL2).Text
                        jdClass.Renraku = .Cells(i, SPR_COL_KINKYUNM).Text
                        jdClass.Hogo = .Cells(i, 9).Text
                        jdClass.Kankei = .Cells(i, SPR_COL_KANKEI).Text
                        jdClass.FMemo = .Cells(i, SPR_COL_MEMO).Text

                        ' Hands the changed record back to C_CL.L_JD_BASE before the list-wide
                        ' update calls that follow the loop.
                        C_CL.L_JD_BASE.SetData(jdClass)
                    Next
                End With


                ' 既定値の保存
                Dim udtPrintDefault As TC_PRINT_DEFAULT = SetDefault()

                ' データセットに値を設定
                G_TC.L_TC_PRINT_DEFAULT.SetData(udtPrintDefault)

                ' Both update calls run after every row and the defaults are set, and the commit
                ' follows only if both return without an exception.
                C_CL.L_JD_BASE.updateD_JIDO(G_TC.D_TC_INFO)
                G_TC.L_TC_PRINT_DEFAULT.updateM_PRINT_DEFAULT()

                G_DB.Commit()

            Catch

                ' Any failure from BeginTransaction to Commit is rolled back and rethrown, so the
                ' caller never receives False.
                G_DB.RollBack()
                Throw

            End Try

            ' True is the only value returned; failures always leave through an exception.
            Return (True)

        Finally

            G_DB.DisConnect(True)

        End Try

    End Function

    ''' <summary>
    ''' Builds the print-default record for this form from the last saved one, filling in the
    ''' teacher ID, the form name as title and S01 from the cursor radio buttons, the same field
    ''' ModuleInitialize reads.
    ''' </summary>
    Private Function SetDefault() As TC_PRINT_DEFAULT

        '前回値情報
        Dim UpdData As TC_PRINT_DEFAULT = G_TC.L_TC_PRINT_DEFAULT.FindData(Me.Name)

        With UpdData
            .TeacherId = G_TeacherId
            .Title = Me.Name
            ' S01 "1" means Enter moves right, and "2" means Enter moves down.
            If Me.rdbCursor1.Checked = True Then
                UpdData.S01 = "1"
            Else
                UpdData.S01 = "2"
            End If
        End With

        Return UpdData

    End Function

    ''' <summary>
    ''' カーソルの移動方向設定
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub ControlCursor()

        ' Maps the cursor radio buttons to the sheet's Enter-key action: option 1 moves right and
        ' option 2 moves down; if neither is checked, the action is left as it was.
        Select Case True
            Case Me.rdbCursor1.Checked
                Me.FpSpread1.EnterKeyAction = ComSpread.ComSpread.移動方向.右
            Case Me.rdbCursor2.Checked
                Me.FpSpread1.EnterKeyAction = ComSpread.ComSpread.移動方向.下
        End Select

    End Sub

End Class
