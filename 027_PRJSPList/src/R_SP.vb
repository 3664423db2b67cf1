Imports GrapeCity.ActiveReports.SectionReportModel

''' <summary>
''' 小設問反応表／Ｓ－Ｐ表の帳票（DataSource は W_Cell3 の行＝児童1人、画面と同じ順）
''' </summary>
Public Class R_SP
    Inherits GrapeCity.ActiveReports.SectionReport

    ''' <summary>0:小設問反応表 1:Ｓ－Ｐ表</summary>
    Public Property SetViewKbn As Integer
    ''' <summary>【教科名】</summary>
    Public Property SetSubject As String
    ''' <summary>配点合計</summary>
    Public Property SetScore As String
    ''' <summary>単元名</summary>
    Public Property SetTangen As String
    ''' <summary>学年</summary>
    Public Property SetNen As Byte
    ''' <summary>組</summary>
    Public Property SetKumi As String
    ''' <summary>平均得点</summary>
    Public Property SetAvgTokuten As String
    ''' <summary>平均正答数</summary>
    Public Property SetAvgSeito As String
    ''' <summary>平均正答率</summary>
    Public Property SetAvgSeitoRitu As String
    ''' <summary>平均誤答数</summary>
    Public Property SetAvgGoto As String

    ''' <summary>
    ''' Builds in code a report that prints either the per-question answer table or, when SetViewKbn
    ''' is 1, the S-P table. The constructor lays out the six fixed columns, and SetHeaderData then
    ''' adds one column per question to the page header, detail and report footer. During a run,
    ''' ReportStart resets the curve state. Each Detail_Format draws that row's pieces of the red S
    ''' curve and the blue P curve from the row counter and the previous child's correct count.
    ''' ReportFooter_Format prints the averages and closes the S curve under the last row; all sizes
    ''' are in inches.
    ''' </summary>
    Private Const H_ROW As Single = 0.2!
    ''' <summary>
    ''' The six fixed columns in the constructor are 0.3+1.0+0.35+0.35+0.3+0.3 = 2.6 inches wide, so
    ''' question columns start at X_Q where they end. PRINT_W − X_Q = 8.1 inches is the room shared
    ''' by the question columns, each capped at W_Q_MAX.
    ''' </summary>
    Private Const X_Q As Single = 2.6!
    Private Const W_Q_MAX As Single = 0.4!
    Private Const PRINT_W As Single = 10.7!
    ''' <summary>
    ''' The page header is 0.45 inch for the title line plus four rows for the question names at
    ''' three levels and the points; the report footer has four rows matching the four footer
    ''' labels.
    ''' </summary>
    Private WithEvents PageHeader As New PageHeader With {.Name = "PageHeader", .Height = 0.45! + H_ROW * 4}
    Private WithEvents Detail As New Detail With {.Name = "Detail", .Height = H_ROW}
    Private WithEvents ReportFooter As New ReportFooter With {.Name = "ReportFooter", .Height = H_ROW * 4}
    Private WithEvents PageFooter As New PageFooter With {.Name = "PageFooter", .Height = 0.2!}
    ''' <summary>
    ''' Kept so Detail_Format can read each question's correct-student count (bytSeinin) while
    ''' drawing the P curve.
    ''' </summary>
    Private _HeaderData As DsSP.W_SyosetsuDataTable
    ''' <summary>Ｓ－Ｐ表の曲線：設問 1 列の幅、明細の行番号、前の児童の正答数（無ければ -1）、P 曲線の横線を引いたか</summary>
    Private _W As Single = W_Q_MAX, _Row As Integer, _PreSeito As Integer, _PFlg As Boolean

    Public Sub New()
        MyBase.New()
        ' The Format handlers find controls by these names (lblTitle, lblInfo, txtbytSeito, lnSH
        ' and so on), so renaming one here breaks the lookup.
        PageHeader.Controls.Add(New Label With {.Name = "lblTitle", .Left = 0, .Top = 0, .Width = 3, .Height = 0.3!, .Style = "font-size: 14pt; font-weight: bold"})
        PageHeader.Controls.Add(New Label With {.Name = "lblInfo", .Left = 3, .Top = 0.05!, .Width = PRINT_W - 3, .Height = 0.3!, .Style = "font-size: 10pt"})
        Dim strHeads() As String = {"番", "氏名", "得点", "正答数", "正答率", "誤答数"}
        Dim strFields() As String = {"intSyuseki", "strName", "intTokuten", "bytSeito", "bytSeitoritsu", "bytGoto"}
        Dim sngW() As Single = {0.3!, 1.0!, 0.35!, 0.35!, 0.3!, 0.3!}
        Dim x As Single = 0
        ' Header labels span all four header rows and each detail box binds to the field of the
        ' same index, so the three arrays must keep the same length and order.
        For i As Integer = 0 To 5
            PageHeader.Controls.Add(Cell("lblHead" & i, Nothing, strHeads(i), x, 0.45!, sngW(i), H_ROW * 4))
            Detail.Controls.Add(Cell("txt" & strFields(i), strFields(i), "", x, 0, sngW(i), H_ROW))
            x += sngW(i)
        Next
        Dim strFoots() As String = {"平均点", "正答人数", "通過率", "誤答人数"}
        For i As Integer = 0 To 3
            ReportFooter.Controls.Add(Cell("lblFoot" & i, Nothing, strFoots(i), 0, H_ROW * i, 1.3!, H_ROW))
        Next
        ' The four averages share footer row 0 from 1.3 to 1.3+4×0.325 = 2.6 inches, ending
        ' exactly at X_Q; rows 1–3 of the question columns get the per-question figures from
        ' SetHeaderData.
        For i As Integer = 0 To 3
            ReportFooter.Controls.Add(Cell("txtAvg" & i, Nothing, "", 1.3! + (i * 0.325!), 0, 0.325!, H_ROW))
        Next
        Me.PageSettings.Orientation = GrapeCity.ActiveReports.Document.Section.PageOrientation.Landscape
        Me.PageSettings.PaperKind = System.Drawing.Printing.PaperKind.A4
        Me.PageSettings.Margins.Left = 0.4!
        Me.PageSettings.Margins.Right = 0.4!
        Me.PrintWidth = PRINT_W
        Me.Sections.Add(PageHeader)
        Me.Sections.Add(Detail)
        Me.Sections.Add(ReportFooter)
        Me.Sections.Add(PageFooter)
        ' Each curve piece is one reusable Line per section, moved and shown per row by SetLine;
        ' lines whose names start with lnS are red and solid, the P lines blue and dotted.
        For Each strLine As String In {"lnSV", "lnSH", "lnPH", "lnPV"}
            Detail.Controls.Add(New Line With {.Name = strLine, .LineWeight = 2, .LineColor = If(strLine.StartsWith("lnS"), Color.Red, Color.Blue), .LineStyle = If(strLine.StartsWith("lnS"), LineStyle.Solid, LineStyle.Dot)})
        Next
        ' A separate footer line closes the S curve below the last child.
        ReportFooter.Controls.Add(New Line With {.Name = "lnSH", .LineWeight = 2, .LineColor = Color.Red})
    End Sub

    ''' <summary>
    ''' 設問の見出し（大設問・中設問・小設問・配点）と列の並び。N 行目が明細の strCellN、集計は bytSeinin・bytTuka・bytGoto
    ''' </summary>
    Public Property SetHeaderData As DsSP.W_SyosetsuDataTable
        Get
            Return _HeaderData
        End Get
        Set(value As DsSP.W_SyosetsuDataTable)
            _HeaderData = value
            Dim intCnt As Integer = value.Rows.Count
            ' Worked example: 30 questions give 8.1/30 = 0.27 inch; 20 give 0.405, capped to 0.4;
            ' with no questions the width falls back to W_Q_MAX and no columns are added. Stored
            ' in _W so the curves use the same grid, which means this property must be set before
            ' the report runs.
            Dim w As Single = If(intCnt = 0, W_Q_MAX, Math.Min(W_Q_MAX, (PRINT_W - X_Q) / intCnt))
            _W = w
            For i As Integer = 0 To intCnt - 1
                Dim Row As DsSP.W_SyosetsuRow = value(i)
                Dim x As Single = X_Q + i * w
                PageHeader.Controls.Add(Cell("lblDai" & i, Nothing, If(Row.IsstrDaisetsuNull, "", Row.strDaisetsu), x, 0.45!, w, H_ROW))
                PageHeader.Controls.Add(Cell("lblCyu" & i, Nothing, If(Row.IsstrCyusetsuNull, "", Row.strCyusetsu), x, 0.45! + H_ROW, w, H_ROW))
                PageHeader.Controls.Add(Cell("lblSyo" & i, Nothing, If(Row.IsstrSyosetsuNull, "", Row.strSyosetsu), x, 0.45! + H_ROW * 2, w, H_ROW))
                PageHeader.Controls.Add(Cell("lblHaiten" & i, Nothing, If(Row.IsintHaitenNull, "", Row.intHaiten.ToString), x, 0.45! + H_ROW * 3, w, H_ROW))
                ' Detail cell i binds to strCell(i+1), so header row N describes column strCellN
                ' of the data rows; footer rows 1–3 hold the question's correct count, pass rate
                ' and wrong count, and a null prints blank.
                Detail.Controls.Add(Cell("txtCell" & (i + 1), "strCell" & (i + 1), "", x, 0, w, H_ROW))
                ReportFooter.Controls.Add(Cell("txtSeinin" & i, Nothing, If(Row.IsbytSeininNull, "", Row.bytSeinin.ToString), x, H_ROW, w, H_ROW))
                ReportFooter.Controls.Add(Cell("txtTuka" & i, Nothing, If(Row.IsbytTukaNull, "", Row.bytTuka.ToString), x, H_ROW * 2, w, H_ROW))
                ReportFooter.Controls.Add(Cell("txtGoto" & i, Nothing, If(Row.IsbytGotoNull, "", Row.bytGoto.ToString), x, H_ROW * 3, w, H_ROW))
            Next
        End Set
    End Property

    ''' <summary>表題と学年・組・教科・単元・配点</summary>
    Private Sub PageHeader_Format(sender As Object, e As EventArgs) Handles PageHeader.Format
        DirectCast(PageHeader.Controls("lblTitle"), Label).Text = If(SetViewKbn = 0, "小設問反応表", "Ｓ－Ｐ表")
        DirectCast(PageHeader.Controls("lblInfo"), Label).Text = SetNen & "年 " & SetKumi & "  " & SetSubject & " " & SetTangen & "  配点 " & SetScore
    End Sub

    ''' <summary>平均（得点・正答数・正答率・誤答数）</summary>
    Private Sub ReportFooter_Format(sender As Object, e As EventArgs) Handles ReportFooter.Format
        Dim strAvg() As String = {SetAvgTokuten, SetAvgSeito, SetAvgSeitoRitu, SetAvgGoto}
        For i As Integer = 0 To 3
            DirectCast(ReportFooter.Controls("txtAvg" & i), TextBox).Text = strAvg(i)
        Next
        ' S 曲線の終わり：最後の児童の正答数の列まで表の下に
        ReportFooter.Controls("lnSH").Visible = (SetViewKbn = 1 AndAlso _PreSeito > 0)
        ' _PreSeito still holds the last child's count because the footer formats after the last
        ' detail; e.g. 4 correct with _W 0.3 draws from 2.6 to 3.8 inches. A last count of 0 or an
        ' empty count left -1, so no line.
        If ReportFooter.Controls("lnSH").Visible Then SetLine(ReportFooter, "lnSH", X_Q, 0, X_Q + _PreSeito * _W, 0)
    End Sub

    Private Sub R_SP_ReportStart(sender As Object, e As EventArgs) Handles Me.ReportStart
        ' Resetting here lets the same instance run again; -1 means there is no previous child for
        ' the S curve to connect to.
        _Row = 0 : _PreSeito = -1 : _PFlg = False
    End Sub

    ''' <summary>
    ''' Ｓ－Ｐ表の曲線を Excel 出力（F_SP.DrawSPline）と同じく引く。S 曲線（赤の実線）は児童の正答数の列の右と、前の児童と
    ''' 違うときの上。P 曲線（青の点線）は正答人数がこの行番号の設問の上と、その左の設問の右
    ''' </summary>
    Private Sub Detail_Format(sender As Object, e As EventArgs) Handles Detail.Format
        ' The lines are shared by every row, so all four are hidden first and only this row's
        ' pieces are shown; in the answer table (SetViewKbn 0) none are drawn.
        For Each ln As Line In Detail.Controls.OfType(Of Line)
            ln.Visible = False
        Next
        If SetViewKbn <> 1 OrElse _HeaderData Is Nothing Then Return
        ' Walks from the rightmost question. Counts below _Row were finished on earlier rows and
        ' are skipped. A count equal to _Row puts a dotted line on top of this row over that
        ' question. The first count above _Row ends the walk with a vertical line on that
        ' question's right edge, but only once a horizontal piece exists (_PFlg).
        For i As Integer = _HeaderData.Count - 1 To 0 Step -1
            If _HeaderData(i).IsbytSeininNull OrElse _HeaderData(i).bytSeinin < _Row Then Continue For
            If _HeaderData(i).bytSeinin > _Row Then
                If _PFlg Then SetLine(Detail, "lnPV", X_Q + (i + 1) * _W, 0, X_Q + (i + 1) * _W, H_ROW)
                Exit For
            End If
            ' If a question further right already showed lnPH in this row, the line is stretched
            ' left and keeps its right end. Example with counts 3, 2, 2 on row 2: question 2 draws
            ' 2W–3W, question 1 widens it to W–3W, and question 0 (3 > 2) adds the vertical at
            ' X_Q+W.
            SetLine(Detail, "lnPH", X_Q + i * _W, 0, If(Detail.Controls("lnPH").Visible, DirectCast(Detail.Controls("lnPH"), Line).X2, X_Q + (i + 1) * _W), 0)
            _PFlg = True
        Next
        ' An empty correct count closes the S curve with a line from X_Q to the previous count and
        ' restarts it at -1.
        Dim strSeito As String = DirectCast(Detail.Controls("txtbytSeito"), TextBox).Text
        If strSeito = "" Then
            If _PreSeito > 0 Then SetLine(Detail, "lnSH", X_Q, 0, X_Q + _PreSeito * _W, 0)
            _PreSeito = -1
        Else
            ' The text must be numeric for CInt. Example: previous 5 and this child 3 give a
            ' vertical at X_Q+3W through the row and a line on its top from 3W to 5W; a count of 0
            ' stores -1, so the next row draws no step to it.
            Dim n As Integer = CInt(strSeito)
            SetLine(Detail, "lnSV", X_Q + n * _W, 0, X_Q + n * _W, H_ROW)
            If _PreSeito > 0 AndAlso n <> _PreSeito Then SetLine(Detail, "lnSH", X_Q + n * _W, 0, X_Q + _PreSeito * _W, 0)
            _PreSeito = If(n = 0, -1, n)
        End If
        ' Counts only rows formatted in S-P mode and equals the number of children above the
        ' current row, the value the P curve compares with bytSeinin.
        _Row += 1
    End Sub

    ''' <summary>
    ''' Looks the line up by name in the given section, so lnSH resolves to different lines in
    ''' Detail and ReportFooter; the name must exist in that section.
    ''' </summary>
    Private Shared Sub SetLine(ByVal Sec As Section, ByVal strName As String, ByVal x1 As Single, ByVal y1 As Single, ByVal x2 As Single, ByVal y2 As Single)
        With DirectCast(Sec.Controls(strName), Line)
            .X1 = x1 : .Y1 = y1 : .X2 = x2 : .Y2 = y2 : .Visible = True
        End With
    End Sub

    ''' <summary>表の1マス</summary>
    Private Shared Function Cell(ByVal strName As String, ByVal strField As String, ByVal strText As String, ByVal x As Single, ByVal y As Single, ByVal w As Single, ByVal h As Single) As TextBox
        ' A Nothing field gives an unbound cell showing strText; a field name binds the box to
        ' that data column, whose row value is printed instead.
        Return New TextBox With {.Name = strName, .DataField = strField, .Text = strText, .Left = x, .Top = y, .Width = w, .Height = h,
                                 .Style = "font-size: 8pt; text-align: center"}
    End Function
End Class
