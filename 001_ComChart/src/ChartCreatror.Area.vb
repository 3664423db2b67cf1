Imports System.Drawing

Partial Public Class ChartCreatror

#Region "チャート領域"
    ''' <summary>
    ''' チャート（多角形）を描く領域を求める。
    ''' 画像から Padding を除き、上はタイトル0の行、左右は横に置くタイトル（縦書き）の幅、下は下に置くタイトルと
    ''' その下に並ぶ値（系列数の行）の高さを TitleToChartSpace / TitleToDataSpace / DataSpace 込みで空ける。
    ''' タイトルの大きさは CalculateTitleSize の結果を、最低でも GetSampleTitle の大きさを取る。
    ''' 最後に AdjustSize で半径と中心を決める（CheckOverrap がその半径と中心を読む）。
    ''' </summary>
    Private Sub CalculateCharArea(ByVal g As Graphics, ByVal TitleFont As Font, ByVal DataFont As Font)
        ' Count selects the side and bottom layout below and is passed to AdjustSize, so it must
        ' match the number of polygon vertices drawn.
        Dim Count As Integer = Me.TitleList.Count
        ' The sample title size is the minimum space reserved on each side, so a short or empty
        ' title still leaves room.
        Dim Sample As Size = Me.GetTextSize(g, TitleFont, Me.GetSampleTitle(), False)

        '下のタイトルの下に並ぶ値の列（系列数の行、行の間は DataSpace）の高さ
        Dim DataHeight As Integer = 0
        ' The series count is read from title 0 only; for example, three series each 12 px high
        ' with DataSpace 2 give 12+2+12+2+12 = 40.
        If Me.PrintData AndAlso Count > 0 Then
            For DataCount As Integer = 0 To Me.TitleList(0).Datas.Count - 1
                If DataCount > 0 Then
                    DataHeight += Me.DataSpace
                End If
                ' The text for the value 100 is measured as the representative size of one value
                ' row.
                DataHeight += Me.GetTextSize(g, DataFont, Me.GetValueText(100, DataCount), False).Height
            Next
        End If

        '上：タイトル0
        Dim TopSpace As Integer = Sample.Height
        ' The top always reserves at least the sample height, even with no titles.
        If Count > 0 Then
            TopSpace = Math.Max(TopSpace, Me.TitleList(0).Size.Height)
        End If

        '横・下に置くタイトル（CalculateTitleLocation の配置と同じ）
        Dim LeftIndex As Integer = -1
        Dim RightIndex As Integer = -1
        Dim BottomIndex As New List(Of Integer)
        ' For any count other than 3, 4 or 5, both indexes stay -1 and BottomIndex stays empty, so
        ' only the top space is reserved.
        Select Case Count
            Case 5
                RightIndex = 1
                LeftIndex = 4
                BottomIndex.AddRange(New Integer() {2, 3})
            Case 4
                RightIndex = 1
                LeftIndex = 3
                BottomIndex.Add(2)
            Case 3
                ' With three titles, TopDown on title 1 puts titles 1 and 2 at the right and left;
                ' otherwise both go under the chart.
                If Me.TitleList(1).TopDown Then
                    RightIndex = 1
                    LeftIndex = 2
                Else
                    BottomIndex.AddRange(New Integer() {1, 2})
                End If
        End Select

        Dim LeftSpace As Integer = 0
        Dim RightSpace As Integer = 0
        If LeftIndex >= 0 Then
            ' For example, a title 40 wide, a sample 30 wide and TitleToChartSpace 5 reserve 45.
            LeftSpace = Math.Max(Me.TitleList(LeftIndex).Size.Width, Sample.Width) + Me.TitleToChartSpace
        End If
        If RightIndex >= 0 Then
            RightSpace = Math.Max(Me.TitleList(RightIndex).Size.Width, Sample.Width) + Me.TitleToChartSpace
        End If

        Dim BottomSpace As Integer = 0
        If BottomIndex.Count > 0 Then
            BottomSpace = Sample.Height
            For Each Index As Integer In BottomIndex
                BottomSpace = Math.Max(BottomSpace, Me.TitleList(Index).Size.Height)
            Next
            ' The bottom space is the tallest bottom title (never less than the sample) plus the
            ' gap to the chart.
            BottomSpace += Me.TitleToChartSpace

            '値はタイトルの下に系列数だけ並ぶ（BottomTextSlide のときはタイトルの行から上へ積む）
            If DataHeight > 0 AndAlso Not Me.BottomTextSlide Then
                ' The value rows are added only when they sit below the title row; when they slide
                ' upward they need no extra height.
                BottomSpace += Me.TitleToDataSpace + DataHeight
            End If
        End If

        ' The rectangle uses inclusive edges, hence the -1 on the right and bottom; the top also
        ' skips the gap below the title row.
        Me.ChartArea = New CharArea(Me.Padding.Left + LeftSpace, _
                                    Me.Padding.Top + TopSpace + Me.TitleToChartSpace, _
                                    Me.Size.Width - 1 - Me.Padding.Right - RightSpace, _
                                    Me.Size.Height - 1 - Me.Padding.Bottom - BottomSpace)
        ' This must follow the rectangle assignment, because AdjustSize reads Left, Top, Right and
        ' Bottom.
        Me.ChartArea.AdjustSize(Count)
    End Sub
#End Region

    Partial Private Structure CharArea
        ''' <summary>
        ''' 頂点数 intCount の多角形（角度は CreateImage と同じ：5 は 90,18,306,234,162、4 は 90,0,270,180、
        ''' それ以外は 90,330,210）が Left～Right / Top～Bottom に収まる最大の半径と中心を求める。
        ''' 上の頂点は中心の真上にあり、横は左右中央、縦は余りを上下半分ずつにする。
        ''' </summary>
        Public Sub AdjustSize(ByVal intCount As Integer)
            '半径1のときの多角形の幅と高さ、中心から上端（上の頂点）までは常に1
            Dim dblW As Double
            Dim dblH As Double
            Select Case intCount
                Case 5
                    ' The vertices at 18 and 162 degrees sit ±cos18 from the centre, about 1.902
                    ' wide; the lower vertices sit sin54 (about 0.809) below it.
                    dblW = 2 * Math.Cos(18 * Math.PI / 180)
                    dblH = 1 + Math.Sin(54 * Math.PI / 180)
                Case 4
                    dblW = 2
                    dblH = 2
                Case Else
                    ' The lower vertices at 330 and 210 degrees give a width of 2cos30 (about
                    ' 1.732) and sit 0.5 below the centre.
                    dblW = 2 * Math.Cos(30 * Math.PI / 180)
                    dblH = 1.5
            End Select

            Dim intW As Integer = Me.Right - Me.Left
            Dim intH As Integer = Me.Bottom - Me.Top
            ' For example, a 200 x 150 area with five vertices gives min(105.1, 82.9), which is
            ' floored to 82; a negative size is clamped to 0.
            Me.Radius = Math.Max(0, CInt(Math.Floor(Math.Min(intW / dblW, intH / dblH))))
            ' The vertical slack is split evenly: (150 - 82*1.809)/2 = 0.8, which CInt rounds to
            ' 1, so the centre lies at Top + 1 + 82.
            Me.Center = New Point(Me.Left + CInt(intW / 2), Me.Top + CInt((intH - Me.Radius * dblH) / 2) + Me.Radius)
        End Sub
    End Structure

End Class
