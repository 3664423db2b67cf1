' Runs the seat-assignment screen: reloads seat data when the class changes, handles the radio
' buttons that set the 京滝 layout values, and launches the print, Excel and seat-setting dialogs.
' Children move between the list box lstJidou and the seat panels by drag and drop. MouseDown
' records a point, MouseMove starts the drag and stores the child record in MouseDownCtrl, and the
' drop handlers read that record, update the seat numbers (ZasekiIti) and panel images, rebuild
' the sorted list and save through C_CL.L_JD_BASE.SetData. _LoadFlag is shared by most handlers:
' while it is True, reload and radio-change events return at once.
Imports ComClass
Imports ComDB
Imports ComShare
Imports ComShare.GL
Imports GrapeCity.ActiveReports
Imports ComControl
Imports System.IO

Partial Public Class F_Seat
    Inherits ComControl.ComHimaFormC

#Region "定数宣言"

    ''' <summary>
    ''' Guard read by both 京滝 radio handlers; while True they ignore CheckedChanged events.
    ''' </summary>
    Private _KyotakuChangeFlg As Boolean = False    '京滝変更制御

#End Region

#Region "変数宣言"

    '児童座席クラス

    'コントロールのっかった児童

    'マウスダウンポイント
    Private mMouseDownPoint As Point = Point.Empty
    ''' <summary>
    ''' Left-button press point in lstJidou; a non-empty value lets lstJidou_MouseMove start one
    ''' drag, after which it is reset to Point.Empty.
    ''' </summary>
    Private mMouseDownPointTukue As Point = Point.Empty

    '児童アイコン

    '机アイコン

    Private XlsCreator1 As New ComExcel
#End Region

    ''' <summary>
    ''' コンストラクタ
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub New()
        ' この呼び出しはデザイナーで必要です。
        InitializeComponent()
    End Sub

    '面談データ読込み（ここが一番最初に実行される）
    Protected Overrides Function OnPreClassDataReload() As Boolean
        '初期表示時は、Indexchangedでは動作しない
        If _LoadFlag = True Then
            ' While _LoadFlag is set, the reload is treated as successful without calling
            ' ProcExecute.
            Return True
        End If

        ' The base class receives ProcExecute's result unchanged, so a False result is passed
        ' straight back to it.
        Return ProcExecute()
    End Function

    '面談データ読込み後
    Protected Overrides Sub OnPostClassDataReload()
        '初期表示時は、Indexchangedでは動作しない
        If _LoadFlag = True Then Return

        ' Steps run in a fixed order: clear the selection and seats, rebuild the list, create
        ' icons, move desks, lay out seats, then place children. Each later step needs the icons
        ' and list built before it.
        Try
            'クラスの値がない場合は処理しない
            If cmbClass.SelectedIndex < 0 Then Return

            '生徒一覧選択解除
            lstJidou.SelectedIndices.Clear()

            '全座席初期化
            AllSeat_Clear()

            '生徒一覧出力
            If JidoList_Set() = False Then Return

            ' 児童アイコン作成
            JidouIcon_Create()

            '児童数が机の数よりも少ない場合は終了
            If C_JD_ZASEKI.LIST.Count < DBGlobal.G_TC.L_TC_CLASS.LIST.Count Then
                ' 画面更新(机数の指定により表示座席が変わるため)
                Refresh()

                ' When C_JD_ZASEKI.LIST has fewer entries than DBGlobal.G_TC.L_TC_CLASS.LIST, the
                ' screen is only repainted. Desk movement, seat layout and child placement are
                ' skipped.
                Return
            End If

            '机移動(机数の指定により表示座席が変わるため)
            subKyotakuLocation()

            ' シート配置設定
            Seat_Setting(0, 0)

            ' 児童位置設定
            JidoIti_Setting()
        Catch ex As Exception
            Throw ex
        Finally

        End Try
    End Sub

    '京滝チェック変更処理
    Private Sub KyotakuLCR_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Kyotaku_L.CheckedChanged, Kyotaku_C.CheckedChanged, Kyotaku_R.CheckedChanged
        '初期表示時は、Indexchangedでは動作しない
        If _LoadFlag = True Then Return

        '変更制御
        If _KyotakuChangeFlg = True Then Return

        ' One handler serves the L, C and R buttons. Unchecking one button also raises
        ' CheckedChanged, so only the button that became checked goes on.
        Dim rb As RadioButton = DirectCast(sender, RadioButton)

        'チェックが設定された時のみ処理
        If rb.Checked = False Then Return

        Dim cl As New JD_ZASEKI
        Try
            Cursor.Current = Cursors.WaitCursor

            ' The record for the current class is read, changed and written back with SetData
            ' before the desks are moved.
            cl = C_JD_ZASEKI.FindData(clsGlobal.G_ClassId)

            ' Button-to-value mapping: L gives KyoTak 1, C gives 2, R gives 3.
            Select Case sender.name
                Case Kyotaku_L.Name
                    cl.KyoTak = 1
                Case Kyotaku_C.Name
                    cl.KyoTak = 2
                Case Kyotaku_R.Name
                    cl.KyoTak = 3
            End Select

            'データ設定
            C_JD_ZASEKI.SetData(cl)

            ' Kept True while subKyotakuLocation runs, so CheckedChanged or reload events raised
            ' by moving controls return early. The Finally block resets it even when an error
            ' occurs.
            _LoadFlag = True

            '机移動
            subKyotakuLocation()

        Catch ex As Exception
            Throw ex
        Finally
            Cursor.Current = Cursors.Default

            _LoadFlag = False
        End Try
    End Sub

    '京滝チェック変更処理
    Private Sub KyotakuOT_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Kyotaku_O.CheckedChanged, Kyotaku_T.CheckedChanged
        '初期表示時は、Indexchangedでは動作しない
        If _LoadFlag = True Then Return

        '変更制御
        If _KyotakuChangeFlg = True Then Return

        ' Same pattern as the L/C/R handler, for the O and T buttons, which set KyotakuIti.
        Dim rb As RadioButton = DirectCast(sender, RadioButton)

        'チェックが設定された時のみ処理
        If rb.Checked = False Then Return

        Dim cl As New JD_ZASEKI
        Try
            Cursor.Current = Cursors.WaitCursor

            cl = C_JD_ZASEKI.FindData(clsGlobal.G_ClassId)

            ' O gives KyotakuIti 1 and T gives 2.
            Select Case sender.name
                Case Kyotaku_O.Name
                    cl.KyotakuIti = 1
                Case Kyotaku_T.Name
                    cl.KyotakuIti = 2
            End Select
            ' Changing KyotakuIti swaps KyoTak between 1 and 3 and leaves 2 as it is. For example,
            ' with KyoTak = 1 and T checked, KyoTak becomes 3. The swap happens on every checked
            ' O/T event.
            If cl.KyoTak = 1 OrElse cl.KyoTak = 3 Then
                cl.KyoTak = IIf(cl.KyoTak = 1, 3, 1)
            End If

            'データ設定
            C_JD_ZASEKI.SetData(cl)

            ' Seat_Setting runs after the desk move here as well, because the position change
            ' affects the seat layout. It is still under the _LoadFlag guard.
            _LoadFlag = True

            '机移動
            subKyotakuLocation()

            '生徒座席設定
            Seat_Setting(0, 0)
        Catch ex As Exception
            Throw ex
        Finally
            Cursor.Current = Cursors.Default

            _LoadFlag = False
        End Try
    End Sub

    ''' <summary>
    ''' 印刷処理
    ''' </summary>
    ''' <remarks></remarks>
    Protected Overrides Sub OnPrintButton()
        ' Filled by PrintCreate from the dialog choices, previewed, then disposed.
        Dim secRpt As SectionReport
        Try
            '画面編集中の場合を考慮
            ProcExecute()

            '***座席割り当て児童存在チェック
            Dim l = C_CL.L_JD_BASE.FindListZaseki(clsGlobal.G_ClassId, 999)
            ' With no child assigned to a seat, printing ends silently without opening a dialog.
            If l.Count = 0 Then
                Return
            End If

            ' The dialog is set up for printing (tyohyoKind insatu) with the current class data.
            ' Cancel ends the whole operation.
            Using f As New F_Seat_Print
                '座席情報取得
                f.SetC_CL = C_CL

                '印刷範囲の指定
                f.Text = "印刷範囲の指定"

                '印刷項目の指定
                f.pnlPrint.Text = "印刷項目の指定"

                f.tyohyoKind = F_Seat_Print.SelectRpt.insatu
                f.ShowInTaskbar = False

                'フォーム名取得
                f.DefName = Me.Name

                '画面表示
                If f.ShowDialog = Windows.Forms.DialogResult.Cancel Then Return

                PrintCreate(f, secRpt)

                '帳票プレビュー(ActiveReport)
                Using rpt As New ComReport.ComViewer
                    'タイトルの設定
                    rpt.Title = Me.Title + Me.SubTitle

                    '帳票名の設定
                    rpt.Report = secRpt

                    'プレビュー
                    rpt.ShowDialog()
                End Using

                ' Disposed only after the viewer dialog closes, because the viewer shows this
                ' report.
                secRpt.Dispose()
                secRpt = Nothing

            End Using
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' エクセルボタン押下処理
    ''' </summary>
    ''' <remarks></remarks>
    Protected Overrides Sub OnExcelButton()
        ' Only this empty initial value is used for the delete check in the generic catch below.
        Dim strPath As String = ""

        Try
            '画面編集中の場合を考慮
            ProcExecute()

            '***座席割り当て児童存在チェック
            Dim l = C_CL.L_JD_BASE.FindListZaseki(clsGlobal.G_ClassId, 999)
            ' Same check as printing: Excel output needs at least one child with a seat.
            If l.Count = 0 Then
                Return
            End If

            Using f As New F_Seat_Print
                ' Any error while setting up or showing the export dialog closes this screen
                ' instead of being rethrown.
                Try
                    '座席情報取得
                    f.SetC_CL = C_CL

                    '印刷範囲の指定
                    f.Text = "出力範囲の指定"

                    '印刷項目の指定
                    f.pnlPrint.Text = "出力項目の指定"

                    'Excelを選択
                    f.tyohyoKind = F_Seat_Print.SelectRpt.ekuseru
                    f.ShowInTaskbar = False

                    'フォーム名取得
                    f.DefName = Me.Name

                    '画面表示
                    If f.ShowDialog = Windows.Forms.DialogResult.Cancel Then Return

                Catch ex As Exception
                    Close()
                    Return
                End Try

                Try
                    ' A False result from ExcelCreate ends quietly. Only a True result shows the
                    ' write-finished message.
                    If ExcelCreate(f) = False Then
                        Return
                    Else
                        ComShare.MS.clsMsg.ShowMessage(Me, MS.clsMsg.メッセージID._書込み終了)
                    End If

                Catch ex As IOException
                    'ファイル開いてるときの処理
                    ComShare.MS.clsMsg.ShowMessage(Me, MS.clsMsg.メッセージID._書込み失敗)

                Catch ex As System.Runtime.InteropServices.COMException
                    'キャンセル時は作成したエクセル削除
                    ComShare.MS.clsMsg.ShowMessage(Me, MS.clsMsg.メッセージID._書込み失敗)

                Catch ex As Exception
                    ' Every exception type listed here shows the write-failed message, so export
                    ' errors never reach the outer catch.
                    ComShare.MS.clsMsg.ShowMessage(Me, MS.clsMsg.メッセージID._書込み失敗)
                    If File.Exists(strPath) = True Then
                        File.Delete(strPath)
                    End If
                Finally

                End Try
            End Using
        Catch ex As Exception
            Throw
        End Try
    End Sub

    '終了ボタン押下処理
    Protected Overrides Function OnCloseButton() As Boolean
        ' 全座席設定(オインチキ）
        ProcExecute()

        ' Pending seat edits are committed through ProcExecute, and closing is always allowed.
        Return True
    End Function

    ''' <summary>
    ''' 座席位置設定/京滝開設窓表示
    ''' </summary>
    Private Sub btnSetting_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSetting.Click
        ' Seat-position settings dialog. It receives the same C_CL and C_JD_ZASEKI objects this
        ' screen uses.
        Using frmSisetting As New F_Seat_Settei
            frmSisetting.SetC_CL = C_CL             ' 基底クラス
            frmSisetting.SetC_JD_ZASEKI = Me.C_JD_ZASEKI
            frmSisetting.ShowInTaskbar = False      ' タスクバー非表示
            frmSisetting.ShowDialog()                             ' 座席位置設定/京滝開設窓表示
            ' An UpdMode of 1 means settings changed, so the seats are laid out again.
            If frmSisetting.UpdMode = 1 Then
                Call Seat_Setting(0, 0)                 ' シート設定
            End If
            ' This check is separate from the UpdMode check, so a relayout and a clear can both
            ' run after one dialog.
            If frmSisetting.ClearFlg = True Then    ' クリアボタンが押されたら
                Call AllSeat_Clear()                     ' 座席クリア（書面上）
                JidoList_Celer()                    ' 児童リストアイテムクリア
            End If
        End Using
    End Sub

    '***児童一覧移動ボタン押下時の処理
    Private Sub btnListAllBack_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnListAllBack.Click
        ' Sends every seated child back to the list, after a confirmation.
        Try
            Cursor.Current = Cursors.WaitCursor

            '***座席割り当て児童存在チェック
            Dim l = C_CL.L_JD_BASE.FindListZaseki(clsGlobal.G_ClassId, 999)
            ' Nothing happens when no child is seated. Otherwise the user must confirm the move,
            ' and answering No leaves the seats unchanged.
            If l.Count > 0 Then
                If MS.clsMsg.ShowMessage(Me, MS.clsMsg.メッセージID._選択中のデータを移動する, "児童") = Windows.Forms.DialogResult.No Then
                    Return
                End If
            Else
                Return
            End If

            '全座席初期化
            AllSeat_Clear()

            '生徒一覧出力
            JidoList_Celer()

        Catch ex As Exception
            Throw ex

        Finally
            Cursor.Current = Cursors.Default

        End Try
    End Sub

    '児童一覧アイテム描画処理
    Private Sub lstJidou_DrawItem(ByVal sender As Object, ByVal e As System.Windows.Forms.DrawItemEventArgs) Handles lstJidou.DrawItem
        ' Owner-draw handler for lstJidou. The visible text is rebuilt from the child record, not
        ' taken from the DisplayMember column.
        Try
            Cursor.Current = Cursors.WaitCursor

            '生徒がいないときは処理終了
            If lstJidou.Items.Count = 0 Then Return

            ' 背景描画
            e.DrawBackground()

            ' 交互に色を変える
            If (e.State And DrawItemState.Selected) <> DrawItemState.Selected _
                AndAlso e.Index Mod 2 = 1 Then
                ' Unselected rows at odd indexes get a light fill, giving alternating row colours.
                Using sb As New SolidBrush(Color.FromArgb(247, 247, 240))
                    e.Graphics.FillRectangle(sb, _
                                             New RectangleF(e.Bounds.X, e.Bounds.Y, _
                                             e.Bounds.Width, e.Bounds.Height))
                End Using
            End If

            ' アイテム表示用文字列作成
            Dim DispName As String
            Dim ValueMember As String
            ' ValueMember holds the child id, which is used to look up the record that
            ' fncFormatDispName formats.
            ValueMember = lstJidou.Items(e.Index)("ValueMember")
            DispName = fncFormatDispName(C_CL.L_JD_BASE.FindData(ValueMember))

            ' アイテム表示
            Using fb As New SolidBrush(e.ForeColor)
                e.Graphics.DrawString(DispName, _
                                      e.Font, _
                                      fb, _
                                      New RectangleF(e.Bounds.X, e.Bounds.Y, _
                                                     e.Bounds.Width, e.Bounds.Height))
            End Using

            ' 選択矩形
            e.DrawFocusRectangle()
        Catch ex As Exception
            Throw ex

        Finally
            Cursor.Current = Cursors.Default

        End Try
    End Sub

    '児童一覧DragEnter処理
    Private Sub lstJidou_DragEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles lstJidou.DragEnter
        Try
            ' Only string drag data is accepted, matching the lstJidou.Text payload from
            ' MouseMove; other data leaves the effect unset.
            If e.Data.GetDataPresent(GetType(String)) Then
                e.Effect = DragDropEffects.Copy
            End If
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    '児童一覧DragDrop処理
    Private Sub lstJidou_DragDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles lstJidou.DragDrop
        Try
            ' Dropping on the list returns a seated child to it. MouseDownCtrl is the record
            ' stored when the drag began.
            If MouseDownCtrl Is Nothing Then Return

            Dim DispName As String
            DispName = fncFormatDispName(MouseDownCtrl)

            Dim Jido As JD_BASE = MouseDownCtrl
            ' Only children that have a seat (ZasekiIti > 0) are handled. A list item dropped back
            ' on the list returns here.
            If Jido.JidoId <> String.Empty AndAlso Jido.ZasekiIti > 0 Then
                'シートアクティブイベントを一時停止
                RemoveHandler lstJidou.DrawItem, AddressOf lstJidou_DrawItem

                '選択されたコントロールを初期状態へ
                CtrlList(Jido.ZasekiIti).BackgroundImage = My.Resources.空席
                ' The seat panel goes back to the empty image, and its Tag is cleared so drops
                ' treat it as free.
                CtrlList(Jido.ZasekiIti).Tag = String.Empty

                'リストボックスに追加
                Dim dt As DataTable
                dt = DirectCast(lstJidou.DataSource, DataTable)

                Dim dtR As DataRow
                dtR = dt.NewRow
                dtR("DisplayMember") = fncFormatDispName(Jido)
                dtR("ValueMember") = Jido.JidoId
                dt.Rows.Add(dtR)

                'リストボックス再表示
                Dim d As New DataTable
                d = dt.Clone 'テーブル定義のコピー
                ' Select with "1=1" returns every current row sorted by DisplayMember. The rows
                ' are copied into a clone, which is bound so the list stays in name order.
                Dim drs As DataRow() = dt.Select("1=1", "DisplayMember")
                Dim dr As DataRow
                For Each dr In drs
                    d.ImportRow(dr)
                Next
                lstJidou.DataSource = d
                ' The drag is consumed here, so later drop events see no pending child.
                MouseDownCtrl = Nothing

                'シートアクティブイベント処理再開
                AddHandler lstJidou.DrawItem, AddressOf lstJidou_DrawItem

                '処理終了
                d.AcceptChanges()

                ' 座席割り当てNo.
                Jido.ZasekiIti = 0
            Else
                Return
            End If

            If Jido.JidoId <> String.Empty Then
                C_CL.L_JD_BASE.SetData(Jido)    ' 児童段位クラス(更新)
            End If
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' 児童一覧リストボックスのマウスダウン処理：左ボタンで押した位置を記録する（lstJidou_MouseMove がこの位置でドラッグを始める）
    ''' </summary>
    Private Sub lstJidou_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lstJidou.MouseDown
        ' Only a left-button press arms a drag; any other button clears the point.
        If e.Button = Windows.Forms.MouseButtons.Left Then
            mMouseDownPoint = e.Location
        Else
            mMouseDownPoint = Point.Empty
        End If
    End Sub

    '児童一覧リストボックスのマウスムーブ処理(メニューバー用の処理)
    Private Sub lstJidou_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lstJidou.MouseMove
        Try
            ' A drag starts only after a left press and with an item selected.
            If Me.mMouseDownPoint.IsEmpty OrElse _
                Me.lstJidou.SelectedIndex = -1 Then Return
            ' The selected child record is stored before DoDragDrop, because DoDragDrop blocks
            ' until the drop completes and the drop handlers read MouseDownCtrl.
            Dim JidoIchi As JD_BASE = Me.C_CL.L_JD_BASE.FindData(lstJidou.SelectedValue)
            MouseDownCtrl = JidoIchi
            lstJidou.DoDragDrop(lstJidou.Text, DragDropEffects.Copy)
            mMouseDownPoint = Point.Empty
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    '児童一覧リストボックスのマウスアップ処理
    Private Sub lstJidou_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lstJidou.MouseUp
        Try
            ' Releasing the button without moving disarms the drag.
            mMouseDownPoint = Point.Empty
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    '座席DragEnter処理
    Private Sub Tukue_DragEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs)
        ' Drag-over feedback for a seat panel: a border is shown while a valid drag is over it.
        Try
            '机が生成されていなかったら処理終了
            If MouseDownCtrl Is Nothing Then
                e.Effect = DragDropEffects.None
                Return
            End If

            If e.Data.GetDataPresent(GetType(String)) Then
                e.Effect = DragDropEffects.Copy

                ' The border marks the panel under the cursor. Tukue_DragLeave and Tukue_DragDrop
                ' remove it again.
                Dim Oyuka As Panel = DirectCast(sender, Panel)
                Oyuka.BorderStyle = BorderStyle.FixedSingle
            End If
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    '座席DragLeave処理
    Private Sub Tukue_DragLeave(ByVal sender As Object, ByVal e As System.EventArgs)
        Try
            Dim Oyuka As Panel = DirectCast(sender, Panel)
            Oyuka.BorderStyle = BorderStyle.None
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    '座席DragDrop処理
    Private Sub Tukue_DragDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs)
        Try
            ' Handles a drop on a seat panel. The panel Name has the form "Tuk_N", where N is the
            ' seat number, and its Tag holds the occupant's child id or an empty string.
            If MouseDownCtrl Is Nothing Then Return

            '座席
            Dim pnl As Panel = DirectCast(sender, Panel)
            pnl.BorderStyle = BorderStyle.None

            '入れ替わる児童
            Dim Jidou As JD_BASE = MouseDownCtrl
            ' The current occupant is looked up from the panel Tag. For an empty seat, the
            ' returned record has an empty JidoId.
            Dim OldJidou As JD_BASE = Me.C_CL.L_JD_BASE.FindData(pnl.Tag)

            '入れ替え座席保存
            Dim strOld As String = Jidou.ZasekiIti

            ' Example with an empty target: a child in seat 3 dropped on Tuk_5 gets ZasekiIti 5,
            ' and seat 3 goes back to empty. From the list there is no old seat to clear.
            If OldJidou.JidoId = String.Empty Then
                Jidou.ZasekiIti = pnl.Name.Replace("Tuk_", "")
                If CDbl(strOld) > 0 Then
                    '選択されたコントロールを初期状態へ
                    CtrlList(Integer.Parse(strOld)).BackgroundImage = My.Resources.空席
                    CtrlList(Integer.Parse(strOld)).Tag = String.Empty
                End If

            Else
                '座席アイコン入れ替え
                Jidou.ZasekiIti = OldJidou.ZasekiIti
                OldJidou.ZasekiIti = CInt(strOld)

                If CDbl(strOld) > 0 Then
                    '選択されたコントロールを一次的に入れ替え
                    CtrlList(Integer.Parse(strOld)).BackgroundImage = JidoImage(OldJidou.JidoId)
                    CtrlList(Integer.Parse(strOld)).Tag = OldJidou.JidoId
                End If

            End If

            pnl.BackgroundImage = JidoImage(Jidou.JidoId)
            pnl.Tag = Jidou.JidoId

            'シートアクティブイベントを一時停止
            RemoveHandler lstJidou.DrawItem, AddressOf lstJidou_DrawItem

            'リストボックスに追加
            Dim dt As DataTable
            dt = DirectCast(lstJidou.DataSource, DataTable)

            ' List maintenance happens only for drags that started in the list; seat-to-seat moves
            ' leave the list alone. The dragged child's row is deleted, and a displaced occupant
            ' is added back with seat 0.
            If CDbl(strOld) <= 0 Then
                '座席移動の時には児童削除処理省く
                Dim dtD As DataRow() = dt.Select("ValueMember = " & ComShare.clsUtil.gfncNullCnvStr(ComShare.clsUtil.gfncConvSQL(Jidou.JidoId)) & "")
                Dim drD As DataRow
                For Each drD In dtD
                    drD.Delete()
                Next

                If OldJidou.JidoId <> String.Empty Then
                    Dim dtR As DataRow
                    dtR = dt.NewRow
                    dtR("DisplayMember") = fncFormatDispName(OldJidou)
                    dtR("ValueMember") = OldJidou.JidoId
                    dt.Rows.Add(dtR)

                    OldJidou.ZasekiIti = 0
                End If
            End If

            'リストボックス再表示
            Dim d As New DataTable
            d = dt.Clone 'テーブル定義のコピー
            ' Deleted rows are skipped by Select, so the rebuilt sorted table no longer has the
            ' placed child.
            Dim drs As DataRow() = dt.Select("1=1", "DisplayMember")
            Dim dr As DataRow
            For Each dr In drs
                d.ImportRow(dr)
            Next
            lstJidou.DataSource = d

            'シートアクティブイベント処理再開
            AddHandler lstJidou.DrawItem, AddressOf lstJidou_DrawItem

            '処理終了
            d.AcceptChanges()

            ' Both records are saved: the dragged child always, and the previous occupant only
            ' when the seat was taken.
            If Jidou.JidoId <> String.Empty Then
                C_CL.L_JD_BASE.SetData(Jidou)
            End If

            If OldJidou.JidoId <> String.Empty Then
                C_CL.L_JD_BASE.SetData(OldJidou)
            End If

            ' Clearing the pending record ends the drag, so a later drop without a new MouseMove
            ' does nothing.
            MouseDownCtrl = Nothing

        Catch ex As Exception
            Throw ex
        End Try
    End Sub

End Class
