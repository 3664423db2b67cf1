Imports GrapeCity.ActiveReports.SectionReportModel

Partial Public Class R_Icon
    Inherits GrapeCity.ActiveReports.SectionReport

    '-----   レイアウト(インチ)   ----------
    ''' <summary>教卓の幅</summary>
    Friend Const W_KYOTAK As Single = 1.2!
    ''' <summary>教卓の高さ</summary>
    Private Const H_KYOTAK As Single = 0.42!

    Friend WithEvents Detail1 As Detail
    Friend LClass As Label
    Friend Kyotak_L As Picture
    Friend Kyotak_C As Picture
    Friend Kyotak_R As Picture

    ''' <summary>
    ''' 帳票の部品を作る。明細1つに座席 56 個（アイコン Tuk_n、番号 LblNo_n（アイコンの左の色の帯 1/6 の中）、名前 LblName_n）、
    ''' クラス名 LClass、教卓 Kyotak_L/C/R を置く。座席の位置・表示は F_Seat.PrintCreate が決める。
    ''' </summary>
    Private Sub InitializeComponent()
        Me.Detail1 = New Detail()
        Me.LClass = New Label() With {.Name = "LClass", .Left = 0, .Top = 0, .Width = 5.0!, .Height = 0.35!, .Style = "font-size: 14pt; font-weight: bold"}
        Me.Kyotak_L = Kyotak("Kyotak_L")
        Me.Kyotak_C = Kyotak("Kyotak_C")
        Me.Kyotak_R = Kyotak("Kyotak_R")

        Dim ctls As New List(Of ARControl) From {Me.LClass, Me.Kyotak_L, Me.Kyotak_C, Me.Kyotak_R}
        For i As Integer = 1 To 56
            ctls.Add(New Picture() With {.Name = "Tuk_" & i, .Width = 1.0!, .Height = 0.31!})
            ctls.Add(New Label() With {.Name = "LblNo_" & i, .Width = 0.12!, .Height = 0.18!, .WordWrap = False, .ForeColor = Color.White, .Style = "font-size: 7pt; font-weight: bold; text-align: center"})
            ctls.Add(New Label() With {.Name = "LblName_" & i, .Width = 0.76!, .Height = 0.22!, .WordWrap = False})
        Next
        Me.Detail1.Controls.AddRange(ctls.ToArray)
        Me.Detail1.Height = 7.2!
        Me.Detail1.Name = "Detail1"

        Me.PageSettings.PaperKind = System.Drawing.Printing.PaperKind.A4
        Me.PageSettings.PaperWidth = 8.267717!
        Me.PageSettings.PaperHeight = 11.69291!
        Me.PageSettings.Margins.Left = 0.5!
        Me.PageSettings.Margins.Right = 0.5!
        Me.PageSettings.Margins.Top = 0.4!
        Me.PageSettings.Margins.Bottom = 0.3!
        Me.PrintWidth = 10.6!
        Me.Sections.Add(Me.Detail1)
    End Sub

    ''' <summary>教卓の絵（上端の位置。後ろに置くときは PrintCreate が下へ動かす）</summary>
    Private Function Kyotak(ByVal strName As String) As Picture
        Return New Picture() With {.Name = strName, .Top = 0.5!, .Width = W_KYOTAK, .Height = H_KYOTAK, .Image = My.Resources.教卓印刷用}
    End Function

End Class
