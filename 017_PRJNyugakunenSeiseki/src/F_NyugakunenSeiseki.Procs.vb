' Shows one subject's results for a cohort that starts in the entry year chosen in cmbNendo,
' followed through grades 1 to 6, in four outputs: a spreadsheet grid, label-based bar charts, a
' printed report and an Excel workbook. Each output walks the same four kanten codes (the two from
' clsUtil.GetKanten, a -1 code that gives an empty row, and 99 for 総合) and the terms 1, 2, 3 and
' 9, calling C_ZN.L_ZN_NEN_SEISEKI.GetHyoka for each cell. rdbHyouka switches every output between
' the Hyoka letter and the TotatuRitu rate. GetPrintDataSet and MakeExcelFile copy their titles
' from grid rows 0 and 1, so ProcSearch and SetGakiName must fill the grid before printing or
' export.
Imports ComClass.SS
Imports ComClass.ZN
Imports ComClass.JD
Imports Microsoft.VisualBasic
Imports ComShare
Imports ComShare.MC
Imports ComDB.DBGlobal
Imports ComShare.GL
Imports ComShare.MS
Imports ComShare.CS
Imports ComShare.ZC
Imports ComSys
Imports ComSys.SY
Imports ComClass
Imports ComZenkou.RP

Partial Public Class F_NyugakunenSeiseki
    Inherits ComControl.ComHimaFormB

#Region "メンバー変数"

    ''' <summary>年度・年の構造体</summary>
    Private Structure NENDO_NEN
        Public Nendo As Integer
        Public Nen As Integer

    End Structure

#End Region

#Region "オーバーライドメソッド"

    Protected Overrides Sub ProcSearch(ByVal Reason As ComControl.ComHimaFormB.画面表示理由, ByVal ParamArray params() As Object)

        '単一セル選択モードの解除
        Me.FpSpread1.FocusRenderer = New FarPoint.Win.Spread.DefaultFocusIndicatorRenderer(1)

        'セル初期化
        Me.FpSpread1_Sheet1.Cells(2, 0, Me.FpSpread1_Sheet1.RowCount - 1, Me.FpSpread1_Sheet1.ColumnCount - 1).Value = String.Empty
        ' Rows 0 and 1 hold titles and are left alone. From row 2 down, every cell is emptied and
        ' reset to black, right-aligned text, so the centered, colored look of 評価 mode does not
        ' carry over into rate mode.
        Me.FpSpread1_Sheet1.Cells(2, 2, Me.FpSpread1_Sheet1.RowCount - 1, Me.FpSpread1_Sheet1.ColumnCount - 1).ForeColor = Color.Black
        Me.FpSpread1_Sheet1.Cells(2, 2, Me.FpSpread1_Sheet1.RowCount - 1, Me.FpSpread1_Sheet1.ColumnCount - 1).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Right

        '学年
        Dim strGakunenArr() As String = {"１年", "２年", "３年", "４年", "５年", "６年"}

        '------------------------------------------------------
        '「入学年度別」の列タイトルを設定する
        '------------------------------------------------------
        For i = 1 To 6
            ' Each grade block is four columns wide and starts at (i - 1) * 4 + 2, so the blocks
            ' begin at columns 2, 6, …, 22. The year shown is the selected value plus i - 1; for
            ' entry year N, grade 3 is titled with N + 2.
            Dim intTargetNendo As Integer = Me.cmbNendo.SelectedValue + i - 1
            Me.FpSpread1_Sheet1.Cells(0, (i - 1) * 4 + 2).Value = strGakunenArr(i - 1) & "(" & intTargetNendo.ToString & "年)"
        Next

        '---------------------------------------------------------
        'グラフのラベルを非表示にする
        '---------------------------------------------------------
        Dim intKantens() As Integer = {clsUtil.GetKanten(ZC.KT.漢字読み, GL.COM_PTN構造.漢字読み取り種類.読み), _
                                       clsUtil.GetKanten(ZC.KT.漢字書き, GL.COM_PTN構造.漢字読み取り種類.読み), -1, 99}
        ' All value labels and bars are hidden first, so cells without data keep nothing from an
        ' earlier search. Label names join the graph number (1–4), the grade and the term, e.g.
        ' lblTotatsu239. Find(...)(0) throws if no label has that name.
        Dim intGraphCount As Integer = 1

        '各漢字ごとにループ
        For Each intKanten As Integer In intKantens

            '各学年ごとにループ
            For intGakunen As Integer = 1 To 6

                For Each intTermSyubetsu As Integer In {1, 2, 3, 9}

                    '折れ線グラフの値と棒グラフを取得
                    Dim lblTotatsu As Label = CType(Me.Controls.Find("lblTotatsu" & intGraphCount.ToString & intGakunen.ToString & intTermSyubetsu.ToString, True)(0), Label)
                    Dim lblGraphGakunen As Label = CType(Me.Controls.Find("lblGraph" & intGraphCount.ToString & intGakunen.ToString & intTermSyubetsu.ToString, True)(0), Label)

                    lblTotatsu.Visible = False
                    lblGraphGakunen.Visible = False

                Next
            Next
            ' The graph number advances once per kanten, so it matches that kanten's position in
            ' intKantens.
            intGraphCount += 1
        Next

        '------------------------------------------------------
        '列タイトルの設定と実際の値を表示する
        '------------------------------------------------------
        'セルカウント用変数
        Dim rowCount As Integer = 2
        ' The graph counter is reset because the second pass uses the same 1–4 numbering as the
        ' hiding pass.
        intGraphCount = 1

        '漢字とか総合のループ
        For Each intKanten As Integer In intKantens

            Dim strKanten As String = String.Empty
            ' Code 99 is titled 総合 and -1 gets an empty title. Any other code is looked up in
            ' L_SY_KANTEN for the current subject.
            If intKanten = 99 Then
                strKanten = "総合"
            Else
                If intKanten <> -1 Then
                    Dim SyKanten As SY_KANTEN = L_SY_KANTEN.FindData(G_SubjectCd, intKanten)
                    strKanten = SyKanten.KantenNm
                Else
                    strKanten = String.Empty
                End If
            End If

            'タイトル
            Me.FpSpread1_Sheet1.Cells(rowCount, 0).Value = strKanten

            'グラフ用ラベルを表示
            Dim lblGraphKanten As Label = CType(Me.Controls.Find("lblGraphKanten" & intGraphCount.ToString, True)(0), Label)
            lblGraphKanten.Text = strKanten

            '以下の列に総括評価を表示する
            '・入学年度別
            For intGakunen As Integer = 1 To 6

                '列IDのループ①
                Dim colId As Integer = (intGakunen - 1) * 4 + 2

                ' intTargetColId moves right one column per term in the FindList result, while
                ' colId keeps the block start. intTargetGakunen is the cohort's year for this
                ' grade, not a grade: for entry year N and grade 3 it is N + 2.
                Dim intTargetColId As Integer = colId
                Dim intTargetGakunen As Integer = Me.cmbNendo.SelectedValue + intGakunen - 1

                '各学期ごとにループ
                For Each SyGaki As SY_GAKI In L_SY_GAKI.FindList(_MyGakiSei)
                    ' For kanten -1, no term value is fetched and the column is not advanced, so
                    ' these cells stay as cleared above.
                    If intKanten <> -1 Then
                        Dim ZnNenSeiseki As JD_RESULT

                        '総括評価の表示 ＆ グラフの表示
                        ZnNenSeiseki = C_ZN.L_ZN_NEN_SEISEKI.GetHyoka(intTargetGakunen, intGakunen, SyGaki.Gaki, G_SubjectCd, intKanten)

                        ' With rdbHyouka unchecked the rate is shown, and a rate of -1 means no
                        ' data and gives an empty cell. With it checked, the letter is centered
                        ' and colored only for A, B or C; any other value keeps the black set
                        ' during clearing.
                        If Me.rdbHyouka.Checked = False Then
                            '達成率を表示
                            If ZnNenSeiseki.TotatuRitu <> -1 Then
                                Me.FpSpread1_Sheet1.Cells(rowCount, intTargetColId).Value = ZnNenSeiseki.TotatuRitu
                            Else
                                Me.FpSpread1_Sheet1.Cells(rowCount, intTargetColId).Value = String.Empty
                            End If

                            Me.FpSpread1_Sheet1.Cells(rowCount, intTargetColId).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Right
                            Me.FpSpread1_Sheet1.Cells(rowCount, intTargetColId).ForeColor = Color.Black
                        Else
                            '総括評価を表示
                            Me.FpSpread1_Sheet1.Cells(rowCount, intTargetColId).Value = ZnNenSeiseki.Hyoka
                            Me.FpSpread1_Sheet1.Cells(rowCount, intTargetColId).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
                            '色の設定
                            Select Case ZnNenSeiseki.Hyoka
                                Case "A"
                                    Me.FpSpread1_Sheet1.Cells(rowCount, intTargetColId).ForeColor = CS.clsCst.Color_評価A
                                Case "B"
                                    Me.FpSpread1_Sheet1.Cells(rowCount, intTargetColId).ForeColor = CS.clsCst.Color_評価B
                                Case "C"
                                    Me.FpSpread1_Sheet1.Cells(rowCount, intTargetColId).ForeColor = CS.clsCst.Color_評価C
                            End Select
                        End If

                        '棒グラフと折れ線グラフの値を取得
                        Dim lblTotatsu As Label = CType(Me.Controls.Find("lblTotatsu" & intGraphCount.ToString & intGakunen.ToString & SyGaki.Gaki.ToString, True)(0), Label)
                        Dim lblGraphGakunen As Label = CType(Me.Controls.Find("lblGraph" & intGraphCount.ToString & intGakunen.ToString & SyGaki.Gaki.ToString, True)(0), Label)

                        ' The value label and bar appear only when a rate exists; otherwise they
                        ' stay hidden from the first pass.
                        If ZnNenSeiseki.TotatuRitu <> -1 Then
                            lblTotatsu.Text = ZnNenSeiseki.TotatuRitu.ToString
                            lblTotatsu.Visible = True
                            '学年ごとのグラフを表示
                            Me.SetGraphHeight(lblGraphGakunen, ZnNenSeiseki.TotatuRitu)
                        End If

                        ' The column moves only when a value was fetched, so each term returned by
                        ' FindList takes the next column of the block.
                        intTargetColId += 1
                    End If
                Next

                '年の計算
                Dim ZnNenSeiseki2 As JD_RESULT = C_ZN.L_ZN_NEN_SEISEKI.GetHyoka(intTargetGakunen, intGakunen, 9, G_SubjectCd, intKanten)

                If Me.rdbHyouka.Checked = False Then
                    If ZnNenSeiseki2.TotatuRitu <> -1 Then
                        Me.FpSpread1_Sheet1.Cells(rowCount, colId + 3).Value = ZnNenSeiseki2.TotatuRitu
                    Else
                        Me.FpSpread1_Sheet1.Cells(rowCount, colId + 3).Value = String.Empty
                    End If

                    Me.FpSpread1_Sheet1.Cells(rowCount, colId + 3).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Right
                    Me.FpSpread1_Sheet1.Cells(rowCount, colId + 3).ForeColor = Color.Black
                Else
                    '総括評価を表示
                    Me.FpSpread1_Sheet1.Cells(rowCount, colId + 3).Value = ZnNenSeiseki2.Hyoka
                    Me.FpSpread1_Sheet1.Cells(rowCount, colId + 3).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
                    '色の設定
                    Select Case ZnNenSeiseki2.Hyoka
                        Case "A"
                            Me.FpSpread1_Sheet1.Cells(rowCount, colId + 3).ForeColor = CS.clsCst.Color_評価A
                        Case "B"
                            Me.FpSpread1_Sheet1.Cells(rowCount, colId + 3).ForeColor = CS.clsCst.Color_評価B
                        Case "C"
                            Me.FpSpread1_Sheet1.Cells(rowCount, colId + 3).ForeColor = CS.clsCst.Color_評価C
                    End Select
                End If

                '棒グラフと折れ線グラフの値を取得
                Dim lblTotatsu2 As Label = CType(Me.Controls.Find("lblTotatsu" & intGraphCount.ToString & intGakunen.ToString & 9.ToString, True)(0), Label)
                ' These labels end in 9, the full-year suffix used when the labels were hidden.
                Dim lblGraphGakunen2 As Label = CType(Me.Controls.Find("lblGraph" & intGraphCount.ToString & intGakunen.ToString & 9.ToString, True)(0), Label)

                If ZnNenSeiseki2.TotatuRitu <> -1 Then
                    lblTotatsu2.Text = ZnNenSeiseki2.TotatuRitu.ToString
                    lblTotatsu2.Visible = True
                    '学年ごとのグラフを表示
                    Me.SetGraphHeight(lblGraphGakunen2, ZnNenSeiseki2.TotatuRitu)
                End If
            Next

            ' The row and graph counters advance together, so the kanten at position k goes to
            ' grid row k + 1 and to graph k.
            intGraphCount += 1
            rowCount += 1

        Next

    End Sub

    ''' <summary>
    ''' 学期のタイトル(1学期..2学期..等)を設定する
    ''' </summary>
    Private Sub SetGakiName()

        ' For each of the six grade blocks, writes the first character of every term name into row
        ' 1, starting at columns 2, 6, 10 and so on. Substring(0, 1) needs each NmGaki to be
        ' non-empty. Only as many columns as the term list holds are written.
        Dim intColId As Integer = 2

        For i As Integer = 1 To 6

            ' The term list is fetched again for each block; it is the same _MyGakiSei list every
            ' time.
            Dim list As List(Of SY_GAKI) = L_SY_GAKI.FindList(_MyGakiSei)
            For j As Integer = 0 To list.Count - 1
                Me.FpSpread1_Sheet1.Cells(1, intColId + j).Value = list(j).NmGaki.Substring(0, 1)
            Next

            intColId += 4
        Next
    End Sub


    ''' <summary>
    ''' 棒グラフの高さを設定する
    ''' </summary>
    ''' <param name="prmGraph">ラベル</param>
    ''' <param name="prmTotatsu">高さ</param>
    Private Sub SetGraphHeight(ByVal prmGraph As Label, ByVal prmTotatsu As Integer)

        ' Maps a rate to a bar height in pixels through 5-point bands. Anything below 1, including
        ' the -1 no-data mark, gives 0, and 100 or more gives the maximum of 68. For example, 62
        ' falls in the < 65 band and gives 38.
        Dim intGraphHeight As Integer = 0

        If prmTotatsu < 1 Then
            intGraphHeight = 0
        ElseIf prmTotatsu < 5 Then
            intGraphHeight = 3
        ElseIf prmTotatsu < 10 Then
            intGraphHeight = 5
        ElseIf prmTotatsu < 15 Then
            intGraphHeight = 8
        ElseIf prmTotatsu < 20 Then
            intGraphHeight = 11
        ElseIf prmTotatsu < 25 Then
            intGraphHeight = 14
        ElseIf prmTotatsu < 30 Then
            intGraphHeight = 17
        ElseIf prmTotatsu < 35 Then
            intGraphHeight = 20
        ElseIf prmTotatsu < 40 Then
            intGraphHeight = 23
        ElseIf prmTotatsu < 45 Then
            intGraphHeight = 26
        ElseIf prmTotatsu < 50 Then
            intGraphHeight = 29
        ElseIf prmTotatsu < 55 Then
            intGraphHeight = 30
        ElseIf prmTotatsu < 60 Then
            intGraphHeight = 34
        ElseIf prmTotatsu < 65 Then
            intGraphHeight = 38
        ElseIf prmTotatsu < 70 Then
            intGraphHeight = 42
        ElseIf prmTotatsu < 75 Then
            intGraphHeight = 46
        ElseIf prmTotatsu < 80 Then
            intGraphHeight = 50
        ElseIf prmTotatsu < 85 Then
            intGraphHeight = 54
        ElseIf prmTotatsu < 90 Then
            intGraphHeight = 58
        ElseIf prmTotatsu < 95 Then
            intGraphHeight = 62
        ElseIf prmTotatsu < 100 Then
            intGraphHeight = 66
        Else
            intGraphHeight = 68
        End If

        '折れ線グラフの値を移動して表示
        prmGraph.Location = New Point(prmGraph.Location.X, 68 - intGraphHeight)
        ' Setting Y to 68 minus the height keeps the bar's bottom edge at y = 68, so bars grow
        ' upward; a height of 38 puts the top at 30. The X position and width stay unchanged.
        prmGraph.Size = New Size(prmGraph.Size.Width, intGraphHeight)
        prmGraph.Visible = True

    End Sub

    ''' <summary>
    ''' 印刷処理
    ''' </summary>
    Private Sub ProcPrint()
        ' The table is bound as the report's data source and is disposed only after the modal
        ' viewer closes, because ShowDialog blocks until then.
        Using ds As DataTable = GetPrintDataSet()
            Dim report As New R_NyugakunenSeiseki
            report.DataSource = ds

            Using frm As New ComReport.ComViewer
                '20200526 RepViewerには印刷物の正式名称を渡す。
                frm.Title = MyBase.Title & MyBase.SubTitle
                frm.Report = report
                frm.ShowDialog()
            End Using
        End Using
    End Sub


    ''' <summary>
    ''' 印刷
    ''' </summary>
    ''' <returns></returns>
    Private Function GetPrintDataSet() As DataTable

        ' Builds a single-row table whose column names encode position. k is the kanten's position
        ' 1–4, then come the grade 1–6 and the term 1, 2, 3 or 9, so strHyoka239 is the second
        ' kanten, grade 3, full year. Every column is typed as String, including the intValue
        ' ones.
        Dim dt As New System.Data.DataTable()

        '20200518 追加
        dt.Columns.Add("strNendo", Type.GetType("System.String"))

        dt.Columns.Add("strTitle", Type.GetType("System.String"))
        dt.Columns.Add("strGakunen1", Type.GetType("System.String"))
        dt.Columns.Add("strGakunen2", Type.GetType("System.String"))
        dt.Columns.Add("strGakunen3", Type.GetType("System.String"))
        dt.Columns.Add("strGakunen4", Type.GetType("System.String"))
        dt.Columns.Add("strGakunen5", Type.GetType("System.String"))
        dt.Columns.Add("strGakunen6", Type.GetType("System.String"))

        dt.Columns.Add("strGaki1", Type.GetType("System.String"))
        dt.Columns.Add("strGaki2", Type.GetType("System.String"))
        dt.Columns.Add("strGaki3", Type.GetType("System.String"))

        '漢字(列)のループ
        For i As Integer = 1 To 4

            dt.Columns.Add("strKanten" & i.ToString, Type.GetType("System.String"))

            '学年の漢字_年度(列)のループ
            For j As Integer = 1 To 6

                'ループの中で初期化しないとnullになる為。
                Dim intTermList() As Integer = {1, 2, 3, 9}

                For Each intTermSyubetsu As Integer In intTermList
                    ' Both a display column and a graph column are added for each kanten, grade
                    ' and term: 4 × 6 × 4 pairs.
                    dt.Columns.Add("strHyoka" & i.ToString & j.ToString & intTermSyubetsu.ToString, Type.GetType("System.String"))
                    dt.Columns.Add("intValue" & i.ToString & j.ToString & intTermSyubetsu.ToString, Type.GetType("System.String"))
                Next

            Next

        Next

        Dim intTermSyubetsuList() As Integer = {1, 2, 3, 9}

        Dim dr As System.Data.DataRow

        ' All values go into this one row; any column not assigned below stays DBNull.
        dr = dt.NewRow

        '---------------------------
        '学年,年度の列をセット
        '---------------------------
        For i As Integer = 1 To 6
            ' Grade titles are copied from grid row 0, so they match the last ProcSearch run
            ' rather than being built again here.
            dr("strGakunen" & i.ToString) = Me.FpSpread1_Sheet1.Cells(0, (i - 1) * 4 + 2).Value
        Next

        '20200518 追加
        dr("strNendo") = cmbNendo.Text

        '学期
        dr("strGaki1") = Me.FpSpread1_Sheet1.Cells(1, 2).Value
        ' Term titles are read from row 1, columns 2 to 4, which is the first grade block as
        ' filled by SetGakiName.
        dr("strGaki2") = Me.FpSpread1_Sheet1.Cells(1, 3).Value
        dr("strGaki3") = Me.FpSpread1_Sheet1.Cells(1, 4).Value

        '教科
        Dim subjectE As SY_SUBJECT = L_SY_SUBJECT.FindData(G_SubjectCd)
        dr("strTitle") = "【" & subjectE.SubjectNm & "】"

        '漢字
        Dim intKantens() As Integer = {clsUtil.GetKanten(ZC.KT.漢字読み, GL.COM_PTN構造.漢字読み取り種類.読み), _
                                       clsUtil.GetKanten(ZC.KT.漢字書き, GL.COM_PTN構造.漢字読み取り種類.読み), -1, 99}

        ' rowCount supplies the k in the column names, so the order of intKantens must match the
        ' order used to fill strKanten1 to strKanten4.
        Dim rowCount As Integer = 1

        For Each intKanten As Integer In intKantens

            Dim strKanten As String = String.Empty
            If intKanten = 99 Then
                strKanten = "総合"
            Else
                If intKanten <> -1 Then
                    Dim SyKanten As SY_KANTEN = L_SY_KANTEN.FindData(G_SubjectCd, intKanten)
                    strKanten = SyKanten.KantenNm
                Else
                    strKanten = String.Empty
                End If
            End If

            dr("strKanten" & rowCount.ToString) = strKanten

            Dim intTargetGakunen As Integer

            '年度
            For j As Integer = 1 To 6 '総括用と棒グラフ用と折れ線グラフ用

                intTargetGakunen = Me.cmbNendo.SelectedValue + j - 1

                ' colCount rises on every term, skipped ones included, so
                ' intTermSyubetsuList(colCount - 1) always equals intTermSyubetsu.
                Dim colCount As Integer = 1

                '学期
                For Each intTermSyubetsu As Integer In intTermSyubetsuList

                    '通期ではないのに学期を取得できない場合（2期制の場合１学期の通期を取得しようとして発生しちゃう）は除く
                    If intTermSyubetsu <> 9 Then

                        ' A term not defined for _MyGakiSei comes back with Gaki = -1 and is
                        ' skipped, leaving its columns DBNull. Term 9 skips this lookup.
                        Dim SyGaki As SY_GAKI = L_SY_GAKI.FindData(_MyGakiSei, intTermSyubetsuList(colCount - 1))
                        If SyGaki.Gaki = -1 Then
                            colCount += 1
                            Continue For
                        End If

                    End If

                    If intKanten <> -1 Then

                        Dim JdResult As JD_RESULT = C_ZN.L_ZN_NEN_SEISEKI.GetHyoka(intTargetGakunen, j, intTermSyubetsuList(colCount - 1), G_SubjectCd, intKanten)

                        ' In rate mode, a -1 rate leaves strHyoka unset; in 評価 mode, the Hyoka
                        ' letter is written as it is.
                        If Me.rdbHyouka.Checked = False Then

                            '総括評価の表示 ＆ グラフの表示
                            '達成率の表示

                            If JdResult.TotatuRitu <> -1 Then
                                dr("strHyoka" & rowCount.ToString & j.ToString & intTermSyubetsuList(colCount - 1).ToString) = JdResult.TotatuRitu
                            End If

                        Else
                            '総括評価を表示
                            dr("strHyoka" & rowCount.ToString & j.ToString & intTermSyubetsuList(colCount - 1).ToString) = JdResult.Hyoka
                        End If

                        ' intValue carries the rate in both modes, so the report's graphs get
                        ' numbers even when letters are displayed.
                        If JdResult.TotatuRitu <> -1 Then
                            dr("intValue" & rowCount.ToString & j.ToString & intTermSyubetsuList(colCount - 1).ToString) = JdResult.TotatuRitu
                        End If

                    End If

                    colCount += 1

                Next

            Next

            rowCount += 1

        Next

        dt.Rows.Add(dr)

        Return dt

    End Function

    ''' <summary>
    ''' excel出力
    ''' </summary>
    Private Sub ProcExcel()
        ' A null or empty path from the save dialog means no file is written and no completion
        ' message is shown.
        Dim StrExcelFile As String = ComShare.clsUtil.ExcelSaveFileDialog(Me, EXL_TMP_FILE, EXL_SAVE_FILE)

        If String.IsNullOrEmpty(StrExcelFile) = False Then

            Call MakeExcelFile(StrExcelFile)

            Call ComShare.MS.clsMsg.ShowMessage(Me, ComShare.MS.clsMsg.メッセージID.エクセル出力完了)

        End If
    End Sub

    ''' <summary>
    ''' Excelファイル作成
    ''' </summary>
    ''' <param name="strExcelName"></param>
    Private Sub MakeExcelFile(ByVal strExcelName As String)

        Const strPrintDate As String = "出力日:"

        '印刷日時設定
        Dim dtNow As DateTime = Now
        Dim strDate As String
        ' The export date is formatted as year/month/day and placed after the 出力日: prefix in cell
        ' Y1.
        strDate = strPrintDate & dtNow.ToString("yyyy/MM/dd")

        '教科
        Dim subjectE As SY_SUBJECT = L_SY_SUBJECT.FindData(G_SubjectCd)

        Dim intKantens() As Integer = {clsUtil.GetKanten(ZC.KT.漢字読み, GL.COM_PTN構造.漢字読み取り種類.読み),
                                       clsUtil.GetKanten(ZC.KT.漢字書き, GL.COM_PTN構造.漢字読み取り種類.読み), -1, 99}

        Dim intTermSyubetsuList() As Integer = {1, 2, 3, 9}

        'Excel出力
        With Me.XlsCreator1

            .OpenBook(strExcelName, "")
            ' The sheet is renamed before any cells are written.
            .SheetName = "成績推移シート【入学年度別】"

            '上辺項目----------------------------------------

            '教科
            .Cell("H1").Value = "【" & subjectE.SubjectNm & "】"
            '20200526 年度コンボボックスを反映
            .Cell("M1").Value = Me.cmbNendo.Text

            .Cell("Y1").Value = strDate
            .Cell("Y1").Attr.HorizontalAlignment = JalvoRia.ExcelCreator.HorizontalAlignment.Right

            '列タイトルの設定 
            .Cell(clsUtil.ExlR1C1ToA1(3, 1)).Value = Me.FpSpread1_Sheet1.Cells(0, 0).Value
            .Cell(clsUtil.ExlR1C1ToA1(4, 1)).Value = Me.FpSpread1_Sheet1.Cells(1, 0).Value

            Dim i As Integer
            ' Stepping by 4 copies only the first column of each grade block, which is the only
            ' one carrying a grade title.
            For i = 2 To FpSpread1_Sheet1.ColumnCount - 1 Step 4
                .Cell(clsUtil.ExlR1C1ToA1(3, i)).Value = Me.FpSpread1_Sheet1.Cells(0, i).Value
            Next

            For i = 2 To FpSpread1_Sheet1.ColumnCount - 1
                .Cell(clsUtil.ExlR1C1ToA1(4, i)).Value = Me.FpSpread1_Sheet1.Cells(1, i).Value
            Next

            ' Table values start at sheet row 5, one row per kanten, so rows 5 to 8 are used.
            Dim rowId As Integer = 5

            ' Chart source rows start at 10 and always hold the rate, whatever rdbHyouka is set
            ' to.
            Dim rowIdChart As Integer = 10

            '漢字
            For Each intKanten As Integer In intKantens

                ' intColId restarts at 2 for each kanten and moves one column per term, skipped or
                ' not, so each grade takes four sheet columns. For example, grade 2, term 1 lands
                ' in column 6, and grade 6's full year lands in column 25.
                Dim intColId As Integer = 2
                Dim strKanten As String = String.Empty

                If intKanten = 99 Then
                    strKanten = "総合"
                Else
                    If intKanten <> -1 Then
                        Dim SyKanten As SY_KANTEN = L_SY_KANTEN.FindData(G_SubjectCd, intKanten)
                        strKanten = SyKanten.KantenNm
                    Else
                        strKanten = String.Empty
                    End If
                End If

                .Cell(clsUtil.ExlR1C1ToA1(rowId, 1)).Value = strKanten

                'グラフ用にもタイトルを表示
                .Cell(clsUtil.ExlR1C1ToA1(rowIdChart, 1)).Value = strKanten


                '●「入学年度別」に「１年..２年..」と学年順に、それぞれ
                '「１学期..２学期..３学期..通期..」の順に表示する
                '1年
                Dim intGakunenList() As Integer = {1, 2, 3, 4, 5, 6}

                For Each intGakunen As Integer In intGakunenList

                    ' Same cohort-year calculation as on screen: entry year plus grade minus 1.
                    Dim intTargetGakunen As Integer = Me.cmbNendo.SelectedValue + intGakunen - 1


                    '学期
                    For Each intTermSyubetsu As Integer In intTermSyubetsuList

                        If intTermSyubetsu <> 9 Then '通期（9）の場合は取得処理スキップ（そんな学期は無い）

                            Dim SyGaki As SY_GAKI = L_SY_GAKI.FindData(_MyGakiSei, intTermSyubetsu)
                            ' A term not defined for _MyGakiSei is skipped but still uses up its
                            ' column, keeping later terms and the full year aligned with the grid.
                            If SyGaki.Gaki = -1 Then
                                intColId += 1
                                Continue For
                            End If

                        End If

                        ' For kanten -1, only the row titles are written; its value cells in both
                        ' the table and the chart rows stay empty.
                        If intKanten <> -1 Then


                            Dim JdResult As JD_RESULT = C_ZN.L_ZN_NEN_SEISEKI.GetHyoka(intTargetGakunen, intGakunen, intTermSyubetsu, G_SubjectCd, intKanten)


                            If Me.rdbHyouka.Checked = False Then

                                '総括評価の表示 ＆ グラフの表示
                                '達成率の表示

                                If JdResult.TotatuRitu <> -1 Then
                                    .Cell(clsUtil.ExlR1C1ToA1(rowId, intColId)).Value = JdResult.TotatuRitu
                                Else
                                    .Cell(clsUtil.ExlR1C1ToA1(rowId, intColId)).Value = String.Empty
                                End If

                            Else
                                '総括評価を表示ながら色セット
                                .Cell(clsUtil.ExlR1C1ToA1(rowId, intColId)).Value = JdResult.Hyoka
                                ' Letter colors are converted through ExlColorChg into the
                                ' workbook's color format. Letters other than A, B or C keep the
                                ' default font color.
                                Select Case JdResult.Hyoka
                                    Case "A"
                                        .Cell(clsUtil.ExlR1C1ToA1(rowId, intColId)).Attr.FontColor = clsUtil.ExlColorChg(CS.clsCst.Color_評価A)
                                    Case "B"
                                        .Cell(clsUtil.ExlR1C1ToA1(rowId, intColId)).Attr.FontColor = clsUtil.ExlColorChg(CS.clsCst.Color_評価B)
                                    Case "C"
                                        .Cell(clsUtil.ExlR1C1ToA1(rowId, intColId)).Attr.FontColor = clsUtil.ExlColorChg(CS.clsCst.Color_評価C)
                                End Select
                            End If

                            'グラフ用は達成率
                            If JdResult.TotatuRitu <> -1 Then
                                .Cell(clsUtil.ExlR1C1ToA1(rowIdChart, intColId)).Value = JdResult.TotatuRitu
                            Else
                                .Cell(clsUtil.ExlR1C1ToA1(rowIdChart, intColId)).Value = String.Empty
                            End If

                        End If

                        intColId += 1

                    Next

                Next

                rowId += 1
                ' The chart row steps by 6, so the four kanten use rows 10, 16, 22 and 28, while
                ' the table row steps by 1.
                rowIdChart += 6
            Next

            'Excelオブジェクト開放
            .CloseBook(True)

        End With

    End Sub

#End Region

End Class
