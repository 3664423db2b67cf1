Imports GrapeCity.ActiveReports.SectionReportModel
Imports BD = ComShare.CS.clsCst

''' <summary>
''' 成績相関シート(プレテスト用)の帳票の共通部分（F_PSoukan.GetPrintData の表を 1 単元 1 行で印刷する）。
''' ページ見出しに題名・児童名・出力日、改頁キー(BreakKey)と児童ごとに改頁、
''' ブロック見出し（教科名または学期名）に観点名とプレ/ﾃｽﾄ/相関の列見出し、明細に到達率と矢印（画面と同じ色）。
''' </summary>
Public MustInherit Class R_PSoukan
    Inherits GrapeCity.ActiveReports.SectionReport

    ''' <summary>明細 1 行の高さ(インチ)</summary>
    Private Const H_ROW As Single = 0.28!
    ''' <summary>単元名の列幅(インチ)</summary>
    Private Const W_NAME As Single = 2.6!
    ''' <summary>値の列幅(インチ)</summary>
    Private Const W_VAL As Single = 0.5!

    ''' <summary>
    ''' Lays out a portrait A4 report for the correlation sheet entirely in code, taking the column
    ''' that defines a block from the subclass constructor. Two zero-height group headers break the
    ''' page on BreakKey and then on JidoId, so each child starts on a new page. The block header
    ''' repeats the headings whenever the block column changes, and each detail row prints a unit
    ''' name with nine values. Detail_Format recolours the three correlation arrows of every row
    ''' through GetArrowColor, the shared colour rule.
    ''' </summary>
    Protected WithEvents PageHeader As PageHeader
    Protected WithEvents grpBreak As GroupHeader
    Protected WithEvents grpJido As GroupHeader
    Protected WithEvents grpBlock As GroupHeader
    Protected WithEvents Detail As Detail
    Protected WithEvents PageFooter As PageFooter

    ''' <summary>
    ''' 帳票の部品を作る
    ''' </summary>
    ''' <param name="strBlockField">ブロック（見出しを繰り返す単位）の列：SubjectName / GakkiName</param>
    Protected Sub New(ByVal strBlockField As String)
        MyBase.New()
        Me.PageHeader = New PageHeader() With {.Name = "PageHeader", .Height = 0.8!}
        ' These headers print nothing and exist only to force a page break. Groups start on a
        ' change of value, so rows must come ordered by BreakKey, JidoId and the block column.
        Me.grpBreak = New GroupHeader() With {.Name = "grpBreak", .DataField = "BreakKey", .Height = 0, .NewPage = NewPage.Before}
        Me.grpJido = New GroupHeader() With {.Name = "grpJido", .DataField = "JidoId", .Height = 0, .NewPage = NewPage.Before}
        Me.grpBlock = New GroupHeader() With {.Name = "grpBlock", .DataField = strBlockField, .Height = 0.15! + H_ROW * 3}
        Me.Detail = New Detail() With {.Name = "Detail", .Height = H_ROW}
        Me.PageFooter = New PageFooter() With {.Name = "PageFooter", .Height = 0.2!}

        ' Table width is 2.6 + 9×0.5 = 7.1 inches, which fits within the A4 width of 8.27 inches
        ' less the 0.9 inch of side margins (7.37).
        Dim sngWidth As Single = W_NAME + W_VAL * 9
        Me.PageHeader.Controls.AddRange(New ARControl() {
            New TextBox() With {.Name = "txtReportName", .DataField = "ReportName", .Left = 0, .Top = 0, .Width = sngWidth, .Height = 0.3!, .Style = "font-size: 14pt; font-weight: bold"},
            New TextBox() With {.Name = "txtSeitoName", .DataField = "SeitoName", .Left = 0, .Top = 0.4!, .Width = 4.0!, .Height = 0.25!, .Style = "font-size: 11pt"},
            New TextBox() With {.Name = "txtOutputDate", .DataField = "OutputDate", .Left = sngWidth - 2.5!, .Top = 0.45!, .Width = 2.5!, .Height = 0.2!, .Style = "font-size: 9pt; text-align: right"}})

        ' ブロック見出し：1 行目 グループ名、2 行目 観点名、3 行目 プレ/ﾃｽﾄ/相関
        Dim y As Single = 0.15!
        ' y leaves a 0.15 inch gap above each block; hd = 0.15 + 3×0.28 = 0.99 is the bottom of
        ' the three heading rows and equals the header height.
        Dim hd As Single = y + H_ROW * 3
        ' Row 1 spans columns 0–5 for the viewpoint rates and 6–8 for the unit rates; row 2 names
        ' the two viewpoints over three columns each.
        Me.grpBlock.Controls.AddRange(New ARControl() {
            New TextBox() With {.Name = "txtBlock", .DataField = strBlockField, .Left = 0, .Top = y, .Width = W_NAME, .Height = H_ROW * 3, .Style = "font-size: 10pt; text-align: center; background-color: #F5F0DC"},
            New Label() With {.Name = "lblKanten", .Text = "観点別到達率", .Left = W_NAME, .Top = y, .Width = W_VAL * 6, .Height = H_ROW, .Style = "font-size: 9pt; text-align: center; background-color: #F5F0DC"},
            New Label() With {.Name = "lblTangen", .Text = "単元別到達率", .Left = W_NAME + W_VAL * 6, .Top = y, .Width = W_VAL * 3, .Height = H_ROW, .Style = "font-size: 9pt; text-align: center; background-color: #F5F0DC"},
            New TextBox() With {.Name = "txtKantenName1", .DataField = "KantenName1", .Left = W_NAME, .Top = y + H_ROW, .Width = W_VAL * 3, .Height = H_ROW, .Style = "font-size: 8pt; text-align: center; background-color: #F5F0DC"},
            New TextBox() With {.Name = "txtKantenName2", .DataField = "KantenName2", .Left = W_NAME + W_VAL * 3, .Top = y + H_ROW, .Width = W_VAL * 3, .Height = H_ROW, .Style = "font-size: 8pt; text-align: center; background-color: #F5F0DC"}})
        For i As Integer = 0 To 2
            Dim x As Single = W_NAME + W_VAL * 3 * i
            ' Groups 0 and 1 put Pre/Test/Correlation in row 3 under a viewpoint name. Group 2,
            ' the unit rates, has no name row, so its headings start in row 2 and span two rows;
            ' the height hd − yy makes every heading reach the bottom rule.
            Dim yy As Single = If(i = 2, y + H_ROW, y + H_ROW * 2)
            Me.grpBlock.Controls.AddRange(New ARControl() {
                New TextBox() With {.Name = "txtPreName" & i, .DataField = "PreName", .Left = x, .Top = yy, .Width = W_VAL, .Height = hd - yy, .Style = "font-size: 8pt; text-align: center; background-color: #F5F0DC"},
                New Label() With {.Name = "lblTest" & i, .Text = "ﾃｽﾄ", .Left = x + W_VAL, .Top = yy, .Width = W_VAL, .Height = hd - yy, .Style = "font-size: 8pt; text-align: center; background-color: #F5F0DC"},
                New Label() With {.Name = "lblSoukan" & i, .Text = "相関", .Left = x + W_VAL * 2, .Top = yy, .Width = W_VAL, .Height = hd - yy, .Style = "font-size: 8pt; text-align: center; background-color: #F5F0DC"}})
        Next
        ' The top and bottom rules cross the whole width; the two inner rules under rows 1 and 2
        ' stop at W_NAME+3.0, the end of the viewpoint area.
        Me.grpBlock.Controls.AddRange(New ARControl() {
            New Line() With {.X1 = 0, .Y1 = y, .X2 = sngWidth, .Y2 = y},
            New Line() With {.X1 = W_NAME, .Y1 = y + H_ROW, .X2 = W_NAME + W_VAL * 6, .Y2 = y + H_ROW},
            New Line() With {.X1 = W_NAME, .Y1 = y + H_ROW * 2, .X2 = W_NAME + W_VAL * 6, .Y2 = y + H_ROW * 2},
            New Line() With {.X1 = 0, .Y1 = hd, .X2 = sngWidth, .Y2 = hd}})

        ' 明細：単元名と 9 列の値
        Me.Detail.Controls.Add(New TextBox() With {.Name = "txtTangenName", .DataField = "TangenName", .Left = 0.05!, .Top = 0.05!, .Width = W_NAME - 0.1!, .Height = H_ROW - 0.05!, .Style = "font-size: 9pt"})
        ' The field order fixes the columns: 0–2 viewpoint 1, 3–5 viewpoint 2, 6–8 the unit. It
        ' must match the header groups above and the names Detail_Format looks up (txtSoukanVal1
        ' and the rest).
        Dim fields As String() = {"PreVal1", "TestVal1", "SoukanVal1", "PreVal2", "TestVal2", "SoukanVal2", "PreVal0", "TestVal0", "SoukanVal0"}
        For i As Integer = 0 To fields.Length - 1
            Dim x As Single = W_NAME + W_VAL * i
            Dim strAlign As String = If(fields(i).StartsWith("Soukan"), "center", "right")
            Me.Detail.Controls.Add(New TextBox() With {.Name = "txt" & fields(i), .DataField = fields(i), .Left = x + 0.03!, .Top = 0.05!, .Width = W_VAL - 0.06!, .Height = H_ROW - 0.05!, .Style = "font-size: 9pt; text-align: " & strAlign})
            Me.Detail.Controls.Add(New Line() With {.X1 = x, .Y1 = 0, .X2 = x, .Y2 = H_ROW})
            ' Each column's left rule in the header starts at a height matching the heading cells,
            ' so merged cells are not crossed. Columns 0 and 6 run from the top, 3, 7 and 8 from
            ' under row 1, and 1, 2, 4 and 5 only through row 3.
            Me.grpBlock.Controls.Add(New Line() With {.X1 = x, .Y1 = If(i = 0 OrElse i = 6, y, If(i = 3 OrElse i > 6, y + H_ROW, y + H_ROW * 2)), .X2 = x, .Y2 = hd})
        Next
        ' Detail adds only the outer left, right and bottom rules; each row's top edge is the
        ' previous row's bottom or the header's bottom rule.
        Me.Detail.Controls.AddRange(New ARControl() {
            New Line() With {.X1 = 0, .Y1 = 0, .X2 = 0, .Y2 = H_ROW},
            New Line() With {.X1 = sngWidth, .Y1 = 0, .X2 = sngWidth, .Y2 = H_ROW},
            New Line() With {.X1 = 0, .Y1 = H_ROW, .X2 = sngWidth, .Y2 = H_ROW}})
        Me.grpBlock.Controls.AddRange(New ARControl() {
            New Line() With {.X1 = 0, .Y1 = y, .X2 = 0, .Y2 = hd},
            New Line() With {.X1 = sngWidth, .Y1 = y, .X2 = sngWidth, .Y2 = hd}})

        Me.PageSettings.Orientation = GrapeCity.ActiveReports.Document.Section.PageOrientation.Portrait
        Me.PageSettings.PaperKind = System.Drawing.Printing.PaperKind.A4
        ' The paper size is also given in inches (A4, 210 × 297 mm).
        Me.PageSettings.PaperWidth = 8.267717!
        Me.PageSettings.PaperHeight = 11.69291!
        Me.PageSettings.Margins.Left = 0.5!
        Me.PageSettings.Margins.Right = 0.4!
        Me.PageSettings.Margins.Top = 0.4!
        Me.PageSettings.Margins.Bottom = 0.4!
        Me.PrintWidth = sngWidth
        ' Group headers nest in the order they are added, so grpBreak encloses grpJido, which
        ' encloses grpBlock.
        Me.Sections.Add(Me.PageHeader)
        Me.Sections.Add(Me.grpBreak)
        Me.Sections.Add(Me.grpJido)
        Me.Sections.Add(Me.grpBlock)
        Me.Sections.Add(Me.Detail)
        Me.Sections.Add(Me.PageFooter)
    End Sub

    ''' <summary>
    ''' 相関の矢印を画面と同じ色にする（↑ 評価A、→ 評価B、それ以外 評価C）
    ''' </summary>
    Private Sub Detail_Format(ByVal sender As Object, ByVal e As System.EventArgs) Handles Detail.Format
        ' Runs on every row and reassigns all three colours, so a colour set on the previous row
        ' never carries over.
        For Each strField As String In New String() {"SoukanVal1", "SoukanVal2", "SoukanVal0"}
            Dim txt As TextBox = CType(Me.Detail.Controls("txt" & strField), TextBox)
            txt.ForeColor = GetArrowColor(txt.Text)
        Next
    End Sub

    ''' <summary>
    ''' 相関の文字列の色（画面 F_PSoukan.SetTotatsuRitu と同じ）
    ''' </summary>
    Friend Shared Function GetArrowColor(ByVal strArrow As String) As Color
        ' Exact string match: only "↑" and "→" get the A and B colours; empty text or any other
        ' symbol falls to the C colour.
        Select Case strArrow
            Case "↑"
                Return BD.Color_評価A
            Case "→"
                Return BD.Color_評価B
            Case Else
                Return BD.Color_評価C
        End Select
    End Function

End Class
