' Lets a teacher view and edit each pupil's daily-record observations (study and school-life text,
' one pair per term, up to three terms), save them to the database, print them and export them to
' Excel. Picking a pupil fills six text boxes from the in-memory list C_CL.L_JD_INFO, and each
' box's Validated handler writes its text back into that list. UpdateJidoInfo writes the whole
' list to the database in one transaction; it runs before a pupil switch, a class change, closing,
' or opening the list-entry form. Printing and Excel export both take their conditions from an
' F_Where dialog and read rows through SyokenPrintData.
Option Explicit On

Imports PRJ_Syoken.SyokenPrintData
Imports ComShare.CS
Imports ComShare.GL
Imports ComDB.DBGlobal
Imports ComClass
Imports ComControl.ComHimaFormB.画面表示理由

Partial Public Class F_Syoken
    Inherits ComControl.ComHimaFormC

    ''' <summary>
    ''' 所見ファイル出力(ＸＬＳ)結果ファイル名(学期ファイル)
    ''' </summary>
    ''' <remarks></remarks>
    Private Readonly EXL_SAVE_FILE_GAKI As String = "日常の記録（所見用）【{0}】.xlsx"
    ''' <summary>
    ''' 所見ファイル出力(ＸＬＳ)結果ファイル名(個人ファイル)
    ''' </summary>
    ''' <remarks></remarks>
    Private Readonly EXL_SAVE_FILE_KOJIN As String = "日常の記録（所見用）【個人別】.xlsx"
    ''' <summary>
    ''' 所見ファイル出力(ＸＬＳ)テンプレートファイル名(学期ファイル)
    ''' </summary>
    ''' <remarks></remarks>
    Private Readonly EXL_TMP_FILE_GAKI As String = "所見用記録ノート【学期別】.xlsx"
    ''' <summary>
    ''' 所見ファイル出力(ＸＬＳ)テンプレートファイル名(個人ファイル)
    ''' </summary>
    ''' <remarks></remarks>
    Private Readonly EXL_TMP_FILE_KOJIN As String = "所見用記録ノート【個人別】.xlsx"

    Private StyleModel As Object

    ''' <summary>
    ''' エクセル列位置列挙体
    ''' </summary>
    ''' <remarks></remarks>
    Private Enum ExcelCol
        ''' <summary>
        ''' Column 1 holds each row's label: the numbered pupil name on term sheets and the term
        ''' name on personal sheets. Column 2 takes the study text and column 3 the life text.
        ''' </summary>
        JIDO_NAME = 1
        ''' <summary>
        ''' GAKI_NAME shares column 1 with JIDO_NAME, so both names resolve to the same cell column.
        ''' </summary>
        GAKI_NAME = 1
        STUDY = 2
        LIFE = 3
    End Enum

    ''' <summary>
    ''' エクセル行位置列挙体
    ''' </summary>
    ''' <remarks></remarks>
    Private Enum ExcelRow
        ''' <summary>
        ''' Row 1 carries the sheet headings: the fixed title in column 1 and the class or pupil
        ''' line in column 3.
        ''' </summary>
        TITLE = 1
        ''' <summary>
        ''' Data starts at row 5. Personal sheets always use rows 5 to 7 for terms 1 to 3. Term
        ''' sheets start at row 5 and move down one row per pupil.
        ''' </summary>
        GAKI1 = 5
        GAKI2 = 6
        GAKI3 = 7
    End Enum

    Public Sub New()

        ' この呼び出しはデザイナーで必要です。
        InitializeComponent()

        ' InitializeComponent() 呼び出しの後で初期化を追加します。

    End Sub

    ''' <summary>
    ''' 一覧表入力ボタン押下
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub btnIchiranhyo_Click(sender As Object, e As EventArgs) Handles btnIchiranhyo.Click
        ' Saves pending edits before leaving this form, so the list-entry form reads the database
        ' state that matches the screen.
        If UpdateJidoInfo() = False Then
            Return
        End If

        ' This form stays hidden while the list-entry form is open modally, and it reappears only
        ' after that form closes and the screen has been reloaded.
        Me.Hide()
        Using frm As New PRJ_Syoken.F_SyokenL()
            ' Handing over the same C_TCN and C_CL objects means edits made in the list form land
            ' in the data this form reads afterwards.
            frm.C_TCN = C_TCN
            frm.C_CL = C_CL

            frm.ShowDialog(Me)

            ' Undo/redo history would refer to text that the reload below replaces, so it is
            ' discarded first.
            Me.AllClearUndoRedo()

            ' The combo is reset to the global class id after the list form closes, and then the
            ' pupil list and text boxes are rebuilt from C_CL.
            Me.cmbClass.SelectedValue = G_ClassId
            lstJido.SetListJido(C_CL.L_JD_BASE)
            ProcSearch(ComControl.ComHimaFormC.画面表示理由.再検索)
        End Using
        Me.Show()
        txtGakusyu1.Focus()
    End Sub

    ''' <summary>
    ''' クリアボタン押下
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub btnClear_Click(sender As Object, e As EventArgs) Handles btnClear.Click
        Try
            ' The confirmation names the selected pupil, because the clear wipes every term's text
            ' for that pupil only.
            Dim msg As String = String.Format("【{0}】の全学期の日常の記録（所見用）", lstJido.GetJidoNmOnly(lstJido.SelectedIndex))

            ' Answering No returns at once; the Finally block still puts focus back on the first
            ' study box.
            If ComShare.MS.clsMsg.ShowMessage(Me, ComShare.MS.clsMsg.メッセージID._20クリア, msg) = Windows.Forms.DialogResult.No Then
                Return
            End If

            ' Undo history is dropped because the clear is written straight to the database and
            ' cannot be undone from the screen.
            AllClearUndoRedo()

            '６枚の画面を初期化
            CrearText()

            'DB更新
            UpdateAllItem()
        Finally
            txtGakusyu1.Focus()
        End Try
    End Sub

    ''' <summary>
    ''' 印刷ボタン押下
    ''' </summary>
    ''' <remarks> </remarks>
    Protected Overrides Sub OnPrintButton()
        ProcPrint()
    End Sub

    ''' <summary>
    ''' エクセルボタン押下
    ''' </summary>
    ''' <remarks></remarks>
    Protected Overrides Sub OnExcelButton()
        ProcExcel()
    End Sub

    ''' <summary>
    ''' 閉じるボタン押下
    ''' </summary>
    ''' <returns> </returns>
    ''' <remarks> </remarks>
    Protected Overrides Function OnCloseButton() As Boolean
        ' Saves before the form closes and hands the save result back to the base form.
        Return UpdateJidoInfo()
    End Function

    ''' <summary>
    ''' クラスコンボ変更事前チェック
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Protected Overrides Function OnPreClassDataReload() As Boolean
        ' Runs before the class combo switches classes, so the current class's edits are saved
        ' while C_CL still holds them.
        Return UpdateJidoInfo()
    End Function

    ''' <summary>
    ''' クラスコンボ変更後処理
    ''' </summary>
    ''' <remarks></remarks>
    Protected Overrides Sub OnPostClassDataReload()
        ' After the base form reloads C_CL for the new class, the pupil list is rebuilt from that
        ' class's pupils.
        lstJido.SetListJido(C_CL.L_JD_BASE)
    End Sub

    ''' <summary>
    ''' 児童リストのインデックスが変わった場合
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub lstJido_SelectedIndexChanged(sender As Object, e As EventArgs) Handles lstJido.SelectedIndexChanged
        ' Selection changes raised while the form is still loading are ignored, so no save or
        ' refresh runs on partial data.
        If _LoadFlag = True Then
            Return
        End If

        ' The previous pupil's edits live in C_CL.L_JD_INFO, so they are saved first. The boxes
        ' are then cleared and refilled for the newly selected pupil.
        If UpdateJidoInfo() Then
            '選択中の児童を変更しても情報が更新されるように

            CrearText()
            SetSyokenInfo()
            lstJido.Focus()
        End If
    End Sub

    ''' <summary>
    ''' 学習のようすバリデート
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub txtGakusyu1_Validated(sender As Object, e As EventArgs) Handles txtGakusyu1.Validated, txtGakusyu2.Validated, txtGakusyu3.Validated
        ' One handler serves all three study boxes. The box name picks the term, and the text goes
        ' into that term's record for the selected pupil. Nothing is saved to the database here.
        Dim objText As ComControl.ComEdit = DirectCast(sender, ComControl.ComEdit)
        Dim gaki As Integer
        Dim JidoInfo As JD_INFO

        Select Case objText.Name
            Case txtGakusyu1.Name
                gaki = 1
            Case txtGakusyu2.Name
                gaki = 2
            Case txtGakusyu3.Name
                gaki = 3
        End Select

        ' The code expects FindData to return a record with an empty JidoId when none exists yet,
        ' rather than Nothing. Such a record is filled in and added to the list by SetData.
        JidoInfo = C_CL.L_JD_INFO.FindData(gaki, lstJido.SelectedValue)
        If String.IsNullOrEmpty(JidoInfo.JidoId) Then
            JidoInfo.JidoId = lstJido.SelectedValue
            JidoInfo.Gaki = gaki
        End If
        JidoInfo.Study = objText.Text
        C_CL.L_JD_INFO.SetData(JidoInfo)
    End Sub

    ''' <summary>
    ''' 通知表　学校生活のようすバリデート
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub txtSeikatsu1_Validated(sender As Object, e As EventArgs) Handles txtSeikatsu1.Validated, txtSeikatsu2.Validated, txtSeikatsu3.Validated
        ' Works the same way as the study handler, but stores the box text in the Life field of
        ' the matching term's record.
        Dim objText As ComControl.ComEdit = DirectCast(sender, ComControl.ComEdit)
        Dim gaki As Integer
        Dim JidoInfo As JD_INFO

        Select Case objText.Name
            Case txtSeikatsu1.Name
                gaki = 1
            Case txtSeikatsu2.Name
                gaki = 2
            Case txtSeikatsu3.Name
                gaki = 3
        End Select

        JidoInfo = C_CL.L_JD_INFO.FindData(gaki, lstJido.SelectedValue)
        If String.IsNullOrEmpty(JidoInfo.JidoId) Then
            JidoInfo.JidoId = lstJido.SelectedValue
            JidoInfo.Gaki = gaki
        End If
        JidoInfo.Life = objText.Text
        C_CL.L_JD_INFO.SetData(JidoInfo)
    End Sub


    ''' <summary>
    ''' 画面モジュール初期化処理
    ''' </summary>
    ''' <remarks></remarks>
    Protected Overrides Sub ModuleInitialize()

        ' The five message labels show only when the logged-in teacher's category equals the 主科
        ' ID, and they are hidden for every other category.
        lblMsg1.Visible = G_TeacherKbn = InputCharTypeExtend.ToID(clsCst.先生区分._1主科)
        lblMsg2.Visible = G_TeacherKbn = InputCharTypeExtend.ToID(clsCst.先生区分._1主科)
        lblMsg3.Visible = G_TeacherKbn = InputCharTypeExtend.ToID(clsCst.先生区分._1主科)
        lblMsg4.Visible = G_TeacherKbn = InputCharTypeExtend.ToID(clsCst.先生区分._1主科)
        lblMsg5.Visible = G_TeacherKbn = InputCharTypeExtend.ToID(clsCst.先生区分._1主科)

        ' Term boxes must be enabled or disabled before the pupil list is filled, because filling
        ' the list can raise the selection-change event.
        SetUpTextBox()
        ''児童リスト
        lstJido.SetListJido(C_CL.L_JD_BASE)

    End Sub

    ''' <summary>
    ''' 初期起動時の項目設定
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub SetUpTextBox()

        ' Every label is cleared and every box disabled first. The loop below then turns back on
        ' only the terms defined for the class's term system (Gakisei). With a two-term system,
        ' for example, term 3's label stays blank and its two boxes stay disabled.
        lblGaki1.Text = String.Empty
        lblGaki2.Text = String.Empty
        lblGaki3.Text = String.Empty

        txtGakusyu1.Enabled = False
        txtGakusyu2.Enabled = False
        txtGakusyu3.Enabled = False
        txtSeikatsu1.Enabled = False
        txtSeikatsu2.Enabled = False
        txtSeikatsu3.Enabled = False
        For Each gaki As ComSys.SY_GAKI In C_CL.SY.L_SY_GAKI.FindList(C_CL.TC.D_TC_INFO.Gakisei)
            Select Case gaki.Gaki
                Case 1
                    lblGaki1.Text = spaceplus(gaki.NmGaki)
                    txtGakusyu1.Enabled = True
                    txtSeikatsu1.Enabled = True
                Case 2
                    lblGaki2.Text = spaceplus(gaki.NmGaki)
                    txtGakusyu2.Enabled = True
                    txtSeikatsu2.Enabled = True
                Case 3
                    lblGaki3.Text = spaceplus(gaki.NmGaki)
                    txtGakusyu3.Enabled = True
                    txtSeikatsu3.Enabled = True
            End Select
        Next
    End Sub

    ''' <summary>
    ''' 文字列間に改行と全角空白入れる
    ''' </summary>
    ''' <param name="sVal"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function spaceplus(ByVal sVal As String) As String
        sVal = sVal.Replace("　", "")
        Dim sVal2 As String = ""
        Dim sCmp As String = ""

        ' Len and Mid are 1-based, so the loop visits every character. An empty input returns an
        ' empty string.
        For i = 1 To Len(sVal)
            sCmp = Mid(sVal, i, 1)
            sVal2 = sVal2 & sCmp & vbCrLf & "　" & vbCrLf
        Next
        spaceplus = sVal2
    End Function


    ''' <summary>
    ''' 全項目クリア
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub CrearText()
        ' Only the screen is cleared here; the records in C_CL.L_JD_INFO are left unchanged.
        txtGakusyu1.Text = String.Empty
        txtGakusyu2.Text = String.Empty
        txtGakusyu3.Text = String.Empty
        txtSeikatsu1.Text = String.Empty
        txtSeikatsu2.Text = String.Empty
        txtSeikatsu3.Text = String.Empty
    End Sub

    ''' <summary>
    ''' 検索処理
    ''' </summary>
    ''' <remarks></remarks>
    Protected Overrides Sub ProcSearch(ByVal Reason As ComControl.ComHimaFormB.画面表示理由, ByVal ParamArray params() As Object)
        ' SetSyokenInfo does not blank boxes itself, so clearing first keeps another pupil's text
        ' out of terms that have no record.
        CrearText()
        SetSyokenInfo()
    End Sub

    ''' <summary>
    ''' 画面に所見情報をセットする
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub SetSyokenInfo()
        ' Collects every term record of the selected pupil from the in-memory list. A record whose
        ' Gaki is not 1, 2 or 3 matches no box and is skipped.
        Dim jdInfoList As List(Of JD_INFO) = (From row In C_CL.L_JD_INFO.LIST
                                      Where row.JidoId = Me.lstJido.SelectedValue).ToList
        If jdInfoList.Count > 0 Then
            For Each jdInfoCurrent As JD_INFO In jdInfoList
                Dim objText As TextBox
                Select Case jdInfoCurrent.Gaki
                    Case 1
                        objText = txtGakusyu1
                        objText.Text = jdInfoCurrent.Study
                        objText = txtSeikatsu1
                        objText.Text = jdInfoCurrent.Life
                    Case 2
                        objText = txtGakusyu2
                        objText.Text = jdInfoCurrent.Study
                        objText = txtSeikatsu2
                        objText.Text = jdInfoCurrent.Life
                    Case 3
                        objText = txtGakusyu3
                        objText.Text = jdInfoCurrent.Study
                        objText = txtSeikatsu3
                        objText.Text = jdInfoCurrent.Life
                End Select
            Next
        End If

        ' Focus returns to the first study box even when the pupil has no records.
        txtGakusyu1.Focus()
    End Sub

    ''' <summary>
    ''' D_JIDO_INFOのデータをDB更新
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub UpdateAllItem()
        Dim jdInfoCurrent As JD_INFO
        ' Covers only the terms of the class's term system. A missing record is created and added
        ' first, so that every such term exists in the list when it is blanked and saved.
        For Each gaki As ComSys.SY_GAKI In C_CL.SY.L_SY_GAKI.FindList(C_CL.TC.D_TC_INFO.Gakisei)
            jdInfoCurrent = C_CL.L_JD_INFO.FindData(gaki.Gaki, Me.lstJido.SelectedValue)
            If String.IsNullOrEmpty(jdInfoCurrent.JidoId) Then
                jdInfoCurrent.JidoId = Me.lstJido.SelectedValue
                jdInfoCurrent.Gaki = gaki.Gaki
                C_CL.L_JD_INFO.SetData(jdInfoCurrent)
            End If
            ' Both texts are blanked on the record returned by FindData for this term, and then
            ' the whole list is written by UpdateJidoInfo.
            jdInfoCurrent.Study = String.Empty
            jdInfoCurrent.Life = String.Empty
        Next

        UpdateJidoInfo()
    End Sub

    ''' <summary>
    ''' 一覧表入力で入力した情報をDB更新
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function UpdateJidoInfo() As Boolean
        Try
            ' Connects, runs the list's update inside a transaction and commits. Any exception
            ' rolls back and is rethrown, so success returns True and failure reaches the caller
            ' as an exception. The Finally block disconnects in both cases.
            G_DB.Connect()

            Try
                G_DB.BeginTransaction()

                C_CL.L_JD_INFO.updateD_JIDO_INFO()

                G_DB.Commit()
            Catch exp As Exception
                G_DB.RollBack()
                Throw
            End Try

            Return True
        Finally
            G_DB.DisConnect(True)
        End Try
    End Function

    ''' <summary>
    ''' 印刷処理
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub ProcPrint()
        ' The dialog gets the selected pupil so it can offer a single-pupil option. Cancel ends
        ' printing before any report object is created.
        Using frmHouhou As New F_Where()
            frmHouhou.C_TCN = C_TCN
            frmHouhou.C_CL = C_CL
            frmHouhou.JidoId = Me.lstJido.SelectedValue
            If frmHouhou.ShowDialog() = DialogResult.Cancel Then
                Exit Sub
            End If

            ' レポートオブジェクト
            Dim objRpt = Nothing

            '学期指定の場合
            Select Case frmHouhou.SheetType
                Case F_Where.PrintSheetType.Gaki
                    objRpt = New R_SyokenGakki
                Case F_Where.PrintSheetType.Kojin
                    objRpt = New R_SyokenSeito
            End Select

            Try
                '印刷データ作成
                Dim prtData = New PRJ_Syoken.SyokenPrintData()

                prtData.C_TC = G_TC
                prtData.C_CL = C_CL
                prtData.Nen = G_Nen
                ' Only the term sheet is limited to one term; the personal sheet leaves Gaki unset
                ' because each pupil's page shows all terms.
                If frmHouhou.SheetType = F_Where.PrintSheetType.Gaki Then
                    prtData.Gaki = frmHouhou.Gaki
                End If
                prtData.ClassId = Me.cmbClass.SelectedValue
                With G_TC.L_TC_CLASS.FindData(G_TeacherId, Me.cmbClass.SelectedValue)
                    prtData.ClassName = String.Format("{0} 年 {1} 組", .Nen, .Kumi)
                End With
                ' For a single pupil, the minimum and maximum roll numbers are both that pupil's
                ' number, so the data range holds exactly one pupil.
                If frmHouhou.SelectedJidoOnly = True Then
                    prtData.MinMeiboNo = Me.lstJido.GetMeiboNo(Me.lstJido.SelectedIndex)
                    prtData.MaxMeiboNo = Me.lstJido.GetMeiboNo(Me.lstJido.SelectedIndex)
                Else
                    prtData.MinMeiboNo = frmHouhou.MinMeiboNo
                    prtData.MaxMeiboNo = frmHouhou.MaxMeiboNo
                End If

                ' IIf is a function, so both GetPrintDataGaki and GetPrintDataSeito run before one
                ' result is chosen by sheet type.
                Using prtTable As DataTable =
                    CType(IIf(frmHouhou.SheetType = F_Where.PrintSheetType.Gaki, _
                              prtData.GetPrintDataGaki(), _
                              prtData.GetPrintDataSeito()), DataTable)

                    objRpt.DataSource = prtTable

                    Using frmS As New ComReport.ComViewer()

                        frmS.Title = Me.Title & Me.SubTitle
                        frmS.Report = objRpt
                        frmS.ShowDialog()
                    End Using
                End Using
            Finally
                ' Disposed in Finally, so the report is released even when data building or the
                ' viewer throws.
                If (objRpt IsNot Nothing) Then
                    objRpt.Dispose()
                    objRpt = Nothing
                End If
            End Try
        End Using

    End Sub

    ''' <summary>
    ''' エクセル出力
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub ProcExcel()
        Using frmHouhou As New F_Where()
            frmHouhou.C_TCN = C_TCN
            frmHouhou.C_CL = C_CL
            frmHouhou.JidoId = Me.lstJido.SelectedValue
            ' PrintMode False puts the dialog into Excel-output mode instead of print mode.
            frmHouhou.PrintMode = False
            If frmHouhou.ShowDialog() = DialogResult.Cancel Then
                Exit Sub
            End If

            Dim TemplateFileName As String = String.Empty
            Dim exclSaveFileName As String = String.Empty
            Dim exclSaveFullPath As String

            Dim sPrefix As String
            sPrefix = String.Empty

            If frmHouhou.SheetType = F_Where.PrintSheetType.Gaki Then
                TemplateFileName = EXL_TMP_FILE_GAKI
                ' The term's display name is looked up from the class's term system and the term
                ' chosen in the dialog, and it fills the {0} in the file name.
                Dim zengakki_gaki As ComSys.SY_GAKI = C_CL.SY.L_SY_GAKI.FindData(C_CL.TC.D_TC_INFO.Gakisei, frmHouhou.Gaki)
                exclSaveFileName = String.Format(EXL_SAVE_FILE_GAKI, zengakki_gaki.NmGaki)

            Else
                TemplateFileName = EXL_TMP_FILE_KOJIN
                exclSaveFileName = EXL_SAVE_FILE_KOJIN
            End If

            ' Class prefix; for example, year 3 class 2 gives 3年2組_日常の記録（所見用）【個人別】.xlsx.
            sPrefix = C_CL.D_CL_INFO.Nen & "年" & C_CL.D_CL_INFO.Kumi & "組" & "_"
            exclSaveFileName = sPrefix & exclSaveFileName

            ' The template name goes to the shared save dialog helper. An empty path is treated as
            ' a cancel and ends without writing a file or showing the completion message.
            exclSaveFullPath = ComShare.clsUtil.ExcelSaveFileDialog(Me, TemplateFileName, exclSaveFileName)
            If String.IsNullOrEmpty(exclSaveFullPath) Then
                Exit Sub
            End If

            If frmHouhou.SheetType = F_Where.PrintSheetType.Gaki Then
                MakeExcelFileGaki(exclSaveFullPath, frmHouhou)
            Else
                MakeExcelFileKojin(exclSaveFullPath, frmHouhou)
            End If

            ' Shown after both writers return, including the case where a writer found no rows and
            ' returned early.
            ComShare.MS.clsMsg.ShowMessage(Me, ComShare.MS.clsMsg.メッセージID._16エクセル終了)
        End Using

    End Sub

    ''' <summary>
    ''' 学期別としてエクルファイルに書き込みます
    ''' </summary>
    ''' <param name="strExcelName">エクセルファイル名</param>
    ''' <param name="objFrm">出力条件フォーム</param>
    ''' <remarks></remarks>
    Private Sub MakeExcelFileGaki(ByVal strExcelName As String, ByVal objFrm As F_Where)
        ' Builds the same data conditions as the term-sheet print path, so the export and the
        ' printout cover the same pupils and term.
        Dim prtData = New PRJ_Syoken.SyokenPrintData()
        prtData.C_TC = G_TC
        prtData.C_CL = C_CL
        prtData.Nen = G_Nen
        prtData.Gaki = objFrm.Gaki
        prtData.ClassId = Me.cmbClass.SelectedValue
        With G_TC.L_TC_CLASS.FindData(G_TeacherId, Me.cmbClass.SelectedValue)
            prtData.ClassName = String.Format("{0} 年 {1} 組", .Nen, .Kumi)
        End With
        If objFrm.SelectedJidoOnly = True Then
            prtData.MinMeiboNo = Me.lstJido.GetMeiboNo(Me.lstJido.SelectedIndex)
            prtData.MaxMeiboNo = Me.lstJido.GetMeiboNo(Me.lstJido.SelectedIndex)
        Else
            prtData.MinMeiboNo = objFrm.MinMeiboNo
            prtData.MaxMeiboNo = objFrm.MaxMeiboNo
        End If


        Using objTable As DataTable = prtData.GetPrintDataGaki()
            ' With no rows, the method returns before the workbook is opened, so nothing is
            ' written to it.
            If objTable.Rows.Count = 0 Then
                Return
            End If

            Dim i As Integer
            Dim c1 As Integer
            Dim sTitle As String
            Dim st_syusi = ""
            Dim objSy_Subject As ComSys.SY_SUBJECT
            Dim objTc_Senka As ComTeacher.TC_SENKA
            Dim objSY_Subject2 As ComSys.SY_SUBJECT
            Dim objTc_Class As ComTeacher.TC_CLASS


            With XlsCreator1

                .OpenBook(strExcelName, String.Empty)
                ' Sheet name and heading come from the first row, because every row of the term
                ' table belongs to the same class and term.
                .SheetName = objTable.Rows(0)("ClassName").ToString

                ' The heading joins class name, 14 full-width spaces, term name, 23 full-width
                ' spaces and output date, and goes into row 1 column 3.
                sTitle = objTable.Rows(0)("ClassName").ToString & Strings.StrConv(Strings.Space(14), VbStrConv.Wide) & objTable.Rows(0)("GakkiName").ToString & Strings.StrConv(Strings.Space(23), VbStrConv.Wide) & objTable.Rows(0)("OutputDate").ToString

                .Cell(ComShare.clsUtil.ExlR1C1ToA1(ExcelRow.TITLE, ExcelCol.LIFE)).Value = sTitle

                ' For a specialist teacher, the title gets a subject label. Outside the Z class,
                ' the subject names of every specialist entry for the year are joined with ・. In
                ' the Z class, the single subject of the current class is used.
                If G_TeacherKbn.ToString = InputCharTypeExtend.ToID(clsCst.先生区分._2専科) Then
                    '専科
                    If G_ClassKbn.ToString <> InputCharTypeExtend.ToID(clsCst.クラス区分._2Zクラス) Then
                        For Each objTc_Senka In G_TC.L_TC_SENKA.FindList(G_Nen, -1)
                            If String.IsNullOrEmpty(st_syusi) = False Then
                                st_syusi = st_syusi & "・"
                            End If
                            objSy_Subject = G_TC.SY.L_SY_SUBJECT.FindData(objTc_Senka.SubjectCd)
                            st_syusi = st_syusi & objSy_Subject.SubjectNm
                        Next
                    Else
                        objTc_Class = G_TC.L_TC_CLASS.FindData(G_TeacherId, G_ClassId)
                        objSY_Subject2 = G_TC.SY.L_SY_SUBJECT.FindData(objTc_Class.SubjectCd)
                        st_syusi = objSY_Subject2.SubjectNm
                    End If
                End If

                If G_TC.D_TC_INFO.TeacherKbn = InputCharTypeExtend.ToID(clsCst.先生区分._2専科) Then
                    '１タイトル
                    .Cell(ComShare.clsUtil.ExlR1C1ToA1(1, 1)).Value = ("日常の記録（所見用）" & "【" & st_syusi & "】")

                Else
                    '１タイトル
                    .Cell(ComShare.clsUtil.ExlR1C1ToA1(1, 1)).Value = ("日常の記録（所見用）")
                End If

                '５セルから値を表示
                c1 = ExcelRow.GAKI1

                i = 0

                ' Each pupil takes one row from row 5 down. Column 1 gets the roll number and
                ' name, column 2 the study text and column 3 the life text.
                For Each dr As DataRow In objTable.Rows
                    .Cell(ComShare.clsUtil.ExlR1C1ToA1(c1, ExcelCol.GAKI_NAME)).Value = dr("Syuseki").ToString & "番　" & dr("SeitoName").ToString

                    .Cell(ComShare.clsUtil.ExlR1C1ToA1(c1, ExcelCol.STUDY)).Value = dr("Gakusyu").ToString

                    .Cell(ComShare.clsUtil.ExlR1C1ToA1(c1, ExcelCol.LIFE)).Value = dr("Seikatsu").ToString
                    c1 += 1
                    i += 1
                    ' RowCopy runs after every row except the last. With three pupils, rows 5, 6
                    ' and 7 are written, and RowCopy is called with (4, 5) and then (4, 6).
                    If i <= (objTable.Rows.Count - 1) Then
                        .RowCopy(4, c1 - 1)
                    End If
                Next
                ' Passing True to CloseBook saves the workbook to the chosen path.
                .CloseBook(True)

            End With

        End Using

    End Sub

    ''' <summary>
    ''' 個人別としてエクルファイルに書き込みます
    ''' </summary>
    ''' <param name="strExcelName">エクセルファイル名</param>
    ''' <param name="objFrm">出力条件フォーム</param>
    ''' <remarks></remarks>
    Private Sub MakeExcelFileKojin(ByVal strExcelName As String, ByVal objFrm As F_Where)
        Dim prtData = New PRJ_Syoken.SyokenPrintData()
        prtData.C_TC = G_TC
        prtData.C_CL = C_CL
        prtData.Nen = G_Nen
        ' Gaki is copied as on the term path, but the personal table supplies all three terms per
        ' pupil in the columns written below.
        prtData.Gaki = objFrm.Gaki
        prtData.ClassId = Me.cmbClass.SelectedValue
        With G_TC.L_TC_CLASS.FindData(G_TeacherId, Me.cmbClass.SelectedValue)
            prtData.ClassName = String.Format("{0} 年 {1} 組", .Nen, .Kumi)
        End With
        If objFrm.SelectedJidoOnly = True Then
            prtData.MinMeiboNo = Me.lstJido.GetMeiboNo(Me.lstJido.SelectedIndex)
            prtData.MaxMeiboNo = Me.lstJido.GetMeiboNo(Me.lstJido.SelectedIndex)
        Else
            prtData.MinMeiboNo = objFrm.MinMeiboNo
            prtData.MaxMeiboNo = objFrm.MaxMeiboNo
        End If

        Using objTable As DataTable = prtData.GetPrintDataSeito()
            If objTable.Rows.Count = 0 Then
                Return
            End If

            Dim st_syusi = ""
            Dim objSy_Subject As ComSys.SY_SUBJECT
            Dim objTc_Senka As ComTeacher.TC_SENKA
            Dim objSY_Subject2 As ComSys.SY_SUBJECT
            Dim objTc_Class As ComTeacher.TC_CLASS
            ' Same subject label rule as the term export. It is built once before the loop because
            ' it is the same on every pupil's sheet.
            If G_TeacherKbn.ToString = InputCharTypeExtend.ToID(clsCst.先生区分._2専科) Then
                '専科
                If G_ClassKbn.ToString <> InputCharTypeExtend.ToID(clsCst.クラス区分._2Zクラス) Then
                    For Each objTc_Senka In G_TC.L_TC_SENKA.FindList(G_Nen, -1)
                        If String.IsNullOrEmpty(st_syusi) = False Then
                            st_syusi = st_syusi & "・"
                        End If
                        objSy_Subject = G_TC.SY.L_SY_SUBJECT.FindData(objTc_Senka.SubjectCd)
                        st_syusi = st_syusi & objSy_Subject.SubjectNm
                    Next
                Else
                    objTc_Class = G_TC.L_TC_CLASS.FindData(G_TeacherId, G_ClassId)
                    objSY_Subject2 = G_TC.SY.L_SY_SUBJECT.FindData(objTc_Class.SubjectCd)
                    st_syusi = objSY_Subject2.SubjectNm
                End If
            End If

            Dim sTitleRow1 As String
            If G_TC.D_TC_INFO.TeacherKbn = InputCharTypeExtend.ToID(clsCst.先生区分._2専科) Then
                '１タイトル
                sTitleRow1 = "日常の記録（所見用）" & "【" & st_syusi & "】"
            Else
                '１タイトル
                sTitleRow1 = "日常の記録（所見用）"
            End If

            With XlsCreator1
                .OpenBook(strExcelName, String.Empty)
                ' Sheet 0 is the template; each pupil's sheet is copied from it to index i under
                ' the row's SheetName.
                .SheetNo = 0

                Dim sPrevJidoId As String = String.Empty
                Dim sSheetName As String
                Dim sTitle As String
                Dim i As Integer = 1
                For Each dr As DataRow In objTable.Rows
                    ' A new sheet starts only when JidoId differs from the previous row. This
                    ' means rows for one pupil must be adjacent, and only the first of them is
                    ' written.
                    If dr("JidoId").ToString <> sPrevJidoId Then
                        .CopySheet(0, i, dr("SheetName").ToString)
                        .SheetNo = i

                        ' Pupil name, 27 full-width spaces and the output date form the row-1
                        ' heading in column 3.
                        sTitle = dr("SeitoName").ToString & Strings.StrConv(Strings.Space(27), VbStrConv.Wide) & dr("OutputDate").ToString

                        .Cell(ComShare.clsUtil.ExlR1C1ToA1(ExcelRow.TITLE, ExcelCol.LIFE)).Value = sTitle

                        .Cell(ComShare.clsUtil.ExlR1C1ToA1(1, 1)).Value = sTitleRow1
                        ' Rows 5 to 7 are fixed to terms 1 to 3. Column 1 holds the term name,
                        ' column 2 the study text and column 3 the life text.
                        .Cell(ComShare.clsUtil.ExlR1C1ToA1(5, 1)).Value = dr("GakkiName1").ToString
                        .Cell(ComShare.clsUtil.ExlR1C1ToA1(6, 1)).Value = dr("GakkiName2").ToString
                        .Cell(ComShare.clsUtil.ExlR1C1ToA1(7, 1)).Value = dr("GakkiName3").ToString

                        .Cell(ComShare.clsUtil.ExlR1C1ToA1(5, 2)).Value = dr("Gakusyu1").ToString
                        .Cell(ComShare.clsUtil.ExlR1C1ToA1(6, 2)).Value = dr("Gakusyu2").ToString
                        .Cell(ComShare.clsUtil.ExlR1C1ToA1(7, 2)).Value = dr("Gakusyu3").ToString

                        .Cell(ComShare.clsUtil.ExlR1C1ToA1(5, 3)).Value = dr("Seikatsu1").ToString
                        .Cell(ComShare.clsUtil.ExlR1C1ToA1(6, 3)).Value = dr("Seikatsu2").ToString
                        .Cell(ComShare.clsUtil.ExlR1C1ToA1(7, 3)).Value = dr("Seikatsu3").ToString
                    End If
                    sPrevJidoId = dr("JidoId").ToString
                    ' i advances on every row, whether or not a sheet was copied for that row.
                    i += 1
                Next
                ' Deletes from sheet 0, the template that every pupil sheet was copied from. The
                ' first remaining sheet is then selected before the book is saved.
                .DeleteSheet(0, 1)
                .SheetNo = 0
                .CloseBook(True)
            End With
        End Using

    End Sub
End Class
