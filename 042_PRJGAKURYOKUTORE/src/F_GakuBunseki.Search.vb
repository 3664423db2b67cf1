' Shows one selected student's training results on this form: for each subject it fills score,
' class-average and grade-average labels and sizes horizontal bar labels by the achievement
' percentage. ProcSearch calls SetMondaiTokuten. For each subject, that method finds the unit, the
' teacher's status setting and the student's record, and uses the label-finder helpers to locate
' named controls. It fills them from GetTokuten, GetClassAverage, GetGakunenAverage and
' GetGraphData. A status of 1 splits a subject into two viewpoints (kanten 11 and 12) plus a
' total; any other status shows only a total, in the first slot. Class figures come from the C_CL
' lists, and grade figures come from the NEN_ lists that ModuleInitialize loads.
Imports ComClass
Imports ComControl
Imports ComDB
Imports ComDialog
Imports ComShare
Imports FarPoint.Win.Spread
Imports ComSpread
Imports ComTangen
Imports ComTeacher
Imports ComChart

Partial Public Class F_GakuBunseki
    Inherits ComHimaFormC

#Region " プライベート定数 "

    ''' <summary>グラフ5ファイル名</summary>
    Private ReadOnly EXL_TMP_FILE1 As String = "学力調査トレーニング【診断シート】_Graph5.xlsx"
    ''' <summary>グラフ4ファイル名</summary>
    Private ReadOnly EXL_TMP_FILE2 As String = "学力調査トレーニング【診断シート】_Graph4.xlsx"

    ''' <summary>保存ファイル名</summary>
    Private ReadOnly EXL_SAVE_FILE As String = "学力調査トレーニング【診断シート】.xlsx"

#End Region

#Region " 画面変数 "
    ''' <summary>
    ''' Unit master list. SetMondaiTokuten calls FindData on it without a null check, so it must be
    ''' assigned before a search runs.
    ''' </summary>
    Public Property L_FX_TANGEN_GAKUTORE As ComTangen.LIST_FX_TANGEN_GAKUTORE = Nothing
    ''' <summary>
    ''' Sub-question master list. It supplies the per-viewpoint maximum points in GetGraphData and
    ''' is passed to the average calculations, so it must be set before any search.
    ''' </summary>
    Public Property L_FX_SYOSETSUMON_GAKUTORE As ComTangen.LIST_FX_SYOSETSUMON_GAKUTORE = Nothing
    ''' <summary>
    ''' Subject master list. HaitenGokei from its entries is the divisor for total percentages, so
    ''' it must be set before a search runs.
    ''' </summary>
    Public Property L_FX_GAKUTORE_SUBJECT As ComTangen.LIST_FX_GAKUTORE_SUBJECT = Nothing
#End Region

    ''' <summary>
    ''' Redraws the whole display for the newly selected student. The check on _LoadFlag stops a
    ''' search from running on selection changes raised while that flag is set.
    ''' </summary>
    Private Sub lstJido_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles lstJido.SelectedIndexChanged
        If Me._LoadFlag Then Exit Sub
        Call ProcSearch(ComControl.ComHimaFormB.画面表示理由.再表示)
    End Sub

    Private Sub chkGengo_CheckedChanged(sender As System.Object, e As System.EventArgs)
        If Me._LoadFlag Then Exit Sub
        Call ProcSearch(ComControl.ComHimaFormB.画面表示理由.再表示)
    End Sub

    ''' <summary>
    ''' After class data is reloaded, the student list is refilled from the reloaded base list so
    ''' that it matches the current class.
    ''' </summary>
    Protected Overrides Sub OnPostClassDataReload()

        Me.lstJido.SetListJido(C_CL.L_JD_BASE)
    End Sub

    Protected Overrides Sub OnPrintButton()
        Call ProcPrint()
    End Sub

    Protected Overrides Sub OnExcelButton()
        Call ProcExcel()
    End Sub

    ''' <summary>
    ''' The return value follows ProcExecute: False when it reports failure, True otherwise.
    ''' </summary>
    Protected Overrides Function OnCloseButton() As Boolean

        If ProcExecute() = False Then Return False

        Return True
    End Function

    Protected Overrides Sub ModuleInitialize()

        ' The Finally block disconnects even if building either list throws, so the connection is
        ' never left open by this method.
        Try

            Call DBGlobal.G_DB.Connect()

            ' These grade-wide lists are built straight from the database and feed only
            ' GetGakunenAverage. Class-level figures use the separate C_CL lists.
            NEN_JD_TOKUTEN_SYO = New LIST_JD_TOKUTEN_SYO(DBGlobal.G_DB)
            NEN_JD_GAKUTORE = New LIST_JD_GAKUTORE(DBGlobal.G_DB)

        Finally

            Call DBGlobal.G_DB.DisConnect(True)
        End Try

        ' The student list is filled after the disconnect because it reads C_CL.L_JD_BASE rather
        ' than the database.
        Me.lstJido.SetListJido(C_CL.L_JD_BASE)

        Dim TargetOBJ As TC_PRINT_DEFAULT = DBGlobal.G_TC.L_TC_PRINT_DEFAULT.FindData(Me.Name)
    End Sub

    ''' <summary>
    ''' Reason and params are ignored: every search rebuilds all subjects in full, first the
    ''' per-subject totals and then the viewpoint breakdown.
    ''' </summary>
    Protected Overrides Sub ProcSearch(Reason As 画面表示理由, ParamArray params() As Object)
        Call SetMondaiTokuten()
        Call SetKantenTokuten()
    End Sub

    ''' <summary>
    ''' Maps a subject code to a control-name prefix. 算数 and 総合 share "San", so both subjects drive
    ''' the same labels. The three returned labels are the header cells for viewpoint A, viewpoint B
    ''' and the total.
    ''' </summary>
    Private Sub 観点ラベル(intSubjectCd As Integer, ByRef lbl1 As Label, ByRef lbl2 As Label, ByRef lbl3 As Label)
        Dim strLblNm As String = String.Empty
        Select Case intSubjectCd.ToString()
            Case CS.InputCharTypeExtend.ToID(ComShare.CS.clsCst.教科コード.国語)
                strLblNm = "Koku"
            Case CS.InputCharTypeExtend.ToID(ComShare.CS.clsCst.教科コード.社会)
                strLblNm = "Sya"
            Case CS.InputCharTypeExtend.ToID(ComShare.CS.clsCst.教科コード.算数), CS.InputCharTypeExtend.ToID(ComShare.CS.clsCst.教科コード.総合)
                strLblNm = "San"
            Case CS.InputCharTypeExtend.ToID(ComShare.CS.clsCst.教科コード.理科)
                strLblNm = "Ri"
        End Select

        ' Controls.Find searches nested containers as well (True) and takes the first match. If no
        ' control has the built name, indexing the empty result throws.
        lbl1 = Me.Controls.Find("lbl" + strLblNm + "A", True)(0)
        lbl2 = Me.Controls.Find("lbl" + strLblNm + "B", True)(0)
        lbl3 = Me.Controls.Find("lbl" + strLblNm + "Goukei", True)(0)

    End Sub

    ''' <summary>
    ''' Same prefix mapping, resolving the student's own score cells, such as lblKokuKojin_A,
    ''' lblKokuKojin_B and lblKokuKojin_Goukei for 国語.
    ''' </summary>
    Private Sub 得点ラベル(intSubjectCd As Integer, ByRef lbl1 As Label, ByRef lbl2 As Label, ByRef lbl3 As Label)
        Dim strLblNm As String = String.Empty
        Select Case intSubjectCd.ToString()
            Case CS.InputCharTypeExtend.ToID(ComShare.CS.clsCst.教科コード.国語)
                strLblNm = "Koku"
            Case CS.InputCharTypeExtend.ToID(ComShare.CS.clsCst.教科コード.社会)
                strLblNm = "Sya"
            Case CS.InputCharTypeExtend.ToID(ComShare.CS.clsCst.教科コード.算数), CS.InputCharTypeExtend.ToID(ComShare.CS.clsCst.教科コード.総合)
                strLblNm = "San"
            Case CS.InputCharTypeExtend.ToID(ComShare.CS.clsCst.教科コード.理科)
                strLblNm = "Ri"
        End Select

        lbl1 = Me.Controls.Find("lbl" + strLblNm + "Kojin_A", True)(0)
        lbl2 = Me.Controls.Find("lbl" + strLblNm + "Kojin_B", True)(0)
        lbl3 = Me.Controls.Find("lbl" + strLblNm + "Kojin_Goukei", True)(0)

    End Sub

    ''' <summary>
    ''' Same prefix mapping, resolving the class-average cells (…Gakyu_A, …Gakyu_B, …Gakyu_Goukei).
    ''' </summary>
    Private Sub 学級平均ラベル(intSubjectCd As Integer, ByRef lbl1 As Label, ByRef lbl2 As Label, ByRef lbl3 As Label)
        Dim strLblNm As String = String.Empty
        Select Case intSubjectCd.ToString()
            Case CS.InputCharTypeExtend.ToID(ComShare.CS.clsCst.教科コード.国語)
                strLblNm = "Koku"
            Case CS.InputCharTypeExtend.ToID(ComShare.CS.clsCst.教科コード.社会)
                strLblNm = "Sya"
            Case CS.InputCharTypeExtend.ToID(ComShare.CS.clsCst.教科コード.算数), CS.InputCharTypeExtend.ToID(ComShare.CS.clsCst.教科コード.総合)
                strLblNm = "San"
            Case CS.InputCharTypeExtend.ToID(ComShare.CS.clsCst.教科コード.理科)
                strLblNm = "Ri"
        End Select

        lbl1 = Me.Controls.Find("lbl" + strLblNm + "Gakyu_A", True)(0)
        lbl2 = Me.Controls.Find("lbl" + strLblNm + "Gakyu_B", True)(0)
        lbl3 = Me.Controls.Find("lbl" + strLblNm + "Gakyu_Goukei", True)(0)


    End Sub

    ''' <summary>
    ''' Same prefix mapping, resolving the grade-average cells (…Gakunen_A, …Gakunen_B,
    ''' …Gakunen_Goukei).
    ''' </summary>
    Private Sub 学年平均ラベル(intSubjectCd As Integer, ByRef lbl1 As Label, ByRef lbl2 As Label, ByRef lbl3 As Label)
        Dim strLblNm As String = String.Empty
        Select Case intSubjectCd.ToString()
            Case CS.InputCharTypeExtend.ToID(ComShare.CS.clsCst.教科コード.国語)
                strLblNm = "Koku"
            Case CS.InputCharTypeExtend.ToID(ComShare.CS.clsCst.教科コード.社会)
                strLblNm = "Sya"
            Case CS.InputCharTypeExtend.ToID(ComShare.CS.clsCst.教科コード.算数), CS.InputCharTypeExtend.ToID(ComShare.CS.clsCst.教科コード.総合)
                strLblNm = "San"
            Case CS.InputCharTypeExtend.ToID(ComShare.CS.clsCst.教科コード.理科)
                strLblNm = "Ri"
        End Select

        lbl1 = Me.Controls.Find("lbl" + strLblNm + "Gakunen_A", True)(0)
        lbl2 = Me.Controls.Find("lbl" + strLblNm + "Gakunen_B", True)(0)
        lbl3 = Me.Controls.Find("lbl" + strLblNm + "Gakunen_Goukei", True)(0)

    End Sub

    ''' <summary>
    ''' Same prefix mapping, resolving the three bar labels (for example lblSan_A, lblSan_B and
    ''' lblSan_Goukei). Their width and colour form the graph.
    ''' </summary>
    Private Sub 到達率グラフ(intSubjectCd As Integer, ByRef lbl1 As Label, ByRef lbl2 As Label, ByRef lbl3 As Label)
        Dim strLblNm As String = String.Empty
        Select Case intSubjectCd.ToString()
            Case CS.InputCharTypeExtend.ToID(ComShare.CS.clsCst.教科コード.国語)
                strLblNm = "Koku"
            Case CS.InputCharTypeExtend.ToID(ComShare.CS.clsCst.教科コード.社会)
                strLblNm = "Sya"
            Case CS.InputCharTypeExtend.ToID(ComShare.CS.clsCst.教科コード.算数), CS.InputCharTypeExtend.ToID(ComShare.CS.clsCst.教科コード.総合)
                strLblNm = "San"
            Case CS.InputCharTypeExtend.ToID(ComShare.CS.clsCst.教科コード.理科)
                strLblNm = "Ri"
        End Select

        lbl1 = Me.Controls.Find("lbl" + strLblNm + "_A", True)(0)
        lbl2 = Me.Controls.Find("lbl" + strLblNm + "_B", True)(0)
        lbl3 = Me.Controls.Find("lbl" + strLblNm + "_Goukei", True)(0)

    End Sub

    ''' <summary>
    ''' Returns three display strings for the student's score. With status 1 they are viewpoint 11,
    ''' viewpoint 12 and the total. Otherwise only slot 0 holds the total and slots 1 and 2 stay
    ''' empty.
    ''' </summary>
    Private Function GetTokuten(ByVal FX_TANGEN_GAKUTORE As ComTangen.FX_TANGEN_GAKUTORE, ByVal TC_SYOSETSU_GAKUTORE As ComTeacher.TC_SYOSETSU_GAKUTORE, ByVal prmJidoId As String, ByVal prmSubjectCd As Integer) As String()
        Dim JD_GAKUTORE As JD_GAKUTORE = Nothing

        Dim strRtn(2) As String
        strRtn(0) = String.Empty
        strRtn(1) = String.Empty
        strRtn(2) = String.Empty

        JD_GAKUTORE = C_CL.L_JD_GAKUTORE.FindData(prmJidoId, prmSubjectCd, FX_TANGEN_GAKUTORE.TangenCd, TC_SYOSETSU_GAKUTORE.Status)
        ' An absent student (Ketsu = 1) gets "欠" in every slot the current layout uses: all three
        ' slots with status 1, or slot 0 alone otherwise.
        If JD_GAKUTORE.Ketsu = 1 Then
            If TC_SYOSETSU_GAKUTORE.Status = 1 Then
                strRtn(0) = "欠"
                strRtn(1) = "欠"
                strRtn(2) = "欠"
            Else
                strRtn(0) = "欠"
            End If

        Else
            If TC_SYOSETSU_GAKUTORE.Status = 1 Then
                ' Viewpoint scores come from the per-question score list, while the total comes
                ' from the aggregated record found above.
                Dim intTokuten1 As Integer = C_CL.L_JD_TOKUTEN_SYO.GetKantenTokuten(prmJidoId, prmSubjectCd, FX_TANGEN_GAKUTORE.TangenCd, clsUtil.GetKanten(11, 0))
                Dim intTokuten2 As Integer = C_CL.L_JD_TOKUTEN_SYO.GetKantenTokuten(prmJidoId, prmSubjectCd, FX_TANGEN_GAKUTORE.TangenCd, clsUtil.GetKanten(12, 0))

                strRtn(0) = clsUtil.gfncEmptyCnvInt(intTokuten1)
                strRtn(1) = clsUtil.gfncEmptyCnvInt(intTokuten2)
                strRtn(2) = clsUtil.gfncEmptyCnvInt(JD_GAKUTORE.Goukei)
            Else
                strRtn(0) = clsUtil.gfncEmptyCnvInt(JD_GAKUTORE.Goukei)
            End If
        End If

        Return strRtn
    End Function

    ''' <summary>
    ''' Class average in the same three-slot layout as GetTokuten. Viewpoint averages come from the
    ''' class question-score list, and the total average comes from the class aggregate list.
    ''' </summary>
    Private Function GetClassAverage(ByVal FX_TANGEN_GAKUTORE As ComTangen.FX_TANGEN_GAKUTORE, ByVal TC_SYOSETSU_GAKUTORE As ComTeacher.TC_SYOSETSU_GAKUTORE, ByVal prmSubjectCd As Integer) As String()
        Dim strRtn(2) As String
        strRtn(0) = String.Empty
        strRtn(1) = String.Empty
        strRtn(2) = String.Empty

        If TC_SYOSETSU_GAKUTORE.Status = 1 Then
            Dim intTokuten1 As Integer = C_CL.L_JD_TOKUTEN_SYO.GetKantenAverage(L_FX_SYOSETSUMON_GAKUTORE, prmSubjectCd, FX_TANGEN_GAKUTORE.TangenCd, String.Empty, clsUtil.GetKanten(11, 0))
            Dim intTokuten2 As Integer = C_CL.L_JD_TOKUTEN_SYO.GetKantenAverage(L_FX_SYOSETSUMON_GAKUTORE, prmSubjectCd, FX_TANGEN_GAKUTORE.TangenCd, String.Empty, clsUtil.GetKanten(12, 0))
            strRtn(0) = ComShare.clsUtil.gfncEmptyCnvInt(intTokuten1)
            strRtn(1) = ComShare.clsUtil.gfncEmptyCnvInt(intTokuten2)
            strRtn(2) = ComShare.clsUtil.gfncEmptyCnvInt(C_CL.L_JD_GAKUTORE.GetSubjectAverage(C_TCN, L_FX_TANGEN_GAKUTORE, prmSubjectCd))
        Else
            strRtn(0) = ComShare.clsUtil.gfncEmptyCnvInt(C_CL.L_JD_GAKUTORE.GetSubjectAverage(C_TCN, L_FX_TANGEN_GAKUTORE, prmSubjectCd))
        End If

        Return strRtn

    End Function

    ''' <summary>
    ''' Same layout and calculation as GetClassAverage, but read from the grade-wide NEN_ lists
    ''' loaded in ModuleInitialize.
    ''' </summary>
    Private Function GetGakunenAverage(ByVal FX_TANGEN_GAKUTORE As ComTangen.FX_TANGEN_GAKUTORE, ByVal TC_SYOSETSU_GAKUTORE As ComTeacher.TC_SYOSETSU_GAKUTORE, ByVal prmSubjectCd As Integer) As String()
        Dim strRtn(2) As String
        strRtn(0) = String.Empty
        strRtn(1) = String.Empty
        strRtn(2) = String.Empty

        If TC_SYOSETSU_GAKUTORE.Status = 1 Then
            Dim intTokuten1 As Integer = NEN_JD_TOKUTEN_SYO.GetKantenAverage(L_FX_SYOSETSUMON_GAKUTORE, prmSubjectCd, FX_TANGEN_GAKUTORE.TangenCd, String.Empty, clsUtil.GetKanten(11, 0))
            Dim intTokuten2 As Integer = NEN_JD_TOKUTEN_SYO.GetKantenAverage(L_FX_SYOSETSUMON_GAKUTORE, prmSubjectCd, FX_TANGEN_GAKUTORE.TangenCd, String.Empty, clsUtil.GetKanten(12, 0))
            strRtn(0) = ComShare.clsUtil.gfncEmptyCnvInt(intTokuten1)
            strRtn(1) = ComShare.clsUtil.gfncEmptyCnvInt(intTokuten2)
            strRtn(2) = ComShare.clsUtil.gfncEmptyCnvInt(NEN_JD_GAKUTORE.GetSubjectAverage(C_TCN, L_FX_TANGEN_GAKUTORE, prmSubjectCd))
        Else
            strRtn(0) = ComShare.clsUtil.gfncEmptyCnvInt(NEN_JD_GAKUTORE.GetSubjectAverage(C_TCN, L_FX_TANGEN_GAKUTORE, prmSubjectCd))
        End If

        Return strRtn

    End Function

    ''' <summary>
    ''' Returns bar percentages in the same slot layout, with -1 meaning "draw no bar". Viewpoint
    ''' bars are filled only for status 1 with a student who was not absent. A viewpoint with zero
    ''' maximum points stays -1 rather than dividing by zero.
    ''' </summary>
    Private Function GetGraphData(ByVal FX_TANGEN_GAKUTORE As ComTangen.FX_TANGEN_GAKUTORE, ByVal TC_SYOSETSU_GAKUTORE As ComTeacher.TC_SYOSETSU_GAKUTORE, ByVal prmJidoId As String, ByVal prmSubjectCd As Integer) As Integer()
        Dim intRtn(2) As Integer
        intRtn(0) = -1
        intRtn(1) = -1
        intRtn(2) = -1
        Dim JD_GAKUTORE = C_CL.L_JD_GAKUTORE.FindData(prmJidoId, prmSubjectCd, FX_TANGEN_GAKUTORE.TangenCd, TC_SYOSETSU_GAKUTORE.Status)
        If TC_SYOSETSU_GAKUTORE.Status = 1 Then
            If JD_GAKUTORE.Ketsu <> 1 Then

                Dim intTokuten1 As Integer = C_CL.L_JD_TOKUTEN_SYO.GetKantenTokuten(prmJidoId, prmSubjectCd, FX_TANGEN_GAKUTORE.TangenCd, clsUtil.GetKanten(11, 0))
                Dim intTokuten2 As Integer = C_CL.L_JD_TOKUTEN_SYO.GetKantenTokuten(prmJidoId, prmSubjectCd, FX_TANGEN_GAKUTORE.TangenCd, clsUtil.GetKanten(12, 0))

                Dim intHaiten1 As Integer = L_FX_SYOSETSUMON_GAKUTORE.GetHaiten(FX_TANGEN_GAKUTORE.TangenCd, clsUtil.GetKanten(11, 0))
                Dim intHaiten2 As Integer = L_FX_SYOSETSUMON_GAKUTORE.GetHaiten(FX_TANGEN_GAKUTORE.TangenCd, clsUtil.GetKanten(12, 0))

                If intHaiten1 <> 0 Then
                    ' Percentages are truncated, not rounded. For example, 17 points out of 25
                    ' gives 1700 / 25 = 68, and 19 out of 30 gives 63.33, which becomes 63.
                    intRtn(0) = CInt(ComShare.clsUtil.ToRoundDown(CDbl(intTokuten1 * 100) / CDbl(intHaiten1), 0))
                End If
                If intHaiten2 <> 0 Then
                    intRtn(1) = CInt(ComShare.clsUtil.ToRoundDown(CDbl(intTokuten2 * 100) / CDbl(intHaiten2), 0))
                End If

            End If
        End If

        ' The total bar goes to slot 2 when viewpoints are shown, or to slot 0 when only the total
        ' is shown. A Goukei of -1 or an absent student leaves it at -1.
        Dim FX_GAKUTORE_SUBJECT_TACK As ComTangen.FX_GAKUTORE_SUBJECT = L_FX_GAKUTORE_SUBJECT.FindData(prmSubjectCd)
        If JD_GAKUTORE.Goukei <> -1 Then
            If JD_GAKUTORE.Ketsu <> 1 Then
                If TC_SYOSETSU_GAKUTORE.Status = 1 Then
                    ' For example, a Goukei of 43 with a HaitenGokei of 60 gives 4300 / 60 =
                    ' 71.67, which is truncated to 71.
                    intRtn(2) = CInt(ComShare.clsUtil.ToRoundDown(CDbl(JD_GAKUTORE.Goukei * 100) / CDbl(FX_GAKUTORE_SUBJECT_TACK.HaitenGokei), 0))
                Else
                    intRtn(0) = CInt(ComShare.clsUtil.ToRoundDown(CDbl(JD_GAKUTORE.Goukei * 100) / CDbl(FX_GAKUTORE_SUBJECT_TACK.HaitenGokei), 0))
                End If
            End If
        End If

        Return intRtn

    End Function

    ''' <summary>
    ''' Builds the per-subject display for the selected student. The bar width scale is Panel2's
    ''' width, so 100% fills the panel.
    ''' </summary>
    Private Sub SetMondaiTokuten()
        Dim intWidth As Integer = Me.Panel2.Size.Width
        ' Four subjects are drawn. 総合 is not in this array, although the label helpers map it to
        ' the 算数 controls.
        Dim intSubjectCds As Integer() = {CS.InputCharTypeExtend.ToID(ComShare.CS.clsCst.教科コード.国語), _
                                         CS.InputCharTypeExtend.ToID(ComShare.CS.clsCst.教科コード.社会), _
                                         CS.InputCharTypeExtend.ToID(ComShare.CS.clsCst.教科コード.算数), _
                                         CS.InputCharTypeExtend.ToID(ComShare.CS.clsCst.教科コード.理科)}


        For Each intSubjectCd As Integer In intSubjectCds
            Dim ImagePath As String = String.Empty
            Dim FX_GAKUTORE_SUBJECT As ComTangen.FX_GAKUTORE_SUBJECT = L_FX_GAKUTORE_SUBJECT.FindData(intSubjectCd)
            ' The unit is looked up for the current school year and grade. Its TangenCd then
            ' selects the teacher's setting and the student's record for that unit.
            Dim FX_TANGEN_GAKUTORE As ComTangen.FX_TANGEN_GAKUTORE = L_FX_TANGEN_GAKUTORE.FindData(GL.clsGlobal.G_Nendo, GL.clsGlobal.G_Nen, intSubjectCd)
            Dim TC_SYOSETSU_GAKUTORE As ComTeacher.TC_SYOSETSU_GAKUTORE = C_TCN.L_TC_SYOSETSU_GAKUTORE.FindData(intSubjectCd, FX_TANGEN_GAKUTORE.TangenCd)
            '生徒の集計結果を取得
            Dim JD_GAKUTORE As JD_GAKUTORE = C_CL.L_JD_GAKUTORE.FindData(lstJido.SelectedValue, intSubjectCd, FX_TANGEN_GAKUTORE.TangenCd, TC_SYOSETSU_GAKUTORE.Status)

            'ラベル
            Dim lbl1 As Label = Nothing
            Dim lbl2 As Label = Nothing
            Dim lbl3 As Label = Nothing

            ' lbl1–lbl3 are rebound by each helper call below. Each group of text assignments must
            ' therefore directly follow its own helper call, or it would write into the previous
            ' group of cells.
            Call 観点ラベル(intSubjectCd, lbl1, lbl2, lbl3)


            ' With status 1 the headers show the two viewpoint names and "合計". Otherwise only the
            ' first header reads "合計" and the other two are blanked.
            If TC_SYOSETSU_GAKUTORE.Status = 1 Then
                lbl1.Text = DBGlobal.G_SY.L_SY_KANTEN.FindData(intSubjectCd, clsUtil.GetKanten(11, 0)).KantenNm
                lbl2.Text = DBGlobal.G_SY.L_SY_KANTEN.FindData(intSubjectCd, clsUtil.GetKanten(12, 0)).KantenNm
                lbl3.Text = "合計"
            Else
                lbl1.Text = "合計"
                lbl2.Text = String.Empty
                lbl3.Text = String.Empty
            End If

            Call 得点ラベル(intSubjectCd, lbl1, lbl2, lbl3)
            Dim strTokuten() As String = GetTokuten(FX_TANGEN_GAKUTORE, TC_SYOSETSU_GAKUTORE, lstJido.SelectedValue, intSubjectCd)

            lbl1.Text = strTokuten(0)
            lbl2.Text = strTokuten(1)
            lbl3.Text = strTokuten(2)
            Call 学級平均ラベル(intSubjectCd, lbl1, lbl2, lbl3)
            Dim strKyuHeikin() As String = GetClassAverage(FX_TANGEN_GAKUTORE, TC_SYOSETSU_GAKUTORE, intSubjectCd)
            lbl1.Text = strKyuHeikin(0)
            lbl2.Text = strKyuHeikin(1)
            lbl3.Text = strKyuHeikin(2)
            Call 学年平均ラベル(intSubjectCd, lbl1, lbl2, lbl3)
            Dim strGakuHeikin() As String = GetGakunenAverage(FX_TANGEN_GAKUTORE, TC_SYOSETSU_GAKUTORE, intSubjectCd)
            lbl1.Text = strGakuHeikin(0)
            lbl2.Text = strGakuHeikin(1)
            lbl3.Text = strGakuHeikin(2)
            Call 到達率グラフ(intSubjectCd, lbl1, lbl2, lbl3)

            'グラフ描画

            Dim clrGraph1 As System.Drawing.Color = DBGlobal.G_SY.L_SY_GRAPH_COLOR.GetColor(intSubjectCd, clsUtil.GetKanten(11, 0), 0)
            Dim clrGraph2 As System.Drawing.Color = DBGlobal.G_SY.L_SY_GRAPH_COLOR.GetColor(intSubjectCd, clsUtil.GetKanten(12, 0), 0)
            Dim clrGraph3 As System.Drawing.Color = DBGlobal.G_SY.L_SY_GRAPH_COLOR.GetColor(intSubjectCd, 99, 0) 'かんてん99で色を取る



            ' lbl1–lbl3 now refer to the bar labels, so everything from here on sizes and colours
            ' the graph.
            Dim intGraphData() As Integer = GetGraphData(FX_TANGEN_GAKUTORE, TC_SYOSETSU_GAKUTORE, lstJido.SelectedValue, intSubjectCd)

            If TC_SYOSETSU_GAKUTORE.Status = 1 Then
                lbl1.BackColor = clrGraph1
                lbl2.BackColor = clrGraph2
                lbl3.BackColor = clrGraph3

                If JD_GAKUTORE.Ketsu <> 1 Then
                    If intGraphData(0) <> -1 Then
                        ' The bar width is the percentage of the panel width, truncated. For
                        ' example, with a panel 400 pixels wide, 68% gives 68 × 400 / 100 = 272
                        ' pixels.
                        Dim intBun1 As Integer = CInt(clsUtil.ToRoundDown(CDbl(intGraphData(0) * intWidth) / CDbl(100), 0))
                        lbl1.Size = New Size(intBun1, lbl1.Size.Height)
                        lbl1.Visible = True
                    Else
                        lbl1.Visible = False
                    End If

                    If intGraphData(1) <> -1 Then
                        Dim intBun2 As Integer = CInt(clsUtil.ToRoundDown(CDbl(intGraphData(1) * intWidth) / CDbl(100), 0))
                        lbl2.Size = New Size(intBun2, lbl1.Size.Height)
                        lbl2.Visible = True
                    Else
                        lbl2.Visible = False
                    End If
                Else
                    lbl1.Visible = False
                    lbl2.Visible = False
                End If
            Else
                ' Without viewpoints, the first bar shows the total in the total colour, and the
                ' other two bars are hidden.
                lbl1.BackColor = clrGraph3
                lbl2.Visible = False
                lbl3.Visible = False
            End If

            ' The total bar is sized only when the student has a Goukei other than -1 and was not
            ' absent. Otherwise whichever label carries the total in the current layout is hidden.
            If JD_GAKUTORE.Goukei <> -1 Then
                If JD_GAKUTORE.Ketsu <> 1 Then
                    If TC_SYOSETSU_GAKUTORE.Status = 1 Then
                        Dim intBun3 As Integer = CInt(clsUtil.ToRoundDown(CDbl(intGraphData(2) * intWidth) / CDbl(100), 0))
                        lbl3.Size = New Size(intBun3, lbl3.Size.Height)
                        lbl3.Visible = True
                        ' Tag keeps the total's truncated percentage on the bar label, calculated
                        ' the same way as in GetGraphData.
                        lbl3.Tag = clsUtil.ToRoundDown(CDbl(JD_GAKUTORE.Goukei * 100) / CDbl(FX_GAKUTORE_SUBJECT.HaitenGokei), 0)
                    Else
                        Dim intBun As Integer = CInt(clsUtil.ToRoundDown(CDbl(intGraphData(0) * intWidth) / CDbl(100), 0))
                        lbl1.Size = New Size(intBun, lbl3.Size.Height)
                        lbl1.Visible = True
                        lbl1.Tag = clsUtil.ToRoundDown(CDbl(JD_GAKUTORE.Goukei * 100) / CDbl(FX_GAKUTORE_SUBJECT.HaitenGokei), 0)
                    End If
                Else
                    If TC_SYOSETSU_GAKUTORE.Status = 1 Then
                        lbl3.Visible = False
                    Else
                        lbl1.Visible = False
                    End If
                End If
            Else
                If TC_SYOSETSU_GAKUTORE.Status = 1 Then
                    lbl3.Visible = False
                Else
                    lbl1.Visible = False
                End If
            End If

        Next
    End Sub

    ''' <summary>
    ''' Returns four labels for one viewpoint row of a subject: name, student score, class average
    ''' and grade average. For example, 国語 with index 2 resolves lblKokuKantenName2, lblKokuKanten2,
    ''' lblKokuGakyuKanten2 and lblKokuGaknenKanten2. The same Find rule applies, so a missing name
    ''' throws.
    ''' </summary>
    Private Function 評価領域別ラベル(ByVal intSubjectCd As Integer, ByVal intIndex As Integer) As Label()
        Dim lbl(3) As Label
        Dim strLblNm As String = String.Empty
        Select Case intSubjectCd.ToString()
            Case CS.InputCharTypeExtend.ToID(ComShare.CS.clsCst.教科コード.国語)
                strLblNm = "Koku"
            Case CS.InputCharTypeExtend.ToID(ComShare.CS.clsCst.教科コード.社会)
                strLblNm = "Sya"
            Case CS.InputCharTypeExtend.ToID(ComShare.CS.clsCst.教科コード.算数), CS.InputCharTypeExtend.ToID(ComShare.CS.clsCst.教科コード.総合)
                strLblNm = "San"
            Case CS.InputCharTypeExtend.ToID(ComShare.CS.clsCst.教科コード.理科)
                strLblNm = "Ri"
        End Select
        lbl(0) = Me.Controls.Find("lbl" + strLblNm + "KantenName" + intIndex.ToString, True)(0)
        lbl(1) = Me.Controls.Find("lbl" + strLblNm + "Kanten" + intIndex.ToString, True)(0)
        lbl(2) = Me.Controls.Find("lbl" + strLblNm + "GakyuKanten" + intIndex.ToString, True)(0)
        lbl(3) = Me.Controls.Find("lbl" + strLblNm + "GaknenKanten" + intIndex.ToString, True)(0)
        Return lbl
    End Function


End Class
