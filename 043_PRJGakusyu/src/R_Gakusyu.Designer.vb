Imports GrapeCity.ActiveReports.SectionReportModel

Partial Public Class R_Gakusyu
    Inherits GrapeCity.ActiveReports.SectionReport

    '-----   レイアウト(インチ)   ----------
    ''' <summary>教科欄の幅</summary>
    Private Const W_SUBJECT As Single = 0.35!
    ''' <summary>観点欄の左端と幅</summary>
    Private Const X_KANTEN As Single = 0.35!
    Private Const W_KANTEN As Single = 3.9!
    ''' <summary>評価欄(学期×よくできた/できた/もうすこし)の左端と1列の幅</summary>
    Private Const X_MARK As Single = 4.25!
    Private Const W_MARK As Single = 0.3!
    ''' <summary>年間評価欄の幅</summary>
    Private Const W_NENKAN As Single = 0.45!
    ''' <summary>観点1行の高さ</summary>
    Private Const ROW_H As Single = 0.38!
    ''' <summary>見出し行の上端と高さ(学期名・評価の見出し)</summary>
    Private Const TOP_HEAD As Single = 0.75!
    Private Const H_HEAD As Single = 0.25!
    Private Const H_HEAD2 As Single = 0.4!

    ''' <summary>評価の種類(列名の中ほど)と見出し</summary>
    Private Shared ReadOnly MARKS As String() = {"Yoku", "Deki", "Mou"}
    Private Shared ReadOnly MARK_TITLES As String() = {"よくできた", "できた", "もうすこし"}

    Friend WithEvents PageHeader1 As PageHeader
    Friend WithEvents Detail1 As Detail
    Friend txtReportName As TextBox
    Friend txtSeitoName As TextBox
    Friend txtSubject As TextBox
    Friend lnSubject As Line

    ''' <summary>
    ''' 帳票の部品を作る。ページヘッダーに 帳票名・児童名・見出し(教科/評価の観点/学期名と評価の種類/年間評価)、
    ''' 明細に 教科 と 観点1～5 の行(観点の文言 Kanten n、学期ごとの Yoku/Deki/Mou、年間 Nenkan)を置く。
    ''' 明細の部品の名前は GetPrintData の列名と同じ。学期の列の位置・表示は ReportStart で決める。
    ''' </summary>
    Private Sub InitializeComponent()
        Me.PageHeader1 = New PageHeader() With {.Name = "PageHeader1", .Height = TOP_HEAD + H_HEAD + H_HEAD2}
        Me.Detail1 = New Detail() With {.Name = "Detail1", .Height = ROW_H * 5}
        Me.txtReportName = New TextBox() With {.Name = "ReportName", .DataField = "ReportName", .Width = 7.5!, .Height = 0.35!, .Style = "font-size: 14pt; font-weight: bold", .WordWrap = False}
        Me.txtSeitoName = New TextBox() With {.Name = "SeitoName", .DataField = "SeitoName", .Top = 0.4!, .Width = 7.5!, .Height = 0.3!, .Style = "font-size: 11pt; text-align: right", .WordWrap = False}

        Dim head As New List(Of ARControl) From {Me.txtReportName, Me.txtSeitoName,
            HeadLabel("lblSubject", "教科", 0, W_SUBJECT, H_HEAD + H_HEAD2),
            HeadLabel("lblKanten", "評価の観点", X_KANTEN, W_KANTEN, H_HEAD + H_HEAD2),
            HeadLabel("lblNenkan", "年間評価", 0, W_NENKAN, H_HEAD + H_HEAD2)}
        For g As Integer = 1 To 3
            head.Add(HeadLabel("lblGaki" & g, "", 0, W_MARK * 3, H_HEAD))
            For m As Integer = 0 To 2
                Dim lbl As Label = HeadLabel("lbl" & MARKS(m) & g, MARK_TITLES(m), 0, W_MARK, H_HEAD2)
                lbl.Top = TOP_HEAD + H_HEAD
                lbl.Style = "font-size: 5.5pt; text-align: center"
                head.Add(lbl)
            Next
        Next
        head.Add(New Line() With {.Name = "lnHead", .X1 = 0, .Y1 = TOP_HEAD + H_HEAD + H_HEAD2, .X2 = 7.5!, .Y2 = TOP_HEAD + H_HEAD + H_HEAD2})
        Me.PageHeader1.Controls.AddRange(head.ToArray)

        Me.txtSubject = New TextBox() With {.Name = "Subject", .DataField = "Subject", .Width = W_SUBJECT, .Height = ROW_H * 5, .Style = "font-size: 9pt; text-align: center"}
        Me.lnSubject = New Line() With {.Name = "lnSubject", .X1 = 0, .X2 = 7.5!}
        Dim body As New List(Of ARControl) From {Me.txtSubject, Me.lnSubject}
        For k As Integer = 1 To 5
            Dim top As Single = ROW_H * (k - 1)
            body.Add(New TextBox() With {.Name = "Kanten" & k, .DataField = "Kanten" & k, .Left = X_KANTEN, .Top = top, .Width = W_KANTEN, .Height = ROW_H, .Style = "font-size: 7.5pt",
                                         .VerticalAlignment = GrapeCity.ActiveReports.Document.Section.VerticalTextAlignment.Middle})
            For g As Integer = 1 To 3
                For Each m As String In MARKS
                    body.Add(MarkBox("Kanten" & k & m & g, top, W_MARK))
                Next
            Next
            body.Add(MarkBox("Kanten" & k & "Nenkan", top, W_NENKAN))
        Next
        Me.Detail1.Controls.AddRange(body.ToArray)

        Me.PageSettings.PaperKind = System.Drawing.Printing.PaperKind.A4
        Me.PageSettings.PaperWidth = 8.267717!
        Me.PageSettings.PaperHeight = 11.69291!
        Me.PageSettings.Margins.Left = 0.38!
        Me.PageSettings.Margins.Right = 0.38!
        Me.PageSettings.Margins.Top = 0.4!
        Me.PageSettings.Margins.Bottom = 0.4!
        Me.PrintWidth = 7.5!
        Me.Sections.Add(Me.PageHeader1)
        Me.Sections.Add(Me.Detail1)
    End Sub

    ''' <summary>見出しの文字(中央寄せ)</summary>
    Private Shared Function HeadLabel(ByVal strName As String, ByVal strText As String, ByVal sngLeft As Single, ByVal sngWidth As Single, ByVal sngHeight As Single) As Label
        Return New Label() With {.Name = strName, .Text = strText, .Left = sngLeft, .Top = TOP_HEAD, .Width = sngWidth, .Height = sngHeight, .Style = "font-size: 8pt; text-align: center",
                                 .VerticalAlignment = GrapeCity.ActiveReports.Document.Section.VerticalTextAlignment.Middle}
    End Function

    ''' <summary>評価の記号の欄(列名と同じ名前で結び付ける)</summary>
    Private Shared Function MarkBox(ByVal strField As String, ByVal sngTop As Single, ByVal sngWidth As Single) As TextBox
        Return New TextBox() With {.Name = strField, .DataField = strField, .Top = sngTop, .Width = sngWidth, .Height = ROW_H, .Style = "font-size: 9pt; text-align: center",
                                   .VerticalAlignment = GrapeCity.ActiveReports.Document.Section.VerticalTextAlignment.Middle}
    End Function

End Class
