Imports ComClass

Partial Public Class F_GakuBunseki
    Inherits ComControl.ComHimaFormC

#Region "変数定義"


#End Region

#Region "データ型"
    ''' <summary>
    ''' 評価領域情報
    ''' </summary>
    ''' <remarks>評価の領域情報を格納</remarks>
    Partial Public Class 評価領域情報
        ''' <summary>
        ''' 学年平均
        ''' </summary>
        'Public Property GakunenAverage As Integer '学年平均
    End Class


#End Region
End Class
