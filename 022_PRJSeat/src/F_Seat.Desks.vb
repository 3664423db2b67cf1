' Runs the seating-chart screen of the F_Seat form, which holds up to 56 desk panels named Tuk_1
' to Tuk_56 inside GrpTukuJ and a list box lstJidou of children who have no seat. ModuleInitialize
' wires each panel's mouse and drag handlers and builds the unseated list and one icon per child.
' It then lays out the desks through calcStandardLocation and Seat_Setting and paints the seated
' children through JidoIti_Setting, or it first opens F_Seat_Settei when C_JD_ZASEKI holds fewer
' rows than G_TC.L_TC_CLASS. A child's seat is kept in JD_BASE.ZasekiIti, where 0 means unseated,
' and each panel's Tag holds its occupant's JidoId, so every handler must change both together.
' ProcExecute writes the seating, the children and the print defaults to the database in one
' transaction.
Imports ComClass
Imports ComDB
Imports ComTeacher
Imports ComSys.clsMain
Imports ComSys
Imports ComShare.GL
Imports ComShare
Imports PRJ_Seat.Constants

Partial Public Class F_Seat
    Inherits ComControl.ComHimaFormC

#Region "インスタンス"

    '自動リスト

#End Region

#Region "変数"
#End Region

#Region "プロパティ"

#End Region

#Region "イベント"
#Region "自動デスク　自動置き場（list）"

    ''' <summary>
    ''' Double-clicking a desk moves the child selected in lstJidou onto that desk. If the desk
    ''' already holds a child, that child goes back into the list with ZasekiIti 0. The seat number
    ''' comes from the panel name, so Tuk_12 gives seat 12, and the list is rebound to a new table
    ''' sorted by DisplayMember.
    ''' </summary>
    Private Sub Tukue_DoubleClick(sender As Object, e As System.EventArgs)

        Try
            ' The handler's argument is typed as EventArgs, so the DirectCast relies on the
            ' double-click being raised by a mouse, and only the left button goes on.
            If DirectCast(e, MouseEventArgs).Button <> Windows.Forms.MouseButtons.Left Then Exit Sub

            'リスト上で項目が選択されていなかった場合、処理を終了する
            If Me.lstJidou.SelectedIndex < 0 Then Exit Sub

            'リストをクリックした時に選択された項目を取得する
            Dim targetPanel As Panel = sender
            Dim selectData As JD_BASE = C_CL.L_JD_BASE.FindData(Me.lstJidou.SelectedValue)
            ' singleData is used below without a Nothing check, so FindData must return a record
            ' for every Tag, including the empty Tag of a vacant desk, whose JidoId is then empty.
            Dim singleData As JD_BASE = C_CL.L_JD_BASE.FindData(targetPanel.Tag)

            'DrawItemイベントの呼び出しを一時的に中止する
            RemoveHandler Me.lstJidou.DrawItem, AddressOf lstJidou_DrawItem

            '空から空

            If singleData.JidoId = String.Empty Then

                Dim listDataTable As DataTable = Me.lstJidou.DataSource
                ' Panel names follow the Tuk_N pattern, so removing the prefix leaves the seat
                ' number; any other name would make CInt throw.
                selectData.ZasekiIti = CInt(targetPanel.Name.Replace("Tuk_", ""))
                Dim tmpRows() As DataRow
                ' Every row whose ValueMember matches the selected id is deleted, which is
                ' normally just the selected row.
                tmpRows = listDataTable.Select("ValueMember = " & gfncNullCnvStr(gfncConvSQL(selectData.JidoId)) & "")

                'listから削除
                For Each row As DataRow In tmpRows
                    ' A row already accepted by AcceptChanges is only marked Deleted here, and the
                    ' Select below leaves deleted rows out either way.
                    row.Delete()
                Next

                Dim newDT As New DataTable
                Dim foundRows() As DataRow
                newDT = listDataTable.Clone
                ' The 1=1 filter keeps every current row and the sort orders them by
                ' DisplayMember. fncFormatDispName pads one-digit numbers with a leading space, so
                ' ' 9 …' sorts before '10 …' and the list follows roster number up to 99.
                foundRows = listDataTable.Select("1=1", "DisplayMember")

                For Each row As DataRow In foundRows
                    ' ImportRow keeps each row's state, so a row added in the other branch stays
                    ' Added until the AcceptChanges below.
                    newDT.ImportRow(row)
                Next
                'DrawItemイベントの呼び出しを再開する
                Me.lstJidou.DataSource = newDT

                ' JidoImage must hold an icon for this id, built by JidouIcon_Create, or the
                ' dictionary lookup throws.
                targetPanel.BackgroundImage = JidoImage(selectData.JidoId)
                targetPanel.Tag = selectData.JidoId

                ' The handler is reattached only after the DataSource swap, so lstJidou_DrawItem
                ' does not run during the deletes and the rebinding above.
                AddHandler Me.lstJidou.DrawItem, AddressOf lstJidou_DrawItem
                ' AcceptChanges marks every row of the new table Unchanged, so the next Delete on
                ' one of them marks it instead of removing it.
                newDT.AcceptChanges()

            Else
                '空以外から空以外
                Dim listDataTable As DataTable = Me.lstJidou.DataSource

                If singleData.JidoId <> String.Empty Then
                    Dim newRow As DataRow
                    newRow = listDataTable.NewRow
                    ' The displaced occupant goes back into the unseated list with the same text
                    ' format JidoList_Set uses, and its seat is reset to 0.
                    newRow("DisplayMember") = fncFormatDispName(singleData)
                    newRow("ValueMember") = singleData.JidoId
                    listDataTable.Rows.Add(newRow)
                    singleData.ZasekiIti = 0
                End If

                ' Once the desk is freed, the selected child takes it exactly as in the empty-desk
                ' branch.
                selectData.ZasekiIti = CInt(targetPanel.Name.Replace("Tuk_", ""))
                targetPanel.BackgroundImage = JidoImage(selectData.JidoId)
                targetPanel.Tag = selectData.JidoId

                Dim tmpRows() As DataRow
                tmpRows = listDataTable.Select("ValueMember = " & gfncNullCnvStr(gfncConvSQL(selectData.JidoId)) & "")

                'listから削除
                For Each row As DataRow In tmpRows
                    row.Delete()
                Next

                Dim newDT As New DataTable
                Dim foundRows() As DataRow
                newDT = listDataTable.Clone
                foundRows = listDataTable.Select("1=1", "DisplayMember")

                For Each row As DataRow In foundRows
                    newDT.ImportRow(row)
                Next
                'DrawItemイベントの呼び出しを再開する
                Me.lstJidou.DataSource = newDT
                AddHandler Me.lstJidou.DrawItem, AddressOf lstJidou_DrawItem
                newDT.AcceptChanges()
            End If

            ' Both changed records are stored back into C_CL.L_JD_BASE, skipping any with an empty
            ' id. The database itself is written later by ProcExecute through updateD_JIDO.
            If selectData.JidoId <> String.Empty Then C_CL.L_JD_BASE.SetData(selectData)
            If singleData.JidoId <> String.Empty Then C_CL.L_JD_BASE.SetData(singleData)

        Catch ex As Exception

            Throw ex
        End Try

    End Sub


    ''' <summary>
    ''' 座席のマウスダウン処理：左ボタンで押した位置を記録する（Tukue_MouseMove がこの位置で座席の児童のドラッグを始める）
    ''' </summary>
    Private Sub Tukue_MouseDown(sender As Object, e As System.Windows.Forms.MouseEventArgs)
        If e.Button = Windows.Forms.MouseButtons.Left Then
            mMouseDownPointTukue = e.Location
        Else
            ' Point.Empty is the no-drag marker that Tukue_MouseMove checks, so a right or middle
            ' press never starts a drag.
            mMouseDownPointTukue = Point.Empty
        End If
    End Sub

    '自動デスク　自動置き場（list） Mouse move
    Private Sub Tukue_MouseMove(sender As Object, e As System.Windows.Forms.MouseEventArgs)
        Try

            ' Any movement after a left press on a desk starts the drag; there is no minimum
            ' distance.
            If mMouseDownPointTukue.IsEmpty = False Then

                'ドラッグ
                '生徒情報のドラッグ
                Dim mp As Panel = sender

                Dim JD_BASE As JD_BASE = C_CL.L_JD_BASE.FindData(mp.Tag)

                ' A vacant desk cannot be dragged.
                If JD_BASE.JidoId = String.Empty Then Exit Sub

                ' The dragged child is passed through the MouseDownCtrl field, because the drag
                ' data carries only the panel's Text.
                MouseDownCtrl = JD_BASE
                ' DoDragDrop returns only when the drag ends. Clearing the press point afterwards
                ' stops the same press from starting a second drag.
                mp.DoDragDrop(mp.Text, DragDropEffects.Copy)
                mMouseDownPointTukue = Point.Empty

            End If

        Catch ex As Exception
            Throw ex

        End Try
    End Sub

    Private Sub Tukue_MouseUp(sender As Object, e As System.Windows.Forms.MouseEventArgs)
        Try

            ' Clearing the point on release means that later moves do not start a drag.
            mMouseDownPointTukue = Point.Empty

        Catch ex As Exception
            Throw ex

        End Try
    End Sub
#End Region

#End Region

    ''' <summary>
    ''' Builds the screen on load. With the database connected and _LoadFlag set, it collects and
    ''' wires the desk panels and fills the unseated list and the icons. It then either lays out the
    ''' desks directly or makes a provisional layout and defers the real one until F_Seat_Settei
    ''' closes. The Finally block disconnects the database and clears _LoadFlag before the dialog
    ''' opens.
    ''' </summary>
    Protected Overrides Sub ModuleInitialize()

        Dim IsNecessaryCountSet As Boolean = False                                              '必要数設定フラグ

        Try

            _LoadFlag = True

            '名称の設定
            G_DB.Connect()
            Call CreateComboBox()
            C_JD_ZASEKI = New LIST_JD_ZASEKI(G_DB)
            Dim objPrint As TC_PRINT_DEFAULT = G_TC.L_TC_PRINT_DEFAULT.FindData(Me.Name)

            '去場所の設定
            Call ListEquipment()

            'ポジション用コントロールの収容
            CtrlList = New Dictionary(Of Integer, Control)                                  'フォームコントロール格納用
            CtrlListExcel = New Dictionary(Of Integer, Point)
            Dim ctrListnm() As Control
            For i As Integer = 1 To 56
                ' Panels are searched recursively inside GrpTukuJ. Later loops over 1 to 56 index
                ' CtrlList directly, so all 56 panels must exist.
                ctrListnm = Me.GrpTukuJ.Controls.Find("Tuk_" & i, True)

                If ctrListnm.Length > 0 Then
                    With CType(ctrListnm(0), Panel)
                        CtrlList.Add(i, ctrListnm(0))

                        AddHandler .DragEnter, AddressOf Tukue_DragEnter
                        AddHandler .DragLeave, AddressOf Tukue_DragLeave
                        AddHandler .DragDrop, AddressOf Tukue_DragDrop

                        AddHandler .DoubleClick, AddressOf Tukue_DoubleClick
                        AddHandler .MouseDown, AddressOf Tukue_MouseDown
                        AddHandler .MouseMove, AddressOf Tukue_MouseMove
                        AddHandler .MouseUp, AddressOf Tukue_MouseUp
                    End With

                End If
                ' CtrlListExcel gets every key from 1 to 56 whether or not a panel was found.
                ' Nothing stored in a Point becomes Point.Empty, the same value Seat_Setting gives
                ' to slots beyond the layout.
                CtrlListExcel.Add(i, Nothing)
            Next

            '自動デスクに自動を設定
            If Not JidoList_Set() Then Exit Sub

            '自動 アイコン作成
            Call JidouIcon_Create()

            ' When C_JD_ZASEKI holds fewer rows than G_TC.L_TC_CLASS, the two group boxes are
            ' stacked at fixed positions and Seat_Setting2 makes a provisional grid.
            If C_JD_ZASEKI.LIST.Count < G_TC.L_TC_CLASS.LIST.Count Then

                GrpTukuJ.Location = New Point(2, 2)
                ' GrpTukuT is centred horizontally in pnlFill2 with a 2-pixel margin. For example,
                ' a width of 800 and a box of 400 give (800 - 400 - 2) / 2 = 199.
                GrpTukuT.Location = New Point(CInt(((pnlFill2.Width - GrpTukuT.Width) - 2) / 2), GrpTukuJ.Location.Y + GrpTukuJ.Height)
                Call Seat_Setting2(0, 0)
                IsNecessaryCountSet = True

            End If

            If Not IsNecessaryCountSet Then
                Call subKyotakuLocation()
                ' 座席の設定
                Call Seat_Setting(0)

                '自動　自動デスクの設定
                Call JidoIti_Setting()

            End If

        Finally
            G_DB.DisConnect(True)
            _LoadFlag = False
        End Try

        If IsNecessaryCountSet Then
            Dim frm As New F_Seat_Settei()

            Try

                frm.SetC_CL = C_CL
                frm.SetC_JD_ZASEKI = C_JD_ZASEKI

                frm.ShowInTaskbar = False
                ' The form is made visible first so that it stands behind the modal settings
                ' dialog.
                Me.Visible = True
                frm.ShowDialog()
                ' UpdMode 1 triggers a desk relayout from C_JD_ZASEKI.
                If frm.UpdMode = 1 Then

                    'クラスが設定されていない場合にクラスを設定する
                    Dim wkJD_ZASEKI As JD_ZASEKI = C_JD_ZASEKI.FindData(G_ClassId)

                    ' 座席の設定
                    Call Seat_Setting(0)
                End If

                ' ClearFlg resets the subKyotakuLocation position, vacates all 56 panels and then
                ' sets every seated child back to 0 before rebuilding the list.
                If frm.ClearFlg Then

                    '自動並ぺクリアする代わりに、初期位置に戻す
                    Call subKyotakuLocation()

                    '自動デスクをクリア
                    Call AllSeat_Clear()

                    '自動
                    Call JidoList_Celer()


                End If

            Finally
                If (Not frm Is Nothing) Then DirectCast(frm, System.IDisposable).Dispose()

            End Try

            ' Whatever the dialog returned, the full layout runs afterwards, after the connection
            ' was closed in Finally.
            Call subKyotakuLocation()

            ' 座席の設定
            Call Seat_Setting(0)

            '自動　自動デスクの設定
            Call JidoIti_Setting()

        End If

    End Sub

    Private Sub ProcPrint()

    End Sub

    ''' <summary>
    ''' Saves the seating layout, the children's records and then this form's print-default row in
    ''' one transaction. It returns True after commit. On any failure it rolls back and rethrows
    ''' with the original stack, and the connection is closed in every case.
    ''' </summary>
    Private Function ProcExecute() As Boolean

        Try

            '登録処理
            G_DB.Connect()

            Try
                G_DB.BeginTransaction()

                'Table更新 --M_ZASEKI
                C_JD_ZASEKI.updateM_ZASEKI()

                'Table更新 --D_JIDO_BASE
                C_CL.L_JD_BASE.updateD_JIDO(G_TC.D_TC_INFO)

                'Table更新 --M_PRINT_DEFAULT
                Dim wkP_PRINT_DEFAULT As TC_PRINT_DEFAULT = SetTC_PRINT_DEFAULT()
                ' SetData must come before updateM_PRINT_DEFAULT so that the current on-screen
                ' choice is part of the write.
                G_TC.L_TC_PRINT_DEFAULT.SetData(wkP_PRINT_DEFAULT)
                G_TC.L_TC_PRINT_DEFAULT.updateM_PRINT_DEFAULT()

                G_DB.Commit()
                ProcExecute = True

            Catch ex As Exception
                G_DB.RollBack()
                Throw
            End Try

        Finally
            G_DB.DisConnect(True)

        End Try


    End Function

    ''' <summary>
    ''' Fills the print-default record keyed by the form name with G_TeacherId and the radio choice.
    ''' S03 becomes 1 when Kyotaku_O is checked and 2 when Kyotaku_T is checked; with neither
    ''' checked, S03 keeps its loaded value. The record must already exist, because it is used
    ''' without a check.
    ''' </summary>
    Public Function SetTC_PRINT_DEFAULT() As TC_PRINT_DEFAULT
        Dim wkP_PRINT_DEFAULT As TC_PRINT_DEFAULT = G_TC.L_TC_PRINT_DEFAULT.FindData(Me.Name)
        wkP_PRINT_DEFAULT.TeacherId = G_TeacherId
        wkP_PRINT_DEFAULT.Title = Me.Name

        '去
        Select Case True
            Case Kyotaku_O.Checked
                wkP_PRINT_DEFAULT.S03 = 1  '前方

            Case Kyotaku_T.Checked
                wkP_PRINT_DEFAULT.S03 = 2  '後方

        End Select

        Return wkP_PRINT_DEFAULT
    End Function

#Region "User Function"

    Private Sub CreateComboBox()

    End Sub

    ''' <summary>
    ''' Rebinds lstJidou to a new two-column table of the children in G_ClassId whose seat is 0, in
    ''' the order FindListZaseki returns them. It returns True after binding; a failure is rethrown
    ''' rather than returned as False.
    ''' </summary>
    Private Function JidoList_Set() As Boolean

        JidoList_Set = False

        Try

            Me.lstJidou.DataSource = Nothing
            Me.lstJidou.DrawMode = DrawMode.OwnerDrawFixed
            ' Setting the item height from the font keeps each owner-drawn row as tall as the
            ' text.
            Me.lstJidou.ItemHeight = Me.lstJidou.Font.Height ' 行の高さは字体の高さ(デザイナーの 16 は ＭＳ ゴシック 12pt の高さで、ここの字体では名前が切れる)


            Dim dt As New System.Data.DataTable
            'ソース用テーブルにフィールドを定義
            dt.Columns.Add("DisplayMember", GetType(System.String))
            dt.Columns.Add("ValueMember", GetType(System.String))


            'すべての自動の取得  （座席位置未設定）
            For Each JD_BASE As JD_BASE In C_CL.L_JD_BASE.FindListZaseki(G_ClassId, 0)

                'レコードを格納するための変数を設定
                Dim workRow As DataRow = dt.NewRow
                workRow.Item("DisplayMember") = fncFormatDispName(JD_BASE)
                workRow.Item("ValueMember") = JD_BASE.JidoId
                'レコードをテーブルに追加
                dt.Rows.Add(workRow)
            Next

            ' Accepting changes marks the rows Unchanged, so deletes in Tukue_DoubleClick mark
            ' them Deleted, which Select then skips.
            dt.AcceptChanges()

            '自動デスクに自動を設定
            Me.lstJidou.DataSource = dt
            ' DisplayMember and ValueMember are set after the binding. Tukue_DoubleClick reads
            ' SelectedValue as the JidoId.
            Me.lstJidou.DisplayMember = "DisplayMember"
            Me.lstJidou.ValueMember = "ValueMember"

            JidoList_Set = True

        Catch ex As Exception
            Throw ex
        End Try

    End Function

    '全座席クリア時の自動一覧のリセット
    '機能：自動の座席位置をゼロに更新する
    '     自動一覧を再設定する
    Public Sub JidoList_Celer()
        Dim JdLts As List(Of JD_BASE)       ' リスト対象
        Dim iLpCnt As Integer
        Dim JdBase As JD_BASE

        Try

            ' 999 is the same argument JidoIti_Setting uses to get the children that have a seat.
            JdLts = C_CL.L_JD_BASE.FindListZaseki(G_ClassId, 999)

            For iLpCnt = 0 To JdLts.Count - 1

                ' Each child is fetched again by id, given seat 0 and written back with SetData.
                ' The panels are left unchanged here; AllSeat_Clear resets them.
                JdBase = C_CL.L_JD_BASE.FindData(JdLts(iLpCnt).JidoId)
                JdBase.ZasekiIti = 0
                C_CL.L_JD_BASE.SetData(JdBase)

            Next iLpCnt

            '自動一覧を座席位置未設定で再作成する
            Call JidoList_Set()

        Catch ex As Exception
            Throw ex
        End Try

    End Sub

    ''' <summary>
    ''' Builds the list text as the roster number followed by the name, padding one-digit numbers
    ''' with a leading space. MeiboNo 5 gives ' 5 ' plus the name, and MeiboNo 12 gives '12 ' plus
    ''' the name, which aligns the names and makes the text sort by number up to 99. An empty JidoId
    ''' gives an empty string.
    ''' </summary>
    Private Function fncFormatDispName(ByVal JD_BASE As JD_BASE) As String
        Dim strDispName$ = String.Empty

        Try

            'クラス名項目
            If JD_BASE.JidoId = String.Empty Then

                Return String.Empty

            ElseIf (JD_BASE.MeiboNo < 10) Then

                strDispName = String.Format(" {0} ", JD_BASE.MeiboNo.ToString) & JD_BASE.Name

            Else
                strDispName = String.Format("{0} ", JD_BASE.MeiboNo.ToString) & JD_BASE.Name

            End If

            Return strDispName

        Catch ex As Exception
            Throw ex
        End Try

    End Function

    ''' <summary>
    ''' Uses the same format as the single-record overload, applied to the first record of the list;
    ''' an empty list gives an empty string.
    ''' </summary>
    Private Function fncFormatDispName(ByVal JD_BASE_LIST As List(Of JD_BASE)) As String
        Dim strDispName$ = String.Empty

        Try

            If JD_BASE_LIST.Count = 0 Then

                Return String.Empty

            ElseIf (JD_BASE_LIST(0).MeiboNo < 10) Then

                strDispName = String.Format(" {0} ", JD_BASE_LIST(0).MeiboNo.ToString) & JD_BASE_LIST(0).Name

            Else

                strDispName = String.Format("{0} ", JD_BASE_LIST(0).MeiboNo.ToString) & JD_BASE_LIST(0).Name

            End If

            Return strDispName

        Catch ex As Exception
            Throw ex
        End Try

    End Function

    ''' <summary>
    ''' Rebuilds JidoImage with one icon per child of G_ClassId. Each icon is a copy of the male,
    ''' female or unknown-sex resource, with the roster number in white at (2, 7.6) and the name,
    ''' cut to 6 characters, in black at (18, 7.6). Dictionary.Add throws if two children share a
    ''' JidoId. Each Graphics object is disposed after drawing, while its bitmap stays in the
    ''' dictionary.
    ''' </summary>
    Private Sub JidouIcon_Create()
        Dim bmp As Bitmap                   '自動用bitmap
        Dim Name As String = String.Empty   '名前
        Dim fnt1 As Font
        Dim fnt2 As Font
        Dim gr As Graphics

        Try

            JidoImage = New Dictionary(Of String, Image)
            fnt1 = New Font("MS UI Gothic", 8.5F, FontStyle.Bold)
            fnt2 = New Font("MS UI Gothic", 9.0F, FontStyle.Bold)
            For Each JD_BASE As JD_BASE In C_CL.L_JD_BASE.FindList(G_ClassId)
                If JD_BASE.Name.Length > 6 Then
                    Name = JD_BASE.Name.Substring(0, 6)
                Else
                    Name = JD_BASE.Name
                End If
                ' Sex is matched in both its code form and its text form, '1' or 男 and '2' or 女;
                ' any other value gets the neutral icon.
                If JD_BASE.Sex = "1" OrElse CStr(JD_BASE.Sex) = "男" Then
                    ' New Bitmap makes a separate image, so drawing on it leaves the resource
                    ' image unchanged.
                    bmp = New Bitmap(My.Resources.男)
                ElseIf JD_BASE.Sex = "2" OrElse CStr(JD_BASE.Sex) = "女" Then
                    bmp = New Bitmap(My.Resources.女)
                Else
                    bmp = New Bitmap(My.Resources.性別)

                End If

                gr = System.Drawing.Graphics.FromImage(bmp)
                gr.TextRenderingHint = System.Drawing.Text.TextRenderingHint.AntiAlias
                gr.DrawString(CStr(JD_BASE.MeiboNo), fnt1, System.Drawing.Brushes.White, 2.0F, 7.6F)
                gr.DrawString(Name, fnt2, System.Drawing.Brushes.Black, 18.0F, 7.6F)

                JidoImage.Add(JD_BASE.JidoId, bmp)
                gr.Dispose()

            Next

        Catch ex As Exception
            Throw ex
        Finally
            If fnt1 IsNot Nothing Then fnt1.Dispose()
            If fnt2 IsNot Nothing Then fnt2.Dispose()
        End Try

    End Sub

    ''' <summary>
    ''' 自動の座席位置を示すラベルを設定します
    ''' </summary>
    ''' <remarks>自動座席欄に座席位置を示すラベルを設定します
    ''' 繰り返し設定した場合は、設定の追加となります</remarks>
    Private Sub JidoIti_Setting()
        Dim JdLts As List(Of JD_BASE)       '自動座席位置設定済みリスト
        Dim iLpCnt As Integer

        Try

            JdLts = C_CL.L_JD_BASE.FindListZaseki(G_ClassId, 999)

            For iLpCnt = 0 To JdLts.Count - 1

                ' ZasekiIti is used as the CtrlList key, so a seated child's seat must be between
                ' 1 and 56 and its id must be in JidoImage, or the lookup throws.
                CtrlList(JdLts(iLpCnt).ZasekiIti).BackgroundImage = JidoImage(JdLts(iLpCnt).JidoId)
                CtrlList(JdLts(iLpCnt).ZasekiIti).Tag = JdLts(iLpCnt).JidoId

            Next iLpCnt

        Catch ex As Exception
            Throw ex
        End Try

    End Sub

    ''' <summary>
    ''' 自動を画面よりクリアする
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub AllSeat_Clear()
        Try
            For inti As Integer = 1 To 56
                ' An empty Tag is what the desk handlers treat as a vacant desk. No JD_BASE seat
                ' changes here, so callers pair this with JidoList_Celer.
                CtrlList(inti).BackgroundImage = My.Resources.空席
                CtrlList(inti).Tag = String.Empty
            Next

        Catch ex As Exception
            Throw ex
        End Try

    End Sub

    '座席の画面・帳票上の開始位置（デスク中央）を取得する
    '入力：処理フラグ（training,excel=0,power point=1）
    '処理：去が後ろ・中央の場合、前の余白等を
    '　　　計算にふくめる必要があるため、後で取得。
    '出力：座標位置（SINGLE VALUE)
    Private Function calcStandardLocation(ByVal wkProcessFLG As Integer, Optional ByVal wkPrintDC As Integer = 0) As PointF

        ' Returns the point of the first desk in the first row. For each wkProcessFLG (0 screen, 1
        ' Excel, 2 and 3 the Icon and Rule PowerPoint layouts), it takes the area width, desk
        ' width, gap table, front margin and Y table. It then centres the whole row width in the
        ' area.
        Dim wkStartXlocation As Single = 0
        Dim wkStartYlocation As Single = 0

        Try

            '変数初期化
            Dim wkAdjSpaceYokoTotal As Single = 0      '調整オフセット(横）
            Dim wkZasekiWidthTotal As Single = 0       '座席用オフセット（横）

            '教室情報取得
            Dim wkJD_ZASEKI As New JD_ZASEKI

            Dim wkAdjCount As Integer = 1              '座席間隔調整個数
            Dim wkZasekiWidth As Single = 0            '座席幅（横）
            Dim wkReturn As PointF
            Dim wkGroupWidthBuff() As Single = {0}
            Dim wkZasekiHight As Single = 0            '座席高（縦）
            Dim wkPassageHight() As Single = {0}       '座席間隔（縦）
            Dim wkPassageWidth As Single = 0           '座席間隔（横）

            wkJD_ZASEKI = C_JD_ZASEKI.FindData(G_ClassId)
            ' Haiti is the number of desks per group. It is used as an integer divisor below, so a
            ' Haiti of 0 throws DivideByZeroException.
            wkAdjCount = wkJD_ZASEKI.Haiti

            '処理フラグに応じて初期化基準値を設定する。
            Select Case wkProcessFLG
                Case 0
                    '各Groupbox幅
                    wkAdjSpaceYokoTotal = GrpTukuJ.Width
                    '座席幅(横）
                    wkZasekiWidth = Tuk_1.Width
                    '自動座席設定ファイル転記
                    wkGroupWidthBuff = PosSetting_M.PassWidth(wkJD_ZASEKI.Haiti)
                    wkZasekiHight = 18
                    wkPassageHight = PosSetting_M.pointY_Inner


                Case 1
                    '各Groupbox幅
                    wkAdjSpaceYokoTotal = PosSetting_E.PrintWidth(wkPrintDC)
                    '座席幅(横）
                    wkZasekiWidth = PosSetting_E.deskWidth
                    '自動座席設定ファイル転記
                    wkGroupWidthBuff = PosSetting_E.PassWidth(wkJD_ZASEKI.Haiti)
                    '座席高さ
                    wkZasekiHight = 10
                    '前余白
                    wkPassageHight = PosSetting_E.pointY_Inner

                Case 2
                    '各Groupbox幅
                    wkAdjSpaceYokoTotal = PosSetting_P.PrintWidthIcon(wkPrintDC)
                    '座席幅(横）
                    wkZasekiWidth = PosSetting_P.deskWidthIcon
                    '自動座席設定ファイル転記
                    wkGroupWidthBuff = PosSetting_P.PassWidthIcon(wkJD_ZASEKI.Haiti)
                    wkZasekiHight = 1.04
                    wkPassageHight = PosSetting_P.pointY_InnerIcon

                Case 3
                    '各Groupbox幅
                    wkAdjSpaceYokoTotal = PosSetting_P.PrintWidthRule(wkPrintDC)
                    '座席幅(横）
                    wkZasekiWidth = PosSetting_P.deskWidthRule
                    '自動座席設定ファイル転記
                    wkGroupWidthBuff = PosSetting_P.PassWidthRule(wkJD_ZASEKI.Haiti)
                    wkZasekiHight = 1.2
                    wkPassageHight = PosSetting_P.pointY_InnerRule

            End Select

            '座席配置幅（座席幅　＊　横座席数）の結果を利用して、開始座標（横）を計算する
            '1）座席間隔を取得する(幅）

            '机数が０以上　かつ　間隔数（幅）より座席数が大きい場合
            If wkJD_ZASEKI.TukueYoko > 0 AndAlso wkJD_ZASEKI.TukueYoko < wkGroupWidthBuff.Length Then

                ' The gap width comes from index TukueYoko of the table for Haiti when that index
                ' is in range, and from index 0 otherwise.
                wkPassageWidth = wkGroupWidthBuff(wkJD_ZASEKI.TukueYoko)

            Else
                '本来座席間隔を集約する必要があるが、集約手段が未確定のため未集約のまま返す
                wkPassageWidth = wkGroupWidthBuff(0)

            End If

            '２）全座席配置幅を事前算出する
            '座席幅の合計
            wkZasekiWidthTotal += wkJD_ZASEKI.TukueYoko * wkZasekiWidth

            '座席間隔の合計
            wkZasekiWidthTotal += ((wkJD_ZASEKI.TukueYoko - 1) \ wkAdjCount) * wkPassageWidth

            '教台の位置　前=1　後=2
            '去が前の場合、開始位置左
            If wkJD_ZASEKI.KyotakuIti = 1 Then

                ' With the front case, the row is centred and X is its left edge. For example,
                ' TukueYoko 6, Haiti 2, desk width 50 and gap 20 give 6*50 + (5\2)*20 = 340, so in
                ' a 600-wide area X = (600-340)/2 = 130.
                wkStartXlocation = (wkAdjSpaceYokoTotal - wkZasekiWidthTotal) / 2

                wkStartYlocation = wkZasekiHight


            ElseIf wkJD_ZASEKI.KyotakuIti = 2 Then

                ' With the back case, X is the left edge of the rightmost desk, 600 - 130 - 50 =
                ' 420 in the same example, because Seat_Setting then steps leftward. Y comes from
                ' the Y table at wkPrintDC. Any other KyotakuIti leaves (0, 0).
                wkStartXlocation = wkAdjSpaceYokoTotal - ((wkAdjSpaceYokoTotal - wkZasekiWidthTotal) / 2) - wkZasekiWidth
                wkStartYlocation = wkPassageHight(wkPrintDC)


            End If

            Select Case wkProcessFLG
                ' Screen and Excel coordinates are rounded to whole units with Math.Round's
                ' default banker's rounding. The PowerPoint layouts keep two decimals, and an
                ' unknown flag returns (0, 0).
                Case 0, 1
                    'Function（training,excel)
                    wkReturn = New PointF(Math.Round(wkStartXlocation), Math.Round(wkStartYlocation))
                    Return wkReturn

                Case 2, 3
                    wkReturn = New PointF(Math.Round(wkStartXlocation, 2), Math.Round(wkStartYlocation, 2))
                    Return wkReturn
                Case Else
                    wkReturn = New PointF(0, 0)
                    Return wkReturn

            End Select

        Catch ex As Exception

            Throw ex

        End Try

    End Function

    ''' <summary>
    ''' Positions all 56 desk slots for the target chosen by wkProcessFLG: screen panels, Excel
    ''' points, or the CtrlListPrintP and CtrlListPrintS lists. Slots are filled row by row with
    ''' TukueYoko desks per row, starting from calcStandardLocation. Slots beyond TukueTate ×
    ''' TukueYoko are still placed but are hidden or cleared.
    ''' </summary>
    Public Sub Seat_Setting(ByVal wkProcessFLG As Integer, Optional ByVal wkPrintDC As Integer = 0)
        Try

            Try

                '変数宣言
                Dim iGroup As Integer = 1       'グループカウンタ
                Dim iTukue As Integer = 0       '列カウンタ
                Dim wkCntPosTotal As Integer    '絶対位置カウンタ

                Dim wkXY1 As PointF = New PointF(0, 0)                                       '座席開始位置座標
                Dim wkXY2 As PointF = New PointF(0, 0)                                       '座席開始位置座標

                Dim wkHaiTisu As Integer = 1                                                 '配置数
                Dim wkInterval As Integer = 1                                                'グループ……
                Dim wkGroupSpace As Single = 1                                               '机間
                Dim wkGroupWidthBuff As New ArrayList
                Dim wkGroupHightBuff As New ArrayList

                '教室情報取得
                Dim wkJD_ZASEKI As JD_ZASEKI = C_JD_ZASEKI.FindData(G_ClassId)
                wkHaiTisu = wkJD_ZASEKI.Haiti

                ' Steps go right and down when KyotakuIti is 1 and left and up when it is 2; any
                ' other value keeps wkInterval at 1.
                Select Case wkJD_ZASEKI.KyotakuIti
                    Case 1
                        wkInterval = 1

                    Case 2
                        wkInterval = -1

                End Select

                'training,Excel　と　PowerPointとで座標設定を区分する
                Select Case wkProcessFLG

                    Case 0
                        '座席サイズ取得（幅）
                        wkGroupSpace = Tuk_1.Width

                        '自動座席設定　補正パラメータ
                        wkGroupWidthBuff = PosSetting_M.PassWidth
                        wkGroupHightBuff = PosSetting_M.PassHight

                        ' The screen Y table is set to 86 above the bottom of GrpTukuJ before
                        ' calcStandardLocation reads it, so with the back layout the first row
                        ' starts there.
                        PosSetting_M.pointY_Inner(0) = GrpTukuJ.Height - 86
                        PosSetting_M.pointY_Inner(1) = GrpTukuJ.Height - 86

                    Case 1
                        '座席サイズ取得（幅）
                        wkGroupSpace = PosSetting_E.deskWidth

                        '自動座席設定　補正パラメータ
                        wkGroupWidthBuff = PosSetting_E.PassWidth
                        wkGroupHightBuff = PosSetting_E.PassHight

                    Case 2
                        '座席サイズ取得（幅）
                        wkGroupSpace = PosSetting_P.deskWidthIcon

                        '自動座席設定　補正パラメータ
                        wkGroupWidthBuff = PosSetting_P.PassWidthIcon
                        wkGroupHightBuff = PosSetting_P.PassHightIcon

                    Case 3
                        '座席サイズ取得（幅）
                        wkGroupSpace = PosSetting_P.deskWidthRule

                        '自動座席設定　補正パラメータ
                        wkGroupWidthBuff = PosSetting_P.PassWidthRule
                        wkGroupHightBuff = PosSetting_P.PassHightRule

                End Select


                '2-1.開始座標を求める

                wkXY1 = calcStandardLocation(wkProcessFLG, wkPrintDC)

                '2-2.機位置のループ
                For wkCntPosTotal = 1 To 56

                    '3-1.位置カウント
                    '         1.グループカウント／列カウント/カウント増加
                    If wkJD_ZASEKI.TukueYoko <= iTukue Then
                        ' The column counter wraps after TukueYoko desks and starts the next row.
                        ' On the first pass iTukue goes from 0 to 1 in row 1.
                        iGroup += 1
                        iTukue = 1
                    Else
                        iTukue += 1
                    End If

                    '3-4.座標計算
                    '         1.横座標計算
                    '         2.縦座標計算

                    If iGroup = 1 AndAlso iGroup = iTukue Then
                        '開始座標格納漏れを修正
                        wkXY2 = wkXY1

                    Else

                        ' 初期位置設定
                        If iTukue = 1 Then
                            ' Each row restarts at the start X, and within a row each desk moves
                            ' one desk width in the step direction.
                            wkXY2.X = wkXY1.X
                        Else
                            wkXY2.X = wkXY2.X + (wkInterval * wkGroupSpace)
                        End If

                        ' 間隔を設定する
                        'オーバーフローを回避するため条件を追記
                        If (iTukue - 1) Mod wkHaiTisu = 0 AndAlso iTukue <> 1 Then
                            ' The first desk of each new group gets an extra gap from the table at
                            ' (Haiti, TukueYoko). With Haiti 2, columns 3 and 5 of a 6-wide row
                            ' get it, the same two gaps as (6-1)\2 in calcStandardLocation. Mod is
                            ' evaluated first, so a Haiti of 0 throws.
                            wkXY2.X = wkXY2.X + (wkInterval * wkGroupWidthBuff(wkJD_ZASEKI.Haiti)(wkJD_ZASEKI.TukueYoko))

                        Else
                            Select Case wkProcessFLG
                                ' In the PowerPoint layouts, every desk that does not start a
                                ' group is moved 0.01 against the step direction.
                                Case 2, 3
                                    '初期位置　　＋　（移動方向　＊　離隔）
                                    wkXY2.X = wkXY2.X + (IIf(wkInterval = 1, -1, 1) * 0.01)

                                Case Else
                            End Select

                        End If

                    End If

                    ' y座標計算
                    '----------------------------------------------------------------------------
                    If iTukue = 1 Then
                        '初期値設定　最初の一回
                        If iGroup = 1 Then
                            '初期値設定　最初の一回(1R)の場合開始座標をセットする
                            wkXY2.Y = wkXY1.Y

                        Else
                            '初期値設定　２回以降
                            '初期位置　＋（移動方向　＊　縦の間隔）
                            wkXY2.Y = wkXY2.Y + (wkInterval * wkGroupHightBuff(wkPrintDC)(wkJD_ZASEKI.TukueTate))

                        End If
                    End If ' y座標計算

                    ' Y was changed above only at the start of each row: later rows add the row
                    ' gap from the table at (wkPrintDC, TukueTate), and Y stays the same within a
                    ' row.
                    Select Case wkProcessFLG
                        Case 0
                            ' With TukueTate 5 and TukueYoko 6, slots 31 to 56 are hidden but
                            ' still moved. CInt rounds the coordinates to whole pixels, with
                            ' halves going to the even number.
                            If wkCntPosTotal > wkJD_ZASEKI.TukueTate * wkJD_ZASEKI.TukueYoko Then
                                CtrlList(wkCntPosTotal).Visible = False
                            Else
                                CtrlList(wkCntPosTotal).Visible = True
                            End If
                            CtrlList(wkCntPosTotal).Location = New Point(CInt(wkXY2.X), CInt(wkXY2.Y))

                        Case 1

                            If wkCntPosTotal > wkJD_ZASEKI.TukueTate * wkJD_ZASEKI.TukueYoko Then
                                ' Slots that are not used become Point.Empty in the Excel map.
                                CtrlListExcel(wkCntPosTotal) = Nothing

                            Else
                                CtrlListExcel(wkCntPosTotal) = New Point(CInt(wkXY2.X), CInt(wkXY2.Y))

                            End If

                        Case 2

                            If wkCntPosTotal > wkJD_ZASEKI.TukueTate * wkJD_ZASEKI.TukueYoko Then
                                ' The PowerPoint branches only hide the extra slots, and they
                                ' place shapes at the unrounded PointF.
                                CtrlListPrintP(wkCntPosTotal).Visible = False
                            End If

                            CtrlListPrintP(wkCntPosTotal).Location = wkXY2

                        Case 3

                            If wkCntPosTotal > wkJD_ZASEKI.TukueTate * wkJD_ZASEKI.TukueYoko Then
                                CtrlListPrintS(wkCntPosTotal).Visible = False
                            End If

                            CtrlListPrintS(wkCntPosTotal).Location = wkXY2
                    End Select

                Next

            Catch ex As Exception
                Throw ex
            End Try

        Finally
            Select Case wkProcessFLG
                Case 0
                    ' The screen group box is shown in Finally, even when the layout failed.
                    GrpTukuJ.Visible = True
                Case 1
                Case 2
                Case 3
            End Select

        End Try

    End Sub


#End Region

End Class
