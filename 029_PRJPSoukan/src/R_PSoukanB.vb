''' <summary>
''' 成績相関シート(プレテスト用) 教科別：児童ごとに改頁し、SubjectName ごとに見出しを繰り返す
''' </summary>
Public Class R_PSoukanB
    Inherits R_PSoukan

    Public Sub New()
        MyBase.New("SubjectName")
    End Sub

End Class
