' Shows, for the child picked in lstJido, a comparison of the ミニテスト print rate and the test rate
' for each 観点 of the 国語D and 算数D subjects: two chart images from _MiniTestChart plus a label table
' with ↑/→/↓ marks. Printing and Excel export repeat the same per-観点 lookups for every child in a
' chosen range, feeding a DataTable to R_ChartGakki or one copied worksheet per child.
' ModuleInitialize must run first, because it creates the shared _MiniTestChart and restores
' chkGengo from the per-grade default that ProcExecute writes back on close. Most calls pass
' chkGengo inverted (Not Checked), but CreateImage and GetChartData receive it as is.
Imports ComDB.ComTable
Imports ComDB.clsDBComUtil
Imports ComDB.DBGlobal
Imports ComTeacher
Imports ComClass
Imports ComSys
Imports System.Math
Imports ComShare.CS
Imports ComShare.CS.clsCst
Imports ComShare.GL
Imports ComShare.GL.clsGlobal
Imports ComShare.MS
Imports ComShare.MS.clsMsg
Public Class F_SyukeiMin3
    ''' <summary>
    ''' Single renderer shared by ProcSearch (screen images) and MakeExcelFile (chart data); it
    ''' stays Nothing until ModuleInitialize creates it, so neither may run before that.
    ''' </summary>
    Dim _MiniTestChart As ComChart.MiniTestChart = Nothing

    ''' <summary>
    ''' Colors handed to R_ChartGakki in ProcPrint; the screen and Excel paths use their own Color
    ''' values instead.
    ''' </summary>
    Private ReadOnly CLR_A As Drawing.Color = Color.Red
    Private ReadOnly CLR_B As Drawing.Color = Color.SeaGreen
    Private ReadOnly CLR_C As Drawing.Color = Color.Black

    ''' <summary>
    ''' ProcExcel picks one of these templates from the 国語D display count: 3 uses file 1, 4 uses
    ''' file 2, and any other count uses file 3.
    ''' </summary>
    Private ReadOnly EXL_TMP_FILE1 As String = "成績相関シート（プリント・テスト）Ａ.xlsx"
    Private ReadOnly EXL_TMP_FILE2 As String = "成績相関シート（プリント・テスト）Ｂ.xlsx"
    Private ReadOnly EXL_TMP_FILE3 As String = "成績相関シート（プリント・テスト）Ｃ.xlsx"
    ''' <summary>
    ''' Suffix of the suggested save name; ProcExcel prefixes class data, e.g. Nen 3 and Kumi 2 give
    ''' "3年2組_" followed by this text.
    ''' </summary>
    Private EXL_SAVE_FILE As String = "成績相関シート（形成プリント・テスト）.xlsx"

    '---------------------------------------------------
    'クラスデータ再読込
    '---------------------------------------------------
#Region "OnPostClassDataReload"
    ''' <summary>
    ''' クラスデータ再読込後
    ''' </summary>
    ''' <remarks></remarks>
    Protected Overrides Sub OnPostClassDataReload()
        'クラスに所属する児童一覧を設定
        lstJido.SetListJido(C_CL.L_JD_BASE)
    End Sub
#End Region

#Region "[一覧] 選択された児童が変わった時の処理 lstJido_SelectedIndexChanged"
    ''' <summary>
    ''' レーダーチャート表示設定　再表示
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub lstJido_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstJido.SelectedIndexChanged
        ' While _LoadFlag is set the list may still be filling, so no chart or table is rebuilt
        ' for a half-set selection.
        If _LoadFlag Then
            Exit Sub
        End If

        'レーダーチャート再作成
        ProcSearch(0, Nothing)
    End Sub
#End Region

    'チェック時の処理
#Region "[チェック] チェックボックス状態を変更した時の処理 chkGengo_CheckedChanged"
    ''' <summary>
    ''' 言語の表示・非表示を変更した時の処理
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub chkGengo_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkGengo.CheckedChanged
        ' Same guard as the list handler; this also covers the Checked value that ModuleInitialize
        ' restores from the saved default.
        If _LoadFlag Then
            Exit Sub
        End If

        'レーダーチャート再作成
        ProcSearch(0, Nothing)
    End Sub
#End Region

#Region "ボタンクリック"
    '---------------------------------------------------
    '設定ボタンの処理
    '---------------------------------------------------
#Region "[設定] レーダーチャートの設定をクリック btnChartSettei_Click"
    ''' <summary>
    ''' レーダーチャートの設定
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub btnChartSettei_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnChartSettei.Click
        ' Using disposes the dialog on both the cancel and the accept path; ProcSearch runs inside
        ' the block, before disposal.
        Using objFrm As New ComDialog.ComSetRaderChart
            ' The dialog gets the inverse of the checkbox, the same inversion used for
            ' GetRaderChartDisplay, so both see one meaning of the flag.
            objFrm.UseGengo = Not chkGengo.Checked
            objFrm.国算プリント = True
            ' Cancel skips the rebuild entirely; only focus is restored.
            If objFrm.ShowDialog() = Windows.Forms.DialogResult.Cancel Then
                Call lstJido.Focus()
                Exit Sub
            End If

            'レーダーチャート再作成
            Call ProcSearch(0, Nothing)
        End Using
        ' Reached only after an accepted dialog; the cancel path has already returned focus.
        Call lstJido.Focus()
    End Sub
#End Region

#End Region

    '---------------------------------------------------
    '印刷ボタンがクリックされた時の処理
    '---------------------------------------------------
#Region "[印刷] 印刷ボタンクリック時の処理 OnPrintButton"
    ''' <summary>
    ''' 印刷ボタンがクリックされた時の処理
    ''' </summary>
    ''' <remarks></remarks>
    Protected Overrides Sub OnPrintButton()
        ' The print button only delegates; ProcPrint owns the range dialog and the preview.
        Call ProcPrint()
    End Sub
#End Region

#Region "[EXCEL] EXCEL作成処理"
    ''' <summary>
    ''' EXCELボタンがクリックされた時の処理
    ''' </summary>
    Protected Overrides Sub OnExcelButton()
        ' The Excel button only delegates; ProcExcel owns template choice and the save dialog.
        Call ProcExcel()
    End Sub
#End Region

    '---------------------------------------------------
    '閉じるボタンがクリックされた時の処理
    '---------------------------------------------------
#Region "[処理] 終了処理 OnCloseButton"
    ''' <summary>
    ''' 処理を行う必要がある場合はオーバーライドする
    ''' </summary>
    ''' <returns>True:正常終了　False:異常終了</returns>
    ''' <remarks></remarks>
    Protected Overrides Function OnCloseButton() As Boolean
        ' The close result is whatever ProcExecute returns; because ProcExecute rethrows after
        ' rollback, a database failure reaches the caller as an exception, not as False.
        Return ProcExecute()
    End Function

#End Region

    '---------------------------------------------------
    '初期処理
    '---------------------------------------------------
#Region "モジュールの初期処理 ModuleInitialize "
    ''' <summary>
    ''' モジュールの初期処理 
    ''' </summary>
    ''' <remarks></remarks>
    Protected Overrides Sub ModuleInitialize()
        'クラスに所属する児童一覧を設定
        lstJido.SetListJido(C_CL.L_JD_BASE)

        ' The chart object gets the shared master, teacher and class data before first use;
        ' ProcSearch only sets Size before each draw.
        _MiniTestChart = New ComChart.MiniTestChart
        _MiniTestChart.C_SY = G_SY
        _MiniTestChart.C_TC = G_TC
        _MiniTestChart.C_TCN = C_TCN
        _MiniTestChart.C_CL = C_CL

        ' Reads the saved default for this form (keyed by Me.Name) and uses the column that
        ' matches G_Nen, S01 for 1 through S06 for 6. A value other than "1" or "0", or a G_Nen
        ' outside 1–6, leaves chkGengo as designed. SetTC_PRINT_DEFAULT writes these same columns.
        Dim printDefaultInfo As TC_PRINT_DEFAULT = G_TC.L_TC_PRINT_DEFAULT.FindData(Me.Name)
        Select Case G_Nen
            Case 1
                Select Case printDefaultInfo.S01
                    Case "1"
                        chkGengo.Checked = True
                    Case "0"
                        chkGengo.Checked = False
                End Select
            Case 2
                Select Case printDefaultInfo.S02
                    Case "1"
                        chkGengo.Checked = True
                    Case "0"
                        chkGengo.Checked = False
                End Select
            Case 3
                Select Case printDefaultInfo.S03
                    Case "1"
                        chkGengo.Checked = True
                    Case "0"
                        chkGengo.Checked = False
                End Select
            Case 4
                Select Case printDefaultInfo.S04
                    Case "1"
                        chkGengo.Checked = True
                    Case "0"
                        chkGengo.Checked = False
                End Select
            Case 5
                Select Case printDefaultInfo.S05
                    Case "1"
                        chkGengo.Checked = True
                    Case "0"
                        chkGengo.Checked = False
                End Select
            Case 6
                Select Case printDefaultInfo.S06
                    Case "1"
                        chkGengo.Checked = True
                    Case "0"
                        chkGengo.Checked = False
                End Select
        End Select

        '言語
        If G_TC.L_TC_SENKA.CheckSubject(G_TC.D_TC_INFO, CInt(InputCharTypeExtend.ToID(教科コード.国語D))) = False Then
            ' When the teacher's subject list lacks 国語D the whole panel holding chkGengo is
            ' hidden; the checkbox value is still read by later code.
            pnlGengo.Visible = False
        End If

        '線の色変更
        linePrint.BackColor = Color_チャート_オレンジ
        lineTest.BackColor = Color_チャート_エメラルド
    End Sub
#End Region

    '---------------------------------------------------
    '検索処理
    '---------------------------------------------------
#Region "検索処理 ProcSearch"
    ''' <summary>
    ''' 検索処理 
    ''' </summary>
    ''' <remarks></remarks>
    Protected Overrides Sub ProcSearch(ByVal Reason As ComControl.ComHimaFormB.画面表示理由, ByVal ParamArray params() As Object)

        ' Display settings are looked up by teacher and G_Nen; they decide which 観点 codes the
        ' table and charts show.
        Dim FncInfo As TC_FNC = G_TC.L_TC_FNC.FindData(G_TeacherId, G_Nen)

        '国語観点データ取得
        Dim KOKUGO_KANTEN_CD_LIST As Integer()
        ' Returns at least six entries: the real codes, 0 padding and a trailing 9 (see
        ' GetKokugoKanten).
        KOKUGO_KANTEN_CD_LIST = GetKokugoKanten(FncInfo)

        '国語観点表示
        KantenDataSet(CInt(ComShare.CS.InputCharTypeExtend.ToID(教科コード.国語D)), "Kokugo", KOKUGO_KANTEN_CD_LIST)

        '算数観点データ取得
        Dim SANSU_KANTEN_CD_LIST As Integer()
        SANSU_KANTEN_CD_LIST = GetSansuKanten(FncInfo)

        '算数観点表示
        KantenDataSet(CInt(ComShare.CS.InputCharTypeExtend.ToID(教科コード.算数D)), "Sansu", SANSU_KANTEN_CD_LIST)


        '表示１ (国語)
        _MiniTestChart.Size = Me.picKokugo.Size
        ' One renderer draws both images, so Size is set to each picture box before its own
        ' CreateImage call; swapping the order would size one image to the other box.
        Me.picKokugo.Image = _MiniTestChart.CreateImage(Me.lstJido.SelectedValue, G_Gaki, ミニテスト区分.ミニテスト, CInt(ComShare.CS.InputCharTypeExtend.ToID(教科コード.国語D)), Me.chkGengo.Checked)

        '表示２  (算数)
        _MiniTestChart.Size = Me.picSansu.Size
        ' Same call as for 国語D with only the subject ID changed; the selected child, G_Gaki and
        ' the unnegated checkbox value are shared.
        Me.picSansu.Image = _MiniTestChart.CreateImage(Me.lstJido.SelectedValue, G_Gaki, ミニテスト区分.ミニテスト, CInt(ComShare.CS.InputCharTypeExtend.ToID(教科コード.算数D)), Me.chkGengo.Checked)

        ' Focus goes back to the list so arrow keys keep moving through children after every
        ' refresh.
        Call lstJido.Focus()
    End Sub

    ''' <summary>
    ''' 国語観点表示データを設定
    ''' </summary>
    ''' <remarks></remarks>
    Private Function GetKokugoKanten(ByVal TC_FNC As ComTeacher.TC_FNC) As Integer()
        ' Turns the display codes into a fixed-shape list: the codes in order, 0 padding up to
        ' five entries, then 9 for the total row. Example: {1,2,3} becomes {1,2,3,0,0,9}, six
        ' entries matching the six 国語 label sets and the six Kokugo column groups. Five or more
        ' codes get no padding.
        Dim arKantenCdList() As Integer = Nothing
        Dim prmKantenCdList As New List(Of Integer)

        ' 国語観点データ取得
        arKantenCdList = TC_FNC.GetRaderChartDisplay(CInt(ComShare.CS.InputCharTypeExtend.ToID(教科コード.国語D)), Not chkGengo.Checked)
        For i As Integer = 0 To arKantenCdList.Length - 1
            prmKantenCdList.Add(arKantenCdList(i))
        Next

        ' Padding 0s become blank rows in KantenDataSet, GetPrintDataSet and MakeExcelFile.
        While (prmKantenCdList.Count < 5)
            prmKantenCdList.Add(0)
        End While
        ' 9 marks the total row; callers map it to 観点 -1 and show "学期" or "年間" instead of a 観点
        ' name.
        prmKantenCdList.Add(9)
        Return prmKantenCdList.ToArray()
    End Function

    ''' <summary>
    ''' 算数観点表示データを設定
    ''' </summary>
    ''' <remarks></remarks>
    Private Function GetSansuKanten(ByVal TC_FNC As ComTeacher.TC_FNC) As Integer()
        ' Unlike the 国語 version there is no padding: the codes are copied and 9 is appended.
        ' Example: {1,2,3} becomes {1,2,3,9}, four entries, matching the four Sansu column groups
        ' in GetPrintDataSet.
        Dim arKantenCdList() As Integer = Nothing
        Dim prmKantenCdList As New List(Of Integer)

        ' 算数観点データ取得
        arKantenCdList = TC_FNC.GetRaderChartDisplay(CInt(ComShare.CS.InputCharTypeExtend.ToID(教科コード.算数D)), Not chkGengo.Checked)
        For i As Integer = 0 To arKantenCdList.Length - 1
            prmKantenCdList.Add(arKantenCdList(i))
        Next

        ' Trailing 9 is the total row, handled the same way as for 国語.
        prmKantenCdList.Add(9)
        Return prmKantenCdList.ToArray()
    End Function

    ''' <summary>
    ''' 各教科観点を表示
    ''' </summary>
    ''' <param name="prmSubjectCd"></param>
    ''' <param name="lstKantenCd"></param>
    ''' <remarks></remarks>
    Private Sub KantenDataSet(ByVal prmSubjectCd As Integer, ByVal strName As String, ByVal lstKantenCd As Integer())
        ' For entry i, four labels are found by a built name, e.g. strName "Kokugo" and i = 0 give
        ' lblKokugoKanten1, lblKokugoPrint1, lblKokugoTest1 and lblKokugoSoukan1. The search
        ' includes child containers, and (0) takes the first match, so a label with each built
        ' name must exist for every index in lstKantenCd.
        For i As Integer = 0 To lstKantenCd.Length - 1
            Dim lblKanten As Label = Me.Controls.Find("lbl" & strName & "Kanten" & (i + 1).ToString, True)(0)
            Dim lblPrint As Label = Me.Controls.Find("lbl" & strName & "Print" & (i + 1).ToString, True)(0)
            Dim lblTest As Label = Me.Controls.Find("lbl" & strName & "Test" & (i + 1).ToString, True)(0)
            Dim lblSoukan As Label = Me.Controls.Find("lbl" & strName & "Soukan" & (i + 1).ToString, True)(0)

            ' Code 0 is padding: the row is cleared instead of looked up.
            If lstKantenCd(i) = 0 Then
                lblKanten.Text = String.Empty
                lblPrint.Text = String.Empty
                lblTest.Text = String.Empty
                lblSoukan.Text = String.Empty
            Else
                Dim SY_KANTEN As SY_KANTEN
                Dim prmKanten As Integer
                ' A real code takes its name from the master and is passed on unchanged; 9 becomes
                ' -1 so both result lookups return the whole-subject total.
                If lstKantenCd(i) <> 9 Then
                    SY_KANTEN = G_SY.L_SY_KANTEN.FindData(prmSubjectCd, lstKantenCd(i))
                    lblKanten.Text = SY_KANTEN.KantenNm
                    prmKanten = lstKantenCd(i)
                Else
                    ' G_Gaki 9 labels the total row "年間"; any other G_Gaki labels it "学期".
                    If G_Gaki <> 9 Then
                        lblKanten.Text = "学期"
                    Else
                        lblKanten.Text = "年間"
                    End If
                    prmKanten = -1
                End If

                ' Print figures come from L_JD_TOKUTEN_MINI and test figures from
                ' L_JD_TANGEN_KANTEN, for the same child, G_Gaki, subject and 観点 (or -1 for the
                ' total), so the two labels describe matching slices.
                Dim JD_GAKKI_ResultInfo As JD_RESULT = C_CL.L_JD_TOKUTEN_MINI.GetGakiKantenTotal(Me.lstJido.SelectedValue, G_Gaki, ミニテスト区分.ミニテスト, prmSubjectCd, prmKanten)
                Dim JD_TESUTO_ResultInfo As JD_RESULT = C_CL.L_JD_TANGEN_KANTEN.PickupKanten(C_CL, Me.lstJido.SelectedValue, G_Gaki, prmSubjectCd, prmKanten, False)

                'プリント
                If JD_GAKKI_ResultInfo.TotatuRitu <> -1 Then
                    lblPrint.Text = JD_GAKKI_ResultInfo.TotatuRitu.ToString
                Else
                    lblPrint.Text = "－"
                End If

                'テスト
                If JD_TESUTO_ResultInfo.TotatuRitu <> -1 Then
                    lblTest.Text = JD_TESUTO_ResultInfo.TotatuRitu.ToString
                Else
                    lblTest.Text = "－"
                End If

                '相関
                If prmKanten <> -1 Then
                    If JD_GAKKI_ResultInfo.TotatuRitu <> -1 AndAlso JD_TESUTO_ResultInfo.TotatuRitu <> -1 Then
                        ' Direction compares print with test: print 80 and test 90 gives a red ↑,
                        ' 90 and 90 gives a green →, 95 and 80 gives a black ↓. If either side is
                        ' -1, a black "－" is shown.
                        If JD_GAKKI_ResultInfo.TotatuRitu < JD_TESUTO_ResultInfo.TotatuRitu Then
                            lblSoukan.Text = "↑"
                            lblSoukan.ForeColor = Color.Red
                        ElseIf JD_GAKKI_ResultInfo.TotatuRitu = JD_TESUTO_ResultInfo.TotatuRitu Then
                            lblSoukan.Text = "→"
                            lblSoukan.ForeColor = Color.Green
                        Else
                            lblSoukan.Text = "↓"
                            lblSoukan.ForeColor = Color.Black
                        End If
                    Else
                        lblSoukan.Text = "－"
                        lblSoukan.ForeColor = Color.Black
                    End If
                End If

            End If

        Next

    End Sub

#End Region

    '---------------------------------------------------
    '印刷処理
    '---------------------------------------------------
#Region "印刷処理 ProcPrint"
    ''' <summary>
    ''' 印刷処理 
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub ProcPrint()
        '印刷範囲選択
        Using frm As New F_WhereMini1
            ' PrintMode True is passed to the range dialog; ProcExcel opens the same dialog with
            ' False.
            frm.C_TCN = C_TCN
            frm.C_CL = C_CL
            frm.JidoId = lstJido.SelectedValue
            frm.PrintMode = True
            ' Cancel ends printing before any data is gathered.
            If frm.ShowDialog = DialogResult.Cancel Then
                Exit Sub
            End If

            'データセット
            Using dtSource As DataTable = GetPrintDataSet(frm)

                Dim objReport As New R_ChartGakki

                objReport.C_SY = G_SY
                objReport.C_TC = G_TC
                objReport.C_TCN = C_TCN
                objReport.C_CL = C_CL
                ' Inverted like the other GetRaderChartDisplay callers so the report and the table
                ' rows use the same flag meaning.
                objReport.PrintGengo = Not chkGengo.Checked
                objReport.CLR_A = CLR_A
                objReport.CLR_B = CLR_B
                objReport.CLR_C = CLR_C
                objReport.DataSource = dtSource

                'プレビュー（試用）
                Using frmViewer As New ComReport.ComViewer
                    ' The preview is modal; control returns here only after the viewer closes, and
                    ' only then are the table and dialog disposed.
                    frmViewer.Title = Me.Title + Me.SubTitle
                    frmViewer.Report = objReport
                    frmViewer.ShowDialog()
                End Using

            End Using

        End Using
    End Sub

    ''' <summary>
    ''' 印刷用データセット
    ''' </summary>
    ''' <param name="objFrm">印刷範囲(名票番号）</param>
    ''' <remarks></remarks>
    Private Function GetPrintDataSet(ByVal objFrm As F_WhereMini1) As DataTable
        ' Builds one row per child in range, all values as strings. The column groups are fixed:
        ' six for Kokugo and four for Sansu, so the 観点 lists from GetKokugoKanten and
        ' GetSansuKanten must fit within these counts, since each entry writes to a column named
        ' by its index.
        Dim FncInfo As TC_FNC = G_TC.L_TC_FNC.FindData(G_TeacherId, G_Nen)
        Dim dt As DataTable
        dt = New System.Data.DataTable()

        'レポート用テーブル作成
        dt.Columns.Add("ReportName", System.Type.GetType("System.String"))
        dt.Columns.Add("SeitoName", System.Type.GetType("System.String"))
        dt.Columns.Add("GakkiName", System.Type.GetType("System.String"))
        dt.Columns.Add("JidoId", System.Type.GetType("System.String"))
        dt.Columns.Add("Gaki", System.Type.GetType("System.String"))

        For i As Integer = 1 To 6
            dt.Columns.Add("KokugoKanten" & i.ToString(), System.Type.GetType("System.String"))
            dt.Columns.Add("KokugoPrintVal" & i.ToString(), System.Type.GetType("System.String"))
            dt.Columns.Add("KokugoTestVal" & i.ToString(), System.Type.GetType("System.String"))
            dt.Columns.Add("KokugoSoukan" & i.ToString(), System.Type.GetType("System.String"))
        Next

        For i As Integer = 1 To 4
            dt.Columns.Add("SansuKanten" & i.ToString(), System.Type.GetType("System.String"))
            dt.Columns.Add("SansuPrintVal" & i.ToString(), System.Type.GetType("System.String"))
            dt.Columns.Add("SansuTestVal" & i.ToString(), System.Type.GetType("System.String"))
            dt.Columns.Add("SansuSoukan" & i.ToString(), System.Type.GetType("System.String"))
        Next

        'クラス情報取得
        Dim CL_INFO As ComClass.CL_INFO = C_CL.L_CL_INFO.FindData(cmbClass.SelectedValue)

        '児童ループ
        For Each JD_BASE As ComClass.JD_BASE In C_CL.L_JD_BASE.LIST

            If objFrm.SelectedJidoOnly Then
                '選択児童のみの場合
                If JD_BASE.JidoId <> lstJido.SelectedValue Then
                    Continue For
                End If
            Else
                If JD_BASE.MeiboNo < objFrm.MinMeiboNo OrElse JD_BASE.MeiboNo > objFrm.MaxMeiboNo Then
                    Continue For
                End If
            End If

            ' Children with TenFlg 1 get no row at all.
            If JD_BASE.TenFlg <> 1 Then '転出児除く

                Dim dr As DataRow
                dr = dt.NewRow()
                dr("ReportName") = "成績相関シート（形成プリント・テスト）"
                dr("GakkiName") = "（" & Me.cmbGaki.Text & "）"
                dr("Gaki") = Me.cmbGaki.SelectedValue.ToString()
                dr("JidoId") = JD_BASE.JidoId
                dr("SeitoName") = String.Format("{0} 年 {1} 組 {2} 番 {3}", CL_INFO.Nen.ToString, CL_INFO.Kumi.ToString, JD_BASE.SyusekiNo, JD_BASE.Name)

                ' Index 0 is 国語D and index 1 is 算数D; the branch below relies on this order to
                ' choose the code list and the column prefix.
                Dim SUBJECT_LIST As Integer() = {CInt(ComShare.CS.InputCharTypeExtend.ToID(教科コード.国語D)), CInt(ComShare.CS.InputCharTypeExtend.ToID(教科コード.算数D))}
                For iSubject As Integer = 0 To SUBJECT_LIST.Length - 1
                    Dim Subject As Integer = SUBJECT_LIST(iSubject)

                    ' A subject the teacher does not hold is skipped, so its columns stay unset
                    ' (DBNull) in this row.
                    If G_TC.L_TC_SENKA.CheckSubject(G_TC.D_TC_INFO, Subject) = False Then
                        Continue For
                    End If

                    Dim KANTEN_CD_LIST As Integer()
                    Dim strName As String
                    If iSubject = 0 Then
                        KANTEN_CD_LIST = GetKokugoKanten(FncInfo)
                        strName = "Kokugo"
                    Else
                        KANTEN_CD_LIST = GetSansuKanten(FncInfo)
                        strName = "Sansu"
                    End If

                    '各教科観点を表示
                    For k As Integer = 0 To KANTEN_CD_LIST.Length - 1

                        ' Same rules as KantenDataSet (0 blank, 9 total as -1, -1 results as "－"),
                        ' written to columns; no colors here, as the report gets CLR_A–CLR_C
                        ' instead.
                        If KANTEN_CD_LIST(k) = 0 Then
                            dr(strName & "Kanten" & (k + 1).ToString()) = String.Empty
                            dr(strName & "PrintVal" & (k + 1).ToString()) = String.Empty
                            dr(strName & "TestVal" & (k + 1).ToString()) = String.Empty
                            dr(strName & "Soukan" & (k + 1).ToString()) = String.Empty
                        Else

                            Dim prmKanten As Integer
                            Dim SY_KANTEN As SY_KANTEN
                            If KANTEN_CD_LIST(k) <> 9 Then
                                SY_KANTEN = G_SY.L_SY_KANTEN.FindData(Subject, KANTEN_CD_LIST(k))
                                dr(strName & "Kanten" & (k + 1).ToString()) = SY_KANTEN.KantenNm
                                prmKanten = KANTEN_CD_LIST(k)
                            Else
                                If G_Gaki <> 9 Then
                                    dr(strName & "Kanten" & (k + 1).ToString()) = "学期"
                                Else
                                    dr(strName & "Kanten" & (k + 1).ToString()) = "年間"
                                End If

                                prmKanten = -1
                            End If

                            ' Uses the loop child's ID, not the list selection, so each row holds
                            ' that child's own figures.
                            Dim JD_GAKKI_ResultInfo As JD_RESULT = C_CL.L_JD_TOKUTEN_MINI.GetGakiKantenTotal(JD_BASE.JidoId, G_Gaki, ミニテスト区分.ミニテスト, Subject, prmKanten)
                            Dim JD_TESUTO_ResultInfo As JD_RESULT = C_CL.L_JD_TANGEN_KANTEN.PickupKanten(C_CL, JD_BASE.JidoId, G_Gaki, Subject, prmKanten, False)

                            'プリント
                            If JD_GAKKI_ResultInfo.TotatuRitu <> -1 Then
                                dr(strName & "PrintVal" & (k + 1).ToString()) = JD_GAKKI_ResultInfo.TotatuRitu.ToString
                            Else
                                dr(strName & "PrintVal" & (k + 1).ToString()) = "－"
                            End If

                            'テスト
                            If JD_TESUTO_ResultInfo.TotatuRitu <> -1 Then
                                dr(strName & "TestVal" & (k + 1).ToString()) = JD_TESUTO_ResultInfo.TotatuRitu.ToString
                            Else
                                dr(strName & "TestVal" & (k + 1).ToString()) = "－"
                            End If

                            '相関
                            If prmKanten <> -1 Then
                                If JD_GAKKI_ResultInfo.TotatuRitu <> -1 AndAlso JD_TESUTO_ResultInfo.TotatuRitu <> -1 Then
                                    If JD_GAKKI_ResultInfo.TotatuRitu < JD_TESUTO_ResultInfo.TotatuRitu Then
                                        dr(strName & "Soukan" & (k + 1).ToString()) = "↑"
                                    ElseIf JD_GAKKI_ResultInfo.TotatuRitu = JD_TESUTO_ResultInfo.TotatuRitu Then
                                        dr(strName & "Soukan" & (k + 1).ToString()) = "→"
                                    Else
                                        dr(strName & "Soukan" & (k + 1).ToString()) = "↓"
                                    End If
                                Else
                                    dr(strName & "Soukan" & (k + 1).ToString()) = "－"
                                End If
                            End If

                        End If

                    Next

                Next

                ' The row is added only after both subjects are filled, so a failed lookup leaves
                ' no partial row.
                dt.Rows.Add(dr)

            End If

        Next

        ' A range with no matching children returns a table with columns and zero rows.
        Return dt
    End Function

#End Region

    '---------------------------------------------------
    'EXCEL作成処理
    '---------------------------------------------------
#Region "EXCEL作成処理"

    Private Sub ProcExcel()

        ' Only the 国語D display count picks the template; 算数D is not counted here.
        Dim FncInfo As TC_FNC = G_TC.L_TC_FNC.FindData(G_TeacherId, G_Nen)

        '観点表示数を取得
        Dim KantenCount As Integer
        KantenCount = FncInfo.GetDisplayKantemCount(CInt(ComShare.CS.InputCharTypeExtend.ToID(教科コード.国語D)), Not chkGengo.Checked)

        '印刷範囲選択
        Using objFrm As New F_WhereMini1
            objFrm.C_TCN = C_TCN
            objFrm.C_CL = C_CL
            objFrm.JidoId = lstJido.SelectedValue
            objFrm.PrintMode = False
            ' Cancel stops before the save dialog, so no file is made.
            If objFrm.ShowDialog() = DialogResult.Cancel Then
                Exit Sub
            End If

            Dim TemplateFileName As String
            Dim SaveFileName As String
            Dim TemplateName As String
            Select Case KantenCount
                Case 3
                    TemplateName = EXL_TMP_FILE1
                Case 4
                    TemplateName = EXL_TMP_FILE2
                Case Else
                    TemplateName = EXL_TMP_FILE3
            End Select

            ' Class data for the file name comes from C_CL.D_CL_INFO.
            SaveFileName = C_CL.D_CL_INFO.Nen & "年" & C_CL.D_CL_INFO.Kumi & "組_"
            SaveFileName = SaveFileName + EXL_SAVE_FILE

            ' The returned path is the book MakeExcelFile opens and fills; an empty or Nothing
            ' result means no file is written and no end message is shown.
            TemplateFileName = ComShare.clsUtil.ExcelSaveFileDialog(Me, TemplateName, SaveFileName)

            If String.IsNullOrEmpty(TemplateFileName) = False Then
                MakeExcelFile(TemplateFileName, FncInfo, objFrm)
                ShowMessage(Me, MSG_INF_END_TENKI)
            End If

        End Using

    End Sub

    ''' <summary>
    ''' EXCEL用のＳＩＭＰＬＥデータの出力
    ''' </summary>
    ''' <param name="strExcelName"></param>
    ''' <remarks></remarks>
    Private Sub MakeExcelFile(ByVal strExcelName As String, ByVal TC_FNC As ComTeacher.TC_FNC, ByVal objFrm As F_WhereMini1)

        Dim CL_INFO As ComClass.CL_INFO = C_CL.L_CL_INFO.FindData(cmbClass.SelectedValue)
        ' AdjustObject is attached only for this export and detached after the With block, so
        ' repeated exports do not stack handlers. AppParams passes G_TC then TC_FNC, and
        ' AdjustObject reads them by index 0 and 1, so the order matters.
        AddHandler XlsCreator1.UpdateWorkbook, AddressOf AdjustObject
        With XlsCreator1
            .AppParams = New Object() {G_TC, TC_FNC}
            .OpenBook(strExcelName)
            '児童ループ
            For Each objJido As ComClass.JD_BASE In C_CL.L_JD_BASE.LIST
                If objFrm.SelectedJidoOnly Then
                    '選択児童のみの場合
                    If objJido.JidoId <> lstJido.SelectedValue Then
                        Continue For
                    End If
                Else
                    If objJido.MeiboNo < objFrm.MinMeiboNo OrElse objJido.MeiboNo > objFrm.MaxMeiboNo Then
                        Continue For
                    End If
                End If

                '転出児以外
                If objJido.TenFlg <> 1 Then

                    Dim w_sheetName As String
                    ' The sheet name is the 名簿 number plus the name, with both half-width and
                    ' full-width question marks replaced by ・, since Excel does not allow ? in
                    ' sheet names. Example: MeiboNo 7 gives "7" followed by the name.
                    w_sheetName = objJido.MeiboNo.ToString + objJido.Name.Replace("?", "・").Replace("？", "・")

                    ' Copies the first sheet to the end under the child's name and selects it by
                    ' name, so every cell write below lands on that child's sheet.
                    .CopySheet(0, .SheetCount, w_sheetName)
                    .SheetNo = .SheetNo2(w_sheetName)

                    .Cell("K1").Value = String.Format("{0} 年 {1} 組 {2} 番 {3}", CL_INFO.Nen.ToString, CL_INFO.Kumi.ToString, objJido.SyusekiNo, objJido.Name)
                    .Cell("A1").Value = "成績相関シート（形成プリント・テスト）"
                    .Cell("G1").Value = "（" & Me.cmbGaki.Text & "）"

                    For Each Subject As Integer In {ComShare.CS.InputCharTypeExtend.ToID(教科コード.国語D), ComShare.CS.InputCharTypeExtend.ToID(教科コード.算数D)}

                        Dim KANTEN_CD_LIST As Integer()
                        Dim row As Integer
                        Dim row2 As Integer

                        If Subject.ToString = ComShare.CS.InputCharTypeExtend.ToID(教科コード.国語D) Then
                            KANTEN_CD_LIST = GetKokugoKanten(TC_FNC)
                            ' Layout per subject: 国語D has its heading in row 17 and its table from
                            ' row 18, with chart data from row 3; 算数D has its heading in row 26
                            ' and its table from row 27, with chart data from row 8.
                            row = 17
                            row2 = 3
                        Else
                            KANTEN_CD_LIST = GetSansuKanten(TC_FNC)
                            row = 26
                            row2 = 8
                        End If

                        ' The subject heading "■name■" is written only for a subject the teacher
                        ' holds; otherwise the cell is cleared.
                        Dim SY_SUBJECT As SY_SUBJECT = G_SY.L_SY_SUBJECT.FindData(Subject)
                        If G_TC.L_TC_SENKA.CheckSubject(G_TC.D_TC_INFO, Subject) Then
                            .Cell("A" + row.ToString()).Value = "■" & SY_SUBJECT.SubjectNm & "■"
                        Else
                            .Cell("A" + row.ToString()).Value = String.Empty
                        End If

                        '各教科観点を表示
                        row = row + 1
                        For i As Integer = 0 To KANTEN_CD_LIST.Length - 1
                            ' Padding codes and subjects the teacher lacks both clear H–K for that
                            ' row.
                            If KANTEN_CD_LIST(i) <> 0 AndAlso G_TC.L_TC_SENKA.CheckSubject(G_TC.D_TC_INFO, Subject) = True Then

                                'H:
                                Dim SY_KANTEN As SY_KANTEN
                                If KANTEN_CD_LIST(i) <> 9 Then
                                    SY_KANTEN = G_SY.L_SY_KANTEN.FindData(Subject, KANTEN_CD_LIST(i))
                                    .Cell("H" + row.ToString()).Value = SY_KANTEN.KantenNm
                                Else
                                    ' The total entry skips one extra row before writing. Example
                                    ' for 国語 {1,2,3,0,0,9}: rows 18–22 are used for the first five
                                    ' entries, the total goes to row 24, and row 23 is not
                                    ' written.
                                    row = row + 1
                                    If G_Gaki <> 9 Then
                                        .Cell("H" + row.ToString()).Value = "学期"
                                    Else
                                        .Cell("H" + row.ToString()).Value = "年間"
                                    End If
                                End If

                                ' Same 9 → -1 mapping as the screen and print paths, inlined for
                                ' both lookups.
                                Dim JD_GAKKI_ResultInfo As JD_RESULT = C_CL.L_JD_TOKUTEN_MINI.GetGakiKantenTotal(objJido.JidoId, G_Gaki, ミニテスト区分.ミニテスト, Subject, If(KANTEN_CD_LIST(i) = 9, -1, KANTEN_CD_LIST(i)))
                                Dim JD_TESUTO_ResultInfo As JD_RESULT = C_CL.L_JD_TANGEN_KANTEN.PickupKanten(C_CL, objJido.JidoId, G_Gaki, Subject, If(KANTEN_CD_LIST(i) = 9, -1, KANTEN_CD_LIST(i)), False)

                                'プリント
                                If JD_GAKKI_ResultInfo.TotatuRitu <> -1 Then
                                    ' Unlike the DataTable, the rate is stored as a number, so
                                    ' Excel keeps it numeric; -1 still becomes "－".
                                    .Cell("I" + row.ToString()).Value = JD_GAKKI_ResultInfo.TotatuRitu
                                Else
                                    .Cell("I" + row.ToString()).Value = "－"
                                End If

                                'テスト
                                If JD_TESUTO_ResultInfo.TotatuRitu <> -1 Then
                                    .Cell("J" + row.ToString()).Value = JD_TESUTO_ResultInfo.TotatuRitu
                                Else
                                    .Cell("J" + row.ToString()).Value = "－"
                                End If

                                '相関
                                If KANTEN_CD_LIST(i) <> 9 Then
                                    If JD_GAKKI_ResultInfo.TotatuRitu <> -1 AndAlso JD_TESUTO_ResultInfo.TotatuRitu <> -1 Then
                                        If JD_GAKKI_ResultInfo.TotatuRitu < JD_TESUTO_ResultInfo.TotatuRitu Then
                                            .Cell("K" + row.ToString()).Value = "↑"
                                            .Cell("K" + row.ToString()).Attr.FontColor = ComShare.clsUtil.ExlColorChg(System.Drawing.Color.Red)
                                        ElseIf JD_GAKKI_ResultInfo.TotatuRitu = JD_TESUTO_ResultInfo.TotatuRitu Then
                                            .Cell("K" + row.ToString()).Value = "→"
                                            .Cell("K" + row.ToString()).Attr.FontColor = ComShare.clsUtil.ExlColorChg(System.Drawing.Color.Green)
                                        Else
                                            .Cell("K" + row.ToString()).Value = "↓"
                                            .Cell("K" + row.ToString()).Attr.FontColor = ComShare.clsUtil.ExlColorChg(System.Drawing.Color.Black)
                                        End If

                                    Else
                                        .Cell("K" + row.ToString()).Value = "－"
                                        .Cell("K" + row.ToString()).Attr.FontColor = ComShare.clsUtil.ExlColorChg(System.Drawing.Color.Black)
                                    End If
                                End If
                            Else
                                .Cell("H" + row.ToString()).Value = String.Empty
                                .Cell("I" + row.ToString()).Value = String.Empty
                                .Cell("J" + row.ToString()).Value = String.Empty
                                .Cell("K" + row.ToString()).Value = String.Empty
                            End If
                            row = row + 1
                        Next

                        Dim lstKantenName As List(Of String) = Nothing
                        Dim lstPrintRitu As List(Of Integer) = Nothing
                        Dim lstTestRitu As List(Of Integer) = Nothing

                        ' The three lists read below come from this call for the same child,
                        ' G_Gaki and subject; the checkbox is passed without inversion, as in
                        ' CreateImage.
                        _MiniTestChart.GetChartData(objJido.JidoId, G_Gaki, ミニテスト区分.ミニテスト, Subject, Me.chkGengo.Checked, lstKantenName, lstPrintRitu, lstTestRitu)

                        'B: C: D:
                        For i As Integer = 0 To lstKantenName.Count - 1
                            If G_TC.L_TC_SENKA.CheckSubject(G_TC.D_TC_INFO, Subject) Then
                                .Cell("B" + row2.ToString()).Value = lstKantenName.Item(i)
                                ' Rates are divided by 100 into fractions, e.g. 85 becomes 0.85;
                                ' VB's / on integers yields a Double, so no truncation to 0
                                ' occurs.
                                .Cell("C" + row2.ToString()).Value = lstPrintRitu.Item(i) / 100
                                .Cell("D" + row2.ToString()).Value = lstTestRitu.Item(i) / 100
                            Else
                                ' For a subject the teacher lacks only column B is cleared; C and
                                ' D are not written.
                                .Cell("B" + row2.ToString()).Value = String.Empty
                            End If
                            ' row2 advances one row per chart entry from its start (3 or 8).
                            row2 = row2 + 1
                        Next

                    Next

                End If

            Next

            ' After all children are copied, the sheet named "雛形" is deleted and the first
            ' remaining sheet is made active before the book is closed with save.
            .DeleteSheet(.SheetNo2("雛形"))
            .ActiveSheet = 0    '１シート目をアクティブにする
            .CloseBook(True)

        End With
        ' Detached to match the AddHandler above; if an exception escapes the With block this line
        ' is not reached.
        RemoveHandler XlsCreator1.UpdateWorkbook, AddressOf AdjustObject

    End Sub

    ''' <summary>
    ''' ブックに対する調整処理（データラベル移動・シート保護）
    ''' </summary>
    ''' <param name="xlsBook">操作するブック</param>
    Private Sub AdjustObject(ByVal xlsBook As Microsoft.Office.Interop.Excel.Workbook, ByVal AppParams() As Object)
        ' Runs when XlsCreator1 raises UpdateWorkbook. For each worksheet it unprotects,
        ' repositions chart labels, protects drawing objects and contents, then saves the book.
        ' AppParams must hold TC at index 0 and TC_FNC at index 1.
        Dim xlsSheets As Microsoft.Office.Interop.Excel.Sheets = Nothing
        Dim xlsSheet As Microsoft.Office.Interop.Excel.Worksheet

        Dim TC As ComTeacher.TC = AppParams(0)
        Dim TC_FNC As ComTeacher.TC_FNC = AppParams(1)

        xlsSheets = xlsBook.Worksheets
        For i As Integer = 1 To xlsSheets.Count
            xlsSheet = xlsSheets.Item(i)
            xlsSheet.Activate()
            ' Protection is lifted first; moving labels or deleting a chart on a protected sheet
            ' with drawing objects locked would fail.
            xlsSheet.Unprotect()

            'X,Y軸データラベルの移動(国語）
            Call MoveChartLabel(xlsSheet, TC, TC_FNC)

            'シート保護
            xlsSheet.Protect(DrawingObjects:=True, Contents:=True, Scenarios:=False)

            ' Each sheet's COM wrapper is released in the loop so no extra reference keeps the
            ' Excel process alive after the book closes.
            If Runtime.InteropServices.Marshal.IsComObject(xlsSheet) Then Runtime.InteropServices.Marshal.ReleaseComObject(xlsSheet)
        Next
        ' Activates the first sheet before saving, so the book opens on it.
        xlsSheets.Item(1).Activate()
        xlsBook.Save()
        If Runtime.InteropServices.Marshal.IsComObject(xlsSheets) Then Runtime.InteropServices.Marshal.ReleaseComObject(xlsSheets)
    End Sub

    '教科別にグラフオブジェクトのデータラベル移動
    Private Sub MoveChartLabel(ByVal xlsSheet As Microsoft.Office.Interop.Excel.Worksheet, ByVal TC As ComTeacher.TC, ByVal TC_FNC As ComTeacher.TC_FNC)

        ' "Chart 4" is handled for 国語D and "Chart 3" for 算数D; a chart for a subject the teacher
        ' lacks is deleted. For series 1–3 each label is moved by point, and each series sits 10
        ' units lower than the previous one, e.g. point 1 Top is 5, 15 and 25. chkGengo is read
        ' from the form here, not from AppParams.
        Dim xlsChart As Microsoft.Office.Interop.Excel.ChartObject = Nothing

        ' 国語
        xlsChart = xlsSheet.ChartObjects("Chart 4")
        If TC.L_TC_SENKA.CheckSubject(TC.D_TC_INFO, CInt(InputCharTypeExtend.ToID(教科コード.国語D))) = True Then
            xlsChart.Activate()
            Dim objS As Microsoft.Office.Interop.Excel.SeriesCollection
            objS = xlsChart.Chart.SeriesCollection
            For iIndex As Integer = 1 To 3
                ' The 国語D display count picks the label layout: 3 points for count 3, 4 points for
                ' count 4, and 5 points for any other count. This matches the template choice in
                ' ProcExcel, which uses the same count.
                If TC_FNC.GetDisplayKantemCount(CInt(ComShare.CS.InputCharTypeExtend.ToID(教科コード.国語D)), Not chkGengo.Checked) = 3 Then
                    Dim objPts1 As Microsoft.Office.Interop.Excel.Points
                    objPts1 = objS.Item(iIndex).Points

                    objPts1.Item(1).DataLabel.Left = 156
                    objPts1.Item(1).DataLabel.Top = 5 + ((iIndex - 1) * 10)

                    objPts1.Item(2).DataLabel.Left = 200
                    objPts1.Item(2).DataLabel.Top = 130 + ((iIndex - 1) * 10)

                    objPts1.Item(3).DataLabel.Left = 1
                    objPts1.Item(3).DataLabel.Top = 130 + ((iIndex - 1) * 10)

                    If System.Runtime.InteropServices.Marshal.IsComObject(objPts1) Then System.Runtime.InteropServices.Marshal.ReleaseComObject(objPts1)
                ElseIf TC_FNC.GetDisplayKantemCount(CInt(ComShare.CS.InputCharTypeExtend.ToID(教科コード.国語D)), Not chkGengo.Checked) = 4 Then
                    Dim objPts1 As Microsoft.Office.Interop.Excel.Points
                    objPts1 = objS.Item(iIndex).Points

                    objPts1.Item(1).DataLabel.Left = 156
                    objPts1.Item(1).DataLabel.Top = 5 + ((iIndex - 1) * 10)

                    objPts1.Item(2).DataLabel.Left = 200
                    objPts1.Item(2).DataLabel.Top = 110 + ((iIndex - 1) * 10)

                    objPts1.Item(3).DataLabel.Left = 156
                    objPts1.Item(3).DataLabel.Top = 140 + ((iIndex - 1) * 10)

                    objPts1.Item(4).DataLabel.Left = 1
                    objPts1.Item(4).DataLabel.Top = 110 + ((iIndex - 1) * 10)

                    If System.Runtime.InteropServices.Marshal.IsComObject(objPts1) Then System.Runtime.InteropServices.Marshal.ReleaseComObject(objPts1)
                Else

                    Dim objPts1 As Microsoft.Office.Interop.Excel.Points
                    objPts1 = objS.Item(iIndex).Points

                    objPts1.Item(1).DataLabel.Left = 156
                    objPts1.Item(1).DataLabel.Top = 5 + ((iIndex - 1) * 10)

                    objPts1.Item(2).DataLabel.Left = 200
                    objPts1.Item(2).DataLabel.Top = 70 + ((iIndex - 1) * 10)

                    objPts1.Item(3).DataLabel.Left = 175
                    objPts1.Item(3).DataLabel.Top = 150 + ((iIndex - 1) * 10)

                    objPts1.Item(4).DataLabel.Left = 25
                    objPts1.Item(4).DataLabel.Top = 150 + ((iIndex - 1) * 10)

                    objPts1.Item(5).DataLabel.Left = 1
                    objPts1.Item(5).DataLabel.Top = 70 + ((iIndex - 1) * 10)

                    If System.Runtime.InteropServices.Marshal.IsComObject(objPts1) Then System.Runtime.InteropServices.Marshal.ReleaseComObject(objPts1)
                End If
            Next
            If System.Runtime.InteropServices.Marshal.IsComObject(objS) Then System.Runtime.InteropServices.Marshal.ReleaseComObject(objS)

        Else
            ' Removing the chart leaves the sheet without a 国語 graph when the subject is not held.
            xlsChart.Delete()
        End If
        If System.Runtime.InteropServices.Marshal.IsComObject(xlsChart) Then System.Runtime.InteropServices.Marshal.ReleaseComObject(xlsChart)

        ' 算数
        xlsChart = xlsSheet.ChartObjects("Chart 3")

        If TC.L_TC_SENKA.CheckSubject(TC.D_TC_INFO, CInt(InputCharTypeExtend.ToID(教科コード.算数D))) = True Then
            xlsChart.Activate()
            Dim objS As Microsoft.Office.Interop.Excel.SeriesCollection
            objS = xlsChart.Chart.SeriesCollection
            ' The 算数 chart always gets a three-point layout, at the same 10-unit series spacing.
            For iIndex As Integer = 1 To 3
                Dim objPts1 As Microsoft.Office.Interop.Excel.Points
                objPts1 = objS.Item(iIndex).Points
                objPts1.Item(1).DataLabel.Left = 156
                objPts1.Item(1).DataLabel.Top = 5 + ((iIndex - 1) * 10)

                objPts1.Item(2).DataLabel.Left = 200
                objPts1.Item(2).DataLabel.Top = 140 + ((iIndex - 1) * 10)

                objPts1.Item(3).DataLabel.Left = 1
                objPts1.Item(3).DataLabel.Top = 140 + ((iIndex - 1) * 10)

                If System.Runtime.InteropServices.Marshal.IsComObject(objPts1) Then System.Runtime.InteropServices.Marshal.ReleaseComObject(objPts1)
            Next
            If System.Runtime.InteropServices.Marshal.IsComObject(objS) Then System.Runtime.InteropServices.Marshal.ReleaseComObject(objS)
        Else
            ' Same deletion rule as the 国語 chart, based on the 算数D subject check.
            xlsChart.Delete()
        End If
        If System.Runtime.InteropServices.Marshal.IsComObject(xlsChart) Then System.Runtime.InteropServices.Marshal.ReleaseComObject(xlsChart)
    End Sub

#End Region

    '書き込み処理
#Region "書き込み処理 ProcExecute "
    ''' <summary>
    ''' 書き込み処理 
    ''' </summary>
    ''' <remarks></remarks>
    Private Function ProcExecute() As Boolean
        ' Saves the checkbox default in one transaction: connect, begin, write, update, commit. On
        ' any error it rolls back and rethrows. The Finally block always disconnects, including
        ' after the rethrow, and True is the only value returned.
        Try
            G_DB.Connect()
            Try
                G_DB.BeginTransaction()

                ' The record is built from the current checkbox before SetData and the table
                ' update run.
                Dim objPrintInfo1 As TC_PRINT_DEFAULT = Me.SetTC_PRINT_DEFAULT()
                G_TC.L_TC_PRINT_DEFAULT.SetData(objPrintInfo1)
                G_TC.L_TC_PRINT_DEFAULT.updateM_PRINT_DEFAULT()

                G_DB.Commit()
                Return True
            Catch ex As Exception
                G_DB.RollBack()
                ' Rethrow keeps the original exception; the close caller sees it after rollback
                ' and disconnect.
                Throw
            End Try
        Finally
            G_DB.DisConnect(True)
        End Try
    End Function

    'TC_PRINT_DEFAULTテーブルの設定
    Private Function SetTC_PRINT_DEFAULT() As TC_PRINT_DEFAULT
        ' Starts from the stored record for this form, so only the S column for G_Nen changes and
        ' the other grades keep their values. Example: G_Nen 4 with chkGengo checked sets S04 to
        ' "1". A G_Nen outside 1–6 changes only TeacherId and Title.
        Dim tcPrintInfo As TC_PRINT_DEFAULT = G_TC.L_TC_PRINT_DEFAULT.FindData(Me.Name)
        tcPrintInfo.TeacherId = G_TeacherId
        tcPrintInfo.Title = Me.Name

        If chkGengo.Checked = True Then
            Select Case G_Nen
                Case 1
                    tcPrintInfo.S01 = "1"
                Case 2
                    tcPrintInfo.S02 = "1"
                Case 3
                    tcPrintInfo.S03 = "1"
                Case 4
                    tcPrintInfo.S04 = "1"
                Case 5
                    tcPrintInfo.S05 = "1"
                Case 6
                    tcPrintInfo.S06 = "1"
            End Select
        Else
            Select Case G_Nen
                Case 1
                    tcPrintInfo.S01 = "0"
                Case 2
                    tcPrintInfo.S02 = "0"
                Case 3
                    tcPrintInfo.S03 = "0"
                Case 4
                    tcPrintInfo.S04 = "0"
                Case 5
                    tcPrintInfo.S05 = "0"
                Case 6
                    tcPrintInfo.S06 = "0"
            End Select
        End If

        Return tcPrintInfo
    End Function

#End Region


End Class
