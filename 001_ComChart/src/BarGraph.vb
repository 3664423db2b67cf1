' Draws horizontal percentage bars into a new bitmap sized by Size. The properties hold colors,
' line widths and values, and both drawing methods read them. CreateImage draws one bar from Value
' and can place one average marker from AverageValue. CreateImageEx stacks one bar per entry of
' lstValue, with an optional shaded region behind them from prmTaido, and takes its colors from
' the prmSY lookups. Report mode doubles MarkSize, FrameWidth and TaidoWidth once per instance, at
' the first call of either method. Setting ReportPictureSize before drawing switches that mode on.
Imports System.Drawing.Drawing2D

''' <summary>
''' 棒グラフを描画するコンポーネント
''' </summary>
''' <remarks></remarks>
Public Class BarGraph

    ''' <summary>コンポーネントの色</summary>
    Public Property BackColor As Color = Color.White
    ''' <summary>大きさ</summary>
    Public Property Size As Size = New Size(200, 200)
    ''' <summary>度数を示す四角の塗り色</summary>
    Public Property FillColor As Color = Color.DodgerBlue
    ''' <summary>度数を示す四角の枠色</summary>
    Public Property FrameColor As Color = Color.DodgerBlue
    ''' <summary>枠太さ</summary>
    Public Property FrameWidth As Integer = 1
    ''' <summary>中心線の色</summary>
    Public Property CenterLineColor As Color = Color.DarkGray
    ''' <summary>達成基準の太さ</summary>
    Public Property TaidoWidth As Integer = 2
    ''' <summary>平均偏差値を表示するかどうか</summary>
    Public Property ShowAverage As Boolean = True
    ''' <summary>平均偏差値の色</summary>
    Public Property AverageColor As Color = Color.Orange
    ''' <summary>パターン印刷するかどうか</summary>
    Public Property Pattern As Boolean = False
    ''' <summary>バーの高さ</summary>
    Public Property BarHeight As Integer = -1
    ''' <summary>バーの垂直位置</summary>
    Public Property Value As Integer = 0
    ''' <summary>平均値のバーの垂直位置(-1でマークなし)</summary>
    Public Property AverageValue As Integer = -1
    ''' <summary>帳票（長率モード）かどうか</summary>
    Public Property ReportMode As Boolean = False
    ''' <summary>背景が抜けかどうか</summary>
    Public Property 背景透明 As Boolean = False
    ''' <summary>マークの大きさ</summary>
    Public Property MarkSize As Integer = 3
    ''' <summary>イメージの解像度（X）</summary>
    Public Property DpiX As Integer = 200
    ''' <summary>イメージの解像度（Y）</summary>
    Public Property DpiY As Integer = 200
    ''' <summary>
    ''' Shared by both drawing methods so that the report-mode doubling happens only once per
    ''' instance; without it, every later call would double the widths again.
    ''' </summary>
    Private _reportScaled As Boolean = False

    ''' <summary>帳票に印刷する画像のサイズを設定します</summary>
    Public WriteOnly Property ReportPictureSize As SizeF
        Set(ByVal value As SizeF)
            ' Turns inches into pixels with separate horizontal and vertical resolutions, e.g. 1.5
            ' x 0.25 inches at 200 dpi gives 300 x 50 pixels; the Single products are rounded to
            ' Integer on conversion.
            Size = New Size(value.Width * DpiX, value.Height * DpiY)
            ReportMode = True
        End Set
    End Property


    ''' <summary>
    ''' Uses only DpiX, so vertical lengths convert correctly only when DpiY equals DpiX.
    ''' </summary>
    Public Function InchToPixcel(ByVal inch As Single) As Integer
        Return inch * DpiX
    End Function


    ''' <summary>
    ''' イメージを生成する
    ''' </summary>
    ''' <returns>イメージ</returns>
    ''' <remarks></remarks>
    Public Overridable Function CreateImage() As Image
        Dim bmp As New Bitmap(Size.Width, Size.Height)
        Dim g As Graphics
        Dim centerY As Integer
        Dim height As Integer
        Dim x As Integer
        Dim y As Integer
        Dim w As Integer
        Dim framePen As Pen
        Dim average As Integer
        Dim p1 As Point
        Dim p2 As Point
        Dim p3 As Point
        Dim path As GraphicsPath

        ' Doubling changes the public properties themselves, so callers reading MarkSize or
        ' FrameWidth afterwards see the doubled values.
        If ReportMode = True AndAlso Not _reportScaled Then
            _reportScaled = True
            MarkSize *= 2
            FrameWidth *= 2
            TaidoWidth *= 2
        End If

        'Graphicsオブジェクトを作成（描画先をBitmapに）
        g = Graphics.FromImage(bmp)

        g.FillRectangle(New SolidBrush(BackColor), New Rectangle(0, 0, Size.Width, Size.Height)) '背景
        '中心線
        centerY = Size.Width / 2
        ' The variable named centerY holds an x coordinate: the line is vertical at half the
        ' width, e.g. x = 100 for a width of 200.
        g.DrawLine(New Pen(CenterLineColor, FrameWidth), centerY, 0, centerY, Size.Height)

        ' The bar starts a quarter of the height down and is half the height thick, so it is
        ' vertically centered; for 200 x 200 and Value 60 it covers x 0 to 119 and y 50 to 149.
        height = Size.Height / 4
        If Value > 0 Then
            x = 0
            ' Value is treated as a percentage of the full width; values above 100 draw past the
            ' right edge.
            y = Size.Width * (Value / 100)
            w = Size.Height / 2
            g.FillRectangle(New SolidBrush(FillColor), New Rectangle(x, height, y, w)) '塗り
            framePen = New Pen(FrameColor)
            Try
                ' The outline uses x + y - 1 and height + w - 1 so that all four edges lie on the
                ' last filled pixels rather than one pixel outside the fill.
                g.DrawLine(framePen, x, height, x + y - 1, height)
                g.DrawLine(framePen, x + y - 1, height, x + y - 1, height + w - 1)
                g.DrawLine(framePen, x + y - 1, height + w - 1, x, height + w - 1)
                g.DrawLine(framePen, x, height + w - 1, x, height) '左
            Finally
                If framePen IsNot Nothing Then
                    framePen.Dispose()
                End If
            End Try
        End If

        ' The marker is drawn even when Value is 0, because only -1 suppresses it.
        If ShowAverage = True AndAlso AverageValue <> -1 AndAlso Value <> -1 Then '平均偏差値三角のマーク
            average = Size.Width * AverageValue / 100
            ' The triangle points down with its tip 2 pixels above the bar; with height 50,
            ' AverageValue 50, width 200 and MarkSize 3 the corners are (97,42), (103,42) and
            ' (100,48).
            p1 = New Point(average - MarkSize, height - MarkSize * 2 - 2)
            p2 = New Point(average + MarkSize, height - MarkSize * 2 - 2)
            p3 = New Point(average, height - 2)
            path = New GraphicsPath
            path.AddLine(p1, p2)
            path.AddLine(p2, p3)
            path.AddLine(p3, p1)
            g.FillPath(New SolidBrush(AverageColor), path)
            g.DrawPath(New Pen(AverageColor), path)
        End If

        g.Dispose()

        If 背景透明 = True Then
            ' Every pixel exactly equal to BackColor becomes transparent, including bar or marker
            ' pixels if they share that color.
            bmp.MakeTransparent(BackColor)
        End If
        Return bmp

    End Function

    ''' <summary>
    ''' Matches the bar thickness used by CreateImage (half the image height).
    ''' </summary>
    Public Function GetBarHeight() As Integer
        Return Size.Height / 2
    End Function


    ''' <summary>
    ''' イメージを生成する
    ''' </summary>
    ''' <returns>イメージ</returns>
    ''' <remarks></remarks>
    Public Overridable Function CreateImageEx(ByVal prmSY As ComSys.SY, ByVal prmSubjectCd As Integer, _
                                              ByVal lstKanten As List(Of Integer), ByVal lstValue As List(Of Integer), _
                                              ByVal lstAverage As List(Of Integer), ByVal prmTaido As Integer, _
                                              ByVal prmTaidoHyoka As String, ByVal prmHeight As Integer, _
                                              ByVal prmInterval As Integer) As Image

        Dim bmp As New Bitmap(Size.Width, Size.Height)
        Dim g As Graphics
        Dim centerY As Integer
        Dim height As Integer
        Dim barThickness As Integer
        Dim top As Integer
        Dim hasKantenD As Boolean
        Dim lstKantens As List(Of ComSys.SY_KANTEN)
        Dim cTaidoL As Color
        Dim cTaidoD As Color
        Dim taidoX As Integer
        Dim taidoBrush As HatchBrush
        Dim v As Integer
        Dim cBar As Color
        Dim barX As Integer
        Dim average As Integer
        Dim p1 As Point
        Dim p2 As Point
        Dim p3 As Point
        Dim path As GraphicsPath

        If ReportMode = True AndAlso Not _reportScaled Then
            _reportScaled = True
            MarkSize *= 2
            FrameWidth *= 2
            TaidoWidth *= 2
        End If

        hasKantenD = True
        ' Only the first entry of lstKanten decides whether the list is requested with hasKantenD,
        ' so lstKanten must hold at least one item.
        If ComShare.clsUtil.GetPKanten(lstKanten.Item(0)) = 0 Then
            hasKantenD = False
        End If
        lstKantens = prmSY.L_SY_KANTEN.GetKantenList(prmSubjectCd, hasKantenD, True, False)


        'Graphicsオブジェクトを作成（描画先をBitmapに）
        g = Graphics.FromImage(bmp)

        g.FillRectangle(New SolidBrush(BackColor), New Rectangle(0, 0, Size.Width, Size.Height)) '背景


        If prmTaido > 0 Then
            cTaidoL = prmSY.L_SY_GRAPH_COLOR.GetColor(prmSubjectCd, ComShare.clsUtil.GetKanten(13, 0), 0)
            cTaidoD = prmSY.L_SY_GRAPH_COLOR.GetColor(prmSubjectCd, ComShare.clsUtil.GetKanten(13, 0), 1)
            ' The shaded region spans from the left edge to prmTaido percent of the width, e.g. 70
            ' percent of 200 gives taidoX = 140.
            taidoX = Size.Width * (prmTaido / 100)
            If Pattern = False Then
                g.FillRectangle(New SolidBrush(cTaidoL), New Rectangle(0, 0, taidoX, Size.Height)) '達成目標
            Else
                ' In pattern mode the hatch density follows the grade: "A" gives 20 percent, "B"
                ' 10 percent and any other value 5 percent, black dots on a transparent base.
                Select Case prmTaidoHyoka
                    Case "A"
                        taidoBrush = New HatchBrush(HatchStyle.Percent20, Color.Black, Color.Transparent) '達成目標
                    Case "B"
                        taidoBrush = New HatchBrush(HatchStyle.Percent10, Color.Black, Color.Transparent) '達成目標
                    Case Else
                        taidoBrush = New HatchBrush(HatchStyle.Percent05, Color.Black, Color.Transparent) '達成目標
                End Select
                g.FillRectangle(taidoBrush, New Rectangle(0, 0, taidoX, Size.Height)) '達成目標
            End If
            ' A solid strip TaidoWidth pixels wide ends at taidoX and marks the edge of the region
            ' with the second color from the lookup.
            g.FillRectangle(New SolidBrush(cTaidoD), New Rectangle(taidoX - TaidoWidth, 0, TaidoWidth, Size.Height)) '達成目標
            g.DrawRectangle(New Pen(cTaidoD, FrameWidth), New Rectangle(taidoX - TaidoWidth, 0, TaidoWidth, Size.Height)) '達成目標border
        End If

        '中心線
        centerY = Size.Width / 2
        ' The center line is drawn after the shaded region so that it stays visible over it.
        g.DrawLine(New Pen(CenterLineColor, FrameWidth), centerY, 0, centerY, Size.Height)

        top = 0

        '値バー
        height = prmHeight / 4
        barThickness = prmHeight / 2
        If BarHeight <> -1 Then
            ' A set BarHeight overrides the default half-height bar and centers it in the row;
            ' with prmHeight 40 and BarHeight 10 the bar starts 15 pixels into the row and is 10
            ' thick.
            height = (prmHeight - BarHeight) / 2
            barThickness = BarHeight
        End If
        ' lstKanten and lstAverage are read with the same index v, so each must have at least as
        ' many items as lstValue.
        For v = 0 To lstValue.Count - 1
            If lstValue.Item(v) > 0 Then
                cBar = prmSY.L_SY_GRAPH_COLOR.GetColor(prmSubjectCd, lstKanten.Item(v), 0)
                barX = Size.Width * (lstValue.Item(v) / 100)
                g.FillRectangle(New SolidBrush(cBar), New Rectangle(0, top + height, barX, barThickness)) '塗り
            '枠
            g.DrawLine(New Pen(FrameColor, FrameWidth), 0, top + height, barX, top + height)
            g.DrawLine(New Pen(FrameColor, FrameWidth), barX, top + height, barX, top + height + barThickness)
            g.DrawLine(New Pen(FrameColor, FrameWidth), barX, top + height + barThickness, 0, top + height + barThickness)
            End If

            If ShowAverage = True AndAlso lstAverage.Item(v) <> -1 AndAlso lstValue.Item(v) <> -1 Then '平均偏差値三角のマーク
                average = Size.Width * lstAverage.Item(v) / 100
                ' A marker at exactly 100 percent is moved left by MarkSize so that it is not half
                ' cut off at the right edge; with width 200 and MarkSize 6 it then spans x 188 to
                ' 200 instead of 194 to 206.
                If lstAverage.Item(v) = 100 Then
                    average -= MarkSize
                End If
                p1 = New Point(average - MarkSize, top + height - MarkSize * 2 - 2)
                p2 = New Point(average + MarkSize, top + height - MarkSize * 2 - 2)
                p3 = New Point(average, top + height - 2)
                path = New GraphicsPath
                path.AddLine(p1, p2)
                path.AddLine(p2, p3)
                path.AddLine(p3, p1)
                g.FillPath(New SolidBrush(AverageColor), path)
                g.DrawPath(New Pen(AverageColor), path)
            End If


            ' Each row takes prmHeight plus a gap of prmInterval, so with 40 and 10 the rows start
            ' at y 0, 50 and 100; Size.Height must cover all rows or the lower ones are clipped.
            top += prmHeight + prmInterval

        Next

        g.Dispose()

        Return bmp

    End Function


End Class
