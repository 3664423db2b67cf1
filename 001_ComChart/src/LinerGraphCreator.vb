' Renders a line chart into a bitmap with GDI+. CreateImage fills the background, then DrawAxis
' lays out the plot and draws axes, ticks, dashed gridlines and labels, DrawData plots each item's
' points and lines, and DrawHanrei adds the legend and outer frame. DrawAxis must run before
' DrawData because it stores the pixel spacing (IntervalX, IntervalY) and plot start (GraphBaseX)
' in fields that DrawData reads. CreateHanrei builds a separate image holding only the legend. All
' text goes through GetTextSize and DrawString, which lay out one character at a time with
' CharSpace between them, so measured and drawn widths agree.
Imports System
Imports System.Drawing
Imports System.Collections.Generic
Imports System.Windows.Forms
Partial Public Class LinerGraphCreator
    Public Property BackColor As Color = Color.White

    Public Property Padding As New Padding(30, 30, 17, 27)
    Public Property Size As New Size(200, 200)
    Public Property FontName As String = "ＭＳ ゴシック"
    Public Property FontSize As Single = 9
    Public Property TextColor As Color = Color.FromArgb(0, 0, 198)
    ''' <summary>
    ''' Fraction of the plot width that the X positions span, centred in the plot; 0.67 of a 264 px
    ''' plot gives 177 px.
    ''' </summary>
    Public Property GraphAreaSize As Double = 0.67
    Public Property AxisColor As Color = Color.FromArgb(127, 127, 127)
    Public Property AxisWidth As Integer = 1
    ''' <summary>
    ''' Has no default, and DrawAxis reads its Length, so it must be assigned before CreateImage.
    ''' </summary>
    Public Property AxisX As String()
    ''' <summary>
    ''' The last entry sets the top of the vertical scale. Every entry gets a label, and every entry
    ''' except the first gets a dashed gridline.
    ''' </summary>
    Public Property AxisY As Integer() = {0, 50, 100}
    ''' <summary>
    ''' Data units per tick. With AxisY ending at 100 and a value of 10, the axis has 10 ticks.
    ''' </summary>
    Public Property MemoriValue As Integer = 10
    Public Property CharSpace As Integer = 2
    Public Property ReportMode As Boolean = False
    Public Property Items As New LinerGaraphItemCollection
    Public Property 凡例 As Boolean = True
    Public Property 軸 As Boolean = True
    Public Property MarkSize As Integer = 4
    Public Property 連続 As Boolean = False
    Public Property 背景透明 As Boolean = False
    ''' <summary>
    ''' Used only by ReportPictureSize, so set these before assigning that property.
    ''' </summary>
    Public Property DpiX As Integer = 200
    Public Property DpiY As Integer = 200
    ''' <summary>
    ''' Converts a physical size to pixels at the current DPI and switches on ReportMode. For
    ''' example, 2.5 x 1.5 at 200 DPI gives 500 x 300 pixels.
    ''' </summary>
    Public WriteOnly Property ReportPictureSize As SizeF
        Set(ByVal value As SizeF)
            Me.Size = New Size(value.Width * Me.DpiX, value.Height * Me.DpiY)
            Me.ReportMode = True
        End Set
    End Property
    ''' <summary>
    ''' Pixel width reserved for the legend to the right of the plot, and the gap between plot and
    ''' legend.
    ''' </summary>
    Private Const C_Hanrei_W As Integer = 160
    Private Const C_Hanrei_H As Integer = 72
    Private Const C_GraphToHanrei As Integer = 29
    ''' <summary>
    ''' Set by DrawAxis and read by DrawData, so the order of calls in CreateImage matters.
    ''' </summary>
    Private IntervalX As Single = 0
    Private IntervalY As Single = 0
    Private GraphBaseX As Integer = 0
    Public Overridable Function CreateImage() As Image
        Dim Bitmap = New Bitmap(Me.Size.Width, Me.Size.Height)
        Dim g = Graphics.FromImage(Bitmap)
        Using bg As New SolidBrush(Me.BackColor)
            g.FillRectangle(bg, New Rectangle(0, 0, Me.Size.Width, Me.Size.Height))
        End Using
        Dim TextFont = New Font(Me.FontName, Me.FontSize)
        Me.DrawAxis(g, TextFont)
        Me.DrawData(g)
        Me.DrawHanrei(g, TextFont)
        TextFont.Dispose()
        g.Dispose()
        ' Every pixel exactly equal to BackColor becomes transparent, including any drawn line or
        ' text of that colour.
        If (Me.背景透明) Then
            Bitmap.MakeTransparent(Me.BackColor)
        End If
        Return Bitmap
    End Function
    ''' <summary>
    ''' Draws only the legend, starting at the top-left of its own bitmap. It does not depend on the
    ''' layout fields set by DrawAxis.
    ''' </summary>
    Public Function CreateHanrei() As Image
        Dim Bitmap = New Bitmap(Me.Size.Width, Me.Size.Height)
        Dim g = Graphics.FromImage(Bitmap)
        Using bg As New SolidBrush(Me.BackColor)
            g.FillRectangle(bg, New Rectangle(0, 0, Me.Size.Width, Me.Size.Height))
        End Using
        Dim TextFont = New Font(Me.FontName, Me.FontSize)
        Me.DrawHanreiEx(g, TextFont)
        TextFont.Dispose()
        g.Dispose()
        Return Bitmap
    End Function

    Private Sub DrawAxis(ByVal g As Graphics, ByVal TextFont As Font)
        Dim GraphWidth = Me.Size.Width - Me.Padding.Left - Me.Padding.Right
        ' With a 500 px width and default padding, the plot is 500-30-17 = 453 px wide, or 264 px
        ' after reserving 160+29 for the legend.
        If (Me.凡例) Then
            GraphWidth -= LinerGraphCreator.C_Hanrei_W + LinerGraphCreator.C_GraphToHanrei
        End If
        Dim GraphHeight = Me.Size.Height - Me.Padding.Bottom - Me.Padding.Top
        ' Number of ticks. It must not round to zero, since it divides the plot height; 143 px /
        ' 10 ticks gives IntervalY = 14.3.
        Dim Max = CInt(Me.AxisY(Me.AxisY.Length - 1) / Me.MemoriValue)
        Me.IntervalY = GraphHeight / Max
        ' Recomputed from IntervalY so the vertical axis ends at the top tick.
        GraphHeight = CInt(Math.Ceiling(Me.IntervalY * Max))
        Dim Origin = New Point(Me.Padding.Left, Me.Size.Height - Me.Padding.Bottom)
        If (Me.軸) Then
            Using p As New Pen(Me.AxisColor, Me.AxisWidth)
                g.DrawLine(p, Origin.X, Origin.Y, Origin.X, Origin.Y - GraphHeight + 1)
                g.DrawLine(p, Origin.X, Origin.Y, Origin.X + GraphWidth - 1, Origin.Y)
                ' The +1 matches the offset used for gridlines and data points, so ticks, grid and
                ' marks share the same rows.
                For i As Integer = 1 To Max
                    g.DrawLine(p, CSng(Origin.X), Origin.Y - i * Me.IntervalY + 1, CSng(Origin.X + 3), Origin.Y - i * Me.IntervalY + 1)
                Next
            End Using
            Using p As New Pen(Me.AxisColor, Me.AxisWidth)
                p.DashStyle = Drawing2D.DashStyle.Dash
                For i As Integer = 0 To Me.AxisY.Length - 1
                    Dim v = Me.AxisY(i)
                    ' Value 50 at 14.3 px per tick on baseline 173: 173 - 71.5 + 1 = 102.5, which
                    ' CInt rounds to 102.
                    Dim vy = CInt(Origin.Y - v / Me.MemoriValue * Me.IntervalY + 1)
                    If (i <> 0) Then
                        g.DrawLine(p, Origin.X, vy, Origin.X + GraphWidth - 1, vy)
                    End If
                    ' Padded to three characters so labels of different lengths right-align 4 px
                    ' left of the axis.
                    Dim st = v.ToString().PadLeft(3, " "c)
                    Dim sz = Me.GetTextSize(g, TextFont, st)
                    Me.DrawString(g, TextFont, st, New Point(Origin.X - sz.Width - 4, CInt(vy - sz.Height / 2)), Me.TextColor)
                Next
            End Using
        End If
        ' 264 px plot: width ceil(176.88) = 177, and left margin CInt(43.5) = 44 with banker's
        ' rounding.
        Dim GraphAreaWidth = CInt(Math.Ceiling(GraphWidth * Me.GraphAreaSize))
        Dim GraphAreaX = CInt((GraphWidth - GraphAreaWidth) / 2)
        ' A single label gives IntervalX 0, so every point of an item lands on the same X.
        If (Me.AxisX.Length > 1) Then
            Me.IntervalX = CSng(GraphAreaWidth / (Me.AxisX.Length - 1))
        Else
            Me.IntervalX = 0
        End If
        ' With Padding.Left 30 and margin 44, the first point and first label are centred at X 73.
        Me.GraphBaseX = Origin.X + GraphAreaX - 1
        If (Me.軸) Then
            For i As Integer = 0 To Me.AxisX.Length - 1
                Dim Size = Me.GetTextSize(g, TextFont, Me.AxisX(i))
                Me.DrawString(g, TextFont, Me.AxisX(i), New Point(CInt(Me.GraphBaseX - Size.Width / 2 + i * Me.IntervalX), Origin.Y + 4), Me.TextColor)
            Next
        End If
    End Sub

    Private Sub DrawData(ByVal g As Graphics)
        For Each i In Me.Items
            ' Each item restarts at the first X position on the baseline. Data value j goes to the
            ' j-th X position.
            Dim Position = New Point(Me.GraphBaseX, Me.Size.Height - Me.Padding.Bottom)
            Dim ps As New List(Of Object)                   '2015/05/01
            For j = 0 To i.Datas.Length - 1
                Dim v = i.Datas(j)
                ' -1 marks a missing value. It gets no mark and is stored as Nothing so the line
                ' passes can see the gap.
                If (v <> -1) Then
                    ' Uses the same scale as the gridlines, so a value equal to an AxisY entry
                    ' sits on its dashed line.
                    Dim vy = CInt(v / Me.MemoriValue * Me.IntervalY)
                    Dim c = i.LineColor
                    If (i.UseMarkColor) Then
                        c = i.MarkColor
                    End If
                    Me.DrawMark(g, Position.X, Position.Y - vy + 1, c, i.MarkType)
                    ps.Add(New Point(Position.X, Position.Y - vy + 1))            '2015/05/01
                Else
                    ps.Add(Nothing)
                End If
                Position.X = CInt(Position.X + Me.IntervalX)
            Next

            ' Lines are drawn after the marks, so they lie on top of them.
            If (Not Me.連続) Then
                'i.Datas単体ごとに折れ線描画
                Using p As New Pen(i.LineColor, Me.AxisWidth)
                    For j = 0 To ps.Count - 2                     '2015/05/01
                        If ((ps(j) IsNot Nothing) AndAlso (ps(j + 1) IsNot Nothing)) Then
                            Dim start As Point = ps(j)
                            Dim eend As Point = ps(j + 1)
                            g.DrawLine(p, start, eend)
                        End If
                    Next
                End Using
            Else
                ' With 連続, missing values are skipped and each present point joins the next
                ' present one; {10, -1, 30} draws one line from the first to the third.
                Dim start As New Point
                Dim Found As Boolean = False
                Using p As New Pen(i.LineColor, Me.AxisWidth)
                    For j = 0 To ps.Count - 1            '2015/05/01
                        If (Found = False) Then
                            If (ps(j) Is Nothing) Then
                                Continue For
                            Else
                                start = ps(j)
                                Found = True
                            End If
                        Else
                            If (ps(j) Is Nothing) Then
                                Continue For
                            Else
                                g.DrawLine(p, start, ps(j))
                                start = ps(j)
                            End If
                        End If
                    Next
                End Using
            End If
        Next
    End Sub

    Private Sub DrawHanrei(ByVal g As Graphics, ByVal TextFont As Font)
        If (Not Me.凡例) Then
            Return
        End If

        ' The frame around the whole image is drawn only when the legend is shown.
        Dim r = New Rectangle(0, 0, Me.Size.Width - 1, Me.Size.Height - 1)
        Using p As New Pen(Me.AxisColor, Me.AxisWidth)
            g.DrawRectangle(p, r)
        End Using

        ' Legend entries start 20 px inside the reserved legend area; at 500 px width that is X
        ' 343.
        Dim x = New Point(Me.Size.Width - Me.Padding.Right - LinerGraphCreator.C_Hanrei_W, Me.Padding.Top)
        x.X += 20
        x.Y += 11

        For Each i In Me.Items
            Using p As New Pen(i.LineColor, Me.AxisWidth)
                ' Each entry has a 26 px sample line, the mark at its midpoint, and the title 32
                ' px right, centred on the line. Entries step down by text height plus 5.
                g.DrawLine(p, x.X, x.Y, x.X + 26, x.Y)
            End Using
            Me.DrawMark(g, x.X + 13, x.Y, If(i.UseMarkColor, i.MarkColor, i.LineColor), i.MarkType)
            Dim sz = Me.GetTextSize(g, TextFont, i.Title)
            Me.DrawString(g, TextFont, i.Title, New Point(x.X + 32, CInt(x.Y - sz.Height / 2)), System.Drawing.Color.Black)
            x.Y += sz.Height + 5
        Next
    End Sub

    Private Sub DrawHanreiEx(ByVal g As Graphics, ByVal TextFont As Font)
        If (Not Me.凡例) Then
            Return
        End If

        Dim Padding_L As Integer = 20
        Dim Padding_T As Integer = 11
        Dim Padding_Y As Integer = 5
        Dim MarkX As Integer = 13
        Dim LineLen As Integer = 26
        Dim StringX As Integer = 32

        ' Report images are drawn at a higher resolution, so offsets are enlarged to match.
        If Me.ReportMode = True Then
            Padding_L *= 2
            Padding_T *= 2
            Padding_Y *= 2
            MarkX = 40
            LineLen = 80
            StringX = 110
        End If

        Dim r = New Rectangle(0, 0, Me.Size.Width - 1, Me.Size.Height - 1)
        Using p As New Pen(Me.AxisColor, Me.AxisWidth)
            ' Draws AxisWidth nested 1 px rectangles so a thick frame stays inside the bitmap;
            ' with width 2 the rectangles are (0,0,W-1,H-1) and (1,1,W-3,H-3).
            For i As Integer = 1 To Me.AxisWidth
                Dim r2 = New Rectangle(i - 1, i - 1, Me.Size.Width - 2 * i + 1, Me.Size.Height - 2 * i + 1)
                g.DrawRectangle(p, r2)
            Next
        End Using

        Dim x = r.Location
        x.X += Padding_L '20
        x.Y += Padding_T '11

        For Each i In Me.Items
            Using p As New Pen(i.LineColor, Me.AxisWidth)
                g.DrawLine(p, x.X, x.Y, x.X + LineLen, x.Y) '26
            End Using
            Me.DrawMark(g, x.X + MarkX, x.Y, If(i.UseMarkColor, i.MarkColor, i.LineColor), i.MarkType)
            Dim sz = Me.GetTextSize(g, TextFont, i.Title)
            Me.DrawString(g, TextFont, i.Title, New Point(x.X + StringX, CInt(x.Y - sz.Height / 2)), System.Drawing.Color.Black)
            x.Y += sz.Height + Padding_Y '5
        Next
    End Sub

    Private Function GetTextSize(g As Graphics, Font As Font, Text As String) As Size
        Dim Result As New Size(0, 0)
        ' Sums rounded-up character widths plus CharSpace between characters; two 6 px characters
        ' give 6+2+6 = 14. Empty text yields 0 x 0.
        For i = 0 To Text.Length - 1
            Dim c As String = Text.Substring(i, 1)
            ' Half-width and full-width spaces are measured as a letter of the same width class,
            ' so a blank takes a letter's width.
            If (c = " ") Then
                c = "A"
            ElseIf (c = "　") Then
                c = "Ａ"
            End If
            Dim Size = Me.MeasureCharacter(g, Font, c)
            ' Height is taken from the last character measured.
            Result.Height = Convert.ToInt32(Math.Ceiling(CDec(Size.Height)))
            Result.Width = Convert.ToInt32(CDec(Result.Width) + Math.Ceiling(CDec(Size.Width)))
            If (i <> Text.Length - 1) Then
                Result.Width += Me.CharSpace
            End If
        Next
        Return Result
    End Function

    Private Function MeasureCharacter(g As Graphics, Font As Font, Text As String) As Size
        ' The hint is switched to AntiAlias only for measuring and then restored, so drawing keeps
        ' the caller's setting.
        Dim m = g.TextRenderingHint
        g.TextRenderingHint = Drawing.Text.TextRenderingHint.AntiAlias
        If (Text = " ") Then
            Text = "A"
        ElseIf (Text = "　") Then
            Text = "Ａ"
        End If
        ' GenericTypographic measures without the default padding, which matches the tight
        ' per-character advance used by DrawString.
        Dim size = g.MeasureString(Text, Font, 1000, StringFormat.GenericTypographic)
        g.TextRenderingHint = m
        Return New Size(CInt(Math.Ceiling(size.Width)), CInt(Math.Ceiling(size.Height)))
    End Function

    Private Sub DrawString(g As Graphics, Font As Font, Text As String, XY As Point, TextColor As Color)
        Dim b = New SolidBrush(TextColor)
        For i = 0 To Text.Length - 1
            Dim c As String = Text.Substring(i, 1)
            If (c = " ") Then
                c = "A"
            ElseIf (c = "　") Then
                c = "Ａ"
            End If
            Dim size = Me.MeasureCharacter(g, Font, c)
            ' Draws the original character (a space stays blank) but advances by the substituted
            ' width, matching GetTextSize.
            g.DrawString(Text.Substring(i, 1), Font, b, XY, StringFormat.GenericTypographic)
            XY.X += size.Width + Me.CharSpace
        Next
        b.Dispose()
    End Sub

End Class
