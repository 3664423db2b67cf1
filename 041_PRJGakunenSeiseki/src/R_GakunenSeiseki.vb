Imports GrapeCity.ActiveReports.SectionReportModel

''' <summary>
''' 成績推移シート【学年別】の帳票（F_GakunenSeiseki.GetPrintDataSet の1行を画面と同じ表と棒グラフで印刷する）
''' </summary>
Partial Public Class R_GakunenSeiseki

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    Private Sub PageHeader_Format(sender As Object, e As EventArgs) Handles PageHeader.Format
        ' The date is taken when the page header is formatted, in yyyy/MM/dd form.
        Me.lblPrintDate.Text = "出力日:" & Now.ToString("yyyy/MM/dd")
    End Sub

    ''' <summary>
    ''' 値が入った後：A・B・C は中央に評価の色で、達成率は右寄せ。棒の高さは intValue の達成率(100 で H_BAR_MAX)、下端は基準線。
    ''' </summary>
    Private Sub Detail_Format(sender As Object, e As EventArgs) Handles Detail.Format
        For Each ctl As ARControl In Me.Detail.Controls
            If ctl.Name Is Nothing Then Continue For
            If ctl.Name.StartsWith("txtHyoka") Then
                Dim txt As TextBox = DirectCast(ctl, TextBox)
                Dim clr As Color = HyokaColor(txt.Text)
                txt.ForeColor = clr
                ' Text that is not A, B or C gets an empty color and is right-aligned, as a number
                ' would be.
                txt.Style = "font-size: 9pt; text-align: " & If(clr.IsEmpty, "right", "center")
            ElseIf ctl.Name.StartsWith("shpGraph") Then
                ' The first 8 characters are "shpGraph", so shpGraph3 is paired with txtValue3.
                Dim txtValue As TextBox = DirectCast(Me.Detail.Controls("txtValue" & ctl.Name.Substring(8)), TextBox)
                ' The bottom edge is saved before the height changes, so the bar grows upward from
                ' its baseline.
                Dim sngBottom As Single = ctl.Top + ctl.Height
                ctl.Height = BarHeight(txtValue.Text)
                ctl.Top = sngBottom - ctl.Height
                ' A bar of zero height is hidden.
                ctl.Visible = ctl.Height > 0
            End If
        Next
    End Sub

    ''' <summary>評価 A・B・C の色（それ以外は空の色）</summary>
    Friend Shared Function HyokaColor(ByVal strHyoka As String) As Color
        Select Case strHyoka
            Case "A" : Return ComShare.CS.clsCst.Color_評価A
            Case "B" : Return ComShare.CS.clsCst.Color_評価B
            Case "C" : Return ComShare.CS.clsCst.Color_評価C
        End Select
        Return Color.Empty
    End Function

    ''' <summary>達成率の棒の高さ(インチ、100 以上は H_BAR_MAX、空・0 以下は 0)</summary>
    Friend Shared Function BarHeight(ByVal strValue As String) As Single
        Dim dblValue As Double
        ' Text that is not a number, and values of 0 or less, give no bar.
        If Not Double.TryParse(strValue, dblValue) OrElse dblValue <= 0 Then Return 0
        ' A value of 50 gives half of H_BAR_MAX. A value of 150 is capped at 100 and gives the
        ' full H_BAR_MAX.
        Return CSng(Math.Min(dblValue, 100) / 100 * H_BAR_MAX)
    End Function

End Class
