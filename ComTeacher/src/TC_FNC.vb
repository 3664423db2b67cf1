''' <summary>
''' 先生・学年ごとの機能設定（評価記号、チャート表示など）（M_SENSEI_FNC の 1 行）
''' </summary>
Partial Public Class TC_FNC
    Inherits TC_ROW
    Public Property TeacherId As String
    Public Property Nen As Integer
    Public Property AHyoji As String
    Public Property BHyoji As String
    Public Property CHyoji As String
    Public Property HojoHyokaFlg As Integer
    Public Property Crt1Flg As Integer
    Public Property Crt2Flg As Integer
    Public Property Crt3Flg As Integer
    Public Property Crt4Flg As Integer
    Public Property Syuseki As Integer

    Friend Overrides ReadOnly Property TableName As String
        Get
            Return "M_SENSEI_FNC"
        End Get
    End Property

    Friend Overrides ReadOnly Property KeyColumns As String()
        Get
            ' One row per teacher and grade.
            Return {"TeacherId", "Nen"}
        End Get
    End Property
End Class

''' <summary>
''' M_SENSEI_FNC の一覧
''' </summary>
Partial Public Class LIST_TC_FNC
    Inherits LIST_TC_BASE(Of TC_FNC)

    ''' <summary>
    ''' TeacherId の行を読む（空文字・-1 は全件）
    ''' </summary>
    Public Sub New(ByVal DB As ComLib.DB.clsDB, ByVal TeacherId As String)
        MyBase.New(DB)
        ' Only TeacherId filters the read, so the list holds that teacher's rows for every grade.
        LoadRows("TeacherId", TeacherId)
    End Sub

    ''' <summary>
    ''' 条件に合う行（省略・空文字・-1 は条件なし）
    ''' </summary>
    Public Function FindList(Optional ByVal TeacherId As String = Nothing, Optional ByVal Nen As Integer = -1) As List(Of TC_FNC)
        ' TeacherId can be filtered again here, which matters when the list was read for all
        ' teachers; Nen narrows it to one grade.
        Return Pick("TeacherId", TeacherId, "Nen", Nen)
    End Function

    ''' <summary>
    ''' キーの行。無いときは TeacherId が空の新しい行（一覧には入れない）
    ''' </summary>
    Public Function FindData(ByVal TeacherId As String, ByVal Nen As Integer) As TC_FNC
        ' Both key columns are given, so this picks one teacher's setting for one grade; on a miss
        ' the new row is not in the list and must be added before updateM_SENSEI_FNC for it to be
        ' written.
        Return FindOrEmpty("TeacherId", TeacherId, "Nen", Nen)
    End Function

    ''' <summary>
    ''' 一覧を M_SENSEI_FNC へ書く（DelFlg = 1 は削除、ほかは更新し、無ければ追加）
    ''' </summary>
    Public Sub updateM_SENSEI_FNC(Optional ByVal DB As ComLib.DB.clsDB = Nothing)
        SaveAll(DB)
    End Sub

End Class
