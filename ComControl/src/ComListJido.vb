''' <summary>
''' 児童の一覧(出席番号＋氏名)。値(SelectedValue)は児童ID。
''' </summary>
Public Class ComListJido
    Inherits UserControl

    ''' <summary>一覧の項目(児童ID・出席番号・氏名)</summary>
    Public Class JidoItem
        ''' <summary>
        ''' Identifier used by SelectedValue, IndexOf and lstRemoveAtId. Matching is by exact string
        ''' equality.
        ''' </summary>
        Public Property JidoId As String
        ''' <summary>
        ''' Sort key for lstAddRow. It stays 0 when the first two characters of the display text are
        ''' not numeric.
        ''' </summary>
        Public Property MeiboNo As Integer
        Public Property Name As String
        ''' <summary>
        ''' Full display text, which the ListBox shows through ToString.
        ''' </summary>
        Public Property Text As String
        Public Overrides Function ToString() As String
            Return Text
        End Function
    End Class

    ''' <summary>選択が変わった</summary>
    Public Event SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs)
    ''' <summary>
    ''' These three events re-raise the inner list's mouse events with this control as the sender.
    ''' </summary>
    Public Event lstJido_MouseDown(ByVal sender As Object, ByVal e As MouseEventArgs)
    Public Event lstJido_MouseMove(ByVal sender As Object, ByVal e As MouseEventArgs)
    Public Event lstJido_MouseUp(ByVal sender As Object, ByVal e As MouseEventArgs)

    ''' <summary>中の一覧</summary>
    Public WithEvents lstJido As ListBox

    Public Sub New()
        MyBase.New()
        ' The list fills the whole control. IntegralHeight False stops the height from snapping to
        ' whole rows.
        lstJido = New ListBox With {.Name = "lstJido", .Dock = DockStyle.Fill, .IntegralHeight = False,
                                    .Font = ComFont.共有フォント("ＭＳ ゴシック", 12.0!), .BorderStyle = BorderStyle.FixedSingle}
        Me.Controls.Add(lstJido)
        Me.Size = New Size(160, 540)
    End Sub

    ''' <summary>
    ''' 児童の一覧を作る(転出等 TenFlg=1 と削除済みは除く)。選択中の児童は残す。
    ''' </summary>
    Public Sub SetListJido(ByVal list As ComClass.LIST_JD_BASE)
        ' The selection is remembered by child ID, not by index, because the rebuilt list can have
        ' different positions.
        Dim strOld As String = Me.SelectedValue
        ' EndUpdate sits in Finally so drawing resumes even if building an entry throws.
        lstJido.BeginUpdate()
        Try
            lstJido.Items.Clear()
            For Each jd As ComClass.JD_BASE In list.LIST
                ' Rows with TenFlg = 1 or DelFlg = 1 are left out.
                If jd.TenFlg = 1 OrElse jd.DelFlg = 1 Then Continue For
                ' The text is built in the layout lstAddRow parses back. For example, MeiboNo 5
                ' and name Taro give " 5  Taro".
                lstAddRow(jd.JidoId, jd.MeiboNo.ToString.PadLeft(2, " "c) & Space(2) & jd.Name)
            Next
        Finally
            lstJido.EndUpdate()
        End Try
        ' Items.Clear left nothing selected. If the old ID is gone, the setter changes nothing,
        ' and the next line selects the first row.
        Me.SelectedValue = strOld
        If lstJido.SelectedIndex < 0 AndAlso lstJido.Items.Count > 0 Then lstJido.SelectedIndex = 0
    End Sub

    ''' <summary>
    ''' 行を足す(表示は「出席番号(2桁)＋空白2つ＋氏名」)
    ''' </summary>
    Public Sub lstAddRow(ByVal strJidoId As String, ByVal strText As String)
        Dim item As New JidoItem With {.JidoId = strJidoId, .Text = strText}
        ' At most the first two characters are trimmed and parsed, so " 5" gives MeiboNo 5.
        Dim strNo As String = strText.Substring(0, Math.Min(2, strText.Length)).Trim
        If IsNumeric(strNo) Then item.MeiboNo = CInt(strNo)
        ' The name starts at position 4, after the two-character number and two spaces. Text of
        ' four characters or fewer gives an empty name.
        item.Name = If(strText.Length > 4, strText.Substring(4), String.Empty)
        Dim i As Integer = 0
        ' The new item goes after every item whose MeiboNo is less than or equal to its own, which
        ' keeps ascending order and puts equal numbers after existing ones. For example, numbers
        ' 1, 3, 3, 7 with a new 3 give index 3. The scan stops at the first item that is not a
        ' JidoItem.
        Do While i < lstJido.Items.Count AndAlso TypeOf lstJido.Items(i) Is JidoItem AndAlso DirectCast(lstJido.Items(i), JidoItem).MeiboNo <= item.MeiboNo
            i += 1
        Loop
        lstJido.Items.Insert(i, item)
    End Sub

    Public Sub lstRemoveAt(ByVal index As Integer)
        ' An out-of-range index is ignored, so an unknown ID passed to lstRemoveAtId (IndexOf
        ' returns -1) removes nothing.
        If index >= 0 AndAlso index < lstJido.Items.Count Then lstJido.Items.RemoveAt(index)
    End Sub

    Public Sub lstRemoveAtId(ByVal strJidoId As String)
        lstRemoveAt(IndexOf(strJidoId))
    End Sub

    ''' <summary>
    ''' Linear scan that returns the first matching position, or -1.
    ''' </summary>
    Private Function IndexOf(ByVal strJidoId As String) As Integer
        For i As Integer = 0 To lstJido.Items.Count - 1
            Dim item = TryCast(lstJido.Items(i), JidoItem)
            If item IsNot Nothing AndAlso item.JidoId = strJidoId Then Return i
        Next
        Return -1
    End Function

    ''' <summary>
    ''' Returns Nothing for any out-of-range index, including -1 for no selection. The getters below
    ''' then return "" or 0.
    ''' </summary>
    Private Function ItemAt(ByVal index As Integer) As JidoItem
        If index < 0 OrElse index >= lstJido.Items.Count Then Return Nothing
        Return TryCast(lstJido.Items(index), JidoItem)
    End Function

    Public Function GetJidoId(ByVal index As Integer) As String
        Dim item = ItemAt(index)
        Return If(item Is Nothing, String.Empty, item.JidoId)
    End Function

    Public Function GetMeiboNo(ByVal index As Integer) As Integer
        Dim item = ItemAt(index)
        Return If(item Is Nothing, 0, item.MeiboNo)
    End Function

    ''' <summary>表示のままの文字(出席番号＋氏名)</summary>
    Public Function GetJidoNm(ByVal index As Integer) As String
        Dim item = ItemAt(index)
        Return If(item Is Nothing, String.Empty, item.Text)
    End Function

    ''' <summary>氏名だけ</summary>
    Public Function GetJidoNmOnly(ByVal index As Integer) As String
        Dim item = ItemAt(index)
        Return If(item Is Nothing, String.Empty, item.Name)
    End Function

    Public ReadOnly Property Items As ListBox.ObjectCollection
        Get
            Return lstJido.Items
        End Get
    End Property

    Public Property SelectedIndex As Integer
        Get
            Return lstJido.SelectedIndex
        End Get
        Set(value As Integer)
            lstJido.SelectedIndex = value
        End Set
    End Property

    ''' <summary>選択中の位置(無選択は -1)</summary>
    Public ReadOnly Property SelectedIndex2 As Integer
        Get
            Return lstJido.SelectedIndex
        End Get
    End Property

    ''' <summary>選択中の児童の氏名(出席番号を除く)</summary>
    Public ReadOnly Property SelectedItemText As String
        Get
            Return GetJidoNmOnly(lstJido.SelectedIndex)
        End Get
    End Property

    ''' <summary>選択中の児童ID(設定するとその児童を選ぶ)</summary>
    Public Property SelectedValue As String
        Get
            Return GetJidoId(lstJido.SelectedIndex)
        End Get
        Set(value As String)
            Dim i As Integer = IndexOf(value)
            ' An ID that is not in the list leaves the current selection unchanged.
            If i >= 0 Then lstJido.SelectedIndex = i
        End Set
    End Property

    Public Overrides Property Text As String
        Get
            ' Returns the selected row's full display text. Assigning Text has no effect.
            Return GetJidoNm(lstJido.SelectedIndex)
        End Get
        Set(value As String)
        End Set
    End Property

    Private Sub lstJido_SelectedIndexChanged1(sender As Object, e As EventArgs) Handles lstJido.SelectedIndexChanged
        ' Re-raised with this control as the sender instead of the inner ListBox.
        RaiseEvent SelectedIndexChanged(Me, e)
    End Sub

    Private Sub lstJido_MouseDown1(sender As Object, e As MouseEventArgs) Handles lstJido.MouseDown
        RaiseEvent lstJido_MouseDown(Me, e)
        ' OnMouseDown is also called, so MouseDown handlers attached to this control receive
        ' clicks on the inner list that covers it.
        Me.OnMouseDown(e)
    End Sub

    Private Sub lstJido_MouseMove1(sender As Object, e As MouseEventArgs) Handles lstJido.MouseMove
        RaiseEvent lstJido_MouseMove(Me, e)
        Me.OnMouseMove(e)
    End Sub

    ''' <summary>ドロップを受けるかどうか(中の一覧にも設定する)</summary>
    Public Overrides Property AllowDrop As Boolean
        Get
            Return MyBase.AllowDrop
        End Get
        Set(value As Boolean)
            MyBase.AllowDrop = value
            ' The inner list covers the whole surface, so it must accept drops as well, or no drop
            ' would reach this control.
            lstJido.AllowDrop = value
        End Set
    End Property

    Private Sub lstJido_DragEnter1(sender As Object, e As DragEventArgs) Handles lstJido.DragEnter
        ' Drag events from the inner list are passed to this control's own handlers.
        Me.OnDragEnter(e)
    End Sub

    Private Sub lstJido_DragDrop1(sender As Object, e As DragEventArgs) Handles lstJido.DragDrop
        Me.OnDragDrop(e)
    End Sub

    Private Sub lstJido_MouseUp1(sender As Object, e As MouseEventArgs) Handles lstJido.MouseUp
        RaiseEvent lstJido_MouseUp(Me, e)
        Me.OnMouseUp(e)
    End Sub
End Class
