Imports GrapeCity.ActiveReports.SectionReportModel
Imports ComShare.CS
Imports ComShare.CS.clsCst

''' <summary>
''' 成績相関シート（形成プリント・テスト）の帳票。F_SyukeiMin3.GetPrintDataSet の表を 1 児童 1 ページで印刷する。
''' 題名・学期・児童名、国語/算数それぞれのレーダーチャート（画面と同じ MiniTestChart の絵）と
''' 観点・プリント・テスト・相関の表（相関の矢印は CLR_A/B/C の色）。
''' </summary>
Public Class R_ChartGakki
    Inherits GrapeCity.ActiveReports.SectionReport

    ''' <summary>チャートの大きさ(インチ)</summary>
    Private Const W_CHART As Single = 3.4!
    ''' <summary>表 1 行の高さ(インチ)</summary>
    Private Const H_ROW As Single = 0.3!
    ''' <summary>表の列幅(インチ)：観点、プリント、テスト、相関</summary>
    Private ReadOnly W_COL As Single() = {1.6!, 0.6!, 0.6!, 0.5!}

    ''' <summary>
    ''' Context handed to MiniTestChart in Detail_Format; C_TC also decides which subjects are
    ''' drawn.
    ''' </summary>
    Public Property C_SY As ComSys.SY
    Public Property C_TC As ComTeacher.TC
    Public Property C_TCN As ComTeacher.TCN
    Public Property C_CL As ComClass.CL
    ''' <summary>True：言語を分けない（画面の chkGengo の逆）</summary>
    Public Property PrintGengo As Boolean
    ''' <summary>相関の色：↑</summary>
    Public Property CLR_A As Color = Color.Red
    ''' <summary>相関の色：→</summary>
    Public Property CLR_B As Color = Color.SeaGreen
    ''' <summary>相関の色：↓ と －</summary>
    Public Property CLR_C As Color = Color.Black

    ''' <summary>
    ''' grpJido exists only to break pages per student and shows nothing (height 0).
    ''' </summary>
    Protected WithEvents grpJido As GroupHeader
    Protected WithEvents Detail As Detail

    ''' <summary>
    ''' 帳票の部品を作る
    ''' </summary>
    Public Sub New()
        MyBase.New()
        ' A new page starts whenever JidoId changes, so each student's rows must be adjacent in
        ' the data source.
        Me.grpJido = New GroupHeader() With {.Name = "grpJido", .DataField = "JidoId", .Height = 0, .NewPage = NewPage.Before}
        ' 9.5 in fits the usable page height of 11.69 minus 1.0 in of top and bottom margins, so
        ' one student fills one page.
        Me.Detail = New Detail() With {.Name = "Detail", .Height = 9.5!}

        Me.Detail.Controls.AddRange(New ARControl() {
            New TextBox() With {.Name = "txtReportName", .DataField = "ReportName", .Left = 0, .Top = 0, .Width = 5.0!, .Height = 0.35!, .Style = "font-size: 15pt; font-weight: bold"},
            New TextBox() With {.Name = "txtGakkiName", .DataField = "GakkiName", .Left = 5.0!, .Top = 0.05!, .Width = 2.0!, .Height = 0.3!, .Style = "font-size: 12pt"},
            New TextBox() With {.Name = "txtSeitoName", .DataField = "SeitoName", .Left = 0, .Top = 0.5!, .Width = 7.0!, .Height = 0.3!, .Style = "font-size: 12pt"},
            New TextBox() With {.Name = "txtJidoId", .DataField = "JidoId", .Visible = False, .Width = 1, .Height = 0.2!},
            New TextBox() With {.Name = "txtGaki", .DataField = "Gaki", .Visible = False, .Width = 1, .Height = 0.2!}})
        ' The Japanese block runs from 1.0 to 4.75 in (heading 0.35 + chart 3.4), so the
        ' arithmetic block starts below it at 5.2. The rows are the number of 観点 rows in each
        ' table.
        AddSubject("Kokugo", "■国語■", 1.0!, 6)
        AddSubject("Sansu", "■算数■", 5.2!, 4)

        Me.PageSettings.Orientation = GrapeCity.ActiveReports.Document.Section.PageOrientation.Portrait
        Me.PageSettings.PaperKind = System.Drawing.Printing.PaperKind.A4
        ' A4 expressed in inches (210 × 297 mm divided by 25.4).
        Me.PageSettings.PaperWidth = 8.267717!
        Me.PageSettings.PaperHeight = 11.69291!
        Me.PageSettings.Margins.Left = 0.6!
        Me.PageSettings.Margins.Right = 0.5!
        Me.PageSettings.Margins.Top = 0.5!
        Me.PageSettings.Margins.Bottom = 0.5!
        ' 8.27 − 0.6 − 0.5 leaves about 7.17 in. The widest content is the 3.4 in chart + 0.2 in
        ' gap + 3.3 in table = 6.9 in.
        Me.PrintWidth = 7.1!
        Me.Sections.Add(Me.grpJido)
        Me.Sections.Add(Me.Detail)
    End Sub

    ''' <summary>
    ''' 教科 1 つ分（見出し、チャート、観点の表）を置く
    ''' </summary>
    ''' <param name="strName">列名の頭（Kokugo / Sansu）</param>
    ''' <param name="strTitle">見出し</param>
    ''' <param name="y">上端(インチ)</param>
    ''' <param name="intRows">観点の行数</param>
    Private Sub AddSubject(ByVal strName As String, ByVal strTitle As String, ByVal y As Single, ByVal intRows As Integer)
        Me.Detail.Controls.Add(New Label() With {.Name = "lbl" & strName, .Text = strTitle, .Left = 0, .Top = y, .Width = 2.0!, .Height = 0.3!, .Style = "font-size: 12pt; font-weight: bold"})
        ' The chart is square and sits just under the subject heading.
        Me.Detail.Controls.Add(New Picture() With {.Name = "pic" & strName, .Left = 0, .Top = y + 0.35!, .Width = W_CHART, .Height = W_CHART})
        ' チャートの観点名・値のラベル（MiniTestChart.SetReportLabel が置く。観点は最大 5、値は観点×2 系列）
        For i As Integer = 0 To 4
            Me.Detail.Controls.Add(New Label() With {.Name = "lbl" & strName & "Title" & i, .Visible = False, .Style = "font-size: 8pt; color: #000080"})
            Me.Detail.Controls.Add(New Label() With {.Name = "lbl" & strName & "Data" & (i * 2), .Visible = False, .WordWrap = False})
            Me.Detail.Controls.Add(New Label() With {.Name = "lbl" & strName & "Data" & (i * 2 + 1), .Visible = False, .WordWrap = False})
        Next

        ' The table sits 0.2 in right of the chart and starts 0.5 in below the subject heading.
        Dim x0 As Single = W_CHART + 0.2!
        Dim yTop As Single = y + 0.5!
        Dim heads As String() = {"観点", "プリント", "テスト", "相関"}
        Dim fields As String() = {"Kanten", "PrintVal", "TestVal", "Soukan"}
        Dim x As Single = x0
        For c As Integer = 0 To 3
            Me.Detail.Controls.Add(New Label() With {.Name = "lbl" & strName & "Head" & c, .Text = heads(c), .Left = x, .Top = yTop, .Width = W_COL(c), .Height = H_ROW, .Style = "font-size: 9pt; text-align: center; background-color: #F5F0DC"})
            For r As Integer = 1 To intRows
                ' Each data cell binds a column such as "KokugoPrintVal3", so the data set must
                ' supply prefix + field + row number for every row. Cells are inset 0.03 in at the
                ' sides and 0.05 in at the top inside the rules. The name is left-aligned, the
                ' arrow centred and the numbers right-aligned.
                Me.Detail.Controls.Add(New TextBox() With {.Name = "txt" & strName & fields(c) & r, .DataField = strName & fields(c) & r, .Left = x + 0.03!, .Top = yTop + H_ROW * r + 0.05!, .Width = W_COL(c) - 0.06!, .Height = H_ROW - 0.05!, .Style = "font-size: 9pt; text-align: " & If(c = 0, "left", If(c = 3, "center", "right"))})
            Next
            ' Left rule of column c, covering the heading row plus intRows data rows.
            Me.Detail.Controls.Add(New Line() With {.X1 = x, .Y1 = yTop, .X2 = x, .Y2 = yTop + H_ROW * (intRows + 1)})
            x += W_COL(c)
        Next
        ' After the loop, x is the table's right edge (x0 + 3.3), so this closes the box.
        Me.Detail.Controls.Add(New Line() With {.X1 = x, .Y1 = yTop, .X2 = x, .Y2 = yTop + H_ROW * (intRows + 1)})
        ' There are intRows + 2 horizontal rules: the top, the one under the heading, and one
        ' under each data row. For example, 6 rows need 8 rules.
        For r As Integer = 0 To intRows + 1
            Me.Detail.Controls.Add(New Line() With {.X1 = x0, .Y1 = yTop + H_ROW * r, .X2 = x, .Y2 = yTop + H_ROW * r})
        Next
    End Sub

    ''' <summary>
    ''' 児童ごとに国語・算数のチャートを描き、相関の矢印に色を付ける
    ''' </summary>
    Private Sub Detail_Format(ByVal sender As Object, ByVal e As System.EventArgs) Handles Detail.Format
        ' Format runs after binding, so the hidden boxes already hold this student's values.
        Dim strJidoId As String = CType(Me.Detail.Controls("txtJidoId"), TextBox).Text
        ' Val returns 0 for blank or non-numeric text, so a missing term becomes 0.
        Dim intGaki As Integer = CInt(Val(CType(Me.Detail.Controls("txtGaki"), TextBox).Text))

        ' One chart object renders both subjects at 200 dpi.
        Dim chart As New ComChart.MiniTestChart With {.C_SY = C_SY, .C_TC = C_TC, .C_TCN = C_TCN, .C_CL = C_CL, .DpiX = 200, .DpiY = 200}
        chart.ReportPictureSize = New SizeF(W_CHART, W_CHART)
        For Each item As KeyValuePair(Of String, 教科コード) In {New KeyValuePair(Of String, 教科コード)("Kokugo", 教科コード.国語D), New KeyValuePair(Of String, 教科コード)("Sansu", 教科コード.算数D)}
            Dim intSubject As Integer = CInt(InputCharTypeExtend.ToID(item.Value))
            Dim pic As Picture = CType(Me.Detail.Controls("pic" & item.Key), Picture)
            ' 担当しない教科は絵を出さない（表の列も空のまま）
            For Each lbl In ChartLabels(item.Key & "Title", 5).Concat(ChartLabels(item.Key & "Data", 10))
                lbl.Visible = False
            Next
            ' A subject is skipped only when C_TC is set and rejects it. With no C_TC, both charts
            ' are drawn.
            If C_TC IsNot Nothing AndAlso C_TC.L_TC_SENKA.CheckSubject(C_TC.D_TC_INFO, intSubject) = False Then
                pic.Image = Nothing
                Continue For
            End If
            ' PrintGengo is the reverse of the screen setting, so the flag is inverted again
            ' before it is passed to the chart.
            pic.Image = chart.CreateImage(strJidoId, intGaki, ミニテスト区分.ミニテスト, intSubject, Not PrintGengo)
            ' Labels are positioned relative to the picture's top-left corner on the page.
            chart.SetReportLabel(New PointF(pic.Left, pic.Top), ChartLabels(item.Key & "Title", 5), ChartLabels(item.Key & "Data", 10))
        Next

        For Each ctl As ARControl In Me.Detail.Controls
            ' A control with no name is treated as an empty name, so StartsWith never sees
            ' Nothing.
            Dim strName As String = If(ctl.Name, String.Empty)
            ' The arrow colour depends on each student's bound text, so it is recomputed on every
            ' Format.
            If strName.StartsWith("txtKokugoSoukan") OrElse strName.StartsWith("txtSansuSoukan") Then
                Dim txt As TextBox = CType(ctl, TextBox)
                txt.ForeColor = GetArrowColor(txt.Text)
            End If
        Next
    End Sub

    ''' <summary>
    ''' チャートのラベル（lbl＋名前＋番号 0～n-1）
    ''' </summary>
    Private Function ChartLabels(ByVal strName As String, ByVal n As Integer) As List(Of Label)
        ' Names are built as "lbl" + strName + index, e.g. ("KokugoData", 10) gives lblKokugoData0
        ' to lblKokugoData9, in index order.
        Return Enumerable.Range(0, n).Select(Function(i) CType(Me.Detail.Controls("lbl" & strName & i), Label)).ToList
    End Function

    ''' <summary>
    ''' 相関の矢印の色（画面と同じ規則：↑ CLR_A、→ CLR_B、それ以外 CLR_C）
    ''' </summary>
    Friend Function GetArrowColor(ByVal strArrow As String) As Color
        ' Only an exact "↑" or "→" gets its own colour. Anything else, including "↓", "－" and
        ' empty text, uses CLR_C.
        Select Case strArrow
            Case "↑"
                Return CLR_A
            Case "→"
                Return CLR_B
            Case Else
                Return CLR_C
        End Select
    End Function

End Class
