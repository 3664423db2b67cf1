' Shows, prints and exports a comparison of each unit's pre-test (or check) achievement rate with
' its test rate, per viewpoint and for the whole unit, for students of the current class.
' ProcSearch builds the unit list with CreateTangenList and sizes the grid in SpreadInitialize.
' SetKantenName writes header captions and Tag codes, SetTangenName stores unit objects in column
' 0, and SetTotatsuRitu reads those Tags to fill each body cell. Printing and Excel output both
' open F_Where and turn its choices into one flat DataTable through GetPrintData. That table goes
' to an ActiveReports report or to MakeExcelFileGaki/MakeExcelFileNen. GetPrintData reads
' lstKantenCd, which only SetKantenName fills, so a search must have run before either output.
Imports ComDB.clsDBCLRead
Imports ComShare
Imports ComShare.CS
Imports MSG = ComShare.MS.clsMsg.メッセージID
Imports GL = ComShare.GL.clsGlobal
Imports ID41 = ComShare.CS.clsCst.教科コード
Imports ID43 = ComShare.CS.clsCst.単元区分
Imports AR = GrapeCity.ActiveReports
Imports ComClass
Imports ComReport
Imports BD = ComShare.CS.clsCst
Imports FarPoint.Win.Spread

Public Class F_PSoukan

    ''' <summary>
    ''' Row 1 and column 1 address the cell that gets the report title in both Excel routines. It is
    ''' written right after OpenBook, before any sheet is copied.
    ''' </summary>
    Private Enum ExcelCol
        TITLE = 1
    End Enum

    Private Enum ExcelRow
        TITLE = 1
    End Enum

    Public Structure SokanInfo
        Public ArrowString As String
        Public ArrowColor As Color
    End Structure

    Public Structure KantenKey
        Public KantenCd As Integer
        Public TangenKbn As Short
    End Structure

    ''' <summary>
    ''' Units shown in the grid, one per data row in the same order. Rebuilt on every ProcSearch and
    ''' checked for Count = 0 by the print and Excel buttons. It comes from CreateTangenList, so it
    ''' is empty when no unit of the term and subject has a 第１種別 counterpart.
    ''' </summary>
    Private _L_TC_TANGEN As List(Of ComTeacher.TC_TANGEN)
    ''' <summary>
    ''' Two viewpoint codes set in SetKantenName from clsUtil.GetKanten. An entry of -1 leaves that
    ''' three-column block of the screen blank. GetPrintData loops over this same array, so its
    ''' length fixes how many KantenName/PreVal/TestVal/SoukanVal slots get filled.
    ''' </summary>
    Private lstKantenCd As Integer() = Nothing
    ''' <summary>
    ''' Header rows at the top of sprBody. Row 0 holds the group titles. Row 1 (FIXED_ROWS - 2)
    ''' holds viewpoint names and the viewpoint Tag. Row 2 (FIXED_ROWS - 1) holds column captions
    ''' and the column-kind Tag. Data starts at row 3. SetTotatsuRitu reads rows 1 and 2 by literal
    ''' index, so a different value here needs those indexes changed too.
    ''' </summary>
    Private Const FIXED_ROWS As Integer = 3
    ''' <summary>
    ''' Written in place of a rate when a record's Ketsu is 1. The relation columns, on screen and
    ''' in GetPrintData, treat it like "-" and give no arrow.
    ''' </summary>
    Private ReadOnly TXT_KESSEKI As String = "欠"
    ''' <summary>
    ''' Format for the default save name offered in ProcExcel; {0} is the ReportName typed in
    ''' F_Where.
    ''' </summary>
    Private ReadOnly EXL_SAVE_FILE As String = "{0}.xlsx"
    ''' <summary>
    ''' Template name handed to clsUtil.ExcelSaveFileDialog for every sheet type except Nenkan,
    ''' which gets EXL_TMP_FILE_NEN.
    ''' </summary>
    Private ReadOnly EXL_TMP_FILE_GAKI As String = "成績相関シート【Ｐテスト・学期】.xlsx"
    Private ReadOnly EXL_TMP_FILE_NEN As String = "成績相関シート【Ｐテスト・年間】.xlsx"

    Public Structure HiddenRowNo
        Public KeyKantenCd As Short
        Public TangenKbn As Short
    End Structure
    Private HIDDEN_ROW As HiddenRowNo = New HiddenRowNo

    '---------------------------------------------------------------------------------------------
    ' クラス内Private変数
    '---------------------------------------------------------------------------------------------
    Private StyleModel As Object

    '---------------------------------------------------------------------------------------------
    ' フォームの初期化処理(F_CMN010M_Menuから呼ばれます)
    '---------------------------------------------------------------------------------------------
    Public Sub New()

        ' この呼び出しは、Windows フォーム デザイナで必要です。
        InitializeComponent()

        ' InitializeComponent() 呼び出しの後で初期化を追加します。
    End Sub

    '---------------------------------------------------------------------------------------------
    ' 共通クラスデータリロード後処理()
    '---------------------------------------------------------------------------------------------
    Protected Overrides Sub OnPostClassDataReload()
        ' After the class data is reloaded, the student list is refilled from C_CL.L_JD_BASE so it
        ' reflects the reloaded students.
        Me.lstJido.SetListJido(Me.C_CL.L_JD_BASE)
    End Sub

    '---------------------------------------------------------------------------------------------
    ' 自動ﾘｽﾄ選択変更時()
    '---------------------------------------------------------------------------------------------
    Private Sub lstJido_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstJido.SelectedIndexChanged
        '処理時スルー
        If Me._LoadFlag = True Then
            ' Selection changes raised while _LoadFlag is True do not rebuild the grid.
            Exit Sub
        End If
        ' Reason 再表示 redraws the grid for the newly selected student but leaves the active cell
        ' alone, because ProcSearch only moves it for other reasons.
        ProcSearch(画面表示理由.再表示)
    End Sub

    '---------------------------------------------------------------------------------------------
    ' 印刷ボタンクリック()
    '---------------------------------------------------------------------------------------------
    Protected Overrides Sub OnPrintButton()
        ' With no units there is nothing to print, and the F_Where dialog is not even shown.
        ' _L_TC_TANGEN is assigned in ProcSearch, so a search must have run before this button is
        ' used.
        If Me._L_TC_TANGEN.Count = 0 Then
            Exit Sub
        End If
        '印刷処理
        Call ProcPrint()
    End Sub

    '---------------------------------------------------------------------------------------------
    ' Excelボタンクリック()
    '---------------------------------------------------------------------------------------------
    Protected Overrides Sub OnExcelButton()
        ' Same precondition as printing: the Excel path needs at least one unit from the last
        ' search.
        If Me._L_TC_TANGEN.Count = 0 Then
            Exit Sub
        End If
        'Excel処理
        Call ProcExcel()
    End Sub

    '---------------------------------------------------------------------------------------------
    ' 各フォームの初期処理(フォーム基本パラメータの設定後に呼ばれます)
    '---------------------------------------------------------------------------------------------
    Protected Overrides Sub ModuleInitialize()
        ' Fills the student list before the first search, the same way OnPostClassDataReload does
        ' after a reload.
        Me.lstJido.SetListJido(Me.C_CL.L_JD_BASE)
        Me.sprBody.FocusRenderer = New FarPoint.Win.Spread.DefaultFocusIndicatorRenderer(1)
    End Sub


    '---------------------------------------------------------------------------------------------
    ' 検索処理
    '---------------------------------------------------------------------------------------------
    Protected Overrides Sub ProcSearch(ByVal Reason As 画面表示理由, ByVal ParamArray params() As Object)

        ' Layout is suspended while the steps below rewrite row count, spans, borders and values.
        ' It is resumed with a forced layout once they are done.
        Me.sprBody.SuspendLayout()

        '単元マスタの読込み
        Me._L_TC_TANGEN = CreateTangenList(GL.G_Gaki, GL.G_SubjectCd)

        ' Order matters. SpreadInitialize sizes the rows from the unit count just read.
        ' SetKantenName writes the header Tags and lstKantenCd, and SetTangenName stores each unit
        ' in column 0's Tag. SetTotatsuRitu reads both sets of Tags, so moving it earlier leaves
        ' it reading cleared or stale Tags.
        Call Me.SpreadInitialize()
        Call Me.SetKantenName()
        Call Me.SetTangenName()
        Call Me.SetTotatsuRitu()

        Me.sprBody.ResumeLayout(True)

        If Reason <> 画面表示理由.再表示 Then
            ' Row 3 (FIXED_ROWS), column 0 is the first unit name. Only a search for a reason
            ' other than 再表示 puts the cursor there.
            Me.sprBody.CustomSetActiveCell(3, 0)
        End If
        Me.lstJido.Focus()

    End Sub
    '---------------------------------------------------------------------------------------------
    ' 単元マスタの読込み
    '---------------------------------------------------------------------------------------------
    Private Function CreateTangenList(ByVal intGaki As Integer, ByVal intSubjectCd As Integer) As List(Of ComTeacher.TC_TANGEN)

        ' Starts from the unit master rows that C_TCN.L_TC_TANGEN.FindList returns for this term
        ' and subject. The loops below narrow that list and may empty it.
        Dim lstReturn As List(Of ComTeacher.TC_TANGEN) = C_TCN.L_TC_TANGEN.FindList(intGaki, intSubjectCd)

        Dim intLoop As Integer

        ' Walks backwards so RemoveAt does not shift items still to be visited. A unit is kept
        ' only when its TangenKbn text equals 種別.ToID or 面をつける.ToID.
        For intLoop = lstReturn.Count - 1 To 0 Step -1
            If lstReturn(intLoop).TangenKbn.ToString <> ID43.種別.ToID AndAlso lstReturn(intLoop).TangenKbn.ToString <> ID43.面をつける.ToID Then
                lstReturn.RemoveAt(intLoop)
            End If
        Next

        ' A unit's pre-test is the master unit whose code is 第１種別.ToID followed by the unit code
        ' minus its first character. This counts how many kept units have such a counterpart.
        Dim intCount As Integer = 0
        '第1種別の単元が存在するかを数える
        Dim strTangenCd As String
        Dim objTangen As ComTeacher.TC_TANGEN
        Dim objTangen_1 As ComTeacher.TC_TANGEN

        For Each objTangen In lstReturn
            strTangenCd = ID43.第１種別.ToID & objTangen.TangenCd.Substring(1)
            objTangen_1 = C_TCN.L_TC_TANGEN.FindData(intGaki, intSubjectCd, strTangenCd)
            ' With ?. a failed lookup gives Nothing, which IsNullOrEmpty treats as absent, so
            ' missing counterparts are simply not counted.
            If String.IsNullOrEmpty(objTangen_1?.TangenCd) = False Then
                intCount = intCount + 1
            End If
        Next
        ' All or nothing. If no kept unit has a counterpart, the whole list is emptied, which
        ' disables print/Excel here and makes GetPrintData skip the term. If at least one has one,
        ' units without a counterpart stay and show "-" in their pre columns.
        If intCount = 0 Then
            lstReturn.Clear()
        End If
        Return lstReturn
    End Function

    '--------------------------------------------------------------------
    ' 観点名のセット
    '--------------------------------------------------------------------
    Private Sub SetKantenName()
        '規定セルタグクリア
        Me.sprBody_Sheet1.Cells(0, 0, FIXED_ROWS - 1, Me.sprBody_Sheet1.ColumnCount - 1).Tag = Nothing

        ' Row 0 group titles: columns 1–6 cover the two viewpoint blocks of three columns each,
        ' and columns 7–9 cover the whole-unit block.
        Me.sprBody_Sheet1.Cells(0, 1).Value = "観点別到達率"
        Me.sprBody_Sheet1.Cells(0, 1).ColumnSpan = 6
        Me.sprBody_Sheet1.Cells(0, 7).Value = "単元別到達率"
        Me.sprBody_Sheet1.Cells(0, 7).ColumnSpan = 3

        '観点数だけループする(タイトル行分飛ばす）
        Me.lstKantenCd = New Integer(1) {clsUtil.GetKanten(11, 0), clsUtil.GetKanten(12, 0)}
        Dim intCol As Integer = 1

        ' Each viewpoint takes three columns: pre (row 2 Tag 0), test (Tag 1) and relation (Tag
        ' 2), with its code in row 1's Tag. intCol runs 1, 2, 3 for the first code and 4, 5, 6 for
        ' the second. The +1 after the line drawing steps past the relation column.
        For Each intKantenCd As Integer In Me.lstKantenCd

            '観点マスタ
            If intKantenCd <> -1 Then

                ' The viewpoint master is read only for codes other than -1. Its name goes into
                ' row 1 and spans the block's three columns.
                Dim dtKanten As ComSys.SY_KANTEN = ComDB.DBGlobal.G_SY.L_SY_KANTEN.FindData(GL.G_SubjectCd, intKantenCd)

                Me.sprBody_Sheet1.Cells(FIXED_ROWS - 2, intCol).Value = dtKanten.KantenNm
                Me.sprBody_Sheet1.Cells(FIXED_ROWS - 2, intCol).ColumnSpan = 3

                ' 国語 and 算数 caption the first column プレ, every other subject ﾁｪｯｸ. GetPrintData
                ' applies the same rule to PreName, but on each row's own subject.
                If GL.G_SubjectCd.ToString() = ID41.国語.ToID OrElse GL.G_SubjectCd.ToString = ID41.算数.ToID Then
                    Me.sprBody_Sheet1.Cells(FIXED_ROWS - 1, intCol).Value = "プレ"
                Else
                    Me.sprBody_Sheet1.Cells(FIXED_ROWS - 1, intCol).Value = "ﾁｪｯｸ"
                End If
                '規定セルタグ
                Me.sprBody_Sheet1.Cells(FIXED_ROWS - 2, intCol).Tag = intKantenCd
                ' The row 2 Tag picks the Case in SetTotatsuRitu. The row 1 Tag is the code passed
                ' to GetKantenInfo for every body cell of this column.
                Me.sprBody_Sheet1.Cells(FIXED_ROWS - 1, intCol).Tag = 0

                intCol = intCol + 1

                Me.sprBody_Sheet1.Cells(FIXED_ROWS - 1, intCol).Value = "ﾃｽﾄ"
                '規定セルタグ
                Me.sprBody_Sheet1.Cells(FIXED_ROWS - 2, intCol).Tag = intKantenCd
                Me.sprBody_Sheet1.Cells(FIXED_ROWS - 1, intCol).Tag = 1

                intCol = intCol + 1

                Me.sprBody_Sheet1.Cells(FIXED_ROWS - 1, intCol).Value = "相関"
                '規定セルタグ
                Me.sprBody_Sheet1.Cells(FIXED_ROWS - 2, intCol).Tag = intKantenCd
                Me.sprBody_Sheet1.Cells(FIXED_ROWS - 1, intCol).Tag = 2

            Else
                ' A -1 code blanks the block's captions and sets no Tag. Since all header Tags
                ' were cleared first, row 1 stays Nothing here, and SetTotatsuRitu blanks the body
                ' of these three columns.
                Me.sprBody_Sheet1.Cells(FIXED_ROWS - 2, intCol).Value = String.Empty
                Me.sprBody_Sheet1.Cells(FIXED_ROWS - 2, intCol).ColumnSpan = 3
                Me.sprBody_Sheet1.Cells(FIXED_ROWS - 1, intCol).Value = String.Empty
                intCol = intCol + 1
                Me.sprBody_Sheet1.Cells(FIXED_ROWS - 1, intCol).Value = String.Empty
                intCol = intCol + 1
                Me.sprBody_Sheet1.Cells(FIXED_ROWS - 1, intCol).Value = String.Empty
            End If
            ' Draws a black line over the data rows of the block's last column, so consecutive
            ' blocks are visually separated.
            Me.sprBody.CustomCellSetLineOnly(FIXED_ROWS, intCol, Me.sprBody_Sheet1.RowCount - 1, intCol, Color.Black, 1, False, False, True, False)
            intCol = intCol + 1

        Next

        ' The whole-unit block always sits at columns 7–9, whatever the viewpoint loop did. Each
        ' caption sits in row 1 and spans down into row 2. SetTotatsuRitu turns Tag 99 into
        ' intKantenCd, but Cases 3–5 never read that value.
        intCol = 7
        'タグのセット（数値はなんでもいいので書式がおかしくならない数値ならなんでもいい）
        If GL.G_SubjectCd.ToString() = ID41.国語.ToID OrElse GL.G_SubjectCd.ToString = ID41.算数.ToID Then
            Me.sprBody_Sheet1.Cells(FIXED_ROWS - 2, intCol).Value = "プレ"
        Else
            Me.sprBody_Sheet1.Cells(FIXED_ROWS - 2, intCol).Value = "ﾁｪｯｸ"
        End If
        Me.sprBody_Sheet1.Cells(FIXED_ROWS - 2, intCol).RowSpan = 2
        Me.sprBody_Sheet1.Cells(FIXED_ROWS - 2, intCol).Tag = 99
        ' Row 2 Tags 3, 4 and 5 select whole-unit pre, test and relation in SetTotatsuRitu. Tag 5
        ' shares the arrow logic with Tag 2.
        Me.sprBody_Sheet1.Cells(FIXED_ROWS - 1, intCol).Tag = 3
        intCol = intCol + 1

        Me.sprBody_Sheet1.Cells(FIXED_ROWS - 2, intCol).Value = "ﾃｽﾄ"
        Me.sprBody_Sheet1.Cells(FIXED_ROWS - 2, intCol).RowSpan = 2
        Me.sprBody_Sheet1.Cells(FIXED_ROWS - 2, intCol).Tag = 99
        Me.sprBody_Sheet1.Cells(FIXED_ROWS - 1, intCol).Tag = 4
        intCol = intCol + 1

        Me.sprBody_Sheet1.Cells(FIXED_ROWS - 2, intCol).Value = "相関"
        Me.sprBody_Sheet1.Cells(FIXED_ROWS - 2, intCol).RowSpan = 2
        Me.sprBody_Sheet1.Cells(FIXED_ROWS - 2, intCol).Tag = 99
        Me.sprBody_Sheet1.Cells(FIXED_ROWS - 1, intCol).Tag = 5

        Me.sprBody.CustomCellSetLineOnly(FIXED_ROWS, intCol, Me.sprBody_Sheet1.RowCount - 1, intCol, Color.Black, 1, False, False, True, False)


    End Sub

    '--------------------------------------------------------------------
    ' 単元名のセット
    '--------------------------------------------------------------------
    Private Sub SetTangenName()

        ' Data rows start at FIXED_ROWS and follow _L_TC_TANGEN in order. SpreadInitialize already
        ' set RowCount to unit count plus FIXED_ROWS, so every data row gets exactly one unit.
        Dim intRow As Integer = FIXED_ROWS
        Dim objTangen As ComTeacher.TC_TANGEN

        For Each objTangen In Me._L_TC_TANGEN

            ' The unit object itself goes into column 0's Tag, so SetTotatsuRitu can take its
            ' TangenCd without another master lookup.
            Me.sprBody_Sheet1.Cells(intRow, 0).Value = objTangen.TangenNm
            '規定セルタグ
            Me.sprBody_Sheet1.Cells(intRow, 0).Tag = objTangen
            intRow = intRow + 1

        Next

        ' After the loop, intRow - 1 is the last data row, and it gets a line across all columns.
        ' With no units this is row FIXED_ROWS - 1, the last header row.
        Me.sprBody.CustomCellSetLineOnly(intRow - 1, 0, intRow - 1, Me.sprBody_Sheet1.ColumnCount - 1, Color.Black, 1, False, False, False, True)

    End Sub

    '--------------------------------------------------------------------
    ' 児童ごとの単元の達成率のセット
    '--------------------------------------------------------------------
    Private Sub SetTotatsuRitu()

        Dim intRow As Integer
        Dim intCol As Integer
        Dim objTangen As ComTeacher.TC_TANGEN
        Dim intKantenCd As Integer
        Dim strTangenCd As String
        Dim objTangen_Pre As ComTeacher.TC_TANGEN
        ' Fills each body cell from the Tags left by SetKantenName (rows 1 and 2) and
        ' SetTangenName (column 0). Values come from C_CL.L_JD_TANGEN_KANTEN for the student
        ' selected in lstJido and for GL.G_Gaki and GL.G_SubjectCd. Columns are visited left to
        ' right, which the relation cases depend on.
        For intRow = FIXED_ROWS To Me.sprBody_Sheet1.RowCount - 1

            objTangen = DirectCast(Me.sprBody_Sheet1.Cells(intRow, 0).Tag, ComTeacher.TC_TANGEN)

            For intCol = 1 To Me.sprBody_Sheet1.ColumnCount - 1

                ' A Nothing Tag in row 1 marks a blank viewpoint block (code -1), so the cell is
                ' emptied instead of looked up.
                If Me.sprBody_Sheet1.Cells(1, intCol).Tag = Nothing Then
                    Me.sprBody_Sheet1.Cells(intRow, intCol).Value = String.Empty
                Else
                    intKantenCd = CInt(Me.sprBody_Sheet1.Cells(1, intCol).Tag)

                    Select Case Me.sprBody_Sheet1.Cells(2, intCol).Tag

                        ' Per-viewpoint pre value, read from the 第１種別 counterpart code. A missing
                        ' counterpart gives "-", and so does a missing viewpoint record
                        ' (ExistKanten False). Ketsu = 1 gives 欠; otherwise the rate goes through
                        ' clsUtil.gfncEmptyCnvInt.
                        Case 0

                            '単元コードに対応したプレテストは第一種別のものになる
                            strTangenCd = ID43.第１種別.ToID & objTangen.TangenCd.Substring(1)
                            objTangen_Pre = C_TCN.L_TC_TANGEN.FindData(GL.G_Gaki, GL.G_SubjectCd, strTangenCd)
                            If String.IsNullOrEmpty(objTangen_Pre?.TangenCd) Then
                                '単元コードが対応しない場合
                                Me.sprBody_Sheet1.Cells(intRow, intCol).Value = "-"
                            Else
                                With Me.C_CL.L_JD_TANGEN_KANTEN.GetKantenInfo(Me.C_CL, Me.lstJido.SelectedValue, GL.G_Gaki, GL.G_SubjectCd, strTangenCd, intKantenCd)
                                    If .ExistKanten = True Then
                                        If .Ketsu = 1 Then
                                            Me.sprBody_Sheet1.Cells(intRow, intCol).Value = TXT_KESSEKI
                                        Else
                                            Me.sprBody_Sheet1.Cells(intRow, intCol).Value = clsUtil.gfncEmptyCnvInt(.BaseTotatuRitu)
                                        End If
                                    Else
                                        Me.sprBody_Sheet1.Cells(intRow, intCol).Value = "-"
                                    End If
                                End With
                            End If
                        ' Per-viewpoint test value, read from the unit's own code, so no
                        ' counterpart check is needed. Otherwise the rules match Case 0.
                        Case 1

                            With Me.C_CL.L_JD_TANGEN_KANTEN.GetKantenInfo(Me.C_CL, Me.lstJido.SelectedValue, GL.G_Gaki, GL.G_SubjectCd, objTangen.TangenCd, intKantenCd)
                                If .ExistKanten = True Then
                                    If .Ketsu = 1 Then
                                        Me.sprBody_Sheet1.Cells(intRow, intCol).Value = TXT_KESSEKI
                                    Else
                                        Me.sprBody_Sheet1.Cells(intRow, intCol).Value = clsUtil.gfncEmptyCnvInt(.BaseTotatuRitu)
                                    End If
                                Else
                                    Me.sprBody_Sheet1.Cells(intRow, intCol).Value = "-"
                                End If
                            End With
                        ' Relation compares the pre and test cells two and one columns to the
                        ' left, already filled in this row. Any empty, "-" or 欠 side gives "-" in
                        ' Color_評価C. Example: pre 70, test 85 gives ↑ in Color_評価A; 85 and 85 give
                        ' → in Color_評価B; 90 and 85 give ↓ in Color_評価C.
                        Case 2, 5

                            Dim strPreValue As String = Me.sprBody_Sheet1.Cells(intRow, intCol - 2).Text
                            Dim strTestValue As String = Me.sprBody_Sheet1.Cells(intRow, intCol - 1).Text

                            If String.IsNullOrEmpty(strPreValue) = False AndAlso strPreValue <> "-" AndAlso strPreValue <> TXT_KESSEKI AndAlso _
                                String.IsNullOrEmpty(strTestValue) = False AndAlso strTestValue <> "-" AndAlso strTestValue <> TXT_KESSEKI Then

                                If CInt(strPreValue) = CInt(strTestValue) Then
                                    Me.sprBody_Sheet1.Cells(intRow, intCol).Value = "→"
                                    Me.sprBody_Sheet1.Cells(intRow, intCol).ForeColor = BD.Color_評価B
                                ElseIf (CInt(strPreValue) > CInt(strTestValue)) Then
                                    Me.sprBody_Sheet1.Cells(intRow, intCol).Value = "↓"
                                    Me.sprBody_Sheet1.Cells(intRow, intCol).ForeColor = BD.Color_評価C
                                Else
                                    Me.sprBody_Sheet1.Cells(intRow, intCol).Value = "↑"
                                    Me.sprBody_Sheet1.Cells(intRow, intCol).ForeColor = BD.Color_評価A
                                End If
                            Else
                                Me.sprBody_Sheet1.Cells(intRow, intCol).Value = "-"
                                Me.sprBody_Sheet1.Cells(intRow, intCol).ForeColor = BD.Color_評価C
                            End If
                            Me.sprBody_Sheet1.Cells(intRow, intCol).HorizontalAlignment = CellHorizontalAlignment.Center

                        ' Whole-unit pre via GetTangenInfo on the counterpart code. There is no
                        ' ExistKanten check here, so only a missing counterpart gives "-".
                        Case 3
                            strTangenCd = ID43.第１種別.ToID & objTangen.TangenCd.Substring(1)
                            objTangen_Pre = C_TCN.L_TC_TANGEN.FindData(GL.G_Gaki, GL.G_SubjectCd, strTangenCd)

                            If String.IsNullOrEmpty(objTangen_Pre?.TangenCd) Then
                                Me.sprBody_Sheet1.Cells(intRow, intCol).Value = "-"
                            Else
                                With Me.C_CL.L_JD_TANGEN_KANTEN.GetTangenInfo(Me.C_CL, Me.lstJido.SelectedValue, GL.G_Gaki, GL.G_SubjectCd, strTangenCd)
                                    If .Ketsu = 1 Then
                                        Me.sprBody_Sheet1.Cells(intRow, intCol).Value = TXT_KESSEKI
                                    Else
                                        Me.sprBody_Sheet1.Cells(intRow, intCol).Value = clsUtil.gfncEmptyCnvInt(.BaseTotatuRitu)
                                    End If
                                End With
                            End If
                        ' Whole-unit test via GetTangenInfo on the unit's own code. 欠 is used when
                        ' Ketsu is 1, otherwise the rate.
                        Case 4
                            With Me.C_CL.L_JD_TANGEN_KANTEN.GetTangenInfo(Me.C_CL, Me.lstJido.SelectedValue, GL.G_Gaki, GL.G_SubjectCd, objTangen.TangenCd)
                                If .Ketsu = 1 Then
                                    Me.sprBody_Sheet1.Cells(intRow, intCol).Value = TXT_KESSEKI
                                Else
                                    Me.sprBody_Sheet1.Cells(intRow, intCol).Value = clsUtil.gfncEmptyCnvInt(.BaseTotatuRitu)
                                End If
                            End With
                    End Select
                End If
            Next
        Next
    End Sub

    '---------------------------------------------------------------------------------------------
    '印刷可能か？
    '---------------------------------------------------------------------------------------------
    Private Function CheckPrintEnable(ByVal objFrm As F_Where, ByVal blnMessage As Boolean) As Boolean
        '教科分ループ
        Dim arrSubject() As Integer
        ' Only these four subjects are checked, in this order, and only against GL.G_Gaki. The
        ' first one ticked in objFrm.Item whose CreateTangenList result is non-empty makes output
        ' possible.
        With New Integer() {CInt(ID41.国語.ToID), CInt(ID41.書写.ToID), CInt(ID41.算数.ToID), CInt(ID41.図工.ToID)}
            arrSubject = .ToArray()
        End With

        Dim intSubject As Integer
        Dim lstTangen As List(Of ComTeacher.TC_TANGEN)
        For Each intSubject In arrSubject
            If objFrm.Item(intSubject) = True Then
                lstTangen = Me.CreateTangenList(GL.G_Gaki, intSubject)
                If lstTangen.Count > 0 Then
                    Return True
                End If
            End If
        Next

        ' Reached only when no ticked subject has units. blnMessage decides whether the user is
        ' told with 印刷できるデータがありません.
        If blnMessage Then
            'データがない場合はメッセージを出す
            MS.ShowMessage(Me, MSG.印刷できるデータがありません)
        End If

        Return False
    End Function

    '---------------------------------------------------------------------------------------------
    ' スプレッド初期化処理
    '---------------------------------------------------------------------------------------------
    Private Sub SpreadInitialize()

        ' One row per unit plus the header rows. The 10 columns are column 0 for unit names, 1–6
        ' for two viewpoint blocks of pre/test/relation, and 7–9 for the whole unit. With no
        ' units, the sheet has only the three header rows.
        sprBody_Sheet1.RowCount = Me._L_TC_TANGEN.Count + FIXED_ROWS
        sprBody_Sheet1.ColumnCount = 10

        'ロック形式

        Me.sprBody_Sheet1.FrozenRowCount = FIXED_ROWS

        '規定セル書式
        Me.sprBody.CustomCellSetText(0, 0, FIXED_ROWS - 1, Me.sprBody_Sheet1.ColumnCount - 1, CellHorizontalAlignment.Center, CellVerticalAlignment.Center, _
                                      0, False, False, "ＭＳ ゴシック", 9, FontStyle.Regular, ImeMode.Disable, True, False)
        ' Three formats: the header area is centred, column 0 of the data rows is left and top
        ' aligned, and all value cells are right aligned and vertically centred.
        Me.sprBody.CustomCellSetText(FIXED_ROWS, 0, Me.sprBody_Sheet1.RowCount - 1, 0, CellHorizontalAlignment.Left, CellVerticalAlignment.Top, _
                                      0, False, True, "ＭＳ ゴシック", 9, FontStyle.Regular, ImeMode.Disable, True, False)
        Me.sprBody.CustomCellSetText(FIXED_ROWS, 1, Me.sprBody_Sheet1.RowCount - 1, Me.sprBody_Sheet1.ColumnCount - 1, CellHorizontalAlignment.Right, CellVerticalAlignment.Center, _
                                      0, False, False, "ＭＳ ゴシック", 9, FontStyle.Regular, ImeMode.Disable, True, False)

        Me.sprBody_Sheet1.Columns(0).Width = 251
        Me.sprBody_Sheet1.Columns(1, sprBody_Sheet1.ColumnCount - 1).Width = 42
        Me.sprBody_Sheet1.Rows(0, 2).Height = 26
        ' With no units, the range FIXED_ROWS..RowCount - 1 would run backwards, so data-row
        ' heights are set only when data rows exist.
        If Me.sprBody_Sheet1.RowCount > FIXED_ROWS Then
            Me.sprBody_Sheet1.Rows(FIXED_ROWS, sprBody_Sheet1.RowCount - 1).Height = 28
        End If

        Me.sprBody_Sheet1.Cells(0, 0).Value = "単元名"
        ' The 単元名 caption spans all three header rows, which is why SetKantenName starts its
        ' columns at 1.
        Me.sprBody_Sheet1.Cells(0, 0).RowSpan = FIXED_ROWS
        Me.sprBody_Sheet1.Cells(0, 0, FIXED_ROWS - 1, Me.sprBody_Sheet1.ColumnCount - 1).BackColor = BD.Color_強調タイトルベース


        ' A full black grid is drawn first, then heavier separators under the header area and
        ' beside column 0.
        Me.sprBody.CustomCellSetLine(0, 0, sprBody_Sheet1.RowCount - 1, sprBody_Sheet1.ColumnCount - 1, Color.Black, 1, False, False, False, False)
        Me.sprBody.CustomCellSetLineOnly(0, 0, FIXED_ROWS - 1, Me.sprBody_Sheet1.ColumnCount - 1, Color.Black, 1, False, False, True, True)
        Me.sprBody.CustomCellSetLineOnly(FIXED_ROWS, 0, Me.sprBody_Sheet1.RowCount - 1, 0, Color.Black, 1, False, False, True, False)

    End Sub

    '---------------------------------------------------------------------------------------------
    ' 印刷処理
    '---------------------------------------------------------------------------------------------
    Private Sub ProcPrint()

        Using objFrm As New F_Where

            objFrm.C_TCN = Me.C_TCN
            objFrm.C_CL = Me.C_CL
            objFrm.JidoId = Me.lstJido.SelectedValue
            objFrm.Gaki = Me.cmbGaki.SelectedValue

            ' Cancelling ends here, and the Using block disposes the dialog either way.
            If objFrm.ShowDialog = Windows.Forms.DialogResult.Cancel Then
                Exit Sub
            End If

            '教科選択チェック
            If objFrm.SheetType = F_Where.PrintSheetType.AllSubject AndAlso _
                CheckPrintEnable(objFrm, True) = False Then
                ' For the all-subject sheet, CheckPrintEnable stops printing with a message when
                ' no ticked subject has units this term.
                Exit Sub
            End If

            'レポートオブジェクト
            Dim rptReport As Object = Nothing
            Dim rep As AR.SectionReport
            ' The report layout follows the sheet type. AllSubject uses R_PSoukanA,
            ' SelectedSubject uses R_PSoukanB, and any other type uses R_PSoukanC.
            Select Case objFrm.SheetType
                Case F_Where.PrintSheetType.AllSubject
                    rptReport = New R_PSoukanA
                    rep = CType(rptReport, AR.SectionReport)
                Case F_Where.PrintSheetType.SelectedSubject
                    rptReport = New R_PSoukanB
                    rep = CType(rptReport, AR.SectionReport)
                Case Else
                    rptReport = New R_PSoukanC
                    rep = CType(rptReport, AR.SectionReport)
            End Select

            ' The report is held as Object, so DataSource and Dispose are resolved late. The
            ' Finally disposes it even if building the data or showing the viewer throws.
            Try
                Using dtPrint As DataTable = Me.GetPrintData(objFrm)
                    ' The DataTable lives only inside this Using, so it is disposed after the
                    ' viewer's ShowDialog returns.
                    rptReport.DataSource = dtPrint
                    Using objViewer As New ComReport.ComViewer
                        objViewer.Title = Me.Title & Me.SubTitle
                        objViewer.Report = rptReport
                        objViewer.ShowDialog()
                    End Using
                End Using
            Finally
                If Not rptReport Is Nothing Then
                    rptReport.Dispose()
                    rptReport = Nothing
                End If
            End Try
        End Using

    End Sub

    '---------------------------------------------------------------------------------------------
    ' 印刷データの取得
    '---------------------------------------------------------------------------------------------
    Private Function GetPrintData(ByVal objFrm As F_Where) As DataTable

        Dim objJidoBase As ComClass.JD_BASE
        Dim objCLInfo As ComClass.CL_INFO = Me.C_CL.L_CL_INFO.FindData(Me.cmbClass.SelectedValue)
        Dim intSubjectCd As Integer
        Dim objFncInfo As ComTeacher.TC_FNC = ComDB.DBGlobal.G_TC.L_TC_FNC.FindData(GL.G_TeacherId, GL.G_Nen)

        'DataTableの作成
        Dim dtReturn As DataTable
        ' Builds one string-typed row per student, subject, term and unit. MakeExcelFileGaki and
        ' MakeExcelFileNen read these columns by name.
        dtReturn = New DataTable
        dtReturn.Columns.Add("ReportName", Type.GetType("System.String"))
        dtReturn.Columns.Add("JidoId", Type.GetType("System.String"))
        dtReturn.Columns.Add("Syuseki", Type.GetType("System.String"))
        dtReturn.Columns.Add("SeitoName", Type.GetType("System.String"))
        dtReturn.Columns.Add("SeitoNameB", Type.GetType("System.String"))
        dtReturn.Columns.Add("SeitoNameEx", Type.GetType("System.String"))
        dtReturn.Columns.Add("NenKumi", Type.GetType("System.String"))

        dtReturn.Columns.Add("Subject", Type.GetType("System.String"))
        dtReturn.Columns.Add("SubjectName", Type.GetType("System.String"))
        dtReturn.Columns.Add("TangenName", Type.GetType("System.String"))
        dtReturn.Columns.Add("Gakki", Type.GetType("System.String"))
        dtReturn.Columns.Add("GakkiName", Type.GetType("System.String"))
        dtReturn.Columns.Add("PreName", Type.GetType("System.String"))
        ' There are four viewpoint slots, but the loop below fills one slot per entry of
        ' lstKantenCd, leaving the rest DBNull. Slot 0 holds the whole-unit values.
        dtReturn.Columns.Add("KantenName1", Type.GetType("System.String"))
        dtReturn.Columns.Add("KantenName2", Type.GetType("System.String"))
        dtReturn.Columns.Add("KantenName3", Type.GetType("System.String"))
        dtReturn.Columns.Add("KantenName4", Type.GetType("System.String"))
        dtReturn.Columns.Add("PreVal1", Type.GetType("System.String"))
        dtReturn.Columns.Add("TestVal1", Type.GetType("System.String"))
        dtReturn.Columns.Add("SoukanVal1", Type.GetType("System.String"))
        dtReturn.Columns.Add("PreVal2", Type.GetType("System.String"))
        dtReturn.Columns.Add("TestVal2", Type.GetType("System.String"))
        dtReturn.Columns.Add("SoukanVal2", Type.GetType("System.String"))
        dtReturn.Columns.Add("PreVal3", Type.GetType("System.String"))
        dtReturn.Columns.Add("TestVal3", Type.GetType("System.String"))
        dtReturn.Columns.Add("SoukanVal3", Type.GetType("System.String"))
        dtReturn.Columns.Add("PreVal4", Type.GetType("System.String"))
        dtReturn.Columns.Add("TestVal4", Type.GetType("System.String"))
        dtReturn.Columns.Add("SoukanVal4", Type.GetType("System.String"))
        dtReturn.Columns.Add("PreVal0", Type.GetType("System.String"))
        dtReturn.Columns.Add("TestVal0", Type.GetType("System.String"))
        dtReturn.Columns.Add("SoukanVal0", Type.GetType("System.String"))
        dtReturn.Columns.Add("OutputDate", Type.GetType("System.String"))

        '改頁キー
        dtReturn.Columns.Add("BreakKey", Type.GetType("System.String"))

        Dim dtRow As DataRow
        '観点分ループ
        Dim intLoop As Integer
        Dim objTangen As ComTeacher.TC_TANGEN
        Dim strTangenCd As String
        Dim objTangen_Pre As ComTeacher.TC_TANGEN
        Dim intTotatsu_Pre As Integer
        Dim intTotatsu_Test As Integer
        Dim objSubject As ComSys.SY_SUBJECT
        Dim lstTangen As List(Of ComTeacher.TC_TANGEN)
        Dim objGaki As ComSys.SY_GAKI
        Dim intKantenCd As Integer

        '教科コード（プレ、テスト有）
        Dim intArrSubjectP() As Integer
        ' Subjects that have pre/check and test pairs, visited in this order. Rows therefore come
        ' out grouped by student, then subject in this order, then term, then unit, and the Excel
        ' routines depend on that grouping.
        With New Integer() {CInt(ID41.国語.ToID), CInt(ID41.算数.ToID), CInt(ID41.書写.ToID), CInt(ID41.図工.ToID), CInt(ID41.家庭科.ToID)}
            intArrSubjectP = .ToArray()
        End With

        ' Students follow C_CL.L_JD_BASE.LIST order. Either only the one selected in lstJido is
        ' kept, or those whose MeiboNo lies between MinMeiboNo and MaxMeiboNo inclusive.
        For Each objJidoBase In Me.C_CL.L_JD_BASE.LIST
            '教科ごとに与えられた条件分繰り返し
            If objFrm.SelectedJidoOnly Then
                '選択されている児童のみ
                If objJidoBase.JidoId <> Me.lstJido.SelectedValue Then
                    Continue For
                End If
            Else
                '記入可能な児童のみ
                If objJidoBase.MeiboNo < objFrm.MinMeiboNo OrElse _
                    objJidoBase.MeiboNo > objFrm.MaxMeiboNo Then
                    '対象でない児童は飛ばす
                    Continue For
                End If
            End If

            ' A student with TenFlg = 1 produces no rows at all.
            If objJidoBase.TenFlg <> 1 Then

                For Each intSubjectCd In intArrSubjectP

                    ' Non-AllSubject sheets keep only GL.G_SubjectCd. AllSubject keeps the
                    ' subjects ticked in objFrm.Item.
                    If objFrm.SheetType <> F_Where.PrintSheetType.AllSubject Then
                        If intSubjectCd <> GL.G_SubjectCd Then
                            Continue For
                        End If
                    Else
                        If Not objFrm.Item(intSubjectCd) Then
                            Continue For
                        End If
                    End If

                    objSubject = ComDB.DBGlobal.G_SY.L_SY_SUBJECT.FindData(intSubjectCd)

                    ' Terms come from L_SY_GAKI for D_TC_INFO.Gakisei. Every sheet type except
                    ' Nenkan keeps only GL.G_Gaki, while Nenkan emits every listed term in list
                    ' order.
                    For Each objGaki In ComDB.DBGlobal.G_SY.L_SY_GAKI.FindList(ComDB.DBGlobal.G_TC.D_TC_INFO.Gakisei)

                        '年間指定でない場合
                        If objFrm.SheetType <> F_Where.PrintSheetType.Nenkan Then
                            '一学期指定の場合
                            If GL.G_Gaki <> objGaki.Gaki Then
                                Continue For
                            End If
                        End If

                        '全学期指定で、指定の学期にテストがない場合は、スルー
                        lstTangen = Me.CreateTangenList(objGaki.Gaki, intSubjectCd)
                        ' Because of CreateTangenList's all-or-nothing rule, a term where no unit
                        ' has a 第１種別 counterpart adds no rows.
                        If lstTangen.Count = 0 Then
                            Continue For
                        End If

                        For Each objTangen In lstTangen

                            '単元区分のみ印刷する！
                            If objTangen.TangenKbn.ToString() <> ID43.種別.ToID AndAlso objTangen.TangenKbn.ToString() <> ID43.面をつける.ToID Then
                                Continue For
                            End If

                            dtRow = dtReturn.NewRow

                            'データ追加
                            dtRow.Item("OutputDate") = "出力日:" & Now.ToString("yyyy/MM/dd")

                            ' Nenkan appends the subject name and 年間 to ReportName; other types
                            ' append the term name. The Excel routines use row 0's value as the
                            ' title.
                            If objFrm.SheetType = F_Where.PrintSheetType.Nenkan Then
                                dtRow.Item("ReportName") = objFrm.ReportName & "(" & objSubject.SubjectNm & "/年間)"
                            Else
                                dtRow.Item("ReportName") = objFrm.ReportName & "(" & objGaki.NmGaki & ")"
                            End If
                            dtRow.Item("NenKumi") = String.Format("{0} 年 {1} 組", GL.G_Nen.ToString, objJidoBase.Kumi)

                            dtRow.Item("JidoId") = objJidoBase.JidoId
                            dtRow.Item("Syuseki") = objJidoBase.SyusekiNo
                            dtRow.Item("SeitoName") = String.Format("{0} 年 {1} 組 {2} 番 {3}", GL.G_Nen.ToString, objJidoBase.Kumi, objJidoBase.SyusekiNo.ToString, objJidoBase.Name)
                            dtRow.Item("SeitoNameB") = String.Format("{0} 番 {1}", objJidoBase.SyusekiNo.ToString, objJidoBase.Name)
                            ' SeitoNameEx, the MeiboNo followed directly by the name, later
                            ' becomes the Excel sheet name. SeitoName and SeitoNameB are the long
                            ' and short student headings.
                            dtRow.Item("SeitoNameEx") = objJidoBase.MeiboNo.ToString & objJidoBase.Name

                            dtRow.Item("Subject") = objSubject.SubjectCd
                            dtRow.Item("SubjectName") = objSubject.SubjectNm
                            dtRow.Item("TangenName") = objTangen.TangenNm
                            dtRow.Item("Gakki") = objGaki.Gaki
                            dtRow.Item("GakkiName") = objGaki.NmGaki

                            ' Same プレ/ﾁｪｯｸ rule as on screen, but applied to this row's subject
                            ' instead of GL.G_SubjectCd.
                            If intSubjectCd.ToString() = ID41.国語.ToID OrElse intSubjectCd.ToString = ID41.算数.ToID Then
                                dtRow.Item("PreName") = "プレ"
                            Else
                                dtRow.Item("PreName") = "ﾁｪｯｸ"
                            End If

                            '単元コードに対応したプレテストは第一種別のものになる
                            strTangenCd = ID43.第１種別.ToID & objTangen.TangenCd.Substring(1)
                            ' The counterpart is looked up once per unit and term, then reused for
                            ' every viewpoint and for the whole-unit values.
                            objTangen_Pre = C_TCN.L_TC_TANGEN.FindData(objGaki.Gaki, intSubjectCd, strTangenCd)
                            intLoop = 1
                            ' intLoop numbers the slots 1, 2 in lstKantenCd order, so slot n
                            ' matches the n-th viewpoint block on screen. The -1 values mean no
                            ' numeric rate; they survive when the counterpart or record is missing
                            ' or the entry is 欠.
                            For Each intKantenCd In Me.lstKantenCd

                                ' The viewpoint name is read for this row's subject using the code
                                ' chosen by SetKantenName.
                                dtRow("KantenName" & intLoop.ToString) = ComDB.DBGlobal.G_SY.L_SY_KANTEN.FindData(intSubjectCd, intKantenCd).KantenNm
                                intTotatsu_Pre = -1
                                intTotatsu_Test = -1
                                If String.IsNullOrEmpty(objTangen_Pre?.TangenCd) Then
                                    '単元コードが対応しない場合
                                    dtRow("PreVal" & intLoop.ToString) = "-"
                                Else
                                    With Me.C_CL.L_JD_TANGEN_KANTEN.GetKantenInfo(Me.C_CL, objJidoBase.JidoId, objGaki.Gaki, intSubjectCd, strTangenCd, intKantenCd)
                                        If .ExistKanten() = True Then
                                            If .Ketsu = 1 Then
                                                dtRow("PreVal" & intLoop.ToString) = TXT_KESSEKI
                                            Else
                                                dtRow("PreVal" & intLoop.ToString) = clsUtil.gfncEmptyCnvInt(.BaseTotatuRitu)
                                                intTotatsu_Pre = .BaseTotatuRitu
                                            End If
                                        Else
                                            dtRow("PreVal" & intLoop.ToString) = "-"
                                        End If
                                    End With
                                End If

                                With Me.C_CL.L_JD_TANGEN_KANTEN.GetKantenInfo(Me.C_CL, objJidoBase.JidoId, objGaki.Gaki, intSubjectCd, objTangen.TangenCd, intKantenCd)
                                    If .ExistKanten = True Then
                                        If .Ketsu = 1 Then
                                            dtRow("TestVal" & intLoop.ToString) = TXT_KESSEKI
                                        Else
                                            dtRow("TestVal" & intLoop.ToString) = clsUtil.gfncEmptyCnvInt(.BaseTotatuRitu)
                                            intTotatsu_Test = .BaseTotatuRitu
                                        End If
                                    Else
                                        dtRow("TestVal" & intLoop.ToString) = "-"
                                    End If
                                End With
                                ' An arrow is written only when both sides hold numbers. For
                                ' example, pre 60 and test 75 give ↑, 75 and 75 give →, 80 and 75
                                ' give ↓; otherwise the value is "-". No colour is stored here;
                                ' the Excel routines apply GetSokanForeColor.
                                If (intTotatsu_Pre <> -1 AndAlso intTotatsu_Test <> -1) Then
                                    If intTotatsu_Pre < intTotatsu_Test Then
                                        dtRow("SoukanVal" & intLoop.ToString) = "↑"
                                    ElseIf intTotatsu_Pre = intTotatsu_Test Then
                                        dtRow("SoukanVal" & intLoop.ToString) = "→"
                                    Else
                                        dtRow("SoukanVal" & intLoop.ToString) = "↓"
                                    End If
                                Else
                                    dtRow("SoukanVal" & intLoop.ToString) = "-"
                                End If

                                intLoop += 1
                            Next
                            ' The sentinels are reset before the whole-unit pair so values from
                            ' the last viewpoint cannot carry over. Unit-level records come from
                            ' GetTangenInfo without an ExistKanten check.
                            intTotatsu_Pre = -1
                            intTotatsu_Test = -1
                            If String.IsNullOrEmpty(objTangen_Pre?.TangenCd) Then
                                dtRow("PreVal0") = "-"
                            Else
                                With Me.C_CL.L_JD_TANGEN_KANTEN.GetTangenInfo(Me.C_CL, objJidoBase.JidoId, objGaki.Gaki, intSubjectCd, strTangenCd)
                                    If .Ketsu = 1 Then
                                        dtRow("PreVal0") = TXT_KESSEKI
                                    Else
                                        dtRow("PreVal0") = clsUtil.gfncEmptyCnvInt(.BaseTotatuRitu)
                                        intTotatsu_Pre = .BaseTotatuRitu
                                    End If
                                End With
                            End If
                            With Me.C_CL.L_JD_TANGEN_KANTEN.GetTangenInfo(Me.C_CL, objJidoBase.JidoId, objGaki.Gaki, intSubjectCd, objTangen.TangenCd)
                                If .Ketsu = 1 Then
                                    dtRow("TestVal0") = TXT_KESSEKI
                                Else
                                    dtRow("TestVal0") = clsUtil.gfncEmptyCnvInt(.BaseTotatuRitu)
                                    intTotatsu_Test = .BaseTotatuRitu
                                End If
                            End With

                            ' Same comparison as for the viewpoints, written to slot 0.
                            If intTotatsu_Pre <> -1 AndAlso intTotatsu_Test <> -1 Then
                                If intTotatsu_Pre < intTotatsu_Test Then
                                    dtRow("SoukanVal0") = "↑"
                                ElseIf intTotatsu_Pre = intTotatsu_Test Then
                                    dtRow("SoukanVal0") = "→"
                                Else
                                    dtRow("SoukanVal0") = "↓"
                                End If
                            Else
                                dtRow("SoukanVal0") = "-"
                            End If
                            '追加
                            Call dtReturn.Rows.Add(dtRow)

                        Next

                    Next

                Next

            End If
        Next
        ' The table can be empty when no student or unit matched. Both Excel routines then return
        ' before opening the workbook.
        Return dtReturn
    End Function

    '---------------------------------------------------------------------------------------------
    ' Excel処理
    '---------------------------------------------------------------------------------------------
    Private Sub ProcExcel()

        Using objFrm As New F_Where

            objFrm.C_TCN = Me.C_TCN
            objFrm.C_CL = Me.C_CL
            objFrm.JidoId = Me.lstJido.SelectedValue
            objFrm.Gaki = Me.cmbGaki.SelectedValue
            ' PrintMode is set to False before the dialog is shown; the print path does not set
            ' it.
            objFrm.PrintMode = False

            If objFrm.ShowDialog = Windows.Forms.DialogResult.Cancel Then
                Exit Sub
            End If

            '教科選択チェック
            If objFrm.SheetType = F_Where.PrintSheetType.AllSubject AndAlso _
                CheckPrintEnable(objFrm, True) = False Then
                Exit Sub
            End If

            Dim strOrgExcelName As String = String.Empty
            Dim strExcelName As String
            ' Nenkan uses the 年間 template and every other type the 学期 one. The default file name
            ' is the dialog's ReportName plus .xlsx.
            If objFrm.SheetType = F_Where.PrintSheetType.Nenkan Then
                strOrgExcelName = EXL_TMP_FILE_NEN
            Else
                strOrgExcelName = EXL_TMP_FILE_GAKI
            End If

            strExcelName = clsUtil.ExcelSaveFileDialog(Me, strOrgExcelName, String.Format(EXL_SAVE_FILE, objFrm.ReportName))
            ' An empty name from clsUtil.ExcelSaveFileDialog is treated as cancelled: nothing is
            ' written and no message is shown.
            If String.IsNullOrEmpty(strExcelName) = False Then

                ' Nenkan rows are laid out per term; every other type goes to the per-subject
                ' routine.
                If objFrm.SheetType = F_Where.PrintSheetType.Nenkan Then
                    Me.MakeExcelFileNen(strExcelName, objFrm)
                Else
                    Me.MakeExcelFileGaki(strExcelName, objFrm)
                End If

                MS.ShowMessage(Me, MSG.excelファイル作成しました)

            End If

        End Using

    End Sub

    ''' <summary>Excelファイルを作成します</summary>
    Private Sub MakeExcelFileGaki(ByVal strExcelName As String, ByVal objFrm As F_Where)

        ' Works in two passes over the same rows. The first draws the row skeleton (headers, unit
        ' names, frames, date) from the first student only. The second copies that sheet once per
        ' student and writes the values. Unit lists depend only on term and subject, so each
        ' student contributes the same row sequence and the copied skeleton lines up.
        Using dtReport As DataTable = Me.GetPrintData(objFrm)

            Dim intLoopRow As Integer
            Dim intLoopColumn As Integer
            Dim strOutSubject As String
            Dim dtRow As DataRow
            Dim strOutPut As String

            ' With no rows, the routine returns before OpenBook is called.
            If dtReport.Rows.Count = 0 Then Exit Sub

            With Me.XlsCreator1

                Dim intExcelRow As Integer
                Dim intJidoBase As Integer

                'EXCELを開く
                .OpenBook(strExcelName, String.Empty)
                '１行目、２行目にタイトルを入れる
                .Cell(clsUtil.ExlR1C1ToA1(ExcelRow.TITLE, ExcelCol.TITLE)).Value = dtReport.Rows(0).Item("ReportName")

                ' intExcelRow always holds the last row used, and each step advances it before
                ' writing.
                intExcelRow = 1 '制御行

                'データ出力
                strOutPut = String.Empty

                intJidoBase = 0 '児童出力位置をクリア

                ' AllSubject gets one sheet per student with a block per subject. Every other type
                ' gets one sheet for the class.
                If objFrm.SheetType = F_Where.PrintSheetType.AllSubject Then

                    '一学期指定の場合
                    Dim intBackSubject As Integer = 0
                    Dim intBackGakki As Integer = GL.G_Gaki

                    For Each dtRow In dtReport.Rows

                        ' The skeleton pass stops at the first row of the second student. An empty
                        ' strOutPut means no row has been seen yet.
                        If strOutPut <> dtRow("JidoId").ToString AndAlso strOutPut <> String.Empty Then Exit For

                        ' A new subject starts a header block, and intBackSubject 0 means no block
                        ' yet. The previous block is framed from intJidoBase to the last unit row,
                        ' followed by a half-height spacer. For the first subject: subject name on
                        ' row 2 (merged 2–4) with the group titles, viewpoint names on row 3,
                        ' captions on row 4, first unit on row 5.
                        If intBackSubject <> CInt(dtRow.Item("Subject")) Then

                            strOutSubject = "プレ"
                            If intJidoBase <> 0 Then
                                .Cell(clsUtil.ExlR1C1ToA1(intJidoBase, 1, intExcelRow, 10)).Attr.Box(JalvoRia.ExcelCreator.BoxType.Frame, JalvoRia.ExcelCreator.BorderStyle.Thin, JalvoRia.ExcelCreator.xlColor.xlNone)
                                intExcelRow += 1
                                .Cell(clsUtil.ExlR1C1ToA1(intExcelRow, ExcelCol.TITLE)).RowHeight = .Cell(clsUtil.ExlR1C1ToA1(intExcelRow, ExcelCol.TITLE)).RowHeight / 2
                            End If

                            intBackSubject = CInt(dtRow.Item("Subject"))
                            ' Only 書写 and 図工 switch the caption to ﾁｪｯｸ here; other subjects keep
                            ' プレ.
                            If intBackSubject = ID41.書写.ToID OrElse intBackSubject = ID41.図工.ToID Then
                                strOutSubject = "ﾁｪｯｸ"
                            End If
                            intExcelRow += 1
                            intJidoBase = intExcelRow

                            .Cell(clsUtil.ExlR1C1ToA1(intExcelRow, 1, intExcelRow + 2, 1)).Attr.MergeCells = True
                            .Cell(clsUtil.ExlR1C1ToA1(intExcelRow, 1)).Value = dtRow.Item("SubjectName").ToString
                            .Cell(clsUtil.ExlR1C1ToA1(intExcelRow, 2)).Value = "観点別到達率"
                            .Cell(clsUtil.ExlR1C1ToA1(intExcelRow, 2, intExcelRow, 7)).Attr.MergeCells = True
                            .Cell(clsUtil.ExlR1C1ToA1(intExcelRow, 8)).Value = "単元別到達率"
                            .Cell(clsUtil.ExlR1C1ToA1(intExcelRow, 8, intExcelRow, 10)).Attr.MergeCells = True
                            intExcelRow = intExcelRow + 1
                            .Cell(clsUtil.ExlR1C1ToA1(intExcelRow, 2, intExcelRow, 4)).Attr.MergeCells = True
                            .Cell(clsUtil.ExlR1C1ToA1(intExcelRow, 2)).Value = dtRow.Item("KantenName1").ToString
                            .Cell(clsUtil.ExlR1C1ToA1(intExcelRow + 1, 2)).Value = strOutSubject
                            .Cell(clsUtil.ExlR1C1ToA1(intExcelRow + 1, 3)).Value = "ﾃｽﾄ"
                            .Cell(clsUtil.ExlR1C1ToA1(intExcelRow + 1, 4)).Value = "相関"
                            .Cell(clsUtil.ExlR1C1ToA1(intExcelRow, 5, intExcelRow, 7)).Attr.MergeCells = True
                            .Cell(clsUtil.ExlR1C1ToA1(intExcelRow, 5)).Value = dtRow.Item("KantenName2").ToString
                            .Cell(clsUtil.ExlR1C1ToA1(intExcelRow + 1, 5)).Value = strOutSubject
                            .Cell(clsUtil.ExlR1C1ToA1(intExcelRow + 1, 6)).Value = "ﾃｽﾄ"
                            .Cell(clsUtil.ExlR1C1ToA1(intExcelRow + 1, 7)).Value = "相関"

                            .Cell(clsUtil.ExlR1C1ToA1(intExcelRow, 8)).Value = strOutSubject
                            .Cell(clsUtil.ExlR1C1ToA1(intExcelRow, 8, intExcelRow + 1, 8)).Attr.MergeCells = True

                            .Cell(clsUtil.ExlR1C1ToA1(intExcelRow, 9)).Value = "ﾃｽﾄ"
                            .Cell(clsUtil.ExlR1C1ToA1(intExcelRow, 9, intExcelRow + 1, 9)).Attr.MergeCells = True
                            .Cell(clsUtil.ExlR1C1ToA1(intExcelRow, 10)).Value = "相関"
                            .Cell(clsUtil.ExlR1C1ToA1(intExcelRow, 10, intExcelRow + 1, 10)).Attr.MergeCells = True
                            .Cell(clsUtil.ExlR1C1ToA1(intJidoBase, 1, intJidoBase + 2, 10)).Attr.HorizontalAlignment = JalvoRia.ExcelCreator.HorizontalAlignment.Center
                            .Cell(clsUtil.ExlR1C1ToA1(intJidoBase, 1, intJidoBase + 2, 1)).RowHeight = 11.25
                            intExcelRow = intExcelRow + 1
                        End If

                        ' One line per unit, and only the unit name is written in this pass.
                        intExcelRow = intExcelRow + 1
                        .Cell(clsUtil.ExlR1C1ToA1(intExcelRow, 1)).Value = dtRow.Item("TangenName").ToString
                        strOutPut = dtRow.Item("JidoId").ToString

                    Next

                    '罫線
                    .Cell(clsUtil.ExlR1C1ToA1(intJidoBase, 1, intExcelRow, 10)).Attr.Box(JalvoRia.ExcelCreator.BoxType.Frame, JalvoRia.ExcelCreator.BorderStyle.Thin, JalvoRia.ExcelCreator.xlColor.xlNone)

                    '発行日
                    intExcelRow = intExcelRow + 1
                    ' After framing the last block, a half-height spacer is left and row 0's
                    ' OutputDate goes into column 10 on the row after it.
                    .Cell(clsUtil.ExlR1C1ToA1(intExcelRow, 1)).RowHeight = .Cell(clsUtil.ExlR1C1ToA1(intExcelRow, 1)).RowHeight / 2

                    intExcelRow = intExcelRow + 1

                    .Cell(clsUtil.ExlR1C1ToA1(intExcelRow, 10)).Value = dtReport.Rows(0).Item("OutputDate").ToString
                    .Cell(clsUtil.ExlR1C1ToA1(intExcelRow, 10)).Attr.HorizontalAlignment = JalvoRia.ExcelCreator.HorizontalAlignment.Right
                    .Cell(clsUtil.ExlR1C1ToA1(intExcelRow, 10)).Attr.FontPoint = 9

                    ' The second pass repeats the same row arithmetic to reach the skeleton's
                    ' rows. For the first subject, intExcelRow resets to 1, +3 skips the header
                    ' and +1 lands on row 5. For a later subject after unit row r, +1 spacer, +3
                    ' header and +1 give r + 5, matching the skeleton.
                    strOutPut = String.Empty
                    intBackSubject = -1
                    intBackGakki = 0
                    intLoopColumn = 0
                    For Each dtRow In dtReport.Rows

                        ' This spacer increment also fires on the very first row because
                        ' intBackSubject starts at -1. The new-student branch below resets
                        ' intExcelRow to 1 and discards it.
                        If intBackSubject <> CInt(dtRow.Item("Subject")) AndAlso intBackSubject <> 0 Then
                            ' 単元と単元の間は空白行
                            intExcelRow += 1
                        End If

                        '名前出力
                        If strOutPut <> dtRow.Item("JidoId").ToString Then

                            intLoopColumn = intLoopColumn + 1
                            ' Half- and full-width question marks become ・ because Excel does not
                            ' accept "?" in sheet names. Sheet 0, the skeleton, is copied under
                            ' that name and made the sheet being written.
                            Dim strSheetName As String = dtRow.Item("SeitoNameEx").Replace("?", "・").Replace("？", "・")
                            .CopySheet(0, .SheetCount, strSheetName)
                            .SheetNo = .SheetNo2(strSheetName)

                            ' The student heading goes in row 1, column 10, right aligned, on each
                            ' student's own sheet.
                            .Cell(clsUtil.ExlR1C1ToA1(1, 10)).Value = dtRow.Item("SeitoName")
                            .Cell(clsUtil.ExlR1C1ToA1(1, 10)).Attr.HorizontalAlignment = JalvoRia.ExcelCreator.HorizontalAlignment.Right

                            intExcelRow = 1
                        End If

                        ' A new subject or a new student must skip the three header rows before
                        ' its first unit line.
                        If intBackSubject <> CInt(dtRow.Item("Subject")) OrElse strOutPut <> dtRow.Item("JidoId").ToString Then
                            '▼■2011/12 テスト用に一行空きを追加
                            intExcelRow = intExcelRow + 3
                        End If

                        strOutPut = dtRow.Item("JidoId").ToString
                        intBackSubject = CInt(dtRow.Item("Subject"))

                        ' Columns 2–4 hold viewpoint 1, 5–7 viewpoint 2 and 8–10 the whole unit,
                        ' each as pre, test, relation. Relation cells are centred and coloured
                        ' through GetSokanForeColor and clsUtil.ExlColorChg.
                        intExcelRow = intExcelRow + 1
                        .Cell(clsUtil.ExlR1C1ToA1(intExcelRow, 2)).Attr.HorizontalAlignment = JalvoRia.ExcelCreator.HorizontalAlignment.Right
                        .Cell(clsUtil.ExlR1C1ToA1(intExcelRow, 2)).Value = dtRow.Item("PreVal1").ToString()
                        .Cell(clsUtil.ExlR1C1ToA1(intExcelRow, 3)).Attr.HorizontalAlignment = JalvoRia.ExcelCreator.HorizontalAlignment.Right
                        .Cell(clsUtil.ExlR1C1ToA1(intExcelRow, 3)).Value = dtRow.Item("TestVal1").ToString()
                        .Cell(clsUtil.ExlR1C1ToA1(intExcelRow, 4)).Value = dtRow.Item("SoukanVal1").ToString()
                        .Cell(clsUtil.ExlR1C1ToA1(intExcelRow, 4)).Attr.HorizontalAlignment = JalvoRia.ExcelCreator.HorizontalAlignment.Center
                        .Cell(clsUtil.ExlR1C1ToA1(intExcelRow, 4)).Attr.FontColor = clsUtil.ExlColorChg(Me.GetSokanForeColor(dtRow.Item("SoukanVal1").ToString))

                        .Cell(clsUtil.ExlR1C1ToA1(intExcelRow, 5)).Attr.HorizontalAlignment = JalvoRia.ExcelCreator.HorizontalAlignment.Right
                        .Cell(clsUtil.ExlR1C1ToA1(intExcelRow, 5)).Value = dtRow.Item("PreVal2").ToString()
                        .Cell(clsUtil.ExlR1C1ToA1(intExcelRow, 6)).Attr.HorizontalAlignment = JalvoRia.ExcelCreator.HorizontalAlignment.Right
                        .Cell(clsUtil.ExlR1C1ToA1(intExcelRow, 6)).Value = dtRow.Item("TestVal2").ToString()
                        .Cell(clsUtil.ExlR1C1ToA1(intExcelRow, 7)).Value = dtRow.Item("SoukanVal2").ToString()
                        .Cell(clsUtil.ExlR1C1ToA1(intExcelRow, 7)).Attr.HorizontalAlignment = JalvoRia.ExcelCreator.HorizontalAlignment.Center
                        .Cell(clsUtil.ExlR1C1ToA1(intExcelRow, 7)).Attr.FontColor = clsUtil.ExlColorChg(Me.GetSokanForeColor(dtRow.Item("SoukanVal2").ToString))

                        .Cell(clsUtil.ExlR1C1ToA1(intExcelRow, 8)).Attr.HorizontalAlignment = JalvoRia.ExcelCreator.HorizontalAlignment.Right
                        .Cell(clsUtil.ExlR1C1ToA1(intExcelRow, 8)).Value = dtRow.Item("PreVal0").ToString()
                        .Cell(clsUtil.ExlR1C1ToA1(intExcelRow, 9)).Attr.HorizontalAlignment = JalvoRia.ExcelCreator.HorizontalAlignment.Right
                        .Cell(clsUtil.ExlR1C1ToA1(intExcelRow, 9)).Value = dtRow.Item("TestVal0").ToString()
                        .Cell(clsUtil.ExlR1C1ToA1(intExcelRow, 10)).Value = dtRow.Item("SoukanVal0").ToString()
                        .Cell(clsUtil.ExlR1C1ToA1(intExcelRow, 10)).Attr.HorizontalAlignment = JalvoRia.ExcelCreator.HorizontalAlignment.Center
                        .Cell(clsUtil.ExlR1C1ToA1(intExcelRow, 10)).Attr.FontColor = clsUtil.ExlColorChg(Me.GetSokanForeColor(dtRow.Item("SoukanVal0").ToString))

                    Next
                    ' Sheet 0 is removed once every student has a copy.
                    .DeleteSheet(0, 1)
                Else
                    '全員の場合
                    Dim intJidoBaseAll As Integer
                    ' Per-term single-subject output uses one sheet named after cmbClass.Text,
                    ' with that text also in row 1, column 6. Each student gets a block written in
                    ' a single pass.
                    Dim Clear As String = cmbClass.Text

                    .CopySheet(0, .SheetCount, Clear)
                    .SheetNo = .SheetNo2(Clear)

                    .Cell(clsUtil.ExlR1C1ToA1(1, 6)).Value = Clear

                    intJidoBaseAll = 0
                    For Each dtRow In dtReport.Rows

                        ' A new student first closes the previous block with a frame and a
                        ' half-height spacer. It then writes SeitoNameB on its own row and a
                        ' header block below it. For the first student: name on row 2, header on
                        ' rows 3–5, first unit on row 6.
                        If strOutPut <> dtRow.Item("JidoId").ToString Then
                            If intJidoBase <> 0 Then
                                .Cell(clsUtil.ExlR1C1ToA1(intJidoBase, 1, intExcelRow, 10)).Attr.Box(JalvoRia.ExcelCreator.BoxType.Frame, JalvoRia.ExcelCreator.BorderStyle.Thin, JalvoRia.ExcelCreator.xlColor.xlNone)
                                intExcelRow = intExcelRow + 1
                                .Cell(clsUtil.ExlR1C1ToA1(intExcelRow, 1)).RowHeight = .Cell(clsUtil.ExlR1C1ToA1(intExcelRow, 1)).RowHeight / 2
                            End If
                            '次の生徒用
                            intExcelRow = intExcelRow + 1
                            .Cell(clsUtil.ExlR1C1ToA1(intExcelRow, 1)).Value = dtRow.Item("SeitoNameB")
                            .Cell(clsUtil.ExlR1C1ToA1(intExcelRow, 1)).Attr.FontPoint = 11

                            strOutSubject = "プレ"
                            ' The caption is chosen from GL.G_SubjectCd, the only subject these
                            ' rows can carry, because GetPrintData keeps only that subject for
                            ' non-AllSubject sheets.
                            If GL.G_SubjectCd.ToString = ID41.書写.ToID OrElse GL.G_SubjectCd.ToString = ID41.図工.ToID Then
                                strOutSubject = "ﾁｪｯｸ"
                            End If
                            intExcelRow = intExcelRow + 1
                            intJidoBase = intExcelRow

                            .Cell(clsUtil.ExlR1C1ToA1(intExcelRow, 1, intExcelRow + 2, 1)).Attr.MergeCells = True
                            .Cell(clsUtil.ExlR1C1ToA1(intExcelRow, 1)).Value = dtRow.Item("SubjectName").ToString
                            .Cell(clsUtil.ExlR1C1ToA1(intExcelRow, 2)).Value = "観点別到達率"
                            .Cell(clsUtil.ExlR1C1ToA1(intExcelRow, 2, intExcelRow, 7)).Attr.MergeCells = True
                            .Cell(clsUtil.ExlR1C1ToA1(intExcelRow, 8)).Value = "単元別到達率"
                            .Cell(clsUtil.ExlR1C1ToA1(intExcelRow, 8, intExcelRow, 10)).Attr.MergeCells = True
                            intExcelRow = intExcelRow + 1
                            .Cell(clsUtil.ExlR1C1ToA1(intExcelRow, 2, intExcelRow, 4)).Attr.MergeCells = True
                            .Cell(clsUtil.ExlR1C1ToA1(intExcelRow, 2)).Value = dtRow.Item("KantenName1").ToString
                            .Cell(clsUtil.ExlR1C1ToA1(intExcelRow + 1, 2)).Value = strOutSubject
                            .Cell(clsUtil.ExlR1C1ToA1(intExcelRow + 1, 3)).Value = "ﾃｽﾄ"
                            .Cell(clsUtil.ExlR1C1ToA1(intExcelRow + 1, 4)).Value = "相関"
                            .Cell(clsUtil.ExlR1C1ToA1(intExcelRow, 5, intExcelRow, 7)).Attr.MergeCells = True
                            .Cell(clsUtil.ExlR1C1ToA1(intExcelRow, 5)).Value = dtRow.Item("KantenName2").ToString
                            .Cell(clsUtil.ExlR1C1ToA1(intExcelRow + 1, 5)).Value = strOutSubject
                            .Cell(clsUtil.ExlR1C1ToA1(intExcelRow + 1, 6)).Value = "ﾃｽﾄ"
                            .Cell(clsUtil.ExlR1C1ToA1(intExcelRow + 1, 7)).Value = "相関"

                            .Cell(clsUtil.ExlR1C1ToA1(intExcelRow, 8)).Value = strOutSubject
                            .Cell(clsUtil.ExlR1C1ToA1(intExcelRow, 8, intExcelRow + 1, 8)).Attr.MergeCells = True

                            .Cell(clsUtil.ExlR1C1ToA1(intExcelRow, 9)).Value = "ﾃｽﾄ"
                            .Cell(clsUtil.ExlR1C1ToA1(intExcelRow, 9, intExcelRow + 1, 9)).Attr.MergeCells = True
                            .Cell(clsUtil.ExlR1C1ToA1(intExcelRow, 10)).Value = "相関"
                            .Cell(clsUtil.ExlR1C1ToA1(intExcelRow, 10, intExcelRow + 1, 10)).Attr.MergeCells = True
                            .Cell(clsUtil.ExlR1C1ToA1(intJidoBase, 1, intJidoBase + 2, 10)).Attr.HorizontalAlignment = JalvoRia.ExcelCreator.HorizontalAlignment.Center
                            .Cell(clsUtil.ExlR1C1ToA1(intJidoBase, 1, intJidoBase + 2, 1)).RowHeight = 11.25
                            intExcelRow = intExcelRow + 1
                        End If

                        ' Name and values are written together here, unlike the two-pass layout
                        ' above.
                        intExcelRow = intExcelRow + 1
                        .Cell(clsUtil.ExlR1C1ToA1(intExcelRow, 1)).Value = dtRow.Item("TangenName").ToString
                        .Cell(clsUtil.ExlR1C1ToA1(intExcelRow, 2)).Attr.HorizontalAlignment = JalvoRia.ExcelCreator.HorizontalAlignment.Right
                        .Cell(clsUtil.ExlR1C1ToA1(intExcelRow, 2)).Value = dtRow.Item("PreVal1").ToString()
                        .Cell(clsUtil.ExlR1C1ToA1(intExcelRow, 3)).Attr.HorizontalAlignment = JalvoRia.ExcelCreator.HorizontalAlignment.Right
                        .Cell(clsUtil.ExlR1C1ToA1(intExcelRow, 3)).Value = dtRow.Item("TestVal1").ToString()
                        .Cell(clsUtil.ExlR1C1ToA1(intExcelRow, 4)).Value = dtRow.Item("SoukanVal1").ToString()
                        .Cell(clsUtil.ExlR1C1ToA1(intExcelRow, 4)).Attr.FontColor = clsUtil.ExlColorChg(Me.GetSokanForeColor(dtRow.Item("SoukanVal1").ToString))

                        .Cell(clsUtil.ExlR1C1ToA1(intExcelRow, 5)).Attr.HorizontalAlignment = JalvoRia.ExcelCreator.HorizontalAlignment.Right
                        .Cell(clsUtil.ExlR1C1ToA1(intExcelRow, 5)).Value = dtRow.Item("PreVal2").ToString()
                        .Cell(clsUtil.ExlR1C1ToA1(intExcelRow, 6)).Attr.HorizontalAlignment = JalvoRia.ExcelCreator.HorizontalAlignment.Right
                        .Cell(clsUtil.ExlR1C1ToA1(intExcelRow, 6)).Value = dtRow.Item("TestVal2").ToString()
                        .Cell(clsUtil.ExlR1C1ToA1(intExcelRow, 7)).Value = dtRow.Item("SoukanVal2").ToString()
                        .Cell(clsUtil.ExlR1C1ToA1(intExcelRow, 7)).Attr.FontColor = clsUtil.ExlColorChg(Me.GetSokanForeColor(dtRow.Item("SoukanVal2").ToString))

                        .Cell(clsUtil.ExlR1C1ToA1(intExcelRow, 8)).Attr.HorizontalAlignment = JalvoRia.ExcelCreator.HorizontalAlignment.Right
                        .Cell(clsUtil.ExlR1C1ToA1(intExcelRow, 8)).Value = dtRow.Item("PreVal0").ToString()
                        .Cell(clsUtil.ExlR1C1ToA1(intExcelRow, 9)).Attr.HorizontalAlignment = JalvoRia.ExcelCreator.HorizontalAlignment.Right
                        .Cell(clsUtil.ExlR1C1ToA1(intExcelRow, 9)).Value = dtRow.Item("TestVal0").ToString()
                        .Cell(clsUtil.ExlR1C1ToA1(intExcelRow, 10)).Value = dtRow.Item("SoukanVal0").ToString()
                        .Cell(clsUtil.ExlR1C1ToA1(intExcelRow, 10)).Attr.FontColor = clsUtil.ExlColorChg(Me.GetSokanForeColor(dtRow.Item("SoukanVal0").ToString))
                        strOutPut = dtRow.Item("JidoId").ToString

                    Next

                    ' 罫線
                    .Cell(clsUtil.ExlR1C1ToA1(intJidoBase, 1, intExcelRow, 10)).Attr.Box(JalvoRia.ExcelCreator.BoxType.Frame, JalvoRia.ExcelCreator.BorderStyle.Thin, JalvoRia.ExcelCreator.xlColor.xlNone)

                    '発行日
                    intExcelRow = intExcelRow + 1
                    .Cell(clsUtil.ExlR1C1ToA1(intExcelRow, 1)).RowHeight = .Cell(clsUtil.ExlR1C1ToA1(intExcelRow, 1)).RowHeight / 2

                    intExcelRow = intExcelRow + 1
                    .Cell(clsUtil.ExlR1C1ToA1(intExcelRow, 10)).Value = dtReport.Rows(0).Item("OutputDate").ToString
                    .Cell(clsUtil.ExlR1C1ToA1(intExcelRow, 10)).Attr.HorizontalAlignment = JalvoRia.ExcelCreator.HorizontalAlignment.Right
                    .Cell(clsUtil.ExlR1C1ToA1(intExcelRow, 10)).Attr.FontPoint = 9
                    ' The copied class sheet stays and the original sheet 0 is removed.
                    .DeleteSheet(0, 1)
                End If

                .CloseBook(True)

            End With

        End Using

    End Sub
    ''' <summary>Excelファイルを作成します</summary>
    Private Sub MakeExcelFileNen(ByVal strExcelName As String, ByVal objFrm As F_Where)

        ' Annual version of the two-pass layout. Blocks are per term (Gakki) of the one subject
        ' instead of per subject, and column 1 of each header shows GakkiName.
        Using dtReport As DataTable = Me.GetPrintData(objFrm)

            Dim intLoopRow As Integer
            Dim intLoopColumn As Integer
            Dim strOutSubject As String
            Dim dtRow As DataRow
            Dim strOutPut As String

            If dtReport.Rows.Count = 0 Then Exit Sub

            With Me.XlsCreator1
                Dim intExcelRow As Integer
                Dim intGakki As Integer
                Dim intJidoBase As Integer

                'EXCELを開く
                .OpenBook(strExcelName, String.Empty)
                '１行目、２行目にタイトルを入れる
                .Cell(clsUtil.ExlR1C1ToA1(ExcelRow.TITLE, ExcelCol.TITLE)).Value = dtReport.Rows(0).Item("ReportName")

                Dim intBackSubject As Integer
                'データ出力
                strOutPut = String.Empty
                intBackSubject = 0
                intExcelRow = 1 '制御行
                intGakki = 0
                intJidoBase = 0 '児童出力位置をクリア
                ' The pre caption is fixed once from row 0's subject. In Nenkan mode GetPrintData
                ' emits only GL.G_SubjectCd, so every row shares that subject.
                strOutSubject = "プレ"
                If CInt(dtReport.Rows(0).Item("Subject")) = ID41.書写.ToID OrElse CInt(dtReport.Rows(0).Item("Subject")) = ID41.図工.ToID Then
                    strOutSubject = "ﾁｪｯｸ"
                End If
                For Each dtRow In dtReport.Rows

                    ' The skeleton comes from the first student's rows only, as in
                    ' MakeExcelFileGaki. intGakki 0 means no term yet, so real Gakki values have
                    ' to differ from 0.
                    If strOutPut <> dtRow.Item("JidoId").ToString AndAlso strOutPut <> String.Empty Then Exit For

                    ' On a term change, the previous block is framed and a half-height spacer
                    ' added, then three header rows follow. The first term's units start at row 5.
                    If intGakki <> CInt(dtRow.Item("Gakki")) Then

                        If intJidoBase <> 0 Then
                            .Cell(clsUtil.ExlR1C1ToA1(intJidoBase, 1, intExcelRow, 10)).Attr.Box(JalvoRia.ExcelCreator.BoxType.Frame, JalvoRia.ExcelCreator.BorderStyle.Thin, JalvoRia.ExcelCreator.xlColor.xlNone)
                            intExcelRow += 1
                            .Cell(clsUtil.ExlR1C1ToA1(intExcelRow, 1)).RowHeight = .Cell(clsUtil.ExlR1C1ToA1(intExcelRow, 1)).RowHeight / 2
                        End If

                        intGakki = CInt(dtRow.Item("Gakki"))
                        intExcelRow += 1
                        intJidoBase = intExcelRow

                        .Cell(clsUtil.ExlR1C1ToA1(intExcelRow, 1, intExcelRow + 2, 1)).Attr.MergeCells = True
                        .Cell(clsUtil.ExlR1C1ToA1(intExcelRow, 1)).Value = dtRow.Item("GakkiName").ToString
                        .Cell(clsUtil.ExlR1C1ToA1(intExcelRow, 2)).Value = "観点別到達率"
                        .Cell(clsUtil.ExlR1C1ToA1(intExcelRow, 2, intExcelRow, 7)).Attr.MergeCells = True
                        .Cell(clsUtil.ExlR1C1ToA1(intExcelRow, 8)).Value = "単元別到達率"
                        .Cell(clsUtil.ExlR1C1ToA1(intExcelRow, 8, intExcelRow, 10)).Attr.MergeCells = True
                        intExcelRow = intExcelRow + 1
                        .Cell(clsUtil.ExlR1C1ToA1(intExcelRow, 2, intExcelRow, 4)).Attr.MergeCells = True
                        .Cell(clsUtil.ExlR1C1ToA1(intExcelRow, 2)).Value = dtRow.Item("KantenName1").ToString
                        .Cell(clsUtil.ExlR1C1ToA1(intExcelRow + 1, 2)).Value = strOutSubject
                        .Cell(clsUtil.ExlR1C1ToA1(intExcelRow + 1, 3)).Value = "ﾃｽﾄ"
                        .Cell(clsUtil.ExlR1C1ToA1(intExcelRow + 1, 4)).Value = "相関"
                        .Cell(clsUtil.ExlR1C1ToA1(intExcelRow, 5, intExcelRow, 7)).Attr.MergeCells = True
                        .Cell(clsUtil.ExlR1C1ToA1(intExcelRow, 5)).Value = dtRow.Item("KantenName2").ToString
                        .Cell(clsUtil.ExlR1C1ToA1(intExcelRow + 1, 5)).Value = strOutSubject
                        .Cell(clsUtil.ExlR1C1ToA1(intExcelRow + 1, 6)).Value = "ﾃｽﾄ"
                        .Cell(clsUtil.ExlR1C1ToA1(intExcelRow + 1, 7)).Value = "相関"

                        .Cell(clsUtil.ExlR1C1ToA1(intExcelRow, 8)).Value = strOutSubject
                        .Cell(clsUtil.ExlR1C1ToA1(intExcelRow, 8, intExcelRow + 1, 8)).Attr.MergeCells = True

                        .Cell(clsUtil.ExlR1C1ToA1(intExcelRow, 9)).Value = "ﾃｽﾄ"
                        .Cell(clsUtil.ExlR1C1ToA1(intExcelRow, 9, intExcelRow + 1, 9)).Attr.MergeCells = True
                        .Cell(clsUtil.ExlR1C1ToA1(intExcelRow, 10)).Value = "相関"
                        .Cell(clsUtil.ExlR1C1ToA1(intExcelRow, 10, intExcelRow + 1, 10)).Attr.MergeCells = True
                        .Cell(clsUtil.ExlR1C1ToA1(intJidoBase, 1, intJidoBase + 2, 10)).Attr.HorizontalAlignment = JalvoRia.ExcelCreator.HorizontalAlignment.Center
                        .Cell(clsUtil.ExlR1C1ToA1(intJidoBase, 1, intJidoBase + 2, 1)).RowHeight = 11.25
                        intExcelRow = intExcelRow + 1
                    End If

                    intExcelRow = intExcelRow + 1
                    .Cell(clsUtil.ExlR1C1ToA1(intExcelRow, 1)).Value = dtRow.Item("TangenName").ToString
                    strOutPut = dtRow.Item("JidoId").ToString

                Next

                '罫線
                .Cell(clsUtil.ExlR1C1ToA1(intJidoBase, 1, intExcelRow, 10)).Attr.Box(JalvoRia.ExcelCreator.BoxType.Frame, JalvoRia.ExcelCreator.BorderStyle.Thin, JalvoRia.ExcelCreator.xlColor.xlNone)

                '発行日
                intExcelRow = intExcelRow + 1
                .Cell(clsUtil.ExlR1C1ToA1(intExcelRow, 1)).RowHeight = .Cell(clsUtil.ExlR1C1ToA1(intExcelRow, 1)).RowHeight / 2

                intExcelRow = intExcelRow + 1
                .Cell(clsUtil.ExlR1C1ToA1(intExcelRow, 10)).Value = dtReport.Rows(0).Item("OutputDate").ToString
                .Cell(clsUtil.ExlR1C1ToA1(intExcelRow, 10)).Attr.HorizontalAlignment = JalvoRia.ExcelCreator.HorizontalAlignment.Right
                .Cell(clsUtil.ExlR1C1ToA1(intExcelRow, 10)).Attr.FontPoint = 9

                ' The second pass walks every student with the same arithmetic: reset to 1, +3 for
                ' the header, +1 per unit, and +1 spacer between terms.
                strOutPut = String.Empty
                intBackSubject = -1
                intGakki = 0
                intLoopColumn = 0
                For Each dtRow In dtReport.Rows

                    ' Spacer between term blocks of one student. On a student change, the
                    ' increment is undone by the reset to 1 below.
                    If intGakki <> CInt(dtRow.Item("Gakki")) AndAlso intGakki <> 0 Then

                        ' 単元と単元の間は空白行
                        intExcelRow += 1

                    End If

                    '名前出力
                    If strOutPut <> dtRow.Item("JidoId").ToString Then

                        intLoopColumn = intLoopColumn + 1
                        Dim strSheetName As String = dtRow.Item("SeitoNameEx").Replace("?", "・").Replace("？", "・")
                        .CopySheet(0, .SheetCount, strSheetName)
                        .SheetNo = .SheetNo2(strSheetName)

                        ' strOutPut is already updated here, so for a new student it is the reset
                        ' of intGakki to 0 that makes the +3 below fire.
                        strOutPut = dtRow.Item("JidoId").ToString

                        .Cell(clsUtil.ExlR1C1ToA1(1, 10)).Value = dtRow.Item("SeitoName")
                        .Cell(clsUtil.ExlR1C1ToA1(1, 10)).Attr.HorizontalAlignment = JalvoRia.ExcelCreator.HorizontalAlignment.Right

                        intExcelRow = 1
                        intGakki = 0

                    End If

                    If intGakki <> CInt(dtRow.Item("Gakki")) OrElse strOutPut <> dtRow.Item("JidoId").ToString Then
                        '▼■2011/12 テスト用に一行空きを追加
                        intExcelRow = intExcelRow + 3
                    End If

                    strOutPut = dtRow.Item("JidoId").ToString
                    intGakki = CInt(dtRow.Item("Gakki"))

                    ' Same column layout as the per-term sheet: viewpoint 1 in 2–4, viewpoint 2 in
                    ' 5–7, whole unit in 8–10, with relation cells coloured by GetSokanForeColor.
                    intExcelRow = intExcelRow + 1
                    .Cell(clsUtil.ExlR1C1ToA1(intExcelRow, 2)).Attr.HorizontalAlignment = JalvoRia.ExcelCreator.HorizontalAlignment.Right
                    .Cell(clsUtil.ExlR1C1ToA1(intExcelRow, 2)).Value = dtRow.Item("PreVal1").ToString()
                    .Cell(clsUtil.ExlR1C1ToA1(intExcelRow, 3)).Value = dtRow.Item("TestVal1").ToString()
                    .Cell(clsUtil.ExlR1C1ToA1(intExcelRow, 4)).Value = dtRow.Item("SoukanVal1").ToString()
                    .Cell(clsUtil.ExlR1C1ToA1(intExcelRow, 4)).Attr.HorizontalAlignment = JalvoRia.ExcelCreator.HorizontalAlignment.Center
                    .Cell(clsUtil.ExlR1C1ToA1(intExcelRow, 4)).Attr.FontColor = clsUtil.ExlColorChg(Me.GetSokanForeColor(dtRow.Item("SoukanVal1").ToString))

                    .Cell(clsUtil.ExlR1C1ToA1(intExcelRow, 5)).Attr.HorizontalAlignment = JalvoRia.ExcelCreator.HorizontalAlignment.Right
                    .Cell(clsUtil.ExlR1C1ToA1(intExcelRow, 5)).Value = dtRow.Item("PreVal2").ToString()
                    .Cell(clsUtil.ExlR1C1ToA1(intExcelRow, 6)).Value = dtRow.Item("TestVal2").ToString()
                    .Cell(clsUtil.ExlR1C1ToA1(intExcelRow, 7)).Value = dtRow.Item("SoukanVal2").ToString()
                    .Cell(clsUtil.ExlR1C1ToA1(intExcelRow, 7)).Attr.HorizontalAlignment = JalvoRia.ExcelCreator.HorizontalAlignment.Center
                    .Cell(clsUtil.ExlR1C1ToA1(intExcelRow, 7)).Attr.FontColor = clsUtil.ExlColorChg(Me.GetSokanForeColor(dtRow.Item("SoukanVal2").ToString))

                    .Cell(clsUtil.ExlR1C1ToA1(intExcelRow, 8)).Attr.HorizontalAlignment = JalvoRia.ExcelCreator.HorizontalAlignment.Right
                    .Cell(clsUtil.ExlR1C1ToA1(intExcelRow, 8)).Value = dtRow.Item("PreVal0").ToString()
                    .Cell(clsUtil.ExlR1C1ToA1(intExcelRow, 9)).Value = dtRow.Item("TestVal0").ToString()
                    .Cell(clsUtil.ExlR1C1ToA1(intExcelRow, 10)).Value = dtRow.Item("SoukanVal0").ToString()
                    .Cell(clsUtil.ExlR1C1ToA1(intExcelRow, 10)).Attr.HorizontalAlignment = JalvoRia.ExcelCreator.HorizontalAlignment.Center
                    .Cell(clsUtil.ExlR1C1ToA1(intExcelRow, 10)).Attr.FontColor = clsUtil.ExlColorChg(Me.GetSokanForeColor(dtRow.Item("SoukanVal0").ToString))

                Next
                ' Once all student copies exist, sheet 0, the skeleton, is removed, and
                ' CloseBook(True) is the last call on the workbook.
                .DeleteSheet(0, 1)
                .CloseBook(True)

            End With

        End Using

    End Sub

    ''' <summary>相関の文字列から色を取得します</summary>
    Private Function GetSokanForeColor(ByVal prmSokanString As String) As Color
        ' ↑ maps to red and → to green; ↓, "-" and anything else stay black. The screen grid
        ' colours the same arrows with BD.Color_評価A/B/C instead.
        Dim ret As Color = Color.Black
        If prmSokanString.Equals("↑") Then
            ret = Color.Red
        ElseIf prmSokanString.Equals("→") Then
            ret = Color.Green
        End If
        Return ret
    End Function

End Class
