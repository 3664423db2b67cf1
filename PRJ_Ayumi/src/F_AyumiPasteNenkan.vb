''' <summary>
''' テスト・補助簿の評価の貼り付け（年間）
''' </summary>
Public Class F_AyumiPasteNenkan
    Inherits F_AyumiPasteBase

    ''' <summary>起動モード</summary>
    Public Enum 起動モード
        H1H4より呼び出される画面貼付 = 0
    End Enum

    Public Property ExecMode As 起動モード = 起動モード.H1H4より呼び出される画面貼付

    Public Sub New()
        MyBase.New()
        Me.TitleString = "年間の評価の貼り付け"
    End Sub

    Protected Overrides Sub ModuleInitialize()
        ' As in the term form, the label is built from HojoHyokaFlg only here, so the flag must be
        ' set beforehand.
        lblSetsumei.Text = "1年間の" & If(HojoHyokaFlg, "テスト＋補助簿", "テスト") & "の評価を、年間の観点別の評価に貼り付けます。" & vbCrLf &
                           "（主体的に学習に取り組む態度は補助簿の評価）"
    End Sub
End Class
