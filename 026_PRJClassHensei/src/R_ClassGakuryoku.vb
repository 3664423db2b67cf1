''' <summary>
''' クラス編成の個人カード。DataSource は F_ClassHensei.CreateKojinCardData の表で、1行(児童1人)が1枚のカード。
''' </summary>
Partial Public Class R_ClassGakuryoku

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

End Class
