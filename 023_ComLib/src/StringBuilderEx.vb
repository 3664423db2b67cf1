Imports System.Collections.Generic
Imports System.Text
Imports System.Text.RegularExpressions

Public Class StringBuilderEx

    ''' <summary>
    ''' Holds every line appended so far; each Append method adds a trailing line break, and
    ''' ToString returns the whole text.
    ''' </summary>
    Private strSql As StringBuilder

    Public Sub New()
        Me.strSql = New StringBuilder()

    End Sub

    ''' <summary>
    ''' 1行追加
    ''' </summary>
    Public Sub AppendLine(ByVal strText As String)
        Me.strSql.AppendLine(strText)
    End Sub

    ''' <summary>
    ''' 1行追加
    ''' </summary>
    Public Sub AppendLine(ByVal strText As String, ByVal ParamArray prmData() As Object)
        ' Placeholders are expanded by Format before the line is added, so strings arrive quoted
        ' and Nothing arrives as NULL.
        strText = Format(strText, prmData)
        Me.strSql.AppendLine(strText)
    End Sub


    Public Overrides Function ToString() As String
        Return Me.strSql.ToString()
    End Function

    Public Sub Clear()
        Me.strSql.Clear()
    End Sub

    ''' <summary>
    ''' Builds a lookup of replacement texts per argument index, then swaps every placeholder in one
    ''' regex pass, so braces inside substituted values are never expanded again. Placeholders with
    ''' no matching entry, such as {5} with two arguments, stay as written.
    ''' </summary>
    Public Shared Function Format(ByVal strFormat As String, ByVal ParamArray prmData() As Object) As String
        Dim dicValue As New Dictionary(Of String, String)
        For intI As Integer = 0 To prmData.Length - 1
            If prmData(intI) Is Nothing Then
                dicValue("{" & intI.ToString & "}") = "NULL"
                dicValue("{V" & intI.ToString & "}") = "NULL"
            ElseIf TypeOf prmData(intI) Is String Then
                dicValue("{" & intI.ToString & "}") = "'" & prmData(intI).ToString.Replace("'", "''") & "'"
                dicValue("{V" & intI.ToString & "}") = prmData(intI).ToString
            Else
                dicValue("{" & intI.ToString & "}") = prmData(intI).ToString
                dicValue("{V" & intI.ToString & "}") = prmData(intI).ToString
                ' Only non-string, non-null values get {Nn} or {Dn}, and only one of them per
                ' index; if both appear, {Dn} is left untouched. CDec throws for values that are
                ' not numeric.
                If strFormat.IndexOf("{N" & intI.ToString & "}") <> -1 Then
                    dicValue("{N" & intI.ToString & "}") = CDec(prmData(intI)).ToString("#,0.############################")

                ElseIf strFormat.IndexOf("{D" & intI.ToString & "}") <> -1 Then
                    ' 1234.5 becomes "1,234.5" right-aligned to ten characters.
                    dicValue("{D" & intI.ToString & "}") = CDec(prmData(intI)).ToString("#,0.############################").PadLeft(10, " "c)
                End If
            End If
        Next
        Return Regex.Replace(strFormat, "\{[VND]?\d+\}", Function(m As Match) If(dicValue.ContainsKey(m.Value), dicValue(m.Value), m.Value))
    End Function

    ''' <summary>
    ''' 1行追加
    ''' </summary>
    Public Sub Append(ByVal strText As String, ByVal ParamArray prmData() As Object)
        ' Despite its name, this also ends the text with a line break.
        strText = Format(strText, prmData)
        Me.strSql.AppendLine(strText)
    End Sub

    Public Sub AppendLike(ByVal strText As String, ByVal strValue As String, ByVal ParamArray prmData() As Object)

        For intI As Integer = 0 To prmData.Length - 1
            ' The same search text is used for every column; backslash, percent and underscore are
            ' escaped so they match literally under the ESCAPE '\' clause.
            strText = strText.Replace("{" & intI.ToString & "}", prmData(intI).ToString & " LIKE '%" & strValue.Replace("'", "''").Replace("\", "\\").Replace("%", "\%").Replace("_", "\_") & "%' COLLATE Japanese_CI_AS ESCAPE '\'")
        Next

        Me.strSql.AppendLine(strText)

    End Sub

    Public Sub AppendBin(ByVal strText As String, ByVal ParamArray prmData() As String)

        For intI As Integer = 0 To prmData.Length - 1
            ' Each value is converted to katakana and then to narrow width before quoting, so it
            ' is compared binary-wise in that normalized form.
            strText = strText.Replace("{" & intI.ToString & "}", "'" & StrConv(StrConv(prmData(intI), VbStrConv.Katakana), VbStrConv.Narrow).Replace("'", "''") & "' COLLATE Japanese_BIN")
        Next

        ' With no values nothing is appended, even the surrounding text.
        If prmData.Length > 0 Then
            Me.strSql.AppendLine(strText)
        End If

    End Sub

    Public Sub AppendIn(ByVal prmColumn As String, ByVal ParamArray prmData() As Object)

        ' A separate builder is used because each Append ends a line, so the list spans several
        ' lines before being added as one block.
        Dim stb As New StringBuilderEx

        With stb
            ' The column name goes in raw through {V0}, while items use {0} and so are quoted or
            ' written as NULL.
            .Append("{V0} IN (", prmColumn)
            For intI As Integer = 0 To prmData.Length - 1
                If intI <> 0 Then
                    .Append(",")
                End If
                .Append("{0}", prmData(intI))
            Next
            .Append(")")
        End With

        Me.strSql.AppendLine(stb.ToString)

    End Sub

    Public Sub AppendNotIn(ByVal prmColumn As String, ByVal ParamArray prmData() As Object)

        Dim stb As New StringBuilderEx

        With stb
            .Append("{V0} NOT IN (", prmColumn)
            For intI As Integer = 0 To prmData.Length - 1
                If intI <> 0 Then
                    .Append(",")
                End If
                .Append("{0}", prmData(intI))
            Next
            .Append(")")
        End With

        Me.strSql.AppendLine(stb.ToString)

    End Sub

End Class
