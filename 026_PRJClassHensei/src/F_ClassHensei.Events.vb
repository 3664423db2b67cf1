' Handles the events of the class-composition form: initial load, grade, class, sex and term
' changes, the grid search, printing, Excel export and scroll syncing between three spreads.
' Loading fills the pupil lists inside a connect/disconnect pair, and ProcSearch then sorts the
' pupils, rebuilds the grid and writes one value into each data cell. _LoadFlag stays set while
' ProcSearch runs, so the term radio handlers ignore changes made during a redraw. The print and
' Excel buttons open F_PrintSettei. For printing, a header/footer callback is attached for as long
' as that dialog exists.
Imports ComShare.clsUtil
Imports ComClass
Imports ComDB.DBGlobal
Imports ComShare.GL
Imports ComControl
Imports ComReport

Partial Public Class F_ClassHensei
    Inherits ComControl.ComHimaFormC

    '<請求クラス>

    '概　　要：初期処理要求クラス

    '概　　要：児童データクラス
    Private _L_JD_BASE As New LIST_JD_BASE
    ''' <summary>
    ''' ProcSearch looks up each cell value in this list with FindData, using the pupil ID, G_Gaki,
    ''' the subject code and the code returned by GetPKanten.
    ''' </summary>
    Private _L_JD_SIDO_HYOKA As New LIST_JD_SIDO_HYOKA
    ''' <summary>
    ''' Looked up the same way, but with no kanten code. Its Hyotei value is passed through
    ''' gfncEmptyCnvInt before it is shown.
    ''' </summary>
    Private _L_JD_SIDO_HYOTEI As New LIST_JD_SIDO_HYOTEI


    '<共有変数>

    '概　　要：児童一覧ソートデータ
    Private _L_JD_SORT As New List(Of JIdoInfo)

    '概　　要：列数（固定部分・上）
    Private _FooterCount As Integer = 0

    '概　　要：列数（固定部分・下）
    Private _FooterHyoteiCount As Integer = 0

    '概　　要：印刷設定クラス

    '概　　要：印影X座標
    Private _KeninX As Integer = 0

    '概　　要：値記載開始列(UP)
    Private _OutPutDateCol As Integer = 1

    '<クラス変数>

    Private XlsCreator1 As New ComControl.ComExcel
    ''' <summary>
    ''' Template workbook names, used by the Excel export paths started from OnExcelButton.
    ''' </summary>
    Private EXL_TMP_FILE_U As String = "成績一覧表.xlsx"    'テンプレートファイル(表示単位号)
    Private EXL_TMP_FILE_K As String = "クラス編成カード.xlsx" 'テンプレートファイル(個人カード)

    '操作種別
    Private HYOKA_KBN As Integer = 1 '1：評価
    ''' <summary>
    ''' ProcSearch compares these values with the result of GetHyokaHyotei. A cell whose result
    ''' matches neither one keeps the value that the rebuild gave it.
    ''' </summary>
    Private HYOTEI_KBN As Integer = 2 '2：評定

    'UPの行
    Private ROW_Title1 As Integer = 0
    ''' <summary>
    ''' ROW_Title3 is the last title row, so data rows start at index 3. COL_Kumi is the last fixed
    ''' column, so data columns start at index 4.
    ''' </summary>
    Private ROW_Title2 As Integer = 1
    Private ROW_Title3 As Integer = 2
    Private COL_Juni As Integer = 0
    Private COL_Name As Integer = 1
    Private COL_Nen As Integer = 2
    Private COL_Kumi As Integer = 3

    'DOWNの行
    Private ROW_D_1 As Integer = 0
    Private ROW_D_2 As Integer = 1
    Private ROW_D_3 As Integer = 2
    Private ROW_D_4 As Integer = 3
    Private ROW_D_5 As Integer = 4
    Private COL_R_1 As Integer = 0
    Private COL_R_2 As Integer = 1
    Private COL_R_3 As Integer = 2
    Private COL_R_4 As Integer = 3
    Private COL_R_5 As Integer = 4

    '個人カード情報
    Private KENIN_WIDTH As Integer = 60
    Private KENIN_HEIGHT As Integer = 80
    Private KENIN_T_HEIGHT As Integer = 20
    Private KENIN_Y As Integer = 10
    Private KENIN_MARGIN As Double = 55

    '個人カード情報
    Private KENIN_X_A3_L As Integer = 1052
    Private KENIN_X_A4_L As Integer = 707
    Private KENIN_X_B4_L As Integer = 890
    Private KENIN_X_B5_L As Integer = 597

    '個人カード情報
    Private KENIN_X_A3_U As Integer = 1528
    Private KENIN_X_A4_U As Integer = 1052
    Private KENIN_X_B4_U As Integer = 1308
    Private KENIN_X_B5_U As Integer = 888

    Private KENIN_WIDTH_EX As Integer = 48
    Private KENIN_HEIGHT_EX As Integer = 48
    Private KENIN_T_HEIGHT_EX As Integer = 16
    Private KENIN_Y_EX As Integer = 0
    Private KENIN_MARGIN_EX As Double = 67.5

    '色　大分類ごとの色設定
    Private CLR_AlternatingRows As Color = ComShare.CS.clsCst.Color_通常ベース_2
    ''' <summary>
    ''' CLR_TenFlg and CLR_Disabled are the same grey, RGB(225,225,225). CLR_Enabled is Color.Empty,
    ''' so it sets no explicit color.
    ''' </summary>
    Private CLR_TenFlg As Color = Color.FromArgb(225, 225, 225)
    Private CLR_Enabled As Color = Color.Empty
    Private CLR_Disabled As Color = Color.FromArgb(225, 225, 225)
    Private CLR_Cha As Color = ComShare.CS.clsCst.Color_強調タイトルベース

    '特性値　設定値
    Private _AL_SUBJECT As Integer = -1 '教科CD
    Private _AL_SUBJECT_4 As Integer = -4 '合計時数
    Private _AL_SUBJECT_2 As Integer = -2 '事後学習

#Region " 前期後期の制御 "

    '------------------------------------------------------------
    '機能：初期処理(後期時のみ、対象クラスのコンボボックス値を再設定する
    '引数：なし
    '戻値：なし
    '補足：
    '------------------------------------------------------------
    Protected Overrides Sub OnPostNenChanged()

        ' The connection is opened for both calls and closed in Finally, so it is released even
        ' when SetKumiCombo or GetJidoInfo throws. Throw passes the exception on unchanged.
        Try
            G_DB.Connect(P_ORIGINALDB, False)

            ' The class combo is rebuilt before the pupil data is reloaded, and both run on the
            ' same open connection.
            SetKumiCombo()
            '児童情報の取得
            GetJidoInfo()

        Catch ex As Exception
            Throw

        Finally
            G_DB.DisConnect(True)

        End Try

    End Sub

    '------------------------------------------------------------
    '機能：組変更後処理(児童情報を再取得する)
    '引数：なし
    '戻値：なし
    '補足：
    '------------------------------------------------------------
    Protected Overrides Sub OnPostKumiChanged()

        ' Same connect/rethrow/disconnect pattern as OnPostNenChanged, but only the pupil data is
        ' reloaded, because the class list itself does not change.
        Try
            G_DB.Connect(P_ORIGINALDB, False)

            '児童情報の取得
            GetJidoInfo()

        Catch ex As Exception
            Throw

        Finally
            G_DB.DisConnect(True)

        End Try

    End Sub

    '-------------------------------------------
    ' 項目変更イベント
    '-------------------------------------------
    Private Sub cmbSex_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbSex.SelectedIndexChanged
        ' This handler re-sorts at once. Unlike the term radio handlers, it has no _LoadFlag
        ' check.
        ProcSearch(ComControl.ComHimaFormB.画面表示理由.性別選択変更によるソート)
    End Sub

    Private Sub rdbNenkan_CheckedChanged(sender As Object, e As EventArgs)
        ' _LoadFlag is true while ProcSearch is redrawing, so a change raised by that redraw does
        ' not start a second search.
        If _LoadFlag Then
            Return
        End If

        ProcSearch(ComControl.ComHimaFormB.画面表示理由.性別選択変更によるソート)

    End Sub

    Private Sub rdbGakiNow_CheckedChanged(sender As Object, e As EventArgs)
        If _LoadFlag Then
            Return
        End If

        ProcSearch(ComControl.ComHimaFormB.画面表示理由.性別選択変更によるソート)

    End Sub

#End Region

#Region " 初期処理・検索処理 "

    '------------------------------------------------------------
    '機能：初期処理
    '引数：なし
    '戻値：なし
    '補足：
    '------------------------------------------------------------
    Protected Overrides Sub ModuleInitialize()
        ' The grade combo is cleared first, so calling this again does not add duplicate grades.
        cmbNen.Items.Clear()

        Dim firstNen As Integer = -1
        Try
            G_DB.Connect(P_ORIGINALDB, False)

            ' Only grades 1 to 6 that have at least one class are added, and the first of them is
            ' selected. For example, if grade 1 has no classes and grade 2 has some, firstNen
            ' becomes 2. If no grade has a class, firstNen stays -1.
            For nen As Integer = 1 To 6
                Dim lstClass As New ComTeacher.LIST_TC_CLASS(G_DB, nen)
                If lstClass.LIST.Count > 0 Then
                    cmbNen.AddNen(nen)
                    If firstNen = -1 Then
                        firstNen = nen
                    End If
                End If
            Next
            cmbNen.SelectedValue = firstNen

            SetKumiCombo()
            '児童情報の取得
            GetJidoInfo()

        Catch ex As Exception
            Throw

        Finally
            G_DB.DisConnect(True)

        End Try

        ' These defaults are set after the connection has closed. The global term and the term
        ' combo are both set to 9, and the sex combo is set to index value 0.
        G_Gaki = 9
        cmbGaki.SelectedValue = 9
        cmbSex.Initialize()
        cmbSex.SelectedValue = 0
    End Sub

    '------------------------------------------------------------
    '機能：検索処理
    '引数：Reason 画面表示理由
    '戻値：なし
    '補足：
    '------------------------------------------------------------
    Protected Overrides Sub ProcSearch(Reason As ComControl.ComHimaFormB.画面表示理由, ParamArray params() As Object)
        Try
            _LoadFlag = True

            ' The sort is rebuilt on every search from the base list, the HYOKA list, the current
            ' term and the selected sex index, so changing any of these changes the row order.
            _L_JD_SORT = SortJidoInfo(_L_JD_BASE, _L_JD_SIDO_HYOKA, G_Gaki, cmbSex.SelectedIndex)

            ' The rebuild runs in this order: term controls, reset, header, detail, footer. The
            ' value loop below depends on the cell layout made by these calls.
            ControlGaki()
            ResetSpreadGak()
            HeaderCellSetInfoGak()
            DetailCellSetInfoGak()
            FooterCellSetInfoGak()

            Dim iRow As Integer
            Dim iKbn As Integer
            Dim iCol As Integer
            Dim sJidoId As String
            Dim iKanten As Integer
            Dim iSubject As Integer
            Dim hyoka As JD_SIDO_HYOKA
            Dim hyotei As JD_SIDO_HYOTEI

            ' The last six rows and the last six columns are not part of the loop, so footer cells
            ' are never overwritten. For example, with RowCount 40 the loop covers rows 3 to 34.
            For iRow = ROW_Title3 + 1 To FpSpreadGak.ActiveSheet.RowCount - 6
                For iCol = COL_Kumi + 1 To FpSpreadGak.ActiveSheet.ColumnCount - 6
                    ' Each cell gets its pupil, subject, kanten code and kind from its position,
                    ' so these helpers must agree with the layout made by DetailCellSetInfoGak.
                    sJidoId = GetJidoId(iRow, iCol)
                    iSubject = GetSubjectCd(iRow, iCol)
                    iKanten = GetKantenCd(iRow, iCol)
                    iKbn = GetHyokaHyotei(iRow, iCol)

                    Select Case iKbn
                        Case HYOKA_KBN
                            hyoka = _L_JD_SIDO_HYOKA.FindData(sJidoId, G_Gaki, iSubject, GetPKanten(iKanten))
                            FpSpreadGak.ActiveSheet.Cells(iRow, iCol).Value = hyoka.Hyoka
                            ' Clearing Tag resets whatever the cell held from a previous search.
                            FpSpreadGak.ActiveSheet.Cells(iRow, iCol).Tag = String.Empty
                        Case HYOTEI_KBN
                            hyotei = _L_JD_SIDO_HYOTEI.FindData(sJidoId, G_Gaki, iSubject)
                            FpSpreadGak.ActiveSheet.Cells(iRow, iCol).Value = gfncEmptyCnvInt(hyotei.Hyotei)
                            FpSpreadGak.ActiveSheet.Cells(iRow, iCol).Tag = String.Empty
                    End Select
                Next
            Next

            ' The footer is filled with -1, -1 as arguments and then hidden. It is shown again
            ' only while printing.
            SetFooterInfoU(-1, -1)
            SetFooterGakDisp(False)

            ' Background colors are saved after all the values are written, then every spread is
            ' scrolled back to its top-left cell.
            FpSpreadGak.CustomSaveBackColorAll()
            FpSpreadD.CustomSaveBackColorAll()
            FpSpreadR.CustomSaveBackColorAll()

            FpSpreadGak.CustomSetLeftTopCell(True)
            FpSpreadD.CustomSetLeftTopCell(True)
            FpSpreadR.CustomSetLeftTopCell(True)

            FpSpreadGak.Focus()

        Finally
            ' The flag is cleared in Finally, so a failed search does not leave the radio handlers
            ' blocked.
            _LoadFlag = False
        End Try
    End Sub

#End Region

#Region " 印刷処理 "

    Protected Overrides Sub OnPrintButton()
        ProcPrint()
    End Sub

    Protected Overrides Sub OnExcelButton()
        ' The dialog gets the grid, the title, the grade and the sex. After OK, its chosen print
        ' type decides between the personal-card export and the list export, using the grade and
        ' sex returned by the dialog.
        Using frm As New F_PrintSettei
            frm.ExecMode = F_PrintSettei.起動モード.Excel
            frm.FpSpread = Me.FpSpreadGak
            frm.Title = Title & SubTitle
            frm.学年 = cmbNen.SelectedValue
            frm.性別 = cmbSex.SelectedValue
            If frm.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
                If frm.印刷種別 = F_PrintSettei.Enum印刷種別.個人カード Then
                    ProcExcelKojin(frm.学年, frm.性別)
                Else
                    ProcExcelU()
                End If

            End If
        End Using
    End Sub

    '-------------------------------------------
    ' 印刷処理
    '-------------------------------------------
    Private Sub ProcPrint()
        ' The back color of the active cell is reset first, so that cell does not print with a
        ' highlighted color.
        FpSpreadGak.CustomResetBackColor(FpSpreadGak.ActiveSheet.ActiveCell, True)

        Using frm As New F_PrintSettei
            ' The handler is attached only for the life of this dialog and removed before it is
            ' disposed. The handler shows the footer rows, and the call after OK hides them again.
            AddHandler frm.RequestHeaderFooterString, AddressOf F_PrintSetteiAyumi_RequestHeaderFooterString
            frm.ExecMode = F_PrintSettei.起動モード.印刷
            frm.FpSpread = Me.FpSpreadGak
            frm.Title = Title & SubTitle
            frm.Orientation = FarPoint.Win.Spread.PrintOrientation.Landscape
            frm.学年 = cmbNen.SelectedValue
            frm.性別 = cmbSex.SelectedValue
            If frm.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
                ' This method builds a report only for the personal-card type, using the grade and
                ' sex the dialog returned, and shows it in a modal viewer.
                If frm.印刷種別 = F_PrintSettei.Enum印刷種別.個人カード Then
                    Dim rpt As New R_ClassGakuryoku
                    rpt.DataSource = CreateKojinCardData(frm.学年, frm.性別)
                    Using viewer As New ComReport.ComViewer
                        viewer.Title = Title & SubTitle
                        viewer.Report = rpt
                        viewer.ShowDialog()
                    End Using
                End If
                SetFooterGakDisp(False)
            End If
            RemoveHandler frm.RequestHeaderFooterString, AddressOf F_PrintSetteiAyumi_RequestHeaderFooterString
        End Using
    End Sub

    '-------------------------------------------
    ' フッター領域の横初期位置調整処理(UNIQUE＆GAKURYOKU)
    '-------------------------------------------
    Private Sub FpSpread_TopChange(ByVal sender As Object, ByVal e As FarPoint.Win.Spread.TopChangeEventArgs) _
        Handles FpSpreadGak.TopChange, FpSpreadR.TopChange
        ' Vertical scrolling is mirrored between the main grid and FpSpreadR, so their rows stay
        ' aligned. Setting the other spread's top row raises its own event, which writes back the
        ' same value.
        Dim SprdName As String = CType(sender, ComSpread.ComSpread).Name
        Select Case SprdName
            Case FpSpreadGak.Name
                FpSpreadR.SetViewportTopRow(0, e.NewTop)
            Case FpSpreadR.Name
                FpSpreadGak.SetViewportTopRow(0, e.NewTop)
        End Select
    End Sub

    '-------------------------------------------
    ' ヘッダー領域の横初期位置調整処理(UNIQUE＆DOUBLE)
    '-------------------------------------------
    Private Sub FpSpread_LeftChange(ByVal sender As Object, ByVal e As FarPoint.Win.Spread.LeftChangeEventArgs) _
        Handles FpSpreadGak.LeftChange, FpSpreadD.LeftChange
        ' Horizontal scrolling is mirrored between the main grid and FpSpreadD in the same way, so
        ' their columns stay aligned.
        Dim SprdName As String = CType(sender, ComSpread.ComSpread).Name
        Select Case SprdName
            Case FpSpreadGak.Name
                FpSpreadD.SetViewportLeftColumn(0, e.NewLeft)
            Case FpSpreadD.Name
                FpSpreadGak.SetViewportLeftColumn(0, e.NewLeft)
        End Select
    End Sub

    ' <summary>
    ' 印刷ヘッダー・フッタースプレッドに表示する文字列を要求するイベント
    ' </summary>
    ' <param name="sender">送信元</param>
    ' <param name="e">イベントパラメータ</param>
    Private Sub F_PrintSetteiAyumi_RequestHeaderFooterString(ByVal sender As System.Object, ByVal e As System.EventArgs)

        ' The footer rows are made visible while output is being built. ProcPrint hides them again
        ' after the dialog returns OK.
        SetFooterGakDisp(True)

        'タイトル情報取得
        Dim frm As F_PrintSettei = DirectCast(sender, F_PrintSettei)

        Dim sb As New Text.StringBuilder
        ' The header uses Spread format codes: a bold 12-point title, a regular 11-point page
        ' part, then bold 11-point selection text.
        sb.Append("/fn""ＭＳ ゴシック""/fz""12""/cl""0""/fb1/fu0/fi0")
        sb.Append(" 成績一覧表")
        sb.Append("/fn""ＭＳ ゴシック""/fz""11""/cl""0""/fb0/fu0/fi0")
        sb.Append("(/p///pc)")
        sb.Append("/fn""ＭＳ ゴシック""/fz""11""/cl""0""/fb1/fu0/fi0")
        sb.Append("　　　　　{0}  {1}　{2}　{3}")
        ' The four placeholders are filled from the grade, class, term and sex combo texts as they
        ' are shown on screen.
        frm.HeaderString = String.Format(sb.ToString(), cmbNen.Text, cmbKumi.Text, cmbGaki.Text, cmbSex.Text)

        sb = New Text.StringBuilder
        sb.Append("/fn""ＭＳ ゴシック""/fz""10""/cl""0""/fb0/fu0/fi0")
        sb.Append(String.Empty)
        sb.Append("/fn""ＭＳ ゴシック""/fz""10""/cl""0""/fb0/fu0/fi0")
        ' The footer holds only the output label followed by the Spread date code.
        sb.Append(" 出力日：/ds")
        frm.FooterString = sb.ToString()

    End Sub

#End Region
End Class
