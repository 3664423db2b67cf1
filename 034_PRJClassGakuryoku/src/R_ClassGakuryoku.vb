Imports GrapeCity.ActiveReports.SectionReportModel

''' <summary>
''' クラス別学力シートの帳票（2020年度より前：F_ClassGakuryoku.GetPrintDataSet の1行ごとに単元・観点とクラスのチャート）
''' </summary>
Partial Public Class R_ClassGakuryoku

    ''' <summary>学校マスタ（チャートの観点名）</summary>
    Public C_SY As ComSys.SY
    ''' <summary>全校の観点別到達率（チャートの値）</summary>
    Public L_ZN_CLASS_KANTEN As ComZenkou.LIST_ZN_CLASS_KANTEN
    ''' <summary>
    ''' For each detail row, the report colours the viewpoint grades and draws a class chart for the
    ''' row's class key. The chart uses the year, grade, term and subject fields and the data
    ''' objects the caller assigns before running.
    ''' </summary>
    Public Nendo As Integer
    Public Nen As Integer
    Public Gaki As Integer
    Public SubjectCd As Integer

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' 評価の色を付け、その組のチャートを画面と同じ ZenkoClassChart で描く。
    ''' </summary>
    Private Sub Detail_Format(sender As Object, e As EventArgs) Handles Detail.Format
        評価の色(Me.Detail)
        Dim chart As New ComChart.ZenkoClassChart
        chart.C_SY = C_SY
        chart.L_ZN_CLASS_KANTEN = L_ZN_CLASS_KANTEN
        chart.TitleColor = Color.Black
        chart.TitleFontSize = 8.0!
        chart.Padding = New Padding(6, 30, 6, 6)
        ' Converts the picture's inch size to pixels at 96 per inch: a picture 3 inches wide gives
        ' 288.
        chart.Size = New Size(CInt(picChart.Width * 96), CInt(picChart.Height * 96))
        picChart.Image = chart.CreateImage(Nendo, Nen, txtKumiKey.Text, Gaki, SubjectCd)
    End Sub

    ''' <summary>評価 A は赤、B は緑、ほかは黒（画面と同じ）</summary>
    Friend Shared Sub 評価の色(ByVal prmDetail As Detail)
        ' Sets the colour on every row for all five boxes txtstrKantenH1–5, so a colour never
        ' carries over from the previous row.
        For k As Integer = 1 To 5
            Dim txt As TextBox = DirectCast(prmDetail.Controls("txtstrKantenH" & k), TextBox)
            Select Case txt.Text
                Case "A" : txt.ForeColor = Color.Red
                Case "B" : txt.ForeColor = Color.Green
                Case Else : txt.ForeColor = Color.Black
            End Select
        Next
    End Sub

End Class
