Option Strict Off
''' <summary>
''' 教務事務・成績Cloud連携データクラス
''' 成長の記録評価データ
''' </summary>
Public Class D_AYUMI_HYOKA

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
    ''' 評価条件設定.学期
    ''' </summary>
    Public Property evaluation_term As System.Nullable(Of Integer)

    ''' <summary>
    ''' 評価項目.科目コード
    ''' </summary>
    Public Property evaluation_entry_subject_code As System.Nullable(Of Integer)

    ''' <summary>
    ''' 評価項目.表示名（大）
    ''' </summary>
    Public Property evaluation_entry_display_1 As String

    ''' <summary>
    ''' 評価項目.表示名（小）
    ''' </summary>
    Public Property evaluation_entry_display_2 As String

    ''' <summary>
    ''' 評価項目.内容
    ''' </summary>
    Public Property evaluation_entry_content As String

    ''' <summary>
    ''' 評価項目.表示順
    ''' </summary>
    Public Property evaluation_entry_sort As System.Nullable(Of Integer)

    ''' <summary>
    ''' 評価データ.評価値
    ''' </summary>
    Public Property evaluation_value As String

    ''' <summary>
    ''' 評価項目.マスタフラグ
    ''' </summary>
    Public Property evaluation_entry_master_flag As System.Nullable(Of Integer)

    ''' <summary>
    ''' 評価項目.非表示フラグ
    ''' </summary>
    Public Property evaluation_entry_hold_flag As System.Nullable(Of Integer)

#End Region
End Class
