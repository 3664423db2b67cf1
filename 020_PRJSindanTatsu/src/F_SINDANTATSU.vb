' Shows one student's learning-achievement sheet per subject in a FarPoint spread and exports the
' same data as a printed report or an Excel workbook. A display rebuild runs in a fixed order:
' SpreadInitailize sizes the grid from the visible units, VisibleColumn picks the column group,
' SetKantenName loads the viewpoint list into _KantenList, and JidoDataSet fills one row per
' visible unit. Print and Excel export both go through the F_SINDANWHERE dialog and GetPrintData,
' which builds a flat string DataTable of students × subjects × units. The checkbox and radio
' states are restored from TC_PRINT_DEFAULT in ModuleInitialize and written back in ProcExecute
' when the form closes.
Imports System.Windows.Forms
Imports ComClass
Imports ComControl.ComHimaFormB.画面表示理由
Imports ComControl.ComHimaFormB.学期種類
Imports ComControl.ComHimaFormB.クローズ種類
Imports ComControl.ComHimaForm.タイトルアイコン
Imports ComDB
Imports ComDB.DBDataSet.DB_BASEDataTable
Imports ComDB.DBGlobal
Imports ComLib.LIB_MAIN
Imports ComShare
Imports ComShare.CS
Imports ComShare.CS.clsCst
Imports ComShare.CS.clsCst.教科コード
Imports ComShare.CS.clsCst.学期コード
Imports ComShare.CS.clsCst.単元区分
Imports ComShare.CS.clsCst.認証区分
Imports ComShare.CS.InputCharTypeExtend
Imports ComShare.GL
Imports ComShare.GL.clsGlobal
Imports ComShare.MS
Imports ComShare.MS.clsMsg.メッセージID
Imports ComShare.clsUtil
Imports ComSpread.ComSpread.先頭セルアクション
Imports ComSpread.ComSpread.最終セルアクション
Imports ComSpread.ComSpread.カーソル方向
Imports ComSys
Imports ComTeacher
Imports FarPoint.Win.Spread
Imports PRJ_Setteikyo

Public Class F_SINDANTATSU

#Region "メンバー変数"

    ''' <summary>
    ''' Viewpoint list for the current subject. SetKantenName fills it and JidoDataSet reads it by
    ''' index, so SetKantenName must run first on every refresh; ProcSearch keeps that order.
    ''' </summary>
    Private _KantenList As List(Of SY_KANTEN) = Nothing

#End Region

#Region "定数"

    '列に対応
    Private ReadOnly COL_TANGEN As Integer = 0      '単元
    ''' <summary>
    ''' Column indexes run from 0 to 21 with no gaps. Each of the three viewpoint groups has five
    ''' slots, so slot k (0-based) is addressed as COL_KANTENn_1 + k. The Excel export adds 1 to
    ''' these indexes to get 1-based sheet columns.
    ''' </summary>
    Private ReadOnly COL_GAKUSYU As Integer = 1     '到達目標
    Private ReadOnly COL_HAITEN As Integer = 2      '配点
    Private ReadOnly COL_TOKUTEN1 As Integer = 3    '自分の得点
    Private ReadOnly COL_TOKUTEN2 As Integer = 4    '目標の得点
    Private ReadOnly COL_TOTATSU1 As Integer = 5    '到達率
    Private ReadOnly COL_TOTATSU2 As Integer = 6    '目標の到達率
    Private ReadOnly COL_KANTEN1_1 As Integer = 7   '観点別得点
    Private ReadOnly COL_KANTEN1_2 As Integer = 8   '観点別得点
    Private ReadOnly COL_KANTEN1_3 As Integer = 9   '観点別得点
    Private ReadOnly COL_KANTEN1_4 As Integer = 10  '観点別得点
    Private ReadOnly COL_KANTEN1_5 As Integer = 11  '観点別得点
    Private ReadOnly COL_KANTEN2_1 As Integer = 12  '観点別到達率
    Private ReadOnly COL_KANTEN2_2 As Integer = 13  '観点別到達率
    Private ReadOnly COL_KANTEN2_3 As Integer = 14  '観点別到達率
    Private ReadOnly COL_KANTEN2_4 As Integer = 15  '観点別到達率
    Private ReadOnly COL_KANTEN2_5 As Integer = 16  '観点別到達率
    Private ReadOnly COL_KANTEN3_1 As Integer = 17  '観点別評価
    Private ReadOnly COL_KANTEN3_2 As Integer = 18  '観点別評価
    Private ReadOnly COL_KANTEN3_3 As Integer = 19  '観点別評価
    Private ReadOnly COL_KANTEN3_4 As Integer = 20  '観点別評価
    Private ReadOnly COL_KANTEN3_5 As Integer = 21  '観点別評価

    ''' <summary>
    ''' Written instead of a score, rate or grade whenever a result has Ketsu = 1, both on screen
    ''' and in the print/Excel data.
    ''' </summary>
    Private ReadOnly TEXT_KESSEKI As String = "欠"      '欠席表示
    ''' <summary>
    ''' Rows 0 and 1 are the two header rows (group titles, then viewpoint names); unit data starts
    ''' at row index 2, and these rows are frozen.
    ''' </summary>
    Private ReadOnly FIXED_ROWS As Integer = 2          'スプレッドの固定行数

    Private ReadOnly CLR_HED As Color = Color.Lavender    'ヘッダーの色
    ''' <summary>
    ''' CLR_A and CLR_B colour grade text on screen, in the report and in Excel. CLR_C is passed
    ''' only to the report and Excel; on screen, C grades use SystemColors.ControlText.
    ''' </summary>
    Private ReadOnly CLR_A As Color = Color.Red           'A評価色
    Private ReadOnly CLR_B As Color = Color.Green         'B評価色
    Private ReadOnly CLR_C As Color = Color.Black         'C評価色

    '帳票関連
    Private ReadOnly EXL_TMP_FILE As String = "学習到達度シート.xlsx"
    ''' <summary>
    ''' Formatted with the report name from the print dialog to give the default save file name,
    ''' e.g. a report name "Sheet" gives "Sheet.xlsx".
    ''' </summary>
    Private ReadOnly EXL_SAVE_FILE As String = "{0}.xlsx"
    ''' <summary>
    ''' Row 1, column 1 of the workbook receives the report title.
    ''' </summary>
    Private ReadOnly EU_Row_Title As Integer = 1
    Private ReadOnly EU_Col_Title As Integer = 1

#End Region

#Region "初期処理"

    ''' <summary>
    ''' コンストラクタ
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub New()

        ' この呼び出しはデザイナーで必要です。
        InitializeComponent()

        ' InitializeComponent() 呼び出しの後で初期化を追加します。


    End Sub

    ''' <summary>
    ''' 教科変更後の処理
    ''' </summary>
    ''' <remarks></remarks>
    Protected Overrides Sub OnPostSubjectChanged()
        '表の初期処理
        SpreadInitailize()
    End Sub

    ''' <summary>
    ''' 最後の授業情報をリロード後処理
    ''' </summary>
    ''' <remarks>クラスモジュールのメソッドだからwithevents指定できない</remarks>
    Protected Overrides Sub OnPostClassDataReload()
        ' Rebinds the student list to the reloaded class data so the list does not keep entries
        ' from before the reload.
        Me.lstJido.SetListJido(C_CL.L_JD_BASE)
    End Sub

    ''' <summary>
    ''' 表示モードを変更した時の処理
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub rdbDisp1_CheckedChanged(sender As Object, e As EventArgs)
        ' While _LoadFlag is set, programmatic state changes must not trigger a search.
        If _LoadFlag Then Exit Sub

        ' This reason makes ProcSearch keep the existing grid layout and only re-apply visibility,
        ' viewpoint names and values.
        ProcSearch(悪い例_設定ファイルの再読み込み)
    End Sub

    ''' <summary>
    ''' 表示モードを変更した時の処理
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub rdbDisp2_CheckedChanged(sender As Object, e As EventArgs)
        ' Same guard as the other display-mode handler; without it, restoring control states would
        ' run searches on a half-prepared form.
        If _LoadFlag Then Exit Sub

        ProcSearch(悪い例_設定ファイルの再読み込み)
    End Sub

    ''' <summary>
    ''' 観点が変更された時の処理
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub rdbKanten1_CheckedChanged(sender As Object, e As EventArgs) Handles rdbKanten1.CheckedChanged

        ' Switching the viewpoint radio changes which viewpoint list GetKantenList returns, so the
        ' headers and values are refilled without rebuilding the grid.
        If _LoadFlag Then Exit Sub

        ProcSearch(悪い例_設定ファイルの再読み込み)
    End Sub

    ''' <summary>
    ''' 評価表示のチェック状態が変わった時の処理
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub chkHyoka_CheckedChanged(sender As Object, e As EventArgs) Handles chkHyoka.CheckedChanged
        ' chkHyoka decides whether the viewpoint evaluation columns or the viewpoint rate columns
        ' are visible (see VisibleColumn).
        If _LoadFlag Then Exit Sub

        ProcSearch(悪い例_設定ファイルの再読み込み)
    End Sub

    ''' <summary>
    ''' 目標を表示するのチェック状態が変わった時の処理
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub chkMokuhyo_CheckedChanged(sender As Object, e As EventArgs) Handles chkMokuhyo.CheckedChanged
        ' chkMokuhyo controls only the visibility of the target-rate column, so no rebuild of the
        ' grid structure is needed.
        If _LoadFlag Then Exit Sub

        ProcSearch(悪い例_設定ファイルの再読み込み)
    End Sub

    ''' <summary>
    ''' リストで生徒が選択された時の処理
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub lstJido_SelectedIndexChanged(sender As Object, e As EventArgs) Handles lstJido.SelectedIndexChanged
        ' Every data column depends on the selected student (lstJido.SelectedValue), so a new
        ' selection refills all rows.
        If _LoadFlag Then Exit Sub

        ProcSearch(悪い例_設定ファイルの再読み込み)
    End Sub

#End Region

  
#Region "[ボタンイベント]"

    ''' <summary>
    ''' 目標_達成率の設定ボタンをクリック
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub btnMokuhyoHenko_Click(sender As Object, e As EventArgs) Handles btnMokuhyoHenko.Click
        ' The settings screen requires administrator authentication; the result is read back from
        ' G_Authentication just below.
        Call CheckAuthentication(Me, 管理者, False, False)

        ' If authentication fails or is cancelled, nothing is opened and the form stays as it is.
        If Not G_Authentication(管理者) Then Exit Sub

        ' The current subject is saved before the settings form runs, because that form may leave
        ' G_SubjectCd at a different value.
        Dim intSub As Integer = G_SubjectCd

        ' The settings form is modal and this form is hidden meanwhile; Using disposes it once the
        ' reload below has finished.
        Using F As New F_Setteikyo
            ' Me.Show at the end of the handler reverses this hide after the data is reloaded.
            Me.Hide()
            F.戻るボタン = 悪い例_保存用
            F.ShowDialog()

            Try
                ' Settings changed in the dialog are only visible after the teacher and class data
                ' are reloaded from the database. Finally always disconnects, even when a load
                ' throws.
                DBGlobal.G_DB.Connect()
                C_TCN.ProcNew(MenuNo, DBGlobal.G_DB, G_SY, G_TC, G_TeacherId, G_Nen, False, True)
                C_CL.LoadData(G_TeacherId, G_ClassId, MenuNo)
                C_CL.MiniTestHanei()
            Finally
                DBGlobal.G_DB.DisConnect(True)
            End Try
        End Using

        ' If the settings form left a subject other than 国語, 算数, 理科 or 社会 selected, the subject
        ' saved before the dialog is restored. Example: entering with 算数 and leaving with 外国語
        ' resets G_SubjectCd to 算数.
        If G_SubjectCd.ToString <> InputCharTypeExtend.ToID(国語) AndAlso
            G_SubjectCd.ToString <> InputCharTypeExtend.ToID(算数) AndAlso
            G_SubjectCd.ToString <> InputCharTypeExtend.ToID(理科) AndAlso
            G_SubjectCd.ToString <> InputCharTypeExtend.ToID(社会) Then
            G_SubjectCd = intSub
        End If

        ' ChangeSubject runs before ProcSearch so the grid is rebuilt for the subject that was
        ' settled above.
        ChangeSubject()
        ProcSearch(初期表示)

        Me.Show()
        '一覧にフォーカスある場合は、その項目を選択状態にする
        lstJido.Focus()
    End Sub

    ''' <summary>
    ''' 学習到達度シートの設定ボタンをクリック
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub btnSheetSettei_Click(sender As Object, e As EventArgs) Handles btnSheetSettei.Click

        ' The sheet settings form edits C_TCN, which it receives below. After it closes, the
        ' subject is re-applied and the grid fully rebuilt, because the unit list and its
        ' visibility flags may have changed.
        Using F As New F_SINDANTATSUHEN
            Me.Visible = False
            ' The same C_TCN instance is shared, so any edits the dialog makes to it are what
            ' ProcSearch reads afterwards.
            F.C_TCN = C_TCN
            F.Text = Me.Text
            F.ShowDialog()
            ChangeSubject()
            ProcSearch(初期表示)
            Me.Visible = True
            '一覧にフォーカスある場合は、その項目を選択状態にする
            lstJido.Focus()
        End Using

    End Sub
#End Region

#Region "[メニューボタンイベント]"
    '印刷
    Protected Overrides Sub OnPrintButton()
        ' Print and Excel export both start from the same condition dialog and the same
        ' GetPrintData table.
        ProcPrint()
    End Sub

    'ファイル出力
    Protected Overrides Sub OnExcelButton()
        ProcExcel()
    End Sub

    '戻る
    Protected Overrides Function OnCloseButton() As Boolean
        ' The close succeeds only if the display settings are saved; ProcExecute rethrows on
        ' failure, so the exception reaches the base class instead of a False result.
        Return ProcExecute()
    End Function

#End Region

#Region "データを検索し、スプレッドにセットする"

    ''' <summary>
    ''' ツールボタン以外の全てのコントロールの状態設定等を行う
    ''' </summary>
    ''' <remarks></remarks>
    Protected Overrides Sub ModuleInitialize()

        ' Runs MiniTestHanei before the controls are prepared, the same call that follows each
        ' reload in btnMokuhyoHenko_Click.
        C_CL.MiniTestHanei()

        '「学期」を非表示にする
        Me.cmbGaki.Visible = False

        '前回選択した表示モードのラジオを選択
        Dim tp As TC_PRINT_DEFAULT = DBGlobal.G_TC.L_TC_PRINT_DEFAULT.FindData(Me.Name)

        '評価表示のチェック
        Select Case tp.S02
            ' S02, S03 and S04 mirror what SetTC_PRINT_DEFAULT writes. Any value other than the
            ' ones listed leaves the control in its designer state.
            Case "1" : chkHyoka.Checked = True
            Case "0" : chkHyoka.Checked = False
        End Select
        '目標を表示するのチェック
        Select Case tp.S03
            Case "1" : chkMokuhyo.Checked = True
            Case "0" : chkMokuhyo.Checked = False
        End Select
        '観点別のラジオ
        Select Case tp.S04
            ' "1" selects rdbKanten1 and "2" selects rdbKanten2, matching the "1"/"2" values saved
            ' on close.
            Case "1" : rdbKanten1.Checked = True
            Case "2" : rdbKanten2.Checked = True
        End Select

        ' Fills the student list, whose SelectedValue is the student id every data lookup in this
        ' form uses.
        lstJido.SetListJido(C_CL.L_JD_BASE)


        ' Sets the spread's focus indicator renderer; the argument 1 is passed straight to
        ' DefaultFocusIndicatorRenderer.
        Me.FpSpread1.FocusRenderer = New DefaultFocusIndicatorRenderer(1)

    End Sub

    ''' <summary>
    ''' データを検索し、スプレッドにセットする
    ''' </summary>
    ''' <remarks></remarks>
    Protected Overrides Sub ProcSearch(ByVal Reason As 画面表示理由, ByVal ParamArray params() As Object)
        ' A full grid reset happens for every reason except 悪い例_設定ファイルの再読み込み. The control handlers
        ' pass that value so the layout, row count and active cell are kept while the contents
        ' below are refreshed.
        If Reason <> 悪い例_設定ファイルの再読み込み Then SpreadInitailize()    '表の初期処理

        ' Order matters: visibility first, then SetKantenName loads _KantenList, which JidoDataSet
        ' needs to place viewpoint values.
        VisibleColumn()                                                         '表示するカラムと表示しないカラムを設定
        SetKantenName()                                                         '観点名を更新
        JidoDataSet()                                                           '自動記録の結果をセット

        If Reason <> 悪い例_設定ファイルの再読み込み Then FpSpread1.CustomSetActiveCell(FIXED_ROWS, COL_GAKUSYU) 'どこかの生徒をアクティブにしないとマウスホイールのスクロールに異常がおきる

        '一覧にフォーカスある場合は、その項目を選択状態にする
        lstJido.Focus()
    End Sub

    ''' <summary>
    ''' 単元の数を取得する
    ''' </summary>
    ''' <returns>単元の数</returns>
    ''' <remarks></remarks>
    Private Function GetTangenCount() As Integer
        ' Counts only units with HyojiFlg = 1, the same filter JidoDataSet uses. That keeps
        ' RowCount equal to FIXED_ROWS plus the number of rows actually filled.
        Dim tps As List(Of TC_TANGEN) = C_TCN.L_TC_TANGEN.PickupTangen(C_TCN, -1, G_SubjectCd)
        Dim tcCnt As Integer = 0
        For Each tp As TC_TANGEN In tps
            ' Example: five units with flags 1, 0, 1, 1, 0 give 3, so the grid gets 2 + 3 = 5
            ' rows.
            If tp.HyojiFlg = 1 Then
                tcCnt += 1
            End If
        Next
        Return tcCnt
    End Function

    ''' <summary>
    ''' 表示するカラムと、しないカラムを設定する
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub VisibleColumn()

        ' Checked shows the five viewpoint evaluation columns; unchecked shows the five viewpoint
        ' rate columns. The viewpoint score columns are hidden in both branches.
        If chkHyoka.Checked = True Then

            '観点別
            '得点、到達度関連を隠す
            FpSpread1_Sheet1.Columns(COL_KANTEN1_1).Visible = False
            FpSpread1_Sheet1.Columns(COL_KANTEN1_2).Visible = False
            FpSpread1_Sheet1.Columns(COL_KANTEN1_3).Visible = False
            FpSpread1_Sheet1.Columns(COL_KANTEN1_4).Visible = False
            FpSpread1_Sheet1.Columns(COL_KANTEN1_5).Visible = False

            FpSpread1_Sheet1.Columns(COL_KANTEN2_1).Visible = False
            FpSpread1_Sheet1.Columns(COL_KANTEN2_2).Visible = False
            FpSpread1_Sheet1.Columns(COL_KANTEN2_3).Visible = False
            FpSpread1_Sheet1.Columns(COL_KANTEN2_4).Visible = False
            FpSpread1_Sheet1.Columns(COL_KANTEN2_5).Visible = False

            '観点別評価出す
            FpSpread1_Sheet1.Columns(COL_KANTEN3_1).Visible = True
            FpSpread1_Sheet1.Columns(COL_KANTEN3_2).Visible = True
            FpSpread1_Sheet1.Columns(COL_KANTEN3_3).Visible = True
            FpSpread1_Sheet1.Columns(COL_KANTEN3_4).Visible = True
            FpSpread1_Sheet1.Columns(COL_KANTEN3_5).Visible = True

        Else

            '得点
            FpSpread1_Sheet1.Columns(COL_KANTEN1_1).Visible = False
            FpSpread1_Sheet1.Columns(COL_KANTEN1_2).Visible = False
            FpSpread1_Sheet1.Columns(COL_KANTEN1_3).Visible = False
            FpSpread1_Sheet1.Columns(COL_KANTEN1_4).Visible = False
            FpSpread1_Sheet1.Columns(COL_KANTEN1_5).Visible = False


            '到達度出す
            FpSpread1_Sheet1.Columns(COL_KANTEN2_1).Visible = True
            FpSpread1_Sheet1.Columns(COL_KANTEN2_2).Visible = True
            FpSpread1_Sheet1.Columns(COL_KANTEN2_3).Visible = True
            FpSpread1_Sheet1.Columns(COL_KANTEN2_4).Visible = True
            FpSpread1_Sheet1.Columns(COL_KANTEN2_5).Visible = True


            FpSpread1_Sheet1.Columns(COL_KANTEN3_1).Visible = False
            FpSpread1_Sheet1.Columns(COL_KANTEN3_2).Visible = False
            FpSpread1_Sheet1.Columns(COL_KANTEN3_3).Visible = False
            FpSpread1_Sheet1.Columns(COL_KANTEN3_4).Visible = False
            FpSpread1_Sheet1.Columns(COL_KANTEN3_5).Visible = False

        End If

        ' Points total and both score columns are always hidden on screen, though JidoDataSet
        ' still fills them; the rate column is always shown.
        FpSpread1_Sheet1.Columns(COL_HAITEN).Visible = False
        FpSpread1_Sheet1.Columns(COL_TOKUTEN1).Visible = False
        FpSpread1_Sheet1.Columns(COL_TOKUTEN2).Visible = False
        FpSpread1_Sheet1.Columns(COL_TOTATSU1).Visible = True
        ' Target rate visibility follows the checkbox directly, with no other condition.
        FpSpread1_Sheet1.Columns(COL_TOTATSU2).Visible = chkMokuhyo.Checked
    End Sub

    ''' <summary>
    ''' スプレッドに観点名称を設定する
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub SetKantenName()

        ' The second argument is rdbKanten1.Checked, so the choice of viewpoint radio decides
        ' which viewpoint list is returned for the current subject.
        _KantenList = G_SY.L_SY_KANTEN.GetKantenList(G_SubjectCd, rdbKanten1.Checked, False, False)

        Dim i As Integer

        ' Clears all five name slots in every group first, so switching to a subject with fewer
        ' viewpoints does not leave old names in the trailing slots.
        For i = 0 To 4
            FpSpread1_Sheet1.Cells(1, COL_KANTEN1_1 + i).Value = ""
            FpSpread1_Sheet1.Cells(1, COL_KANTEN2_1 + i).Value = ""
            FpSpread1_Sheet1.Cells(1, COL_KANTEN3_1 + i).Value = ""
        Next

        ' idx advances for every list entry, including KantenCd = -1, so each entry keeps its own
        ' slot position and a -1 entry shows as a blank header.
        Dim idx As Integer = 0
        For Each Kanten In _KantenList

            ' Entries with KantenCd = -1 get an empty header; JidoDataSet still queries them by
            ' position.
            If Kanten.KantenCd <> -1 Then

                FpSpread1_Sheet1.Cells(1, COL_KANTEN1_1 + idx).Value = Kanten.KantenRkNm
                FpSpread1_Sheet1.Cells(1, COL_KANTEN2_1 + idx).Value = Kanten.KantenRkNm
                FpSpread1_Sheet1.Cells(1, COL_KANTEN3_1 + idx).Value = Kanten.KantenRkNm

            Else

                FpSpread1_Sheet1.Cells(1, COL_KANTEN1_1 + idx).Value = ""
                FpSpread1_Sheet1.Cells(1, COL_KANTEN2_1 + idx).Value = ""
                FpSpread1_Sheet1.Cells(1, COL_KANTEN3_1 + idx).Value = ""
            End If

            ' Example: a list with codes 3, -1, 5 writes names in slots 0 and 2 and leaves slot 1
            ' blank.
            idx += 1
        Next
    End Sub

    ''' <summary>
    ''' 自動採点データをスプレッドにセットする
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub JidoDataSet()

        ' Same unit list and HyojiFlg filter as GetTangenCount, so rows are written in the same
        ' order and number that SpreadInitailize allocated.
        Dim tps As List(Of TC_TANGEN) = C_TCN.L_TC_TANGEN.PickupTangen(C_TCN, -1, G_SubjectCd)

        ' Data rows start below the two header rows and advance only for visible units.
        Dim intRow As Integer = FIXED_ROWS
        Dim rec As JD_RESULT

        For Each tp As TC_TANGEN In tps

            ' Hidden units produce no row and do not advance intRow.
            If tp.HyojiFlg = 1 Then

                FpSpread1_Sheet1.Cells(intRow, COL_TANGEN).Value = tp.TangenNm
                FpSpread1_Sheet1.Cells(intRow, COL_GAKUSYU).Value = tp.Nerai

                ' Unit-level result for the selected student. Its fields supply the total, score
                ' and rate columns; rec is reused below for each viewpoint.
                rec = C_CL.L_JD_TANGEN_KANTEN.GetTangenInfo(C_CL, lstJido.SelectedValue, tp.Gaki, G_SubjectCd, tp.TangenCd)

                '配点合計
                If tp.TangenKbn.ToString = InputCharTypeExtend.ToID(算数計算練習) Then
                    ' For 算数計算練習 units the points total comes from the result (HaitenEx) instead
                    ' of the unit's BaseHaitenGoukei.
                    SetCellValue(intRow, COL_HAITEN, rec.HaitenEx)
                Else
                    SetCellValue(intRow, COL_HAITEN, tp.BaseHaitenGoukei)
                End If


                '自分の得点
                If rec.Ketsu <> 1 Then
                    ' Ketsu = 1 shows 欠 instead of the score; any other value writes the numeric
                    ' score through SetCellValue.
                    SetCellValue(intRow, COL_TOKUTEN1, rec.Tokuten)
                Else
                    SetCellValue(intRow, COL_TOKUTEN1, TEXT_KESSEKI)
                End If

                '目標の得点
                If tp.TangenKbn.ToString = InputCharTypeExtend.ToID(算数計算練習) Then
                    ' Target score for 算数計算練習 comes from KijunAEx; other unit types use TokutenA.
                    SetCellValue(intRow, COL_TOKUTEN2, rec.KijunAEx)
                Else
                    SetCellValue(intRow, COL_TOKUTEN2, rec.TokutenA)
                End If

                '到達率
                If rec.Ketsu <> 1 Then
                    ' Own rate follows the same absence rule as the score: 欠 when Ketsu = 1,
                    ' otherwise BaseTotatuRitu.
                    SetCellValue(intRow, COL_TOTATSU1, rec.BaseTotatuRitu)
                Else
                    SetCellValue(intRow, COL_TOTATSU1, TEXT_KESSEKI)
                End If

                '目標の到達率
                If tp.TangenKbn.ToString = InputCharTypeExtend.ToID(算数計算練習) Then
                    ' Target rate uses TotatuA for 算数計算練習 and BaseTotatuA for every other unit
                    ' type; it is written even when the student was absent.
                    SetCellValue(intRow, COL_TOTATSU2, rec.TotatuA)
                Else
                    SetCellValue(intRow, COL_TOTATSU2, rec.BaseTotatuA)
                End If

                Dim i As Integer

                '観点別の得点、到達度、評価の初期値設定
                For i = 1 To 5

                    ' Every slot in all three groups starts as "-". Slots beyond the viewpoint
                    ' count, or viewpoints with no data for this unit, keep that dash.
                    SetCellValue(intRow, COL_KANTEN1_1 + i - 1, "-")
                    SetCellValue(intRow, COL_KANTEN2_1 + i - 1, "-")
                    SetCellValue(intRow, COL_KANTEN3_1 + i - 1, "-")

                Next

                ' Position i in _KantenList maps to slot i - 1 in each group, matching the header
                ' order set by SetKantenName.
                For i = 1 To _KantenList.Count

                    ' rec is overwritten with the viewpoint-level result; the unit-level values
                    ' are already written, so nothing later needs them.
                    rec = C_CL.L_JD_TANGEN_KANTEN.GetKantenInfo(C_CL, lstJido.SelectedValue, tp.Gaki, G_SubjectCd, tp.TangenCd, _KantenList(i - 1).KantenCd)

                    ' When ExistKanten is false the cells keep "-"; only existing viewpoints are
                    ' filled.
                    If rec.ExistKanten Then

                        ' Not absent: score, rate and grade are written. The grade goes through
                        ' SetCellValue, which turns "A"/"B"/"C" into the teacher's display text
                        ' and colour.
                        If rec.Ketsu <> 1 Then

                            SetCellValue(intRow, COL_KANTEN1_1 + i - 1, rec.Tokuten)
                            SetCellValue(intRow, COL_KANTEN2_1 + i - 1, rec.BaseTotatuRitu)
                            SetCellValue(intRow, COL_KANTEN3_1 + i - 1, rec.Hyoka)

                        Else
                            SetCellValue(intRow, COL_KANTEN1_1 + i - 1, TEXT_KESSEKI)
                            SetCellValue(intRow, COL_KANTEN2_1 + i - 1, TEXT_KESSEKI)
                            SetCellValue(intRow, COL_KANTEN3_1 + i - 1, TEXT_KESSEKI)
                        End If

                    End If

                Next

                intRow += 1

            End If

        Next

    End Sub

    ''' <summary>
    ''' スプレッド初期処理
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub SpreadInitailize()

        Dim ctx As ComSpread.CustomTextCellType

        ' Reset clears all previous spans, cell types, colours and values, so everything below is
        ' reapplied from scratch on every full rebuild.
        Me.FpSpread1_Sheet1.Reset()

        FpSpread1_Sheet1.RowHeaderVisible = False
        FpSpread1_Sheet1.ColumnHeaderVisible = False

        ' The row count is fixed here from the visible-unit count; JidoDataSet relies on exactly
        ' this many data rows existing.
        FpSpread1_Sheet1.RowCount = FIXED_ROWS + GetTangenCount() 'データを取得する時点では決定していた方が良い？
        ' Columns 0 to COL_KANTEN3_5 inclusive, which is 22 columns.
        FpSpread1_Sheet1.ColumnCount = COL_KANTEN3_5 + 1

        ' Freezing the two header rows keeps titles and viewpoint names visible while unit rows
        ' scroll.
        FpSpread1_Sheet1.FrozenRowCount = FIXED_ROWS

        ' Row 0 holds group titles and row 1 the viewpoint names written by SetKantenName; data
        ' rows are 33 high to fit wrapped learning-goal text.
        FpSpread1_Sheet1.Rows(0).Height = 20
        FpSpread1_Sheet1.Rows(1).Height = 23

        Dim row As Integer
        For row = FIXED_ROWS To FpSpread1_Sheet1.RowCount - 1
            FpSpread1_Sheet1.Rows(row).Height = 33
        Next

        ' The first seven columns have a single title spanning both header rows (RowSpan = 2); the
        ' viewpoint groups instead span five columns in row 0.
        FpSpread1_Sheet1.Columns(COL_TANGEN).Width = 110
        FpSpread1_Sheet1.Cells(0, COL_TANGEN).Value = "単元名"
        FpSpread1_Sheet1.Cells(0, COL_TANGEN).RowSpan = 2

        FpSpread1_Sheet1.Columns(COL_GAKUSYU).Width = 305
        FpSpread1_Sheet1.Cells(0, COL_GAKUSYU).Value = "学習の目標(ねらい)"
        FpSpread1_Sheet1.Cells(0, COL_GAKUSYU).RowSpan = 2

        FpSpread1_Sheet1.Columns(COL_HAITEN).Width = 36
        FpSpread1_Sheet1.Cells(0, COL_HAITEN).Value = "配点" & vbCrLf & "合計"
        FpSpread1_Sheet1.Cells(0, COL_HAITEN).RowSpan = 2

        FpSpread1_Sheet1.Columns(COL_TOKUTEN1).Width = 36
        FpSpread1_Sheet1.Cells(0, COL_TOKUTEN1).Value = "自分" & vbCrLf & "の" & vbCrLf & "得点"
        FpSpread1_Sheet1.Cells(0, COL_TOKUTEN1).RowSpan = 2

        FpSpread1_Sheet1.Columns(COL_TOKUTEN2).Width = 36
        FpSpread1_Sheet1.Cells(0, COL_TOKUTEN2).Value = "目標" & vbCrLf & "の" & vbCrLf & "得点"
        FpSpread1_Sheet1.Cells(0, COL_TOKUTEN2).RowSpan = 2

        FpSpread1_Sheet1.Columns(COL_TOTATSU1).Width = 44
        FpSpread1_Sheet1.Cells(0, COL_TOTATSU1).Value = "到達率"
        FpSpread1_Sheet1.Cells(0, COL_TOTATSU1).RowSpan = 2

        FpSpread1_Sheet1.Columns(COL_TOTATSU2).Width = 44
        FpSpread1_Sheet1.Cells(0, COL_TOTATSU2).Value = "目標の" & vbCrLf & "到達率"
        FpSpread1_Sheet1.Cells(0, COL_TOTATSU2).RowSpan = 2


        Dim col As Integer
        For col = COL_KANTEN1_1 To COL_KANTEN3_5
            FpSpread1_Sheet1.Columns(col).Width = 36
        Next

        FpSpread1_Sheet1.Cells(0, COL_KANTEN1_1).Value = "観点別得点"
        ' Each group title covers its five slots in row 0; row 1 below it receives the individual
        ' viewpoint names.
        FpSpread1_Sheet1.Cells(0, COL_KANTEN1_1).ColumnSpan = 5

        FpSpread1_Sheet1.Cells(0, COL_KANTEN2_1).Value = "観点別到達率"
        FpSpread1_Sheet1.Cells(0, COL_KANTEN2_1).ColumnSpan = 5

        FpSpread1_Sheet1.Cells(0, COL_KANTEN3_1).Value = "観点別評価"
        FpSpread1_Sheet1.Cells(0, COL_KANTEN3_1).ColumnSpan = 5

        '対象列のセルをマージする
        FpSpread1.CustomCellSetText(0, COL_TANGEN, FIXED_ROWS - 1, COL_GAKUSYU, CellHorizontalAlignment.Center, CellVerticalAlignment.Center, FarPoint.Win.TextOrientation.TextHorizontal, True, True,
                                    "ＭＳ ゴシック", 9, FontStyle.Regular, Windows.Forms.ImeMode.Disable, True, False)
        ' Unit name and learning-goal cells are left/top aligned for multi-line text, while the
        ' header block above is centred.
        FpSpread1.CustomCellSetText(FIXED_ROWS, COL_TANGEN, FpSpread1_Sheet1.RowCount - 1, COL_GAKUSYU, CellHorizontalAlignment.Left, CellVerticalAlignment.Top, FarPoint.Win.TextOrientation.TextHorizontal, False, True,
                                    "ＭＳ ゴシック", 9, FontStyle.Regular, Windows.Forms.ImeMode.Disable, True, False)

        '単元は折り返しがある
        For row = FIXED_ROWS To FpSpread1_Sheet1.RowCount - 1
            ' The cast relies on the CustomCellSetText call above having given these cells a
            ' ComSpread.CustomTextCellType, so this loop must come after it.
            ctx = CType(FpSpread1_Sheet1.Cells(row, COL_GAKUSYU).CellType, ComSpread.CustomTextCellType)
            ctx.CharSpacing = 0
        Next

        '対象列のセルをマージする
        FpSpread1.CustomCellSetText(0, COL_HAITEN, FIXED_ROWS - 1, COL_TOTATSU2, CellHorizontalAlignment.Center, CellVerticalAlignment.Center, FarPoint.Win.TextOrientation.TextHorizontal, True, True,
                                    "ＭＳ ゴシック", 9, FontStyle.Regular, Windows.Forms.ImeMode.Disable, True, False)
        ' Numeric columns (points total to target rate) are right-aligned in data rows; their
        ' headers are centred.
        FpSpread1.CustomCellSetText(FIXED_ROWS, COL_HAITEN, FpSpread1_Sheet1.RowCount - 1, COL_TOTATSU2, CellHorizontalAlignment.Right, CellVerticalAlignment.Center, FarPoint.Win.TextOrientation.TextHorizontal, True, True,
                                    "ＭＳ ゴシック", 9, FontStyle.Regular, Windows.Forms.ImeMode.Disable, True, False)

        FpSpread1.CustomCellSetText(0, COL_KANTEN1_1, FIXED_ROWS - 1, COL_KANTEN3_5, CellHorizontalAlignment.Center, CellVerticalAlignment.Center, FarPoint.Win.TextOrientation.TextHorizontal, True, True,
                                    "ＭＳ ゴシック", 9, FontStyle.Regular, Windows.Forms.ImeMode.Disable, True, False)
        FpSpread1.CustomCellSetText(FIXED_ROWS, COL_KANTEN1_1, FpSpread1_Sheet1.RowCount - 1, COL_KANTEN3_5, CellHorizontalAlignment.Center, CellVerticalAlignment.Center, FarPoint.Win.TextOrientation.TextHorizontal, True, True,
                                    "ＭＳ ゴシック", 9, FontStyle.Regular, Windows.Forms.ImeMode.Disable, True, False)

        '色の変化で見出しと分かるように設定
        For row = 0 To FIXED_ROWS - 1
            ' The header rows and the unit-name column share the emphasised title colour, marking
            ' them as headings.
            FpSpread1_Sheet1.Rows(row).BackColor = Color_強調タイトルベース
        Next

        For row = FIXED_ROWS To FpSpread1_Sheet1.RowCount - 1
            FpSpread1_Sheet1.Cells(row, COL_TANGEN).BackColor = Color_強調タイトルベース
        Next

        For col = 0 To FpSpread1_Sheet1.ColumnCount - 1
            ' Draws a line down each column over all rows; the flags passed select which edge of
            ' the range is drawn.
            FpSpread1.CustomCellSetLineOnly(0, col, FpSpread1_Sheet1.RowCount - 1, col, Color.Black, 1, False, False, True, False)
        Next

        For row = 0 To FpSpread1_Sheet1.RowCount - 1
            ' Draws a line along each row across all columns, so together with the column loop
            ' every cell gets a grid border.
            FpSpread1.CustomCellSetLineOnly(row, 0, row, FpSpread1_Sheet1.ColumnCount - 1, Color.Black, 1, False, False, False, True)
        Next

    End Sub

    ''' <summary>
    ''' セルに値をセットする（文字列の場合はABCの置き換えする）
    ''' </summary>
    ''' <param name="intRow">行</param>
    ''' <param name="intCol">列</param>
    ''' <param name="Value">値</param>
    ''' <remarks></remarks>
    Private Sub SetCellValue(intRow As Integer, intCol As Integer, Value As Object)

        ' Strings go through grade substitution; any other value is passed to CInt and then
        ' gfncEmptyCnvInt. Under the language rules, Nothing is not a String and CInt(Nothing) is
        ' 0.
        If TypeOf Value Is String Then

            ' The teacher/year settings record supplies the display text for each grade; it is
            ' looked up again on each string value.
            Dim rec As TC_FNC = DBGlobal.G_TC.L_TC_FNC.FindData(G_TeacherId, G_Nen)

            ' Only the exact one-character strings "A", "B" and "C" are replaced. Values such as
            ' "-" and 欠 fall to Case Else and are written unchanged.
            Select Case CStr(Value)
                Case "A"
                    FpSpread1_Sheet1.Cells(intRow, intCol).Value = rec.AHyoji
                    FpSpread1_Sheet1.Cells(intRow, intCol).ForeColor = CLR_A
                Case "B"
                    FpSpread1_Sheet1.Cells(intRow, intCol).Value = rec.BHyoji
                    FpSpread1_Sheet1.Cells(intRow, intCol).ForeColor = CLR_B
                Case "C"
                    FpSpread1_Sheet1.Cells(intRow, intCol).Value = rec.CHyoji
                    FpSpread1_Sheet1.Cells(intRow, intCol).ForeColor = SystemColors.ControlText
                ' Resetting ForeColor for other strings stops a colour set by a grade in an
                ' earlier fill from staying on the cell.
                Case Else
                    FpSpread1_Sheet1.Cells(intRow, intCol).Value = Value
                    FpSpread1_Sheet1.Cells(intRow, intCol).ForeColor = SystemColors.ControlText
            End Select

        Else
            ' Numbers are converted with CInt, so a fractional rate is rounded to an integer
            ' before it is shown.
            FpSpread1_Sheet1.Cells(intRow, intCol).Value = gfncEmptyCnvInt(CInt(Value))
        End If

    End Sub
#End Region

#Region "[印刷]"

    ''' <summary>
    ''' 印刷処理
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub ProcPrint()

        '印刷設定画面用オブジェクト生成
        Using objFrm As New F_SINDANWHERE
            'オブジェクトにプロパティを設定
            objFrm.C_TCN = C_TCN
            ' The condition dialog receives the data holders, the current student and the
            ' target-display setting, and returns the subjects, range and print options chosen.
            objFrm.C_CL = C_CL
            objFrm.JidoId = lstJido.SelectedValue
            objFrm.MokuhyoShow = chkMokuhyo.Checked
            'オブジェクト表示
            If objFrm.ShowDialog() = Windows.Forms.DialogResult.Cancel Then
                ' Cancel ends printing before the report object is created.
                Exit Sub
            End If
            ' The report object is created outside the Try so the Finally below can always dispose
            ' it, including on the early Exit Sub paths.
            Dim rptF As New R_SindanTatsuB
            Try
                '------------------------------------
                ' ﾌﾟﾛﾊﾟﾃｨ設定
                '------------------------------------
                '色設定
                rptF.CLR_A = CLR_A                                      'A評価色
                rptF.CLR_B = CLR_B                                      'B評価色
                rptF.CLR_C = CLR_C                                      'その他色

                '印刷範囲
                rptF.SotenPrint = objFrm.SotenPrint                'チェックの状態を設定
                ' The report gets the dialog's print-range choices and the form's current checkbox
                ' states; the colours above match the on-screen grade colours.
                rptF.KantenPrint = objFrm.KantenPrint              '　　〃
                rptF.MokuhyoPrint = chkMokuhyo.Checked
                rptF.HyokaPrint = chkHyoka.Checked

                '-----------------データの設定-----------------
                'データソースの設定
                Using dt As DataTable = GetPrintData(objFrm)
                    ' No matching students or subjects produce an empty table; the preview is
                    ' skipped and Finally still disposes the report.
                    If dt.Rows.Count = 0 Then
                        Exit Sub
                    End If
                    ' The DataTable is disposed by Using when the preview closes, so the report
                    ' must only read it while the viewer is open.
                    rptF.DataSource = dt

                    '-----------------帳票の表示-----------------
                    Using frm2 As New ComReport.ComViewer
                        'プレビュー画面表示
                        frm2.Title = Title + SubTitle
                        ' The viewer shows the report modally; Exit Sub after it still runs every
                        ' enclosing Using and Finally.
                        frm2.Report = rptF
                        frm2.ShowDialog()
                        Exit Sub
                    End Using
                End Using
            Finally
                ' Runs on all exits from the Try, including Exit Sub, so the report is disposed
                ' exactly once.
                If (rptF IsNot Nothing) Then
                    rptF.Dispose()
                    rptF = Nothing
                End If
            End Try
        End Using
    End Sub

    ''' <summary>
    ''' 帳票用データ取得
    ''' </summary>
    ''' <param name="objFrm"></param>
    ''' <returns>データテーブル</returns>
    ''' <remarks></remarks>
    Private Function GetPrintData(objFrm As F_SINDANWHERE) As DataTable
        '-----------------データテーブルの定義-----------------
        'クラス情報
        Dim ci As CL_INFO = C_CL.L_CL_INFO.FindData(Me.cmbClass.SelectedValue)
        '諸条件
        Dim fncRec As TC_FNC = DBGlobal.G_TC.L_TC_FNC.FindData(G_TeacherId, G_Nen)
        '新規データテーブル
        Dim dt As New DataTable
        '-----------------カラムの設定-----------------
        'カテゴリID
        dt.Columns.Add("ReportName", Type.GetType("System.String"))
        ' PageFlag, PageLast and LastData drive paging and headers in the report; GetPrintData
        ' fills them per unit row below.
        dt.Columns.Add("PageFlag", Type.GetType("System.String"))
        dt.Columns.Add("PageLast", Type.GetType("System.String"))
        '生徒情報

        dt.Columns.Add("Syuseki", Type.GetType("System.String"))
        dt.Columns.Add("SeitoName", Type.GetType("System.String"))
        '20150911　追加(Start)
        dt.Columns.Add("SeitoNameEx", Type.GetType("System.String"))
        '20150911　追加(End)

        '対象
        dt.Columns.Add("Subject", Type.GetType("System.String"))
        '単元名
        dt.Columns.Add("TangenNm", Type.GetType("System.String"))
        dt.Columns.Add("Nerai", Type.GetType("System.String"))
        dt.Columns.Add("Haiten", Type.GetType("System.String"))
        dt.Columns.Add("Tokuten", Type.GetType("System.String"))
        dt.Columns.Add("TokutenA", Type.GetType("System.String"))
        dt.Columns.Add("Totatsu", Type.GetType("System.String"))
        dt.Columns.Add("TotatsuA", Type.GetType("System.String"))
        '観点別の得点
        dt.Columns.Add("Tokuten1", Type.GetType("System.String"))
        dt.Columns.Add("Tokuten2", Type.GetType("System.String"))
        dt.Columns.Add("Tokuten3", Type.GetType("System.String"))
        dt.Columns.Add("Tokuten4", Type.GetType("System.String"))
        dt.Columns.Add("Tokuten5", Type.GetType("System.String"))
        '観点別の到達率　（観点別の評価で元になった到達率も送る）
        dt.Columns.Add("Totatsu1", Type.GetType("System.String"))
        dt.Columns.Add("Totatsu2", Type.GetType("System.String"))
        dt.Columns.Add("Totatsu3", Type.GetType("System.String"))
        dt.Columns.Add("Totatsu4", Type.GetType("System.String"))
        dt.Columns.Add("Totatsu5", Type.GetType("System.String"))
        '観点別の評価
        dt.Columns.Add("Hyoka1", Type.GetType("System.String"))
        dt.Columns.Add("Hyoka2", Type.GetType("System.String"))
        dt.Columns.Add("Hyoka3", Type.GetType("System.String"))
        dt.Columns.Add("Hyoka4", Type.GetType("System.String"))
        dt.Columns.Add("Hyoka5", Type.GetType("System.String"))
        dt.Columns.Add("HyokaMoto1", Type.GetType("System.String"))
        dt.Columns.Add("HyokaMoto2", Type.GetType("System.String"))
        dt.Columns.Add("HyokaMoto3", Type.GetType("System.String"))
        dt.Columns.Add("HyokaMoto4", Type.GetType("System.String"))
        dt.Columns.Add("HyokaMoto5", Type.GetType("System.String"))
        '欄外
        dt.Columns.Add("SubTitle", Type.GetType("System.String"))
        dt.Columns.Add("Kanten1", Type.GetType("System.String"))
        dt.Columns.Add("Kanten2", Type.GetType("System.String"))
        dt.Columns.Add("Kanten3", Type.GetType("System.String"))
        dt.Columns.Add("Kanten4", Type.GetType("System.String"))
        dt.Columns.Add("Kanten5", Type.GetType("System.String"))
        'このプロジェクト独自の項目
        dt.Columns.Add("LastData", Type.GetType("System.String"))
        '-----------------クラスモジュールから印刷用データを取得-----------------
        Dim kamoku As Integer
        ' Each row is one unit of one subject for one student, in list order of students, then
        ' subjects, then units. MakeExcelFile depends on that grouping.
        For Each jd As JD_BASE In C_CL.L_JD_BASE.LIST
            ' With SelectedJidoOnly only the student chosen in lstJido is output; otherwise the
            ' dialog's inclusive MeiboNo range decides.
            If objFrm.SelectedJidoOnly Then
                If jd.JidoId <> lstJido.SelectedValue Then Continue For
            Else
                ' Example: range 5–10 keeps students whose MeiboNo is 5, 10 or anything between,
                ' and skips 4 and 11.
                If jd.MeiboNo < objFrm.MinMeiboNo OrElse jd.MeiboNo > objFrm.MaxMeiboNo Then Continue For
            End If

            ' Students with TenFlg = 1 produce no rows at all.
            If jd.TenFlg <> 1 Then
                ' The page counter restarts for each student and is bumped once per printed
                ' subject and again after each block of 30 units.
                Dim intPage As Integer = 0
                ' Subjects always go in this fixed order: 国語, 理科, 算数, 社会, 外国語. n = 0 is 国語, which
                ' the viewpoint dash rule below refers to.
                For n = 0 To 4
                    Select Case n
                        Case 0 : kamoku = CInt(InputCharTypeExtend.ToID(国語))
                        Case 1 : kamoku = CInt(InputCharTypeExtend.ToID(理科))
                        Case 2 : kamoku = CInt(InputCharTypeExtend.ToID(算数))
                        Case 3 : kamoku = CInt(InputCharTypeExtend.ToID(社会))
                        Case 4 : kamoku = CInt(InputCharTypeExtend.ToID(外国語))
                    End Select
                    '-----------------印刷対象教科の確認-----------------
                    If Not objFrm(kamoku) Then Continue For
                    ' The subject is printed only if the dialog's default indexed property returns
                    ' True for its code.
                    intPage += 1
                    Dim sbj_Rec As SY_SUBJECT = DBGlobal.G_SY.L_SY_SUBJECT.FindData(kamoku)

                    ' Same unit source and HyojiFlg filter as the screen, but for each printed
                    ' subject instead of G_SubjectCd.
                    Dim tc_Rec As List(Of TC_TANGEN) = C_TCN.L_TC_TANGEN.PickupTangen(C_TCN, -1, kamoku)

                    '表示対象単元のインデックスのリスト
                    Dim TangenList As New List(Of Integer)

                    ' Stores positions into tc_Rec rather than copies, so i below counts visible
                    ' units and drives the 30-per-page split.
                    For i = 0 To tc_Rec.Count - 1
                        If tc_Rec(i).HyojiFlg = 1 Then TangenList.Add(i)
                    Next

                    '観点のリスト
                    Dim ky_Rec As List(Of SY_KANTEN) = DBGlobal.G_SY.L_SY_KANTEN.GetKantenList(kamoku, rdbKanten1.Checked, False, False)

                    '-----------------データテーブルにデータをセット-----------------
                    '各単元の分印刷
                    For i = 0 To TangenList.Count - 1
                        ' tangenTmp is the i-th visible unit, and i is its position among visible
                        ' units only.
                        Dim tangenTmp As TC_TANGEN = tc_Rec(TangenList(i))
                        'データテーブルの行インスタンス生成
                        Dim dr As DataRow
                        ' A new row per unit; every field is a string column, so numbers and the
                        ' integer subject code are stored as text.
                        dr = dt.NewRow
                        'タイトル
                        dr("ReportName") = objFrm.ReportName
                        ' PageFlag is taken before the 30-unit bump below, so the 30th unit still
                        ' carries the old page number and the 31st the new one.
                        dr("PageFlag") = intPage.ToString

                        ' SeitoName gives year, class, attendance number and name for the page
                        ' heading. SeitoNameEx (MeiboNo + name) is the key MakeExcelFile uses to
                        ' split sheets.
                        dr("Syuseki") = jd.SyusekiNo.ToString
                        dr("SeitoName") = String.Format("{0} 年 {1} 組 {2} 番 {3}", ci.Nen.ToString, ci.Kumi.ToString, jd.SyusekiNo, jd.Name)
                        dr("SeitoNameEx") = String.Concat(jd.MeiboNo.ToString, jd.Name)

                        ' The subject code lets MakeExcelFile detect subject changes inside a
                        ' student's rows.
                        dr("Subject") = kamoku
                        '印刷データセット
                        '単元名
                        dr("TangenNm") = tangenTmp.TangenNm
                        dr("Nerai") = tangenTmp.Nerai
                        ' Unit-level result for this student, used for the total, score and target
                        ' columns.
                        Dim retJD As JD_RESULT = C_CL.L_JD_TANGEN_KANTEN.GetTangenInfo(C_CL, jd.JidoId, tangenTmp.Gaki, kamoku, tangenTmp.TangenCd)

                        '配点合計
                        If tangenTmp.TangenKbn.ToString = InputCharTypeExtend.ToID(算数計算練習) Then
                            ' Points total follows the same 算数計算練習 rule as the screen: HaitenEx
                            ' for that type, BaseHaitenGoukei otherwise.
                            dr("Haiten") = gfncEmptyCnvInt(retJD.HaitenEx)
                        Else
                            dr("Haiten") = gfncEmptyCnvInt(tangenTmp.BaseHaitenGoukei)
                        End If

                        '得点
                        If retJD.Ketsu <> 1 Then
                            ' Score and rate are both replaced by 欠 when Ketsu = 1.
                            dr("Tokuten") = gfncEmptyCnvInt(retJD.Tokuten)
                            dr("Totatsu") = gfncEmptyCnvInt(retJD.BaseTotatuRitu)

                        Else
                            dr("Tokuten") = TEXT_KESSEKI
                            dr("Totatsu") = TEXT_KESSEKI
                        End If

                        '目標の得点
                        If retJD.Ketsu = 1 OrElse retJD.Tokuten <> -1 Then
                            ' Target score and rate are written when the student was absent or has
                            ' a score other than -1; a score of -1 without absence leaves both
                            ' target fields empty.
                            If tangenTmp.TangenKbn.ToString = InputCharTypeExtend.ToID(算数計算練習) Then
                                dr("TokutenA") = gfncEmptyCnvInt(retJD.KijunAEx)
                            Else
                                dr("TokutenA") = gfncEmptyCnvInt(retJD.TokutenA)
                            End If

                            If tangenTmp.TangenKbn.ToString = InputCharTypeExtend.ToID(算数計算練習) Then
                                dr("TotatsuA") = gfncEmptyCnvInt(retJD.TotatuA)
                            Else
                                dr("TotatsuA") = gfncEmptyCnvInt(retJD.BaseTotatuA)
                            End If
                        Else
                            dr("TokutenA") = String.Empty
                            dr("TotatsuA") = String.Empty
                        End If

                        ' j runs over the viewpoints of this subject. The
                        ' Tokutenj/Totatsuj/Hyokaj/HyokaMotoj columns exist only for 1 to 5,
                        ' matching the five-slot layout.
                        For j = 1 To ky_Rec.Count
                            ' retJD is reused for each viewpoint result; the unit-level fields
                            ' have already been copied into the row.
                            retJD = C_CL.L_JD_TANGEN_KANTEN.GetKantenInfo(C_CL, jd.JidoId, tangenTmp.Gaki, kamoku, tangenTmp.TangenCd, ky_Rec(j - 1).KantenCd)

                            ' A missing viewpoint shows "-" when the subject is the first in the
                            ' order (n = 0) or for viewpoints 1–3. Other cases leave those fields
                            ' unset in the row.
                            If Not retJD.ExistKanten Then
                                ' Example: for 算数 (n = 2), a missing viewpoint 4 leaves Tokuten4
                                ' etc. unset, while a missing viewpoint 2 gets "-".
                                If n = 0 OrElse j < 4 Then
                                    dr("Tokuten" & j.ToString) = "-"
                                    dr("Totatsu" & j.ToString) = "-"
                                    dr("HyokaMoto" & j.ToString) = "-"
                                    dr("Hyoka" & j.ToString) = "-"
                                End If

                            ElseIf retJD.Tokuten <> -1 Then
                                ' A viewpoint with a score other than -1 gets score and rate, and
                                ' its raw grade letter goes to HyokaMoto for colour decisions.
                                dr("Tokuten" & j.ToString) = gfncEmptyCnvInt(retJD.Tokuten)                 '得点
                                dr("Totatsu" & j.ToString) = gfncEmptyCnvInt(retJD.BaseTotatuRitu)          '到達率
                                ' HyokaMoto keeps the raw grade ("A", "B", "C"); ExcelHyokaSet
                                ' picks the font colour from it while Hyoka holds the display
                                ' text.
                                dr("HyokaMoto" & j.ToString) = retJD.Hyoka                                  '評価が元になった到達率

                                ' Only A, B and C are mapped to the teacher's display text; any
                                ' other grade leaves Hyoka unset.
                                Select Case retJD.Hyoka '評価
                                    Case "A"
                                        dr("Hyoka" & j.ToString) = fncRec.AHyoji
                                    Case "B"
                                        dr("Hyoka" & j.ToString) = fncRec.BHyoji
                                    Case "C"
                                        dr("Hyoka" & j.ToString) = fncRec.CHyoji
                                End Select

                            Else

                                ' A score of -1 with Ketsu = 1 shows 欠 in all four fields; a -1
                                ' score otherwise gives empty strings.
                                If retJD.Ketsu = 1 Then
                                    dr("Tokuten" & j.ToString) = TEXT_KESSEKI
                                    dr("Totatsu" & j.ToString) = TEXT_KESSEKI
                                    dr("HyokaMoto" & j.ToString) = TEXT_KESSEKI
                                    dr("Hyoka" & j.ToString) = TEXT_KESSEKI
                                Else
                                    dr("Tokuten" & j.ToString) = ""
                                    dr("Totatsu" & j.ToString) = ""
                                    dr("HyokaMoto" & j.ToString) = ""
                                    dr("Hyoka" & j.ToString) = ""
                                End If

                            End If
                        Next
                        '欄外の項目
                        dr("SubTitle") = String.Format("学習の様子({0})", sbj_Rec.SubjectNm)
                        ' Viewpoint names go on every row. MakeExcelFile reads them from the first
                        ' row of each subject to count viewpoints and write header names.
                        For j = 1 To ky_Rec.Count
                            dr("Kanten" & j.ToString) = ky_Rec(j - 1).KantenRkNm
                        Next

                        'ヘッダーの記載は一度だけとする
                        If i = TangenList.Count - 1 Then
                            ' LastData = "1" marks the last unit of a subject; MakeExcelFile uses
                            ' it to draw the closing border.
                            dr("LastData") = "1"
                        Else
                            dr("LastData") = "0"
                        End If

                        ' After every 30th unit the page counter advances, so later rows of the
                        ' same subject land on the next report page.
                        If (i + 1) Mod 30 = 0 Then
                            intPage += 1
                        End If

                        ' PageLast = "1" on the 30th, 60th and so on, and on the final unit.
                        ' Example: 65 units mark i = 29, 59 and 64.
                        If ((i + 1) Mod 30 = 0) OrElse (i = TangenList.Count - 1) Then
                            dr("PageLast") = "1"
                        Else
                            dr("PageLast") = "0"
                        End If

                        'データテーブルに追加
                        dt.Rows.Add(dr)
                    Next
                Next
            End If
        Next
        ' Rows are ordered student → subject → unit, which both passes in MakeExcelFile assume.
        Return dt
    End Function


#End Region

#Region "[ファイル出力]"

    ''' <summary>
    ''' エクセル出力処理
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub ProcExcel()

        '印刷設定画面用オブジェクト生成
        Using objFrm As New F_SINDANWHERE
            'オブジェクトにプロパティを設定
            objFrm.C_TCN = C_TCN
            ' Same dialog as printing, but PrintMode is turned off before it is shown.
            objFrm.C_CL = C_CL
            objFrm.JidoId = lstJido.SelectedValue
            objFrm.MokuhyoShow = chkMokuhyo.Checked
            ' Grade colours are still applied later by ExcelHyokaSet; this flag only changes the
            ' dialog's behaviour.
            objFrm.PrintMode = False    'ファイル出力時は色は無視
            'オブジェクト表示
            If objFrm.ShowDialog() = Windows.Forms.DialogResult.Cancel Then
                ' Cancel stops before any data is built or any file dialog opens.
                Exit Sub
            End If
            'データソースの設定
            Using dt As DataTable = GetPrintData(objFrm)
                ' An empty table means nothing was selected, so no save dialog appears and no file
                ' is written.
                If dt.Rows.Count = 0 Then
                    Exit Sub
                End If

                Dim FileNm As String
                ' The helper receives the template name and a default file name built from the
                ' report name. An empty result means the user cancelled, and nothing is written.
                FileNm = ExcelSaveFileDialog(Me, EXL_TMP_FILE, String.Format(EXL_SAVE_FILE, objFrm.ReportName))

                ' The completion message appears only after MakeExcelFile returns normally.
                If String.IsNullOrEmpty(FileNm) = False Then

                    '印刷データ作成処理をコール
                    MakeExcelFile(FileNm, objFrm, dt)
                    ' An exception from MakeExcelFile propagates before this message, so the
                    ' message confirms a finished export.
                    MS.clsMsg.ShowMessage(Me, MSG0016I)
                End If
            End Using
        End Using
    End Sub

    ''' <summary>
    ''' 印刷データ作成処理
    ''' </summary>
    ''' <param name="strExcelName">テンプレートファイル名称</param>
    ''' <param name="objFrm">印刷設定画面</param>
    ''' <param name="dt">データテーブル</param>
    ''' <remarks></remarks>
    Private Sub MakeExcelFile(strExcelName As String, objFrm As F_SINDANWHERE, dt As DataTable)
        ' Builds the workbook in two passes. The first pass lays out headers, borders and unit
        ' text on sheet 0 from the first student's rows only. The second pass copies that sheet
        ' once per student, fills the values, trims columns, and finally deletes the template
        ' sheet.
        With XlsCreator1

            ' Opens the book at the path chosen in the save dialog; every later cell write goes to
            ' the current sheet, starting with sheet 0.
            .OpenBook(strExcelName, String.Empty)
            '印刷タイトル
            .Cell(ExlR1C1ToA1(EU_Row_Title, EU_Col_Title)).Value = objFrm.ReportName

            '帳票の出力
            Dim strSeitoName As String = String.Empty
            ' intSubject 0 forces the header block on the first row; intRowStt counts 1-based
            ' sheet rows.
            Dim intSubject As Integer = 0
            Dim intRowStt As Integer = 1
            Dim intKantenSu As Integer = 0

            ' Pass 1 uses only the first student's rows; the layout it builds is copied for every
            ' student, which assumes all students have the same subjects and units.
            For Each dr As DataRow In dt.Rows
                '改ページ
                If strSeitoName <> dr("SeitoNameEx") AndAlso Not String.IsNullOrEmpty(strSeitoName) Then
                    ' The first change of SeitoNameEx ends pass 1; the empty start value keeps the
                    ' first row from triggering it.
                    Exit For
                End If

                ' Each new subject adds a four-row block above its units: a half-height spacer,
                ' the subtitle, the header row, and the viewpoint-name row.
                If intSubject <> CInt(dr("Subject")) Then
                    '教科が変わったら、観点数を調べておく
                    intSubject = CInt(dr("Subject"))

                    ' Counts the non-empty viewpoint names in this subject's first row; WriteLine
                    ' strikes through the slots beyond that count.
                    intKantenSu = 0
                    ' Example: names in Kanten1 to Kanten3 give intKantenSu = 3, so slots 4 and 5
                    ' get diagonal lines.
                    For n = 1 To 5
                        If Not String.IsNullOrEmpty(dr("Kanten" & n.ToString).ToString) Then intKantenSu += 1
                    Next
                    '教科が変わる時は２行開けて３行目からするのが約束　20151106

                    intRowStt += 1
                    '１行目空け
                    .Cell(ExlR1C1ToA1(intRowStt, EU_Col_Title)).RowHeight = (.Cell(ExlR1C1ToA1(intRowStt, 1)).RowHeight / 2)

                    ' From the first data row: 2 spacer, 3 subtitle, 4–5 header, 6 first unit.
                    ' Pass 2 starts at row 6 to match.
                    intRowStt += 1
                    '欄外のサブタイトル設定
                    Dim Sbj As SY_SUBJECT = G_SY.L_SY_SUBJECT.FindData(intSubject)
                    ' The subject name is looked up again from G_SY so the subtitle matches the
                    ' report's 学習の様子(...) text.
                    .Cell(ExlR1C1ToA1(intRowStt, EU_Col_Title)).Value = "学習の様子(" & Sbj.SubjectNm & ")"
                    .Cell(ExlR1C1ToA1(intRowStt, EU_Col_Title)).Attr.FontPoint = 10

                    ' Header borders span this row and the next (flag 0); the titles below also
                    ' span both rows.
                    intRowStt += 1
                    'ヘッダー部
                    WriteLine(intSubject, intRowStt, intRowStt + 1, 0, intKantenSu)

                    'この間の行に記載が片寄ってしまう場合はここへ
                    .Cell(ExlR1C1ToA1(intRowStt, COL_TANGEN + 1, intRowStt + 1, COL_KANTEN1_5 + 1)).Attr.VerticalAlignment = CType(2, JalvoRia.ExcelCreator.VerticalAlignment) '中央寄せ

                    ' Headers use the spread column constants plus 1, so the Excel column order
                    ' matches the screen up to the first viewpoint group.
                    .Cell(ExlR1C1ToA1(intRowStt, COL_TANGEN + 1)).Value = "単元名"
                    .Cell(ExlR1C1ToA1(intRowStt, COL_GAKUSYU + 1)).Value = "学習の目標(ねらい)"
                    .Cell(ExlR1C1ToA1(intRowStt, COL_GAKUSYU + 1)).Attr.FontPoint = 9

                    .Cell(ExlR1C1ToA1(intRowStt, COL_HAITEN + 1)).Value = "配点合計"
                    .Cell(ExlR1C1ToA1(intRowStt, COL_TOKUTEN1 + 1)).Value = "自分" & vbCrLf & "の" & vbCrLf & "得点"
                    .Cell(ExlR1C1ToA1(intRowStt, COL_TOKUTEN2 + 1)).Value = "目標" & vbCrLf & "の" & vbCrLf & "得点"
                    .Cell(ExlR1C1ToA1(intRowStt, COL_TOTATSU1 + 1)).Value = "到達率"
                    .Cell(ExlR1C1ToA1(intRowStt, COL_TOTATSU2 + 1)).Value = "目標の到達率"

                    ' Excel has one viewpoint group only (the COL_KANTEN1 slots), whose title
                    ' follows chkHyoka, matching the values pass 2 writes into it.
                    With .Cell(ExlR1C1ToA1(intRowStt, COL_KANTEN1_1 + 1))
                        If chkHyoka.Checked Then
                            .Value = "観点別評価"
                        Else
                            .Value = "観点別到達率"
                        End If
                        .Attr.FontPoint = 8
                    End With

                    '列をまとめる
                    .Cell(ExlR1C1ToA1(intRowStt, COL_TANGEN + 1, intRowStt + 1, COL_TANGEN + 1)).Attr.MergeCells = True
                    ' The first seven headings are merged over both header rows; the viewpoint
                    ' title is merged across its five slots in the first row only.
                    .Cell(ExlR1C1ToA1(intRowStt, COL_GAKUSYU + 1, intRowStt + 1, COL_GAKUSYU + 1)).Attr.MergeCells = True
                    .Cell(ExlR1C1ToA1(intRowStt, COL_HAITEN + 1, intRowStt + 1, COL_HAITEN + 1)).Attr.MergeCells = True
                    .Cell(ExlR1C1ToA1(intRowStt, COL_TOKUTEN1 + 1, intRowStt + 1, COL_TOKUTEN1 + 1)).Attr.MergeCells = True
                    .Cell(ExlR1C1ToA1(intRowStt, COL_TOKUTEN2 + 1, intRowStt + 1, COL_TOKUTEN2 + 1)).Attr.MergeCells = True
                    .Cell(ExlR1C1ToA1(intRowStt, COL_TOTATSU1 + 1, intRowStt + 1, COL_TOTATSU1 + 1)).Attr.MergeCells = True
                    .Cell(ExlR1C1ToA1(intRowStt, COL_TOTATSU2 + 1, intRowStt + 1, COL_TOTATSU2 + 1)).Attr.MergeCells = True

                    ' The second header row stays unmerged so each viewpoint name can get its own
                    ' cell below.
                    .Cell(ExlR1C1ToA1(intRowStt, COL_KANTEN1_1 + 1, intRowStt, COL_KANTEN1_5 + 1)).Attr.MergeCells = True

                    '見出しを左右中央寄せ
                    .Cell(ExlR1C1ToA1(intRowStt, COL_TANGEN + 1, intRowStt + 1, COL_KANTEN1_5 + 1)).Attr.HorizontalAlignment = CType(22, JalvoRia.ExcelCreator.HorizontalAlignment)    '左右中央寄せ

                    ' Moves to the second header row, which gets the viewpoint names; empty names
                    ' leave their slot blank.
                    intRowStt += 1
                    ' Names come from the subject's first unit row, which carries the same
                    ' Kanten1–5 values as every other row of that subject.
                    .Cell(ExlR1C1ToA1(intRowStt, COL_KANTEN1_1 + 1)).Value = dr("Kanten1")
                    .Cell(ExlR1C1ToA1(intRowStt, COL_KANTEN1_2 + 1)).Value = dr("Kanten2")
                    .Cell(ExlR1C1ToA1(intRowStt, COL_KANTEN1_3 + 1)).Value = dr("Kanten3")
                    .Cell(ExlR1C1ToA1(intRowStt, COL_KANTEN1_4 + 1)).Value = dr("Kanten4")
                    .Cell(ExlR1C1ToA1(intRowStt, COL_KANTEN1_5 + 1)).Value = dr("Kanten5")

                    ' Viewpoint names use the smallest font in the header so short names fit the
                    ' narrow columns.
                    .Cell(ExlR1C1ToA1(intRowStt, COL_KANTEN1_1 + 1, intRowStt, COL_KANTEN1_5 + 1)).Attr.FontPoint = 7
                End If

                ' Advances to this unit's row, both right after a header block and between
                ' consecutive units.
                intRowStt = intRowStt + 1

                ' Pass 1 writes only the unit name and goal text plus formatting; numbers and
                ' grades come in pass 2 on the copied sheets.
                .Cell(ExlR1C1ToA1(intRowStt, 1)).Value = dr("TangenNm")                                 '単元名
                .Cell(ExlR1C1ToA1(intRowStt, 2)).Value = dr("Nerai")                                    '到達目標
                ' Alignment and font values are set per column block for each data row, since the
                ' template rows carry no formatting of their own.
                .Cell(ExlR1C1ToA1(intRowStt, COL_TANGEN + 1, intRowStt, COL_TANGEN + 1)).Attr.HorizontalAlignment = CType(21, JalvoRia.ExcelCreator.HorizontalAlignment)
                .Cell(ExlR1C1ToA1(intRowStt, COL_TANGEN + 1, intRowStt, COL_TANGEN + 1)).Attr.VerticalAlignment = CType(2, JalvoRia.ExcelCreator.VerticalAlignment)
                .Cell(ExlR1C1ToA1(intRowStt, COL_TANGEN + 1, intRowStt, COL_TANGEN + 1)).Attr.FontPoint = 9
                .Cell(ExlR1C1ToA1(intRowStt, COL_GAKUSYU + 1, intRowStt, COL_GAKUSYU + 1)).Attr.HorizontalAlignment = CType(21, JalvoRia.ExcelCreator.HorizontalAlignment)
                .Cell(ExlR1C1ToA1(intRowStt, COL_GAKUSYU + 1, intRowStt, COL_GAKUSYU + 1)).Attr.VerticalAlignment = CType(1, JalvoRia.ExcelCreator.VerticalAlignment)
                .Cell(ExlR1C1ToA1(intRowStt, COL_GAKUSYU + 1, intRowStt, COL_GAKUSYU + 1)).Attr.FontPoint = 8

                ' The numeric columns from points total to target rate share one alignment and
                ' font; the next block re-applies the same to the score-to-target-rate range.
                .Cell(ExlR1C1ToA1(intRowStt, COL_HAITEN + 1, intRowStt, COL_TOTATSU2 + 1)).Attr.HorizontalAlignment = CType(23, JalvoRia.ExcelCreator.HorizontalAlignment)
                .Cell(ExlR1C1ToA1(intRowStt, COL_HAITEN + 1, intRowStt, COL_TOTATSU2 + 1)).Attr.VerticalAlignment = CType(2, JalvoRia.ExcelCreator.VerticalAlignment)
                .Cell(ExlR1C1ToA1(intRowStt, COL_HAITEN + 1, intRowStt, COL_TOTATSU2 + 1)).Attr.FontPoint = 9

                .Cell(ExlR1C1ToA1(intRowStt, COL_TOKUTEN1 + 1, intRowStt, COL_TOTATSU2 + 1)).Attr.HorizontalAlignment = CType(23, JalvoRia.ExcelCreator.HorizontalAlignment)
                .Cell(ExlR1C1ToA1(intRowStt, COL_TOKUTEN1 + 1, intRowStt, COL_TOTATSU2 + 1)).Attr.VerticalAlignment = CType(2, JalvoRia.ExcelCreator.VerticalAlignment)
                .Cell(ExlR1C1ToA1(intRowStt, COL_TOKUTEN1 + 1, intRowStt, COL_TOTATSU2 + 1)).Attr.FontPoint = 9

                ' Viewpoint slots get their own alignment, used for both grade text and rates.
                .Cell(ExlR1C1ToA1(intRowStt, COL_KANTEN1_1 + 1, intRowStt, COL_KANTEN1_5 + 1)).Attr.HorizontalAlignment = CType(22, JalvoRia.ExcelCreator.HorizontalAlignment)
                .Cell(ExlR1C1ToA1(intRowStt, COL_KANTEN1_1 + 1, intRowStt, COL_KANTEN1_5 + 1)).Attr.VerticalAlignment = CType(2, JalvoRia.ExcelCreator.VerticalAlignment)
                .Cell(ExlR1C1ToA1(intRowStt, COL_KANTEN1_1 + 1, intRowStt, COL_KANTEN1_5 + 1)).Attr.FontPoint = 9

                '罫線出力
                If dr("LastData") = "0" Then
                    ' Flag 1 for ordinary unit rows; flag 2 for the last unit of a subject
                    ' (LastData = "1") draws a different border on that row.
                    WriteLine(intSubject, intRowStt, intRowStt, 1, intKantenSu)
                Else
                    WriteLine(intSubject, intRowStt, intRowStt, 2, intKantenSu) '科目が終わる時は下の方膨らます
                End If
                ' Remembering the student key lets the next row detect the end of the first
                ' student and stop pass 1.
                strSeitoName = CStr(dr("SeitoNameEx"))

            Next

            '20150914追加ここから
            Dim intMaxCol As Integer = CInt(GetRightCol(objFrm))
            ' Pass 2 state: strSyuseki holds the heading text written to row 1 of each student's
            ' sheet, and intSubject = -1 means no subject is seen yet on the current sheet.
            Dim strSyuseki As String = String.Empty
            ' Resetting the key makes the first row of pass 2 start a new sheet.
            strSeitoName = String.Empty
            intSubject = -1
            ' Rows must stay grouped by student; an interleaved order would create duplicate sheet
            ' names.
            For Each dr As DataRow In dt.Rows
                '改ページ
                If strSeitoName <> dr("SeitoNameEx") Then
                    ' Before switching to a new sheet, the previous student's sheet (still
                    ' current) gets its columns trimmed and heading written. Doing this after the
                    ' switch would change the wrong sheet.
                    If Not String.IsNullOrEmpty(strSeitoName) Then
                        '不要な行を削除する
                        DeleteColumns(objFrm)
                        ' The heading goes in row 1 at the column from GetRightCol, which is the
                        ' rightmost column left after DeleteColumns.
                        .Cell(ExlR1C1ToA1(1, intMaxCol)).Value = strSyuseki
                        .Cell(ExlR1C1ToA1(1, intMaxCol)).Attr.HorizontalAlignment = CType(23, JalvoRia.ExcelCreator.HorizontalAlignment)
                    End If

                    ' The sheet tab name is the student key MeiboNo + name.
                    Dim strTabName As String
                    ' Excel does not allow "?" in sheet names, so both the half-width and
                    ' full-width question marks are turned into "・".
                    strTabName = dr("SeitoNameEx").Replace("?", "・").Replace("？", "・")

                    ' Each student's sheet is a copy of template sheet 0 appended at the end, so
                    ' it has pass 1's headers and borders.
                    .CopySheet(0, .SheetCount, strTabName)
                    ' The new sheet becomes current, so the writes below and the next
                    ' DeleteColumns call act on it.
                    .SheetNo = (.SheetNo2(strTabName))

                    ' strSyuseki is the SeitoName text, which becomes this sheet's heading when
                    ' the sheet is finished.
                    strSeitoName = CStr(dr("SeitoNameEx"))
                    strSyuseki = CStr(dr("SeitoName"))

                    ' Row 6 is the first unit row of the first subject, as laid out in pass 1.
                    intRowStt = 6
                    intSubject = -1
                End If

                ' A subject change skips the four header-block rows from pass 1. Example: the last
                ' unit at row 12 leaves intRowStt at 13; +4 gives 17, which is where pass 1 put
                ' the next subject's first unit.
                If intSubject <> CInt(dr("Subject")) AndAlso intSubject <> -1 Then

                    intRowStt = intRowStt + 4

                End If
                ' intSubject is updated on every row so only a real change in subject code
                ' triggers the skip.
                intSubject = CInt(dr("Subject"))


                'データセット
                .Cell(ExlR1C1ToA1(intRowStt, COL_HAITEN + 1)).Value = dr("Haiten")          '配点合計
                ' Values go into the same 1-based columns as pass 1's headers: points total, own
                ' score, target score, rate, target rate.
                .Cell(ExlR1C1ToA1(intRowStt, COL_TOKUTEN1 + 1)).Value = dr("Tokuten")       '自分の得点
                .Cell(ExlR1C1ToA1(intRowStt, COL_TOKUTEN2 + 1)).Value = dr("TokutenA")      '目標の得点
                .Cell(ExlR1C1ToA1(intRowStt, COL_TOTATSU1 + 1)).Value = dr("Totatsu")       '到達率
                .Cell(ExlR1C1ToA1(intRowStt, COL_TOTATSU2 + 1)).Value = dr("TotatsuA")      '目標の到達率
                ' Matches the header text chosen in pass 1: grades with colours when chkHyoka is
                ' checked, otherwise viewpoint rates.
                If chkHyoka.Checked Then
                    ' HyokaMoto selects the font colour and Hyoka supplies the displayed text for
                    ' each of the five slots.
                    ExcelHyokaSet(intRowStt, COL_KANTEN1_1 + 1, dr("HyokaMoto1").ToString, dr("Hyoka1").ToString)
                    ExcelHyokaSet(intRowStt, COL_KANTEN1_2 + 1, dr("HyokaMoto2").ToString, dr("Hyoka2").ToString)
                    ExcelHyokaSet(intRowStt, COL_KANTEN1_3 + 1, dr("HyokaMoto3").ToString, dr("Hyoka3").ToString)
                    ExcelHyokaSet(intRowStt, COL_KANTEN1_4 + 1, dr("HyokaMoto4").ToString, dr("Hyoka4").ToString)
                    ExcelHyokaSet(intRowStt, COL_KANTEN1_5 + 1, dr("HyokaMoto5").ToString, dr("Hyoka5").ToString)

                Else
                    ' Rates are written as stored in the DataTable, including "-", 欠 or empty
                    ' strings.
                    .Cell(ExlR1C1ToA1(intRowStt, COL_KANTEN1_1 + 1)).Value = dr("Totatsu1")     '観点別到達率
                    .Cell(ExlR1C1ToA1(intRowStt, COL_KANTEN1_2 + 1)).Value = dr("Totatsu2")
                    .Cell(ExlR1C1ToA1(intRowStt, COL_KANTEN1_3 + 1)).Value = dr("Totatsu3")
                    .Cell(ExlR1C1ToA1(intRowStt, COL_KANTEN1_4 + 1)).Value = dr("Totatsu4")
                    .Cell(ExlR1C1ToA1(intRowStt, COL_KANTEN1_5 + 1)).Value = dr("Totatsu5")

                End If

                ' One sheet row per unit; the +4 skip above handles the gaps between subjects.
                intRowStt = intRowStt + 1
            Next

            '不要な行を削除する
            DeleteColumns(objFrm)
            ' The last student's sheet is finished here, since the loop only finishes a sheet when
            ' the next student starts.
            .Cell(ExlR1C1ToA1(1, intMaxCol)).Value = strSyuseki
            .Cell(ExlR1C1ToA1(1, intMaxCol)).Attr.HorizontalAlignment = CType(23, JalvoRia.ExcelCreator.HorizontalAlignment)
            '20150914追加ここまで
            .DeleteSheet(0, 1)

            ' CloseBook(True) writes the workbook; when MakeExcelFile returns, the export is
            ' complete.
            .CloseBook(True)
        End With
    End Sub

    ''' <summary>
    ''' 枠線を書く
    ''' </summary>
    ''' <param name="intSubject">教科コード</param>
    ''' <param name="intRow1">開始行</param>
    ''' <param name="intRow2">終了行</param>
    ''' <param name="intTokutenFlag">得点欄設定(0:２列 1:１列目-２列左 、2:１列目 -1列右に線をひく）</param>
    ''' <remarks></remarks>
    Private Sub WriteLine(intSubject As Integer, intRow1 As Integer, intRow2 As Integer, intTokutenFlag As Integer, intKantenSu As Integer)

        ' Borders are drawn for rows intRow1 to intRow2: the unit/goal/total block, then the score
        ' column depending on intTokutenFlag, then the target-to-viewpoint block.
        With XlsCreator1

            ' The first block covers the unit, goal and points total columns (1-based 1–3).
            With .Cell(ExlR1C1ToA1(intRow1, COL_TANGEN + 1, intRow2, COL_HAITEN + 1)).Attr
                '外枠
                .Box(CType(0, JalvoRia.ExcelCreator.BoxType), CType(16777216, JalvoRia.ExcelCreator.BorderStyle), CType(1879048200, JalvoRia.ExcelCreator.xlColor))
                .Box(CType(1, JalvoRia.ExcelCreator.BoxType), CType(16777216, JalvoRia.ExcelCreator.BorderStyle), CType(1879048200, JalvoRia.ExcelCreator.xlColor))
            End With

            '得点欄
            Select Case intTokutenFlag
                ' Flag 0 is used for the two-row header, so the score-column edges span intRow1 to
                ' intRow2.
                Case 0
                    With .Cell(ExlR1C1ToA1(intRow1, COL_TOKUTEN1 + 1, intRow2, COL_TOKUTEN1 + 1)).Attr
                        .Box(CType(4, JalvoRia.ExcelCreator.BoxType), CType(83886080, JalvoRia.ExcelCreator.BorderStyle), CType(1879048200, JalvoRia.ExcelCreator.xlColor))
                        .Box(CType(5, JalvoRia.ExcelCreator.BoxType), CType(83886080, JalvoRia.ExcelCreator.BorderStyle), CType(1879048200, JalvoRia.ExcelCreator.xlColor))
                        .Box(CType(2, JalvoRia.ExcelCreator.BoxType), CType(83886080, JalvoRia.ExcelCreator.BorderStyle), CType(1879048200, JalvoRia.ExcelCreator.xlColor))
                    End With

                ' Flags 1 and 2 are used for single data rows and style only that row's score
                ' cell; flag 2 marks the last unit of a subject.
                Case 1
                    With .Cell(ExlR1C1ToA1(intRow1, COL_TOKUTEN1 + 1, intRow1, COL_TOKUTEN1 + 1)).Attr
                        .Box(CType(4, JalvoRia.ExcelCreator.BoxType), CType(83886080, JalvoRia.ExcelCreator.BorderStyle), CType(1879048200, JalvoRia.ExcelCreator.xlColor))
                        .Box(CType(5, JalvoRia.ExcelCreator.BoxType), CType(83886080, JalvoRia.ExcelCreator.BorderStyle), CType(1879048200, JalvoRia.ExcelCreator.xlColor))
                        .Box(CType(3, JalvoRia.ExcelCreator.BoxType), CType(16777216, JalvoRia.ExcelCreator.BorderStyle), CType(1879048200, JalvoRia.ExcelCreator.xlColor))
                        .Box(CType(2, JalvoRia.ExcelCreator.BoxType), CType(16777216, JalvoRia.ExcelCreator.BorderStyle), CType(1879048200, JalvoRia.ExcelCreator.xlColor))
                    End With

                Case 2
                    With .Cell(ExlR1C1ToA1(intRow1, COL_TOKUTEN1 + 1, intRow1, COL_TOKUTEN1 + 1)).Attr
                        .Box(CType(4, JalvoRia.ExcelCreator.BoxType), CType(83886080, JalvoRia.ExcelCreator.BorderStyle), CType(1879048200, JalvoRia.ExcelCreator.xlColor))
                        .Box(CType(5, JalvoRia.ExcelCreator.BoxType), CType(83886080, JalvoRia.ExcelCreator.BorderStyle), CType(1879048200, JalvoRia.ExcelCreator.xlColor))
                        .Box(CType(3, JalvoRia.ExcelCreator.BoxType), CType(83886080, JalvoRia.ExcelCreator.BorderStyle), CType(1879048200, JalvoRia.ExcelCreator.xlColor))
                    End With
            End Select

            ' The second block runs from target score to the fifth viewpoint slot, the last column
            ' the Excel layout uses.
            With .Cell(ExlR1C1ToA1(intRow1, COL_TOKUTEN2 + 1, intRow2, COL_KANTEN1_5 + 1)).Attr
                '外枠
                .Box(CType(0, JalvoRia.ExcelCreator.BoxType), CType(16777216, JalvoRia.ExcelCreator.BorderStyle), CType(1879048200, JalvoRia.ExcelCreator.xlColor))
                .Box(CType(1, JalvoRia.ExcelCreator.BoxType), CType(16777216, JalvoRia.ExcelCreator.BorderStyle), CType(1879048200, JalvoRia.ExcelCreator.xlColor))
            End With

            '観点数を超える欄には斜線を引く
            For n = intKantenSu + 1 To 5
                ' Column COL_KANTEN1_1 + n is the n-th slot in 1-based sheet columns. With
                ' intKantenSu = 5 the loop does not run; with 2 it marks slots 3, 4 and 5.
                .Cell(ExlR1C1ToA1(intRow1, COL_KANTEN1_1 + n, intRow2, COL_KANTEN1_1 + n)).Attr.LineRightUp(CType(16777216, JalvoRia.ExcelCreator.BorderStyle), CType(1879048200, JalvoRia.ExcelCreator.xlColor))
            Next

        End With
    End Sub

    ''' <summary>
    ''' エクセルに文字色と文字列を設定する
    ''' </summary>
    ''' <param name="intRow">行数</param>
    ''' <param name="intCol">列数</param>
    ''' <param name="strHyoka">評価</param>
    ''' <param name="strValue">評価後の文字列</param>
    ''' <remarks></remarks>
    Private Sub ExcelHyokaSet(intRow As Integer, intCol As Integer, strHyoka As String, strValue As String)

        ' strValue is the teacher's display text; strHyoka is the raw grade letter, which alone
        ' decides the colour.
        XlsCreator1.Cell(ExlR1C1ToA1(intRow, intCol)).Value = strValue

        ' Every cell gets an explicit colour, so a copied template cell never keeps a colour from
        ' another value.
        Select Case strHyoka
            Case "A"
                XlsCreator1.Cell(ExlR1C1ToA1(intRow, intCol)).Attr.FontColor = ExlColorChg(CLR_A)

            Case "B"
                XlsCreator1.Cell(ExlR1C1ToA1(intRow, intCol)).Attr.FontColor = ExlColorChg(CLR_B)
            ' Any value other than "A" or "B" (C, -, 欠 or empty) uses CLR_C.
            Case Else
                XlsCreator1.Cell(ExlR1C1ToA1(intRow, intCol)).Attr.FontColor = ExlColorChg(CLR_C)
        End Select

    End Sub

    ''' <summary>
    ''' 一番右端の列番号取得
    ''' </summary>
    ''' <param name="objFrm"></param>
    ''' <returns>一番右端の列番号</returns>
    ''' <remarks></remarks>
    Private Function GetRightCol(objFrm As F_SINDANWHERE) As Object
        ' The result is the 1-based column for the sheet heading after DeleteColumns has removed
        ' columns; it starts from the column of the fourth viewpoint slot.
        GetRightCol = COL_KANTEN1_4 + 1
        ' Example: with both parts printed and the target shown, 11 - 3 = 8. Without viewpoints,
        ' with points and the target hidden: 11 - 4 - 1 - 3 = 3.
        If objFrm.KantenPrint = False Then
            GetRightCol -= 4 '観点数分減らす
        End If
        ' Omitting the points part subtracts five; keeping it subtracts three, plus one more when
        ' the target rate is hidden.
        If objFrm.SotenPrint = False Then
            GetRightCol -= 5 '得点、到達率、目標得点、目標到達率、配点合計
        Else
            If chkMokuhyo.Checked = False Then  '目標
                GetRightCol -= 1
            End If
            ' This amount is subtracted every time the points part is printed, whatever the target
            ' setting.
            GetRightCol -= 3 '配点、自分得点　
        End If
    End Function

    ''' <summary>
    ''' 不要な列を削除する
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub DeleteColumns(objFrm As F_SINDANWHERE)
        ' Deletes columns on the current sheet in right-to-left order, so each deletion leaves the
        ' start index of the next one unchanged.
        With XlsCreator1

            ' Removes the five-slot viewpoint block when the dialog turned viewpoints off.
            If objFrm.KantenPrint = False Then
                .ColumnDelete(COL_KANTEN1_1, 5)
            End If
            ' Without the points part, five columns starting at COL_HAITEN are removed; with it,
            ' the target rate may go first and then three columns from COL_HAITEN.
            If objFrm.SotenPrint = False Then
                '点数のみ
                .ColumnDelete(COL_HAITEN, 5)
            Else
                '評価のみ
                If chkMokuhyo.Checked = False Then
                    ' Target rate is removed before the three-column deletion so its index is
                    ' still correct.
                    .ColumnDelete(COL_TOTATSU2, 1)
                End If
                .ColumnDelete(COL_HAITEN, 3)
            End If

        End With
    End Sub
#End Region

#Region "終了処理"

    ''' <summary>
    ''' 戻るボタン
    ''' </summary>
    ''' <returns>In Trueのかわり</returns>
    ''' <remarks></remarks>
    Private Function ProcExecute() As Boolean
        ' Saves the form's display settings so ModuleInitialize can restore them next time. The
        ' connection is always closed in Finally, including on failure.
        Try
            ' Connect stays outside the inner Try, so a connection failure skips the transaction
            ' and rollback but still reaches DisConnect.
            DBGlobal.G_DB.Connect()

            Try
                ' SetData and the database update run in one transaction, so a failure leaves the
                ' saved defaults unchanged.
                DBGlobal.G_DB.BeginTransaction()

                '表示モードをセット
                Dim ck As TC_PRINT_DEFAULT = SetTC_PRINT_DEFAULT()
                ' The in-memory list is updated first, then written to the database by
                ' updateM_PRINT_DEFAULT.
                DBGlobal.G_TC.L_TC_PRINT_DEFAULT.SetData(ck)
                DBGlobal.G_TC.L_TC_PRINT_DEFAULT.updateM_PRINT_DEFAULT()

                ' True is returned only after a successful commit; this function has no other
                ' return path.
                DBGlobal.G_DB.Commit()
                Return True

            Catch ex As Exception
                ' Rolls back and rethrows, so the caller gets the exception instead of a False
                ' result.
                DBGlobal.G_DB.RollBack()
                Throw
            End Try
        Finally

            ' DisConnect(True) runs on success and failure alike.
            DBGlobal.G_DB.DisConnect(True)

        End Try
    End Function

    ''' <summary>
    ''' 画面項目からTC_PRINT_DEFAULTを生成し、値を設定
    ''' </summary>
    ''' <returns>設定したTC_PRINT_DEFAULT</returns>
    ''' <remarks></remarks>
    Private Function SetTC_PRINT_DEFAULT() As TC_PRINT_DEFAULT
        ' Starts from the existing record for this form, so fields not set below keep their
        ' earlier values when saved.
        Dim tp As TC_PRINT_DEFAULT = DBGlobal.G_TC.L_TC_PRINT_DEFAULT.FindData(Me.Name)
        ' TeacherId and Title (the form name) are set on the record together with the three
        ' display flags.
        tp.TeacherId = G_TeacherId
        tp.Title = Me.Name
        '何もいれないと前回動作させた時のまま

        '値設定処理をコーディング
        If chkHyoka.Checked Then
            ' The same "1"/"0" encoding that ModuleInitialize reads for S02 and S03.
            tp.S02 = "1"
        Else
            tp.S02 = "0"
        End If

        If chkMokuhyo.Checked Then
            tp.S03 = "1"
        Else
            tp.S03 = "0"
        End If

        ' Any state other than rdbKanten1 checked saves "2", which ModuleInitialize restores as
        ' rdbKanten2.
        If rdbKanten1.Checked Then
            tp.S04 = "1"
        Else
            tp.S04 = "2"
        End If
        Return tp
    End Function
#End Region

End Class
