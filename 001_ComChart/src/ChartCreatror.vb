' Renders a radar chart with three, four or five axes into a Bitmap, then places each axis title
' and each series' value labels around it, and can copy the same layout onto ActiveReports Label
' controls. Callers first call SetTitle to define the axes, then SetDatas once per series.
' CreateImage then measures the titles, sizes and shrinks the chart area, computes the axis end
' points, positions the titles, measures and stacks the value labels, and finally draws. The
' computed positions stay in TitleList and its DataInfo items, which SetReportLabel reads, so
' SetReportLabel only gives meaningful output after CreateImage. Overridable hooks let a subclass
' change the value text, line style and width, label font, title orientation, and whether values
' are printed at all.
Imports System.Drawing
Imports System.Drawing.Drawing2D
Imports System.Drawing.Text
Imports System.Windows.Forms

Partial Public Class ChartCreatror

    Public Property BackColor As Color = Color.White
    Public Property Padding As Padding = New Padding(2)
    Public Property Size As Size = New Size(200, 200)

    Public Property FontName As String = "ＭＳ ゴシック"
    Public Property TitleFontSize As Single = 9.75
    Public Property TitleColor As Color = Color.Navy
    Public Property DataColor As Color = Color.Empty
    Public Property ScaleColor As Color = Color.FromArgb(63, 63, 63)
    Public Property LineWidth As Integer = 1
    ''' <summary>
    ''' Half-length in pixels of each scale tick; DrawScale draws every tick from +MemoriSize to
    ''' -MemoriSize across its axis, so a tick is twice this long.
    ''' </summary>
    Public Property MemoriSize As Integer = 4
    Public Property DataFontSize As Single = 9
    ''' <summary>
    ''' Pixels added between horizontally laid characters; LineSpace does the same between
    ''' vertically stacked ones. GetTextSize and DrawString both use them, so measured boxes match
    ''' drawn text.
    ''' </summary>
    Public Property CharSpace As Integer = 2
    Public Property LineSpace As Integer = 1
    Public Property TitleToChartSpace As Integer = 4
    Public Property TitleToDataSpace As Integer = 4
    Public Property DataSpace As Integer = 2
    ''' <summary>
    ''' When true, value labels for the side and bottom titles go beside their title instead of
    ''' below it; see CalculateTitleLocation and CalculateDataSize.
    ''' </summary>
    Public Property BottomTextSlide As Boolean = False

    Public Property ReportMode As Boolean = False
    Public Property DpiX As Integer = 200
    Public Property DpiY As Integer = 200
    ''' <summary>
    ''' Takes a picture size in inches and turns on report mode. DpiX and DpiY are read here when
    ''' the value is set, so set them first. Example at 200 dpi: 2 x 1.5 gives a 400 x 300 bitmap,
    ''' LineWidth 2, title spaces 8, DataSpace 4 and ticks of half-length 8. Each result is a Double
    ''' rounded to an Integer, so 150 dpi gives LineWidth CInt(1.5) = 2.
    ''' </summary>
    Public WriteOnly Property ReportPictureSize As SizeF
        Set(value As SizeF)
            Me.Size = New Size(value.Width * Me.DpiX, value.Height * Me.DpiY)
            Me.ReportMode = True
            Me.LineWidth = Me.DpiX / 100
            Me.TitleToChartSpace = 4 * Me.DpiX / 100
            Me.TitleToDataSpace = 4 * Me.DpiX / 100
            Me.DataSpace = 2 * Me.DpiX / 100
            Me.MemoriSize = 4 * Me.DpiX / 100
        End Set
    End Property

    ''' <summary>
    ''' When true, DrawTitle writes each title's 1-based index in front of it, and
    ''' CalculateTitleSize enlarges the title box to leave room for that index.
    ''' </summary>
    Public Property PreviewChart As Boolean = False

    ''' <summary>
    ''' One entry per axis, in drawing order. Each entry's Datas holds one DataInfo per series, in
    ''' the order SetDatas was called.
    ''' </summary>
    Private TitleList As New List(Of TitleInfo)
    ''' <summary>
    ''' One colour per series; index n matches Datas(n) of every title.
    ''' </summary>
    Private LineColors As New List(Of Color)
    Private ChartArea As New CharArea
    ''' <summary>
    ''' Outer end point of each axis at full radius, in 1x image coordinates; DrawScale scales it by
    ''' Factor.
    ''' </summary>
    Private Vertex As Point() = Nothing
    Private MaxDataName As String = ""
    ''' <summary>
    ''' When true, CreateImage draws the scale and polygons straight onto the result at factor 1, as
    ''' in report mode.
    ''' </summary>
    Private DirectDraw As Boolean = False

#Region "チャート作成"
    ''' <summary>
    ''' Replaces all axes and also drops every series and colour, so series must be added again
    ''' after this call.
    ''' </summary>
    Public Sub SetTitle(ByVal Titles As String())
        Me.TitleList.Clear()
        Me.LineColors.Clear()
        MaxDataName = ""
        For ZenkouCount As Integer = 0 To Titles.Length - 1
            Dim TitleInfo As New TitleInfo
            TitleInfo.TitleText = Titles(ZenkouCount)
            TitleInfo.Datas = New List(Of DataInfo)
            Me.TitleList.Add(TitleInfo)
        Next
    End Sub

    ''' <summary>
    ''' Adds one series. Datas is read by title index, so it needs at least one element per title;
    ''' extra elements are ignored. The series index is the number of earlier calls since SetTitle.
    ''' </summary>
    Public Sub SetDatas(ByVal Datas As Integer(), ByVal LineColor As Color)
        For ZenkouCount As Integer = 0 To Me.TitleList.Count - 1
            Dim DataInfo As New DataInfo
            DataInfo.Value = Datas(ZenkouCount)
            Me.TitleList(ZenkouCount).Datas.Add(DataInfo)
        Next
        Me.LineColors.Add(LineColor)
    End Sub

    Public Sub SetDatas(ByVal DataName As String, ByVal Datas As Integer(), ByVal LineColor As Color, LineStyle As DashStyle)
    End Sub

    ''' <summary>
    ''' Builds a new bitmap each call; the caller owns and must dispose it. In report mode the image
    ''' holds only the scale and polygons, because DrawTitle and DrawData return early.
    ''' </summary>
    Public Overridable Function CreateImage() As Image
        Dim bmp As New Bitmap(Me.Size.Width, Me.Size.Height)
        If Me.ReportMode Then
            ' Setting the resolution gives the bitmap a physical size of Size divided by dpi, and
            ' MeasureCharacter reads g.DpiY from this to turn point sizes into pixels.
            bmp.SetResolution(Me.DpiX, Me.DpiY)
        End If

        Dim grp As Graphics = Graphics.FromImage(bmp)
        Using BackBrush As New SolidBrush(Me.BackColor)
            grp.FillRectangle(BackBrush, New Rectangle(0, 0, Me.Size.Width, Me.Size.Height))
        End Using

        Dim TitleFont As New Font(Me.FontName, Me.TitleFontSize)
        Dim DataFont As New Font(Me.FontName, Me.DataFontSize)

        ' These steps must keep this order because each reads fields the one before it sets.
        ' CheckOverrap needs ChartArea, CalculateVertex needs the final radius and center,
        ' CalculateTitleLocation needs Vertex and title sizes, and CalculateDataSize needs each
        ' title's DataPos and Right flag.
        CalculateTitleSize(grp, TitleFont)
        CalculateCharArea(grp, TitleFont, DataFont)
        CheckOverrap(grp, TitleFont, DataFont)
        Dim Angle As Double()
        ' Angles are in degrees, counterclockwise from the positive x axis, and RotatePoint flips
        ' y so 90 is straight up. Five axes run clockwise in 72-degree steps from the top; four
        ' are top, right, bottom and left; any other count gets top, lower right and lower left.
        Select Case Me.TitleList.Count
            Case 5
                Angle = New Double() {90, 18, 306, 234, 162}
            Case 4
                Angle = New Double() {90, 0, 270, 180}
            Case Else
                Angle = New Double() {90, 330, 210}
        End Select


        CalculateVertex(Angle)
        CalculateTitleLocation()
        CalculateDataSize(grp, DataFont)

        If Me.ReportMode OrElse Me.DirectDraw Then
            DrawScale(grp, Angle, 1)
            DrawGraph(grp, Angle, 1)
        Else
            ' The scale and polygons are drawn at twice the size and shrunk by DrawImage, which
            ' smooths the lines since no smoothing mode is set. Titles and values are drawn
            ' afterwards at 1x on the final bitmap, so text is not resampled.
            Dim Factor As Integer = 2
            Dim bmpDraw As New Bitmap(Me.Size.Width * Factor, Me.Size.Height * Factor)
            Using grpDraw As Graphics = Graphics.FromImage(bmpDraw)
                Using BackBrush As New SolidBrush(Me.BackColor)
                    grpDraw.FillRectangle(BackBrush, New Rectangle(0, 0, Me.Size.Width * Factor, Me.Size.Height * Factor))
                End Using
                DrawScale(grpDraw, Angle, Factor)
                DrawGraph(grpDraw, Angle, Factor)
            End Using
            grp.DrawImage(bmpDraw, 0, 0, Me.Size.Width, Me.Size.Height)
            bmpDraw.Dispose()
        End If
        DrawTitle(grp, TitleFont)
        If Me.PrintData Then
            DrawData(grp, DataFont)
        End If
        grp.Dispose()
        TitleFont.Dispose()
        DataFont.Dispose()

        Return bmp
    End Function

    ''' <summary>
    ''' Shrinks the chart area so right-side and left-side value labels do not cut into the lower
    ''' edges of a pentagon. It measures the widest value text, finds where each label column's
    ''' inner edge would sit, and compares that to the x of the pentagon edge at the same height.
    ''' The pentagon angles are used whatever the axis count.
    ''' </summary>
    Private Sub CheckOverrap(ByVal g As Graphics, ByVal TitleFont As Font, ByVal DataFont As Font)
        ' The text for value 100 is used as the widest label; the default GetValueText gives
        ' "100%".
        Dim DataText As String = GetValueText(100, 0)
        Dim TitleSize As Size = Me.GetTextSize(g, TitleFont, "あ", False)
        Dim DataSize As Size = Me.GetTextSize(g, DataFont, DataText, False)


        ' Three spare pixels between a label and the chart edge.
        DataSize.Width += 3

        Dim Angle As Double() = New Double() {90, 18, 306, 234, 162}
        ' Vertex 1 (18 degrees) to vertex 2 (306 degrees) is the lower right edge. RotatePoint at
        ' factor 1 gives image coordinates around ChartArea.Center.
        Dim VPoint1 As Point = Me.RotatePoint(18 * Math.PI / 180, New Point(Me.ChartArea.Radius, 0), 1)
        Dim VPoint2 As Point = Me.RotatePoint(306 * Math.PI / 180, New Point(Me.ChartArea.Radius, 0), 1)

        Dim line As New Line(VPoint1, VPoint2)
        ' Left edge of a right-aligned label column against the right padding, at half a title
        ' height plus TitleToDataSpace below vertex 1, which is roughly where the first right-side
        ' value sits.
        Dim p As New Point(Me.Size.Width - Me.Padding.Right - DataSize.Width, VPoint1.Y + TitleSize.Height / 2 + Me.TitleToDataSpace)
        Dim i As Integer = line.GetX(p.Y)
        Dim ip As Integer = 0
        ' If the label's left edge lies left of the edge line at that height, the difference is
        ' the overlap in pixels.
        If p.X < i Then
            ip += (i - p.X)
        End If

        VPoint1 = Me.RotatePoint(234 * Math.PI / 180, New Point(Me.ChartArea.Radius, 0), 1)
        VPoint2 = Me.RotatePoint(162 * Math.PI / 180, New Point(Me.ChartArea.Radius, 0), 1)
        line = New Line(VPoint1, VPoint2)
        ' Mirror check on the left: the label column's right edge against the lower left edge from
        ' 234 to 162 degrees.
        p = New Point(Padding.Left + DataSize.Width, VPoint1.Y + TitleSize.Height / 2 + Me.TitleToDataSpace)
        i = line.GetX(p.Y)
        If p.X > i Then
            ip += (p.X - i)
        End If

        ' The summed overlap is split over both sides, so each bound moves in by half. For
        ' example, ip = 10 moves each bound in by 5, and the area is 10 pixels narrower and
        ' shorter.
        Me.ChartArea.Left += ip / 2
        Me.ChartArea.Top += ip / 2
        Me.ChartArea.Right -= ip / 2
        Me.ChartArea.Bottom -= ip / 2
        Me.ChartArea.AdjustSize(Me.TitleList.Count)


    End Sub

#End Region

#Region "オーバーロード処理"
    ''' <summary>
    ''' Receives the default orientation from CalculateTitleSize; returning true stacks that title's
    ''' characters vertically.
    ''' </summary>
    Protected Overridable Function ChangeTopDown(ByVal intVertexCount As Integer, ByVal intVertexIndex As Integer, ByVal TopDown As Boolean) As Boolean
        Return TopDown
    End Function

    ''' <summary>
    ''' Pads to three characters so values from 0 to 999 give text of equal width, since GetTextSize
    ''' measures a space as "A". For example, 5 gives "  5%" and 100 gives "100%".
    ''' </summary>
    Protected Overridable Function GetValueText(ByVal intValue As Integer, ByVal intDataIndex As Integer) As String
        Return intValue.ToString.PadLeft(3, " ") & "%"
    End Function

    Protected Overridable Function GetDataLineStyle(ByVal intDataIndex As Integer) As System.Drawing.Drawing2D.DashStyle
        Return DashStyle.Solid
    End Function

    ''' <summary>
    ''' In report mode series 0 is drawn twice as thick; at 200 dpi LineWidth is 2, so series 0 gets
    ''' 4.
    ''' </summary>
    Protected Overridable Function GetDataLineWidth(ByVal intDataIndex As Integer) As Integer
        If Me.ReportMode AndAlso intDataIndex = 0 Then
            Return Me.LineWidth * 2
        End If
        Return Me.LineWidth
    End Function

    ''' <summary>
    ''' Returns a new Font on each call; DrawData disposes it after drawing.
    ''' </summary>
    Protected Overridable Function GetDataTextFont(ByVal Font As Font, ByVal intDataIndex As Integer) As Font
        Return New Font(Font.FontFamily, Font.SizeInPoints)
    End Function

    ''' <summary>
    ''' Returning False skips drawing the values, the right-edge clamp and the five-axis title shift
    ''' in CalculateDataSize, and the value labels in SetReportLabel.
    ''' </summary>
    Protected Overridable Function PrintData() As Boolean
        Return True
    End Function

    Protected Overridable Function GetSampleTitle() As String
        Return "あ"
    End Function
#End Region

#Region "チャート作成のサブルーチン"
    ''' <summary>
    ''' Vertex(i) is the point at full radius along Angle(i), computed at factor 1.
    ''' </summary>
    Private Sub CalculateVertex(ByVal Angle As Double())
        ReDim Vertex(Angle.Length - 1)

        For ZenkouCount As Integer = 0 To Angle.Length - 1
            Dim dblT As Double = Angle(ZenkouCount) / 180 * Math.PI
            Me.Vertex(ZenkouCount) = Me.RotatePoint(dblT, New Point(Me.ChartArea.Radius, 0), 1)
        Next
    End Sub

    ''' <summary>
    ''' Draws five ticks on every axis at equal fifths of the radius, then a spoke from the center
    ''' to each vertex. Every coordinate is multiplied by Factor so the same layout fits the
    ''' enlarged bitmap.
    ''' </summary>
    Private Sub DrawScale(ByVal g As Graphics, ByVal Angle As Double(), ByVal Factor As Integer)
        Using pen As New Pen(Me.ScaleColor, Me.LineWidth * Factor)
            'メモリ
            Dim Addptr As Integer = Me.ChartArea.Radius * Factor / 5
            For ZenkouCount As Integer = 0 To Angle.Length - 1
                Dim dblT As Double = Angle(ZenkouCount) / 180 * Math.PI
                Dim Ptr As Integer = Addptr

                For IntCount As Integer = 1 To 5
                    Dim PointA As Point = Me.RotatePoint(dblT, New Point(Ptr, MemoriSize * Factor), Factor)
                    Dim PointB As Point = Me.RotatePoint(dblT, New Point(Ptr, -MemoriSize * Factor), Factor)
                    g.DrawLine(pen, PointA, PointB)

                    Ptr += Addptr
                    If IntCount = 4 Then
                        Ptr = Me.ChartArea.Radius * Factor
                    End If
                Next

            Next
            '外円と内円をつなぐ線
            For ZenkouCount As Integer = 0 To Vertex.Length - 1
                ' Vertex is in 1x coordinates, so both ends are scaled here.
                g.DrawLine(pen, New Point(Me.ChartArea.Center.X * Factor, Me.ChartArea.Center.Y * Factor), New Point(Me.Vertex(ZenkouCount).X * Factor, Me.Vertex(ZenkouCount).Y * Factor))
            Next
        End Using
    End Sub


    ''' <summary>
    ''' Sets each title's orientation and box size. By default the side titles (indices 1 and 4 of
    ''' five, 1 and 3 of four) are vertical; the hook can then override this.
    ''' </summary>
    Private Sub CalculateTitleSize(ByVal g As Graphics, ByVal Font As Font)
        For ZenkouCount As Integer = 0 To Me.TitleList.Count - 1
            Dim TitleInfo As TitleInfo = Me.TitleList(ZenkouCount)
            Dim TopDown As Boolean = False

            If Me.TitleList.Count = 5 AndAlso (ZenkouCount = 1 Or ZenkouCount = 4) Then
                TopDown = True
            ElseIf Me.TitleList.Count = 4 AndAlso (ZenkouCount = 1 Or ZenkouCount = 3) Then
                TopDown = True
            End If

            TopDown = Me.ChangeTopDown(Me.TitleList.Count, ZenkouCount, TopDown)
            'タイトルサイズ取得
            Dim Space As New Size(0, 0)
            ' In preview mode the box is stretched by one and a half times the size of "5" to hold
            ' the index number. For example, a "5" 7 pixels wide adds 7 + CInt(3.5) = 11 pixels of
            ' width.
            If Me.PreviewChart Then
                Space = Me.GetTextSize(g, Font, "5", TopDown)
            End If
            TitleInfo.Size = Me.GetTextSize(g, Font, TitleInfo.TitleText, TopDown)
            If Me.PreviewChart Then
                If TopDown Then
                    TitleInfo.Size = New Size(TitleInfo.Size.Width, TitleInfo.Size.Height + Space.Height + CInt(Space.Height / 2))
                    'ここで表示するラベルの高さを調節
                Else
                    TitleInfo.Size = New Size(TitleInfo.Size.Width + Space.Width + CInt(Space.Width / 2), TitleInfo.Size.Height)
                    '表示するラベルの幅を調節
                End If
            End If
            TitleInfo.TopDown = TopDown
        Next
    End Sub

    ''' <summary>
    ''' Horizontal text adds each character's width plus CharSpace between characters, and takes its
    ''' height from the characters. Vertical text adds each height plus LineSpace and keeps the
    ''' widest character. Empty text gives 0 x 0. Example: "100%" is the four widths plus 6 when
    ''' CharSpace is 2.
    ''' </summary>
    Private Function GetTextSize(ByVal g As Graphics, ByVal Font As Font, ByVal Text As String, ByVal TopDown As Boolean) As Size
        Dim Size As New Size(0, 0)

        For ZenkouCount As Integer = 0 To Text.Length - 1
            Dim k As String = Text.Substring(ZenkouCount, 1)
            ' Blank characters are measured as a glyph of the same width class, so padded numbers
            ' keep a fixed width.
            If k = " " Then
                k = "A"
            ElseIf k = "　" Then
                k = "Ａ"
            End If
            Dim CharSize As Size = Me.MeasureCharacter(g, Font, k)

            If TopDown = False Then
                Size.Height = Math.Ceiling(CharSize.Height)
                Size.Width += Math.Ceiling(CharSize.Width)
                If ZenkouCount <> Text.Length - 1 Then
                    Size.Width += Me.CharSpace
                End If
            Else
                Size.Height += Math.Ceiling(CharSize.Height)
                Size.Width = Math.Ceiling(System.Math.Max(CharSize.Width, Size.Width))
                If ZenkouCount <> Text.Length - 1 Then
                    Size.Height += Me.LineSpace
                End If
            End If
        Next
        Return Size
    End Function

    ''' <summary>
    ''' Measures one character in pixels of the target Graphics. GenericTypographic leaves out the
    ''' default padding, and the result is rounded up.
    ''' </summary>
    Private Function MeasureCharacter(ByVal g As Graphics, ByVal Font As Font, ByVal Text As String) As Size
        Dim TextRenderingHint As TextRenderingHint = g.TextRenderingHint
        ' The rendering hint is switched only for measuring and restored afterwards, so drawing on
        ' g is not affected.
        g.TextRenderingHint = TextRenderingHint.AntiAlias
        If Text = " " Then
            Text = "A"
        ElseIf Text = "　" Then
            Text = "Ａ"
        End If
        ' 帳票用の画像（解像度 DpiX）では、libgdiplus はポイントの字を画像の解像度によらず 96 dpi で測るので、g の解像度のピクセルにした字で測る
        Dim SizeF As SizeF
        ' Points times dpi over 72 gives pixels; for example, 9 pt at 200 dpi is 25 px.
        Using PixelFont As New Font(Font.FontFamily, Font.SizeInPoints * g.DpiY / 72, Font.Style, GraphicsUnit.Pixel)
            SizeF = g.MeasureString(Text, PixelFont, 1000, StringFormat.GenericTypographic)
        End Using
        g.TextRenderingHint = TextRenderingHint

        Dim Size As Size = New Size(Math.Ceiling(SizeF.Width), Math.Ceiling(SizeF.Height))
        Return Size
    End Function

    ''' <summary>
    ''' Sets each title's top-left Location from the vertices, then its DataPos, the anchor where
    ''' its value labels start. When Right is true, DataPos is the right edge the labels align to;
    ''' otherwise it is their left edge. The top title is always centered under the top padding.
    ''' </summary>
    Private Sub CalculateTitleLocation()
        Select Case Me.TitleList.Count
            Case 5
                Me.TitleList(0).Location = New Point(Me.Size.Width / 2 - Me.TitleList(0).Size.Width / 2, Me.Padding.Top)
                ' Five axes: the right title sits beyond vertex 1 and is centered on it
                ' vertically, the two bottom titles are centered under vertices 2 and 3, and the
                ' left title ends just before vertex 4.
                Me.TitleList(1).Location = New Point(Me.Vertex(1).X + Me.TitleToChartSpace, Me.Vertex(1).Y - Me.TitleList(1).Size.Height / 2)
                Me.TitleList(2).Location = New Point(Me.Vertex(2).X - Me.TitleList(2).Size.Width / 2, Me.Vertex(2).Y + Me.TitleToChartSpace)
                Me.TitleList(3).Location = New Point(Me.Vertex(3).X - Me.TitleList(3).Size.Width / 2, Me.Vertex(3).Y + Me.TitleToChartSpace)
                Me.TitleList(4).Location = New Point(Me.Vertex(4).X - Me.TitleList(4).Size.Width - Me.TitleToChartSpace, Me.Vertex(4).Y - Me.TitleList(4).Size.Height / 2)
                ' If the lower left title (3) runs into the lower right title (2), both move apart
                ' by half the overlap plus 2, and title 2 takes title 3's row. Example: an overlap
                ' of 10 moves each by 7, leaving a 4-pixel gap.
                If Me.TitleList(3).Location.X + Me.TitleList(3).Size.Width > Me.TitleList(2).Location.X Then
                    Dim dif As Integer = Me.TitleList(3).Location.X + Me.TitleList(3).Size.Width - Me.TitleList(2).Location.X
                    '上記に用意するグラフ表示する文字列の位置調節

                    Me.TitleList(2).Location = New Point(Me.TitleList(2).Location.X + dif / 2 + 2, Me.TitleList(3).Location.Y)

                    Me.TitleList(3).Location = New Point(Me.TitleList(3).Location.X - (dif / 2 + 2), Me.TitleList(3).Location.Y)

                End If


                ' Default layout: the top title's values sit to its right, and the side titles'
                ' values stack below them against the image edges. Title 2's values hang below its
                ' left edge, and title 3's are right-aligned to its right edge.
                Me.TitleList(0).DataPos = New Point(Me.TitleList(0).Location.X + Me.TitleList(0).Size.Width + Me.TitleToDataSpace * 2, Me.TitleList(0).Location.Y)
                Me.TitleList(1).DataPos = New Point(Me.Size.Width - Me.Padding.Right, Me.TitleList(1).Location.Y + Me.TitleList(1).Size.Height + Me.TitleToDataSpace)
                Me.TitleList(2).DataPos = New Point(Me.TitleList(2).Location.X, Me.TitleList(2).Location.Y + Me.TitleList(2).Size.Height + Me.TitleToDataSpace)
                Me.TitleList(3).DataPos = New Point(Me.TitleList(3).Location.X + Me.TitleList(3).Size.Width, Me.TitleList(3).Location.Y + Me.TitleList(3).Size.Height + Me.TitleToDataSpace)
                Me.TitleList(4).DataPos = New Point(Padding.Left, Me.TitleList(4).Location.Y + Me.TitleList(4).Size.Height + Me.TitleToDataSpace)

                Me.TitleList(1).Right = True
                Me.TitleList(3).Right = True

                'タイトル下にデータを表示するかのチェック
                If Me.BottomTextSlide Then
                    Me.TitleList(1).DataPos = New Point(Me.TitleList(1).Location.X + Me.TitleList(1).Size.Width + Me.TitleToDataSpace, Me.TitleList(1).Location.Y)

                    Me.TitleList(2).DataPos = New Point(Me.TitleList(2).Location.X + Me.TitleList(2).Size.Width + Me.TitleToDataSpace, Me.TitleList(2).Location.Y)

                    Me.TitleList(3).DataPos = New Point((Me.TitleList(3).Location.X - Me.TitleToDataSpace), Me.TitleList(3).Location.Y)

                    Me.TitleList(4).DataPos = New Point(Me.TitleList(4).Location.X - Me.TitleList(4).Size.Width - Me.TitleToDataSpace, Me.TitleList(1).Location.Y)

                    Me.TitleList(1).Right = False
                    Me.TitleList(4).Right = True
                End If
                'ここまで５ばあい終

            Case 4
                ' Four axes follow the same pattern with one bottom title; its values are
                ' right-aligned to its right edge.
                Me.TitleList(0).Location = New Point(Me.Size.Width / 2 - Me.TitleList(0).Size.Width / 2, Me.Padding.Top)
                Me.TitleList(1).Location = New Point(Me.Vertex(1).X + Me.TitleToChartSpace, Me.Vertex(1).Y - Me.TitleList(1).Size.Height / 2)
                Me.TitleList(2).Location = New Point(Me.Vertex(2).X - Me.TitleList(2).Size.Width / 2, Me.Vertex(2).Y + Me.TitleToChartSpace)
                Me.TitleList(3).Location = New Point(Me.Vertex(3).X - Me.TitleList(3).Size.Width - Me.TitleToChartSpace, Me.Vertex(3).Y - Me.TitleList(3).Size.Height / 2)

                Me.TitleList(0).DataPos = New Point(Me.TitleList(0).Location.X + Me.TitleList(0).Size.Width + Me.TitleToDataSpace * 3, Me.TitleList(0).Location.Y)
                Me.TitleList(1).DataPos = New Point(Me.Size.Width - Me.Padding.Right, Me.TitleList(1).Location.Y + Me.TitleList(1).Size.Height + Me.TitleToDataSpace)
                Me.TitleList(2).DataPos = New Point(Me.TitleList(2).Location.X + Me.TitleList(2).Size.Width, Me.TitleList(2).Location.Y + Me.TitleList(2).Size.Height + Me.TitleToDataSpace)
                Me.TitleList(3).DataPos = New Point(Padding.Left, Me.TitleList(3).Location.Y + Me.TitleList(3).Size.Height + Me.TitleToDataSpace)

                Me.TitleList(1).Right = True

                If Me.BottomTextSlide Then
                    Me.TitleList(1).DataPos = New Point(Me.TitleList(1).Location.X + Me.TitleList(1).Size.Width + Me.TitleToDataSpace, Me.TitleList(1).Location.Y)

                    Me.TitleList(2).DataPos = New Point(Me.TitleList(2).Location.X + Me.TitleList(2).Size.Width + Me.TitleToDataSpace, Me.TitleList(2).Location.Y)

                    Me.TitleList(3).DataPos = New Point(Me.TitleList(3).Location.X - Me.TitleList(3).Size.Width - Me.TitleToDataSpace, Me.TitleList(1).Location.Y)

                    Me.TitleList(1).Right = False
                    Me.TitleList(3).Right = True
                End If

            Case 3
                Me.TitleList(0).Location = New Point(Me.Size.Width / 2 - Me.TitleList(0).Size.Width / 2, Me.Padding.Top)

                ' Three axes with vertical side titles: the titles are pinned to the right and
                ' left padding and pushed up if their bottom would pass the bottom padding.
                If Me.TitleList(1).TopDown Then
                    Me.TitleList(1).Location = New Point(Me.Size.Width - Me.Padding.Right - Me.TitleList(1).Size.Width, Me.Vertex(1).Y + Me.TitleToChartSpace - Me.TitleList(1).Size.Height / 2)
                    If Me.TitleList(1).Location.Y + Me.TitleList(1).Size.Height > Me.Size.Height - Me.Padding.Bottom Then
                        Me.TitleList(1).Location = New Point(Me.TitleList(1).Location.X, Me.Size.Height - Me.Padding.Bottom - Me.TitleList(1).Size.Height)
                    End If
                    Me.TitleList(2).Location = New Point(Me.Padding.Left, Me.Vertex(2).Y + Me.TitleToChartSpace - Me.TitleList(2).Size.Height / 2)
                    If Me.TitleList(2).Location.Y + Me.TitleList(2).Size.Height > Me.Size.Height - Me.Padding.Bottom Then
                        Me.TitleList(2).Location = New Point(Me.TitleList(2).Location.X, Me.Size.Height - Me.Padding.Bottom - Me.TitleList(2).Size.Height)
                    End If
                Else
                    ' Horizontal side titles are pinned to the image edges below the vertices, or
                    ' centered under the vertices when BottomTextSlide is set.
                    If Me.BottomTextSlide = False Then
                        Me.TitleList(1).Location = New Point(Me.Size.Width - Me.Padding.Right - Me.TitleList(1).Size.Width, Me.Vertex(1).Y + Me.TitleToChartSpace)
                        Me.TitleList(2).Location = New Point(Me.Padding.Left, Me.Vertex(2).Y + Me.TitleToChartSpace)
                    Else
                        Me.TitleList(1).Location = New Point(Me.Vertex(1).X - Me.TitleList(1).Size.Width / 2, Me.Vertex(1).Y + Me.TitleToChartSpace)
                        Me.TitleList(2).Location = New Point(Me.Vertex(2).X - Me.TitleList(2).Size.Width / 2, Me.Vertex(2).Y + Me.TitleToChartSpace)
                    End If
                End If

                Me.TitleList(0).DataPos = New Point(Me.TitleList(0).Location.X + Me.TitleList(0).Size.Width + Me.TitleToDataSpace * 3, Me.TitleList(0).Location.Y)
                Me.TitleList(1).DataPos = New Point(Me.Size.Width - Me.Padding.Right, Me.TitleList(1).Location.Y + Me.TitleList(1).Size.Height + Me.TitleToDataSpace)
                Me.TitleList(2).DataPos = New Point(Me.Padding.Left, Me.TitleList(2).Location.Y + Me.TitleList(2).Size.Height + Me.TitleToDataSpace)

                Me.TitleList(1).Right = True
                If BottomTextSlide = True Then
                    Me.TitleList(1).DataPos = New Point(Me.TitleList(1).Location.X + Me.TitleList(1).Size.Width + Me.TitleToDataSpace, Me.TitleList(1).Location.Y)
                    Me.TitleList(2).DataPos = New Point((Me.TitleList(2).Location.X - Me.TitleToDataSpace), Me.TitleList(2).Location.Y)
                    Me.TitleList(1).Right = False
                    Me.TitleList(2).Right = True
                End If
        End Select
    End Sub

    ''' <summary>
    ''' Builds each value's text and size, then stacks the labels from the title's DataPos, each one
    ''' DataSpace plus its height below the previous. Afterwards it clamps the top title's labels to
    ''' the right edge and, for five axes, pushes the bottom titles down clear of the right title's
    ''' labels.
    ''' </summary>
    Private Sub CalculateDataSize(ByVal g As Graphics, ByVal Font As Font)
        For ZenkouCount As Integer = 0 To Me.TitleList.Count - 1
            Dim TitleInfo As TitleInfo = Me.TitleList(ZenkouCount)
            For DataCount As Integer = 0 To TitleInfo.Datas.Count - 1
                Dim DataInfo As DataInfo = TitleInfo.Datas(DataCount)
                DataInfo.DataText = Me.GetValueText(DataInfo.Value, DataCount)
                DataInfo.Size = Me.GetTextSize(g, Font, DataInfo.DataText, False)
            Next
            Dim DataPos As Point = TitleInfo.DataPos

            Dim ColumnFlag As Boolean

            ColumnFlag = False
            Select Case Me.TitleList.Count
                Case 5
                    Select Case ZenkouCount
                        ' ColumnFlag marks the bottom titles of each layout, whose values sit
                        ' beside the title when BottomTextSlide is on.
                        Case 2, 3
                            ColumnFlag = True
                    End Select
                Case 4
                    Select Case ZenkouCount
                        Case 2
                            ColumnFlag = True
                    End Select
                Case 3
                    Select Case ZenkouCount
                        Case 1, 2
                            ColumnFlag = True
                    End Select
            End Select


            If Not (Me.BottomTextSlide AndAlso ColumnFlag = True) Then
                For DataCount As Integer = 0 To TitleInfo.Datas.Count - 1
                    Dim DataInfo As DataInfo = TitleInfo.Datas(DataCount)

                    If TitleInfo.Right Then
                        DataInfo.Location = New Point(DataPos.X - DataInfo.Size.Width, DataPos.Y)
                    Else
                        DataInfo.Location = DataPos
                    End If

                    DataPos = New Point(DataPos.X, DataPos.Y + Me.DataSpace + DataInfo.Size.Height)
                Next
            Else
                ' Bottom titles with BottomTextSlide stack upward from the title row, last series
                ' first. The last series thus sits level with the title, and series 0 stays on
                ' top.
                For DataCount As Integer = TitleInfo.Datas.Count - 1 To 0 Step -1
                    Dim DataInfo As DataInfo = TitleInfo.Datas(DataCount)
                    '1個ずつ, 後ろから表示個数分ずらす

                    If TitleInfo.Right Then
                        DataInfo.Location = New Point(DataPos.X - DataInfo.Size.Width, DataPos.Y)
                    Else
                        DataInfo.Location = New Point(DataPos.X, DataPos.Y)
                    End If
                    DataPos = New Point(DataPos.X, DataPos.Y - Me.DataSpace - DataInfo.Size.Height)
                Next
            End If
        Next

        '1列目

        If Me.PrintData Then

            ' Values beside the top title share one x and have padded, equal-width text, so the
            ' first label's right edge stands for the column. This needs at least one series.
            ' Example: width 200, padding 2 and an edge at 210 move the title and its labels 12
            ' pixels left.
            Dim DataMaxWidth As Integer = Me.TitleList(0).Datas(0).Location.X + Me.TitleList(0).Datas(0).Size.Width
            '最大の１番外側の位置
            If DataMaxWidth > Me.Size.Width - Me.Padding.Right Then
                Me.TitleList(0).Location = New Point(Me.TitleList(0).Location.X - (DataMaxWidth - (Me.Size.Width - Me.Padding.Right)), Me.TitleList(0).Location.Y)
                For DataCount As Integer = 0 To Me.TitleList(0).Datas.Count - 1
                    Dim DataInfo As DataInfo = Me.TitleList(0).Datas(DataCount)
                    DataInfo.Location = New Point(DataInfo.Location.X - (DataMaxWidth - (Me.Size.Width - Me.Padding.Right)), DataInfo.Location.Y)
                Next
            End If
        End If


        '5個の場合、上のタイトルを下方に移動
        If Me.TitleList.Count = 5 AndAlso Me.PrintData = True Then
            ' Y of the right title's last value label. If it lies below the lower right title,
            ' both bottom titles and their labels move down by the overlap plus TitleToChartSpace;
            ' for example, 150 against 140 with a space of 4 moves them 14.
            Dim Razz As Integer = Me.TitleList(1).Datas(Me.TitleList(1).Datas.Count - 1).Location.Y
            If Razz > Me.TitleList(2).Location.Y Then
                Razz = Razz - Me.TitleList(2).Location.Y + Me.TitleToChartSpace
                For Count2 As Integer = 2 To 3
                    Me.TitleList(Count2).Location = New Point(Me.TitleList(Count2).Location.X, Me.TitleList(Count2).Location.Y + Razz)
                    For Count3 As Integer = 0 To Me.TitleList(Count2).Datas.Count - 1
                        Dim DataInfo As DataInfo = Me.TitleList(Count2).Datas(Count3)
                        DataInfo.Location = New Point(DataInfo.Location.X, DataInfo.Location.Y + Razz)
                    Next
                Next
            End If
        End If
    End Sub

    ''' <summary>
    ''' In report mode no text is drawn on the image; SetReportLabel can place the titles as labels
    ''' instead.
    ''' </summary>
    Private Sub DrawTitle(ByVal g As Graphics, ByVal Font As Font)
        If Me.ReportMode Then
            Exit Sub
        End If
        For ZenkouCount As Integer = 0 To Me.TitleList.Count - 1
            Dim TopDownX As Integer = Me.TitleList(ZenkouCount).Location.X
            Dim TopDownY As Integer = Me.TitleList(ZenkouCount).Location.Y

            If Me.PreviewChart Then
                Dim t As String = (ZenkouCount + 1).ToString
                Me.DrawString(g, Font, t, Me.TitleList(ZenkouCount).Location, Color.Black, Me.TitleList(ZenkouCount).TopDown)
                Dim Size As Size = Me.GetTextSize(g, Font, t, Me.TitleList(ZenkouCount).TopDown)
                If Me.TitleList(ZenkouCount).TopDown Then
                    ' Shifts the title past the index number by one and a half times the number's
                    ' size, along the title's direction.
                    TopDownY += CInt(Size.Height * 1.5)
                Else
                    TopDownX += CInt(Size.Width * 1.5)
                End If
            End If

            Me.DrawString(g, Font, Me.TitleList(ZenkouCount).TitleText, New Point(TopDownX, TopDownY), Me.TitleColor, Me.TitleList(ZenkouCount).TopDown)
        Next
    End Sub

    ''' <summary>
    ''' Draws one closed polygon per series, last series first, so series 0 is painted on top. Each
    ''' point lies along its axis at Value percent of the radius; 100 reaches the outer vertex,
    ''' values at or below 0 fall on the center, and values above 100 go past the vertex.
    ''' </summary>
    Private Sub DrawGraph(ByVal g As Graphics, ByVal Angle As Double(), ByVal Factor As Integer)
        Dim LineThickness As Integer
        For DataCount As Integer = Me.LineColors.Count - 1 To 0 Step -1
            Dim Vertex As New List(Of Point)

            For ZenkouCount As Integer = 0 To Me.TitleList.Count - 1
                Dim DataInfo As DataInfo = Me.TitleList(ZenkouCount).Datas(DataCount)
                Dim dblT As Double = Angle(ZenkouCount) / 180 * Math.PI

                Dim intR As Integer
                If DataInfo.Value > 0 Then
                    ' Example: radius 80 at factor 2 with value 45 gives 160 x 0.45 = 72 pixels
                    ' from the center.
                    intR = Me.ChartArea.Radius * Factor * (DataInfo.Value / 100)
                Else
                    intR = 0
                End If

                Vertex.Add(Me.RotatePoint(dblT, New Point(intR, 0), Factor))
            Next

            LineThickness = Me.GetDataLineWidth(DataCount)
            Using pen As New Pen(Me.LineColors(DataCount), LineThickness * Factor)
                pen.LineJoin = LineJoin.Round
                '線の結合部の形状設定
                pen.DashStyle = Me.GetDataLineStyle(DataCount)
                '線の種類
                g.DrawPolygon(pen, Vertex.ToArray)
            End Using
        Next
    End Sub

    ''' <summary>
    ''' Draws every value label in its series colour unless DataColor has been set, in which case
    ''' all labels use DataColor.
    ''' </summary>
    Private Sub DrawData(ByVal g As Graphics, ByVal Font As Font)
        If Me.ReportMode Then
            Exit Sub
        End If
        For ZenkouCount As Integer = 0 To TitleList.Count - 1
            Dim TitleInfo As TitleInfo = Me.TitleList(ZenkouCount)
            For DataCount As Integer = 0 To TitleInfo.Datas.Count - 1
                Dim DataInfo As DataInfo = TitleInfo.Datas(DataCount)
                Dim Color As Color
                If Me.DataColor.Equals(Color.Empty) Then
                    Color = Me.LineColors(DataCount)
                Else
                    Color = Me.DataColor
                End If

                Using Font2 As Font = GetDataTextFont(Font, DataCount)
                    Me.DrawString(g, Font2, DataInfo.DataText, DataInfo.Location, Color, False)
                End Using
            Next
        Next
    End Sub

    ''' <summary>
    ''' Draws the text one character at a time and advances by that character's measured size plus
    ''' CharSpace or LineSpace, the same way GetTextSize adds it up, so drawn text fills the
    ''' measured box. A space is drawn as itself but advances by the width of "A".
    ''' </summary>
    Private Sub DrawString(ByVal g As Graphics, ByVal Font As Font, ByVal Text As String, ByVal XY As Point, ByVal TextColor As Color, ByVal TopDown As Boolean)
        Dim TextBrush As New SolidBrush(TextColor)

        For ZenkouCount As Integer = 0 To Text.Length - 1
            Dim k As String = Text.Substring(ZenkouCount, 1)
            If k = " " Then
                k = "A"
            ElseIf k = "　" Then
                k = "Ａ"
            End If
            Dim CharSize As Size = Me.MeasureCharacter(g, Font, k)
            g.DrawString(Text.Substring(ZenkouCount, 1), Font, TextBrush, XY, StringFormat.GenericTypographic)
            If TopDown = False Then
                XY.X += CharSize.Width + Me.CharSpace
            Else
                XY.Y += CharSize.Height + Me.LineSpace
            End If
        Next
        TextBrush.Dispose()
    End Sub

    ''' <summary>
    ''' Rotates XY counterclockwise by T radians with y flipped for screen coordinates, then moves
    ''' it to the chart center scaled by Factor. XY must already be in scaled units. Example: T = 90
    ''' degrees and (r, 0) give (cx, cy - r), straight above the center.
    ''' </summary>
    Private Function RotatePoint(ByVal T As Double, ByVal XY As Point, ByVal Factor As Integer) As Point
        Dim Result As Point = New Point(XY.X * Math.Cos(T) - XY.Y * Math.Sin(T) + Me.ChartArea.Center.X * Factor, Me.ChartArea.Center.Y * Factor - XY.X * Math.Sin(T) - XY.Y * Math.Cos(T))
        Return Result
    End Function

    Partial Private Structure CharArea
        ''' <summary>
        ''' Width and Height count both bounds, so Left 0 and Right 199 give a width of 200.
        ''' </summary>
        Sub New(ByVal intLeft As Integer, ByVal intTop As Integer, ByVal intRight As Integer, ByVal intBottom As Integer)
            Me.Left = intLeft
            Me.Top = intTop
            Me.Right = intRight
            Me.Bottom = intBottom
        End Sub
        Public ReadOnly Property Width
            Get
                Return Me.Right - Me.Left + 1
            End Get
        End Property
        Public ReadOnly Property Height
            Get
                Return Me.Bottom - Me.Top + 1
            End Get
        End Property
        Public Left As Integer
        Public Top As Integer
        Public Right As Integer
        Public Bottom As Integer
        Public Radius As Integer
        Public Center As Point
    End Structure
#End Region


    ''' <summary>
    ''' Per-axis layout state filled in by CreateImage: Location is the top-left of the title box,
    ''' DataPos anchors its value labels, and Right means labels align their right edge to DataPos.
    ''' </summary>
    Friend Class TitleInfo
        Public Property TitleText As String = String.Empty
        Public Property Location As Point
        Public Property Size As Size
        Public Property TopDown As Boolean = False
        Public Property Datas As List(Of DataInfo) = Nothing
        Public Property DataPos As Point
        Public Property Right As Boolean = False
    End Class

    ''' <summary>
    ''' One series' value on one axis, with its formatted text and top-left position.
    ''' </summary>
    Friend Class DataInfo
        Public Property Value As Integer
        Public Property Location As Point
        Public Property Size As Size
        Public Property DataText As String
    End Class

    ''' <summary>
    ''' The line through two points in slope-intercept form, y = a x + b. GetX solves it for x at a
    ''' given y, as CheckOverrap uses it.
    ''' </summary>
    Friend Class Line
        Private Point1 As Point
        Private Point2 As Point
        Private dblA As Double
        Private dblB As Double

        Public Sub New(ByVal prmPoint1 As Point, ByVal prmPoint2 As Point)
            Me.Point1 = prmPoint1
            Me.Point2 = prmPoint2
            dblA = (Me.Point2.Y - Me.Point1.Y) / (Me.Point2.X - Me.Point1.X)
            dblB = Me.Point1.Y - dblA * Me.Point1.X
        End Sub

        Public Function GetX(ByVal intY As Integer) As Integer
            Return (intY - dblB) / dblA
        End Function


    End Class

#Region "連携機能"

    '[In] 出力する座標
    '[In] 各項目名のラベル一覧
    '[In] データ部分のラベル一覧
    Public Sub SetReportLabel(ByVal Point As PointF, lstTitle As List(Of GrapeCity.ActiveReports.SectionReportModel.Label), lstDatas As List(Of GrapeCity.ActiveReports.SectionReportModel.Label))
        ' Copies the layout from the last CreateImage into report labels, dividing pixel positions
        ' by DpiX and DpiY and adding Point. For example, x = 300 at 200 dpi adds 1.5 to Point.X.
        ' lstTitle needs one label per title, and lstDatas one per title and series, read in
        ' title-major order through DataIndex.
        Dim DataFont As New Font(Me.FontName, Me.DataFontSize)
        Dim DataIndex As Integer = 0

        For Index As Integer = 0 To Me.TitleList.Count - 1
            Dim TitleInfo As TitleInfo = Me.TitleList(Index)
            Dim Label As GrapeCity.ActiveReports.SectionReportModel.Label = lstTitle(Index)
            Dim dblX As Single = CSng(TitleInfo.Location.X / Me.DpiX)
            Dim dblY As Single = CSng(TitleInfo.Location.Y / Me.DpiY)
            Label.Text = TitleInfo.TitleText
            Label.Location = New PointF(Point.X + dblX, Point.Y + dblY)
            ' The extra 0.1 gives each label a small margin beyond the measured text.
            Label.Size = New SizeF(CSng(TitleInfo.Size.Width / Me.DpiX + 0.1), CSng(TitleInfo.Size.Height / Me.DpiY + 0.1))
            Label.Visible = True
            ' A vertical title is shown as one character per line.
            If TitleInfo.TopDown Then
                Dim TopDownString As String = String.Empty
                For ZenkouCount As Integer = 0 To TitleInfo.TitleText.Length - 1
                    If ZenkouCount <> 0 Then
                        TopDownString &= vbCrLf
                    End If
                    TopDownString &= TitleInfo.TitleText.Substring(ZenkouCount, 1)
                Next
                Label.Text = TopDownString
            End If

            If Me.PrintData Then
                'データラベル
                For ZenkouCount As Integer = 0 To TitleInfo.Datas.Count - 1
                    Dim DataInfo As DataInfo = TitleInfo.Datas(ZenkouCount)
                    Label = lstDatas(DataIndex)

                    If Me.DataColor.Equals(Color.Empty) Then
                        ' ZenkouCount here is the series index, so each label takes that series'
                        ' line colour.
                        Label.ForeColor = Me.LineColors(ZenkouCount)
                    Else
                        Label.ForeColor = Me.DataColor
                    End If

                    dblX = CSng(DataInfo.Location.X / Me.DpiX)
                    dblY = CSng(DataInfo.Location.Y / Me.DpiY)
                    Label.Font = Me.GetDataTextFont(DataFont, ZenkouCount)
                    Label.Text = DataInfo.DataText
                    Label.Location = New PointF(Point.X + dblX, Point.Y + dblY)
                    Label.Size = New SizeF(CSng(DataInfo.Size.Width / Me.DpiX + 0.1), CSng(DataInfo.Size.Height / Me.DpiY + 0.1))
                    Label.Visible = True
                    DataIndex += 1
                Next
            End If
        Next
        DataFont.Dispose()
    End Sub
#End Region

End Class
