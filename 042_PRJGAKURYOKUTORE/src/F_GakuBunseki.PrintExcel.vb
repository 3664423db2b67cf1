' Builds a per-student analysis for four subjects (総合, 国語, 社会, 理科) and outputs it to a report
' viewer or an Excel workbook, shows 総合 evaluation-area scores on screen, and saves this form's
' print defaults. ProcPrint and ProcExcel first show F_GakuWhere to choose the students, then call
' GetPrintData, which writes four rows per student into a string-only DataTable. GetHyokaRyoiki
' supplies five evaluation-area slots to both the screen labels and that table. MakeExcelFile
' copies sheet 0 once per student, fills cells through ExlPos addresses, draws bar images, and
' finally deletes sheet 0. ProcExecute saves the object built by SetTC_PRINT_DEFAULT inside one
' transaction.
Imports ComDB.DBGlobal
Imports ComShare
Imports ComShare.CS
Imports ComClass
Imports ComTangen
Imports ComTeacher
Imports ComSys

Partial Public Class F_GakuBunseki
    Inherits ComControl.ComHimaFormC

    '***クラス全体の変数宣言
    '　画面で直近に参照したクラスオブジェクト

	' EXCEL出力用関連 ********************************************************

	Partial Public Class 評価領域情報
		''' <summary>
		''' Stays empty for any slot that receives no viewpoint, so trailing unused slots print as
		''' blank names.
		''' </summary>
		Property  KantenNm() As String = String.Empty
		''' <summary>
		''' -1 means no value was set; it remains when the subject is not 総合, when setup Status is
		''' not 1, or (for Tokuten only) when the student has Ketsu = 1.
		''' </summary>
		Property  Tokuten() As Integer = -1
		''' <summary>
		''' Filled from the list used for the personal score, for every viewpoint slot, even when
		''' the student's own score is skipped.
		''' </summary>
		Property  ClassAverage() As Integer = -1
		''' <summary>
		''' Filled from NEN_JD_TOKUTEN_SYO with the same arguments as the class average.
		''' </summary>
		Property  GakunenAverage() As Integer = -1
	End Class

    '-------------------------------------------------------------------------------
    '   関数名  ：GetHyokaRyoiki
    '   機能　　：評価領域の取得
    '   戻り値  ：評価領域情報のリスト
    '   備考    ：
    '-------------------------------------------------------------------------------
    Private Function GetHyokaRyoiki(ByVal FX_TANGEN_GAKUTORE As FX_TANGEN_GAKUTORE, ByVal TC_SYOSETSU_GAKUTORE As TC_SYOSETSU_GAKUTORE, ByVal prmJidoId As String, ByVal prmSubjectCd As Integer) As List(Of 評価領域情報)
        ' The list always holds exactly five entries, so callers index slots 0 to 4 directly
        ' without checking Count.
        Dim L_評価領域 As New List(Of 評価領域情報)
        Dim FX_GAKUTORE_SUBJECT As FX_GAKUTORE_SUBJECT
        Dim JD_GAKUTORE As JD_GAKUTORE
        Dim wkHyokaRyoiki As 評価領域情報

        ' The five default slots are created before the early returns, so every return path yields
        ' five entries.
        For i As Integer = 1 To 5
            wkHyokaRyoiki = New 評価領域情報
            L_評価領域.Add(wkHyokaRyoiki)
        Next

        '諸設定を完了していないときは帰る
        If TC_SYOSETSU_GAKUTORE.Status <> 1 Then Return L_評価領域
        '「総合」以外のときは帰る
        If prmSubjectCd.ToString <> CS.InputCharTypeExtend.ToID(clsCst.教科コード.総合) Then
            ' The subject code is compared as text (ToString of the integer against the ToID
            ' string), so both sides must use the same format.
            Return L_評価領域
        End If

        ' The KantenCd keys of the 総合 subject master fix the slot order: the i-th key fills slot
        ' i-1.
        FX_GAKUTORE_SUBJECT = L_FX_GAKUTORE_SUBJECT.FindData(prmSubjectCd)

        'JD_GAKUTOREのデータを取得
        JD_GAKUTORE = C_CL.L_JD_GAKUTORE.FindData(prmJidoId, prmSubjectCd, FX_TANGEN_GAKUTORE.TangenCd, TC_SYOSETSU_GAKUTORE.Status)

        '観点コード配列をシーケンシャルアクセス
        For i As Integer = 1 To FX_GAKUTORE_SUBJECT.KantenCd.Keys.Count
            ' With three keys, for example, slots 0 to 2 get names and scores, while slots 3 and 4
            ' keep an empty name and -1.
            Dim SY_KANTEN As SY_KANTEN = G_SY.L_SY_KANTEN.FindData(prmSubjectCd, FX_GAKUTORE_SUBJECT.KantenCd.Keys(i - 1))
            L_評価領域(i - 1).KantenNm = SY_KANTEN.KantenNm

            ' Status is always 1 here, because every other status returned earlier.
            If TC_SYOSETSU_GAKUTORE.Status = 1 Then

                ' 個人得点
                If JD_GAKUTORE.Ketsu <> 1 Then
                    ' An absent student (Ketsu = 1) keeps Tokuten at -1, but the class and grade
                    ' averages below are still filled for that slot.
                    L_評価領域(i - 1).Tokuten = C_CL.L_JD_TOKUTEN_SYO.GetKantenTokuten(prmJidoId, prmSubjectCd, FX_TANGEN_GAKUTORE.TangenCd, FX_GAKUTORE_SUBJECT.KantenCd.Keys(i - 1))
                End If

                '　クラス平均
                L_評価領域(i - 1).ClassAverage = C_CL.L_JD_TOKUTEN_SYO.GetKantenAverage(L_FX_SYOSETSUMON_GAKUTORE, prmSubjectCd, FX_TANGEN_GAKUTORE.TangenCd, String.Empty, FX_GAKUTORE_SUBJECT.KantenCd.Keys(i - 1))
                ' 学年平均
                L_評価領域(i - 1).GakunenAverage = NEN_JD_TOKUTEN_SYO.GetKantenAverage(L_FX_SYOSETSUMON_GAKUTORE, prmSubjectCd, FX_TANGEN_GAKUTORE.TangenCd, String.Empty, FX_GAKUTORE_SUBJECT.KantenCd.Keys(i - 1))
            End If
        Next

        ' For 総合 with complete setup, slots hold viewpoint names and scores; in every other case
        ' all five slots keep their defaults.
        Return L_評価領域
    End Function

	'-------------------------------------------------------------------------------
	'   関数名　：SetKantenTokuten
	'   機能　　：観点得点を画面にセットする
	'   戻り値　：なし
	'   備考　　：
	'-------------------------------------------------------------------------------
	Private Sub SetKantenTokuten()
		' Same subject order as the intC loop in GetPrintData; each code also selects a row of
		' labels through 評価領域別ラベル.
		Dim HyokaRyoiki_Hyoji As Integer() = {CInt(CS.InputCharTypeExtend.ToID(clsCst.教科コード.総合)), _
                                              CInt(CS.InputCharTypeExtend.ToID(clsCst.教科コード.国語)), _
                                              CInt(CS.InputCharTypeExtend.ToID(clsCst.教科コード.社会)), _
                                              CInt(CS.InputCharTypeExtend.ToID(clsCst.教科コード.理科))}

        For Each 教科コード As Integer In HyokaRyoiki_Hyoji
            ' Unit for the current school year, grade and subject; its setup Status decides
            ' whether anything beyond blanks is shown.
            Dim FX_TANGEN_GAKUTORE As FX_TANGEN_GAKUTORE = L_FX_TANGEN_GAKUTORE.FindData(GL.clsGlobal.G_Nendo, GL.clsGlobal.G_Nen, 教科コード)
            Dim TC_SYOSETSU_GAKUTORE As TC_SYOSETSU_GAKUTORE = C_TCN.L_TC_SYOSETSU_GAKUTORE.FindData(教科コード, FX_TANGEN_GAKUTORE.TangenCd)

            ' Scores are taken for the student selected in lstJido.
            Dim L_評価領域 As List(Of 評価領域情報) = GetHyokaRyoiki(FX_TANGEN_GAKUTORE, TC_SYOSETSU_GAKUTORE, lstJido.SelectedValue, 教科コード)

            ' All four labels of all five rows are cleared for every subject first, so values from
            ' a previously selected student never remain.
            For i_hr As Integer = 1 To 5
                Dim 評価領域別ラベル As Label() = Me.評価領域別ラベル(教科コード, i_hr)
                評価領域別ラベル(0).Text = String.Empty
                評価領域別ラベル(1).Text = String.Empty
                評価領域別ラベル(2).Text = String.Empty
                評価領域別ラベル(3).Text = String.Empty
            Next

            ' Only 総合 with Status 1 is refilled; the other subjects and incomplete setups stay
            ' blank after the clearing above.
            If TC_SYOSETSU_GAKUTORE.Status = 1 Then
                '「総合」のときだけ、観点の表示をする
                If 教科コード.ToString <> CS.InputCharTypeExtend.ToID(clsCst.教科コード.総合) Then
                    Continue For
                End If

                ' Count is always five, so every row is rewritten; unused slots get an empty name
                ' and the converted -1 values.
                For i_hr As Integer = 1 To L_評価領域.Count
                    Dim 評価領域別ラベル As Label() = Me.評価領域別ラベル(教科コード, i_hr)
                    評価領域別ラベル(0).Text = L_評価領域(i_hr - 1).KantenNm
                    ' Repeats the outer Status check, so inside this loop it is always true.
                    If TC_SYOSETSU_GAKUTORE.Status = 1 Then
                        評価領域別ラベル(1).Text = clsUtil.gfncEmptyCnvInt(L_評価領域(i_hr - 1).Tokuten)
                        評価領域別ラベル(2).Text = clsUtil.gfncEmptyCnvInt(L_評価領域(i_hr - 1).ClassAverage)
                        評価領域別ラベル(3).Text = clsUtil.gfncEmptyCnvInt(L_評価領域(i_hr - 1).GakunenAverage)
                    End If
                Next
            End If
        Next
    End Sub

    '-------------------------------------------------------------------------------
    '   関数名　：ProcPrint
    '   機能　　：印刷処理
    '   戻り値　：
    '   備考　　：
    '-------------------------------------------------------------------------------
    Private Sub ProcPrint()

        ' The Using block disposes the condition dialog on every path, including Cancel.
        Using objFrm As New F_GakuWhere

            objFrm.C_TCN = C_TCN
            objFrm.C_CL = C_CL
            objFrm.JidoId = lstJido.SelectedValue
            ' Cancel returns before any report or data is built.
            If objFrm.ShowDialog = Windows.Forms.DialogResult.Cancel Then Exit Sub

            'レポート処理
            Dim R_GakuTore_Bunseki As New R_GakuTore_Bunseki
            ' The report headings are copied from the two screen labels, so they match what is
            ' currently displayed.
            R_GakuTore_Bunseki.lblMondai.Text = Me.Label26.Text
            R_GakuTore_Bunseki.lblMTotatsu.Text = Me.Label8.Text

            'データセットを作成してリポートを実行
            Using ds As DataTable = Me.GetPrintData(objFrm)
                ' The table stays alive until the viewer closes, because the viewer's Using block
                ' is nested inside the table's.
                R_GakuTore_Bunseki.DataSource = ds

                'ビューアーに渡すレポート作成
                Using objVwr As New ComReport.ComViewer

                    ' Window title is Title and SubTitle joined with no separator.
                    objVwr.Title = Me.Title + Me.SubTitle
                    objVwr.Report = R_GakuTore_Bunseki
                    ' Modal; the table and the dialog are disposed only after the user closes the
                    ' viewer.
                    objVwr.ShowDialog()
                End Using
            End Using
        End Using
    End Sub

    '-------------------------------------------------------------------------------
    '   関数名　：GetPrintData
    '   機能　　：印字データの作成
    '   戻り値　：印字データ
    '   備考　　：
    '-------------------------------------------------------------------------------
    Private Function GetPrintData(ByVal objFrm As F_GakuWhere) As DataTable

		' Supplies 年 and 組 for the strSeito text of every row.
		Dim CL_INFO As CL_INFO = C_CL.L_CL_INFO.FindData(Me.cmbClass.SelectedValue)
		Dim TC_FNC As TC_FNC = G_TC.L_TC_FNC.FindData(GL.clsGlobal.G_TeacherId, GL.clsGlobal.G_Nen)

		'テーブルレイアウトの作成
		Dim DtPrint As New DataTable
			' Every column is String, intSubjectCd included, so readers compare it with ToString
			' and convert it back with CInt.
			DtPrint.Columns.Add("strJidoId", Type.GetType("System.String"))
			DtPrint.Columns.Add("strSeito", Type.GetType("System.String"))
			DtPrint.Columns.Add("strSheetName", Type.GetType("System.String"))
			DtPrint.Columns.Add("strSubjectNm", Type.GetType("System.String"))
			DtPrint.Columns.Add("intSubjectCd", Type.GetType("System.String"))
            DtPrint.Columns.Add("strA", Type.GetType("System.String"))
            DtPrint.Columns.Add("strB", Type.GetType("System.String"))
            DtPrint.Columns.Add("strG", Type.GetType("System.String"))
            DtPrint.Columns.Add("strKojin_A", Type.GetType("System.String"))
            DtPrint.Columns.Add("strKojin_B", Type.GetType("System.String"))
            DtPrint.Columns.Add("strKojin_G", Type.GetType("System.String"))
            DtPrint.Columns.Add("strGHeikin_A", Type.GetType("System.String"))
            DtPrint.Columns.Add("strGHeikin_B", Type.GetType("System.String"))
            DtPrint.Columns.Add("strGHeikin_G", Type.GetType("System.String"))
            DtPrint.Columns.Add("strNHeikin_A", Type.GetType("System.String"))
            DtPrint.Columns.Add("strNHeikin_B", Type.GetType("System.String"))
            DtPrint.Columns.Add("strNHeikin_G", Type.GetType("System.String"))
            DtPrint.Columns.Add("strKojin_AT", Type.GetType("System.String"))
            DtPrint.Columns.Add("strKojin_BT", Type.GetType("System.String"))
            DtPrint.Columns.Add("strKojin_GT", Type.GetType("System.String"))
            ' Twenty columns, four for each of the five evaluation-area slots that GetHyokaRyoiki
            ' returns, named with suffixes 1 to 5.
            For intCi As Integer = 1 To 5
                DtPrint.Columns.Add("strKanten" & intCi.ToString, Type.GetType("System.String"))
                DtPrint.Columns.Add("strKojin_K" & intCi.ToString, Type.GetType("System.String"))
                DtPrint.Columns.Add("strGHeikin_K" & intCi.ToString, Type.GetType("System.String"))
                DtPrint.Columns.Add("strNHeikin_K" & intCi.ToString, Type.GetType("System.String"))
            Next
            DtPrint.Columns.Add("strOutputDate", Type.GetType("System.String"))

            '各学生ごとに実行
            For Each JD_BASE As JD_BASE In C_CL.L_JD_BASE.LIST
                ' Either only the list-selected student, or every student whose MeiboNo lies in
                ' the inclusive range (Min 3, Max 5 keeps 3, 4 and 5). After this, students with
                ' TenFlg = 1 are skipped too.
                If objFrm.SelectedJidoOnly Then
                    If JD_BASE.JidoId <> lstJido.SelectedValue Then Continue For
                Else
                    If JD_BASE.MeiboNo < objFrm.MinMeiboNo OrElse JD_BASE.MeiboNo > objFrm.MaxMeiboNo Then
                        Continue For
                    End If
                End If
                '無効データは、飛ばす
                If JD_BASE.TenFlg = 1 Then Continue For

                '各教科ごとに実行
                Dim intSubjectCd As Integer
                ' Each kept student produces four consecutive rows in a fixed order; MakeExcelFile
                ' relies on this grouping to start a new sheet whenever JidoId changes.
                For intC As Integer = 0 To 3
                    Select Case intC
                        Case 0
                            intSubjectCd = CInt(CS.InputCharTypeExtend.ToID(clsCst.教科コード.総合))        ' intSubjectCd = 3（算数）
                        Case 1
                            intSubjectCd = CInt(CS.InputCharTypeExtend.ToID(clsCst.教科コード.国語))        ' intSubjectCd = 1
                        Case 2
                            intSubjectCd = CInt(CS.InputCharTypeExtend.ToID(clsCst.教科コード.社会))        ' intSubjectCd = 2
                        Case 3
                            intSubjectCd = CInt(CS.InputCharTypeExtend.ToID(clsCst.教科コード.理科))        ' intSubjectCd = 4
                    End Select

                    '印字行の作成
                    Dim dR As DataRow = DtPrint.NewRow()
                    ' Subject name and code come from the master, so intSubjectCd in the row is
                    ' the master's SubjectCd, not the loop variable.
                    Dim SY_SUBJECT As SY_SUBJECT = G_SY.L_SY_SUBJECT.FindData(intSubjectCd)
                    dR("strSubjectNm") = SY_SUBJECT.SubjectNm
                    dR("intSubjectCd") = SY_SUBJECT.SubjectCd

                    dR("strJidoId") = JD_BASE.JidoId
                    ' MeiboNo and Name are joined with no separator, so MeiboNo 12 yields "12"
                    ' directly followed by the name.
                    dR("strSheetName") = JD_BASE.MeiboNo.ToString & JD_BASE.Name

                    ' The printed number uses SyusekiNo, while the sheet name uses MeiboNo.
                    dR("strSeito") = String.Format("{0} 年 {1} 組 {2} 番 {3}", CL_INFO.Nen.ToString, CL_INFO.Kumi.ToString, JD_BASE.SyusekiNo, JD_BASE.Name)
                    ' Formatted from the clock per row, so rows built across midnight can carry
                    ' different dates.
                    dR("strOutputDate") = Now.ToString("出力日：yyyy/MM/dd")
                    '単元情報を取得
                    Dim FX_TANGEN_GAKUTORE As FX_TANGEN_GAKUTORE = L_FX_TANGEN_GAKUTORE.FindData(GL.clsGlobal.G_Nendo, GL.clsGlobal.G_Nen, SY_SUBJECT.SubjectCd)
                    ' The unit and its setup record are fetched once per subject and passed to
                    ' every Get* helper below.
                    Dim TC_SYOSETSU_GAKUTORE As TC_SYOSETSU_GAKUTORE = C_TCN.L_TC_SYOSETSU_GAKUTORE.FindData(SY_SUBJECT.SubjectCd, FX_TANGEN_GAKUTORE.TangenCd)
                    Dim JD_GAKUTORE As JD_GAKUTORE = C_CL.L_JD_GAKUTORE.FindData(JD_BASE.JidoId, SY_SUBJECT.SubjectCd, FX_TANGEN_GAKUTORE.TangenCd, TC_SYOSETSU_GAKUTORE.Status)

                    ' These start as Nothing and are read right after 観点ラベル, so their Text comes
                    ' from the labels that call hands back for the subject.
                    Dim tbA As Label = Nothing        '各段タイトル
                    Dim tbB As Label = Nothing
                    Dim tbG As Label = Nothing
                    '各段タイトル
                    観点ラベル(intSubjectCd, tbA, tbB, tbG)
                    ' MakeExcelFile checks strA against "合計" to choose the graph colours.
                    dR("strA") = tbA.Text
                    dR("strB") = tbB.Text
                    dR("strG") = tbG.Text

                    '個人（アセスメントテスト）
                    Dim aryKojin As String() = GetTokuten(FX_TANGEN_GAKUTORE, TC_SYOSETSU_GAKUTORE, JD_BASE.JidoId, intSubjectCd)
                    ' Each helper returns three strings indexed 0 = A, 1 = B, 2 = G.
                    dR("strKojin_A") = aryKojin(0)
                    dR("strKojin_B") = aryKojin(1)
                    dR("strKojin_G") = aryKojin(2)

                    '「学年間クラス平均」
                    Dim aryClassAverage As String() = GetClassAverage(FX_TANGEN_GAKUTORE, TC_SYOSETSU_GAKUTORE, intSubjectCd)
                    dR("strGHeikin_A") = aryClassAverage(0)
                    dR("strGHeikin_B") = aryClassAverage(1)
                    dR("strGHeikin_G") = aryClassAverage(2)
                    '「学年平均」
                    Dim aryGakunenAverage As String() = GetGakunenAverage(FX_TANGEN_GAKUTORE, TC_SYOSETSU_GAKUTORE, intSubjectCd)
                    dR("strNHeikin_A") = aryGakunenAverage(0)
                    dR("strNHeikin_B") = aryGakunenAverage(1)
                    dR("strNHeikin_G") = aryGakunenAverage(2)

                    'ABC
                    Dim aryGraphData As Integer() = GetGraphData(FX_TANGEN_GAKUTORE, TC_SYOSETSU_GAKUTORE, JD_BASE.JidoId, intSubjectCd)
                    ' -1 is stored as "0"; MakeExcelFile draws a bar only for values above 0, so
                    ' both produce no bar.
                    If aryGraphData(0) <> -1 Then
                        dR("strKojin_AT") = aryGraphData(0).ToString
                    Else
                        dR("strKojin_AT") = "0"
                    End If
                    If aryGraphData(1) <> -1 Then
                        dR("strKojin_BT") = aryGraphData(1).ToString
                    Else
                        dR("strKojin_BT") = "0"
                    End If
                    If aryGraphData(2) <> -1 Then
                        dR("strKojin_GT") = aryGraphData(2).ToString
                    Else
                        dR("strKojin_GT") = "0"
                    End If

                    '評価領域名・個人得点・クラス平均・学年平均
                    Dim L_評価領域 As List(Of 評価領域情報) = GetHyokaRyoiki(FX_TANGEN_GAKUTORE, TC_SYOSETSU_GAKUTORE, JD_BASE.JidoId, intSubjectCd)
                    ' For subjects other than 総合, these columns hold empty names and the converted
                    ' -1 defaults.
                    For i_hr As Integer = 1 To 5
                        dR("strKanten" & i_hr.ToString) = L_評価領域(i_hr - 1).KantenNm
                        dR("strKojin_K" & i_hr.ToString) = clsUtil.gfncEmptyCnvInt(L_評価領域(i_hr - 1).Tokuten)
                        dR("strGHeikin_K" & i_hr.ToString) = clsUtil.gfncEmptyCnvInt(L_評価領域(i_hr - 1).ClassAverage)
                        dR("strNHeikin_K" & i_hr.ToString) = clsUtil.gfncEmptyCnvInt(L_評価領域(i_hr - 1).GakunenAverage)
                    Next

                    '印字行の追加
                    DtPrint.Rows.Add(dR)
                Next

            Next

		' Row order is student order from the class list, then the four subjects.
		Return DtPrint

	End Function

	'-------------------------------------------------------------------------------
	'   関数名　：ProcExcel
	'   機能　　：Excel 出力
	'   戻り値　：なし
	'   備考　　：
	'-------------------------------------------------------------------------------
	Private Sub ProcExcel()

        ' Same dialog setup as ProcPrint, except PrintMode is turned off.
        Using objFrm As New F_GakuWhere

            objFrm.C_TCN = C_TCN
            objFrm.C_CL = C_CL
            objFrm.JidoId = lstJido.SelectedValue
            objFrm.PrintMode = False

            If objFrm.ShowDialog = Windows.Forms.DialogResult.Cancel Then Exit Sub

            ' エクセルテンプレートの保存先ファイル名をセットする
            Dim strExcelName As String
            ' Suggested file name, e.g. grade 4 class 2 gives "4年2組_" followed by EXL_SAVE_FILE.
            Dim strInitFileName As String = C_CL.D_CL_INFO.Nen & "年" & C_CL.D_CL_INFO.Kumi & "組_" & EXL_SAVE_FILE
            ' エクセルファイル保存先ダイアログ
            strExcelName = clsUtil.ExcelSaveFileDialog(Me, EXL_TMP_FILE1, strInitFileName)

            ' An empty or Nothing result from the save dialog means nothing is written and no
            ' message is shown.
            If Not String.IsNullOrEmpty(strExcelName) Then
                ' エクセル出力処理
                MakeExcelFile(strExcelName, objFrm)
                ' Shown after MakeExcelFile returns, including when it returned early because no
                ' rows matched.
                MS.clsMsg.ShowMessage(Me, MS.clsMsg.メッセージID.印刷終了いメ)
            End If
        End Using
    End Sub
    '-------------------------------------------------------------------------------
    '   関数名　：MakeExcelFile
    '   機能　　：Excel 出力
    '   戻り値　：なし
    '   備考　　：
    '-------------------------------------------------------------------------------
    Private Sub MakeExcelFile(ByVal strExcelName As String, ByVal objFrm As F_GakuWhere)
        '印字データ抽出
        Using dtPrintData As DataTable = Me.GetPrintData(objFrm)

            ' Returns before the book is opened, so no file is touched when no rows matched.
            If dtPrintData.Rows.Count = 0 Then Exit Sub
            ' Uses the form's XlsCreator1 component; the Drawing below is also bound to it.
            Dim Xls As ComControl.ComExcel = XlsCreator1
            ' Sheet 0 of the opened book is copied for each student and deleted at the end, so it
            ' acts as the template.
            Xls.OpenBook(strExcelName, String.Empty)

            ' Holds the JidoId of the sheet currently being filled; the first row always differs
            ' from "" and starts a sheet.
            Dim strId As String = ""
            For Each dR As DataRow In dtPrintData.Rows
                If dR("strJidoId").ToString <> strId Then

                    ' Both ASCII and full-width question marks are replaced, because Excel does
                    ' not allow "?" in sheet names.
                    Dim strSheetName As String = dR("strSheetName").Replace("?", "・").Replace("？", "・")

                    '初期シートのコピー
                    Xls.CopySheet(0, Xls.SheetCount, strSheetName)
                    ' The copy is appended at the end, and selecting it sends all following Cell
                    ' writes to this student's sheet.
                    Xls.SheetNo = Xls.SheetCount - 1

                    '基本情報
                    Xls.Cell(ExlPos(19, "EA")).Value = dR("strSeito").ToString
                    ' Updated before the rest of the student's rows, so the next three subject
                    ' rows write into the same sheet.
                    strId = dR("strJidoId").ToString
                    ' Header cells get the current screen headings, as the printed report does.
                    Xls.Cell(ExlPos(20, "C")).Value = Label26.Text
                    Xls.Cell(ExlPos(20, "K")).Value = Label8.Text

                End If

                ' lin is the top row of a subject block, 15 rows apart (22, 37, 52, 67). A code
                ' matching no case leaves lin at 0.
                Dim lin As Integer = 0
                Dim lin2 As Integer = 0
                Select Case dR("intSubjectCd").ToString
                    Case CS.InputCharTypeExtend.ToID(clsCst.教科コード.総合)
                        lin = 22
                        lin2 = 2
                    Case CS.InputCharTypeExtend.ToID(clsCst.教科コード.国語)
                        lin = 37
                        lin2 = 8
                    Case CS.InputCharTypeExtend.ToID(clsCst.教科コード.社会)
                        lin = 52
                        lin2 = 12
                    Case CS.InputCharTypeExtend.ToID(clsCst.教科コード.理科)
                        lin = 67
                        lin2 = 16
                End Select

                ' Converted back from the string column for the colour lookup.
                Dim intSubjectCd As Integer = CInt(dR("intSubjectCd").ToString)


		' Colours are looked up per subject; the G colour uses 99 where A and B use their
		' viewpoint codes.
		Dim colorA As Color = G_SY.L_SY_GRAPH_COLOR.GetColor(intSubjectCd, clsUtil.GetKanten(clsCst.観点.A, 0), 0)
		Dim colorB As Color = G_SY.L_SY_GRAPH_COLOR.GetColor(intSubjectCd, clsUtil.GetKanten(clsCst.観点.B, 0), 0)
		Dim colorG As Color = G_SY.L_SY_GRAPH_COLOR.GetColor(intSubjectCd, 99, 0)


		'各段タイトル
		Xls.Cell(ExlPos(lin, "C")).Value = dR("strA").ToString
		' A, B and G occupy rows lin, lin+5 and lin+10; for 国語 these are 37, 42 and 47 in column
		' C.
		Xls.Cell(ExlPos(lin + 5, "C")).Value = dR("strB").ToString
		Xls.Cell(ExlPos(lin + 10, "C")).Value = dR("strG").ToString

		'個人（アセスメントテスト）
		Xls.Cell(ExlPos(lin, "E")).Value = dR("strKojin_A").ToString
		' Personal values go in column E on the same three rows.
		Xls.Cell(ExlPos(lin + 5, "E")).Value = dR("strKojin_B").ToString
		Xls.Cell(ExlPos(lin + 10, "E")).Value = dR("strKojin_G").ToString

		'「学年間クラス平均」
		Xls.Cell(ExlPos(lin, "G")).Value = dR("strGHeikin_A").ToString
		' Class averages go in column G on the same three rows.
		Xls.Cell(ExlPos(lin + 5, "G")).Value = dR("strGHeikin_B").ToString
		Xls.Cell(ExlPos(lin + 10, "G")).Value = dR("strGHeikin_G").ToString
		'「学年平均」
		Xls.Cell(ExlPos(lin, "I")).Value = dR("strNHeikin_A").ToString
		Xls.Cell(ExlPos(lin + 5, "I")).Value = dR("strNHeikin_B").ToString
		Xls.Cell(ExlPos(lin + 10, "I")).Value = dR("strNHeikin_G").ToString

                '評価領域の名称・個人・クラス平均・学年平均
                For ci As Integer = 1 To 5
                    ' Slots step three rows down from lin; for 総合 they land on rows 22, 25, 28, 31
                    ' and 34, in columns DR, DV, DX and DZ.
                    Xls.Cell(ExlPos(lin + (ci - 1) * 3, "DR")).Value = dR("strKanten" & ci.ToString).ToString
                    Xls.Cell(ExlPos(lin + (ci - 1) * 3, "DV")).Value = dR("strKojin_K" & ci.ToString).ToString
                    Xls.Cell(ExlPos(lin + (ci - 1) * 3, "DX")).Value = dR("strGHeikin_K" & ci.ToString).ToString
                    Xls.Cell(ExlPos(lin + (ci - 1) * 3, "DZ")).Value = dR("strNHeikin_K" & ci.ToString).ToString
                Next

                '個人グラフ
                For k As Integer = 1 To 3
                    ' k = 1, 2, 3 selects the A, B and G graph columns, matching the rows written
                    ' above.
                    Dim ColName As String = String.Empty
                    Select Case k
                        Case 1 : ColName = "strKojin_AT"
                        Case 2 : ColName = "strKojin_BT"
                        Case 3 : ColName = "strKojin_GT"
                    End Select
                    ' A bar is drawn only for a numeric value above 0, so "0" (including a
                    ' converted -1) leaves that area empty.
                    If IsNumeric(dR(ColName).ToString) AndAlso CInt(dR(ColName).ToString) > 0 Then

                        'グラフ部品
                        Dim graph As New ComChart.BarGraph
                        ' Rendered as a 400 by 130 image with a transparent background, a black
                        ' 1-pixel frame and no average marker.
                        graph.Size = New Size(400, 130)
                        graph.ReportMode = True
                        graph.背景透明 = True
                        graph.Value = CInt(dR(ColName).ToString)
                        graph.ShowAverage = False
                        graph.FrameColor = Color.Black
                        graph.FrameWidth = 1


			' When the A heading is "合計", all three bars use the G colour; otherwise k picks the
			' A, B or G colour.
			If dR("strA").ToString = "合計" Then
				graph.FillColor = colorG
			Else
				Select Case k
					Case 1 : graph.FillColor = colorA
					Case 2 : graph.FillColor = colorB
					Case Else : graph.FillColor = colorG
				End Select
			End If

                        ' The image area spans rows lin+(k-1)*5-1 to lin+(k-1)*5+3 between
                        ' positions 10 and 109; for 総合 with k = 2 that is rows 26 to 30, around
                        ' the B row.
                        Xls.Pos(10, lin + (k - 1) * 5 - 1, 109, lin + (k - 1) * 5 + 3)
                        ' Created right after Pos is set, so the added image goes into the range
                        ' just selected.
                        Dim drawing As New JalvoRia.ExcelCreator.Xls.Drawing(XlsCreator1)
                        drawing.AddImage(graph.CreateImage())
                    End If
                Next

            Next

            '先頭シート（Template）削除
            Xls.DeleteSheet(0, 1)

            ' Closed only after the template sheet is deleted, so the saved file contains just the
            ' student sheets.
            Xls.CloseBook(True)
            Xls = Nothing

        End Using

    End Sub

    '-------------------------------------------------------------------------------
    '   関数名　：ExlPos
    '   機能　　：セル位置の作成
    '   戻り値　：セル位置
    '   備考　　：
    '-------------------------------------------------------------------------------
    Private Function ExlPos(ByVal intRow1 As Integer, _
                            ByVal strCol1 As String, _
                            Optional ByVal intRow2 As Integer = -1, _
                            Optional ByVal strCol2 As String = "") As Object
        ' Builds an A1-style address: (22, "DR") gives "DR22", and (22, "C", 24, "E") gives
        ' "C22:E24".
        Dim strPos As String = strCol1 & intRow1.ToString
        ' With the default intRow2 of -1, strCol2 is ignored and a single cell is returned.
        If intRow2 <> -1 Then strPos &= ":" & strCol2 & intRow2.ToString
        Return strPos
    End Function

    '-------------------------------------------------------------------------------
    '   関数名　：ProcExecute
    '   機能　　：データ登録処理
    '   戻り値　：True:正常終了
    '   備考　　：
    '-------------------------------------------------------------------------------
    Private Function ProcExecute() As Boolean
        ' The outer Finally disconnects on every path, while the inner Catch rolls back only after
        ' BeginTransaction has been reached.
        Try
            G_DB.Connect()
            Try
                '--- トランザクション開始
                G_DB.BeginTransaction()
                ' The record is built from the loaded data before the update, then stored and
                ' written in one transaction.
                Dim TC_PRINT_DEFAULT As TC_PRINT_DEFAULT = SetTC_PRINT_DEFAULT()
                G_TC.L_TC_PRINT_DEFAULT.SetData(TC_PRINT_DEFAULT)
                G_TC.L_TC_PRINT_DEFAULT.updateM_PRINT_DEFAULT()


                ' True is the only value returned; any failure rolls back and rethrows the
                ' exception to the caller.
                G_DB.Commit()
                '--- トランザクション終了
                Return True

            Catch ex As Exception
                G_DB.RollBack()
                ' The original exception is rethrown unchanged after the rollback.
                Throw
            End Try
        Finally
            G_DB.DisConnect(True)
        End Try


    End Function

    '-------------------------------------------------------------------------------
    '   機能    ： 出力項目の保存データを設定する
    '   戻り値  ： 
    '   備考    ： 
    '   機能説明： 
    '-------------------------------------------------------------------------------
    Private Function SetTC_PRINT_DEFAULT() As TC_PRINT_DEFAULT
        ' Looked up by this form's Name; TeacherId and Title are overwritten on the returned
        ' object before it is saved.
        Dim TC_PRINT_DEFAULT As TC_PRINT_DEFAULT = G_TC.L_TC_PRINT_DEFAULT.FindData(Me.Name)
        TC_PRINT_DEFAULT.TeacherId = GL.clsGlobal.G_TeacherId
        TC_PRINT_DEFAULT.Title = Me.Name
        Return TC_PRINT_DEFAULT
    End Function

End Class
