''' <summary>
''' 画面ごとの印刷設定（Title = フォーム名、S01～S20 = 設定値）（M_PRINT_DEFAULT の 1 行）
''' </summary>
Partial Public Class TC_PRINT_DEFAULT
    Inherits TC_ROW
    Public Property TeacherId As String
    ''' <summary>
    ''' Key column together with TeacherId, so there is one row per teacher and Title.
    ''' </summary>
    Public Property Title As String
    ''' <summary>
    ''' S01 to S20 are String columns. Save writes a value left as Nothing as an empty string.
    ''' </summary>
    Public Property S01 As String
    Public Property S02 As String
    Public Property S03 As String
    Public Property S04 As String
    Public Property S05 As String
    Public Property S06 As String
    Public Property S07 As String
    Public Property S08 As String
    Public Property S09 As String
    Public Property S10 As String
    Public Property S11 As String
    Public Property S12 As String
    Public Property S13 As String
    Public Property S14 As String
    Public Property S15 As String
    Public Property S16 As String
    Public Property S17 As String
    Public Property S18 As String
    Public Property S19 As String
    Public Property S20 As String

    Friend Overrides ReadOnly Property TableName As String
        Get
            Return "M_PRINT_DEFAULT"
        End Get
    End Property

    Friend Overrides ReadOnly Property KeyColumns As String()
        Get
            Return {"TeacherId", "Title"}
        End Get
    End Property
End Class

''' <summary>
''' M_PRINT_DEFAULT の一覧
''' </summary>
Partial Public Class LIST_TC_PRINT_DEFAULT
    Inherits LIST_TC_BASE(Of TC_PRINT_DEFAULT)

    ''' <summary>
    ''' TeacherId の行を読む（空文字・-1 は全件）
    ''' </summary>
    Public Sub New(ByVal DB As ComLib.DB.clsDB, ByVal TeacherId As String)
        MyBase.New(DB)
        ' Only TeacherId narrows the load; an empty TeacherId reads every teacher's rows.
        LoadRows("TeacherId", TeacherId)
    End Sub

    ''' <summary>
    ''' 条件に合う行（省略・空文字・-1 は条件なし）
    ''' </summary>
    Public Function FindList(Optional ByVal Title As String = Nothing) As List(Of TC_PRINT_DEFAULT)
        ' A Nothing or empty Title places no condition and returns every loaded row.
        Return Pick("Title", Title)
    End Function

    ''' <summary>
    ''' キーの行。無いときは TeacherId が空の新しい行（一覧には入れない）
    ''' </summary>
    Public Function FindData(ByVal Title As String) As TC_PRINT_DEFAULT
        ' When no row matches, the new row has every S column empty and Title set, with TeacherId
        ' empty until SetData fills it. An empty Title sets no condition, so the first loaded row
        ' is returned instead.
        Return FindOrEmpty("Title", Title)
    End Function

    ''' <summary>
    ''' 一覧を M_PRINT_DEFAULT へ書く（DelFlg = 1 は削除、ほかは更新し、無ければ追加）
    ''' </summary>
    Public Sub updateM_PRINT_DEFAULT(Optional ByVal DB As ComLib.DB.clsDB = Nothing)
        ' Every row in LIST is written, whether or not its AddFlg or ModFlg is set.
        SaveAll(DB)
    End Sub

End Class
