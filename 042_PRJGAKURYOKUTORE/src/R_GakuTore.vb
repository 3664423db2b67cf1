Imports GrapeCity.ActiveReports.SectionReportModel

''' <summary>
''' 学力調査トレーニング得点表の帳票（F_GakuTore.GetPrintData の1行＝児童1人：4教科の A・B・合計・到達率と全教科）
''' </summary>
Public Class R_GakuTore
    Inherits GrapeCity.ActiveReports.SectionReport

    ''' <summary>教員(年度)のデータ</summary>
    Public Property C_TCN As ComTeacher.TCN
    ''' <summary>学級のデータ</summary>
    Public Property C_CL As ComClass.CL
    ''' <summary>教科ごとの配点</summary>
    Public Property L_FX_GAKUTORE_SUBJECT As ComTangen.LIST_FX_GAKUTORE_SUBJECT
    ''' <summary>単元</summary>
    Public Property L_FX_TANGEN_GAKUTORE As ComTangen.LIST_FX_TANGEN_GAKUTORE
    ''' <summary>１行おきの背景色</summary>
    Public Property CLR_ALT As Color

    ''' <summary>
    ''' One table row is 0.22 inch high; the 番 and 氏名 heading cells use twice this so they span both
    ''' heading rows.
    ''' </summary>
    Private Const H_ROW As Single = 0.22!
    ''' <summary>
    ''' Each subject block has four columns (A, B, 合計, 到達率), so one block is 4 × 0.42 = 1.68 inch
    ''' wide.
    ''' </summary>
    Private Const W_COL As Single = 0.42!
    ''' <summary>
    ''' The header height of 0.75 holds the 0.3 title line plus two 0.22 heading rows (0.74).
    ''' </summary>
    Private WithEvents PageHeader As New PageHeader With {.Name = "PageHeader", .Height = 0.75!}
    Private WithEvents Detail As New Detail With {.Name = "Detail", .Height = H_ROW}
    Private WithEvents PageFooter As New PageFooter With {.Name = "PageFooter", .Height = 0.2!}
    ''' <summary>
    ''' Counts formatted detail rows for the alternating background; nothing resets it, so the
    ''' banding carries on across pages.
    ''' </summary>
    Private _intRow As Integer

    Public Sub New()
        MyBase.New()
        ' strHeads and strFields are read with the same index k, so each heading sits over its own
        ' data field; keep both arrays in the same order.
        Dim strHeads() As String = {"A", "B", "合計", "到達率"}
        Dim strFields() As String = {"intTokuten1", "intTokuten2", "intGoukei", "strTotatsu"}
        PageHeader.Controls.Add(New Label With {.Name = "lblTitle", .Text = "学力調査トレーニング得点表", .Left = 0, .Top = 0, .Width = 4, .Height = 0.3!, .Style = "font-size: 14pt; font-weight: bold"})
        PageHeader.Controls.Add(New TextBox With {.Name = "txtClass", .DataField = "strClass", .Left = 4.2!, .Top = 0.05!, .Width = 2, .Height = 0.25!})
        PageHeader.Controls.Add(Cell("lblNo", Nothing, "番", 0, 0.3!, 0.3!, H_ROW * 2))
        PageHeader.Controls.Add(Cell("lblName", Nothing, "氏名", 0.3!, 0.3!, 1.4!, H_ROW * 2))
        Detail.Controls.Add(Cell("txtNo", "intSyuseki", "", 0, 0, 0.3!, H_ROW))
        Detail.Controls.Add(Cell("txtName", "strName", "", 0.3!, 0, 1.4!, H_ROW))
        ' Suffixes "1" to "4" are the four subjects and "9" is the all-subjects block;
        ' PageHeader_Format finds lblSubject1 to lblSubject4 by these suffixes.
        Dim strSubjects() As String = {"1", "2", "3", "4", "9"}
        For s As Integer = 0 To 4
            ' Example: s = 2 gives x = 1.7 + 2 × 1.68 = 5.06; the last block (s = 4) starts at
            ' 8.42 and ends at 10.1, inside PrintWidth 10.7.
            Dim x As Single = 1.7! + s * W_COL * 4
            ' Only the all-subjects block gets fixed text here; the other four headings are filled
            ' in PageHeader_Format.
            PageHeader.Controls.Add(Cell("lblSubject" & strSubjects(s), Nothing, If(s = 4, "全教科", ""), x, 0.3!, W_COL * 4, H_ROW))
            For k As Integer = 0 To 3
                PageHeader.Controls.Add(Cell("lblHead" & k & strSubjects(s), Nothing, strHeads(k), x + k * W_COL, 0.3! + H_ROW, W_COL, H_ROW))
                ' The data field is the prefix plus the subject suffix, e.g. "intGoukei" & "3"
                ' binds to intGoukei3.
                Detail.Controls.Add(Cell("txt" & strFields(k) & strSubjects(s), strFields(k) & strSubjects(s), "", x + k * W_COL, 0, W_COL, H_ROW))
            Next
        Next
        ' The A4 size is given as portrait width and height with landscape orientation; 10.7 print
        ' width plus 0.5 and 0.4 margins is 11.6, under the 11.69 long side.
        Me.PageSettings.Orientation = GrapeCity.ActiveReports.Document.Section.PageOrientation.Landscape
        Me.PageSettings.PaperKind = System.Drawing.Printing.PaperKind.A4
        Me.PageSettings.PaperWidth = 8.267717!
        Me.PageSettings.PaperHeight = 11.69291!
        Me.PageSettings.Margins.Left = 0.5!
        Me.PageSettings.Margins.Right = 0.4!
        Me.PrintWidth = 10.7!
        Me.Sections.Add(PageHeader)
        Me.Sections.Add(Detail)
        Me.Sections.Add(PageFooter)
    End Sub

    ''' <summary>教科名（各教科の配点がある単元の教科）を見出しに出す</summary>
    Private Sub PageHeader_Format(sender As Object, e As EventArgs) Handles PageHeader.Format
        ' The order of these subject codes decides which heading, lblSubject1 to lblSubject4, gets
        ' which subject name.
        Dim intSubjects() As Integer = {CInt(ComShare.CS.clsCst.教科コード.国語科), CInt(ComShare.CS.clsCst.教科コード.算数科),
                                        CInt(ComShare.CS.clsCst.教科コード.生活科), CInt(ComShare.CS.clsCst.教科コード.音楽科)}
        For j As Integer = 0 To 3
            ' DirectCast to TextBox works because Cell builds every heading cell as a TextBox,
            ' even those named lbl.
            Dim lbl As TextBox = DirectCast(PageHeader.Controls("lblSubject" & (j + 1)), TextBox)
            ' A subject code not found in the system subject list leaves that heading blank.
            Dim sy As ComSys.SY_SUBJECT = ComDB.DBGlobal.G_SY.L_SY_SUBJECT.FindData(intSubjects(j))
            lbl.Text = If(sy Is Nothing, "", sy.SubjectNm)
        Next
    End Sub

    ''' <summary>明細は１行おきに CLR_ALT の背景</summary>
    Private Sub Detail_Format(sender As Object, e As EventArgs) Handles Detail.Format
        _intRow += 1
        ' The first row (count 1) is white and the second gets CLR_ALT, and so on.
        Detail.BackColor = If(_intRow Mod 2 = 0, CLR_ALT, Color.White)
    End Sub

    ''' <summary>表の1マス</summary>
    Private Shared Function Cell(ByVal strName As String, ByVal strField As String, ByVal strText As String, ByVal x As Single, ByVal y As Single, ByVal w As Single, ByVal h As Single) As TextBox
        ' Header cells pass Nothing as DataField, so they show only their fixed Text.
        Return New TextBox With {.Name = strName, .DataField = strField, .Text = strText, .Left = x, .Top = y, .Width = w, .Height = h,
                                 .Style = "font-size: 9pt; text-align: center"}
    End Function
End Class
