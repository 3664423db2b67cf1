Imports System.Drawing
Imports GrapeCity.ActiveReports
Imports GrapeCity.ActiveReports.SectionReportModel
Imports Xunit

''' <summary>
''' 019 ComReport と ActiveReports 代替: 052 R_TokutenClass と同じ組み方の小さな帳票を DataTable で実行する。
''' </summary>
Public Class ComReportTests

    ''' <summary>R_TokutenClass のデザイナと同じ手順で組んだ試験用帳票（得点が80以上なら◎）。</summary>
    Public Class R_TestScore
        Inherits GrapeCity.ActiveReports.SectionReport

        ''' <summary>
        ''' Log records the order in which report and section events fire.
        ''' </summary>
        Public ReadOnly Log As New List(Of String)
        Private WithEvents PageHeader As PageHeader
        Private WithEvents GroupHeader1 As GroupHeader
        Private WithEvents Detail As Detail
        Private WithEvents GroupFooter1 As GroupFooter
        Private WithEvents PageFooter As PageFooter
        Private lblTitle As Label
        Friend txtName As TextBox
        Friend txtScore As TextBox
        Friend lblMark As Label

        Public Sub New()
            MyBase.New()
            ' The five sections are created here and added to Sections further down in page order.
            Me.PageHeader = New PageHeader() : Me.GroupHeader1 = New GroupHeader() : Me.Detail = New Detail()
            Me.GroupFooter1 = New GroupFooter() : Me.PageFooter = New PageFooter()
            Me.lblTitle = New Label() With {.Name = "lblTitle", .Left = 0, .Top = 0.1!, .Width = 4, .Height = 0.3!, .Style = "font-size: 14pt; font-weight: bold"}
            ' txtName and txtScore are bound to the DataTable columns by DataField.
            Me.txtName = New TextBox() With {.Name = "txtName", .DataField = "Name", .Left = 0, .Top = 0, .Width = 2, .Height = 0.25!}
            Me.txtScore = New TextBox() With {.Name = "txtScore", .DataField = "Score", .Left = 2, .Top = 0, .Width = 1, .Height = 0.25!, .Style = "text-align: right"}
            ' lblMark has no DataField; Detail_Format sets its text for each row.
            Me.lblMark = New Label() With {.Name = "lblMark", .Left = 3, .Top = 0, .Width = 0.5!, .Height = 0.25!, .Style = "text-align: center"}
            Me.PageHeader.Controls.AddRange(New ARControl() {Me.lblTitle})
            Me.PageHeader.Height = 0.5!
            Me.GroupHeader1.Height = 0.2!
            Me.Detail.Controls.AddRange(New ARControl() {Me.txtName, Me.txtScore, Me.lblMark, New Line() With {.X1 = 0, .Y1 = 0.25!, .X2 = 3.5!, .Y2 = 0.25!}})
            Me.Detail.Height = 0.25!
            Me.GroupFooter1.Height = 0.2!
            Me.PageFooter.Height = 0.3!
            ' The tests' ink positions depend on these margins: 0.5 inch on the left, 0.4 inch at
            ' the top.
            Me.PageSettings.Margins.Left = 0.5! : Me.PageSettings.Margins.Top = 0.4! : Me.PageSettings.Margins.Bottom = 0.4!
            Me.PageSettings.PaperKind = System.Drawing.Printing.PaperKind.A4
            ' A4 paper given in inches.
            Me.PageSettings.PaperWidth = 8.268056! : Me.PageSettings.PaperHeight = 11.69306!
            Me.PrintWidth = 7.229!
            Me.Sections.Add(Me.PageHeader) : Me.Sections.Add(Me.GroupHeader1) : Me.Sections.Add(Me.Detail)
            Me.Sections.Add(Me.GroupFooter1) : Me.Sections.Add(Me.PageFooter)
            ' The "Normal" rule sets the default font for the report's controls.
            Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-size: 10pt; color: Black; font-family: MS UI Gothic", "Normal"))
        End Sub

        Private Sub R_ReportStart(sender As Object, e As EventArgs) Handles Me.ReportStart
            Log.Add("ReportStart")
        End Sub
        Private Sub R_ReportEnd(sender As Object, e As EventArgs) Handles Me.ReportEnd
            Log.Add("ReportEnd")
        End Sub
        Private Sub PageHeader_Format(sender As Object, e As EventArgs) Handles PageHeader.Format
            lblTitle.Text = "得点一覧"
            Log.Add("PageHeader")
        End Sub
        Private Sub GroupHeader1_Format(sender As Object, e As EventArgs) Handles GroupHeader1.Format
            Log.Add("GroupHeader")
        End Sub
        Private Sub Detail_Format(sender As Object, e As EventArgs) Handles Detail.Format
            ' Runs per row after binding, so txtScore already holds the row's score: 90 gets ◎, 50
            ' gets an empty mark.
            lblMark.Text = If(CInt(txtScore.Text) >= 80, "◎", "")
            Log.Add("Detail:" & txtName.Text)
        End Sub
        Private Sub GroupFooter1_Format(sender As Object, e As EventArgs) Handles GroupFooter1.Format
            Log.Add("GroupFooter")
        End Sub
        Private Sub PageFooter_Format(sender As Object, e As EventArgs) Handles PageFooter.Format
            Log.Add("PageFooter")
        End Sub
    End Class

    ''' <summary>
    ''' Each row array must be in (name, score) order to fill the String and Integer columns.
    ''' </summary>
    Private Shared Function Scores(ParamArray rows As Object()()) As DataTable
        Dim dt As New DataTable()
        dt.Columns.Add("Name", GetType(String))
        dt.Columns.Add("Score", GetType(Integer))
        For Each r In rows
            dt.Rows.Add(r)
        Next
        Return dt
    End Function

    ''' <summary>インクのある画素があるか（帳票インチ座標の矩形）。</summary>
    Private Shared Function HasInk(bmp As Bitmap, left As Single, top As Single, width As Single, height As Single) As Boolean
        ' Inches become pixels at 96 per inch; e.g. left 3.5 inches starts at pixel column 336.
        For x As Integer = CInt(left * 96) To CInt((left + width) * 96) - 1
            ' One pixel at the top and two at the bottom are left out so a rule on a neighbouring
            ' row's edge does not count; for top 1.1 and height 0.25 this scans rows 107 to 128.
            For y As Integer = CInt(top * 96) + 1 To CInt((top + height) * 96) - 2
                Dim c = bmp.GetPixel(x, y)
                ' Ink means all three channels are below 160, so light grey and white do not
                ' count.
                If c.R < 160 AndAlso c.G < 160 AndAlso c.B < 160 Then Return True
            Next
        Next
        Return False
    End Function

    <Fact>
    Public Sub Run_RaisesEventsPerRowAndSectionAndDrawsValues()
        Dim rpt As New R_TestScore()
        rpt.DataSource = Scores({"青木", 90}, {"井上", 50})
        rpt.Run(False)

        ' One page: page and group headers once each, one Detail per row in data order, then the
        ' footers and ReportEnd.
        Assert.Equal(New String() {"ReportStart", "PageHeader", "GroupHeader", "Detail:青木", "Detail:井上", "GroupFooter", "PageFooter", "ReportEnd"}, rpt.Log.ToArray())
        Assert.Equal(1, rpt.Document.Pages.Count)
        ' 明細1行目の上端 = 上余白0.4 + ページヘッダ0.5 + グループヘッダ0.2 (inch)、左端 = 左余白0.5
        Dim page = rpt.Document.Pages(0).Image
        Assert.True(HasInk(page, 0.5!, 1.1!, 2, 0.25!))             ' 青木 (DataField)
        ' x 3.5 is the 0.5 left margin plus lblMark's Left of 3.
        Assert.True(HasInk(page, 3.5!, 1.1!, 0.5!, 0.25!))          ' ◎ (Detail_Format が入れた値)
        ' The second row starts 0.25 inch lower, at 1.35; a score of 50 leaves lblMark empty.
        Assert.False(HasInk(page, 3.5!, 1.35!, 0.5!, 0.25!))        ' 井上 50点: 印なし
    End Sub

    <Fact>
    Public Sub 副帳票の右端と下端に引いた罫線も描く()
        ' 052 クラス別得点集計表：表の右端の縦線と最後の児童の下の横線は副帳票の枠の上にある
        Dim child As New SectionReport() With {.PrintWidth = 2, .DataSource = Scores({"青木", 90})}
        Dim d As New Detail() With {.Height = 0.25!}
        d.Controls.AddRange(New ARControl() {New Line() With {.X1 = 0, .Y1 = 0.25!, .X2 = 2, .Y2 = 0.25!}, New Line() With {.X1 = 2, .Y1 = 0, .X2 = 2, .Y2 = 0.25!}})
        child.Sections.Add(d)
        Dim rpt As New SectionReport() With {.PrintWidth = 7, .DataSource = Scores({"青木", 90})}
        rpt.PageSettings.Margins.Left = 0.5! : rpt.PageSettings.Margins.Top = 0.4!
        Dim pd As New Detail() With {.Height = 0.1!}
        ' The subreport frame is only 0.1 inch high while the child's detail is 0.25 inch, so the
        ' bottom line falls outside the frame.
        pd.Controls.Add(New SubReport() With {.Left = 0, .Top = 0, .Width = 2, .Height = 0.1!, .Report = child})
        rpt.Sections.Add(pd)
        rpt.Run(False)
        Dim page = rpt.Document.Pages(0).Image
        ' 0.5 margin + X 2 puts the vertical line at 2.5 inches, inside the band 2.48 to 2.53.
        Assert.True(HasInk(page, 2.48!, 0.45!, 0.05!, 0.15!))   ' 右端の縦線
        ' 0.4 margin + 0.25 puts the bottom line at 0.65 inch, below the frame's end at 0.5, and
        ' the test expects it to be drawn there.
        Assert.True(HasInk(page, 0.6!, 0.6!, 1, 0.1!))          ' 下端の横線
    End Sub

    <Fact>
    Public Sub Run_BreaksPagesWithHeaderAndFooterOnEach()
        Dim rows As New List(Of Object())
        ' After the 0.4-inch top and bottom margins, A4 leaves about 10.9 inches; less the 0.5
        ' header and 0.3 footer, that holds about 40 detail rows of 0.25 inch, so 60 rows need a
        ' second page.
        For i As Integer = 1 To 60
            rows.Add(New Object() {"児童" & i.ToString(), i})
        Next
        Dim rpt As New R_TestScore()
        rpt.DataSource = Scores(rows.ToArray())
        rpt.Run()

        Assert.Equal(2, rpt.Document.Pages.Count)
        ' Each page gets its own page header and footer, while Detail still fires once per row.
        Assert.Equal(2, rpt.Log.FindAll(Function(s) s = "PageHeader").Count)
        Assert.Equal(2, rpt.Log.FindAll(Function(s) s = "PageFooter").Count)
        Assert.Equal(60, rpt.Log.FindAll(Function(s) s.StartsWith("Detail:")).Count)
    End Sub

    <Fact>
    Public Sub ComViewer_ShowsTheRunReport()
        Dim rpt As New R_TestScore()
        rpt.DataSource = Scores({"青木", 90})
        Using frm As New ComReport.ComViewer()
            frm.Title = "得点一覧"
            frm.Report = rpt
            frm.Show()
            Application.DoEvents()
            ' Assigning Report runs the report, and the viewer shows that very document, not a
            ' copy.
            Assert.Same(rpt.Document, frm.Viewer.Document)
            Assert.Equal(1, frm.Viewer.Document.Pages.Count)
            Assert.Equal("得点一覧", frm.Text)
            ' The toolbar's fifth item must be a combo box.
            Assert.IsType(Of ToolStripComboBox)(frm.Viewer.Toolbar.ToolStrip.Items(4))
            frm.Close()
        End Using
    End Sub

    <Fact>
    Public Sub ComViewer_ThePageCountIsNotUnderTheCloseButton()
        Dim rpt As New R_TestScore()
        rpt.DataSource = Scores({"青木", 90})
        Using frm As New ComReport.ComViewer()
            frm.Report = rpt
            frm.Show()
            Application.DoEvents()
            ' The page-count label is the toolbar label whose text contains "/", and its right
            ' edge must not reach the form's first Button.
            Dim lbl = frm.Viewer.Toolbar.ToolStrip.Items.OfType(Of ToolStripLabel).First(Function(i) i.Text.Contains("/"))
            Dim btn = frm.Controls.OfType(Of Button).First
            Assert.True(lbl.Bounds.Right <= btn.Left, lbl.Bounds.Right & " > " & btn.Left)
            frm.Close()
        End Using
    End Sub
End Class
