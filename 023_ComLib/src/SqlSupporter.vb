Imports System.Text
Imports System.Reflection
Imports ComShare.clsUtil


''' <summary>
''' Holds an ordered list of column entries and renders INSERT, UPDATE, DELETE and WHERE text from
''' it. Each entry carries a column name plus separate SQL literals for INSERT and UPDATE. Columns
''' appear in every generated statement in the order they were added.
''' </summary>
Public Class SqlSupporter

    ''' <summary>
    ''' Ordered entries shared by every builder method. Names are not deduplicated, so adding the
    ''' same name twice emits that column twice.
    ''' </summary>
    Private _ColumnInfo As List(Of SupporterItem)

    Public Sub New()
        _ColumnInfo = New List(Of SupporterItem)
    End Sub

    ''' <summary>
    ''' Reflects over the public properties of DAT and skips any for which InArray matches Exclude.
    ''' Each remaining property is added as a 値 column with Setting False, which marks it as taken
    ''' from the object rather than set explicitly.
    ''' </summary>
    Public Sub AddEx(ByVal DAT As Object, ByVal ParamArray Exclude() As String)
        Dim props() As PropertyInfo = DAT.GetType().GetProperties()
        Dim prop As PropertyInfo
        Dim value As Object
        For Each prop In props
            If InArray(prop.Name, Exclude) Then
            Else
                ' The value is read late-bound and turned into SQL text at once, so later changes
                ' to DAT do not reach the stored literals.
                value = DAT.GetType().InvokeMember(prop.Name, BindingFlags.GetProperty, Nothing, DAT, Nothing)
                _ColumnInfo.Add(New SupporterItem(prop.Name, value, Enum種類.値, False))
            End If
        Next
    End Sub

    ''' <summary>
    ''' Same as the reflecting AddEx without exclusions: every public property becomes a column, in
    ''' the order GetProperties returns them.
    ''' </summary>
    Public Sub Add(ByVal DAT As Object)
        Dim props() As PropertyInfo = DAT.GetType().GetProperties()
        Dim prop As PropertyInfo
        Dim value As Object
        For Each prop In props
            value = DAT.GetType().InvokeMember(prop.Name, BindingFlags.GetProperty, Nothing, DAT, Nothing)
            _ColumnInfo.Add(New SupporterItem(prop.Name, value, Enum種類.値, False))
        Next
    End Sub

    ''' <summary>
    ''' Adds one column explicitly with Setting True. With Enum種類.式 the value's ToString text is
    ''' used verbatim; otherwise SupporterItem.GetValue quotes and escapes it.
    ''' </summary>
    Public Sub Add(ByVal prmName As String, ByVal prmValue As Object, Optional ByVal prmType As Enum種類 = Enum種類.値)
        _ColumnInfo.Add(New SupporterItem(prmName, prmValue, prmType, True))
    End Sub

    ''' <summary>
    ''' Like Add, but it also records the update type. Entries marked 挿入のみ are left out of the SET
    ''' list only by UpdateSql(Object, String, String()); every other generator still includes them.
    ''' </summary>
    Public Sub AddEx(ByVal prmName As String, ByVal prmValue As Object, ByVal prmUpdate As Enum挿入更新, Optional ByVal prmType As Enum種類 = Enum種類.値)
        _ColumnInfo.Add(New SupporterItem(prmName, prmValue, prmUpdate, prmType, True))
    End Sub

    ''' <summary>
    ''' Rewrites both literals of every entry whose name equals prmName, not only the first one, and
    ''' sets Setting True. An unmatched name changes nothing and adds no entry.
    ''' </summary>
    Public Sub SetValue(ByVal prmName As String, ByVal prmValue As Object, Optional ByVal prmType As Enum種類 = Enum種類.値)
        For i As Integer = 0 To _ColumnInfo.Count - 1
            If _ColumnInfo(i).ColumnName = prmName Then
                _ColumnInfo(i).UpdateValue = SupporterItem.GetValue(prmValue, prmType)
                _ColumnInfo(i).InsertValue = _ColumnInfo(i).UpdateValue
                _ColumnInfo(i).Setting = True
            End If
        Next
    End Sub

    ''' <summary>
    ''' Changes only UpdateValue, so INSERT output keeps the earlier literal. For example,
    ''' Add("QTY", 1) followed by SetUpdateValue("QTY", "QTY + 1", 式) yields 1 in INSERT and QTY =
    ''' QTY + 1 in UPDATE.
    ''' </summary>
    Public Sub SetUpdateValue(ByVal prmName As String, ByVal prmValue As Object, Optional ByVal prmType As Enum種類 = Enum種類.値)
        For i As Integer = 0 To _ColumnInfo.Count - 1
            If _ColumnInfo(i).ColumnName = prmName Then
                _ColumnInfo(i).UpdateValue = SupporterItem.GetValue(prmValue, prmType)
                _ColumnInfo(i).Setting = True
            End If
        Next
    End Sub

    ''' <summary>
    ''' Changes only InsertValue and, unlike the other setters, leaves Setting as it was.
    ''' </summary>
    Public Sub SetInsertValue(ByVal prmName As String, ByVal prmValue As Object, Optional ByVal prmType As Enum種類 = Enum種類.値)
        For i As Integer = 0 To _ColumnInfo.Count - 1
            If _ColumnInfo(i).ColumnName = prmName Then _ColumnInfo(i).InsertValue = SupporterItem.GetValue(prmValue, prmType)
        Next
    End Sub

    Public Sub Clear()
        _ColumnInfo.Clear()
    End Sub

    ''' <summary>
    ''' Keeps only entries whose names appear in lstCol. The loop runs backwards so that RemoveAt
    ''' does not shift indexes not yet visited. An empty lstCol removes every entry.
    ''' </summary>
    Public Sub RemoveCol(ByVal lstCol As List(Of String))
        For i As Integer = _ColumnInfo.Count - 1 To 0 Step -1
            If Not lstCol.Contains(_ColumnInfo(i).ColumnName) Then _ColumnInfo.RemoveAt(i)
        Next
    End Sub

    Public Function InsertSql(ByVal strTable As String) As String
        Dim strSql As String = MakeInsertSql(strTable)
        Return strSql
    End Function

    ''' <summary>
    ''' INSERT ... SELECT form: strFrom is appended verbatim after a line break, so it must carry
    ''' its own FROM keyword and any further clauses.
    ''' </summary>
    Public Function InsertSql(ByVal strTable As String, ByVal strFrom As String) As String
        Dim strSql As String = MakeInsertSql(strTable, strFrom)
        Return strSql
    End Function

    ''' <summary>
    ''' Columns A and B holding 'x' and null give INSERT INTO T (A,B) VALUES ('x',null). With no
    ''' entries the result is INSERT INTO T () VALUES ().
    ''' </summary>
    Public Function MakeInsertSql(ByVal strTable As String) As String
        Dim sb As New StringBuilder
        With sb
            .Append("INSERT INTO " & strTable & " (")
            For i As Integer = 0 To _ColumnInfo.Count - 1
                If i <> 0 Then .Append(",")
                .Append(_ColumnInfo(i).ColumnName)
            Next
            .Append(") VALUES (")
            For j As Integer = 0 To _ColumnInfo.Count - 1
                If j <> 0 Then .Append(",")
                .Append(_ColumnInfo(j).InsertValue)
            Next
            .Append(")")
        End With
        Return sb.ToString()
    End Function

    Private Function MakeInsertSql(ByVal strTable As String, ByVal strFrom As String) As String
        Dim sb As New StringBuilder
        With sb
            .Append("INSERT INTO " & strTable & " (")
            For i As Integer = 0 To _ColumnInfo.Count - 1
                If i <> 0 Then .Append(",")
                .Append(_ColumnInfo(i).ColumnName)
            Next
            ' The insert literals become the SELECT list, so 式 entries can refer to columns of the
            ' source named in strFrom.
            .Append(") SELECT ")
            For j As Integer = 0 To _ColumnInfo.Count - 1
                If j <> 0 Then .Append(",")
                .Append(_ColumnInfo(j).InsertValue)
            Next
            .Append(vbCrLf & strFrom)
        End With
        Return sb.ToString()
    End Function

    ''' <summary>
    ''' Builds the FROM and WHERE clauses itself. A strWhere whose trimmed text starts with WHERE
    ''' (matched case-sensitively) is appended as is; otherwise the keyword is prefixed.
    ''' </summary>
    Private Function MakeInsertSql(ByVal strTable1 As String, ByVal strTable2 As String, ByVal strWhere As String) As String
        Dim sb As New StringBuilder
        With sb
            .Append("INSERT INTO " & strTable1 & " (")
            For i As Integer = 0 To _ColumnInfo.Count - 1
                If i <> 0 Then .Append(",")
                .Append(_ColumnInfo(i).ColumnName)
            Next
            .Append(") SELECT ")
            For j As Integer = 0 To _ColumnInfo.Count - 1
                If j <> 0 Then .Append(",")
                .Append(_ColumnInfo(j).InsertValue)
            Next
            .Append(" FROM ")
            .Append(strTable2)
            If Not String.IsNullOrEmpty(strWhere) Then
                If strWhere.Trim().StartsWith("WHERE") Then
                    .Append(" " & strWhere)
                Else
                    .Append(" WHERE " & strWhere)
                End If
            End If
        End With
        Return sb.ToString()
    End Function

    ''' <summary>
    ''' Every entry, including 挿入のみ ones, goes into SET using UpdateValue. WHERE is appended only
    ''' when strWhere is non-empty, and here the keyword is always prefixed. An empty strWhere
    ''' produces an UPDATE with no condition.
    ''' </summary>
    Public Function UpdateSql(ByVal strTable As String, ByVal strWhere As String) As String
        Dim sb As New StringBuilder
        With sb
            .Append(" UPDATE " & strTable)
            .Append(" SET ")
            For i As Integer = 0 To _ColumnInfo.Count - 1
                If i <> 0 Then .Append(",")
                .Append(_ColumnInfo(i).ColumnName)
                .Append(" = ")
                .Append(_ColumnInfo(i).UpdateValue)
            Next
        End With
        If Not String.IsNullOrEmpty(strWhere) Then
            With sb
                .Append(" WHERE ")
                .Append(strWhere)
            End With
        End If
        Return sb.ToString()
    End Function

    ''' <summary>
    ''' Makes two passes over the entries. The first collects the indexes of entries not marked
    ''' 挿入のみ, so the last kept entry is known and written without a trailing comma. The second
    ''' writes one "column = value" line per kept entry. Key conditions follow "0 = 0" so that each
    ''' one can start with AND.
    ''' </summary>
    Public Function UpdateSql(ByVal o As Object, ByVal strTable As String, ByVal ParamArray prmKeys() As String) As String
        Dim sb As New StringBuilderEx
        Dim lstIndex As List(Of Integer)
        Dim prop As PropertyInfo
        Dim key As String
        With sb
            .AppendLine("UPDATE {V0}", strTable)
            .AppendLine("SET ")
            lstIndex = New List(Of Integer)
            For i As Integer = 0 To _ColumnInfo.Count - 1
                If _ColumnInfo(i).UpdateType = Enum挿入更新.挿入のみ Then
                Else
                    lstIndex.Add(i)
                End If
            Next
            For j As Integer = 0 To lstIndex.Count - 1
                If j <> lstIndex.Count - 1 Then
                    .AppendLine("    {V0} = {V1},", _ColumnInfo(lstIndex(j)).ColumnName, _ColumnInfo(lstIndex(j)).UpdateValue)
                Else
                    .AppendLine("    {V0} = {V1} ", _ColumnInfo(lstIndex(j)).ColumnName, _ColumnInfo(lstIndex(j)).UpdateValue)
                End If
            Next
            .AppendLine("WHERE")
            .AppendLine("    0 = 0")
            For Each key In prmKeys
                ' A key naming no public property of o is skipped. If no key matches, the
                ' condition is only 0 = 0. The property value is passed as it is, not through
                ' SupporterItem.GetValue.
                prop = o.GetType().GetProperty(key)
                If prop IsNot Nothing Then
                    .AppendLine("AND {V0} = {1}", key, prop.GetValue(o))
                End If
            Next
        End With
        Return sb.ToString()
    End Function

    ''' <summary>
    ''' strWhere may be given with or without a leading WHERE. Trimmed text starting with WHERE is
    ''' appended after a space; otherwise the keyword is added. An empty strWhere leaves no
    ''' condition.
    ''' </summary>
    Public Function DeleteSql(ByVal strTable As String, ByVal strWhere As String) As String
        Dim sb As New StringBuilder
        With sb
            .Append(" DELETE FROM " & strTable)
            If Not String.IsNullOrEmpty(strWhere) Then
                If strWhere.Trim().StartsWith("WHERE") Then
                    .Append(" " & strWhere)
                Else
                    .Append(" WHERE " & strWhere)
                End If
            End If
        End With
        Return sb.ToString()
    End Function

    ''' <summary>
    ''' Shared, so it ignores the column list entirely. The WHERE block is written only when at
    ''' least one key is passed, and then each key naming a property of o adds an AND condition.
    ''' With no keys the statement has no WHERE.
    ''' </summary>
    Public Shared Function DeleteSqlEx(ByVal o As Object, ByVal strTable As String, ByVal ParamArray prmKeys() As String) As String
        Dim sb As New StringBuilderEx
        Dim prop As PropertyInfo
        Dim key As String
        With sb
            .AppendLine("DELETE FROM {V0}", strTable)
            If prmKeys.Length > 0 Then
                .AppendLine("WHERE")
                .AppendLine("    0 = 0")
                For Each key In prmKeys
                    prop = o.GetType().GetProperty(key)
                    If prop IsNot Nothing Then
                        .AppendLine("AND {V0} = {1}", key, prop.GetValue(o))
                    End If
                Next
            End If
        End With
        Return sb.ToString()
    End Function

    ''' <summary>
    ''' Alias form: the alias appears both after DELETE and after the table name, as in DELETE a
    ''' FROM T a WHERE ...
    ''' </summary>
    Public Function DeleteSql(ByVal strAlias As String, ByVal strTable As String, ByVal strWhere As String) As String
        Dim sb As New StringBuilder
        With sb
            .Append(" DELETE " & strAlias & " FROM " & strTable & " " & strAlias)
            If Not String.IsNullOrEmpty(strWhere) Then
                If strWhere.Trim().StartsWith("WHERE") Then
                    .Append(" " & strWhere)
                Else
                    .Append(" WHERE " & strWhere)
                End If
            End If
        End With
        Return sb.ToString()
    End Function

    ''' <summary>
    ''' Joins entries with AND using UpdateValue. A literal of exactly "null", which GetValue
    ''' produces for Nothing or an empty string, becomes IS NULL because "= null" matches nothing in
    ''' SQL. For example, A='x' and B=null give A = 'x' AND B IS NULL. An empty list gives an empty
    ''' string.
    ''' </summary>
    Public Function Where() As String
        Dim sb As New StringBuilder
        With sb
            For i As Integer = 0 To _ColumnInfo.Count - 1
                If i <> 0 Then .Append(" AND ")
                .Append(_ColumnInfo(i).ColumnName)
                If _ColumnInfo(i).UpdateValue = "null" Then
                    .Append(" IS NULL")
                Else
                    .Append(" = ")
                    .Append(_ColumnInfo(i).UpdateValue)
                End If
            Next
        End With
        Return sb.ToString()
    End Function

    Public Function HaveColumn() As Boolean
        If _ColumnInfo.Count > 0 Then
            Return True
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' Compares names in list order and returns at the first match.
    ''' </summary>
    Public Function IsExist(ByVal strName As String) As Boolean
        For i As Integer = 0 To _ColumnInfo.Count - 1
            If _ColumnInfo(i).ColumnName = strName Then Return True
        Next
        Return False
    End Function

    ''' <summary>
    ''' Wraps each item in single quotes and doubles any embedded quotes. ["a", "b'c"] gives " IN
    ''' ('a', 'b''c')", with the leading space kept for appending after a column name. An empty list
    ''' gives " IN ()".
    ''' </summary>
    Public Shared Function MakeIN(ByVal lstData As List(Of String)) As String
        Dim strRet As String = " IN ("
        For i As Integer = 0 To lstData.Count - 1
            If i <> 0 Then strRet &= ", "
            strRet = strRet & "'" & Replace(lstData(i), "'", "''") & "'"
        Next
        strRet &= ")"
        Return strRet
    End Function

    ''' <summary>
    ''' Splits the items into groups of 50, joins the groups with OR and wraps the whole in
    ''' parentheses. With 120 items the result is (C IN (50 items) OR C IN (50 items) OR C IN (20
    ''' items)). An empty list gives (C IN ()).
    ''' </summary>
    Public Shared Function MakeIN(ByVal strColumn As String, ByVal lstData As List(Of String)) As String
        Dim cnt As Integer = 0
        Dim strRet As String = "(" & strColumn & " IN ("
        For i As Integer = 0 To lstData.Count - 1
            If cnt <> 0 Then strRet &= ", "
            strRet = strRet & "'" & Replace(lstData(i), "'", "''") & "'"
            cnt += 1
            ' The check on i stops an empty trailing "IN ()" from being opened when the count is
            ' an exact multiple of 50; 100 items give exactly two groups.
            If cnt = 50 AndAlso i <> lstData.Count - 1 Then
                cnt = 0
                strRet = strRet & ") OR " & strColumn & " IN ("
            End If
        Next
        strRet &= "))"
        Return strRet
    End Function

    ''' <summary>
    ''' Same grouping of 50, but the groups are joined with AND, since a value must be absent from
    ''' every group to be outside the whole list.
    ''' </summary>
    Public Shared Function MakeNOTIN(ByVal strColumn As String, ByVal lstData As List(Of String)) As String
        Dim cnt As Integer = 0
        Dim strRet As String = "(" & strColumn & " NOT IN ("
        For i As Integer = 0 To lstData.Count - 1
            If cnt <> 0 Then strRet &= ", "
            strRet = strRet & "'" & Replace(lstData(i), "'", "''") & "'"
            cnt += 1
            If cnt = 50 AndAlso i <> lstData.Count - 1 Then
                cnt = 0
                strRet = strRet & ") AND " & strColumn & " NOT IN ("
            End If
        Next
        strRet &= "))"
        Return strRet
    End Function

    ''' <summary>
    ''' Numeric variant: each value is written with Decimal.ToString and left unquoted, grouped by
    ''' 50 and joined with OR as in the string version.
    ''' </summary>
    Public Shared Function MakeIN(ByVal strColumn As String, ByVal lstData As List(Of Decimal)) As String
        Dim cnt As Integer = 0
        Dim strRet As String = "(" & strColumn & " IN ("
        For i As Integer = 0 To lstData.Count - 1
            If cnt <> 0 Then strRet &= ", "
            strRet = strRet & lstData(i).ToString()
            cnt += 1
            If cnt = 50 AndAlso i <> lstData.Count - 1 Then
                cnt = 0
                strRet = strRet & ") OR " & strColumn & " IN ("
            End If
        Next
        strRet &= "))"
        Return strRet
    End Function

    ''' <summary>
    ''' Creates t through its parameterless constructor. For each DataTable column whose name
    ''' matches a public property of t, the row value is copied into that property; columns without
    ''' a matching property are ignored. Nothing or DBNull becomes String.Empty for String
    ''' properties and -1 for all others.
    ''' </summary>
    Public Shared Function CreateObject(ByVal t As Type, ByVal dt As DataTable, ByVal dtRow As DataRow) As Object
        Dim obj As Object = Activator.CreateInstance(t)
        Dim prop As PropertyInfo
        For i As Integer = 0 To dt.Columns.Count - 1
            prop = t.GetProperty(dt.Columns(i).ColumnName)
            If prop IsNot Nothing Then
                If dtRow(i) IsNot Nothing AndAlso dtRow(i) IsNot DBNull.Value Then
                    If prop.PropertyType Is GetType(String) Then
                        prop.SetValue(obj, dtRow(i).ToString())
                    Else
                        If String.IsNullOrEmpty(dtRow(i).ToString()) Then
                            ' A non-string target whose source text is empty also receives -1.
                            prop.SetValue(obj, -1)
                        Else
                            ' Decimal, Date and Boolean go through Convert.ChangeType. Any other
                            ' non-string type gets CInt of the value's text, so "42" becomes 42.
                            If prop.PropertyType Is GetType(Decimal) OrElse prop.PropertyType Is GetType(Date) OrElse prop.PropertyType Is GetType(Boolean) Then
                                prop.SetValue(obj, Convert.ChangeType(dtRow(i), prop.PropertyType))
                            Else
                                prop.SetValue(obj, CInt(dtRow(i).ToString()))
                            End If
                        End If
                    End If
                Else
                    If prop.PropertyType Is GetType(String) Then
                        prop.SetValue(obj, String.Empty)
                    Else
                        prop.SetValue(obj, -1)
                    End If
                End If
            End If
        Next
        Return obj
    End Function

    ''' <summary>
    ''' One column entry. The two literals are kept apart so that INSERT and UPDATE can differ.
    ''' Setting is True for entries added or set explicitly and False for those added by reflection.
    ''' </summary>
    Public Class SupporterItem

        Public Property ColumnName As String = String.Empty
        Public Property UpdateValue As String = String.Empty
        Public Property InsertValue As String = String.Empty
        Public Property UpdateType As Enum挿入更新 = Enum挿入更新.挿入更新
        Public Property Setting As Boolean = False

        Public Sub New(ByVal prmName As String, ByVal prmValue As Object, Optional ByVal prmType As Enum種類 = Enum種類.値, Optional ByVal prmSetting As Boolean = True)
            ColumnName = prmName
            UpdateValue = GetValue(prmValue, prmType)
            ' Both literals start out equal; the SetUpdateValue and SetInsertValue setters can
            ' later make them differ.
            InsertValue = UpdateValue
            Setting = prmSetting
        End Sub

        Public Sub New(ByVal prmName As String, ByVal prmValue As Object, ByVal prmUppdate As Enum挿入更新, Optional ByVal prmType As Enum種類 = Enum種類.値, Optional ByVal prmSetting As Boolean = True)
            ColumnName = prmName
            UpdateValue = GetValue(prmValue, prmType)
            InsertValue = UpdateValue
            UpdateType = prmUppdate
            Setting = prmSetting
        End Sub

        ''' <summary>
        ''' Renders a value as SQL text. For 値, strings are quoted with embedded quotes doubled
        ''' ("O'Neil" becomes 'O''Neil'), and an empty string or Nothing becomes null. A Date
        ''' becomes 'yyyy/MM/dd' in invariant culture, dropping the time. Any other value uses
        ''' ToString unquoted, so 3.5 stays 3.5.
        ''' </summary>
        Public Shared Function GetValue(ByVal prmValue As Object, Optional ByVal prmType As Enum種類 = Enum種類.値) As String
            Dim strRet As String = String.Empty
            If prmType = Enum種類.値 Then
                If TypeOf prmValue Is String Then
                    If String.IsNullOrEmpty(prmValue.ToString()) Then
                        strRet = "null"
                    Else
                        strRet = "'" & prmValue.ToString().Replace("'", "''") & "'"
                    End If
                Else
                    If prmValue Is Nothing Then
                        strRet = "null"
                    ElseIf TypeOf prmValue Is Date Then
                        strRet = "'" & DirectCast(prmValue, Date).ToString("yyyy/MM/dd", System.Globalization.CultureInfo.InvariantCulture) & "'"
                    Else
                        strRet = prmValue.ToString()
                    End If
                End If
            Else
                ' For 式 the text is used verbatim; a Nothing value here throws, because ToString
                ' is called on it.
                strRet = prmValue.ToString()
            End If
            Return strRet
        End Function
    End Class

    ''' <summary>
    ''' UpdateSql(Object, String, String()) drops 挿入のみ entries from SET. SupporterItem defaults to
    ''' 挿入更新.
    ''' </summary>
    Public Enum Enum挿入更新 As Integer
        挿入のみ = 0
        挿入更新 = 1
    End Enum

    ''' <summary>
    ''' GetValue quotes and escapes 値 values, and copies 式 values verbatim as SQL expressions.
    ''' </summary>
    Public Enum Enum種類 As Integer
        値 = 0
        式 = 1
    End Enum

End Class
