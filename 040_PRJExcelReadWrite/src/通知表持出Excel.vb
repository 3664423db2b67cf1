Imports ComClass
Imports ComDB.DBGlobal
Imports ComShare
Imports ComShare.GL.clsGlobal

''' <summary>
''' 通知表の持ち出し。シートごとに1つのメソッドで、ヘッダー（1行1列）と児童ID（1列目）、値を 通知表読込Excel が読む所に書く。
''' </summary>
Public Class 通知表持出Excel
    Inherits 持出Excel

#Region "オーバーライドできる設定"
    ''' <summary>学習のようすのデータ区分</summary>
    Protected Overridable Function GetDataId() As String
        ' Subclasses can override this id. 学習のようす passes it to GakusyuHeaderInfo as the data id of
        ' the sheet.
        Return HeaderBaseInfo.データ区分_通知表_学習のようす
    End Function

    ''' <summary>評価段階（1～3 は A～C、4 は A～D、5 は A～E）</summary>
    Protected Overridable Function GetHyokaDankai(ByVal intNen As Integer, ByVal intGaki As Integer) As Integer
        ' The default of 3 gives the A to C scale for every year and term. DankaiCount also turns
        ' any value of 3 or less into 3.
        Return 3
    End Function

    ''' <summary>評定段階（1～3 は 1～3、4、5）</summary>
    Protected Overridable Function GetHyoteiDankai(ByVal intNen As Integer, ByVal intGaki As Integer) As Integer
        ' Returning 0 here makes MakeupGakusyu set HyoteiUmu to False, and then no 評定 columns are
        ' added. With the default of 3, the 評定 columns appear unless blnHyoteiAuto is True.
        Return 3
    End Function

    ''' <summary>年間評定フラグ（学年末の学期なら 1）</summary>
    Protected Overridable Function GetNenkanFlag(ByVal intNen As Integer) As Integer
        ' The result is stored in header.Nenkan by 学習のようす. Nothing else in this class reads it.
        Return 0
    End Function

    ''' <summary>外国語活動の3観点の名前</summary>
    Protected Overridable Function 外国語活動観点名(ByVal intNen As Integer) As String()
        ' 外国語活動の記録 reads indexes 0, 1 and 2 of this array, so an override must return at least
        ' three names.
        Return {"知識・技能", "思考・判断・表現", "主体的に学習に取り組む態度"}
    End Function

    ''' <summary>
    ''' 学習のようすの列：教科ごとに観点の列（評定を手で入れる時は評定の列）、最後に評価の数の合計の列。
    ''' header.LastKanten と header.LastCol を決める。
    ''' </summary>
    Protected Overridable Function MakeupGakusyu(ByVal header As GakusyuHeaderInfo, ByVal TCN As ComTeacher.TCN, ByVal prmNen As Integer, ByVal prmGaki As Integer, ByVal blnHyoteiAuto As Boolean) As List(Of GaksyuInfo)
        Dim lst As New List(Of GaksyuInfo)
        ' Every added entry takes the next column, starting at header.DataCol, so the position in
        ' lst and the sheet column advance together.
        Dim col As Integer = header.DataCol
        ' header.HyoteiDankai must already be set before this call. 学習のようす sets it just before
        ' calling.
        header.HyoteiUmu = header.HyoteiDankai > 0
        ' A 評定 column is added only when the sheet has a 評定 scale and 評定 is not filled in
        ' automatically.
        Dim blnHyotei As Boolean = header.HyoteiUmu AndAlso Not blnHyoteiAuto
        ' Subject and 観点 columns follow the order of SubList.Keys and of each subject's 観点 list.
        Dim SubList = TCN.L_TC_GAKUSYU_YOSU_SAVE.GetSubjectList(prmGaki)
        For Each subCd As Integer In SubList.Keys
            Dim lstKanten = SubList(subCd)
            For k As Integer = 0 To lstKanten.Count - 1
                ' With DataCol 5, two subjects of three 観点 each, and 評定 shown, the first subject
                ' takes columns 5 to 7 plus 評定 8, and the second takes 9 to 11 plus 12. ColSpan is
                ' 4, and LastCol falls on the 評定 column rather than on a 観点 column.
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
        ' When there are no subjects, col is still DataCol, so LastKanten ends up one less than
        ' DataCol. 学習のようす checks for this before writing COUNTIF.
        header.LastKanten = col - 1
        ' HyokaHyoteiDankai comes from DankaiCount, so it is 3 or more. Each stage gets one count
        ' column labeled A, B, C and so on. A value above 5 would make Substring throw.
        For k As Integer = 1 To header.HyokaHyoteiDankai
            lst.Add(New GaksyuInfo With {.ColType = GaksyuInfo.Enum学習のようす.合計, .ColIndex = col, .KantenNm = "ABCDE".Substring(k - 1, 1), .LastCol = (k = header.HyokaHyoteiDankai)})
            col += 1
        Next
        ' In the example above with three stages, the count columns are 13 to 15, and LastCol
        ' becomes 15.
        header.LastCol = col - 1
        Return lst
    End Function
#End Region

    ''' <summary>段階の数（1～3 は 3）</summary>
    Private Shared Function DankaiCount(ByVal intDankai As Integer) As Integer
        ' Zero, negative values and 1 to 3 all become 3, so the smallest scale is A to C. The
        ' values 4 and 5 pass through unchanged.
        Return If(intDankai <= 3, 3, intDankai)
    End Function

    ''' <summary>
    ''' 学習のようす：1行目に HyokaHyoteiInfo の目印、児童の行に評価（A～）・評定（数）、合計の列に評価の数の式
    ''' </summary>
    Public Sub 学習のようす(ByVal TCN As ComTeacher.TCN, ByVal CL As CL, ByVal prmGaki As Integer, ByVal blnMask As Boolean, ByVal blnHyoteiAuto As Boolean, ByVal intSheetNo As Integer, ByVal dic As ValidationDic)
        Dim intNen As Integer = CL.D_CL_INFO.Nen
        Dim header As New GakusyuHeaderInfo(GetDataId(), CL, prmGaki)
        header.SyosikiMei = G_TC.L_TC_SYOSIKI.FindData(G_TeacherId).SyoshikiMei
        header.Nenkan = GetNenkanFlag(intNen)
        header.HyokaDankai = GetHyokaDankai(intNen, prmGaki)
        header.HyoteiDankai = GetHyoteiDankai(intNen, prmGaki)
        ' The number of count columns depends only on the 評価 scale, not on the 評定 scale.
        header.HyokaHyoteiDankai = DankaiCount(header.HyokaDankai)
        BeginSheet(intSheetNo, header, CL, 0)
        ' MakeupGakusyu sets HyoteiUmu, LastKanten and LastCol on header. It runs before
        ' WriteHeader takes header.GetHeaderInfo().
        Dim lst As List(Of GaksyuInfo) = MakeupGakusyu(header, TCN, intNen, prmGaki, blnHyoteiAuto)
        WriteHeader(header.GetHeaderInfo())
        WriteSheet("学習のようす", header, CL, prmGaki, blnMask)
        ' The heading pass runs once. Row 1 gets the HyokaHyoteiInfo marker of subject and 観点, or
        ' of the subject alone for 評定. Row 2 gets the subject name, only on the first column of
        ' each block. Row 3 gets the 観点 name, "評定" or the count letter.
        For Each g As GaksyuInfo In lst
            Select Case g.ColType
                Case GaksyuInfo.Enum学習のようす.観点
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
        ' Each student row repeats the same column list, so the cells line up with the headings
        ' written above.
        For Each JD As JidoInfo In JidoList
            For Each g As GaksyuInfo In lst
                Select Case g.ColType
                    Case GaksyuInfo.Enum学習のようす.観点
                        WriteText(JD.Row, g.ColIndex, CL.L_JD_AYUMI_HYOKA.FindData(JD.DAT.JidoId, prmGaki, g.SubjectCd, g.KantenCd).Hyoka)
                        ' The validation is keyed by intSheetNo + 1. The allowed range comes from
                        ' the scale: HyokaDankai 4 gives DankaiCount 4, that is A to D.
                        dic.Add(intSheetNo + 1, New ValidationInfo(ValidationInfo.EnumValidationType.Hyouka_ABC, JD.Row, g.ColIndex, DankaiCount(header.HyokaDankai)))
                    Case GaksyuInfo.Enum学習のようす.評定
                        Dim intHyotei As Integer = CL.L_JD_AYUMI_HYOTEI.FindData(JD.DAT.JidoId, prmGaki, g.SubjectCd).Hyotei
                        ' A 評定 of 0 or less is written as an empty cell rather than as 0.
                        WriteText(JD.Row, g.ColIndex, If(intHyotei > 0, CObj(intHyotei), Nothing))
                        dic.Add(intSheetNo + 1, New ValidationInfo(ValidationInfo.EnumValidationType.Hyotei, JD.Row, g.ColIndex, DankaiCount(header.HyoteiDankai)))
                    Case GaksyuInfo.Enum学習のようす.合計
                        ' The range covers every 観点 and 評定 column of the row. Because 評定 cells
                        ' hold numbers, only 観点 cells can match the letter, so the cell for "B"
                        ' counts the student's B marks.
                        If header.LastKanten >= header.DataCol Then
                            SetValue(JD.Row, g.ColIndex, "=COUNTIF(" & clsUtil.ExlR1C1ToA1(JD.Row, header.DataCol, JD.Row, header.LastKanten) & ",""" & g.KantenNm & """)")
                        End If
                End Select
            Next
        Next
    End Sub

    ''' <summary>生活のようすの記号（C、B、A の順）</summary>
    Public Shared ReadOnly C_KIGO As String() = {"△", "○", "◎"}
    ''' <summary>生活のようすの項目の数</summary>
    Public Const C_SEIKATSU As Integer = 10

    ''' <summary>
    ''' 生活のようす：項目ごとに1列（1行目に連番）、最後に記号ごとの数の3列
    ''' </summary>
    Public Sub 生活のようす(ByVal TCN As ComTeacher.TCN, ByVal CL As CL, ByVal prmGaki As Integer, ByVal blnMask As Boolean, ByVal intSheetNo As Integer, ByVal dic As ValidationDic)
        Dim header As New SeikatuHeaderInfo(CL, prmGaki)
        header.SyosikiMei = G_TC.L_TC_SYOSIKI.FindData(G_TeacherId).SyoshikiMei
        header.HyokaKigo1 = C_KIGO(0)
        header.HyokaKigo2 = C_KIGO(1)
        header.HyokaKigo3 = C_KIGO(2)
        ' The extra column count is 13: the ten item columns plus the three count columns.
        BeginSheet(intSheetNo, header, CL, C_SEIKATSU + 3)
        ' LastKomoku is DataCol + 9, the last of the ten item columns.
        header.LastKomoku = header.DataCol + C_SEIKATSU - 1
        WriteHeader(header.GetHeaderInfo())
        Dim lstHead As New List(Of String)
        For i As Integer = 1 To C_SEIKATSU
            lstHead.Add("項目" & i)
        Next
        ' The count headings run ◎, ○, △, which is the reverse of C_KIGO. The formulas below use
        ' the same order.
        lstHead.AddRange({C_KIGO(2), C_KIGO(1), C_KIGO(0)})
        WriteSheet("生活のようす", header, CL, prmGaki, blnMask, lstHead.ToArray)
        For i As Integer = 1 To C_SEIKATSU
            ' Row 1 holds the item number 1 to 10 over each item column.
            SetValue(1, header.DataCol + i - 1, i)
        Next
        For Each JD As JidoInfo In JidoList
            For i As Integer = 1 To C_SEIKATSU
                Dim strHyoka As String = CL.L_JD_AYUMI_SEIKATSU.FindData(JD.DAT.JidoId, prmGaki, i).Hyoka
                Dim strKigo As String = String.Empty
                ' A maps to ◎, B to ○ and C to △. Any other stored value, including empty, leaves
                ' the cell blank.
                Select Case strHyoka
                    Case "A" : strKigo = header.HyokaKigo3
                    Case "B" : strKigo = header.HyokaKigo2
                    Case "C" : strKigo = header.HyokaKigo1
                End Select
                WriteText(JD.Row, header.DataCol + i - 1, strKigo)
                ' Each item cell allows only the header's symbols, joined with commas.
                dic.Add(intSheetNo + 1, New ValidationInfo(ValidationInfo.EnumValidationType.Seikatu, JD.Row, header.DataCol + i - 1, header.KigoList(",")))
            Next
            Dim strRange As String = clsUtil.ExlR1C1ToA1(JD.Row, header.DataCol, JD.Row, header.LastKomoku)
            For k As Integer = 0 To 2
                ' k = 0 counts ◎ in column LastKomoku + 1, k = 1 counts ○, and k = 2 counts △,
                ' which matches the headings added above.
                SetValue(JD.Row, header.LastKomoku + 1 + k, "=COUNTIF(" & strRange & ",""" & C_KIGO(2 - k) & """)")
            Next
        Next
    End Sub

    Public Sub 特別活動の記録(ByVal TCN As ComTeacher.TCN, ByVal CL As CL, ByVal prmGaki As Integer, ByVal blnMask As Boolean, ByVal intSheetNo As Integer, ByVal dic As ValidationDic)
        OutputTokkatsu(intSheetNo, HeaderBaseInfo.データ区分_通知表_特別活動の記録, CL, prmGaki, blnMask, True, dic)
    End Sub

    Public Sub 出欠の記録_月別(ByVal TCN As ComTeacher.TCN, ByVal CL As CL, ByVal prmGaki As Integer, ByVal blnMask As Boolean, ByVal intSheetNo As Integer, ByVal dic As ValidationDic)
        OutputSyussekiM(intSheetNo, CL, prmGaki, blnMask, dic)
    End Sub

    Public Sub 出欠の記録_学期別(ByVal TCN As ComTeacher.TCN, ByVal CL As CL, ByVal prmGaki As Integer, ByVal blnMask As Boolean, ByVal intSheetNo As Integer, ByVal dic As ValidationDic)
        OutputSyussekiS(intSheetNo, CL, prmGaki, blnMask, dic)
    End Sub

    ''' <summary>児童の通知表の値（無ければ空の行）</summary>
    Private Shared Function Ayumi(ByVal CL As CL, ByVal JD As JD_BASE, ByVal prmGaki As Integer) As JD_AYUMI_JIDO
        ' All the free-text sheets below read their values through this lookup, keyed by student
        ' id and term.
        Return CL.L_JD_AYUMI_JIDO.FindData(JD.JidoId, prmGaki)
    End Function

    Public Sub 総合的な学習の時間の記録(ByVal CL As CL, ByVal prmGaki As Integer, ByVal blnMask As Boolean, ByVal intSheetNo As Integer)
        ' The lambda returns one value per heading, in the same order as the headings.
        OutputText(intSheetNo, HeaderBaseInfo.データ区分_通知表_総合的な学習の時間の記録, "総合的な学習の時間の記録", CL, prmGaki, blnMask, {"学習活動", "観点", "評価"},
                   Function(JD) New Object() {Ayumi(CL, JD, prmGaki).Sougou, Ayumi(CL, JD, prmGaki).SKanten, Ayumi(CL, JD, prmGaki).SHyouka})
    End Sub

    ''' <summary>外国語活動の記録：DataCol+1 活動、+3 観点、+5 評価、+6 所見（+0、+2、+4 は見出し）</summary>
    Public Sub 外国語活動の記録(ByVal CL As CL, ByVal prmGaki As Integer, ByVal blnMask As Boolean, ByVal intSheetNo As Integer)
        Dim names() As String = 外国語活動観点名(CL.D_CL_INFO.Nen)
        OutputText(intSheetNo, HeaderBaseInfo.データ区分_通知表_外国語活動の記録, "外国語活動の記録", CL, prmGaki, blnMask,
                   {names(0), "活動", names(1), "観点", names(2), "評価", "所見"},
                   Function(JD)
                       Dim d As JD_AYUMI_JIDO = Ayumi(CL, JD, prmGaki)
                       ' The seven values match the seven headings. The Nothing entries sit under
                       ' the three 観点 names, so those cells stay blank and each value stays
                       ' aligned with its heading.
                       Return New Object() {Nothing, d.Language, Nothing, d.LKanten, Nothing, d.LHyouka, d.LSyoken}
                   End Function)
    End Sub

    Public Sub 道徳(ByVal CL As CL, ByVal prmGaki As Integer, ByVal blnMask As Boolean, ByVal intSheetNo As Integer)
        OutputText(intSheetNo, HeaderBaseInfo.データ区分_通知表_道徳, "道徳", CL, prmGaki, blnMask, {"道徳の所見"},
                   Function(JD) New Object() {Ayumi(CL, JD, prmGaki).DotokuSyoken})
    End Sub

    Public Sub 総合所見(ByVal CL As CL, ByVal prmGaki As Integer, ByVal blnMask As Boolean, ByVal intSheetNo As Integer)
        OutputText(intSheetNo, HeaderBaseInfo.データ区分_通知表_総合所見, "総合所見", CL, prmGaki, blnMask, {"総合所見"},
                   Function(JD) New Object() {Ayumi(CL, JD, prmGaki).Syoken})
    End Sub

    ''' <summary>教科別所見：教科ごとに2列（1行目に教科コード、項目・所見）</summary>
    Public Sub 教科別所見(ByVal TCN As ComTeacher.TCN, ByVal CL As CL, ByVal prmGaki As Integer, ByVal blnMask As Boolean, ByVal intSheetNo As Integer)
        ' This is the same subject source as 学習のようす, so both sheets list the subjects in the same
        ' order.
        Dim lstSubject As New List(Of Integer)(TCN.L_TC_GAKUSYU_YOSU_SAVE.GetSubjectList(prmGaki).Keys)
        Dim header As New TokugakuHeaderInfo(CL, prmGaki)
        header.SyosikiMei = G_TC.L_TC_SYOSIKI.FindData(G_TeacherId).SyoshikiMei
        header.KobetuOption = 1
        ' Two columns per subject: with DataCol 5 and three subjects, the pairs are 5–6, 7–8 and
        ' 9–10.
        BeginSheet(intSheetNo, header, CL, lstSubject.Count * 2)
        WriteHeader(header.GetHeaderInfo())
        WriteSheet("教科別所見", header, CL, prmGaki, blnMask)
        Dim intCol As Integer = header.DataCol
        For Each subCd As Integer In lstSubject
            ' Row 1 holds the subject code so each column pair is tied to its subject. Row 2 holds
            ' the name, and row 3 the two column headings.
            SetValue(1, intCol, subCd)
            SetValue(2, intCol, G_SY.L_SY_SUBJECT.FindData(subCd).SubjectNm)
            SetValue(3, intCol, "項目")
            SetValue(3, intCol + 1, "所見")
            For Each JD As JidoInfo In JidoList
                Dim d As JD_AYUMI_TOKUGAKU = CL.L_JD_AYUMI_TOKUGAKU.FindData(JD.DAT.JidoId, prmGaki, subCd)
                WriteText(JD.Row, intCol, d.Komoku)
                WriteText(JD.Row, intCol + 1, d.Hyoka)
            Next
            intCol += 2
        Next
    End Sub

    Public Sub 交流学級担任からの所見(ByVal CL As CL, ByVal prmGaki As Integer, ByVal blnMask As Boolean, ByVal intSheetNo As Integer)
        OutputText(intSheetNo, HeaderBaseInfo.データ区分_通知表_交流学級担任からの所見, "交流学級担任からの所見", CL, prmGaki, blnMask, {"所見"},
                   Function(JD) New Object() {Ayumi(CL, JD, prmGaki).KoryuSyoken})
    End Sub

    ''' <summary>予備項目（小）：項目 1～10（1行目に項目番号、10文字まで）</summary>
    Public Sub 予備項目小(ByVal TCN As ComTeacher.TCN, ByVal CL As CL, ByVal prmGaki As Integer, ByVal blnMask As Boolean, ByVal intSheetNo As Integer, ByVal dic As ValidationDic)
        OutputYobi(intSheetNo, HeaderBaseInfo.データ区分_通知表_予備項目小, "予備項目", CL, prmGaki, blnMask, 1, dic)
    End Sub

    ''' <summary>予備項目（記述）：項目 11～20</summary>
    Public Sub 予備項目記(ByVal CL As CL, ByVal prmGaki As Integer, ByVal blnMask As Boolean, ByVal intSheetNo As Integer)
        OutputYobi(intSheetNo, HeaderBaseInfo.データ区分_通知表_予備項目記, "予備項目（記述）", CL, prmGaki, blnMask, 11, Nothing)
    End Sub

    Private Sub OutputYobi(ByVal intSheetNo As Integer, ByVal strDataId As String, ByVal strTitle As String, ByVal CL As CL, ByVal prmGaki As Integer, ByVal blnMask As Boolean, ByVal intFirst As Integer, ByVal dic As ValidationDic)
        ' intFirst 1 gives the headings 項目1 to 項目10, and intFirst 11 gives 項目11 to 項目20.
        Dim strHead As String() = Enumerable.Range(intFirst, 10).Select(Function(i) "項目" & i).ToArray
        OutputText(intSheetNo, strDataId, strTitle, CL, prmGaki, blnMask, strHead,
                   Function(JD) Enumerable.Range(intFirst, 10).Select(Function(i) CObj(Ayumi(CL, JD, prmGaki).YobiValue(i))).ToArray)
        For i As Integer = 0 To 9
            ' Column C_DATACOL + i is labeled with item number intFirst + i, for example 11 to 20
            ' for 予備項目記.
            SetValue(1, C_DATACOL + i, intFirst + i)
        Next
        ' 予備項目記 passes Nothing, so only 予備項目小 gets the length rules.
        If dic Is Nothing Then Exit Sub
        For Each JD As JidoInfo In JidoList
            For i As Integer = 0 To 9
                ' Each of the ten item cells of each student is limited to 10 characters.
                dic.Add(intSheetNo + 1, New ValidationInfo(ValidationInfo.EnumValidationType.Length, JD.Row, C_DATACOL + i, 10))
            Next
        Next
    End Sub

    Public Sub 学習所見(ByVal CL As CL, ByVal prmGaki As Integer, ByVal blnMask As Boolean, ByVal intSheetNo As Integer)
        OutputText(intSheetNo, HeaderBaseInfo.データ区分_通知表_学習所見, "学習所見", CL, prmGaki, blnMask, {"学習所見"},
                   Function(JD) New Object() {Ayumi(CL, JD, prmGaki).GSyoken})
    End Sub

End Class
