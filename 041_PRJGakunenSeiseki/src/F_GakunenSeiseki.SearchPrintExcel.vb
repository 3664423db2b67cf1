' Fills a FarPoint grid and a set of bar-graph labels with results from
' C_ZN.L_ZN_NEN_SEISEKI.GetHyoka for the selected subject and year, for Gakunen 1 to 6 and Gaki 1,
' 2, 3 and 9. It then reuses the same lookups to feed a report preview and to write an Excel
' workbook. ProcSearch, GetPrintDataSet and MakeExcelFile each build the same four-slot Kanten
' list: years before 2020 use codes 1 to 4, and later years use two GetKanten codes, a blank slot
' (-1) and the 総合 slot (99). A TotatuRitu of -1 means no value, and rdbHyouka decides whether text
' cells show that rate or the Hyoka letter. Print and Excel copy header text from grid rows 0 and
' 1, so those rows must already hold the labels that SetGakiName writes into row 1.
Imports ComClass
Imports ComControl
Imports ComDB
Imports ComReport
Imports ComShare
Imports ComShare.clsUtil
Imports ComShare.CS.clsCst
Imports ComShare.DB.clsConstDB
Imports ComShare.DB.PR.SeisekiPrint
Imports ComShare.MS.clsMsg
Imports ComSys
Imports ComZenkou.ComZN_NenSeiseki
Imports System.Runtime.InteropServices

Partial Public Class F_GakunenSeiseki
    Inherits ComControl.ComHimaFormB

#Region "メンバー定数"
#End Region
#Region "画面検索処理"

    ''' <summary>
    ''' Clears the grid, then rebuilds each Kanten slot's grid row and its graph labels. It makes
    ''' one GetHyoka call per slot, Gakunen and Gaki. Rows 0 and 1 are headers and are left
    ''' untouched.
    ''' </summary>
    Protected Overrides Sub ProcSearch(ByVal Reason As 画面表示理由, ByVal ParamArray params() As Object)

        '画面の初期化処理
        FpSpread1.FocusRenderer = New FarPoint.Win.Spread.DefaultFocusIndicatorRenderer(1)
        ' Clears every data value from row 2 down across all columns, so rows of a previous year
        ' or mode do not remain.
        FpSpread1_Sheet1.Cells(2, 0, FpSpread1_Sheet1.RowCount - 1, FpSpread1_Sheet1.ColumnCount - 1).Value = String.Empty
        ' Colour and alignment are reset from column 2 only, because columns 0 and 1 hold row
        ' captions rather than results.
        FpSpread1_Sheet1.Cells(2, 2, FpSpread1_Sheet1.RowCount - 1, FpSpread1_Sheet1.ColumnCount - 1).ForeColor = Color.Black
        FpSpread1_Sheet1.Cells(2, 2, FpSpread1_Sheet1.RowCount - 1, FpSpread1_Sheet1.ColumnCount - 1).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Right

        Dim prmKanten() As Integer
        ' The year decides the slot layout. Each slot position (cnt 1 to 4) maps to one grid row
        ' and one family of graph labels, whatever code it carries.
        If cmbNendo.SelectedValue < 2020 Then
            prmKanten = New Integer() {1, 2, 3, 4}
        Else
            ' From 2020 on, only two real Kanten codes exist. Slot 3 (-1) is left blank, and slot
            ' 4 (99) requests the combined 総合 result.
            prmKanten = New Integer() {GetKanten(11, 0),
                                   GetKanten(12, 0),
                                   -1,
                                   99}
        End If

        'グラフクリア処理
        Dim cnt As Integer = 1
        ' Hides every value and bar label before refilling, so a cell that has no rate this time
        ' does not keep an old bar. The names are "lblTotatsu"/"lblGraph" plus slot, Gakunen and
        ' Gaki; for example, slot 2, Gakunen 3, Gaki 9 gives lblTotatsu239. Find(...)(0) takes the
        ' first match, so every such label must exist on the form.
        For Each Kanten As Integer In prmKanten
            For Gakunen As Integer = 1 To 6
                For Each gaki As Integer In New Integer() {1, 2, 3, 9}
                    Dim lblTotatsu As System.Windows.Forms.Label = DirectCast(Me.Controls.Find("lblTotatsu" & cnt.ToString & Gakunen.ToString & gaki.ToString, True)(0), System.Windows.Forms.Label)
                    Dim lblGraph As System.Windows.Forms.Label = DirectCast(Me.Controls.Find("lblGraph" & cnt.ToString & Gakunen.ToString & gaki.ToString, True)(0), System.Windows.Forms.Label)
                    lblTotatsu.Visible = False
                    lblGraph.Visible = False
                Next
            Next
            cnt += 1
        Next

        ' Data starts at grid row 2. Row and cnt advance together, so slot n lands in grid row n +
        ' 1.
        Dim row As Integer = 2
        cnt = 1
        For Each Kanten As Integer In prmKanten
            Dim L_SY_KANTEN As SY_KANTEN
            If Kanten <> 99 AndAlso Kanten <> -1 Then
                ' A real Kanten code: its name from the subject's Kanten list captions both the
                ' grid row and the slot's graph heading.
                L_SY_KANTEN = DBGlobal.G_SY.L_SY_KANTEN.FindData(GL.G_SubjectCd, Kanten)
                FpSpread1_Sheet1.Cells(row, 0).Value = L_SY_KANTEN.KantenNm
                Dim lblKanten As System.Windows.Forms.Label = DirectCast(Me.Controls.Find("lblGraphKanten" & cnt.ToString, True)(0), System.Windows.Forms.Label)
                lblKanten.Text = L_SY_KANTEN.KantenNm
            ElseIf Kanten = -1 Then
                FpSpread1_Sheet1.Cells(row, 0).Value = String.Empty
                Dim lblKanten As System.Windows.Forms.Label = DirectCast(Me.Controls.Find("lblGraphKanten" & cnt.ToString, True)(0), System.Windows.Forms.Label)
                lblKanten.Text = String.Empty
                cnt += 1
                row += 1
                Continue For
            Else
                ' Code 99 is captioned 総合 and is still passed to GetHyoka as the Kanten value.
                FpSpread1_Sheet1.Cells(row, 0).Value = "総合"
                Dim lblKanten As System.Windows.Forms.Label = DirectCast(Me.Controls.Find("lblGraphKanten" & cnt.ToString, True)(0), System.Windows.Forms.Label)
                lblKanten.Text = "総合"
            End If

            For Gakunen As Integer = 1 To 6
                ' Each Gakunen owns four columns starting at column 2. For example, Gakunen 3
                ' gives col 10, so its listed Gaki fill columns 10 onward and Gaki 9 goes to col +
                ' 3 = 13.
                Dim col As Integer = (Gakunen - 1) * 4 + 2
                Dim Result As JD_RESULT
                Dim def_L_SY_GAKI As List(Of SY_GAKI)
                Dim L_SY_GAKI As SY_GAKI
                Dim colGaki As Integer = col
                ' The Gaki defined for _MyGakiSei are written left to right from col, one column
                ' each. Gaki 9 is handled separately below.
                def_L_SY_GAKI = DBGlobal.G_SY.L_SY_GAKI.FindList(_MyGakiSei)
                For Each L_SY_GAKI In def_L_SY_GAKI
                    Result = C_ZN.L_ZN_NEN_SEISEKI.GetHyoka(cmbNendo.SelectedValue, Gakunen, L_SY_GAKI.Gaki, GL.G_SubjectCd, Kanten)
                    ' Rate mode: the number is right-aligned in black, and -1 shows as blank.
                    If rdbHyouka.Checked = False Then
                        If Result.TotatuRitu <> -1 Then
                            FpSpread1_Sheet1.Cells(row, colGaki).Value = Result.TotatuRitu
                        Else
                            FpSpread1_Sheet1.Cells(row, colGaki).Value = String.Empty
                        End If
                        FpSpread1_Sheet1.Cells(row, colGaki).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Right
                        FpSpread1_Sheet1.Cells(row, colGaki).ForeColor = Color.Black
                    Else
                        FpSpread1_Sheet1.Cells(row, colGaki).Value = Result.Hyoka
                        FpSpread1_Sheet1.Cells(row, colGaki).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
                        ' Hyoka letters A, B and C get their configured colours. Any other value
                        ' keeps the black set while clearing.
                        Select Case Result.Hyoka
                            Case "A"
                                FpSpread1_Sheet1.Cells(row, colGaki).ForeColor = Color_評価A
                            Case "B"
                                FpSpread1_Sheet1.Cells(row, colGaki).ForeColor = Color_評価B
                            Case "C"
                                FpSpread1_Sheet1.Cells(row, colGaki).ForeColor = Color_評価C
                        End Select
                    End If
                    ' The graph labels always show the rate, whichever radio button is chosen.
                    ' When the rate is -1 they stay hidden from the clearing loop.
                    Dim lblTotatsu As System.Windows.Forms.Label = DirectCast(Me.Controls.Find("lblTotatsu" & cnt.ToString & Gakunen.ToString & L_SY_GAKI.Gaki.ToString, True)(0), System.Windows.Forms.Label)
                    Dim lblGraph As System.Windows.Forms.Label = DirectCast(Me.Controls.Find("lblGraph" & cnt.ToString & Gakunen.ToString & L_SY_GAKI.Gaki.ToString, True)(0), System.Windows.Forms.Label)
                    If Result.TotatuRitu <> -1 Then
                        lblTotatsu.Text = Result.TotatuRitu.ToString
                        lblTotatsu.Visible = True
                        SetGraphHeight(lblGraph, Result.TotatuRitu)
                    End If
                    colGaki += 1
                Next
                ' Gaki 9 is fetched on its own and always goes to the fourth column of the Gakunen
                ' block, however many Gaki the list held.
                Result = C_ZN.L_ZN_NEN_SEISEKI.GetHyoka(cmbNendo.SelectedValue, Gakunen, 9, GL.G_SubjectCd, Kanten)
                If rdbHyouka.Checked = False Then
                    If Result.TotatuRitu <> -1 Then
                        FpSpread1_Sheet1.Cells(row, col + 3).Value = Result.TotatuRitu
                    Else
                        FpSpread1_Sheet1.Cells(row, col + 3).Value = String.Empty
                    End If
                    FpSpread1_Sheet1.Cells(row, col + 3).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Right
                    FpSpread1_Sheet1.Cells(row, col + 3).ForeColor = Color.Black
                Else
                    FpSpread1_Sheet1.Cells(row, col + 3).Value = Result.Hyoka
                    FpSpread1_Sheet1.Cells(row, col + 3).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
                    Select Case Result.Hyoka
                        Case "A"
                            FpSpread1_Sheet1.Cells(row, col + 3).ForeColor = Color_評価A
                        Case "B"
                            FpSpread1_Sheet1.Cells(row, col + 3).ForeColor = Color_評価B
                        Case "C"
                            FpSpread1_Sheet1.Cells(row, col + 3).ForeColor = Color_評価C
                    End Select
                End If
                Dim lblTotatsuSougou As System.Windows.Forms.Label = DirectCast(Me.Controls.Find("lblTotatsu" & cnt.ToString & Gakunen.ToString & 9.ToString, True)(0), System.Windows.Forms.Label)
                Dim lblGraphSougou As System.Windows.Forms.Label = DirectCast(Me.Controls.Find("lblGraph" & cnt.ToString & Gakunen.ToString & 9.ToString, True)(0), System.Windows.Forms.Label)
                If Result.TotatuRitu <> -1 Then
                    lblTotatsuSougou.Text = Result.TotatuRitu.ToString
                    lblTotatsuSougou.Visible = True
                    SetGraphHeight(lblGraphSougou, Result.TotatuRitu)
                End If


            Next

            cnt += 1
            row += 1
        Next

    End Sub

    ''' <summary>
    ''' Writes the first character of each Gaki name into header row 1, repeating the same names in
    ''' every four-column Gakunen block starting at column 2. Substring(0, 1) needs each NmGaki to
    ''' be at least one character long.
    ''' </summary>
    Private Sub SetGakiName()

        Dim Col As Integer = 2
        For Gakunen As Integer = 1 To 6
            Dim Def_L_SY_GAKI = DBGlobal.G_SY.L_SY_GAKI.FindList(_MyGakiSei)
            For i As Integer = 0 To Def_L_SY_GAKI.Count - 1
                FpSpread1_Sheet1.Cells(1, Col + i).Value = Def_L_SY_GAKI(i).NmGaki.Substring(0, 1)
            Next
            Col = Col + 4
        Next
    End Sub

    ''' <summary>
    ''' Turns a rate into a bar height between 0 and 68 in fixed steps, then keeps the bar's bottom
    ''' edge at y = 68 by moving its top. For example, a rate of 62 falls in the "&lt; 65" band:
    ''' height 38, top at 68 − 38 = 30.
    ''' </summary>
    Private Sub SetGraphHeight(ByVal prmGraph As System.Windows.Forms.Label, ByVal prmTotatsu As Integer)
        Dim Height As Integer = 0
        ' Rates below 1, including negatives, give a zero-height bar, and 100 or more gives the
        ' full 68.
        If prmTotatsu < 1 Then
            Height = 0
        ElseIf prmTotatsu < 5 Then
            Height = 3
        ElseIf prmTotatsu < 10 Then
            Height = 5
        ElseIf prmTotatsu < 15 Then
            Height = 8
        ElseIf prmTotatsu < 20 Then
            Height = 11
        ElseIf prmTotatsu < 25 Then
            Height = 14
        ElseIf prmTotatsu < 30 Then
            Height = 17
        ElseIf prmTotatsu < 35 Then
            Height = 20
        ElseIf prmTotatsu < 40 Then
            Height = 23
        ElseIf prmTotatsu < 45 Then
            Height = 26
        ElseIf prmTotatsu < 50 Then
            Height = 29
        ElseIf prmTotatsu < 55 Then
            Height = 30
        ElseIf prmTotatsu < 60 Then
            Height = 34
        ElseIf prmTotatsu < 65 Then
            Height = 38
        ElseIf prmTotatsu < 70 Then
            Height = 42
        ElseIf prmTotatsu < 75 Then
            Height = 46
        ElseIf prmTotatsu < 80 Then
            Height = 50
        ElseIf prmTotatsu < 85 Then
            Height = 54
        ElseIf prmTotatsu < 90 Then
            Height = 58
        ElseIf prmTotatsu < 95 Then
            Height = 62
        ElseIf prmTotatsu < 100 Then
            Height = 66
        Else
            Height = 68
        End If
        ' Only Y and Height change, so the label's X position and width set on the form are kept.
        prmGraph.Location = New Point(prmGraph.Location.X, 68 - Height)
        prmGraph.Size = New Size(prmGraph.Size.Width, Height)
        prmGraph.Visible = True
    End Sub

#End Region

#Region "印刷処理"
    Private Structure NENDO_NEN
        Dim Nendo As Integer
        Dim Nen As Integer
    End Structure

    ''' <summary>
    ''' Builds the one-row table, binds it to R_GakunenSeiseki and shows it in a modal ComViewer.
    ''' Both Using blocks dispose the viewer and the table only after the dialog closes.
    ''' </summary>
    Private Sub ProcPrint()

        Using MyTable As DataTable = GetPrintDataSet()

            '帳票インスタンス作成とデータソースのセット
            Dim rpt As New R_GakunenSeiseki

            rpt.DataSource = MyTable

            '印刷 
            Using prevFrm As New ComReport.ComViewer
                prevFrm.Title = Me.Title & Me.SubTitle
                prevFrm.Report = rpt
                prevFrm.ShowDialog()
            End Using
        End Using

    End Sub

    ''' <summary>
    ''' Builds a single-row DataTable whose column names the report expects. Values are filled from
    ''' the same slot and GetHyoka logic as the grid, keyed by slot position j rather than Kanten
    ''' code.
    ''' </summary>
    Private Function GetPrintDataSet() As DataTable

        Dim MyTable As New DataTable
        MyTable.Columns.Add("strNendo", Type.GetType("System.String"))
        MyTable.Columns.Add("strTitle", Type.GetType("System.String"))
        MyTable.Columns.Add("strGakunen1", Type.GetType("System.String"))
        MyTable.Columns.Add("strGakunen2", Type.GetType("System.String"))
        MyTable.Columns.Add("strGakunen3", Type.GetType("System.String"))
        MyTable.Columns.Add("strGakunen4", Type.GetType("System.String"))
        MyTable.Columns.Add("strGakunen5", Type.GetType("System.String"))
        MyTable.Columns.Add("strGakunen6", Type.GetType("System.String"))
        MyTable.Columns.Add("strGaki1", Type.GetType("System.String"))
        MyTable.Columns.Add("strGaki2", Type.GetType("System.String"))
        MyTable.Columns.Add("strGaki3", Type.GetType("System.String"))
        ' For slots 1 to 4, Gakunen 1 to 6 and Gaki 1, 2, 3, 9 there is one strHyoka and one
        ' intValue column each: 192 columns, plus 4 slot captions and 11 header columns, 207 in
        ' all.
        For Kanten As Integer = 1 To 4
            MyTable.Columns.Add("strKanten" & Kanten.ToString, Type.GetType("System.String"))
            For Gakunen As Integer = 1 To 6
                For Each gaki As Integer In New Integer() {1, 2, 3, 9}
                    MyTable.Columns.Add("strHyoka" & Kanten.ToString & Gakunen.ToString & gaki.ToString, Type.GetType("System.String"))
                    MyTable.Columns.Add("intValue" & Kanten.ToString & Gakunen.ToString & gaki.ToString, Type.GetType("System.String"))
                Next
            Next
        Next

        Dim prmGaku = New Integer() {1, 2, 3, 9}
        Dim row As DataRow = MyTable.NewRow()
        row("strNendo") = cmbNendo.Text
        ' The Gaki captions are read from grid header row 1, columns 2 to 4, so the grid header
        ' must already be filled.
        row("strGaki1") = FpSpread1_Sheet1.Cells(1, 2).Value
        row("strGaki2") = FpSpread1_Sheet1.Cells(1, 3).Value
        row("strGaki3") = FpSpread1_Sheet1.Cells(1, 4).Value

        Dim L_SY_SUBJECT As SY_SUBJECT = DBGlobal.G_SY.L_SY_SUBJECT.FindData(GL.G_SubjectCd)
        row("strTitle") = "【" & L_SY_SUBJECT.SubjectNm & "】"

        Dim prmKanten() As Integer
        If cmbNendo.SelectedValue < 2020 Then
            prmKanten = New Integer() {1, 2, 3, 4}
        Else
            prmKanten = New Integer() {GetKanten(11, 0),
                                   GetKanten(12, 0),
                                   -1,
                                   99}
        End If

        Dim j As Integer = 1
        For Each Kanten As Integer In prmKanten
            If Kanten = -1 Then
                row("strKanten" & j.ToString) = String.Empty
            ElseIf Kanten = 99 Then
                row("strKanten" & j.ToString) = "総合"
            Else
                Dim L_SY_KANTEN As SY_KANTEN = DBGlobal.G_SY.L_SY_KANTEN.FindData(GL.G_SubjectCd, Kanten)
                row("strKanten" & j.ToString) = L_SY_KANTEN.KantenNm
            End If
            For Gakunen As Integer = 1 To 6
                Dim Result As JD_RESULT
                For i As Integer = 1 To 4
                    ' For Gaki 1 to 3 the Gaki must be defined for _MyGakiSei. A returned Gaki of
                    ' -1 skips it, so both of its columns stay DBNull.
                    If prmGaku(i - 1) <> 9 Then
                        Dim L_SY_GAKI As SY_GAKI = DBGlobal.G_SY.L_SY_GAKI.FindData(_MyGakiSei, prmGaku(i - 1))
                        If L_SY_GAKI.Gaki = -1 Then
                            Continue For
                        End If
                    End If
                    ' The -1 slot writes no values, leaving all of its columns DBNull. Its caption
                    ' was already set to empty above.
                    If Kanten <> -1 Then
                        Result = C_ZN.L_ZN_NEN_SEISEKI.GetHyoka(cmbNendo.SelectedValue, Gakunen, prmGaku(i - 1), GL.G_SubjectCd, Kanten)
                        ' strHyoka holds the rate or the letter, depending on rdbHyouka. In rate
                        ' mode, a -1 rate leaves it DBNull rather than an empty string.
                        If rdbHyouka.Checked = False Then
                            If Result.TotatuRitu <> -1 Then
                                row("strHyoka" & j.ToString & Gakunen.ToString & prmGaku(i - 1).ToString) = Result.TotatuRitu
                            End If
                        Else
                            row("strHyoka" & j.ToString & Gakunen.ToString & prmGaku(i - 1).ToString) = Result.Hyoka
                        End If
                        ' intValue gets the rate in both modes, whenever a rate exists.
                        If Result.TotatuRitu <> -1 Then
                            row("intValue" & j.ToString & Gakunen.ToString & prmGaku(i - 1).ToString) = Result.TotatuRitu
                        End If
                    End If
                Next
            Next
            j += 1
        Next
        ' Exactly one row is added, carrying every value for the report.
        MyTable.Rows.Add(row)

        Return MyTable

    End Function

#End Region

#Region "Excel出力処理"

    ''' <summary>
    ''' Asks for a save path and stops silently when the dialog returns an empty or null name.
    ''' Otherwise it writes the workbook and then shows the completion message.
    ''' </summary>
    Private Sub ProcExcel()

        '保存ダイアログを開く
        Dim strExcelName As String = ExcelSaveFileDialog(Me, EXL_TMP_FILE, EXL_SAVE_FILE)
        If String.IsNullOrEmpty(strExcelName) = True Then
            Exit Sub
        End If

        'Excelファイル作成
        MakeExcelFile(strExcelName)

        ShowMessage(Me, メッセージID.Msg_F01)


    End Sub

    ''' <summary>
    ''' Opens the workbook at the chosen path with XlsCreator1, writes the title, year, output date,
    ''' grid headers and results, then names the sheet and closes it with saving.
    ''' </summary>
    Private Sub MakeExcelFile(ByVal strExcelName As String)

        Dim Title As String = "出力日:"
        '****************************************
        ' EXCEL帳票出力処理
        '****************************************
        Dim strOutputDay As String = Title & Now.ToString("yyyy/MM/dd")

        Dim L_SY_SUBJECT As SY_SUBJECT = DBGlobal.G_SY.L_SY_SUBJECT.FindData(GL.G_SubjectCd)
        Dim col As Integer
        Dim gaku As Integer
        Dim gaki As Integer
        Dim Kanten As Integer
        Dim prmGaku = New Integer() {1, 2, 3, 9}
        Dim L_SY_KANTEN As SY_KANTEN
        Dim Result As JD_RESULT
        Dim L_SY_GAKI As SY_GAKI

        Dim prmKanten() As Integer
        If cmbNendo.SelectedValue < 2020 Then
            prmKanten = New Integer() {1, 2, 3, 4}
        Else
            prmKanten = New Integer() {GetKanten(11, 0),
                                   GetKanten(12, 0),
                                   -1,
                                   99}
        End If


        With XlsCreator1
            '印刷するファイルを開く
            .OpenBook(strExcelName, "")

            .Cell("G1").Value = "【" & L_SY_SUBJECT.SubjectNm & "】"
            .Cell("N1").Value = cmbNendo.Text

            .Cell("Z1").Value = strOutputDay
            .Cell("Z1").Attr.HorizontalAlignment = JalvoRia.ExcelCreator.HorizontalAlignment.Right

            ' Grid headers rows 0 and 1 go to Excel rows 3 and 4. Grid column c maps to Excel
            ' column c + 1, because ExlR1C1ToA1 takes 1-based positions.
            .Cell(ExlR1C1ToA1(3, 1)).Value = FpSpread1_Sheet1.Cells(0, 0).Value
            .Cell(ExlR1C1ToA1(4, 1)).Value = FpSpread1_Sheet1.Cells(1, 0).Value
            ' Row 0 holds the Gakunen headings, so only every fourth column starting at 2 is
            ' copied.
            For col = 2 To FpSpread1_Sheet1.ColumnCount - 1 Step 4
                .Cell(ExlR1C1ToA1(3, col + 1)).Value = FpSpread1_Sheet1.Cells(0, col).Value
            Next
            For col = 2 To FpSpread1_Sheet1.ColumnCount - 1
                .Cell(ExlR1C1ToA1(4, col + 1)).Value = FpSpread1_Sheet1.Cells(1, col).Value
            Next

            ' Two blocks are written. From row 5, each slot takes one row with the displayed text
            ' (rate or letter). From row 10, rates are written every sixth row, so the four slots
            ' land on rows 10, 16, 22 and 28.
            Dim row1 As Integer = 5
            Dim row2 As Integer = 10
            For Each Kanten In prmKanten
                ' The column restarts at 3 for each slot, and each Gakunen–Gaki pair takes the
                ' next column, giving columns 3 to 26. For example, Gakunen 2 with Gaki 9 lands at
                ' 3 + 4 + 3 = 10.
                col = 3
                If Kanten = -1 Then
                    .Cell(ExlR1C1ToA1(row1, 1)).Value = String.Empty
                    .Cell(ExlR1C1ToA1(row2, 1)).Value = String.Empty
                ElseIf Kanten = 99 Then
                    .Cell(ExlR1C1ToA1(row1, 1)).Value = "総合"
                    .Cell(ExlR1C1ToA1(row2, 1)).Value = "総合"
                Else
                    L_SY_KANTEN = DBGlobal.G_SY.L_SY_KANTEN.FindData(GL.G_SubjectCd, Kanten)
                    .Cell(ExlR1C1ToA1(row1, 1)).Value = L_SY_KANTEN.KantenNm
                    .Cell(ExlR1C1ToA1(row2, 1)).Value = L_SY_KANTEN.KantenNm
                End If
                For gaku = 1 To 6
                    For Each gaki In prmGaku
                        ' An undefined Gaki still advances col, so later values stay under the
                        ' header columns copied from the grid.
                        If gaki <> 9 Then
                            L_SY_GAKI = DBGlobal.G_SY.L_SY_GAKI.FindData(_MyGakiSei, gaki)
                            If L_SY_GAKI.Gaki = -1 Then
                                col += 1
                                Continue For
                            End If
                        End If

                        ' Unlike the grid and the print data, the -1 slot is not skipped here.
                        ' GetHyoka is called with Kanten -1, and its result is written beside the
                        ' blank caption.
                        Result = C_ZN.L_ZN_NEN_SEISEKI.GetHyoka(cmbNendo.SelectedValue, gaku, gaki, GL.G_SubjectCd, Kanten)
                        If rdbHyouka.Checked = False Then
                            If Result.TotatuRitu <> -1 Then
                                .Cell(ExlR1C1ToA1(row1, col)).Value = Result.TotatuRitu
                            Else
                                .Cell(ExlR1C1ToA1(row1, col)).Value = String.Empty
                            End If
                        Else
                            .Cell(ExlR1C1ToA1(row1, col)).Value = Result.Hyoka
                            ' Font colour is set only for A, B and C. ExlColorChg converts the
                            ' screen colour to the value the cell attribute takes.
                            Select Case Result.Hyoka
                                Case "A"
                                    .Cell(ExlR1C1ToA1(row1, col)).Attr.FontColor = ExlColorChg(Color_評価A)
                                Case "B"
                                    .Cell(ExlR1C1ToA1(row1, col)).Attr.FontColor = ExlColorChg(Color_評価B)
                                Case "C"
                                    .Cell(ExlR1C1ToA1(row1, col)).Attr.FontColor = ExlColorChg(Color_評価C)
                            End Select
                        End If
                        ' The rate block gets the rate in both modes, or an empty string when the
                        ' rate is -1.
                        If Result.TotatuRitu <> -1 Then
                            .Cell(ExlR1C1ToA1(row2, col)).Value = Result.TotatuRitu
                        Else
                            .Cell(ExlR1C1ToA1(row2, col)).Value = String.Empty
                        End If
                        col += 1
                    Next
                Next
                row1 += 1
                row2 += 6
            Next

            .SheetName = "成績推移シート【学年別】"
            'SAVE
            .CloseBook(True)
        End With

    End Sub
#End Region

End Class
