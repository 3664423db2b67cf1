''' <summary>
''' 指導要録の評定の設定（自動設定するか）（M_SIDO_HYOTEI の 1 行）
''' </summary>
Partial Public Class TC_SIDO_HYOTEI
    Inherits TC_ROW
    Public Property TeacherId As String
    Public Property Nen As Integer
    Public Property Gaki As Integer
    Public Property SubjectCd As Integer
    ''' <summary>
    ''' AutoFlg is the only non-key column, so it is all the UPDATE changes.
    ''' </summary>
    Public Property AutoFlg As Integer

    Friend Overrides ReadOnly Property TableName As String
        Get
            Return "M_SIDO_HYOTEI"
        End Get
    End Property

    Friend Overrides ReadOnly Property KeyColumns As String()
        Get
            ' One row per teacher, Nen, Gaki and SubjectCd.
            Return {"TeacherId", "Nen", "Gaki", "SubjectCd"}
        End Get
    End Property
End Class

''' <summary>
''' M_SIDO_HYOTEI の一覧
''' </summary>
Partial Public Class LIST_TC_SIDO_HYOTEI
    Inherits LIST_TC_BASE(Of TC_SIDO_HYOTEI)

    ''' <summary>
    ''' TeacherId, Nen の行を読む（空文字・-1 は全件）
    ''' </summary>
    Public Sub New(ByVal DB As ComLib.DB.clsDB, ByVal TeacherId As String, ByVal Nen As Integer)
        MyBase.New(DB)
        ' A Nen of 0 or below loads every Nen for the teacher.
        LoadRows("TeacherId", TeacherId, "Nen", If(Nen <= 0, -1, Nen))
    End Sub

    ''' <summary>
    ''' 条件に合う行（省略・空文字・-1 は条件なし）
    ''' </summary>
    Public Function FindList(Optional ByVal Gaki As Integer = -1, Optional ByVal SubjectCd As Integer = -1) As List(Of TC_SIDO_HYOTEI)
        ' An omitted Gaki or SubjectCd means any.
        Return Pick("Gaki", Gaki, "SubjectCd", SubjectCd)
    End Function

    ''' <summary>
    ''' キーの行。無いときは TeacherId が空の新しい行（一覧には入れない）
    ''' </summary>
    Public Function FindData(ByVal Gaki As Integer, ByVal SubjectCd As Integer) As TC_SIDO_HYOTEI
        ' A missing row comes back with AutoFlg -1 and Nen -1 until the caller sets them.
        Return FindOrEmpty("Gaki", Gaki, "SubjectCd", SubjectCd)
    End Function

    ''' <summary>
    ''' 一覧を M_SIDO_HYOTEI へ書く（DelFlg = 1 は削除、ほかは更新し、無ければ追加）
    ''' </summary>
    Public Sub updateM_SIDO_HYOTEI(Optional ByVal DB As ComLib.DB.clsDB = Nothing)
        ' Rows marked DelFlg = 1 are deleted and dropped from LIST after writing.
        SaveAll(DB)
    End Sub

End Class
