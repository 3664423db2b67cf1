Imports ComLib.DB

Partial Public Class LIST_TC_SIDO_CSV

    ''' <summary>
    ''' 指導要録CSVに出せる項目（CsvId ごとのデータ種別・教科・観点）
    ''' </summary>
    Public Class SIDO_CSV_ITEM

        ''' <summary>項目のデータの種類</summary>
        Public Enum Enumデータ種別
            年度
            学年
            組
            番号
            氏名
            評価
            評定
            総合観点または特別活動観点
            総合所見
            特別活動所見観点
            特別活動所見評価
            学級活動
            児童会活動
            クラブ活動
            学校行事
            行動所見観点１
            行動所見観点２
            行動所見観点３
            行動所見観点４
            行動所見観点５
            行動所見観点６
            行動所見観点７
            行動所見観点８
            行動所見観点９
            行動所見観点１０
            授業日数
            出席停止
            定期欠席日数
            出席日数
            備考
            障害における特別な指導内容
            障害等についての指導と経過
        End Enum

        ''' <summary>
        ''' CsvId is the 1-based position in Items, assigned as each item is added.
        ''' </summary>
        Public Property CsvId As Integer
        Public Property DataType As Enumデータ種別
        Public Property SubjectCd As Integer = -1
        ''' <summary>
        ''' -1 in SubjectCd or KantenCd means the item is tied to no subject or viewpoint.
        ''' </summary>
        Public Property KantenCd As Integer = -1
        ''' <summary>正式名（CSV の見出し）</summary>
        Public Property SeisikiNm As String = String.Empty
    End Class

    ''' <summary>
    ''' Stays Nothing until Items is first read; after that every instance shares the same list.
    ''' </summary>
    Private Shared _Items As List(Of SIDO_CSV_ITEM)

    ''' <summary>
    ''' 出せる項目の一覧：基本の項目、教科（1～9）ごとの観点（11～13）の評価と評定、その後に残りの項目
    ''' </summary>
    Public Shared ReadOnly Property Items As List(Of SIDO_CSV_ITEM)
        Get
            If _Items Is Nothing Then
                Dim lst As New List(Of SIDO_CSV_ITEM)
                ' add numbers items from lst.Count + 1, so CsvId follows insertion order without
                ' gaps, and the five basic items take 1 to 5.
                Dim add = Sub(t As SIDO_CSV_ITEM.Enumデータ種別, s As Integer, k As Integer, nm As String)
                              lst.Add(New SIDO_CSV_ITEM With {.CsvId = lst.Count + 1, .DataType = t, .SubjectCd = s, .KantenCd = k, .SeisikiNm = nm})
                          End Sub
                For Each t As SIDO_CSV_ITEM.Enumデータ種別 In {SIDO_CSV_ITEM.Enumデータ種別.年度, SIDO_CSV_ITEM.Enumデータ種別.学年, SIDO_CSV_ITEM.Enumデータ種別.組, SIDO_CSV_ITEM.Enumデータ種別.番号, SIDO_CSV_ITEM.Enumデータ種別.氏名}
                    add(t, -1, -1, t.ToString)
                Next
                ' Each subject adds three 評価 items and one 評定, four in all. Subject 1 takes CsvId
                ' 6 to 9 and subject 9 takes 38 to 41.
                For s As Integer = 1 To 9
                    For k As Integer = 11 To 13
                        add(SIDO_CSV_ITEM.Enumデータ種別.評価, s, k, "評価" & s & "_" & k)
                    Next
                    add(SIDO_CSV_ITEM.Enumデータ種別.評定, s, -1, "評定" & s)
                Next
                ' GetValues returns the values in numeric order. The check below keeps the 25
                ' values after 評定 and uses each name as its heading, which brings Items to 66.
                For Each t As SIDO_CSV_ITEM.Enumデータ種別 In [Enum].GetValues(GetType(SIDO_CSV_ITEM.Enumデータ種別))
                    If t > SIDO_CSV_ITEM.Enumデータ種別.評定 Then add(t, -1, -1, t.ToString)
                Next
                _Items = lst
            End If
            Return _Items
        End Get
    End Property

    ''' <summary>CsvId の項目（無ければ Nothing）</summary>
    Public Function FindCsvItem(ByVal CsvId As Integer) As SIDO_CSV_ITEM
        ' Builds Items on first use if needed; an id with no item, such as 0 or 67, gives Nothing.
        Return Items.Find(Function(i) i.CsvId = CsvId)
    End Function

    ''' <summary>列（Retsu）の順に並べた行</summary>
    Public Function RetsuSort() As List(Of TC_SIDO_CSV)
        ' Rows with DelFlg 1 are left out, and rows with the same Retsu are ordered by CsvId.
        Return LIST.Where(Function(c) c.DelFlg <> 1).OrderBy(Function(c) c.Retsu).ThenBy(Function(c) c.CsvId).ToList
    End Function

    ''' <summary>出す（Horyu = True なら保留＝HoryuFlg 1、False なら 0）行の列番号の最大 + 1</summary>
    Public Function GetMaxRetsu(ByVal Horyu As Boolean) As Integer
        Dim flg As Integer = If(Horyu, 1, 0)
        Dim lst = LIST.Where(Function(c) c.DelFlg <> 1 AndAlso c.HoryuFlg = flg).ToList
        ' With no live rows for that flag the result is 1; otherwise Retsu values 3 and 7, for
        ' example, give 8.
        Return If(lst.Count = 0, 1, lst.Max(Function(c) c.Retsu) + 1)
    End Function

    ''' <summary>一覧を既定の項目（全項目を出す、列 = CsvId）に置き換える（書くのは updateM_SIDO_CSV）</summary>
    Public Sub ReadDefaultData()
        ' Takes the teacher and grade from the first row before clearing. An empty list gives an
        ' empty teacher and Nen -1.
        Dim teacher As String = If(LIST.Count > 0, LIST(0).TeacherId, String.Empty)
        Dim nen As Integer = If(LIST.Count > 0, LIST(0).Nen, -1)
        ' Flags the existing rows before AddDefault, so the old layout is dropped when
        ' updateM_SIDO_CSV saves.
        SidoCsvClear()
        AddDefault(teacher, nen)
    End Sub

    ''' <summary>先生・学年の既定の項目を一覧に入れて M_SIDO_CSV へ書く</summary>
    Public Sub InsertDefaultData(ByVal TeacherId As String, ByVal Nen As Integer)
        SidoCsvClear()
        AddDefault(TeacherId, Nen)
        ' Unlike ReadDefaultData, this writes to M_SIDO_CSV at once.
        updateM_SIDO_CSV()
    End Sub

    Private Sub AddDefault(ByVal TeacherId As String, ByVal Nen As Integer)
        For Each i As SIDO_CSV_ITEM In Items
            ' Every item starts with Retsu equal to its CsvId, both names set to the formal name,
            ' CsvKakidasi 1 and HoryuFlg 0. For example, 評定1 gets CsvId and Retsu 9.
            SetData(New TC_SIDO_CSV With {.TeacherId = TeacherId, .Nen = Nen, .CsvId = i.CsvId, .Retsu = i.CsvId,
                                          .SeisikiNm = i.SeisikiNm, .HenshuNm = i.SeisikiNm, .CsvKakidasi = 1, .HoryuFlg = 0})
        Next
    End Sub

    ''' <summary>全行に削除の印を付ける（書くのは updateM_SIDO_CSV）</summary>
    Public Sub SidoCsvClear()
        For Each c As TC_SIDO_CSV In LIST
            ' Rows stay in LIST; RetsuSort and GetMaxRetsu skip them from then on.
            c.DelFlg = 1
        Next
    End Sub

    ''' <summary>先生・学年で読み直す</summary>
    Public Sub Reload(ByVal DB As clsDB, ByVal TeacherId As String, ByVal Nen As Integer)
        ' Stores DB before loading so later saves from this list use the same connection.
        _DB = DB
        LoadRows("TeacherId", TeacherId, "Nen", Nen)
    End Sub

End Class
