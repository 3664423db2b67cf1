''' <summary>
''' 指導要録CSVの列の設定（M_SIDO_CSV の 1 行）
''' </summary>
Partial Public Class TC_SIDO_CSV
    Inherits TC_ROW
    Public Property TeacherId As String
    Public Property Nen As Integer
    Public Property CsvId As Integer
    Public Property Retsu As Integer
    Public Property SeisikiNm As String
    Public Property HenshuNm As String
    Public Property CsvKakidasi As Integer
    Public Property HoryuFlg As Integer
    ''' <summary>年度（049 F_SetteiHozon の書き出しがこの年度の行を選ぶ）</summary>
    Public Property Nendo As Integer = ComShare.GL.clsGlobal.G_Nendo

    Friend Overrides ReadOnly Property TableName As String
        Get
            Return "M_SIDO_CSV"
        End Get
    End Property

    Friend Overrides ReadOnly Property KeyColumns As String()
        Get
            ' Nendo is not in the key, so rows differing only in Nendo share a key, and the UPDATE
            ' overwrites the stored Nendo with the row's value.
            Return {"TeacherId", "Nen", "CsvId"}
        End Get
    End Property
End Class

''' <summary>
''' M_SIDO_CSV の一覧
''' </summary>
Partial Public Class LIST_TC_SIDO_CSV
    Inherits LIST_TC_BASE(Of TC_SIDO_CSV)

    ''' <summary>
    ''' TeacherId, Nen の行を読む（空文字・-1 は全件）
    ''' </summary>
    Public Sub New(ByVal DB As ComLib.DB.clsDB, ByVal TeacherId As String, ByVal Nen As Integer)
        MyBase.New(DB)
        ' A Nen of 0 or below drops out of the query, leaving only TeacherId as a condition.
        LoadRows("TeacherId", TeacherId, "Nen", If(Nen <= 0, -1, Nen))
    End Sub

    ''' <summary>
    ''' 条件に合う行（省略・空文字・-1 は条件なし）
    ''' </summary>
    Public Function FindList(Optional ByVal CsvId As Integer = -1) As List(Of TC_SIDO_CSV)
        ' An omitted CsvId returns every loaded row.
        Return Pick("CsvId", CsvId)
    End Function

    ''' <summary>
    ''' キーの行。無いときは TeacherId が空の新しい行（一覧には入れない）
    ''' </summary>
    Public Function FindData(ByVal CsvId As Integer) As TC_SIDO_CSV
        ' A new row from here has Nendo -1, not the initializer value, because ClearValues resets
        ' every Integer column after construction.
        Return FindOrEmpty("CsvId", CsvId)
    End Function

    ''' <summary>
    ''' 一覧を M_SIDO_CSV へ書く（DelFlg = 1 は削除、ほかは更新し、無ければ追加）
    ''' </summary>
    Public Sub updateM_SIDO_CSV(Optional ByVal DB As ComLib.DB.clsDB = Nothing)
        ' Every row in LIST is written, with Nendo and the other non-key columns set by the
        ' UPDATE.
        SaveAll(DB)
    End Sub

End Class
