''' <summary>
''' 学力調査トレーニング診断シートの出力条件（児童範囲・印刷/Excel）
''' 呼出し側は基底 ComHimaSubFormP の項目（JidoId, PrintMode, MinMeiboNo…）だけを使う
''' </summary>
Public Class F_GakuWhere
    Inherits ComControl.ComHimaSubFormP

    ''' <summary>児童範囲の枠だけを題名の下に置く</summary>
    Public Sub New()
        MyBase.New()
        Me.pnlJido.Location = New Point(4, 44)
        Me.ClientSize = New Size(445, 260)
    End Sub

End Class
