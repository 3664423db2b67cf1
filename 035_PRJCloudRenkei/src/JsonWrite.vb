Option Strict Off

Imports Newtonsoft

''' <summary>
''' 書き込みJson対応クラス
''' </summary>
''' <remarks></remarks>
Public Class JsonWrite
    ''' <summary>
    ''' 学校コード
    ''' </summary>
    Public Property school_code As String

    ''' <summary>
    ''' 評価項目定義マスタ
    ''' </summary>
    Public Property evaluation_entries As List(Of Evaluation_Entries)

    ''' <summary>
    ''' Serialized as one JSON object whose keys "1" to "6" each hold one school type's subject
    ''' list. A list left unset is written as null under the serializer's default settings, not
    ''' omitted.
    ''' </summary>
    Public Property assist_subjects As Assist_Subjects

    Public Property assist_levels As Assist_Levels
End Class

''' <summary>
''' One element of evaluation_entries. No property here carries a name attribute, so each JSON key
''' is the property name as spelled, and renaming a property changes the key. Integer fields left
''' unset are written as 0, not null.
''' </summary>
Public Class Evaluation_Entries

#Region "プロパティ"
    ''' <summary>
    ''' 評価項目定義マスタ.Id
    ''' </summary>
    Public Property id As Integer

    ''' <summary>
    ''' 評価項目定義マスタ.種別
    ''' </summary>
    Public Property type As Integer

    '    ''' <summary>
    '    ''' 評価項目定義マスタ.学校ID
    '    ''' </summary>
    Public Property user_school_id As Integer

    '    ''' <summary>
    '    ''' 評価項目定義マスタ.年度
    '    ''' </summary>
    Public Property school_year As String

    '    ''' <summary>
    '    ''' 評価項目定義マスタ.教科コード
    '    ''' </summary>
    Public Property subject_code As String

    '    ''' <summary>
    '    ''' 評価項目定義マスタ.学期
    '    ''' </summary>
    Public Property term As Integer

    '    ''' <summary>
    '    ''' 評価項目定義マスタ.表示名（大）
    '    ''' </summary>
    Public Property display_1 As String

    '    ''' <summary>
    '    ''' 評価項目定義マスタ.表示名（小）
    '    ''' </summary>
    Public Property display_2 As String

    '    ''' <summary>
    '    ''' 評価項目定義マスタ.内容
    '    ''' </summary>
    Public Property content As String

    '    ''' <summary>
    '    ''' 評価項目定義マスタ.表示順
    '    ''' </summary>
    Public Property sort As Integer

    '    ''' <summary>
    '    ''' 評価項目定義マスタ.非表示フラグ
    '    ''' </summary>
    Public Property hold_flag As Integer

    '    ''' <summary>
    '    ''' 評価項目定義マスタ.マスターフラグ
    '    ''' </summary>
    Public Property master_flag As Integer

    '    ''' <summary>
    '    ''' 評価項目定義マスタ.削除日時
    '    ''' </summary>
    Public Property deleted_at As Object

    '    ''' <summary>
    '    ''' 評価項目定義マスタ.作成日時
    '    ''' </summary>
    Public Property created_at As String

    '    ''' <summary>
    '    ''' 評価項目定義マスタ.更新日時
    '    ''' </summary>
    Public Property updated_at As String
#End Region
End Class

''' <summary>
''' The JSON keys come from the attributes, not the property names. Renaming Subject1 to Subject6
''' keeps the output unchanged, but editing an attribute string changes it.
''' </summary>
Public Class Assist_Subjects

#Region "プロパティ"
    ''' <summary>
    ''' 小学校
    ''' </summary>
    <Newtonsoft.Json.JsonPropertyAttribute("1")>
    Public Property Subject1 As List(Of Subject)

    ''' <summary>
    ''' 中学校
    ''' </summary>
    <Newtonsoft.Json.JsonPropertyAttribute("2")>
    Public Property Subject2 As List(Of Subject)

    ''' <summary>
    ''' 高等学校
    ''' </summary>
    <Newtonsoft.Json.JsonPropertyAttribute("3")>
    Public Property Subject3 As List(Of Subject)

    ''' <summary>
    ''' 中等教育学校（前期課程）
    ''' </summary>
    <Newtonsoft.Json.JsonPropertyAttribute("4")>
    Public Property Subject4 As List(Of Subject)

    ''' <summary>
    ''' 中等教育学校（後期課程）
    ''' </summary>
    <Newtonsoft.Json.JsonPropertyAttribute("5")>
    Public Property Subject5 As List(Of Subject)

    ''' <summary>
    ''' 特別支援学校
    ''' </summary>
    <Newtonsoft.Json.JsonPropertyAttribute("6")>
    Public Property Subject6 As List(Of Subject)
#End Region
End Class
