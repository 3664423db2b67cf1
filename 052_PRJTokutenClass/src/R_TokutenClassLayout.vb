Imports GrapeCity.ActiveReports.Document.Section
Imports GrapeCity.ActiveReports.SectionReportModel

''' <summary>
''' R_TokutenClassMeisai と R_TokutenClassMeisai9 の共通部分：表の部品の配置と、PrintInfo からの見出しの設定。
''' 両者の違いは得点の列の数と幅だけ。
''' </summary>
Friend Module R_TokutenClassLayout

    ''' <summary>
    ''' Every cell's style starts from this string, and it ends with "; " so that "text-align: …"
    ''' can be appended directly. SetHeader rebuilds the score cells' style from it, so their font
    ''' stays the same as the headings'.
    ''' </summary>
    Private Const STYLE_TEXT As String = "font-family: ＭＳ ゴシック; font-size: 7pt; "

    ''' <summary>
    ''' グループヘッダと明細に表の部品を置く。見出し列 i は ProcPrint の Kanten1～3 / Haiten1～4 / Heikin1～4 に、
    ''' 最後の列の見出しは Gokei に結び付ける（9 列の並びのときはこれがそのまま列 3～11 の見出し）。
    ''' </summary>
    Public Sub Build(ByVal gh As GroupHeader, ByVal dt As Detail, ByVal intSlots As Integer,
                     ByVal W_NO As Single, ByVal W_NAME As Single, ByVal W_SLOT As Single, ByVal H_ROW As Single, ByVal H_KANTEN As Single)
        ' Horizontal layout: the two number columns (組 and 出席番号) plus the name column come first,
        ' then the score columns. For example, W_NO 0.3, W_NAME 1.2, W_SLOT 0.5 and 4 slots put
        ' the first score column at 1.8 and the right edge at 3.8.
        Dim sngLeft As Single = W_NO * 2 + W_NAME
        Dim sngRight As Single = sngLeft + W_SLOT * intSlots
        ' Vertical layout: the title row, then the tall 観点 row, then the 配点 and 平均 rows. For
        ' example, H_ROW 0.2 and H_KANTEN 1.0 give yHaiten 1.2, yHeikin 1.4 and yBottom 1.6.
        Dim yHaiten As Single = H_ROW + H_KANTEN
        Dim yHeikin As Single = yHaiten + H_ROW
        Dim yBottom As Single = yHeikin + H_ROW

        '----- グループヘッダ：クラス名と見出し -----
        gh.Controls.Add(Cell("txtTitle", "Title", "", 0, 0, sngRight, H_ROW, "left"))
        ' These two cells span all three heading rows (from H_ROW to yBottom) with their text at
        ' the bottom, so no 配点/平均 rules may cross them.
        gh.Controls.Add(Cell("lblKumi", Nothing, "組", 0, H_ROW, W_NO, yBottom - H_ROW, "center", VerticalTextAlignment.Bottom))
        gh.Controls.Add(Cell("txtSyusekiNo", "SyusekiNo", "", W_NO, H_ROW, W_NO, yBottom - H_ROW, "center", VerticalTextAlignment.Bottom))
        ' The captions for the three heading rows sit in the name column, right-aligned against
        ' the score columns.
        gh.Controls.Add(Cell("lblKanten", Nothing, "観点", W_NO * 2, H_ROW, W_NAME, H_KANTEN, "right"))
        gh.Controls.Add(Cell("lblHaiten", Nothing, "配点", W_NO * 2, yHaiten, W_NAME, H_ROW, "right"))
        gh.Controls.Add(Cell("lblHeikin", Nothing, "平均", W_NO * 2, yHeikin, W_NAME, H_ROW, "right"))
        For i As Integer = 1 To intSlots
            Dim x As Single = sngLeft + W_SLOT * (i - 1)
            ' The last column always binds Gokei, columns 1–3 bind Kanten1–3, and the rest stay
            ' unbound. With 4 slots, column 4 is Gokei, so Kanten4 is never bound. With 9 slots,
            ' columns 4–8 have no binding.
            gh.Controls.Add(Cell("txtKanten" & i, If(i = intSlots, "Gokei", If(i <= 3, "Kanten" & i, Nothing)), "", x, H_ROW, W_SLOT, H_KANTEN, "center", VerticalTextAlignment.Top))
            ' Only columns 1–4 get 配点 and 平均 bindings; wider layouts leave the later cells unbound
            ' with empty text.
            gh.Controls.Add(Cell("txtHaiten" & i, If(i <= 4, "Haiten" & i, Nothing), "", x, yHaiten, W_SLOT, H_ROW, "right"))
            gh.Controls.Add(Cell("txtHeikin" & i, If(i <= 4, "Heikin" & i, Nothing), "", x, yHeikin, W_SLOT, H_ROW, "right"))
        Next
        '罫線（組・出席番号は見出し3行をまたぐ）
        gh.Controls.Add(HLine(0, sngRight, H_ROW))
        ' These two rules start at W_NO * 2 so they stop at the name column and do not cut through
        ' the merged 組/出席番号 cells.
        gh.Controls.Add(HLine(W_NO * 2, sngRight, yHaiten))
        gh.Controls.Add(HLine(W_NO * 2, sngRight, yHeikin))
        gh.Controls.Add(HLine(0, sngRight, yBottom))
        ' Vertical rules start at H_ROW, which leaves the title row without column lines.
        For Each x As Single In ColumnLines(intSlots, W_NO, W_NAME, W_SLOT)
            gh.Controls.Add(VLine(x, H_ROW, yBottom))
        Next
        ' The header ends exactly at the bottom rule.
        gh.Height = yBottom

        '----- 明細：児童1人 -----
        dt.Controls.Add(Cell("txtKumi", "Kumi", "", 0, 0, W_NO, H_ROW, "center"))
        ' Each detail row uses the same column x positions as the header, so scores sit under
        ' their headings.
        dt.Controls.Add(Cell("txtMeibo", "Meibo", "", W_NO, 0, W_NO, H_ROW, "right"))
        dt.Controls.Add(Cell("txtName", "Name", "", W_NO * 2, 0, W_NAME, H_ROW, "left"))
        For i As Integer = 1 To intSlots
            ' Score i is placed at the same x as header column i; SetHeader later changes the
            ' alignment and colour of these same controls by name.
            dt.Controls.Add(Cell("txtTokuten" & i, "Tokuten" & i, "", sngLeft + W_SLOT * (i - 1), 0, W_SLOT, H_ROW, "right"))
        Next
        ' Only the bottom rule is drawn per row; the header's bottom rule closes the top of the
        ' first row.
        dt.Controls.Add(HLine(0, sngRight, H_ROW))
        For Each x As Single In ColumnLines(intSlots, W_NO, W_NAME, W_SLOT)
            dt.Controls.Add(VLine(x, 0, H_ROW))
        Next
        ' One student per detail row.
        dt.Height = H_ROW
    End Sub

    ''' <summary>
    ''' 見出しを PrintInfo で置き換える：列 i は PrintInfo(i-1) の観点名（縦書き）・配点・平均。
    ''' 合計の列は見出しを赤、得点を青（画面と同じ）、態度の列の得点（A・B・C）は中央寄せ。PrintInfo の無い列は結び付けた値のまま。
    ''' </summary>
    Public Sub SetHeader(ByVal gh As GroupHeader, ByVal dt As Detail, ByVal intSlots As Integer, ByVal PrintInfo As List(Of F_TOKUTENCLASS.PrintHeaderInfo))
        ' Without PrintInfo, the values bound in Build and the default style stay in place.
        If PrintInfo Is Nothing Then Exit Sub
        ' Only columns that have both a control and an entry are touched. For example, 9 slots
        ' with 7 entries leaves columns 8 and 9 with their bound values, and extra entries beyond
        ' intSlots are ignored.
        For i As Integer = 1 To Math.Min(intSlots, PrintInfo.Count)
            Dim ph As F_TOKUTENCLASS.PrintHeaderInfo = PrintInfo(i - 1)
            Dim blnGokei As Boolean = ph.DataType = F_TOKUTENCLASS.PrintHeaderInfo.Enumデータ種別.合計
            Dim txtKanten As Label = CType(gh.Controls("txtKanten" & i), Label)
            ' Vertical text is made by putting a line break between every character, e.g. a
            ' 2-character name becomes 2 lines. A Nothing name gives empty text.
            txtKanten.Text = String.Join(vbCrLf, If(ph.KantenNm, "").ToCharArray())
            ' Colour is set on every call, not only for the total column, so a column that was red
            ' for one class does not stay red for the next.
            txtKanten.ForeColor = If(blnGokei, Color.Red, Color.Empty)
            CType(gh.Controls("txtHaiten" & i), Label).Text = ph.Haiten
            CType(gh.Controls("txtHeikin" & i), Label).Text = ph.Average
            Dim txtTokuten As Label = CType(dt.Controls("txtTokuten" & i), Label)
            ' The whole style is replaced, so the alignment chosen here wins over Build's right
            ' alignment. 態度 scores are letters and are centred.
            txtTokuten.Style = STYLE_TEXT & "text-align: " & If(ph.DataType = F_TOKUTENCLASS.PrintHeaderInfo.Enumデータ種別.態度, "center", "right")
            txtTokuten.ForeColor = If(blnGokei, Color.Blue, Color.Empty)
        Next
    End Sub

    ''' <summary>縦罫線の位置：左端、組・出席番号・氏名の右、各得点列の右</summary>
    Private Function ColumnLines(ByVal intSlots As Integer, ByVal W_NO As Single, ByVal W_NAME As Single, ByVal W_SLOT As Single) As List(Of Single)
        ' The first four positions are the left edge and the right edges of 組, 出席番号 and the name.
        ' After them comes one position per score column, so the list holds intSlots + 4 values.
        ' For example, W_NO 0.3, W_NAME 1.2, W_SLOT 0.5 and 2 slots give 0, 0.3, 0.6, 1.8, 2.3,
        ' 2.8.
        Dim lst As New List(Of Single) From {0, W_NO, W_NO * 2, W_NO * 2 + W_NAME}
        For i As Integer = 1 To intSlots
            lst.Add(W_NO * 2 + W_NAME + W_SLOT * i)
        Next
        Return lst
    End Function

    ''' <summary>
    ''' A Nothing strField leaves the cell unbound, so it shows strText. Vertical alignment defaults
    ''' to Middle.
    ''' </summary>
    Private Function Cell(ByVal strName As String, ByVal strField As String, ByVal strText As String, ByVal x As Single, ByVal y As Single,
                          ByVal w As Single, ByVal h As Single, ByVal strAlign As String,
                          Optional ByVal vAlign As VerticalTextAlignment = VerticalTextAlignment.Middle) As TextBox
        Return New TextBox() With {.Name = strName, .DataField = strField, .Text = strText, .Left = x, .Top = y, .Width = w, .Height = h,
                                   .Style = STYLE_TEXT & "text-align: " & strAlign, .VerticalAlignment = vAlign}
    End Function

    Private Function HLine(ByVal x1 As Single, ByVal x2 As Single, ByVal y As Single) As Line
        Return New Line() With {.X1 = x1, .X2 = x2, .Y1 = y, .Y2 = y}
    End Function

    Private Function VLine(ByVal x As Single, ByVal y1 As Single, ByVal y2 As Single) As Line
        Return New Line() With {.X1 = x, .X2 = x, .Y1 = y1, .Y2 = y2}
    End Function

End Module
