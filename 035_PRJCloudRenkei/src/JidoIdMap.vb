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
        ' student_number, student_name and JidoId are copied. A
        ' Nothing argument throws NullReferenceException.
        Me.student_number = prmDAT.student_number
        Me.student_name = prmDAT.student_name
        Me.JidoId = prmDAT.JidoId
    End Sub
#End Region

End Class
