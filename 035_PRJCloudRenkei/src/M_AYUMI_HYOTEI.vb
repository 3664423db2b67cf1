Option Strict Off
''' <summary>
''' 教務事務・成績Cloud連携データクラス
''' 成長の記録評価定義データ
''' </summary>
Public Class M_AYUMI_HYOTEI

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
    ''' 評価条件設定.学期
    ''' </summary>
    Public Property evaluation_setting_term As System.Nullable(Of Integer)

    ''' <summary>
    ''' クラス担当教科.教科コード
    ''' </summary>
    Public Property clazz_subject_subject_code As System.Nullable(Of Integer)

    ''' <summary>
    ''' 評価条件設定.評価自動作成フラグ
    ''' </summary>
    Public Property evaluation_setting_evaluation_automation_flag As System.Nullable(Of Integer)

    ''' <summary>
    ''' 評価条件設定.教科評価
    ''' </summary>
    Public Property evaluation_setting_subject_evaluation As String

    ''' <summary>
    ''' 評価条件設定.教科評価点
    ''' </summary>
    Public Property evaluation_setting_subject_average As Decimal

#End Region
End Class
