Imports ComLib.DB

''' <summary>
''' 先生のクラス（M_CLASS を読み、M_SENSEI の先生名・先生区分を付ける。書き込みは ComClass の updateM_CLASS）
''' </summary>
Public Class TC_CLASS
    ''' <summary>
    ''' These defaults are what FindData's not-found row carries, so an empty TeacherId marks a
    ''' miss; Ninzu and DelFlg start at 0.
    ''' </summary>
    Public Property TeacherId As String = String.Empty
    Public Property TeacherNm As String = String.Empty
    Public Property TeacherKbn As Integer = -1
    Public Property ClassId As String = String.Empty
    Public Property ClassKbn As Integer = -1
    Public Property Nen As Integer = -1
    Public Property Kumi As String = String.Empty
    Public Property ClassNo As Integer = -1
    Public Property SubjectCd As Integer = -1
    ''' <summary>児童の人数（D_JIDO_CLASS の行数）</summary>
    Public Property Ninzu As Integer
    ''' <summary>外した少人数クラスなら1（M_CLASS の DelFlg）</summary>
    Public Property DelFlg As Integer

    ''' <summary>コンボの表示</summary>
    Public Overrides Function ToString() As String
        Return Kumi
    End Function
End Class

''' <summary>
''' 先生のクラスの一覧（先生で、または学年で読む）
''' </summary>
Public Class LIST_TC_CLASS

    Public Property LIST As New List(Of TC_CLASS)

    ''' <summary>先生のクラス</summary>
    Public Sub New(ByVal DB As clsDB, ByVal TeacherId As String)
        ' Both constructors share Read and differ only in the fixed WHERE text; the value itself
        ' always goes in as the @v parameter.
        LIST = Read(DB, "C.TeacherId = @v", TeacherId)
    End Sub

    ''' <summary>学年のクラス（全部の先生）</summary>
    Public Sub New(ByVal DB As clsDB, ByVal Nen As Integer)
        ' VB picks the overload from the argument type: an Integer argument reads the whole grade,
        ' a String reads one teacher.
        LIST = Read(DB, "C.Nen = @v", Nen)
    End Sub

    Private Shared Function Read(ByVal DB As clsDB, ByVal where As String, ByVal v As Object) As List(Of TC_CLASS)
        ' The LEFT JOIN keeps classes with no M_SENSEI row, and the correlated COUNT gives Ninzu =
        ' 0 for a class with no D_JIDO_CLASS rows; rows come sorted by Nen, ClassNo, Kumi.
        Dim sql As String = "SELECT C.*, S.TeacherNm, S.TeacherKbn," &
                            " (SELECT COUNT(*) FROM D_JIDO_CLASS J WHERE J.ClassIdJido = C.ClassId) AS Ninzu" &
                            " FROM M_CLASS C LEFT JOIN M_SENSEI S ON S.TeacherId = C.TeacherId" &
                            " WHERE " & where & " ORDER BY C.Nen, C.ClassNo, C.Kumi"
        Return TCDB.Select(Of TC_CLASS)(DB, sql, TCDB.P("@v", v))
    End Function

    ''' <summary>先生・クラスの行。無ければ TeacherId が空の行</summary>
    Public Function FindData(ByVal TeacherId As String, ByVal ClassId As String) As TC_CLASS
        ' An empty TeacherId matches any teacher, so the first class with that ClassId in list
        ' order wins.
        Dim c As TC_CLASS = LIST.Find(Function(x) (String.IsNullOrEmpty(TeacherId) OrElse x.TeacherId = TeacherId) AndAlso x.ClassId = ClassId)
        ' The fresh row returned on a miss is not added to LIST.
        Return If(c, New TC_CLASS)
    End Function

    ''' <summary>先生区分・クラス区分・学年（-1 はどれでも）のクラス</summary>
    Public Function FindList(Optional ByVal TeacherKbn As Integer = -1, Optional ByVal ClassKbn As Integer = -1, Optional ByVal Nen As Integer = -1) As List(Of TC_CLASS)
        ' FindAll keeps LIST's order and returns a new list, so removing items from the result
        ' leaves LIST unchanged.
        Return LIST.FindAll(Function(x) (TeacherKbn = -1 OrElse x.TeacherKbn = TeacherKbn) AndAlso (ClassKbn = -1 OrElse x.ClassKbn = ClassKbn) AndAlso (Nen = -1 OrElse x.Nen = Nen))
    End Function

    ''' <summary>クラスを一覧に入れる（同じ ClassId は置き換え）</summary>
    Public Sub SetData(ByVal data As TC_CLASS)
        ' Matches the same object or the same ClassId; a match is replaced at its position,
        ' anything else is appended at the end and so sits outside the SQL's sort order.
        Dim i As Integer = LIST.FindIndex(Function(x) x Is data OrElse x.ClassId = data.ClassId)
        If i < 0 Then LIST.Add(data) Else LIST(i) = data
    End Sub
End Class

''' <summary>
''' 先生が受け持つ学年
''' </summary>
Public Class TC_NEN
    Public Property Nen As Integer
End Class

''' <summary>
''' 先生のクラスの学年の一覧（重複なし、昇順）
''' </summary>
Public Class LIST_TC_NEN
    Public Property LIST As New List(Of TC_NEN)

    Public Sub New(ByVal Classes As LIST_TC_CLASS)
        ' Deleted classes don't count. Example: classes of grades 3, 1, 3 and a deleted grade 2
        ' give 1, 3.
        For Each n As Integer In Classes.LIST.Where(Function(c) c.DelFlg <> 1).Select(Function(c) c.Nen).Distinct.OrderBy(Function(x) x)
            LIST.Add(New TC_NEN With {.Nen = n})
        Next
    End Sub
End Class

''' <summary>
''' 先生が選んだ通知表の書式（M_SYOSIKI の 1 行）
''' </summary>
Public Class TC_SYOSIKI
    Public Property TeacherId As String = String.Empty
    Public Property SyoshikiMei As String = String.Empty
    Public Property DelFlg As Integer
End Class

''' <summary>
''' 先生ごとの通知表の書式の一覧
''' </summary>
Public Class LIST_TC_SYOSIKI
    Public Property LIST As New List(Of TC_SYOSIKI)

    Public Sub New(ByVal DB As clsDB)
        ' P() gives an empty dictionary; every teacher's row is read.
        LIST = TCDB.Select(Of TC_SYOSIKI)(DB, "SELECT TeacherId, SyoshikiMei, DelFlg FROM M_SYOSIKI ORDER BY TeacherId", TCDB.P())
    End Sub

    ''' <summary>先生の書式の行。無ければ SyoshikiMei が空の行</summary>
    Public Function FindData(ByVal TeacherId As String) As TC_SYOSIKI
        ' If one teacher has several rows, the first found is returned.
        Return If(LIST.Find(Function(x) x.TeacherId = TeacherId), New TC_SYOSIKI)
    End Function
End Class
