''' <summary>
''' Reads sections of the current sheet into DataList, and every public function follows one
''' sequence: HyokaHyoteiHeaderInfo.ReadHeader fills a header from this sheet, ReadJido takes that
''' header and returns a row list, and an empty list returns False with nothing added, otherwise
''' True. 評価評定 then walks every column from header.DataCol to header.LastCol, skips columns whose
''' HyokaHyoteiInfo.Read returns False, stamps the sheet name and adds one SidoInfo per row and
''' column with its cell text. The other functions add one SidoInfo per row tagged with their data
''' kind, and only 行動の記録 and 特別活動の記録 pass lstError on.
''' </summary>
Public Class 指導要録読込Excel
    Inherits 読込Excel

    '評価評定
    Public Function 評価評定(ByVal f As System.Windows.Forms.Form, ByVal CL As ComClass.CL, ByVal DataList As System.Collections.Generic.List(Of DataInfo), ByVal lstError As System.Collections.Generic.List(Of Object())) As Boolean

        'ヘッダー読込
        Dim header As New HyokaHyoteiHeaderInfo()
        header.ReadHeader(Me)

        '自動配置データ読込
        Dim lst = Me.ReadJido(f, Me, CL, header)
        If lst.Count = 0 Then Return False

        For Each r In lst
            '評価読込
            For c As Integer = header.DataCol To header.LastCol
                Dim sd As New HyokaHyoteiInfo()
                If sd.Read(Me, c) = False Then Continue For
                sd.SheetName = Me.SheetName

                Call DataList.Add(New SidoInfo(r, header, sd, CType(CellEx(r.Row, c), String), lstError))
            Next
        Next

        Return True
    End Function

    '総合的な学習の時間の記録
    Public Function 総合的な学習の時間の記録(Byval f As System.Windows.Forms.Form, Byval CL As ComClass.CL, Byval DataList As System.Collections.Generic.List(Of DataInfo)) As Boolean
        '指導要録ヘッダー読込
        Dim header As New HyokaHyoteiHeaderInfo()
        header.ReadHeader(Me)

        '自動配置データ読込
        Dim lst = Me.ReadJido(f, Me, CL, header)
        If lst.Count = 0 Then Return False
        For Each r In lst
            Call DataList.Add(New SidoInfo(Me, DataInfo.Enumデータ種別.指導要録_総合的な学習の時間の記録, header, r, Nothing))
        Next

        Return True
    End Function
    '外国語活動の記録
    Public Function 外国語活動の記録(Byval f As System.Windows.Forms.Form, Byval CL As ComClass.CL, Byval DataList As System.Collections.Generic.List(Of DataInfo)) As Boolean
        '指導要録ヘッダー読込
        Dim header As New HyokaHyoteiHeaderInfo()
        header.ReadHeader(Me)

        '自動配置データ読込
        Dim lst = Me.ReadJido(f, Me, CL, header)
        If lst.Count = 0 Then Return False
        For Each r In lst
            Call DataList.Add(New SidoInfo(Me, DataInfo.Enumデータ種別.指導要録_外国語活動の記録, header, r, Nothing))
        Next

        Return True
    End Function
    '道徳
    Public Function 道徳(Byval f As System.Windows.Forms.Form, Byval CL As ComClass.CL, Byval DataList As System.Collections.Generic.List(Of DataInfo)) As Boolean
        '指導要録ヘッダー読込
        Dim header As New HyokaHyoteiHeaderInfo()
        header.ReadHeader(Me)

        '自動配置データ読込
        Dim lst = Me.ReadJido(f, Me, CL, header)
        If lst.Count = 0 Then Return False
        For Each r In lst
            Call DataList.Add(New SidoInfo(Me, DataInfo.Enumデータ種別.指導要録_道徳, header, r, Nothing))
        Next

        Return True
    End Function

    '行動の記録
    Public Function 行動の記録(Byval f As System.Windows.Forms.Form, Byval CL As ComClass.CL, Byval DataList As System.Collections.Generic.List(Of DataInfo), Byval lstError As System.Collections.Generic.List(Of Object())) As Boolean
        '指導要録ヘッダー読込
        Dim header As New HyokaHyoteiHeaderInfo()
        header.ReadHeader(Me)
        '自動配置データ読込
        Dim lst = Me.ReadJido(f, Me, CL, header)
        If lst.Count = 0 Then Return False
        For Each r In lst
            Call DataList.Add(New SidoInfo(Me, DataInfo.Enumデータ種別.指導要録_行動の記録, header, r, lstError))
        Next

        Return True
    End Function

    '総合所見
    Public Function 総合所見(ByVal f As System.Windows.Forms.Form, ByVal CL As ComClass.CL, ByVal DataList As System.Collections.Generic.List(Of DataInfo)) As Boolean
        '指導要録ヘッダー読込
        Dim header As New HyokaHyoteiHeaderInfo()
        header.ReadHeader(Me)

        '自動配置データ読込
        Dim lst = Me.ReadJido(f, Me, CL, header)
        If lst.Count = 0 Then Return False
        For Each r In lst
            Call DataList.Add(New SidoInfo(Me, DataInfo.Enumデータ種別.指導要録_総合所見, header, r, Nothing))
        Next

        Return True
    End Function
    '教科別所見
    Public Function 教科別所見(Byval f As System.Windows.Forms.Form, Byval CL As ComClass.CL, Byval DataList As System.Collections.Generic.List(Of DataInfo)) As Boolean
        '指導要録ヘッダー読込
        Dim header As New HyokaHyoteiHeaderInfo()
        header.ReadHeader(Me)

        '自動配置データ読込
        Dim lst = Me.ReadJido(f, Me, CL, header)
        If lst.Count = 0 Then Return False
        For Each r In lst
            Call DataList.Add(New SidoInfo(Me, DataInfo.Enumデータ種別.指導要録_教科別所見, header, r, Nothing))
        Next

        Return True
    End Function
    '特別活動の記録
    Public Function 特別活動の記録(Byval f As System.Windows.Forms.Form, Byval CL As ComClass.CL, Byval DataList As System.Collections.Generic.List(Of DataInfo), Byval lstError As System.Collections.Generic.List(Of Object())) As Boolean
        '指導要録ヘッダー読込
        Dim header As New HyokaHyoteiHeaderInfo()
        header.ReadHeader(Me)
        '自動配置データ読込
        Dim lst = Me.ReadJido(f, Me, CL, header)
        If lst.Count = 0 Then Return False
        For Each r In lst
            Call DataList.Add(New SidoInfo(Me, DataInfo.Enumデータ種別.指導要録_特別活動の記録, header, r, lstError))
        Next

        Return True
    End Function
End Class
