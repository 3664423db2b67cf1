Imports System.Reflection
Imports ComLib.DB

''' <summary>
''' 先生データの行の共通部分。AddFlg / ModFlg / DelFlg は画面が付ける印で、テーブルの列ではない。
''' 列は行クラスの公開プロパティのうち、String / Integer / Decimal で読み書きできるもの。
''' </summary>
Public MustInherit Class TC_ROW

    ''' <summary>追加した行（1）</summary>
    Public Property AddFlg As Integer
    ''' <summary>変更した行（1）</summary>
    Public Property ModFlg As Integer
    ''' <summary>削除する行（1）</summary>
    Public Property DelFlg As Integer

    ''' <summary>書き込むテーブル</summary>
    Friend MustOverride ReadOnly Property TableName As String
    ''' <summary>主キーの列</summary>
    Friend MustOverride ReadOnly Property KeyColumns As String()

    ''' <summary>
    ''' Holds one column list per concrete row type, shared by all instances and lists. Columns
    ''' guards it with SyncLock because Dictionary does not support concurrent writers.
    ''' </summary>
    Private Shared ReadOnly _Columns As New Dictionary(Of Type, List(Of PropertyInfo))

    ''' <summary>
    ''' テーブルの列になるプロパティ
    ''' </summary>
    Friend Function Columns() As List(Of PropertyInfo)
        SyncLock _Columns
            Dim lst As List(Of PropertyInfo) = Nothing
            ' Reflection runs once per type. Later calls return the same cached list instance, so
            ' callers must not change it.
            If Not _Columns.TryGetValue(Me.GetType, lst) Then
                lst = New List(Of PropertyInfo)
                ' Public Or Instance includes inherited properties, which is why TC_ROW's own
                ' properties are skipped next.
                For Each p As PropertyInfo In Me.GetType.GetProperties(BindingFlags.Public Or BindingFlags.Instance)
                    ' Drops AddFlg, ModFlg and DelFlg, which are read-write Integers declared on
                    ' TC_ROW and would otherwise become columns. Also drops any property without
                    ' both a getter and a setter.
                    If p.DeclaringType Is GetType(TC_ROW) OrElse Not p.CanRead OrElse Not p.CanWrite Then Continue For
                    ' Only these three exact types count. Integer?, Boolean or Date properties,
                    ' and plain fields such as 表のKantenCd, never reach the SQL.
                    If p.PropertyType Is GetType(String) OrElse p.PropertyType Is GetType(Integer) OrElse p.PropertyType Is GetType(Decimal) Then
                        lst.Add(p)
                    End If
                Next
                _Columns(Me.GetType) = lst
            End If
            Return lst
        End SyncLock
    End Function

    ''' <summary>
    ''' 同じ値の行（印は消す）
    ''' </summary>
    Friend Function Copy(Of T As TC_ROW)() As T
        ' MemberwiseClone copies every field. Since all columns are String, Integer or Decimal,
        ' changing a column on the copy leaves the original as it was.
        Dim c As T = CType(MemberwiseClone(), T)
        ' Flags are cleared so the copy is written as an update or insert unless the caller sets
        ' DelFlg afterwards.
        c.AddFlg = 0
        c.ModFlg = 0
        c.DelFlg = 0
        Return c
    End Function

    ''' <summary>
    ''' 列の値（プロパティが無ければ Nothing）
    ''' </summary>
    Friend Function GetValue(ByVal column As String) As Object
        ' Looks up any public property by name, not only columns. An unknown name yields Nothing,
        ' which SameKey then compares as a value.
        Dim p As PropertyInfo = Me.GetType.GetProperty(column)
        If p Is Nothing Then Return Nothing
        Return p.GetValue(Me, Nothing)
    End Function

    ''' <summary>
    ''' キーの列が同じ行か
    ''' </summary>
    Friend Function SameKey(ByVal other As TC_ROW) As Boolean
        For Each k As String In KeyColumns
            ' Object.Equals compares boxed values, so Integer 3 equals 3 and strings compare by
            ' content. Nothing and an empty string count as different keys.
            If Not Object.Equals(GetValue(k), other.GetValue(k)) Then Return False
        Next
        Return True
    End Function

    ''' <summary>
    ''' 文字列は空、数値は -1（データなしの印）にする
    ''' </summary>
    Friend Sub ClearValues()
        ' The Else branch covers Decimal, the only type left in Columns. For example, a TC_SENKA
        ' becomes TeacherId empty, Nen -1 and SubjectCd -1.
        For Each p As PropertyInfo In Columns()
            If p.PropertyType Is GetType(String) Then
                p.SetValue(Me, String.Empty, Nothing)
            ElseIf p.PropertyType Is GetType(Integer) Then
                p.SetValue(Me, -1, Nothing)
            Else
                p.SetValue(Me, -1D, Nothing)
            End If
        Next
    End Sub

    ''' <summary>
    ''' この行をテーブルへ書く。DelFlg = 1 はキーで削除、ほかはキーで更新し、無ければ追加する。
    ''' 書いた後は印を消す。
    ''' </summary>
    Friend Sub Save(ByVal DB As clsDB)
        Dim keys As String() = KeyColumns
        ' For TC_SENKA this gives TeacherId = @TeacherId AND Nen = @Nen AND SubjectCd =
        ' @SubjectCd. Column names come from the row class, and values are passed only as
        ' parameters.
        Dim where As String = String.Join(" AND ", keys.Select(Function(k) k & " = @" & k))
        Dim prms As New Dictionary(Of String, Object)
        For Each p As PropertyInfo In Columns()
            Dim v As Object = p.GetValue(Me, Nothing)
            ' Every column, keys included, becomes a parameter. Only a String can be Nothing here,
            ' and it is sent as an empty string.
            prms("@" & p.Name) = If(v, String.Empty)
        Next

        TCDB.Open(DB, Sub()
                          ' Deletes by key alone. AddFlg and ModFlg are cleared below but DelFlg
                          ' stays 1, which SaveAll relies on to drop the row from its list.
                          If DelFlg = 1 Then
                              TCDB.Execute(DB, "DELETE FROM " & TableName & " WHERE " & where, prms)
                              Return
                          End If
                          ' Every row not marked for deletion is written this way whatever its
                          ' AddFlg or ModFlg, because the flags do not gate writing.
                          Dim sets As String = String.Join(", ", Columns.Where(Function(p) Not keys.Contains(p.Name)).Select(Function(p) p.Name & " = @" & p.Name))
                          Dim n As Integer = 0
                          ' A type whose columns are all keys, such as TC_SENKA, has nothing to
                          ' SET, so a SELECT checks whether the row exists instead.
                          If sets <> String.Empty Then
                              n = TCDB.Execute(DB, "UPDATE " & TableName & " SET " & sets & " WHERE " & where, prms)
                          ElseIf TCDB.Fill(DB, "SELECT 1 FROM " & TableName & " WHERE " & where, prms).Rows.Count > 0 Then
                              n = 1
                          End If
                          ' The value returned by the UPDATE, or 1 from the SELECT, decides the
                          ' insert. A 0 means no stored row had this key, so all columns are
                          ' inserted.
                          If n = 0 Then
                              Dim names As List(Of String) = Columns.Select(Function(p) p.Name).ToList
                              TCDB.Execute(DB, "INSERT INTO " & TableName & " (" & String.Join(", ", names) & ") VALUES (" &
                                               String.Join(", ", names.Select(Function(c) "@" & c)) & ")", prms)
                          End If
                      End Sub)
        AddFlg = 0
        ModFlg = 0
    End Sub

End Class

''' <summary>
''' 先生データの一覧の共通部分。M_ テーブルの行を LIST に持ち、探す・入れる・書き戻す。
''' </summary>
Public MustInherit Class LIST_TC_BASE(Of T As {TC_ROW, New})

    ''' <summary>読み書きするデータベース</summary>
    Protected _DB As clsDB
    ''' <summary>読んだ条件（Reload で使う）</summary>
    Private _Where As Object()

    ''' <summary>行の一覧</summary>
    Public Property LIST As New List(Of T)

    ''' <summary>
    ''' DB may be Nothing. LoadRows then leaves LIST empty but still records its conditions.
    ''' </summary>
    Protected Sub New(ByVal DB As clsDB)
        _DB = DB
    End Sub

    ''' <summary>
    ''' テーブルを列名・値の組で絞って読む（空文字・Nothing・-1 の値は条件にしない）
    ''' </summary>
    Protected Sub LoadRows(ByVal ParamArray nameValues() As Object)
        ' Stored before the DB check so Reset and SetData can use the load conditions even when
        ' nothing was read.
        _Where = nameValues
        ' LIST is replaced, not cleared, so code still holding the old list keeps the old rows.
        LIST = New List(Of T)
        If _DB Is Nothing Then Return
        Dim cond As New List(Of String)
        Dim prms As New Dictionary(Of String, Object)
        ' Arguments come in name, value pairs. A trailing name without a value is ignored.
        For i As Integer = 0 To nameValues.Length - 2 Step 2
            If IsAny(nameValues(i + 1)) Then Continue For
            cond.Add(CStr(nameValues(i)) & " = @" & CStr(nameValues(i)))
            prms("@" & CStr(nameValues(i))) = nameValues(i + 1)
        Next
        ' A throwaway row supplies TableName and KeyColumns, which are instance members.
        Dim row As New T
        ' For example, LIST_TC_SAIYO with TeacherId T1 and Nen 0 runs SELECT * FROM M_SAIYO WHERE
        ' TeacherId = @TeacherId ORDER BY TeacherId, Nen, Gaki, SubjectCd. With both conditions
        ' dropped, the WHERE is left out and every row is read.
        Dim sql As String = "SELECT * FROM " & row.TableName &
                            If(cond.Count > 0, " WHERE " & String.Join(" AND ", cond), "") &
                            " ORDER BY " & String.Join(", ", row.KeyColumns)
        LIST.AddRange(TCDB.Select(Of T)(_DB, sql, prms))
    End Sub

    ''' <summary>
    ''' 前と同じ条件で読み直す（書いていない変更は捨てる）
    ''' </summary>
    Public Sub Reset()
        ' Unsaved SetData rows and flags are lost. Before any load this does nothing.
        If _Where IsNot Nothing Then LoadRows(_Where)
    End Sub

    ''' <summary>
    ''' 条件にしない値か（Nothing、空文字、-1）
    ''' </summary>
    Friend Shared Function IsAny(ByVal v As Object) As Boolean
        If v Is Nothing Then Return True
        If TypeOf v Is String Then Return CStr(v) = String.Empty
        ' Enum values become their Integer, so an enum member equal to -1 also means any.
        If TypeOf v Is [Enum] Then v = Convert.ToInt32(v)
        ' A value of any numeric type equal to -1 means any, so 0 is a real condition. Other
        ' non-string values, such as a date, always filter.
        If IsNumeric(v) Then Return CDec(v) = -1D
        Return False
    End Function

    ''' <summary>
    ''' 列名・値の組に合う行（Nothing・空文字・-1 の値は条件にしない）
    ''' </summary>
    Protected Function Pick(ByVal ParamArray nameValues() As Object) As List(Of T)
        ' Returns a new list holding the same row instances, so changes to its rows change LIST.
        Return LIST.Where(Function(r) Match(r, nameValues)).ToList
    End Function

    Private Shared Function Match(ByVal r As T, ByVal nameValues() As Object) As Boolean
        For i As Integer = 0 To nameValues.Length - 2 Step 2
            Dim want As Object = nameValues(i + 1)
            If IsAny(want) Then Continue For
            Dim have As Object = r.GetValue(CStr(nameValues(i)))
            ' A String property compares as text. A Nothing String never equals a wanted value,
            ' since empty wanted values were skipped above.
            If TypeOf have Is String OrElse (have Is Nothing AndAlso TypeOf want Is String) Then
                If CStr(have) <> CStr(want) Then Return False
            ElseIf CDec(have) <> CDec(Convert.ToDecimal(want)) Then
                Return False
            End If
        Next
        Return True
    End Function

    ''' <summary>
    ''' 条件に合う最初の行。無ければ Nothing
    ''' </summary>
    Protected Function FindFirst(ByVal ParamArray nameValues() As Object) As T
        ' Takes the first match in LIST order, which is key order after a load, with added rows at
        ' the end.
        Return LIST.FirstOrDefault(Function(r) Match(r, nameValues))
    End Function

    ''' <summary>
    ''' 条件に合う最初の行。無ければ TeacherId が空の新しい行（条件の値を入れる。一覧には入れない）
    ''' </summary>
    Protected Function FindOrEmpty(ByVal ParamArray nameValues() As Object) As T
        Dim r As T = FindFirst(nameValues)
        If r IsNot Nothing Then Return r
        ' The new row is not added to LIST. It goes in only when the caller passes it to SetData.
        r = New T
        ' Every column starts as empty or -1, so any column not named in the condition reads -1.
        r.ClearValues()
        For i As Integer = 0 To nameValues.Length - 2 Step 2
            Dim p = GetType(T).GetProperty(CStr(nameValues(i)))
            ' TeacherId is never filled here, even if given, so an empty TeacherId is how callers
            ' tell a new row from a found one.
            If p IsNot Nothing AndAlso p.Name <> "TeacherId" AndAlso Not IsAny(nameValues(i + 1)) Then
                ' ChangeType converts the argument to the property's type, for example an Integer
                ' 2 into the Integer Gaki.
                p.SetValue(r, Convert.ChangeType(nameValues(i + 1), p.PropertyType), Nothing)
            End If
        Next
        Return r
    End Function

    ''' <summary>
    ''' 行を一覧に入れる。同じキーの行があれば置き換えて ModFlg、無ければ足して AddFlg を立てる。TeacherId が空なら読んだ先生にする。
    ''' </summary>
    Public Overridable Sub SetData(ByVal data As T)
        ' 先生の決まっていない行は、読んだ先生の行にする
        Dim teacher As PropertyInfo = GetType(T).GetProperty("TeacherId")
        ' TeacherId is taken from the load condition only when that condition held a real value. A
        ' list loaded for every teacher leaves it empty.
        If teacher IsNot Nothing AndAlso String.IsNullOrEmpty(CStr(teacher.GetValue(data, Nothing))) AndAlso _Where IsNot Nothing Then
            For i As Integer = 0 To _Where.Length - 2 Step 2
                If CStr(_Where(i)) = "TeacherId" AndAlso Not IsAny(_Where(i + 1)) Then teacher.SetValue(data, CStr(_Where(i + 1)), Nothing)
            Next
        End If
        ' TeacherId must be filled before this search; otherwise a row from FindOrEmpty could
        ' never match a loaded row by key.
        Dim idx As Integer = LIST.FindIndex(Function(r) r Is data OrElse r.SameKey(data))
        If idx < 0 Then
            data.AddFlg = 1
            LIST.Add(data)
        Else
            ' A row added and then replaced keeps AddFlg 1, so it still counts as added.
            If LIST(idx).AddFlg = 1 Then data.AddFlg = 1
            data.ModFlg = 1
            ' The passed instance replaces the stored one, so a reference to the old row no longer
            ' points into LIST.
            LIST(idx) = data
        End If
    End Sub

    ''' <summary>
    ''' 一覧の全行をテーブルへ書き、削除した行を一覧から除く
    ''' </summary>
    Protected Sub SaveAll(ByVal DB As clsDB)
        ' The update methods pass Nothing when their DB argument is omitted.
        If DB Is Nothing Then DB = _DB
        ' All rows are written inside one Open call on the same DB.
        TCDB.Open(DB, Sub()
                          For Each r As T In LIST
                              r.Save(DB)
                          Next
                      End Sub)
        ' Runs only after every Save has returned. Deleted rows leave LIST but stay in any list
        ' Pick handed out earlier.
        LIST.RemoveAll(Function(r) r.DelFlg = 1)
    End Sub

End Class
