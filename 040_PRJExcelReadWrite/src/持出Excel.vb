Imports ComClass
Imports ComDB.DBGlobal
Imports ComShare
Imports JalvoRia.ExcelCreator

''' <summary>
''' 持ち出し用 Excel の基底。ヘッダー（1行1列）、児童（1列目に児童ID、2列目に番号、3列目に氏名）と、
''' 行・列（1 から）で書くセルの書式を受け持つ。
''' </summary>
Public Class 持出Excel
    Inherits ComControl.ComExcelEx

    ''' <summary>OutputJido で書いた児童と行</summary>
    Public Property JidoList As New List(Of JidoInfo)

    ''' <summary>氏名を隠す時の表示</summary>
    Public Const C_MASK As String = "＊＊＊＊"

#Region "セル"
    ''' <summary>
    ''' Converts a 1-based row and column to an address through clsUtil. Every formatting member
    ''' below goes through these two overloads.
    ''' </summary>
    Protected Function Rng(ByVal intRow As Integer, ByVal intCol As Integer) As Xls.Cell
        Return Cell(clsUtil.ExlR1C1ToA1(intRow, intCol))
    End Function

    Protected Function Rng(ByVal intRow1 As Integer, ByVal intCol1 As Integer, ByVal intRow2 As Integer, ByVal intCol2 As Integer) As Xls.Cell
        Return Cell(clsUtil.ExlR1C1ToA1(intRow1, intCol1, intRow2, intCol2))
    End Function

    ''' <summary>行の高さ（intCount 行分）</summary>
    Public Property Height(ByVal intRow As Integer, ByVal intCount As Single) As Single
        Get
            ' Reads only the first row's height.
            Return CSng(Rng(intRow, 1).RowHeight)
        End Get
        Set(value As Single)
            ' At least one row is set, because intCount is rounded by CInt and raised to 1. intRow
            ' 4 with intCount 3 sets rows 4 to 6, and 0 sets only row 4.
            For r As Integer = intRow To intRow + CInt(Math.Max(intCount, 1)) - 1
                Rng(r, 1).RowHeight = value
            Next
        End Set
    End Property

    ''' <summary>列の幅（intRow は使わない）</summary>
    Public Property Width(ByVal intRow As Integer, ByVal intCol As Integer) As Single
        Get
            Return CSng(Rng(1, intCol).ColWidth)
        End Get
        Set(value As Single)
            Rng(1, intCol).ColWidth = value
        End Set
    End Property

    Public WriteOnly Property HorizontalAlignment(ByVal intRow As Integer, ByVal intCol As Integer) As HorizontalAlignment
        Set(value As HorizontalAlignment)
            Rng(intRow, intCol).Attr.HorizontalAlignment = value
        End Set
    End Property

    Public WriteOnly Property VerticalAlignment(ByVal intRow As Integer, ByVal intCol As Integer) As VerticalAlignment
        Set(value As VerticalAlignment)
            Rng(intRow, intCol).Attr.VerticalAlignment = value
        End Set
    End Property

    Public WriteOnly Property Orientation(ByVal intRow As Integer, ByVal intCol As Integer) As Orientation
        Set(value As Orientation)
            Rng(intRow, intCol).Attr.Orientation = value
        End Set
    End Property

    Public WriteOnly Property WrapText(ByVal intRow As Integer, ByVal intCol As Integer) As Boolean
        Set(value As Boolean)
            Rng(intRow, intCol).Attr.WrapText = value
        End Set
    End Property

    ''' <summary>セルのロック（False で入力できるセル）</summary>
    Public WriteOnly Property Locked(ByVal intRow As Integer, ByVal intCol As Integer) As Boolean
        Set(value As Boolean)
            Rng(intRow, intCol).Attr.Locked = value
        End Set
    End Property

    Public WriteOnly Property BackColor(ByVal intRow As Integer, ByVal intCol As Integer) As xlColor
        Set(value As xlColor)
            Rng(intRow, intCol).Attr.BackColor = value
        End Set
    End Property

    Public WriteOnly Property FontColor(ByVal intRow As Integer, ByVal intCol As Integer) As xlColor
        Set(value As xlColor)
            Rng(intRow, intCol).Attr.FontColor = value
        End Set
    End Property

    ''' <summary>intRows 行 × intCols 列を結合する</summary>
    Public Sub CellMergeEx(ByVal intRow As Integer, ByVal intCol As Integer, ByVal intRows As Integer, ByVal intCols As Integer)
        ' A single cell is left unmerged. Otherwise (2, 2, 1, 3) merges row 2, columns 2 to 4.
        If intRows <= 1 AndAlso intCols <= 1 Then Exit Sub
        Rng(intRow, intCol, intRow + intRows - 1, intCol + intCols - 1).Attr.MergeCells = True
    End Sub
#End Region

#Region "罫線"
    ''' <summary>範囲の左の罫線</summary>
    Public Sub Left(ByVal intRow1 As Integer, ByVal intCol1 As Integer, ByVal intRow2 As Integer, ByVal intCol2 As Integer, ByVal style As BorderStyle)
        Rng(intRow1, intCol1, intRow2, intCol2).Attr.LineLeft(style, xlColor.Black)
    End Sub

    ''' <summary>範囲の右の罫線</summary>
    Public Sub Right(ByVal intRow1 As Integer, ByVal intCol1 As Integer, ByVal intRow2 As Integer, ByVal intCol2 As Integer, ByVal style As BorderStyle)
        Rng(intRow1, intCol1, intRow2, intCol2).Attr.LineRight(style, xlColor.Black)
    End Sub

    ''' <summary>範囲の上の罫線</summary>
    Public Sub Over(ByVal intRow1 As Integer, ByVal intCol1 As Integer, ByVal intRow2 As Integer, ByVal intCol2 As Integer, ByVal style As BorderStyle)
        Rng(intRow1, intCol1, intRow2, intCol2).Attr.LineTop(style, xlColor.Black)
    End Sub

    ''' <summary>範囲の下の罫線</summary>
    Public Sub Under(ByVal intRow1 As Integer, ByVal intCol1 As Integer, ByVal intRow2 As Integer, ByVal intCol2 As Integer, ByVal style As BorderStyle)
        Rng(intRow1, intCol1, intRow2, intCol2).Attr.LineBottom(style, xlColor.Black)
    End Sub
#End Region

#Region "出力"
    ''' <summary>ヘッダー情報をカンマ区切りで1行1列へ</summary>
    Public Sub WriteHeader(ByVal lst As List(Of String))
        ' All values share one cell, so they can only be recovered by splitting it on commas.
        SetValue(1, 1, String.Join(",", lst.ToArray()))
    End Sub

    ''' <summary>
    ''' 表題を2行2列へ。{S} 教科名、{C} 学級（n年n組）、{G} 学期名、{1} strValue1。intCols 列を結合する
    ''' </summary>
    Public Sub OutputTitle(ByVal strFormat As String, ByVal SC As ComSys.SY_SUBJECT, ByVal CL As CL, ByVal prmGaki As Integer, ByVal strValue1 As String, ByVal intCols As Integer)
        Dim strTitle As String = strFormat
        ' With no subject, the {S} placeholder stays in the title text.
        If SC IsNot Nothing Then strTitle = strTitle.Replace("{S}", SC.SubjectNm)
        strTitle = strTitle.Replace("{C}", CL.D_CL_INFO.Nen & "年" & CL.D_CL_INFO.Kumi & "組")
        strTitle = strTitle.Replace("{G}", GakiName(prmGaki))
        strTitle = strTitle.Replace("{1}", strValue1)
        SetValue(2, 2, strTitle)
        ' The title cell is merged across intCols columns starting at column 2.
        CellMergeEx(2, 2, 1, intCols)
    End Sub

    ''' <summary>学期名（9 は年間）</summary>
    Protected Function GakiName(ByVal prmGaki As Integer) As String
        ' 9 is the whole year. Other terms are looked up by G_TC.D_TC_INFO.Gakisei and the term
        ' number, and an unknown term gives an empty name.
        If prmGaki = 9 Then Return "年間"
        Dim g = G_SY.L_SY_GAKI.FindData(G_TC.D_TC_INFO.Gakisei, prmGaki)
        Return If(g Is Nothing, String.Empty, g.NmGaki)
    End Function

    ''' <summary>
    ''' 学級の児童を JidoRow から1行ずつ書く（1列目 児童ID、2列目 番号、3列目 氏名。blnMask なら氏名を隠す）
    ''' </summary>
    Public Sub OutputJido(ByVal CL As CL, ByVal header As HeaderBaseInfo, ByVal blnMask As Boolean)
        ' Rebuilt on each call, so it reflects only the last sheet written. Loops over JidoList
        ' depend on this having run first.
        JidoList = New List(Of JidoInfo)
        ' Rows start at header.JidoRow, so BeginSheet must already have set it. Children follow
        ' the order of L_JD_BASE.LIST.
        Dim intRow As Integer = header.JidoRow
        For Each JD As JD_BASE In CL.L_JD_BASE.LIST
            SetValue(intRow, 1, JD.JidoId)
            SetValue(intRow, 2, JD.MeiboNo)
            SetValue(intRow, 3, If(blnMask, C_MASK, JD.Name))
            JidoList.Add(New JidoInfo With {.DAT = JD, .Row = intRow})
            intRow += 1
        Next
    End Sub

    ''' <summary>出力日を2行 intCol 列へ</summary>
    Public Sub OutputPrintDate(ByVal header As HeaderBaseInfo, ByVal intCol As Integer, ByVal align As HorizontalAlignment)
        ' Today's date, formatted yyyy/MM/dd.
        SetValue(2, intCol, "出力日：" & Date.Today.ToString("yyyy/MM/dd"))
        HorizontalAlignment(2, intCol) = align
    End Sub

    ''' <summary>見出し行（intRow1～intRow2、2列目～最終列）の背景色</summary>
    Public Sub SetHeaderBackColor(ByVal header As HeaderBaseInfo, ByVal intRow1 As Integer, ByVal intRow2 As Integer)
        ' Nothing is coloured when LastCol is below 2. Rows 2 to 3 with LastCol 13 colour columns
        ' 2 to 13.
        If header.LastCol < 2 Then Exit Sub
        Rng(intRow1, 2, intRow2, header.LastCol).Attr.BackColor = xlColor.Gray25
    End Sub

#End Region

#Region "通知表・指導要録の共通"
    ''' <summary>データの列の始まり（1列目 児童ID、2列目 番号、3列目 氏名の後）</summary>
    Public Const C_DATACOL As Integer = 4
    ''' <summary>児童の始まりの行（1行目 目印、2行目 表題、3行目 見出しの後）</summary>
    Public Const C_JIDOROW As Integer = 4

    ''' <summary>
    ''' シートを選び、ヘッダーの行・列（DataCol、JidoRow、LastRow、intDataCount 列の LastCol）を決める
    ''' </summary>
    Protected Sub BeginSheet(ByVal intSheetNo As Integer, ByVal header As HeaderBaseInfo, ByVal CL As CL, ByVal intDataCount As Integer)
        ' The layout is fixed: data from column 4, children from row 4. LastRow is 4 + children −
        ' 1, so 30 children give 33. LastCol is 4 + intDataCount − 1, so 10 columns give 13 and 0
        ' gives 3.
        SheetNo = intSheetNo
        header.DataCol = C_DATACOL
        header.JidoRow = C_JIDOROW
        header.LastRow = C_JIDOROW + CL.L_JD_BASE.LIST.Count - 1
        header.LastCol = C_DATACOL + intDataCount - 1
    End Sub

    ''' <summary>表題（2行2列）と児童、見出し（3行目）を書く</summary>
    Protected Sub WriteSheet(ByVal strTitle As String, ByVal header As HeaderBaseInfo, ByVal CL As CL, ByVal prmGaki As Integer, ByVal blnMask As Boolean, ByVal ParamArray strHead() As String)
        ' Class, term name and title joined by full-width spaces; this title is not merged.
        SetValue(2, 2, CL.D_CL_INFO.Nen & "年" & CL.D_CL_INFO.Kumi & "組　" & GakiName(prmGaki) & "　" & strTitle)
        SetValue(3, 2, "番号")
        SetValue(3, 3, "氏名")
        For i As Integer = 0 To strHead.Length - 1
            SetValue(3, header.DataCol + i, strHead(i))
        Next
        ' Children are written last, which fills JidoList for the caller's value loop.
        OutputJido(CL, header, blnMask)
    End Sub

    ''' <summary>児童の行の文字を書き、入力できるようにする（空・Nothing は書かない）</summary>
    Protected Sub WriteText(ByVal intRow As Integer, ByVal intCol As Integer, ByVal value As Object)
        ' Nothing, DBNull and empty text leave the cell blank, but the cell is unlocked in every
        ' case so it can be filled in.
        If value IsNot Nothing AndAlso Not IsDBNull(value) AndAlso Not String.IsNullOrEmpty(value.ToString) Then SetValue(intRow, intCol, value)
        Locked(intRow, intCol) = False
    End Sub

    ''' <summary>
    ''' 児童ごとに1行の文字の項目（列 DataCol から values の順）を書くシート
    ''' </summary>
    Protected Sub OutputText(ByVal intSheetNo As Integer, ByVal strDataId As String, ByVal strTitle As String, ByVal CL As CL, ByVal prmGaki As Integer, ByVal blnMask As Boolean,
                             ByVal strHead() As String, ByVal values As Func(Of JD_BASE, Object()))
        ' Every text sheet uses GaikokugoHeaderInfo with the given data id.
        Dim header As New GaikokugoHeaderInfo(strDataId, CL, prmGaki)
        ' LastCol follows the number of headings, not the length of the value arrays.
        BeginSheet(intSheetNo, header, CL, strHead.Length)
        WriteHeader(header.GetHeaderInfo())
        WriteSheet(strTitle, header, CL, prmGaki, blnMask, strHead)
        For Each JD As JidoInfo In JidoList
            ' The i-th value goes to column DataCol + i, so the array order lines the values up
            ' with strHead.
            Dim v() As Object = values(JD.DAT)
            For i As Integer = 0 To v.Length - 1
                WriteText(JD.Row, header.DataCol + i, v(i))
            Next
        Next
    End Sub

    ''' <summary>特別活動の記録（4～11列：活動と○の組、blnSyoken なら12列に所見）</summary>
    Protected Sub OutputTokkatsu(ByVal intSheetNo As Integer, ByVal strDataId As String, ByVal CL As CL, ByVal prmGaki As Integer, ByVal blnMask As Boolean, ByVal blnSyoken As Boolean, ByVal dic As ValidationDic)
        Dim strHead As New List(Of String) From {"学級活動", "○", "児童会活動", "○", "クラブ活動", "○", "学校行事", "○"}
        If blnSyoken Then strHead.Add("所見")
        OutputText(intSheetNo, strDataId, "特別活動の記録", CL, prmGaki, blnMask, strHead.ToArray,
                   Function(JD)
                       Dim d As JD_INFO = CL.L_JD_INFO.FindData(prmGaki, JD.JidoId)
                       ' Take trims the values to the heading count, so without 所見 the ninth
                       ' value, TSyoken, is dropped.
                       Return New Object() {d.Gkatsu, d.GkatsuM, d.Jkatsu, d.JkatsuM, d.Ckatsu, d.CkatsuM, d.Gyoji, d.GyojiM, d.TSyoken}.Take(strHead.Count).ToArray
                   End Function)
        For Each JD As JidoInfo In JidoList
            ' Columns 5, 7, 9 and 11 are the ○ columns beside the activities at 4, 6, 8 and 10.
            ' Each gets a Check rule, keyed by sheet number + 1.
            For intCol As Integer = 5 To 11 Step 2
                dic.Add(intSheetNo + 1, New ValidationInfo(ValidationInfo.EnumValidationType.Check, JD.Row, intCol))
            Next
        Next
    End Sub

    ''' <summary>学期の月（F～T、12月の次は1月。9 は年間）</summary>
    Protected Function GetMonths(ByVal prmGaki As Integer) As List(Of Integer)
        Dim TI = G_TC.D_TC_INFO
        Dim lstFT As New List(Of String())
        Select Case prmGaki
            Case 1 : lstFT.Add({TI.F1, TI.T1})
            Case 2 : lstFT.Add({TI.F2, TI.T2})
            Case 3 : lstFT.Add({TI.F3, TI.T3})
            ' Any other term, 9 included, runs from the first term's start to the third term's
            ' end, or to the second's when the third is empty.
            Case Else : lstFT.Add({TI.F1, If(String.IsNullOrEmpty(TI.T3), TI.T2, TI.T3)})
        End Select
        Dim lst As New List(Of Integer)
        ' Val reads the leading number, so a blank or non-numeric month gives 0 and returns an
        ' empty list.
        Dim intF As Integer = CInt(Val(lstFT(0)(0))), intT As Integer = CInt(Val(lstFT(0)(1)))
        If intF < 1 OrElse intT < 1 Then Return lst
        Dim m As Integer = intF
        Do
            lst.Add(m)
            ' Stops at the end month, or after 12 months when the end is never reached, as with an
            ' end of 13.
            If m = intT OrElse lst.Count >= 12 Then Exit Do
            ' Wraps 12 to 1, so start 11 and end 2 give 11, 12, 1, 2.
            m = m Mod 12 + 1
        Loop
        Return lst
    End Function

    ''' <summary>
    ''' Nine headings in the order of the values passed to WriteSyusseki. Positions 3 and 6 are
    ''' formula columns.
    ''' </summary>
    Private Shared ReadOnly C_SYUSSEKI As String() = {"授業日数", "出席停止・忌引等", "忌引等", "出席すべき日数", "病気", "事故", "出席日数", "遅刻", "早退"}

    ''' <summary>
    ''' 出欠の記録（月別）：月ごとに10列（月、授業日数、停止、忌引、すべき日数、病気、事故、出席日数、遅刻、早退）、最後に備考
    ''' </summary>
    Protected Sub OutputSyussekiM(ByVal intSheetNo As Integer, ByVal CL As CL, ByVal prmGaki As Integer, ByVal blnMask As Boolean, ByVal dic As ValidationDic)
        Dim lstMonth As List(Of Integer) = GetMonths(prmGaki)
        Dim header As New SyuketuHeaderInfo(HeaderBaseInfo.データ区分_出欠の記録月別, CL, prmGaki, lstMonth)
        ' Ten columns per month (label plus nine) and one for 備考. Three months give 31 columns,
        ' with LastCol 34.
        BeginSheet(intSheetNo, header, CL, lstMonth.Count * 10 + 1)
        WriteHeader(header.GetHeaderInfoEx())
        Dim lstHead As New List(Of String)
        For Each m As Integer In lstMonth
            lstHead.Add(m & "月")
            lstHead.AddRange(C_SYUSSEKI)
        Next
        lstHead.Add("備考")
        WriteSheet("出欠の記録", header, CL, prmGaki, blnMask, lstHead.ToArray)
        For Each JD As JidoInfo In JidoList
            Dim intCol As Integer = header.DataCol
            For Each m As Integer In lstMonth
                Dim d As JD_SYUSSEKI_M = CL.L_JD_SYUSSEKI_M.FindData(JD.DAT.JidoId, prmGaki, m)
                SetValue(JD.Row, intCol, m & "月")
                ' The record exists when the found record has a non-empty JidoId. Without one the
                ' cells stay blank but are still unlocked.
                WriteSyusseki(intSheetNo, JD.Row, intCol + 1, {d.Jnichi, d.Teishi, d.Kibiki, -1, d.Byouki, d.Jiko, -1, d.Chikoku, d.Soutai}, Not String.IsNullOrEmpty(d.JidoId), dic)
                ' Each month block is ten columns wide, so 備考 lands right after the last block.
                intCol += 10
            Next
            WriteText(JD.Row, intCol, CL.L_JD_INFO.FindData(prmGaki, JD.DAT.JidoId).Biko)
        Next
    End Sub

    ''' <summary>
    ''' 出欠の記録（学期別）：DataCol から9列（すべき日数・出席日数は式）、最後に備考
    ''' </summary>
    Protected Sub OutputSyussekiS(ByVal intSheetNo As Integer, ByVal CL As CL, ByVal prmGaki As Integer, ByVal blnMask As Boolean, ByVal dic As ValidationDic)
        Dim header As New SyuketuHeaderInfo(HeaderBaseInfo.データ区分_出欠の記録学期別, CL, prmGaki, New List(Of Integer))
        ' Nine values plus 備考 make 10 columns, which puts 備考 at LastCol, column 13.
        BeginSheet(intSheetNo, header, CL, 10)
        WriteHeader(header.GetHeaderInfoEx())
        Dim lstHead As New List(Of String)(C_SYUSSEKI)
        lstHead.Add("備考")
        WriteSheet("出欠の記録", header, CL, prmGaki, blnMask, lstHead.ToArray)
        For Each JD As JidoInfo In JidoList
            Dim d As JD_SYUSSEKI_S = CL.L_JD_SYUSSEKI_S.FindData(JD.DAT.JidoId, prmGaki)
            WriteSyusseki(intSheetNo, JD.Row, header.DataCol, {d.Jnichi, d.Teishi, d.Kibiki, -1, d.Byouki, d.Jiko, -1, d.Chikoku, d.Soutai}, Not String.IsNullOrEmpty(d.JidoId), dic)
            WriteText(JD.Row, header.LastCol, CL.L_JD_INFO.FindData(prmGaki, JD.DAT.JidoId).Biko)
        Next
    End Sub

    ''' <summary>出欠の9列（-1 の所は すべき日数＝授業日数－停止・忌引、出席日数＝すべき日数－病気－事故 の式）</summary>
    Private Sub WriteSyusseki(ByVal intSheetNo As Integer, ByVal intRow As Integer, ByVal intCol As Integer, ByVal values() As Integer, ByVal blnExist As Boolean, ByVal dic As ValidationDic)
        For i As Integer = 0 To values.Length - 1
            If i = 3 Then
                ' Position 3 is offset 0 minus offsets 1 and 2 (授業日数 − 停止 − 忌引). With intCol 4 on
                ' row 5 it refers to row 5, columns 4, 5 and 6.
                SetValue(intRow, intCol + i, "=" & clsUtil.ExlR1C1ToA1(intRow, intCol) & "-" & clsUtil.ExlR1C1ToA1(intRow, intCol + 1) & "-" & clsUtil.ExlR1C1ToA1(intRow, intCol + 2))
            ElseIf i = 6 Then
                ' Position 6 is offset 3 minus offsets 4 and 5, so it builds on the position-3
                ' formula. Formula cells are neither unlocked nor given a rule.
                SetValue(intRow, intCol + i, "=" & clsUtil.ExlR1C1ToA1(intRow, intCol + 3) & "-" & clsUtil.ExlR1C1ToA1(intRow, intCol + 4) & "-" & clsUtil.ExlR1C1ToA1(intRow, intCol + 5))
            Else
                ' Negative values, including the -1 placeholders, are never written.
                If blnExist AndAlso values(i) >= 0 Then SetValue(intRow, intCol + i, values(i))
                Locked(intRow, intCol + i) = False
                ' Each input cell gets an All rule, keyed by sheet number + 1.
                dic.Add(intSheetNo + 1, New ValidationInfo(ValidationInfo.EnumValidationType.All, intRow, intCol + i))
            End If
        Next
    End Sub
#End Region

End Class
