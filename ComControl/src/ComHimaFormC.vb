''' <summary>
''' 右パネル(pnlRight)と元に戻す/やり直し(pnlUndoRedo)を持つ業務画面の基底フォーム。
''' 元に戻す/やり直しは 031 ComUndoRedo.UndoRedoManager に記録する(UNDOREDO使用)。
''' </summary>
Public Class ComHimaFormC
    Inherits ComHimaFormB

    ''' <summary>
    ''' pnlRight sits in pnlBase at x 898, just to the right of pnlFill, which the constructor
    ''' narrows to 884 wide. That leaves a 14-pixel gap, so the two panels never overlap.
    ''' </summary>
    Protected Friend WithEvents pnlRight As ComHimaSubPanel
    Protected Friend WithEvents pnlUndoRedo As Panel
    Protected Friend WithEvents btnUndo As ComHimaButton
    Protected Friend WithEvents btnRedo As ComHimaButton

    ''' <summary>
    ''' Stays Nothing unless UNDOREDO使用 is True when the form loads outside design mode. The members
    ''' below check for Nothing before using it. The button handlers can run only after the buttons
    ''' are enabled, and only _UndoRedo_UpdatedUndoRedo enables them.
    ''' </summary>
    Private WithEvents _UndoRedo As ComUndoRedo.UndoRedoManager

    ''' <summary>元に戻す/やり直しを使う</summary>
    Public Property UNDOREDO使用 As Boolean
    ''' <summary>元に戻す/やり直しの記録を児童ごとに分ける児童リスト</summary>
    Public Property UNDOREDO児童リスト As ComListJido
    ''' <summary>元に戻す/やり直しの記録を選択ごとに分けるコンボ</summary>
    Public Property UNDOREDO対象コンボ As ComboBox

    Public Sub New()
        MyBase.New()
        ' 画面デザイナーは pnlRight に幅 212 のパネル(ボタンは x 14・幅 185)を置き、pnlFill の中身は x 884 までに置く
        pnlRight = New ComHimaSubPanel With {.Name = "pnlRight", .Location = New Point(898, 50), .Size = New Size(212, 558), .BackColor = Color.White, .ArrangeType = ComHimaSubPanel.整列.縦}
        pnlFill.Size = New Size(884, 558)
        ' 画面デザイナーは pnlUndoRedo をフォーム直下に置き、フォームの座標(上段の右、(932, 65) や (1043, 67)。幅は右の「語尾の変換」やフォームの端までの 88)で位置を付けるので、フォームに置く
        pnlUndoRedo = New Panel With {.Name = "pnlUndoRedo", .Location = New Point(591, 69), .Size = New Size(88, 38), .Visible = False}
        btnUndo = New ComHimaButton With {.Name = "btnUndo", .ImageName = "元に戻す", .Location = New Point(0, 0), .Size = New Size(43, 36), .Enabled = False}
        ' Redo starts at x 45, which is Undo's 43 pixels plus a 2-pixel gap. The two buttons then
        ' fill the panel's 88-pixel width exactly.
        btnRedo = New ComHimaButton With {.Name = "btnRedo", .ImageName = "やり直し", .Location = New Point(45, 0), .Size = New Size(43, 36), .Enabled = False}
        pnlUndoRedo.Controls.AddRange(New Control() {btnUndo, btnRedo})
        pnlBase.Controls.Add(pnlRight)
        Me.Controls.Add(pnlUndoRedo)
    End Sub

    Protected Overrides Sub OnLoad(e As EventArgs)
        If UNDOREDO使用 AndAlso Not Me.DesignMode Then
            ' The manager receives whether a term combo is in use (any kind other than なし), the
            ' subject and class combo flags, the target combo and the child list. Nothing is
            ' passed in the two remaining slots.
            _UndoRedo = New ComUndoRedo.UndoRedoManager(学期コンボ種類 <> 学期種類.なし, 教科コンボ使用, 学級コンボ使用,
                                                        UNDOREDO対象コンボ, Nothing, UNDOREDO児童リスト, Nothing)
            pnlUndoRedo.Visible = True
            pnlUndoRedo.BringToFront() ' デザイナーが後から pnlBase を前に出しても隠れないように
        End If
        ' Called after the manager is created, so the base class's load processing already sees
        ' UndoRedo set.
        MyBase.OnLoad(e)
    End Sub

#Region "元に戻す/やり直し"
    ''' <summary>入力コントロールがフォーカスを得た(ComEdit/ComNumber から)</summary>
    Friend Sub UndoRedoEnter(ByVal ctl As Control, ByVal value As Object)
        ' Focus-in on a screen without undo/redo is simply ignored.
        If _UndoRedo IsNot Nothing Then _UndoRedo.Enter(ctl, value)
    End Sub

    ''' <summary>入力コントロールの値が変わった(フォーカスを失う時)</summary>
    Friend Sub UndoRedoSetAfter(ByVal ctl As Control, ByVal before As Object, ByVal after As Object)
        If _UndoRedo Is Nothing Then Exit Sub
        ' The change is recorded with SetAfter before Leave is reported with the same new value.
        ' Both calls are skipped when undo/redo is off.
        _UndoRedo.SetAfter(ctl, before, after)
        _UndoRedo.Leave(ctl, after)
    End Sub

    ''' <summary>元に戻す/やり直しの記録（UNDOREDO使用の画面だけ。表(ComSpread)のセルの変更もここへ記録する）</summary>
    Public ReadOnly Property UndoRedo As ComUndoRedo.UndoRedoManager
        Get
            ' Returns Nothing on screens that don't use undo/redo, so callers such as ComSpread
            ' must check for it.
            Return _UndoRedo
        End Get
    End Property

    ''' <summary>すべての記録を消す</summary>
    Public Sub AllClearUndoRedo()
        If _UndoRedo IsNot Nothing Then _UndoRedo.AllClear()
    End Sub

    ''' <summary>今の選択(学期・教科・学級・コンボ)の記録を消す</summary>
    Public Sub ClearUndoRedo()
        If _UndoRedo IsNot Nothing Then _UndoRedo.Clear()
    End Sub

    ''' <summary>コントロールの記録を消す</summary>
    Public Sub ClearControlUndoRedo(ByVal ctl As Control)
        If _UndoRedo IsNot Nothing Then _UndoRedo.ControlClear(ctl)
    End Sub

    Private Sub _UndoRedo_UpdatedUndoRedo() Handles _UndoRedo.UpdatedUndoRedo
        ' Runs each time the manager reports a change, keeping each button's enabled state in step
        ' with what can actually be undone or redone.
        btnUndo.Enabled = _UndoRedo.CanUndo
        btnRedo.Enabled = _UndoRedo.CanRedo
    End Sub

    Private Sub btnUndo_Click(sender As Object, e As EventArgs) Handles btnUndo.Click
        _UndoRedo.Undo()
    End Sub

    Private Sub btnRedo_Click(sender As Object, e As EventArgs) Handles btnRedo.Click
        _UndoRedo.Redo()
    End Sub
#End Region

End Class

''' <summary>
''' ComHimaFormB の別名の基底(画面表示理由 などの列挙を共有する)
''' </summary>
Public Class ComMelvoraFormB
    Inherits ComHimaFormB
End Class

''' <summary>
''' ComHimaFormC の別名の基底
''' </summary>
Public Class ComMelvoraFormC
    Inherits ComHimaFormC
End Class
