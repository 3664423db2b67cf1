Option Strict Off

''' <summary>
''' 読み込みJson対応クラス
''' </summary>
''' <remarks></remarks>
Public Class JsonRead

#Region "プロパティ"
    ''' <summary>
    ''' 成長の記録（評価）情報
    ''' </summary>
    ''' <remarks></remarks>
    Public Property D_AYUMI_HYOKA As List(Of D_AYUMI_HYOKA)

    ''' <summary>
    ''' 成長の記録（評価）スプレッド定義情報
    ''' </summary>
    ''' <remarks></remarks>
    Public Property M_AYUMI_HYOTEI As List(Of M_AYUMI_HYOTEI)

    ''' <summary>
    ''' 成長の記録（自動所見）情報
    ''' </summary>
    ''' <remarks></remarks>
    Public Property D_AYUMI_JIDO As List(Of D_AYUMI_JIDO)
#End Region

End Class
