Imports GrapeCity.ActiveReports.SectionReportModel

Partial Public Class R_ClassGakuryoku
    Inherits GrapeCity.ActiveReports.SectionReport

    '-----   レイアウト(インチ)   ----------
    ''' <summary>左端の見出し列(評価/評定)の幅</summary>
    Private Const W_HEAD As Single = 0.9!
    ''' <summary>教科1列の幅</summary>
    Private Const W_KYOKA As Single = 0.6!
    ''' <summary>合計列の幅</summary>
    Private Const W_GOKEI As Single = 0.8!
    ''' <summary>表の1行の高さ</summary>
    Private Const H_ROW As Single = 0.3!
    ''' <summary>教科名(5番目は SubjectNm5)</summary>
    Private Shared ReadOnly KYOKA_NAME() As String = {"国語", "社会", "算数", "理科", "", "音楽", "図工", "家庭", "体育"}

    Private WithEvents Detail As Detail

    ''' <summary>
    ''' 帳票の部品を作る。明細1件が児童1人のカード：学級・順位・性別・ふりがな・氏名の行と、
    ''' 教科(9)ごとの観点評価合計(Hyoka1～9)・評定(Hyotei1～9)の表、その合計(HyokaGokei/HyoteiGokei)。
    ''' </summary>
    Private Sub InitializeComponent()
        Me.Detail = New Detail() With {.Name = "Detail", .Height = 3.2!}
        Dim c As New List(Of ARControl)
        Dim sStyle As String = "font-family: ＭＳ ゴシック; font-size: 10pt; text-align: center; vertical-align: middle"
        '-- 1行目：学級・順位・性別
        c.Add(Box("txtClass", "Class", 0.1!, 0.1!, 1.6!, H_ROW, sStyle))
        c.Add(Lbl("lblJuni", "順位", 1.8!, 0.1!, 0.6!, H_ROW, sStyle))
        c.Add(Box("txtJuni", "Juni", 2.4!, 0.1!, 0.6!, H_ROW, sStyle))
        c.Add(Box("txtSex", "Sex", 3.1!, 0.1!, 0.8!, H_ROW, sStyle))
        '-- 2・3行目：ふりがな・氏名
        c.Add(Box("txtFurigana", "Furigana", 0.1!, 0.5!, 4.0!, H_ROW, sStyle.Replace("center;", "left;")))
        c.Add(Box("txtName", "Name", 0.1!, 0.8!, 4.0!, 0.4!, sStyle.Replace("10pt", "16pt").Replace("center;", "left;")))
        '-- 表：見出し行・評価行・評定行
        Dim sngTop As Single = 1.4!
        c.Add(Lbl("lblKyoka", "教科", 0.1!, sngTop, W_HEAD, H_ROW, sStyle))
        c.Add(Lbl("lblHyoka", "観点評価", 0.1!, sngTop + H_ROW, W_HEAD, H_ROW, sStyle))
        c.Add(Lbl("lblHyotei", "評定", 0.1!, sngTop + H_ROW * 2, W_HEAD, H_ROW, sStyle))
        For i As Integer = 1 To 9
            Dim sngLeft As Single = 0.1! + W_HEAD + W_KYOKA * (i - 1)
            If i = 5 Then
                c.Add(Box("txtSubjectNm5", "SubjectNm5", sngLeft, sngTop, W_KYOKA, H_ROW, sStyle))
            Else
                c.Add(Lbl("lblKyoka" & i, KYOKA_NAME(i - 1), sngLeft, sngTop, W_KYOKA, H_ROW, sStyle))
            End If
            c.Add(Box("txtHyoka" & i, "Hyoka" & i, sngLeft, sngTop + H_ROW, W_KYOKA, H_ROW, sStyle))
            c.Add(Box("txtHyotei" & i, "Hyotei" & i, sngLeft, sngTop + H_ROW * 2, W_KYOKA, H_ROW, sStyle))
        Next
        Dim sngGokei As Single = 0.1! + W_HEAD + W_KYOKA * 9
        c.Add(Lbl("lblGokei", "合計", sngGokei, sngTop, W_GOKEI, H_ROW, sStyle))
        c.Add(Box("txtHyokaGokei", "HyokaGokei", sngGokei, sngTop + H_ROW, W_GOKEI, H_ROW, sStyle))
        c.Add(Box("txtHyoteiGokei", "HyoteiGokei", sngGokei, sngTop + H_ROW * 2, W_GOKEI, H_ROW, sStyle))
        '-- 罫線：表の枠・カードの区切り
        Dim sngRight As Single = sngGokei + W_GOKEI
        For r As Integer = 0 To 3
            c.Add(New Line With {.Name = "lineH" & r, .X1 = 0.1!, .Y1 = sngTop + H_ROW * r, .X2 = sngRight, .Y2 = sngTop + H_ROW * r})
        Next
        For k As Integer = 0 To 11
            Dim x As Single = If(k = 0, 0.1!, If(k = 11, sngRight, 0.1! + W_HEAD + W_KYOKA * (k - 1)))
            c.Add(New Line With {.Name = "lineV" & k, .X1 = x, .Y1 = sngTop, .X2 = x, .Y2 = sngTop + H_ROW * 3})
        Next
        c.Add(New Line With {.Name = "lineCut", .X1 = 0.0!, .Y1 = 3.1!, .X2 = sngRight + 0.1!, .Y2 = 3.1!, .LineStyle = LineStyle.Dash})
        Me.Detail.Controls.AddRange(c.ToArray())
        Me.PageSettings.Margins.Left = 0.5!
        Me.PageSettings.Margins.Right = 0.5!
        Me.PrintWidth = sngRight + 0.1!
        Me.Sections.Add(Me.Detail)
    End Sub

    Private Shared Function Lbl(strName As String, strText As String, x As Single, y As Single, w As Single, h As Single, strStyle As String) As Label
        Return New Label With {.Name = strName, .Text = strText, .Left = x, .Top = y, .Width = w, .Height = h, .Style = strStyle}
    End Function

    Private Shared Function Box(strName As String, strField As String, x As Single, y As Single, w As Single, h As Single, strStyle As String) As TextBox
        Return New TextBox With {.Name = strName, .DataField = strField, .Left = x, .Top = y, .Width = w, .Height = h, .Style = strStyle}
    End Function

End Class
