Imports GrapeCity.ActiveReports.SectionReportModel

Partial Public Class R_TokutenClassMeisai9
    Inherits GrapeCity.ActiveReports.SectionReport

    '-----   レイアウト(インチ)   ----------
    ''' <summary>得点の列の数</summary>
    Private Const SLOT_COUNT As Integer = 9
    ''' <summary>組・出席番号の列の幅</summary>
    Private Const W_NO As Single = 0.22!
    ''' <summary>氏名の列の幅</summary>
    Private Const W_NAME As Single = 0.85!
    ''' <summary>得点の1列の幅（SubReport の幅 3.543 に収める）</summary>
    Private Const W_SLOT As Single = 0.24!
    ''' <summary>クラス名・配点・平均・明細の1行の高さ</summary>
    Private Const H_ROW As Single = 0.18!
    ''' <summary>観点名（縦書き）の行の高さ</summary>
    Private Const H_KANTEN As Single = 0.8!

    Private WithEvents GroupHeader1 As GroupHeader
    Private WithEvents Detail As Detail

    ''' <summary>
    ''' 帳票の部品を作る。グループヘッダ（Title ごと）はクラス名と見出し（組・出席番号・観点/配点/平均・各列の観点名と配点と平均）、
    ''' 明細は児童1人の組・出席番号・氏名と Tokuten1～SLOT_COUNT（画面の列 3～11 の固定の位置）。
    ''' </summary>
    Private Sub InitializeComponent()
        Me.GroupHeader1 = New GroupHeader() With {.Name = "GroupHeader1", .DataField = "Title"}
        Me.Detail = New Detail() With {.Name = "Detail"}
        R_TokutenClassLayout.Build(Me.GroupHeader1, Me.Detail, SLOT_COUNT, W_NO, W_NAME, W_SLOT, H_ROW, H_KANTEN)
        Me.PrintWidth = W_NO * 2 + W_NAME + W_SLOT * SLOT_COUNT
        Me.Sections.Add(Me.GroupHeader1)
        Me.Sections.Add(Me.Detail)
    End Sub

End Class
