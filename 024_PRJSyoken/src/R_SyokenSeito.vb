''' <summary>
''' 日常の記録（所見用）【個人別】の帳票：一人一ページに三学期分を出す（F_Syoken の印刷）。
''' </summary>
Partial Public Class R_SyokenSeito

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

End Class
