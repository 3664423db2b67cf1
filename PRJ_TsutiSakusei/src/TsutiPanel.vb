''' <summary>
''' 通知票の項目 Entity1～4 を 1mm = Rate 画素で、Entity1 の左上を DisplayPosition に合わせて描くパネル
''' </summary>
Public Class TsutiPanel
    Inherits UserControl

    ''' <summary>
    ''' Slots 0 to 3 back Entity1 to Entity4; slot 0 is the anchor whose top-left corner maps to
    ''' DisplayPosition.
    ''' </summary>
    Private ReadOnly _Entities(3) As Entity

    Public Sub New()
        ' Double buffering avoids flicker, since every Entity.Updated event repaints the whole
        ' control.
        Me.DoubleBuffered = True
    End Sub

    ''' <summary>Entity1 の左上の位置（画素）</summary>
    Public Property DisplayPosition As Point
    ''' <summary>1mm の画素数</summary>
    Public Property Rate As Single = 4
    ''' <summary>このパネルを載せる背景のパネル</summary>
    Public Property BackgroundPanel As Panel

    Public Property Entity1 As Entity
        Get
            Return _Entities(0)
        End Get
        Set(value As Entity)
            SetEntity(0, value)
        End Set
    End Property

    Public Property Entity2 As Entity
        Get
            Return _Entities(1)
        End Get
        Set(value As Entity)
            SetEntity(1, value)
        End Set
    End Property

    Public Property Entity3 As Entity
        Get
            Return _Entities(2)
        End Get
        Set(value As Entity)
            SetEntity(2, value)
        End Set
    End Property

    Public Property Entity4 As Entity
        Get
            Return _Entities(3)
        End Get
        Set(value As Entity)
            SetEntity(3, value)
        End Set
    End Property

    ''' <summary>項目を入れ替え、項目が変わったら描き直す</summary>
    Private Sub SetEntity(ByVal i As Integer, ByVal value As Entity)
        ' Unhooking the old item first stops a replaced entity from invalidating this panel when
        ' it changes later.
        If _Entities(i) IsNot Nothing Then RemoveHandler _Entities(i).Updated, AddressOf Entity_Updated
        _Entities(i) = value
        If value IsNot Nothing Then AddHandler value.Updated, AddressOf Entity_Updated
        Invalidate()
    End Sub

    Private Sub Entity_Updated(sender As Object, e As EventArgs)
        Invalidate()
    End Sub

    Protected Overrides Sub OnPaint(e As PaintEventArgs)
        MyBase.OnPaint(e)
        ' Without Entity1 there is no anchor, so nothing is drawn even when other slots are set.
        If _Entities(0) Is Nothing Then Exit Sub
        Dim b0 As RectangleF = _Entities(0).Bounds
        For Each en As Entity In _Entities
            If en Is Nothing OrElse Not en.Visible Then Continue For
            ' Offsets are in mm relative to Entity1 and scaled by Rate: with Rate 4, an item at X
            ' 30 while Entity1 is at X 20 draws 40 pixels right of DisplayPosition.X.
            en.Draw(e.Graphics, New PointF(DisplayPosition.X + (en.Bounds.X - b0.X) * Rate, DisplayPosition.Y + (en.Bounds.Y - b0.Y) * Rate), Rate)
        Next
    End Sub
End Class
