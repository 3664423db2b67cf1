Namespace ZC

    ''' <summary>
    ''' 漢字テストの観点コード（clsUtil.GetKanten の元にする）
    ''' </summary>
    Public Enum KT
        ''' <summary>漢字の読み</summary>
        漢字読み = 113
        ''' <summary>漢字の書き</summary>
        漢字書き = 114
    End Enum

End Namespace
