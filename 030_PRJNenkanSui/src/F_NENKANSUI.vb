' Shows yearly trend charts per subject for the pupil picked in lstJido, and exports them as a
' printed report or an Excel workbook. ModuleInitialize fills the pupil list, fixes the subject
' order in SubjectList and sets up one shared NenkanSuiiGraph. ProcSearch then draws each subject
' image and the legend into picture boxes. The print and Excel paths both open F_WHERESUI and
' filter C_CL.L_JD_BASE the same way. For Excel, a template sheet is copied per pupil and filled,
' and a workbook update handler re-protects every sheet before saving.
Imports ComClass.CL_BASE
Imports PRJ_NenkanSui.F_WHERESUI
Imports GrapeCity.ActiveReports
Imports GrapeCity.ActiveReports.Document
Imports ComShare
Imports ComShare.GL.clsGlobal
Imports ComShare.MS.clsMsg
Imports ComDB
Imports ComSys

Public Class F_NENKANSUI

    ''' <summary>
    ''' Created once in ModuleInitialize and reused by ProcSearch for every subject chart and the
    ''' legend. Its size and legend flag are changed before each draw. OnResize returns early while
    ''' it is still Nothing.
    ''' </summary>
    Dim SuiiGraph As ComChart.NenkanSuiiGraph = Nothing
    ''' <summary>
    ''' Subject codes in a fixed order. The label loop in ModuleInitialize and the picture-box loop
    ''' in ProcSearch both pair their controls with this array by position, so reordering it moves
    ''' subjects between controls.
    ''' </summary>
    Dim SubjectList() As Integer = Nothing

    ''' <summary>
    ''' コンストラクタ
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub New()

        ' この呼び出しは、Windows フォーム デザイナで必要です。
        InitializeComponent()

        ' InitializeComponent() 呼び出しの後で初期化を追加します。

    End Sub

    ''' <summary>
    ''' リサイズ
    ''' </summary>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Protected Overrides Sub OnResize(e As EventArgs)

        MyBase.OnResize(e)

        ' Resizing can fire before ModuleInitialize has created the graph, so nothing is done
        ' until it exists or while the form is minimized.
        If SuiiGraph Is Nothing Then Exit Sub
        If MyBase.WindowState = FormWindowState.Minimized Then Exit Sub

    End Sub

    ''' <summary>
    ''' 再抽出時処理
    ''' </summary>
    ''' <remarks></remarks>
    Protected Overrides Sub OnPostClassDataReload()
        ' The class data has just been reloaded, so the pupil list is rebuilt from the fresh
        ' C_CL.L_JD_BASE.
        lstJido.SetListJido(C_CL.L_JD_BASE)
    End Sub

    Private Sub CheckBox_CheckedChanged(sender As Object, e As EventArgs)

        ' _LoadFlag is true while the form is loading, which suppresses redraws that would
        ' otherwise run before the graph and SubjectList are set up.
        If _LoadFlag = True Then Exit Sub

        ProcSearch(ComControl.ComHimaFormB.画面表示理由.サイズ変更)

    End Sub

    Private Sub lstJido_SelectedIndexChanged(sender As Object, e As EventArgs) Handles lstJido.SelectedIndexChanged

        ' Same load guard as the checkbox handler. Picking another pupil redraws all five subject
        ' charts and the legend for that pupil.
        If _LoadFlag = True Then Exit Sub

        ProcSearch(ComControl.ComHimaFormB.画面表示理由.サイズ変更)

    End Sub

    ''' <summary>
    ''' 印刷ボタン押下時処理
    ''' </summary>
    ''' <remarks></remarks>
    Protected Overrides Sub OnPrintButton()

        ProcPrint()

    End Sub

    ''' <summary>
    ''' Excelボタン押下時処理
    ''' </summary>
    ''' <remarks></remarks>
    Protected Overrides Sub OnExcelButton()

        ProcExcel()

    End Sub

    ''' <summary>
    ''' 初期処理
    ''' </summary>
    ''' <remarks></remarks>
    Protected Overrides Sub ModuleInitialize()

        'ミニテストで必要な問題数、点数を設定する教材名リストを取得
        C_CL.MiniTestHanei()

        ' cmbGaki is hidden on this screen.
        cmbGaki.Visible = False

        lstJido.SetListJido(C_CL.L_JD_BASE)

        ' The order here is language, arithmetic, social studies, science, English. The labels
        ' below and the picture boxes in ProcSearch follow this same order.
        SubjectList = {CInt(CS.clsCst.教科コード.国語.ToID), CInt(CS.clsCst.教科コード.算数.ToID), CInt(CS.clsCst.教科コード.社会.ToID), CInt(CS.clsCst.教科コード.理科.ToID), CInt(CS.clsCst.教科コード.英語.ToID)}

        Dim iCnt As Integer = 0

        ' The labels are paired with SubjectList by position. For example, the third label,
        ' lblSyakai, gets the name of the third code, social studies, looked up in L_SY_SUBJECT.
        For Each lbl As Label In {lblKokugo, lblSansu, lblSyakai, lblRika, lblEigo}

            Dim oSubject As ComSys.SY_SUBJECT = DBGlobal.G_SY.L_SY_SUBJECT.FindData(SubjectList(iCnt))
            lbl.Text = oSubject.SubjectNm
            iCnt += 1

        Next

        ' グラフのインスタンス生成
        SuiiGraph = New ComChart.NenkanSuiiGraph

        ' The subject charts are drawn without a legend. ProcSearch switches the flag on only for
        ' the separate legend image.
        SuiiGraph.凡例 = False
        SuiiGraph.C_SY = DBGlobal.G_SY
        SuiiGraph.C_TC = DBGlobal.G_TC
        SuiiGraph.C_TCN = C_TCN
        SuiiGraph.C_CL = C_CL
    End Sub

    ''' <summary>
    ''' 検索処理
    ''' </summary>
    ''' <param name="Reason">表示理由</param>
    ''' <remarks></remarks>
    Protected Overrides Sub ProcSearch(ByVal Reason As ComControl.ComHimaFormB.画面表示理由, ByVal ParamArray params() As Object)

        Dim iCnt As Integer = 0

        For Each pct As PictureBox In {picKokugo, picSansu, picSyakai, picRika, picEigo}

            ' The one shared graph object is resized to each picture box before drawing, so each
            ' image matches the control that shows it.
            SuiiGraph.Size = pct.Size
            SuiiGraph.凡例 = False

            ' 年間成績推移現グラフ（単元テスト・項目別正答率）の作成
            Dim oldImg As Image = pct.Image
            ' The chart is built for the selected pupil and the subject at the same index in
            ' SubjectList as this picture box.
            pct.Image = SuiiGraph.CreateImage(lstJido.SelectedValue, SubjectList(iCnt))
            ' The old image is disposed only after the new one is assigned, so the PictureBox
            ' never holds a disposed image.
            If oldImg IsNot Nothing Then oldImg.Dispose()

            iCnt += 1

        Next

        ' With G_Nen below 5, the English chart is still drawn but its label and picture are
        ' hidden. Below 3, social studies and science are hidden too; for example, G_Nen 2 leaves
        ' only language and arithmetic visible.
        If G_Nen < 5 Then

            lblEigo.Visible = False
            picEigo.Visible = False

        End If

        If G_Nen < 3 Then

            lblSyakai.Visible = False
            picSyakai.Visible = False
            lblRika.Visible = False
            picRika.Visible = False

        End If

        ' グラフのサイズ再定義
        SuiiGraph.Size = picHanrei.Size
        ' The graph is switched into legend mode and resized to picHanrei before CreateHanrei, so
        ' the legend is drawn at the legend box's size.
        SuiiGraph.凡例 = True

        ' 凡例の作成
        Dim oldHanrei As Image = picHanrei.Image
        picHanrei.Image = SuiiGraph.CreateHanrei
        If oldHanrei IsNot Nothing Then oldHanrei.Dispose()

        'デフォルトコントロールの設定
        lstJido.Focus()

    End Sub


#Region "帳票プロック"

    ''' <summary>
    ''' 帳票印刷の場合
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub ProcPrint()

        ' The condition dialog is disposed only after the viewer closes, because the report keeps
        ' it as PrintJoken while rendering.
        Using fc As New F_WHERESUI

            '初期化
            fc.C_TCN = C_TCN
            fc.C_CL = C_CL
            fc.JidoId = Me.lstJido.SelectedValue

            ' Cancel ends printing with nothing built. Any other result goes on to build the data.
            If fc.ShowDialog = Windows.Forms.DialogResult.Cancel Then
                Exit Sub
            End If

            ' Each row of this table is one pupil page. The report gets the dialog too, so it can
            ' read the chosen options.
            Using dsRes As DataTable = GetPrintDataSet(fc)
                Dim rptRep As New R_NenkanSui
                rptRep.C_SY = DBGlobal.G_SY
                rptRep.C_TC = DBGlobal.G_TC
                rptRep.C_TCN = C_TCN
                rptRep.C_CL = C_CL
                rptRep.PrintJoken = fc

                rptRep.DataSource = dsRes
                Using cv As New ComReport.ComViewer
                    cv.Title = Me.Title & Me.SubTitle
                    cv.Report = rptRep
                    cv.ShowDialog()
                End Using
            End Using
        End Using

    End Sub

    ''' <summary>
    ''' 帳票用データの作成
    ''' </summary>
    ''' <remarks></remarks>
    Private Function GetPrintDataSet(ByVal objFrm As F_WHERESUI) As DataTable

        ' All four columns are strings, including JidoId and the formatted output date.
        Dim res As New DataTable
        res.Columns.Add("ReportName", System.Type.GetType("System.String"))
        res.Columns.Add("SeitoName", System.Type.GetType("System.String"))
        res.Columns.Add("JidoId", System.Type.GetType("System.String"))
        res.Columns.Add("OutputDate", System.Type.GetType("System.String"))

        Dim clinfo As ComClass.CL_INFO = C_CL.L_CL_INFO.FindData(Me.cmbClass.SelectedValue)

        For Each jd_row As ComClass.JD_BASE In C_CL.L_JD_BASE.LIST
            ' Either only the pupil selected on screen is kept, or every pupil whose MeiboNo lies
            ' within MinMeiboNo..MaxMeiboNo inclusive. For example, with 3..10, MeiboNo 10 is kept
            ' and 11 is skipped.
            If objFrm.SelectedJidoOnly Then
                If jd_row.JidoId <> lstJido.SelectedValue Then
                    Continue For
                End If
            Else
                If jd_row.MeiboNo < objFrm.MinMeiboNo OrElse jd_row.MeiboNo > objFrm.MaxMeiboNo Then
                    Continue For
                End If
            End If
            ' Pupils whose TenFlg is 1 get no row. ProcExcel skips them the same way.
            If 1 <> jd_row.TenFlg Then
                Dim resRow As DataRow = res.NewRow
                resRow("ReportName") = objFrm.ReportName
                ' The heading is built from the class year and group of the class chosen in
                ' cmbClass, plus the pupil's SyusekiNo and name.
                resRow("SeitoName") = String.Format("{0} 年 {1} 組 {2} 番 {3}", clinfo.Nen.ToString, clinfo.Kumi.ToString, jd_row.SyusekiNo, jd_row.Name)
                resRow("JidoId") = jd_row.JidoId
                resRow("OutputDate") = "出力日：" & Now.ToString("yyyy/MM/dd")
                res.Rows.Add(resRow)
            End If
        Next

        Return res

    End Function

#End Region

#Region "EXCELプロック"

    ''' <summary>
    ''' The three templates differ by how many subjects they hold. ProcExcel picks A for G_Nen 5 and
    ''' up, B for 3 and 4, and C below 3.
    ''' </summary>
    Private ReadOnly EXL_TMP_FILE1 As String = "年間成績推移シートＡ.xlsx"
    Private ReadOnly EXL_TMP_FILE2 As String = "年間成績推移シートＢ.xlsx"
    Private ReadOnly EXL_TMP_FILE3 As String = "年間成績推移シートＣ.xlsx"
    ''' <summary>
    ''' The placeholder is filled with the report name chosen in F_WHERESUI, giving the suggested
    ''' save file name.
    ''' </summary>
    Private ReadOnly EXL_SAVE_FILE As String = "{0}.xlsx"

    '行列設定用
    Private ReadOnly EU_Row_Title As Integer = 1
    Private ReadOnly EU_Col_Title As Integer = 1


    ''' <summary>
    ''' EXCEL出力処理
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub ProcExcel()

        Using fc As New F_WHERESUI

            '初期化
            fc.C_TCN = C_TCN
            fc.C_CL = C_CL
            fc.JidoId = Me.lstJido.SelectedValue
            ' PrintMode is set to False here, unlike in ProcPrint, so the dialog is opened for
            ' Excel output.
            fc.PrintMode = False

            If fc.ShowDialog = Windows.Forms.DialogResult.Cancel Then
                Exit Sub
            End If

            Dim strExcelName As String
            Dim TmpFileName As String


            ' Example: G_Nen 4 fails the first test and passes the second, so template B is used.
            ' This matches the subjects ProcSearch leaves visible.
            If G_Nen >= 5 Then
                TmpFileName = EXL_TMP_FILE1
            Else
                If G_Nen >= 3 Then
                    TmpFileName = EXL_TMP_FILE2
                Else
                    TmpFileName = EXL_TMP_FILE3
                End If
            End If

            strExcelName = ComShare.clsUtil.ExcelSaveFileDialog(Me, TmpFileName, String.Format(EXL_SAVE_FILE, fc.ReportName))

            ' An empty name means the save dialog was dismissed, so nothing is written and no
            ' message is shown.
            If Not String.IsNullOrEmpty(strExcelName) Then
                'ファイル生成
                MakeExcelFile(strExcelName, fc)
                ShowMessage(Me, MS.clsMsg.メッセージID.保存完了)
            End If

        End Using

    End Sub

    ''' <summary>
    ''' EXCELファイル生成
    ''' </summary>
    ''' <param name="strExcelName">出力するExcel名</param>
    ''' <remarks></remarks>
    Private Sub MakeExcelFile(ByVal strExcelName As String, ByVal objFrm As F_WHERESUI)

        Dim clinfo As ComClass.CL_INFO = C_CL.L_CL_INFO.FindData(Me.cmbClass.SelectedValue)
        Dim strOyDay As String = "出力日:" & Now.ToString("yyyy/MM/dd")
        Dim listGaki As List(Of ComSys.SY_GAKI) = DBGlobal.G_SY.L_SY_GAKI.FindList(DBGlobal.G_TC.D_TC_INFO.Gakisei)
        Dim shtName As String
        Dim shtNoRaden As Integer

        With XlsCreator1

            ' The dialog is passed as AppParams, so it reaches the UpdateWorkbook handler,
            ' AdjustObject1.
            .AppParams = New Object() {objFrm}
            .OpenBook(strExcelName, String.Empty)

            For Each jd_row As ComClass.JD_BASE In C_CL.L_JD_BASE.LIST
                If objFrm.SelectedJidoOnly Then
                    If jd_row.JidoId <> lstJido.SelectedValue Then
                        Continue For
                    End If
                Else
                    If jd_row.MeiboNo < objFrm.MinMeiboNo OrElse jd_row.MeiboNo > objFrm.MaxMeiboNo Then
                        Continue For
                    End If
                End If
                If 1 <> jd_row.TenFlg Then
                    ' Sheet names join MeiboNo and the pupil name. Both half-width and full-width
                    ' question marks are replaced, since Excel does not allow "?" in sheet names.
                    shtName = jd_row.MeiboNo.ToString & jd_row.Name.Replace("?", "・").Replace("？", "・")

                    ' The first sheet is copied to the end for each pupil and then selected, so
                    ' the cell writes below go to that pupil's sheet.
                    .CopySheet(0, .SheetCount, shtName)
                    '選択シート変更
                    .SheetNo = .SheetNo2(shtName)

                    .Cell("M1").Value = String.Format("{0} 年 {1} 組 {2} 番 {3}", clinfo.Nen.ToString, clinfo.Kumi.ToString, jd_row.SyusekiNo, jd_row.Name)

                    .Cell("A1").Value = objFrm.ReportName

                    ' The term names are looked up by the term system in D_TC_INFO.Gakisei and
                    ' term numbers 1 to 3. They are looked up again for each pupil, though the
                    ' values do not change.
                    Dim isyoki As SY_GAKI = DBGlobal.G_SY.L_SY_GAKI.FindData(DBGlobal.G_TC.D_TC_INFO.Gakisei, 1)
                    Dim itsugi As SY_GAKI = DBGlobal.G_SY.L_SY_GAKI.FindData(DBGlobal.G_TC.D_TC_INFO.Gakisei, 2)
                    Dim insatsu As SY_GAKI = DBGlobal.G_SY.L_SY_GAKI.FindData(DBGlobal.G_TC.D_TC_INFO.Gakisei, 3)

                    Dim iCnt As Integer
                    ' The loop visits rows 2, 6, 10, 14, 18 and 22. Under the three-term system,
                    ' terms 1 to 3 fill positions 3 to 5. Otherwise position 4 is left blank and
                    ' term 2 goes into position 5.
                    For iCnt = 2 To 22 Step 4

                        .Cell(clsUtil.ExlR1C1ToA1(iCnt, 3)).Value = isyoki.NmGaki

                        If DBGlobal.G_TC.D_TC_INFO.Gakisei.ToString = CS.clsCst.学期制._３.ToID Then
                            .Cell(clsUtil.ExlR1C1ToA1(iCnt, 4)).Value = itsugi.NmGaki
                            .Cell(clsUtil.ExlR1C1ToA1(iCnt, 5)).Value = insatsu.NmGaki
                        Else
                            .Cell(clsUtil.ExlR1C1ToA1(iCnt, 4)).Value = String.Empty
                            .Cell(clsUtil.ExlR1C1ToA1(iCnt, 5)).Value = itsugi.NmGaki
                        End If

                    Next

                    ' The output date cell depends on template size: M80 for the largest, M68 or
                    ' M52 for the smaller ones, which are also right-aligned.
                    If G_Nen >= 5 Then
                        .Cell("M80").Value = strOyDay
                    ElseIf G_Nen >= 3 Then
                        .Cell("M68").Value = strOyDay
                        .Cell("M68").Attr.HorizontalAlignment = JalvoRia.ExcelCreator.HorizontalAlignment.Right
                    Else
                        .Cell("M52").Value = strOyDay
                        .Cell("M52").Attr.HorizontalAlignment = JalvoRia.ExcelCreator.HorizontalAlignment.Right
                    End If

                    .Cell("B23").Value = DBGlobal.G_SY.L_SY_KANTEN.FindData(1, clsUtil.GetKanten(11, 0)).KantenNm '達成目標
                    .Cell("B24").Value = DBGlobal.G_SY.L_SY_KANTEN.FindData(1, clsUtil.GetKanten(12, 0)).KantenNm '追う課題
                    .Cell("B25").Value = "総合"

                    For iCnt = 0 To SubjectList.Length - 1

                        ' Each subject has a starting row for its block of term cells. For
                        ' example, arithmetic starts at 11, so its block covers 11 to 13. English
                        ' falls to the default, 19.
                        Select Case SubjectList(iCnt).ToString

                            Case CS.clsCst.教科コード.国語.ToID
                                shtNoRaden = 3

                            Case CS.clsCst.教科コード.社会.ToID
                                shtNoRaden = 7

                            Case CS.clsCst.教科コード.算数.ToID
                                shtNoRaden = 11

                            Case CS.clsCst.教科コード.理科.ToID
                                shtNoRaden = 15

                            Case Else
                                shtNoRaden = 19

                        End Select

                        ' The dialog's indexer is used as an on/off flag per subject code. For a
                        ' subject that is off, its heading cell is blanked and its term block is
                        ' cleared instead of getting a chart.
                        If Not objFrm(SubjectList(iCnt)) Then

                            Select Case CInt(SubjectList(iCnt))
                                Case CInt(CS.clsCst.教科コード.国語.ToID)
                                    .Cell("A28").Value = String.Empty
                                Case CInt(CS.clsCst.教科コード.社会.ToID)
                                    .Cell("A45").Value = String.Empty
                                Case CInt(CS.clsCst.教科コード.算数.ToID)
                                    .Cell("H28").Value = String.Empty

                                Case CInt(CS.clsCst.教科コード.理科.ToID)
                                    .Cell("H45").Value = String.Empty
                                Case Else
                                    .Cell("A62").Value = String.Empty
                            End Select

                            .Cell(clsUtil.ExlR1C1ToA1(shtNoRaden, 3, shtNoRaden + 2, 5)).Clear()

                        Else

                            ' A new graph is made per subject with black text and axes, a
                            ' transparent background and a fixed 840x600 size. This is independent
                            ' of the on-screen picture boxes.
                            Dim rdn = New ComChart.NenkanSuiiGraph

                            rdn.凡例 = False
                            rdn.C_SY = DBGlobal.G_SY
                            rdn.C_TC = DBGlobal.G_TC
                            rdn.C_TCN = C_TCN
                            rdn.C_CL = C_CL
                            rdn.Size = New Size(840, 600)
                            rdn.ReportMode = True
                            rdn.TextColor = Color.Black
                            rdn.AxisColor = Color.Black
                            rdn.背景透明 = True
                            Select Case SubjectList(iCnt).ToString
                                Case CS.clsCst.教科コード.国語.ToID
                                    ' Pos is set just before the Drawing is created, so each
                                    ' subject image is placed in its own area, next to the heading
                                    ' cells blanked above.
                                    .Pos(0, 28, 5, 42)

                                Case CS.clsCst.教科コード.社会.ToID
                                    .Pos(0, 45, 5, 59)

                                Case CS.clsCst.教科コード.算数.ToID
                                    .Pos(7, 28, 12, 42)

                                Case CS.clsCst.教科コード.理科.ToID
                                    .Pos(7, 45, 12, 59)
                                Case Else
                                    .Pos(0, 62, 5, 76)

                            End Select


                            Dim PctLine As New JalvoRia.ExcelCreator.Xls.Drawing(XlsCreator1)
                            PctLine.AddImage(rdn.CreateImage(jd_row.JidoId, SubjectList(iCnt)))

                        End If

                    Next

                    Dim lnchtG As New ComChart.NenkanSuiiGraph

                    lnchtG.C_SY = DBGlobal.G_SY
                    lnchtG.C_TC = DBGlobal.G_TC
                    lnchtG.C_TCN = C_TCN
                    lnchtG.C_CL = C_CL
                    lnchtG.Size = New Size(520, 160)
                    lnchtG.ReportMode = True
                    lnchtG.TextColor = Color.Black
                    lnchtG.AxisColor = Color.Black
                    lnchtG.背景透明 = True
                    lnchtG.凡例 = True

                    ' The legend is placed lower when G_Nen is 3 or above, below the extra subject
                    ' rows of the larger templates.
                    If G_Nen >= 3 Then
                        .Pos(7, 62, 9, 65)
                    Else
                        .Pos(7, 46, 9, 49)
                    End If

                    Dim PctLine2 As New JalvoRia.ExcelCreator.Xls.Drawing(XlsCreator1)
                    PctLine2.AddImage(lnchtG.CreateHanrei)

                End If

            Next

            ' After all pupils are added, the template sheet named "雛形" is deleted and the first
            ' sheet made active. The book is then closed with saving.
            .DeleteSheet(.SheetNo2("雛形"), 1)
            .ActiveSheet = 0
            .CloseBook(True)

        End With

    End Sub

    ''' <summary>
    ''' Runs as XlsCreator1's UpdateWorkbook handler, giving Excel interop access to the workbook.
    ''' Each sheet is re-protected so drawing objects are locked but cell contents stay editable.
    ''' The book is then saved over itself.
    ''' </summary>
    Private Sub AdjustObject1(ByVal xlsBook As Microsoft.Office.Interop.Excel.Workbook, ByVal AppParams() As Object) Handles XlsCreator1.UpdateWorkbook

        Dim xlsShts As Microsoft.Office.Interop.Excel.Sheets = Nothing

        xlsShts = xlsBook.Worksheets

        ' Interop Worksheets are indexed from 1 to Count. Each sheet reference is released inside
        ' the loop so no COM reference stays open when the book is saved.
        For i As Integer = 1 To xlsShts.Count
            Dim xlsSht As Microsoft.Office.Interop.Excel.Worksheet = xlsShts.Item(i)
            xlsSht.Activate()
            xlsSht.Unprotect()
            xlsSht.Protect(DrawingObjects:=True, Contents:=False, Scenarios:=True)
            If System.Runtime.InteropServices.Marshal.IsComObject(xlsSht) Then System.Runtime.InteropServices.Marshal.ReleaseComObject(xlsSht)
        Next

        ' The first sheet is activated again, so the saved book opens on it after the loop has
        ' activated every other sheet.
        xlsShts(1).Activate()

        '上書き保存
        xlsBook.Save()

        '「COM オブジェクトの参照数が解放後にカウントされる」よう明示的にカウントと解放処理を行う
        '（COMオブジェクトの参照が解放されていないとファイル保存時にエラーになる）
        If System.Runtime.InteropServices.Marshal.IsComObject(xlsShts) Then System.Runtime.InteropServices.Marshal.ReleaseComObject(xlsShts)
    End Sub
#End Region


End Class
