Imports GrapeCity.ActiveReports.SectionReportModel

''' <summary>
''' 学習到達度シートの帳票（F_SINDANTATSU.GetPrintData の1行が1単元。児童・教科ごと（30単元ごと）に改ページ）
''' </summary>
Partial Public Class R_SindanTatsuB

    ''' <summary>A評価色</summary>
    Public Property CLR_A As Color = Color.Red
    ''' <summary>B評価色</summary>
    Public Property CLR_B As Color = Color.Green
    ''' <summary>その他（C 評価など）の色</summary>
    Public Property CLR_C As Color = Color.Black
    ''' <summary>素点・到達率（配点合計～目標の到達率）を印刷する</summary>
    Public Property SotenPrint As Boolean = True
    ''' <summary>観点別の欄を印刷する</summary>
    Public Property KantenPrint As Boolean = True
    ''' <summary>目標の得点・目標の到達率を印刷する</summary>
    Public Property MokuhyoPrint As Boolean = True
    ''' <summary>観点別は評価（Hyoka1～5）を印刷する（False は到達率 Totatsu1～5）</summary>
    Public Property HyokaPrint As Boolean = False

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    ''' <summary>印刷範囲に合わせて列の表示と観点別の列（評価か到達率か）を決める</summary>
    Private Sub R_SindanTatsuB_ReportStart(sender As Object, e As EventArgs) Handles Me.ReportStart
        ' Each of the five viewpoint columns binds to the mode's field name plus its number, so
        ' column 3 reads "Hyoka3" when HyokaPrint is True and "Totatsu3" otherwise; the value and
        ' its header share the KantenPrint visibility.
        For i As Integer = 1 To 5
            Detail.Controls("txtValue" & i).DataField = If(HyokaPrint, "Hyoka", "Totatsu") & i
            Detail.Controls("txtValue" & i).Visible = KantenPrint
            PageHeader.Controls("txtKanten" & i).Visible = KantenPrint
        Next
        DirectCast(PageHeader.Controls("lblKanten"), TextBox).Text = If(HyokaPrint, "観点別評価", "観点別到達率")
        PageHeader.Controls("lblKanten").Visible = KantenPrint
        ' Index i pairs with header label i + 1, so "Haiten" goes with lblHead1 and "TotatsuA"
        ' with lblHead5.
        Dim strField() As String = {"Haiten", "Tokuten", "TokutenA", "Totatsu", "TotatsuA"}
        For i As Integer = 0 To 4
            ' SotenPrint False hides all five columns, while MokuhyoPrint False hides only indexes
            ' 2 and 4; for example SotenPrint True, MokuhyoPrint False and i = 2 give False.
            Dim blnShow As Boolean = SotenPrint AndAlso (MokuhyoPrint OrElse (i <> 2 AndAlso i <> 4))
            Detail.Controls("txt" & strField(i)).Visible = blnShow
            PageHeader.Controls("lblHead" & (i + 1)).Visible = blnShow
        Next
    End Sub

    Private Sub PageHeader_Format(sender As Object, e As EventArgs) Handles PageHeader.Format
        Me.lblPrintDate.Text = "出力日:" & Now.ToString("yyyy/MM/dd")
    End Sub

    ''' <summary>
    ''' 値が入った後：観点別の評価は元の評価（HyokaMoto）で A=CLR_A、B=CLR_B、それ以外 CLR_C。ページの最後の単元（PageLast 1）で改ページ。
    ''' </summary>
    Private Sub Detail_Format(sender As Object, e As EventArgs) Handles Detail.Format
        For i As Integer = 1 To 5
            Dim txt As TextBox = DirectCast(Detail.Controls("txtValue" & i), TextBox)
            ' The colour comes from txtHyokaMoto of the same number, not from the text shown, and
            ' in rate mode every column stays CLR_C.
            txt.ForeColor = If(HyokaPrint, HyokaColor(DirectCast(Detail.Controls("txtHyokaMoto" & i), TextBox).Text), CLR_C)
        Next
        ' Only the exact text "1" starts a new page after this row; empty or any other text keeps
        ' the page running.
        Detail.NewPage = If(DirectCast(Detail.Controls("txtPageLast"), TextBox).Text = "1", NewPage.After, NewPage.None)
    End Sub

    ''' <summary>評価の文字色（A・B 以外は CLR_C）</summary>
    Friend Function HyokaColor(ByVal strHyoka As String) As Color
        ' Matching is exact and case-sensitive, so "a" or " A" falls through to CLR_C.
        Select Case strHyoka
            Case "A" : Return CLR_A
            Case "B" : Return CLR_B
        End Select
        Return CLR_C
    End Function

End Class
