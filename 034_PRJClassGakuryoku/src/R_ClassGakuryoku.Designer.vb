Imports GrapeCity.ActiveReports.SectionReportModel

Partial Public Class R_ClassGakuryoku
    Inherits GrapeCity.ActiveReports.SectionReport

    '-----   レイアウト(インチ)   ----------
    ''' <summary>表の1行の高さ</summary>
    Private Const H_ROW As Single = 0.2!
    ''' <summary>表の上端(題名と見出しはページヘッダ)</summary>
    Private Const TOP_TABLE As Single = 0!
    ''' <summary>チャートの左端・幅</summary>
    Private Const LEFT_CHART As Single = 4.5!
    Private Const W_CHART As Single = 2.2!

    Private PageHeader As PageHeader
    Private WithEvents Detail As Detail
    Private picChart As Picture
    Private txtKumiKey As TextBox

    ''' <summary>
    ''' 帳票の部品を作る（明細は GetPrintDataSet の1行＝1クラスの8単元ぶん、右にクラスのチャート）
    ''' </summary>
    Private Sub InitializeComponent()
        Me.PageHeader = New PageHeader() With {.Name = "PageHeader", .Height = 0.75!}
        Me.PageHeader.Controls.AddRange(見出しの部品(LEFT_CHART + W_CHART + 0.1!).ToArray())
        Me.PageHeader.Controls.Add(見出し("観点別チャート", LEFT_CHART, 0, W_CHART, 2))
        Me.Detail = New Detail() With {.Name = "Detail"}
        Me.picChart = New Picture() With {.Name = "picChart", .Left = LEFT_CHART, .Top = TOP_TABLE, .Width = W_CHART, .Height = H_ROW * 10}
        Me.txtKumiKey = New TextBox() With {.Name = "txtKumiKey", .DataField = "Kumi", .Visible = False, .Width = 0.1!, .Height = 0.1!}
        Dim ctls As List(Of ARControl) = 明細の部品(LEFT_CHART + W_CHART + 0.1!)
        ctls.Add(Me.picChart)
        ctls.Add(Me.txtKumiKey)
        Me.Detail.Controls.AddRange(ctls.ToArray())
        Me.Detail.Height = TOP_TABLE + H_ROW * 10 + 0.2!
        Me.Sections.Add(Me.PageHeader)
        Me.Sections.Add(Me.Detail)
        Me.PageSettings.PaperKind = System.Drawing.Printing.PaperKind.A4
        Me.PageSettings.Orientation = GrapeCity.ActiveReports.Document.Section.PageOrientation.Landscape
        Me.PageSettings.Margins.Left = 0.4!
        Me.PageSettings.Margins.Right = 0.4!
        Me.PrintWidth = 10.8!
    End Sub

    ''' <summary>
    ''' ページヘッダの部品：題名・教科と、画面と同じ列の見出し2行（観点の列は prmKantenLeft から）。
    ''' </summary>
    Friend Shared Function 見出しの部品(ByVal prmKantenLeft As Single) As List(Of ARControl)
        Dim ctls As New List(Of ARControl)
        ctls.Add(Cell("strTitle", 0, 0, 4.0!, H_ROW, "font-size: 10pt; font-weight: bold"))
        ctls.Add(Cell("strSubject", 4.1!, 0, 2.0!, H_ROW, "font-size: 10pt; font-weight: bold"))
        ctls.Add(見出し("組", 0, 0, 0.5!, 2))
        ctls.Add(見出し("単元名", 0.5!, 0, 2.6!, 2))
        ctls.Add(見出し("単元の到達率(%)", 3.1!, 0, 1.0!, 1))
        ctls.Add(見出し("クラス", 3.1!, 1, 0.5!, 1))
        ctls.Add(見出し("学年", 3.6!, 1, 0.5!, 1))
        ctls.Add(見出し("観点", prmKantenLeft, 0, 1.6!, 2))
        ctls.Add(見出し("評価", prmKantenLeft + 1.6!, 0, 0.3!, 2))
        ctls.Add(見出し("観点の到達率(%)", prmKantenLeft + 1.9!, 0, 0.9!, 1))
        ctls.Add(見出し("クラス", prmKantenLeft + 1.9!, 1, 0.45!, 1))
        ctls.Add(見出し("学年", prmKantenLeft + 2.35!, 1, 0.45!, 1))
        Return ctls
    End Function

    ''' <summary>見出しの1マス（題名の下の prmRow 行目(0・1)から prmRows 行の高さ）</summary>
    Private Shared Function 見出し(ByVal prmText As String, ByVal x As Single, ByVal prmRow As Integer, ByVal w As Single, ByVal prmRows As Integer) As Label
        Return New Label() With {.Text = prmText, .Left = x, .Top = 0.3! + H_ROW * prmRow, .Width = w, .Height = H_ROW * prmRows, .Style = "font-size: 8pt; text-align: center",
                                 .VerticalAlignment = GrapeCity.ActiveReports.Document.Section.VerticalTextAlignment.Middle}
    End Function

    ''' <summary>
    ''' 明細の部品：組、単元8行(単元名・クラス・学年の到達率)と学期平均、観点の枠5つ(総合が1番目)。
    ''' 観点の列は prmKantenLeft から。名前は「txt」＋列名で、DataField に列名。
    ''' </summary>
    Friend Shared Function 明細の部品(ByVal prmKantenLeft As Single) As List(Of ARControl)
        Dim ctls As New List(Of ARControl)
        ctls.Add(Cell("strKumi", 0, TOP_TABLE, 0.5!, H_ROW * 10, "font-size: 10pt"))
        For i As Integer = 1 To 8
            Dim y As Single = TOP_TABLE + H_ROW * (i - 1)
            ctls.Add(Cell("strTangen" & i, 0.5!, y, 2.6!, H_ROW, "font-size: 8pt"))
            ctls.Add(Cell("intTangen" & i, 3.1!, y, 0.5!, H_ROW, "font-size: 8pt; text-align: right"))
            ctls.Add(Cell("intGakunenTangen" & i, 3.6!, y, 0.5!, H_ROW, "font-size: 8pt; text-align: right"))
        Next
        ctls.Add(New Label() With {.Name = "lblAvg", .Text = "学期平均", .Left = 0.5!, .Top = TOP_TABLE + H_ROW * 8, .Width = 2.6!, .Height = H_ROW * 2, .Style = "font-size: 8pt"})
        ctls.Add(Cell("intTangen", 3.1!, TOP_TABLE + H_ROW * 8, 0.5!, H_ROW * 2, "font-size: 8pt; text-align: right"))
        ctls.Add(Cell("intGakunenTangen", 3.6!, TOP_TABLE + H_ROW * 8, 0.5!, H_ROW * 2, "font-size: 8pt; text-align: right"))
        For k As Integer = 1 To 5
            Dim y As Single = TOP_TABLE + H_ROW * 2 * (k - 1)
            ctls.Add(Cell("strKanten" & k, prmKantenLeft, y, 1.6!, H_ROW * 2, "font-size: 8pt"))
            ctls.Add(Cell("strKantenH" & k, prmKantenLeft + 1.6!, y, 0.3!, H_ROW * 2, "font-size: 9pt; font-weight: bold; text-align: center"))
            ctls.Add(Cell("intKanten" & k, prmKantenLeft + 1.9!, y, 0.45!, H_ROW * 2, "font-size: 8pt; text-align: right"))
            ctls.Add(Cell("intGakunenKanten" & k, prmKantenLeft + 2.35!, y, 0.45!, H_ROW * 2, "font-size: 8pt; text-align: right"))
        Next
        Return ctls
    End Function

    Private Shared Function Cell(ByVal prmField As String, ByVal x As Single, ByVal y As Single, ByVal w As Single, ByVal h As Single, ByVal prmStyle As String) As TextBox
        Return New TextBox() With {.Name = "txt" & prmField, .DataField = prmField, .Left = x, .Top = y, .Width = w, .Height = h, .Style = prmStyle}
    End Function

End Class
