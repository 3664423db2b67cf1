''' <summary>
''' 日常の記録（所見用）【学期別】の帳票：一学期分を一人一行で出す（F_Syoken / F_SyokenL の印刷）。
''' </summary>
Partial Public Class R_SyokenGakki

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

End Class
