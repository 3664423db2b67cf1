''' <summary>
''' 先生データの定数
''' </summary>
Public Class CST_C

    ''' <summary>共通マスタ（補助簿・言語などの共通の設定）を使うか</summary>
    Public Enum 共通マスタ使用
        使用しない = 0
        使用 = 1
    End Enum

    ''' <summary>採用の入力方法（TC_SAIYO.NyuryokuKbn）</summary>
    Public Enum 入力方法
        点数 = 0
        アルファベット = 1
    End Enum

End Class
