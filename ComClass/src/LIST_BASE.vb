Option Strict Off

Namespace ComClass

    ''' <summary>
    ''' パラメータ付きSQLの実行（値は @p0, @p1 … で渡す）。
    ''' </summary>
    Friend Module DBAccess

        ''' <summary>
        ''' SELECT を実行して結果を返す。
        ''' </summary>
        Friend Function Fill(ByVal DB As ComLib.DB.clsDB, ByVal strSql As String, ByVal ParamArray prms() As Object) As DataTable
            ' Fill and Exec both run their statement through Open, so a connection opened here is
            ' closed again afterwards, while a connection the caller already holds is left open.
            Dim dt As DataTable = Nothing
            ' The lambda writes into the local dt, so the table read inside Open is what Fill
            ' returns; values are bound as @p0, @p1 … in the order they are passed.
            Open(DB, Sub() dt = DB.Fill(strSql, ToParams(prms)))
            Return dt
        End Function

        ''' <summary>
        ''' INSERT/UPDATE/DELETE を実行して件数を返す。
        ''' </summary>
        Friend Function Exec(ByVal DB As ComLib.DB.clsDB, ByVal strSql As String, ByVal ParamArray prms() As Object) As Integer
            Dim n As Integer = 0
            ' The count comes from DB.Execute inside Open, so it remains 0 only if the lambda
            ' never assigned it.
            Open(DB, Sub() n = DB.Execute(strSql, ToParams(prms)))
            Return n
        End Function

        ''' <summary>
        ''' 接続されていなければ既定のデータベース（GL.Path.P_CURRENTDB）に接続して work を行い、切る。
        ''' </summary>
        Private Sub Open(ByVal DB As ComLib.DB.clsDB, ByVal work As Action)
            ' The opened flag records whether this call made the connection, so that only that
            ' connection is dropped in Finally, even when work throws.
            Dim opened As Boolean = False
            If Not DB.IsConnected Then
                DB.Connect()
                opened = True
            End If
            Try
                work()
            Finally
                If opened Then DB.DisConnect()
            End Try
        End Sub

        Private Function ToParams(ByVal prms() As Object) As IDictionary(Of String, Object)
            Dim d As New Dictionary(Of String, Object)
            For i As Integer = 0 To prms.Length - 1
                d.Add("@p" & i.ToString, If(prms(i), DBNull.Value))
            Next
            Return d
        End Function

        ''' <summary>
        ''' 行の列名と同じ名前のプロパティへ値を入れる（NULL は既定値のまま）。
        ''' </summary>
        Friend Sub SetRow(ByVal o As Object, ByVal dr As DataRow)
            ' Only columns that match a writable property by name are copied; other columns and
            ' NULL values are skipped, which leaves the object's default value in place.
            For Each dc As DataColumn In dr.Table.Columns
                Dim p As System.Reflection.PropertyInfo = o.GetType.GetProperty(dc.ColumnName)
                If p Is Nothing OrElse Not p.CanWrite OrElse dr(dc) Is DBNull.Value Then Continue For
                ' For Nullable properties the value is converted to the underlying type, so an
                ' Integer? property receives an Integer made from whatever numeric type the column
                ' holds.
                p.SetValue(o, Convert.ChangeType(dr(dc), If(Nullable.GetUnderlyingType(p.PropertyType), p.PropertyType)))
            Next
        End Sub

        ''' <summary>
        ''' 学級の児童だけに絞る条件（JidoId列）。
        ''' </summary>
        Friend Const C_WHERE_CLASS As String = "JidoId IN (SELECT JidoId FROM D_JIDO_CLASS WHERE ClassIdJido = @p0)"

    End Module

    ''' <summary>
    ''' D_*テーブル1つを読み書きする一覧の共通部分。
    ''' LIST に行を持ち、SetData で追加・置換し、Save で全行を書き戻す（DelFlg=1 の行は削除）。
    ''' </summary>
    Public MustInherit Class LIST_BASE(Of T As {Class, New})

        ''' <summary>
        ''' The connection is set by LoadClass and used by Load and Save, so LoadClass must run
        ''' before either of them.
        ''' </summary>
        Protected DB As ComLib.DB.clsDB
        Private ReadOnly _Table As String
        Private ReadOnly _Keys As String()
        ''' <summary>
        ''' These column names are read by SELECT and written by INSERT, and each must also be a
        ''' property name of T, since SetRow and Save reach the values by name.
        ''' </summary>
        Private ReadOnly _Columns As String()

        ''' <summary>行の一覧</summary>
        Public Property LIST As New List(Of T)

        Protected Sub New(ByVal prmTable As String, ByVal prmKeys As String(), ByVal prmColumns As String())
            _Table = prmTable
            _Keys = prmKeys
            _Columns = prmColumns
        End Sub

        ''' <summary>
        ''' テーブルを読み込む。ClassId が空なら全件、そうでなければその学級の児童の分。
        ''' </summary>
        Protected Sub LoadClass(ByVal prmDB As ComLib.DB.clsDB, ByVal prmClassId As String)
            DB = prmDB
            ' When DB is Nothing, nothing is read and LIST keeps its current rows.
            If DB Is Nothing Then Exit Sub
            If String.IsNullOrEmpty(prmClassId) Then
                ' The condition "0 = 0" is always true, so every row of the table is read.
                Load("0 = 0")
            Else
                Load(C_WHERE_CLASS, prmClassId)
            End If
        End Sub

        ''' <summary>
        ''' 条件に合う行を読み込んで LIST を置き換える。
        ''' </summary>
        Protected Sub Load(ByVal strWhere As String, ByVal ParamArray prms() As Object)
            ' LIST is replaced before the query runs, so if Fill throws, the list is left empty
            ' rather than holding old rows.
            LIST = New List(Of T)
            Using dt As DataTable = Fill(DB, "SELECT " & String.Join(", ", _Columns) & " FROM " & _Table & " WHERE " & strWhere, prms)
                For Each dr As DataRow In dt.Rows
                    Dim o As New T
                    SetRow(o, dr)
                    LIST.Add(o)
                Next
            End Using
        End Sub

        ''' <summary>
        ''' キーの値が同じ行
        ''' </summary>
        Protected Function FindByKey(ByVal x As T) As T
            ' The search is linear and the first row with matching keys wins; Nothing is returned
            ' when no row matches.
            For Each o As T In LIST
                If SameKey(o, x) Then Return o
            Next
            Return Nothing
        End Function

        Private Function SameKey(ByVal a As T, ByVal b As T) As Boolean
            For Each k As String In _Keys
                ' Object.Equals compares the boxed values, so the same number held as Integer and
                ' as Long counts as different; with no keys at all, every row matches.
                If Not Object.Equals(CallByName(a, k, CallType.Get), CallByName(b, k, CallType.Get)) Then Return False
            Next
            Return True
        End Function

        ''' <summary>
        ''' キーが同じ行を置き換える（無ければ追加）。
        ''' </summary>
        Public Overridable Sub SetData(ByVal x As T)
            ' When x is already the stored object, nothing is replaced, but the row is still
            ' marked as modified below.
            Dim o As T = FindByKey(x)
            If o Is Nothing Then
                ' Late binding through CObj is needed because T is not constrained to a type that
                ' has AddFlg or ModFlg.
                CObj(x).AddFlg = 1
                LIST.Add(x)
            ElseIf Not Object.ReferenceEquals(o, x) Then
                LIST(LIST.IndexOf(o)) = x
            End If
            CObj(x).ModFlg = 1
        End Sub

        ''' <summary>
        ''' LIST の全行をテーブルへ書き戻す。DelFlg=1 の行は削除して LIST からも除く。
        ''' </summary>
        Protected Sub Save()
            ' With keys JidoId and Gaki this builds "JidoId = @p0 AND Gaki = @p1", which lines up
            ' with the key values passed to the DELETE.
            Dim strKey As String = String.Join(" AND ", _Keys.Select(Function(k, i) k & " = @p" & i.ToString))
            ' INSERT OR REPLACE writes every column, whether the row is new or already exists; the
            ' parameters @p0… follow the order of _Columns.
            Dim strIns As String = "INSERT OR REPLACE INTO " & _Table & " (" & String.Join(", ", _Columns) & ") VALUES (" &
                                   String.Join(", ", _Columns.Select(Function(c, i) "@p" & i.ToString)) & ")"
            ' ToArray takes a copy, so rows can be removed from LIST inside the loop; every row
            ' that is not deleted is written back, whatever its AddFlg or ModFlg.
            For Each o As T In LIST.ToArray
                If CObj(o).DelFlg = 1 Then
                    ' Each Exec opens and closes its own connection unless DB was already
                    ' connected when Save began.
                    Exec(DB, "DELETE FROM " & _Table & " WHERE " & strKey, _Keys.Select(Function(k) CallByName(o, k, CallType.Get)).ToArray)
                    LIST.Remove(o)
                Else
                    Exec(DB, strIns, _Columns.Select(Function(c) CallByName(o, c, CallType.Get)).ToArray)
                    CObj(o).AddFlg = 0
                    CObj(o).ModFlg = 0
                End If
            Next
        End Sub

    End Class

End Namespace
