Imports ComClass
Imports ComTangen
Imports ComTeacher
Imports ComShare.GL.clsGlobal
''' <summary>
''' 成長の記録【道徳】のグラフ。観点別またはチェックポイント別に、児童の授業（教材）でそれが付いた数を横棒で描く
''' </summary>
Public Class GraphControl
    Inherits System.Windows.Forms.UserControl

    ''' <summary>グラフの種類</summary>
    Public Enum グラフ種類
        観点別
        チェックポイント別
    End Enum

    ''' <summary>
    ''' Set these before calling Initialize. Later changes take effect only when Initialize runs
    ''' again.
    ''' </summary>
    Public Property C_CL As ComClass.CL
    Public Property C_TCN As ComTeacher.TCN
    Public Property JidoId As String = ""
    Public Property L_DOTOKU_TANGEN As List(Of TC_DOTOKU_TANGEN)
    Public Property L_FX_DOTOKU_KANTEN As LIST_FX_DOTOKU_KANTEN
    Public Property L_FX_DOTOKU_KEITOU_COLOR As LIST_FX_DOTOKU_KEITOU_COLOR
    Public Property 種類 As グラフ種類 = グラフ種類.チェックポイント別

    ''' <summary>描く棒（名前、数、色）</summary>
    Friend ReadOnly Bars As New List(Of Tuple(Of String, Integer, Color))

    ''' <summary>
    ''' Double buffering stops flicker when the bars are repainted.
    ''' </summary>
    Public Sub New()
        Me.DoubleBuffered = True
        Me.BackColor = Color.White
    End Sub

    ''' <summary>
    ''' 児童・教材・種類から棒を作り直す
    ''' </summary>
    Public Sub Initialize()
        Bars.Clear()
        ' Without TCN or CL, the bars stay empty and the control repaints blank.
        If C_TCN Is Nothing OrElse C_CL Is Nothing Then Invalidate() : Return
        Dim hojobo As New List(Of JD_DOTOKU_HOJOBO)
        ' Records are gathered for the current semester (G_Gaki), this child and each listed
        ' material. A Nothing material list counts as empty.
        For Each t As TC_DOTOKU_TANGEN In If(L_DOTOKU_TANGEN, New List(Of TC_DOTOKU_TANGEN))
            hojobo.AddRange(C_CL.L_JD_DOTOKU_HOJOBO.FindList(G_Gaki, JidoId, t.KyozaiCd.ToString))
        Next
        If 種類 = グラフ種類.観点別 Then
            For Each k As TC_DOTOKU_KANTEN In C_TCN.L_TC_DOTOKU_KANTEN.LIST
                Dim renNo As Integer = k.RenNo
                Dim nm As String = k.KantenNm
                If String.IsNullOrEmpty(nm) AndAlso L_FX_DOTOKU_KANTEN IsNot Nothing Then
                    ' A viewpoint with no name of its own takes the fixed viewpoint name whose
                    ' KantenCd equals its RenNo.
                    Dim fx = L_FX_DOTOKU_KANTEN.LIST.Find(Function(f) f.KantenCd = renNo)
                    If fx IsNot Nothing Then nm = fx.KantenNm
                End If
                ' A bar's count is the number of distinct materials, not records: records for
                ' materials 3, 3 and 5 give 2.
                Dim cnt As Integer = hojobo.Where(Function(h) h.RenNo = renNo AndAlso h.CheckPoint.Contains("1")).Select(Function(h) h.KyozaiCd).Distinct.Count
                Bars.Add(Tuple.Create(nm, cnt, Color.SteelBlue))
            Next
        Else
            ' Checkpoints are drawn in RenNo order. Each bar counts materials whose record has
            ' that checkpoint set and takes its line's colour.
            For Each cp As TC_DOTOKU_CHECKPOINT In C_TCN.L_TC_DOTOKU_CHECKPOINT.LIST.OrderBy(Function(c) c.RenNo)
                Dim no As Integer = cp.RenNo
                Dim cnt As Integer = hojobo.Where(Function(h) h.GetCheckPointValue(no)).Select(Function(h) h.KyozaiCd).Distinct.Count
                Bars.Add(Tuple.Create(cp.CPNm, cnt, KeitouColor(cp.KeitouNo)))
            Next
        End If
        Invalidate()
    End Sub

    ''' <summary>系統の最初の色（無ければ灰色）</summary>
    Private Function KeitouColor(ByVal KeitouNo As Integer) As Color
        If L_FX_DOTOKU_KEITOU_COLOR IsNot Nothing Then
            ' Find returns the first colour entry for the line. With no list or no entry, the bar
            ' is grey.
            Dim c = L_FX_DOTOKU_KEITOU_COLOR.LIST.Find(Function(x) x.KeitouNo = KeitouNo)
            If c IsNot Nothing Then Return Color.FromArgb(c.R, c.G, c.B)
        End If
        Return Color.Gray
    End Function

    Protected Overrides Sub OnPaint(e As PaintEventArgs)
        MyBase.OnPaint(e)
        If Bars.Count = 0 Then Return
        Dim area As Rectangle = Me.ClientRectangle
        area = New Rectangle(area.X + Padding.Left, area.Y + Padding.Top, area.Width - Padding.Horizontal, area.Height - Padding.Vertical)
        Dim labelW As Integer = Math.Min(240, area.Width \ 3)
        ' The scale is the material count (at least 1), raised to the largest bar so that no bar
        ' overruns. For example, 10 materials and a count of 4 fill 40% of the bar width.
        Dim maxCnt As Integer = Math.Max(1, If(L_DOTOKU_TANGEN Is Nothing, 0, L_DOTOKU_TANGEN.Count))
        maxCnt = Math.Max(maxCnt, Bars.Max(Function(b) b.Item2))
        ' Row height is clamped to 12–32 px: 300 px for 5 bars gives 60, which is clamped to 32.
        Dim h As Integer = Math.Max(12, Math.Min(32, area.Height \ Bars.Count))
        Dim y As Integer = area.Y
        For Each b In Bars
            e.Graphics.DrawString(b.Item1, Me.Font, Brushes.Black, New RectangleF(area.X, y, labelW - 4, h))
            ' The 40 px left after the bar area is room for the count drawn to the right of each
            ' bar.
            Dim w As Integer = CInt((area.Width - labelW - 40) * b.Item2 / maxCnt)
            Using br As New SolidBrush(b.Item3)
                e.Graphics.FillRectangle(br, area.X + labelW, y + 2, w, h - 6)
            End Using
            e.Graphics.DrawString(b.Item2.ToString, Me.Font, Brushes.Black, area.X + labelW + w + 4, y)
            y += h
        Next
    End Sub
End Class
