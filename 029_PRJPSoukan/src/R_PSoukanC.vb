''' <summary>
''' 成績相関シート(プレテスト用) 年間：児童ごとに改頁し、GakkiName ごとに見出しを繰り返す
''' </summary>
Public Class R_PSoukanC
    Inherits R_PSoukan

    Public Sub New()
        MyBase.New("GakkiName")
    End Sub

End Class
