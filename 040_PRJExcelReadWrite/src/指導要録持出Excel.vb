Imports ComClass
Imports ComDB.DBGlobal
Imports ComShare

''' <summary>
''' 指導要録の持ち出し。シートごとに1つのメソッドで、ヘッダー（1行1列）と児童ID（1列目）、値を 指導要録読込Excel が読む所に書く。
''' </summary>
Public Class 指導要録持出Excel
    Inherits 持出Excel

    ''' <summary>
    ''' 評価評定の列：教科ごとに観点の列（評定を表示し手で入れる時は評定の列）、最後に A～C の数の3列。
    ''' header.LastKanten と header.LastCol を決める。
    ''' </summary>
    Protected Overridable Function MakeupHyokaHyotei(ByVal header As HyokaHyoteiHeaderInfo, ByVal TCN As ComTeacher.TCN, ByVal prmNen As Integer, ByVal prmGaki As Integer, ByVal blnHyoteiUmu As Boolean, ByVal blnHyoteiAuto As Boolean) As List(Of GaksyuInfo)
        Dim lst As New List(Of GaksyuInfo)
        Dim col As Integer = header.DataCol
        ' A 評定 column is added only when 評定 is shown and not calculated automatically.
        Dim blnHyotei As Boolean = blnHyoteiUmu AndAlso Not blnHyoteiAuto
        ' For the whole year (9), term 1's subject and kanten list is used.
        Dim SubList = TCN.L_TC_GAKUSYU_YOSU_SAVE.GetSubjectList(If(prmGaki = 9, 1, prmGaki))
        For Each subCd As Integer In SubList.Keys
            Dim lstKanten = SubList(subCd)
            For k As Integer = 0 To lstKanten.Count - 1
                ' StartCol marks a subject's first kanten, where row 2 gets the subject name.
                ' ColSpan is the subject's column count. LastCol marks its last column, which is
                ' the last kanten only when there is no 評定 column.
                lst.Add(New GaksyuInfo With {.StartCol = (k = 0), .ColIndex = col, .ColSpan = lstKanten.Count + If(blnHyotei, 1, 0),
                        .ColType = GaksyuInfo.Enum学習のようす.観点, .SubjectCd = subCd, .SubjectNm = lstKanten(k).SubjectNm,
                        .KantenCd = lstKanten(k).KantenCd, .KantenNm = lstKanten(k).KantenNm, .LastCol = Not blnHyotei AndAlso k = lstKanten.Count - 1})
                col += 1
            Next
            If blnHyotei Then
                lst.Add(New GaksyuInfo With {.ColType = GaksyuInfo.Enum学習のようす.評定, .SubjectCd = subCd, .ColIndex = col, .ColSpan = lstKanten.Count + 1, .LastCol = True})
                col += 1
            End If
        Next
        ' Last subject column; the A/B/C counts cover DataCol up to here. With DataCol 4 and
        ' subjects of 3 and 2 kantens plus 評定, subject columns are 4 to 10, LastKanten 10, the
        ' counts 11 to 13, and LastCol 13.
        header.LastKanten = col - 1
        For i As Integer = 1 To 3
            lst.Add(New GaksyuInfo With {.ColType = GaksyuInfo.Enum学習のようす.合計, .ColIndex = col, .KantenNm = "ABC".Substring(i - 1, 1), .LastCol = (i = 3)})
            col += 1
        Next
        header.LastCol = col - 1
        Return lst
    End Function

    ''' <summary>
    ''' 評価評定：1行目に HyokaHyoteiInfo の目印、児童の行に評価（A～C）・評定（1～3）、合計の列に数の式
    ''' </summary>
    Public Sub 評価評定(ByVal strDataId As String, ByVal TCN As ComTeacher.TCN, ByVal CL As CL, ByVal prmGaki As Integer, ByVal blnMask As Boolean, ByVal blnHyoteiUmu As Boolean, ByVal blnHyoteiAuto As Boolean, ByVal intSheetNo As Integer, ByVal dic As ValidationDic)
        Dim header As New HyokaHyoteiHeaderInfo(strDataId, CL, prmGaki)
        ' Starts with 0 data columns. MakeupHyokaHyotei then sets LastKanten and LastCol before
        ' WriteHeader and the formula loop use them.
        BeginSheet(intSheetNo, header, CL, 0)
        Dim lst As List(Of GaksyuInfo) = MakeupHyokaHyotei(header, TCN, CL.D_CL_INFO.Nen, prmGaki, blnHyoteiUmu, blnHyoteiAuto)
        WriteHeader(header.GetHeaderInfo())
        ' No headings are passed, so row 3 is filled by the loop below.
        WriteSheet("評価・評定", header, CL, prmGaki, blnMask)
        For Each g As GaksyuInfo In lst
            Select Case g.ColType
                Case GaksyuInfo.Enum学習のようす.観点
                    ' Each subject column gets its row-1 marker from HyokaHyoteiInfo; 評定 columns
                    ' use the subject-only form.
                    Call New HyokaHyoteiInfo(g.SubjectCd, g.KantenCd).Write(Me, g.ColIndex)
                    If g.StartCol Then SetValue(2, g.ColIndex, g.SubjectNm)
                    SetValue(3, g.ColIndex, g.KantenNm)
                Case GaksyuInfo.Enum学習のようす.評定
                    Call New HyokaHyoteiInfo(g.SubjectCd).Write(Me, g.ColIndex)
                    SetValue(3, g.ColIndex, "評定")
                Case GaksyuInfo.Enum学習のようす.合計
                    SetValue(3, g.ColIndex, g.KantenNm)
            End Select
        Next
        For Each JD As JidoInfo In JidoList
            For Each g As GaksyuInfo In lst
                Select Case g.ColType
                    Case GaksyuInfo.Enum学習のようす.観点
                        ' The grade is looked up with the kanten code passed through
                        ' clsUtil.GetPKanten. Each kanten cell gets a three-grade rule.
                        WriteText(JD.Row, g.ColIndex, CL.L_JD_SIDO_HYOKA.FindData(JD.DAT.JidoId, prmGaki, g.SubjectCd, clsUtil.GetPKanten(g.KantenCd)).Hyoka)
                        dic.Add(intSheetNo + 1, New ValidationInfo(ValidationInfo.EnumValidationType.Hyouka_ABC, JD.Row, g.ColIndex, ValidationInfo.EnumHyoka.ABC))
                    Case GaksyuInfo.Enum学習のようす.評定
                        Dim intHyotei As Integer = CL.L_JD_SIDO_HYOTEI.FindData(JD.DAT.JidoId, prmGaki, g.SubjectCd).Hyotei
                        ' A 評定 of 0 or less leaves the cell blank; the rule allows 3 levels.
                        WriteText(JD.Row, g.ColIndex, If(intHyotei > 0, CObj(intHyotei), Nothing))
                        dic.Add(intSheetNo + 1, New ValidationInfo(ValidationInfo.EnumValidationType.Hyotei, JD.Row, g.ColIndex, 3))
                    Case GaksyuInfo.Enum学習のようす.合計
                        ' With no subject columns, LastKanten is 3, below DataCol, and no formula
                        ' is written. Otherwise row 5 counts "A" across columns 4 to 10. 評定 cells
                        ' hold numbers and add nothing to the counts.
                        If header.LastKanten >= header.DataCol Then
                            SetValue(JD.Row, g.ColIndex, "=COUNTIF(" & clsUtil.ExlR1C1ToA1(JD.Row, header.DataCol, JD.Row, header.LastKanten) & ",""" & g.KantenNm & """)")
                        End If
                End Select
            Next
        Next
    End Sub

    ''' <summary>児童の指導要録の値（無ければ空の行）</summary>
    Private Shared Function Info(ByVal CL As CL, ByVal JD As JD_BASE, ByVal prmGaki As Integer) As JD_INFO
        ' Some lambdas call this once per field, so the same record is looked up several times for
        ' each child.
        Return CL.L_JD_INFO.FindData(prmGaki, JD.JidoId)
    End Function

    ''' <summary>文字の項目のシート（ヘッダーは HyokaHyoteiHeaderInfo の形）</summary>
    Private Sub OutputSido(ByVal intSheetNo As Integer, ByVal strDataId As String, ByVal strTitle As String, ByVal CL As CL, ByVal prmGaki As Integer, ByVal blnMask As Boolean,
                           ByVal strHead() As String, ByVal values As Func(Of JD_BASE, Object()))
        OutputText(intSheetNo, strDataId, strTitle, CL, prmGaki, blnMask, strHead, values)
    End Sub

    Public Sub 総合的な学習の時間の記録(ByVal CL As CL, ByVal prmGaki As Integer, ByVal blnMask As Boolean, ByVal intSheetNo As Integer)
        OutputSido(intSheetNo, HeaderBaseInfo.データ区分_指導要録_総合的な学習の時間の記録, "総合的な学習の時間の記録", CL, prmGaki, blnMask, {"学習活動", "観点", "評価"},
                   Function(JD) New Object() {Info(CL, JD, prmGaki).SGnaiyo, Info(CL, JD, prmGaki).SKanten, Info(CL, JD, prmGaki).SHyouka})
    End Sub

    Public Sub 外国語活動の記録(ByVal CL As CL, ByVal prmGaki As Integer, ByVal blnMask As Boolean, ByVal intSheetNo As Integer)
        OutputSido(intSheetNo, HeaderBaseInfo.データ区分_指導要録_外国語活動の記録, "外国語活動の記録", CL, prmGaki, blnMask, {"活動", "観点", "評価", "所見"},
                   Function(JD)
                       Dim d As JD_INFO = Info(CL, JD, prmGaki)
                       Return New Object() {d.GKatsudo, d.GKanten, d.GHyouka, d.GSyoken}
                   End Function)
    End Sub

    Public Sub 道徳(ByVal CL As CL, ByVal prmGaki As Integer, ByVal blnMask As Boolean, ByVal intSheetNo As Integer)
        OutputSido(intSheetNo, HeaderBaseInfo.データ区分_指導要録_道徳, "道徳", CL, prmGaki, blnMask, {"道徳の所見"},
                   Function(JD) New Object() {Info(CL, JD, prmGaki).DotokuSyoken})
    End Sub

    ''' <summary>行動の記録：10項目（○）</summary>
    Public Sub 行動の記録(ByVal CL As CL, ByVal prmGaki As Integer, ByVal blnMask As Boolean, ByVal intSheetNo As Integer, ByVal dic As ValidationDic)
        OutputSido(intSheetNo, HeaderBaseInfo.データ区分_指導要録_行動の記録, "行動の記録", CL, prmGaki, blnMask,
                   Enumerable.Range(1, 10).Select(Function(i) "項目" & i).ToArray,
                   Function(JD) Enumerable.Range(1, 10).Select(Function(i) CObj(Info(CL, JD, prmGaki).Kodo(i))).ToArray)
        ' Columns 4 to 13 hold Kodo(1) to Kodo(10). Each child's ten cells get a Check rule, keyed
        ' by sheet number + 1.
        For Each JD As JidoInfo In JidoList
            For i As Integer = 0 To 9
                dic.Add(intSheetNo + 1, New ValidationInfo(ValidationInfo.EnumValidationType.Check, JD.Row, C_DATACOL + i))
            Next
        Next
    End Sub

    Public Sub 総合所見(ByVal CL As CL, ByVal prmGaki As Integer, ByVal blnMask As Boolean, ByVal intSheetNo As Integer)
        OutputSido(intSheetNo, HeaderBaseInfo.データ区分_指導要録_総合所見, "総合所見", CL, prmGaki, blnMask, {"総合所見"},
                   Function(JD) New Object() {Info(CL, JD, prmGaki).Syoken})
    End Sub

    ''' <summary>
    ''' 教科別所見：bln1Waku なら1列（1行目に 0）、そうでなければ8列（1行目に 1～8）
    ''' </summary>
    Public Sub 教科別所見(ByVal CL As CL, ByVal blnMask As Boolean, ByVal bln1Waku As Boolean, ByVal intSheetNo As Integer)
        Dim intCount As Integer = If(bln1Waku, 1, 8)
        Dim strHead As String() = If(bln1Waku, {"教科の所見"}, Enumerable.Range(1, 8).Select(Function(i) "所見" & i).ToArray)
        ' The term comes from the global G_Gaki, since this method takes no term.
        OutputSido(intSheetNo, HeaderBaseInfo.データ区分_指導要録_教科別所見, "教科別所見", CL, ComShare.GL.clsGlobal.G_Gaki, blnMask, strHead,
                   Function(JD)
                       Dim d As JD_SIDO_TOKUGAKU = CL.L_JD_SIDO_TOKUGAKU.FindData(JD.JidoId)
                       If bln1Waku Then Return New Object() {d.Hyoka}
                       Return Enumerable.Range(1, 8).Select(Function(i) CObj(d.HyokaValue(i))).ToArray
                   End Function)
        For i As Integer = 0 To intCount - 1
            ' After OutputText has run, row 1 of each 所見 column is overwritten: 0 for the single
            ' frame, or 1 to 8 for the eight frames.
            SetValue(1, C_DATACOL + i, If(bln1Waku, 0, i + 1))
        Next
    End Sub

    Public Sub 特別活動の記録(ByVal TCN As ComTeacher.TCN, ByVal CL As CL, ByVal prmGaki As Integer, ByVal blnMask As Boolean, ByVal intSheetNo As Integer, ByVal dic As ValidationDic)
        ' False drops the 所見 column, leaving 8 columns.
        OutputTokkatsu(intSheetNo, HeaderBaseInfo.データ区分_指導要録_特別活動の記録, CL, prmGaki, blnMask, False, dic)
    End Sub

    Public Sub 出欠の記録_月別(ByVal TCN As ComTeacher.TCN, ByVal CL As CL, ByVal prmGaki As Integer, ByVal blnMask As Boolean, ByVal intSheetNo As Integer, ByVal dic As ValidationDic)
        OutputSyussekiM(intSheetNo, CL, prmGaki, blnMask, dic)
    End Sub

    Public Sub 出欠の記録_学期別(ByVal TCN As ComTeacher.TCN, ByVal CL As CL, ByVal prmGaki As Integer, ByVal blnMask As Boolean, ByVal intSheetNo As Integer, ByVal dic As ValidationDic)
        OutputSyussekiS(intSheetNo, CL, prmGaki, blnMask, dic)
    End Sub

End Class
