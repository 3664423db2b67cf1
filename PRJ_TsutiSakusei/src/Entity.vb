''' <summary>
''' 通知票の項目（図形）。レイアウトXMLの &lt;Item&gt; 1つ。位置と大きさは用紙上の mm
''' </summary>
Public Class Entity

    ''' <summary>項目の内容が変わった（表示し直す）</summary>
    Public Event Updated As EventHandler

    ''' <summary>図形名（「総合所見」「特別活動の記録」など）</summary>
    Public Property SubName As String = String.Empty
    ''' <summary>リンク先の図形（G_Manager.対象図形 と照らす分類）</summary>
    Public Property LinkName As String = String.Empty
    ''' <summary>見出し</summary>
    Public Property Title As String = String.Empty
    ''' <summary>教科別所見の教科（0:教科によらない）</summary>
    Public Property SubjectCd As Integer
    ''' <summary>印刷する学期（空は全学期）</summary>
    Public Property Gaki As New List(Of Integer)
    ''' <summary>位置と大きさ（mm）</summary>
    Public Property Bounds As RectangleF
    ''' <summary>文字の大きさ（pt）</summary>
    Public Property FontSize As Single = 10.5F
    ''' <summary>欄（予備項目は欄名が連番）。欄の無い項目は名前が空の欄1つ</summary>
    Public Property Fields As New List(Of EntityField)

    ''' <summary>
    ''' Holds the layout flag alone. The Visible getter also checks the term.
    ''' </summary>
    Private _Visible As Boolean = True

    ''' <summary>
    ''' 通知票に表示される項目か（レイアウトで表示し、G_Gaki の学期に印刷する）
    ''' </summary>
    Public Property Visible As Boolean
        Get
            ' For example, with Gaki = {1, 2} and G_Gaki = 3 this returns False even when the
            ' layout flag is True. An empty Gaki matches every term.
            Return _Visible AndAlso (Gaki.Count = 0 OrElse Gaki.Contains(G_Gaki))
        End Get
        Set(value As Boolean)
            ' Stores only the layout flag, so reading Visible right after setting True can still
            ' give False.
            _Visible = value
        End Set
    End Property

    ''' <summary>すべての欄の文字を枠に合わせて縮めるか</summary>
    Public Sub SetAutoFontControl(ByVal AutoFont As Boolean)
        For Each f As EntityField In Fields
            f.AutoFont = AutoFont
        Next
    End Sub

    ''' <summary>欄ごとに文字を縮めるか（欄の順。Nothing は変えない）</summary>
    Public Sub SetAutoFontControl(ByVal AutoFonts() As Boolean)
        If AutoFonts Is Nothing Then Exit Sub
        ' Only the shorter of the two lengths is used. Extra flags are ignored, and extra fields
        ' keep their setting.
        For i As Integer = 0 To Math.Min(AutoFonts.Length, Fields.Count) - 1
            Fields(i).AutoFont = AutoFonts(i)
        Next
    End Sub

    ''' <summary>連番 RenNo の欄（予備項目）の文字を縮めるか</summary>
    Public Sub SetAutoFontControl(ByVal RenNo As Integer, ByVal AutoFont As Boolean)
        ' Matches fields whose name is the number as text, for example RenNo 3 matches "3". No
        ' match changes nothing.
        For Each f As EntityField In Fields.Where(Function(x) x.Name = CStr(RenNo))
            f.AutoFont = AutoFont
        Next
    End Sub

    ''' <summary>Updated を起こす</summary>
    Public Sub RaiseUpdatedEvent()
        ' Handlers receive this entity as sender and empty event args.
        RaiseEvent Updated(Me, EventArgs.Empty)
    End Sub

    ''' <summary>名前が Names のどれかの欄があるか</summary>
    Friend Function HasField(ByVal Names() As String) As Boolean
        ' Names must not be Nothing.
        Return Fields.Any(Function(f) Names.Contains(f.Name))
    End Function

    ''' <summary>
    ''' 項目を左上 Origin（画素）、1mm = Rate 画素で描く。見出しは左、欄は上から順に並べ、
    ''' 入力中の欄（G_Manager.対象フィールド）はプレビューでは色を付ける
    ''' </summary>
    Friend Sub Draw(ByVal g As Graphics, ByVal Origin As PointF, ByVal Rate As Single)
        ' Bounds is in mm and multiplied by Rate to get pixels. The drawing position comes from
        ' Origin, not from Bounds.
        Dim all As New RectangleF(Origin.X, Origin.Y, Bounds.Width * Rate, Bounds.Height * Rate)
        Dim body As RectangleF = all
        Using pen As New Pen(Color.Black)
            If Not String.IsNullOrEmpty(Title) Then
                ' The title column is a fixed 24 mm wide and full height, and the fields take the
                ' rest to its right.
                Dim t As New RectangleF(all.X, all.Y, C_TitleWidth * Rate, all.Height)
                DrawLabel(g, Title, t, Pixel(FontSize, Rate))
                g.DrawRectangle(pen, t.X, t.Y, t.Width, t.Height)
                body = New RectangleF(t.Right, all.Y, all.Width - t.Width, all.Height)
            End If
            ' Fields share the height equally. Math.Max avoids a division by zero when there are
            ' no fields, and then the loop below draws nothing.
            Dim h As Single = body.Height / Math.Max(Fields.Count, 1)
            For i As Integer = 0 To Fields.Count - 1
                Dim f As EntityField = Fields(i)
                Dim row As New RectangleF(body.X, body.Y + h * i, body.Width, h)
                ' A 30 mm name column is drawn only with several fields whose names are not
                ' numeric, so a lone field or numbered spare fields use the full width.
                If Fields.Count > 1 AndAlso Not IsNumeric(f.Name) Then
                    Dim l As New RectangleF(row.X, row.Y, C_LabelWidth * Rate, h)
                    DrawLabel(g, f.Name, l, Pixel(FontSize, Rate))
                    g.DrawRectangle(pen, l.X, l.Y, l.Width, l.Height)
                    row = New RectangleF(l.Right, row.Y, row.Width - l.Width, h)
                End If
                ' Highlighting happens only in preview and only when the field's name is in the
                ' target field list.
                If G_Manager.Preview AndAlso G_Manager.対象フィールド IsNot Nothing AndAlso G_Manager.対象フィールド.Contains(f.Name) Then
                    g.FillRectangle(Brushes.LightYellow, row)
                End If
                ' A 2 px margin on each side keeps the text off the border.
                Dim box As New RectangleF(row.X + 2, row.Y + 2, row.Width - 4, row.Height - 4)
                ' The size actually used is stored in DrawnSize, so it can be read after drawing.
                f.DrawnSize = FitFont(g, f.Text, box.Size, Pixel(FontSize, Rate), f.AutoFont)
                Using ft As New Font(C_FontName, f.DrawnSize, GraphicsUnit.Pixel)
                    g.DrawString(f.Text, ft, Brushes.Black, box)
                End Using
                g.DrawRectangle(pen, row.X, row.Y, row.Width, row.Height)
            Next
        End Using
    End Sub

    ''' <summary>見出しを枠 Box の中央に、収まる大きさで描く</summary>
    Private Shared Sub DrawLabel(ByVal g As Graphics, ByVal Text As String, ByVal Box As RectangleF, ByVal Size As Single)
        ' Titles and field labels always shrink to fit, whatever the field's AutoFont setting.
        Using fnt As New Font(C_FontName, FitFont(g, Text, Box.Size, Size, True), GraphicsUnit.Pixel),
              fmt As New StringFormat With {.Alignment = StringAlignment.Center, .LineAlignment = StringAlignment.Center}
            g.DrawString(Text, fnt, Brushes.Black, Box, fmt)
        End Using
    End Sub

    ''' <summary>文字の大きさ pt を 1mm = Rate 画素の画素数にする</summary>
    Private Shared Function Pixel(ByVal Pt As Single, ByVal Rate As Single) As Single
        ' 1 pt is 25.4/72 mm, then mm times Rate gives pixels. For example, 10.5 pt at Rate 4 is
        ' about 14.8 px.
        Return Pt * 25.4F / 72.0F * Rate
    End Function

    ''' <summary>
    ''' AutoFont なら文字が枠 Box に収まるまで大きさ Size（画素）を縮める（最小 4 画素）
    ''' </summary>
    Friend Shared Function FitFont(ByVal g As Graphics, ByVal Text As String, ByVal Box As SizeF, ByVal Size As Single, ByVal AutoFont As Boolean) As Single
        ' Without AutoFont, or with no text, the size is returned unchanged.
        If Not AutoFont OrElse String.IsNullOrEmpty(Text) Then Return Size
        ' Shrinks by 10% each step while the text, wrapped at the box width, is taller than the
        ' box. For example, 20 becomes 18 and then 16.2.
        Do While Size > 4
            Using ft As New Font(C_FontName, Size, GraphicsUnit.Pixel)
                If g.MeasureString(Text, ft, CInt(Box.Width)).Height <= Box.Height Then Exit Do
            End Using
            Size *= 0.9F
        Loop
        ' The loop can end below 4, for example 4.3 × 0.9 = 3.87, so the result is raised back to
        ' 4.
        Return Math.Max(Size, 4)
    End Function

    ''' <summary>
    ''' The one font used for titles, field labels and field text.
    ''' </summary>
    Private Const C_FontName As String = "MS Mincho"
    ''' <summary>
    ''' Widths in mm, multiplied by Rate when drawn.
    ''' </summary>
    Private Const C_TitleWidth As Single = 24
    Private Const C_LabelWidth As Single = 30
End Class

''' <summary>
''' 項目の欄（名前、児童の文字、縮める設定）
''' </summary>
Public Class EntityField
    ''' <summary>
    ''' Empty for the single unnamed field, and a number as text for spare items. Draw and
    ''' SetAutoFontControl rely on this.
    ''' </summary>
    Public Property Name As String = String.Empty
    Public Property Text As String = String.Empty
    Public Property AutoFont As Boolean
    ''' <summary>最後に描いた文字の大きさ（画素）</summary>
    Public Property DrawnSize As Single
End Class
