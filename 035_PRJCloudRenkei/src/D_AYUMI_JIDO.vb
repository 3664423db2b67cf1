Option Strict Off
''' <summary>
''' 教務事務・成績Cloud連携データクラス
''' 成長の記録自動所見データ
''' </summary>
Public Class D_AYUMI_JIDO

#Region "プロパティ"
    ''' <summary>
    ''' クラス.年度
    ''' </summary>
    Public Property clazz_year As System.Nullable(Of Integer)

    ''' <summary>
    ''' クラス.学年
    ''' </summary>
    Public Property clazz_school_year As System.Nullable(Of Integer)

    ''' <summary>
    ''' クラス.クラス名称
    ''' </summary>
    Public Property clazz_name As String

    ''' <summary>
    ''' 生徒.出席番号
    ''' </summary>
    Public Property student_number As System.Nullable(Of Integer)

    ''' <summary>
    ''' 生徒.生徒名称
    ''' </summary>
    Public Property student_name As String

    ''' <summary>
    ''' 総合所見.学期
    ''' </summary>
    Public Property overall_findings_term As System.Nullable(Of Integer)

    ''' <summary>
    ''' 自動所見のid
    ''' </summary>
    Public Property overall_findings_content As String

#End Region
End Class
