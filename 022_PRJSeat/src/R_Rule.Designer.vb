Imports GrapeCity.ActiveReports.SectionReportModel

Partial Public Class R_Rule
    Inherits GrapeCity.ActiveReports.SectionReport

    '-----   レイアウト(インチ)   ----------
    ''' <summary>教卓の幅</summary>
    Friend Const W_KYOTAK As Single = 1.4!
    ''' <summary>教卓の高さ</summary>
    Private Const H_KYOTAK As Single = 0.4!
    ''' <summary>教卓の上端</summary>
    Private Const TOP_KYOTAK As Single = 0.55!

    Friend WithEvents Detail1 As Detail
    Friend hiduke As Label
    Friend LClass As Label
    Friend LbJikan As Label
    Friend LbKyoka As Label
    Friend LbTangen As Label
    Friend KyoM_L As Label
    Friend KyoM_C As Label
    Friend KyoM_R As Label
    Friend kyoS_L As Shape
    Friend kyoS_C As Shape
    Friend kyoS_R As Shape

    ''' <summary>
    ''' 帳票の部品を作る。上の行に 日付 hiduke・クラス LClass・時間 LbJikan・教科 LbKyoka・単元 LbTangen、
    ''' 明細に座席 56 個（枠 TukO_n、番号欄の罫線 TukH_n/TukV_n、番号 LblNo_n、名前 LblName_n）と
    ''' 教卓（枠 kyoS_L/C/R と文字 KyoM_L/C/R）を置く。座席の位置・表示は F_Seat.PrintCreate が決める。
    ''' </summary>
    Private Sub InitializeComponent()
        Me.Detail1 = New Detail()
        Me.hiduke = Head("hiduke", 0, 0.8!)
        Me.LClass = Head("LClass", 0.9!, 1.6!)
        Me.LbJikan = Head("LbJikan", 2.6!, 1.2!)
        Me.LbKyoka = Head("LbKyoka", 3.9!, 1.4!)
        Me.LbTangen = Head("LbTangen", 5.4!, 5.0!)
        Me.kyoS_L = New Shape() With {.Name = "kyoS_L", .Top = TOP_KYOTAK, .Width = W_KYOTAK, .Height = H_KYOTAK}
        Me.kyoS_C = New Shape() With {.Name = "kyoS_C", .Top = TOP_KYOTAK, .Width = W_KYOTAK, .Height = H_KYOTAK}
        Me.kyoS_R = New Shape() With {.Name = "kyoS_R", .Top = TOP_KYOTAK, .Width = W_KYOTAK, .Height = H_KYOTAK}
        Me.KyoM_L = KyoM("KyoM_L")
        Me.KyoM_C = KyoM("KyoM_C")
        Me.KyoM_R = KyoM("KyoM_R")

        Dim ctls As New List(Of ARControl) From {Me.hiduke, Me.LClass, Me.LbJikan, Me.LbKyoka, Me.LbTangen,
                                                 Me.kyoS_L, Me.kyoS_C, Me.kyoS_R, Me.KyoM_L, Me.KyoM_C, Me.KyoM_R}
        For i As Integer = 1 To 56
            ctls.Add(New Shape() With {.Name = "TukO_" & i, .Width = Constants.PosSetting_P.deskWidthRule, .Height = Constants.PosSetting_P.deskHeightRule})
            ctls.Add(New Line() With {.Name = "TukH_" & i})
            ctls.Add(New Line() With {.Name = "TukV_" & i})
            ctls.Add(New Label() With {.Name = "LblNo_" & i, .Width = 0.2!, .Height = 0.16!, .Style = "font-size: 7pt; text-align: center"})
            ctls.Add(New Label() With {.Name = "LblName_" & i, .Width = 0.78!, .Height = 0.16!, .WordWrap = False})
        Next
        Me.Detail1.Controls.AddRange(ctls.ToArray)
        Me.Detail1.Height = 7.9!
        Me.Detail1.Name = "Detail1"

        Me.PageSettings.PaperKind = System.Drawing.Printing.PaperKind.A4
        Me.PageSettings.PaperWidth = 8.267717!
        Me.PageSettings.PaperHeight = 11.69291!
        Me.PageSettings.Margins.Left = 0.1!
        Me.PageSettings.Margins.Right = 0.05!
        Me.PageSettings.Margins.Top = 0.2!
        Me.PageSettings.Margins.Bottom = 0.1!
        Me.PrintWidth = 11.5!
        Me.Sections.Add(Me.Detail1)
    End Sub

    ''' <summary>上の行の見出し欄（PrintCreate が文字を入れる）</summary>
    Private Function Head(ByVal strName As String, ByVal sngLeft As Single, ByVal sngWidth As Single) As Label
        Return New Label() With {.Name = strName, .Left = sngLeft, .Top = 0, .Width = sngWidth, .Height = 0.3!, .Style = "font-size: 12pt; font-weight: bold", .WordWrap = False}
    End Function

    ''' <summary>教卓の文字（枠 kyoS_ と同じ位置）</summary>
    Private Function KyoM(ByVal strName As String) As Label
        Return New Label() With {.Name = strName, .Top = TOP_KYOTAK, .Width = W_KYOTAK, .Height = H_KYOTAK, .Text = "教卓", .Style = "font-size: 12pt; text-align: center", .VerticalAlignment = GrapeCity.ActiveReports.Document.Section.VerticalTextAlignment.Middle}
    End Function

End Class
