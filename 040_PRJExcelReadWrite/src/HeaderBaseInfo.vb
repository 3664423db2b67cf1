' Builds, checks and parses the comma-separated header that each sheet keeps in cell (1,1). By
' position, the fields are: 0 the year G_Nendo, 1 a data kind code from the constants below, 2 the
' total field count, then 3 Nen, 4 Kumi, 5 ClassKbn, 6 Gaki, 7 DataCol, 8 JidoRow, 9 LastRow and
' 10 LastCol, with caller values from 11 on. GetHeaderInfo and GetHeaderInfoEx produce this list
' for writing. CheckDataHeader and CheckGaki validate a sheet against the current year, the
' expected code and the class in CL.D_CL_INFO, and on a mismatch they show a message and return
' False. ReadHeader loads fields 3 to 10 into the properties and returns the extras, and the
' shared readers act on whichever sheet xls has selected.
Imports System.Windows.Forms
Imports ComClass
Imports ComControl
Imports ComShare
Imports ComShare.GL
Imports ComShare.MS

Public Class HeaderBaseInfo

    ''' <summary>
    ''' Each code goes in field 1 and must equal the strDataId given to CheckDataHeader;
    ''' GetSheetInfo returns these codes per sheet.
    ''' </summary>
    Public Const データ区分_得点入力 As String = "D01"
    Public Const データ区分_補助簿 As String = "D02"
    Public Const データ区分_通知表_学習のようす As String = "T01"
    Public Const データ区分_通知表_生活のようす As String = "T02"
    Public Const データ区分_通知表_特別活動の記録 As String = "T03"
    Public Const データ区分_出欠の記録月別 As String = "T04"
    Public Const データ区分_出欠の記録学期別 As String = "T05"
    Public Const データ区分_通知表_総合的な学習の時間の記録 As String = "T06"
    Public Const データ区分_通知表_外国語活動の記録 As String = "T07"
    Public Const データ区分_通知表_道徳 As String = "T08"
    Public Const データ区分_通知表_総合所見 As String = "T09"
    Public Const データ区分_通知表_教科別所見 As String = "T10"
    Public Const データ区分_通知表_交流学級担任からの所見 As String = "T11"
    Public Const データ区分_通知表_予備項目小 As String = "T12"
    Public Const データ区分_通知表_予備項目記 As String = "T13"
    Public Const データ区分_通知表_学習所見 As String = "T14"
    Public Const データ区分_指導要録_評価評定 As String = "S01"
    Public Const データ区分_指導要録_総合的な学習の時間の記録 As String = "S02"                       'H23以降
    Public Const データ区分_指導要録_外国語活動の記録 As String = "S03"                               'H23以降
    Public Const データ区分_指導要録_道徳 As String = "S04"                                           'H23以降
    Public Const データ区分_指導要録_行動の記録 As String = "S05"                                     'H23以降
    Public Const データ区分_指導要録_総合所見 As String = "S06"                                       'H23以降
    Public Const データ区分_指導要録_教科別所見 As String = "S07"                                     'H23以降
    Public Const データ区分_指導要録_特別活動の記録 As String = "S08"                                 'H23以降
    Public Const データ区分_校務通知表_評価評定 As String = "K01"                                     'H23以降
    Public Const データ区分_校務指導要録_評価評定 As String = "K02"                                   'H23以降

    Public Property DataId As String
    Public Property Nen As Integer
    Public Property Kumi As String
    Public Property ClassKbn As Integer
    Public Property Gaki As Integer
    ''' <summary>
    ''' Fields 7 to 10; both constructors leave them at 0 until the caller sets them or ReadHeader
    ''' fills them.
    ''' </summary>
    Public Property DataCol As Integer
    Public Property JidoRow As Integer
    Public Property LastRow As Integer
    Public Property LastCol As Integer


    ''' <summary>
    ''' Takes Nen, Kumi and ClassKbn from CL.D_CL_INFO, so a header written from this object matches
    ''' what CheckDataHeader later compares for the same class.
    ''' </summary>
    Public Sub New(ByVal prmDataId As String, CL As CL, prmGaki As Integer)
        DataId = prmDataId
        Nen = CL.D_CL_INFO.Nen
        Kumi = CL.D_CL_INFO.Kumi
        ClassKbn = CL.D_CL_INFO.ClassKbn
        Gaki = prmGaki
    End Sub

    ''' <summary>
    ''' For objects whose properties are to be filled by ReadHeader.
    ''' </summary>
    Public Sub New()
    End Sub

    ''' <summary>
    ''' ヘッダー部に設定する値を取得するメソッド
    ''' </summary>
    ''' <param name="p"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Overridable Function GetHeaderInfo(ParamArray p() As Object) As List(Of String)

        Dim list As List(Of String) = New List(Of String)

        '年度
        list.Add(G_Nendo.ToString)
        'データ種別
        list.Add(Me.DataId)
        '罫線引く
        list.Add("0")
        '年
        list.Add(Me.Nen.ToString)
        '組
        list.Add(Me.Kumi)
        '区分
        list.Add(Me.ClassKbn.ToString)
        '学期
        list.Add(Me.Gaki.ToString)
        'データ列番号
        list.Add(Me.DataCol.ToString)
        '自動計算行
        list.Add(Me.JidoRow.ToString)
        '最終行
        list.Add(Me.LastRow.ToString)
        '最終列
        list.Add(Me.LastCol.ToString)


        For i As Integer = 0 To p.Length - 1
            list.Add(p(i).ToString)
        Next

        ' Field 2 is overwritten with the final count: 11 fixed fields plus 2 extras give "13".
        ' CheckDataHeader compares this with the split length, so an extra value containing a
        ' comma makes the sheet fail that check.
        list(2) = list.Count.ToString

        Return list

    End Function

    ''' <summary>
    ''' ヘッダー部に設定する値を取得するメソッド
    ''' </summary>
    ''' <param name="p"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Overridable Function GetHeaderInfoEx(ByVal p() As Object) As List(Of String)

        Dim list As List(Of String) = New List(Of String)

        '年度
        list.Add(G_Nendo.ToString)
        'データ種別
        list.Add(Me.DataId)
        '罫線引く
        list.Add("0")
        '年
        list.Add(Me.Nen.ToString)
        '組
        list.Add(Me.Kumi)
        '区分
        list.Add(Me.ClassKbn.ToString)
        '学期
        list.Add(Me.Gaki.ToString)
        'データ列番号
        list.Add(Me.DataCol.ToString)
        '自動計算行
        list.Add(Me.JidoRow.ToString)
        '最終行
        list.Add(Me.LastRow.ToString)
        '最終列
        list.Add(Me.LastCol.ToString)


        For i As Integer = 0 To p.Length - 1
            list.Add(p(i).ToString)
        Next

        list(2) = list.Count.ToString

        Return list

    End Function

    ''' <summary>
    ''' Checks run in this order: length, year, field count, data kind, then class, stopping at the
    ''' first mismatch with its own message. strDataName fills the read-error message, and prmGaki
    ''' is not used here because the term is checked by CheckGaki.
    ''' </summary>
    Public Overloads Shared Function CheckDataHeader(frm As Form, xls As ComExcelEx, CL As CL, prmGaki As Integer, strDataId As String, strDataName As String) As Boolean

        Dim iNen As Integer
        Dim iHeaderCount As Integer
        Dim iClassKbn As Integer
        Dim strKumi As String

        'EXCELのセルを取得
        'データ区分
        Dim list() As String = xls.CellEx(1, 1).ToString.Split(","c)
        If list.Length < 2 Then
            MS.clsMsg.ShowMessageEx(frm, MS.clsMsg.メッセージID.e638読み込みが行えません, strDataName)
            Return False
        End If
        '年度
        If list(0) <> G_Nendo.ToString Then
            MS.clsMsg.ShowMessageEx(frm, MS.clsMsg.メッセージID.e653年度が一致しない, G_Nendo.ToString)
            Return False
        End If
        'ヘッダー数
        iHeaderCount = Integer.Parse(list(2))
        If list.Length <> iHeaderCount Then
            MS.clsMsg.ShowMessageEx(frm, MS.clsMsg.メッセージID.e638読み込みが行えません, strDataName)
            Return False
        End If
        '行っているデータ区分が間違っていないか調べる
        If list(1) <> strDataId Then
            MS.clsMsg.ShowMessageEx(frm, MS.clsMsg.メッセージID.e638読み込みが行えません, strDataName)
            Return False
        End If

        iNen = Integer.Parse(list(3))
        strKumi = list(4)
        iClassKbn = Integer.Parse(list(5))

        ' Nen and ClassKbn are compared as integers but Kumi as text, so "1" and "01" count as
        ' different only for Kumi.
        If iNen <> CL.D_CL_INFO.Nen OrElse
            strKumi <> CL.D_CL_INFO.Kumi OrElse
            iClassKbn <> CL.D_CL_INFO.ClassKbn Then
            MS.clsMsg.ShowMessageEx(frm, MS.clsMsg.メッセージID.e639読み込みが行えません)
            Return False
        End If

        xls = Nothing

        Return True

    End Function

    ''' <summary>
    ''' Reads field 6 of the selected sheet's header and compares it with prmGaki; it does not check
    ''' the field count itself.
    ''' </summary>
    Public Overloads Shared Function CheckGaki(frm As Form, xls As ComExcelEx, prmGaki As Integer) As Boolean

        Dim iGaki As Integer
        Dim list() As String = xls.CellEx(1, 1).ToString.Split(","c)

        iGaki = Integer.Parse(list(6))
        If iGaki <> prmGaki Then
            MS.clsMsg.ShowMessageEx(frm, MS.clsMsg.メッセージID.e643違う学期が選択されています)
            Return False
        End If

        Return True


    End Function


    ''' <summary>
    ''' Fields 0 to 2 (year, kind code, count) are not stored here, so DataId keeps whatever it
    ''' already held.
    ''' </summary>
    Public Function ReadHeader(xls As ComExcelEx) As List(Of String)

        Dim list As List(Of String)
        'EXCELのセルを取得
        'ヘッダー行取得
        Dim ary() As String = xls.CellEx(1, 1).ToString.Split(","c)

        '年
        Me.Nen = Integer.Parse(ary(3))
        '組
        Me.Kumi = ary(4)
        '区分
        Me.ClassKbn = Integer.Parse(ary(5))
        '学期
        Me.Gaki = Integer.Parse(ary(6))
        'データ列番号
        Me.DataCol = Integer.Parse(ary(7))
        '自動計算行
        Me.JidoRow = Integer.Parse(ary(8))
        '最終行
        Me.LastRow = Integer.Parse(ary(9))
        '最終列
        Me.LastCol = Integer.Parse(ary(10))

        list = New List(Of String)
        ' The extras start at index 11, so a header of exactly 11 fields returns an empty list.
        For i As Integer = 11 To ary.Length - 1
            list.Add(ary(i))
        Next

        Return list

    End Function

    ''' <summary>
    ''' シートの情報を取得する
    ''' </summary>
    ''' <param name="xls"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function GetSheetInfo(xls As ComExcelEx) As Dictionary(Of Integer, String)

        Dim cp As Dictionary(Of Integer, String) = New Dictionary(Of Integer, String)

        For i As Integer = 0 To xls.SheetCount - 1
            xls.SheetNo = i

            Dim lists() As String = xls.CellEx(1, 1).ToString.Split(","c)
            ' The key is the zero-based sheet index and the value is header field 1, the data kind
            ' code.
            cp.Add(i, lists(1))
        Next

        Return cp

    End Function


End Class
