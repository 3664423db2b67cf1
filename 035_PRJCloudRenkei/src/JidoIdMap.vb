Option Strict Off
''' <summary>
''' 教務事務・成績Cloud連携データクラス
''' 自動所見idデータ配列
''' </summary>
Public Class JidoIdMap

#Region "プロパティ"
    ''' <summary>
    ''' 生徒.出席番号
    ''' </summary>
    Public Property student_number As System.Nullable(Of Integer)

    ''' <summary>
    ''' 生徒.生徒名称
    ''' </summary>
    Public Property student_name As String

    ''' <summary>
    ''' jidoId
    ''' </summary>
    Public Property JidoId As String
#End Region

#Region "メソッド"
    ''' <summary>
    ''' プロパティのコピー
    ''' </summary>
    ''' <param name="prmDAT">コピー元プロパティ</param>
    ''' <remarks></remarks>
    Public Sub CopyProperty(ByVal prmDAT As JidoIdMap)
        ' Only JidoId is copied; student_number and student_name keep their current values. A
        ' Nothing argument throws NullReferenceException.
        Me.JidoId = prmDAT.JidoId
    End Sub
#End Region

End Class
