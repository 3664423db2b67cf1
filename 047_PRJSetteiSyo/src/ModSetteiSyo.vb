''' <summary>
''' 小設問設定の部品が使うフラグ（自作フラグ・ステータス・削除フラグの 1）
''' </summary>
Public Enum PublicFlg
    オン = 1
End Enum

''' <summary>
''' 部品の共通関数（取り込みに名前があるだけで、使われる関数はない）
''' </summary>
Public Module ComFunc
End Module

''' <summary>
''' 部品の関数（取り込みに名前があるだけ）
''' </summary>
Public Module ModFunction
End Module

''' <summary>
''' 部品の定数（取り込みに名前があるだけ）
''' </summary>
Public Module ModConstant
End Module

''' <summary>
''' 部品の補助処理（取り込みに名前があるだけ）
''' </summary>
Public Module ComSubE
End Module
