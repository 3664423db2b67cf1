' Reads report-card data from the current Excel worksheet into a caller-supplied list, with one
' public function per kind of data. Each function first reads a header object from the sheet, then
' gets the student list through ReadJido using that header, and then appends TutiInfo entries to
' DataList. The header must therefore be read before ReadJido is called. Three functions also
' compare the header's format name with the current teacher's format and stop with message 642 on
' a mismatch. Every function returns False when no students are found. DataList and lstError
' belong to the caller and are appended to, never cleared.
Imports System.Windows.Forms
Imports ComDB
Imports ComShare
Imports ComShare.GL.clsGlobal

Public Class 通知表読込Excel
    Inherits 読込Excel

    Public Function 学習のようす(ByVal f As Form, ByVal TCN As ComTeacher.TCN, ByVal CL As ComClass.CL, ByVal DataList As List(Of DataInfo), ByVal lstError As List(Of Object())) As Boolean
        'ヘッダー情報読込み(画面選択とExcelの様式が問題ないか？)
        Dim HeaderInfo = New GakusyuHeaderInfo
        HeaderInfo.ReadHeader(Me)

        ' The format check runs before any student is read, so a mismatch leaves DataList
        ' untouched.
        If HeaderInfo.SyosikiMei <> DBGlobal.G_TC.L_TC_SYOSIKI.FindData(G_TeacherId).SyoshikiMei Then
            MS.clsMsg.ShowMessageEx(f, MS.clsMsg.メッセージID.メッセージ642)
            Return False
        End If

        ' An empty student list returns False, and nothing is added to DataList.
        Dim JidoList = ReadJido(f, Me, CL, HeaderInfo)
        If JidoList.Count = 0 Then Return False

        For Each 児童情報 In JidoList
            ' Both column bounds are inclusive. With DataCol 5, LastCol 7, three students and
            ' every column readable, nine entries are added.
            For 列index = HeaderInfo.DataCol To HeaderInfo.LastCol

                ' パラメータ宣言
                Dim 評価評定Info As New HyokaHyoteiInfo
                ' データ読込み
                If Not 評価評定Info.Read(Me, 列index) Then
                    ' This Continue For targets the inner column loop, so only this column is
                    ' skipped for this student. Read runs again for the same column on each
                    ' student.
                    Continue For
                End If

                ' シート名
                評価評定Info.SheetName = SheetName

                ' The cell at the student's row and the current column holds the value passed to
                ' TutiInfo.
                Dim 通知表 As String = CellEx(児童情報.Row, 列index)

                Dim TutiInfo = New TutiInfo(児童情報, HeaderInfo, 評価評定Info, 通知表, lstError)
                DataList.Add(TutiInfo)
            Next
        Next
        ' True is returned even when every column was skipped and nothing was added.
        Return True
    End Function

    Public Function 生活のようす(ByVal f As Form, ByVal CL As ComClass.CL, ByVal DataList As List(Of DataInfo), ByVal lstError As List(Of Object())) As Boolean

        'ヘッダー情報読込み(画面選択とExcelの様式が問題ないか？)
        Dim HeaderInfo = New SeikatuHeaderInfo
        HeaderInfo.ReadHeader(Me)

        If HeaderInfo.SyosikiMei <> DBGlobal.G_TC.L_TC_SYOSIKI.FindData(G_TeacherId).SyoshikiMei Then
            MS.clsMsg.ShowMessageEx(f, MS.clsMsg.メッセージID.メッセージ642)
            Return False
        End If

        Dim JidoList = ReadJido(f, Me, CL, HeaderInfo)
        If JidoList.Count = 0 Then Return False

        For Each 児童情報 In JidoList
            Dim 学期 As Integer
            ' The last three columns are excluded. With DataCol 4 and LastCol 10, columns 4 to 7
            ' are read.
            For 列index = HeaderInfo.DataCol To HeaderInfo.LastCol - 3
                学期 = CellEx(1, 列index)
                Dim 通知表 As String = CellEx(児童情報.Row, 列index)
                ' Unlike the learning function, no per-column read decides whether a column is
                ' kept, so every column in range yields an entry.
                Dim TutiInfo = New TutiInfo(児童情報, HeaderInfo, SheetName, 学期, 列index, 通知表, lstError)
                DataList.Add(TutiInfo)
            Next
        Next
        Return True
    End Function

    Public Function 総合的な学習の時間の記録(ByVal f As Form, ByVal CL As ComClass.CL, ByVal DataList As List(Of DataInfo)) As Boolean
        Dim Header = New GaikokugoHeaderInfo
        ' Like the other single-entry functions below, this one does no format check.
        Header.ReadHeader(Me)
        Dim JidoList = Me.ReadJido(f, Me, CL, Header)
        If JidoList.Count = 0 Then Return False
        For Each 児童情報 In JidoList
            ' Exactly one entry is added per student. The data kind tells the constructor which
            ' item to read from this sheet, and Nothing is passed as the error list.
            Dim TutiInfo = New TutiInfo(Me, DataInfo.Enumデータ種別.総合的な学習の時間の記録, Header, 児童情報, Nothing)
            DataList.Add(TutiInfo)
        Next
        Return True
    End Function

    Public Function 外国語活動の記録(ByVal f As Form, ByVal CL As ComClass.CL, ByVal DataList As List(Of DataInfo)) As Boolean
        Dim Header = New GaikokugoHeaderInfo
        Header.ReadHeader(Me)
        Dim JidoList = Me.ReadJido(f, Me, CL, Header)
        If JidoList.Count = 0 Then Return False
        For Each 児童情報 In JidoList
            Dim TutiInfo = New TutiInfo(Me, DataInfo.Enumデータ種別.外国語活動の記録, Header, 児童情報, Nothing)
            DataList.Add(TutiInfo)
        Next
        Return True
    End Function

    Public Function 道徳(ByVal f As Form, ByVal CL As ComClass.CL, ByVal DataList As List(Of DataInfo)) As Boolean
        Dim Header = New GaikokugoHeaderInfo
        Header.ReadHeader(Me)
        Dim JidoList = Me.ReadJido(f, Me, CL, Header)
        If JidoList.Count = 0 Then Return False
        For Each 児童情報 In JidoList
            Dim TutiInfo = New TutiInfo(Me, DataInfo.Enumデータ種別.道徳, Header, 児童情報, Nothing)
            DataList.Add(TutiInfo)
        Next
        Return True
    End Function

    Public Function 総合所見(ByVal f As Form, ByVal CL As ComClass.CL, ByVal DataList As List(Of DataInfo)) As Boolean
        Dim Header = New GaikokugoHeaderInfo
        Header.ReadHeader(Me)
        Dim JidoList = Me.ReadJido(f, Me, CL, Header)
        If JidoList.Count = 0 Then Return False
        For Each 児童情報 In JidoList
            Dim TutiInfo = New TutiInfo(Me, DataInfo.Enumデータ種別.総合所見, Header, 児童情報, Nothing)
            DataList.Add(TutiInfo)
        Next
        Return True
    End Function

    Public Function 教科別所見(ByVal f As Form, ByVal CL As ComClass.CL, ByVal DataList As List(Of DataInfo)) As Boolean
        Dim Header = New TokugakuHeaderInfo
        Header.ReadHeader(Me)
        ' This is the only function with a paired column layout, and it also checks the format
        ' name.
        If Header.SyosikiMei <> DBGlobal.G_TC.L_TC_SYOSIKI.FindData(G_TeacherId).SyoshikiMei Then
            MS.clsMsg.ShowMessageEx(f, MS.clsMsg.メッセージID.メッセージ642)
            Return False
        End If
        Dim JidoList = Me.ReadJido(f, Me, CL, Header)
        If JidoList.Count = 0 Then Return False
        For Each 児童情報 In JidoList
            ' Step 2 visits every other column. With DataCol 3 and LastCol 8, the constructor gets
            ' columns 3, 5 and 7.
            For ColumnIndex = Header.DataCol To Header.LastCol Step 2
                Dim TutiInfo = New TutiInfo(Me, 児童情報, Header, ColumnIndex)
                DataList.Add(TutiInfo)
            Next
        Next
        Return True
    End Function

    Public Function 交流学級担任からの所見(ByVal f As Form, ByVal CL As ComClass.CL, ByVal DataList As List(Of DataInfo)) As Boolean
        Dim Header = New GaikokugoHeaderInfo
        Header.ReadHeader(Me)
        Dim JidoList = Me.ReadJido(f, Me, CL, Header)
        If JidoList.Count = 0 Then Return False
        For Each 児童情報 In JidoList
            ' Uses the same header type and single-entry pattern as the functions above.
            Dim TutiInfo = New TutiInfo(Me, DataInfo.Enumデータ種別.交流学級担任からの所見, Header, 児童情報, Nothing)
            DataList.Add(TutiInfo)
        Next
        Return True
    End Function

    Public Function 予備項目小(ByVal f As Form, ByVal CL As ComClass.CL, ByVal DataList As List(Of DataInfo), ByVal lstError As List(Of Object())) As Boolean
        Dim Header = New GaikokugoHeaderInfo
        Header.ReadHeader(Me)
        Dim JidoList = Me.ReadJido(f, Me, CL, Header)
        If JidoList.Count = 0 Then Return False
        For Each 児童情報 In JidoList
            ' The caller's lstError is passed here, where several other kinds pass Nothing.
            Dim TutiInfo = New TutiInfo(Me, DataInfo.Enumデータ種別.予備項目小, Header, 児童情報, lstError)
            DataList.Add(TutiInfo)
        Next
        Return True
    End Function

    Public Function 予備項目記(ByVal f As Form, ByVal CL As ComClass.CL, ByVal DataList As List(Of DataInfo), ByVal lstError As List(Of Object())) As Boolean
        Dim Header = New GaikokugoHeaderInfo
        Header.ReadHeader(Me)
        Dim JidoList = Me.ReadJido(f, Me, CL, Header)
        If JidoList.Count = 0 Then Return False
        For Each 児童情報 In JidoList
            ' The caller's lstError is passed through, as in the function above.
            Dim TutiInfo = New TutiInfo(Me, DataInfo.Enumデータ種別.予備項目記, Header, 児童情報, lstError)
            DataList.Add(TutiInfo)
        Next
        Return True
    End Function

    Public Function 学習所見(ByVal f As Form, ByVal CL As ComClass.CL, ByVal DataList As List(Of DataInfo)) As Boolean
        Dim Header = New GaikokugoHeaderInfo
        Header.ReadHeader(Me)
        Dim JidoList = Me.ReadJido(f, Me, CL, Header)
        If JidoList.Count = 0 Then Return False
        For Each 児童情報 In JidoList
            ' Nothing is passed for the error list, as in the other functions that take no
            ' lstError parameter.
            Dim TutiInfo = New TutiInfo(Me, DataInfo.Enumデータ種別.学習所見, Header, 児童情報, Nothing)
            DataList.Add(TutiInfo)
        Next
        Return True
    End Function

    Public Function 特別活動の記録(ByVal f As Form, ByVal CL As ComClass.CL, ByVal DataList As List(Of DataInfo), ByVal lstError As List(Of Object())) As Boolean
        Dim Header = New GaikokugoHeaderInfo
        Header.ReadHeader(Me)
        Dim JidoList = Me.ReadJido(f, Me, CL, Header)
        If JidoList.Count = 0 Then Return False
        For Each 児童情報 In JidoList
            ' The caller's lstError is passed through. One entry per student is added, with no
            ' format check.
            Dim TutiInfo = New TutiInfo(Me, DataInfo.Enumデータ種別.特別活動の記録, Header, 児童情報, lstError)
            DataList.Add(TutiInfo)
        Next
        Return True
    End Function

End Class
