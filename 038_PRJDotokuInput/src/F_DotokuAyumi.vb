' Shows one student's moral-education lesson record as a grid of lessons by evaluation viewpoint,
' or as a graph, with an optional panel of that student's watch-note entries. The student list,
' the pattern combo, the two filters and the note checkbox all end in ProcSearch. ProcSearch
' rebuilds every sheet from scratch in a fixed order: filter labels, sheet layout, viewpoint
' headers, lesson rows, then note rows. The sheet layout is sized from the same filters that later
' choose the rows. _Filter1 holds the checkpoint flags that decide which lessons are listed.
' _Filter2 holds the tag flags passed to the watch-note query in GetMimamoriNote, so a note reload
' must come before the search that draws the notes.
Imports ComControl.ComHimaFormB
Imports ComShare
Imports ComShare.CS
Imports ComShare.GL
Imports ComShare.GL.clsGlobal
Imports ComDB
Imports ComDB.DBGlobal
Imports ComClass
Imports ComTangen
Imports FarPoint.Win.Spread
Imports FarPoint.Win.Spread.CellType
Imports ComTeacher
Imports ComSys

Public Class F_DotokuAyumi
    Inherits ComControl.ComHimaFormB
    ''' <summary>
    ''' Raised after the grid has been rebuilt for a new selection, carrying lstJido.SelectedValue,
    ''' so a listener sees the refreshed state.
    ''' </summary>
    Public Event SelectedChangedJido(ByVal prmJidoId As Object)
    ''' <summary>
    ''' When set before ModuleInitialize runs, it preselects this student and switches the form's
    ''' class combo, term combo and close button to the behaviour set there.
    ''' </summary>
    Public Property P_JidoId As String = String.Empty

    'ねらいを表示するウィンドウのハンドル
    Private WithEvents _NeraiWindow As F_Nerai = Nothing

    ''' <summary>
    ''' Holds the watch-note rows that SetMimamoriData draws; InitializeSpread sizes FpSpread2 from
    ''' its LIST count, so it must be reloaded before ProcSearch whenever the student or the tag
    ''' filter changes.
    ''' </summary>
    Private _MIMAMORI As New LIST_JD_MIMAMORI(G_DB)

    ''' <summary>
    ''' Checkpoint filter flags, indexed by checkpoint RenNo - 1, so every RenNo must lie in 1..10
    ''' or the lookup falls outside the array; all False means no filter.
    ''' </summary>
    Private _Filter1(9) As Boolean  '最大10項目
    ''' <summary>
    ''' Tag filter flags, indexed by tag RenNo - 1 in the same way; passed to the watch-note query
    ''' and shown in lblFilter2.
    ''' </summary>
    Private _Filter2(9) As Boolean  '最大10項目

    ''' <summary>
    ''' Number of header rows at the top of both sheets; data rows start at this index in every loop
    ''' below.
    ''' </summary>
    Private ReadOnly FIXED_ROWS As Integer
    Private ReadOnly FIXED_COLS As Integer
    Private ReadOnly HOJOBO_COLS As Integer
    Private ReadOnly COL_MEIBONO As Integer
    Private ReadOnly COL_JIDO As Integer

    '動的にLoadすること！
    Private L_FX_DOTOKU_KEITOU_COLOR As LIST_FX_DOTOKU_KEITOU_COLOR = Nothing
    ''' <summary>
    ''' Both fixed lists are built in ModuleInitialize from a separate connection and are then
    ''' handed to usrGraph.
    ''' </summary>
    Private L_FX_DOTOKU_KANTEN As LIST_FX_DOTOKU_KANTEN = Nothing


    ''' <summary>
    ''' The ReadOnly fields can only be assigned here, and they are set before InitializeComponent.
    ''' </summary>
    Public Sub New()
        FIXED_ROWS = 1
        FIXED_COLS = 1
        HOJOBO_COLS = 30
        COL_MEIBONO = 0
        COL_JIDO = 1

        InitializeComponent()
    End Sub

    Private Sub Nerai_Closed(ByVal sender As Object, ByVal e As EventArgs) _
    Handles _NeraiWindow.FormClosed
        ' Disposing and clearing the reference makes the next viewpoint click in
        ' FpSpread1_CellClick create and position a fresh window instead of reusing a closed one.
        _NeraiWindow.Dispose()
        _NeraiWindow = Nothing
    End Sub

    Protected Overrides Sub OnPostClassDataReload()
        ' Refills the student list from C_CL.L_JD_BASE and reloads the notes for the current
        ' selection when the note panel is on.
        lstJido.SetListJido(C_CL.L_JD_BASE)
        If chkMimamori.Checked Then
            GetMimamoriNote()
        End If
    End Sub

    Private Sub lstJido_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) _
                                             Handles lstJido.SelectedIndexChanged
        ' Skips work while _LoadFlag is set, so the selection changes made while the form is
        ' loading do not trigger searches.
        If _LoadFlag = True Then Exit Sub

        ' The notes are reloaded before ProcSearch because InitializeSpread takes its FpSpread2
        ' row count from _MIMAMORI.
        If chkMimamori.Checked Then
            GetMimamoriNote()
        End If
        ProcSearch(0)
        RaiseEvent SelectedChangedJido(lstJido.SelectedValue)
    End Sub

    Private Sub chkMimamori_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) _
                                           Handles chkMimamori.CheckedChanged
        ' Ignored while _LoadFlag is set, including the uncheck that ModuleInitialize makes when
        ' no notes exist.
        If _LoadFlag = True Then Exit Sub

        If chkMimamori.Checked Then
            pnlMimamori.Visible = True
            ' With the note panel shown, the grid is made 260 pixels shorter than without it (form
            ' height minus 472 rather than minus 212), leaving room for pnlMimamori.
            FpSpread1.Size = New System.Drawing.Size(FpSpread1.Size.Width, Me.Size.Height - 472)
            GetMimamoriNote()
        Else
            pnlMimamori.Visible = False
            FpSpread1.Size = New System.Drawing.Size(FpSpread1.Size.Width, Me.Size.Height - 212)
        End If
        ProcSearch(0)
    End Sub

    '１つ目のフィルターボタン
    Private Sub btnFilter1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) _
                                 Handles btnFilter1.Click
        '一つも登録されてなければフィルター画面は開かない
        If C_TCN.L_TC_DOTOKU_CHECKPOINT.LIST.Count = 0 Then Exit Sub

        ' The dialog gets the same _Filter1 array instance, so flags the dialog sets in it are
        ' what SetCheckPointFilter and CheckKyozai read in the following ProcSearch.
        Using frm As New PRJ_MimamoriNote.F_AddTag
            frm.起動区分 = PRJ_MimamoriNote.F_AddTag.Enum起動区分.道徳フィルター

            frm.P_Filter = _Filter1
            frm.P_CHECKPOINT = C_TCN.L_TC_DOTOKU_CHECKPOINT

            ' Only OK refreshes the view; Cancel returns without a search.
            If frm.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
                ProcSearch(0)
            Else
                Exit Sub
            End If
        End Using

    End Sub

    '１つ目のフィルター解除ボタン
    Private Sub btnUnset1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) _
                                Handles btnUnset1.Click
        'フィルター解除
        For i As Integer = 0 To _Filter1.Length - 1
            ' Clearing every flag turns filtering off: CheckKyozai then lists any lesson that has
            ' a memo or a record for the student.
            _Filter1(i) = False
        Next

        ProcSearch(0)
    End Sub

    'ふたつ目のフィルターボタン
    Private Sub btnFilter2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) _
                                 Handles btnFilter2.Click
        ' Unlike the first filter button, this opens even when no tags are registered.
        Using frm As New PRJ_MimamoriNote.F_AddTag
            frm.起動区分 = PRJ_MimamoriNote.F_AddTag.Enum起動区分.タグフィルター

            frm.P_Filter = _Filter2
            If frm.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
                ' The tag flags only take effect through the note query, so the notes are reloaded
                ' before the redraw.
                GetMimamoriNote()
                ProcSearch(0)
            Else
                Exit Sub
            End If
        End Using
    End Sub

    'ふたつ目のフィルター解除ボタン
    Private Sub btnUnset2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) _
                                Handles btnUnset2.Click
        'フィルター解除
        For i As Integer = 0 To _Filter2.Length - 1
            _Filter2(i) = False
        Next

        ' Reloaded regardless of chkMimamori, so _MIMAMORI matches the cleared tags when the panel
        ' is next shown.
        GetMimamoriNote()
        ProcSearch(0)
    End Sub

    Private Sub FpSpread1_CellClick(ByVal sender As Object, ByVal e As CellClickEventArgs) _
                                    Handles FpSpread1.CellClick
        ' Header-row clicks are ignored.
        If e.Row < FIXED_ROWS Then Exit Sub

        ' Column 2 is the aim column that JidoSet fills with a marker; clicks in any other column
        ' do nothing.
        If e.Column <> 2 Then Exit Sub

        'ねらい列
        Dim tangen As TC_DOTOKU_TANGEN = CType(FpSpread1_Sheet1.Cells(e.Row, 1).Tag, TC_DOTOKU_TANGEN)

        ' When a window is already open, only its content is replaced, keeping its position and
        ' avoiding a second window.
        If Not _NeraiWindow Is Nothing Then
            _NeraiWindow.SetNerai(tangen.KyozaiNm, tangen.Nerai)
            Exit Sub
        End If

        ' The close button's screen position anchors the new window vertically: its top sits 10
        ' pixels below the button's bottom edge.
        Dim p As Point
        p = btnClose.PointToScreen(Point.Empty)

        _NeraiWindow = New F_Nerai
        _NeraiWindow.TangenNm = tangen.KyozaiNm
        _NeraiWindow.Nerai = tangen.Nerai

        _NeraiWindow.StartPosition = FormStartPosition.Manual
        ' The window's right edge is aligned to the right edge of the primary screen's working
        ' area.
        _NeraiWindow.Left = Screen.PrimaryScreen.WorkingArea.Width - _NeraiWindow.Width
        _NeraiWindow.Top = p.Y + btnClose.Height + 10

        ' Shown modeless with this form as owner, so the grid stays usable while the aim text is
        ' visible.
        _NeraiWindow.Show(Me)
    End Sub

    Protected Overrides Function OnCloseButton() As Boolean
        Return True
    End Function
    Private Sub cmbPattern_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) _
                                                Handles cmbPattern.SelectedIndexChanged
        If _LoadFlag = True Then Exit Sub

        ' Switching pattern reloads the notes when the panel is on, then redraws the table or
        ' graph for the new index.
        If chkMimamori.Checked Then
            GetMimamoriNote()
        End If
        ProcSearch(0)
    End Sub

    Protected Overrides Sub ModuleInitialize()
        ' A caller-supplied student id switches the form to the mode set here, which ends by
        ' closing the form; otherwise the close button returns to the menu.
        If String.IsNullOrEmpty(P_JidoId) = False Then
            学級コンボ使用 = False
            学期コンボ種類 = 学期種類.成績入力と同じ
            戻るボタン = クローズ種類.閉じる
        Else
            戻るボタン = クローズ種類.メニューに戻る
        End If

        lstJido.SetListJido(C_CL.L_JD_BASE)
        If String.IsNullOrEmpty(P_JidoId) = False Then
            ' Selects the caller-supplied student in the list filled just above.
            lstJido.SelectedValue = P_JidoId
        End If

        Try
            G_DB.Connect()
            ' The first note load uses the 自動 mode with the current class id, not a student id;
            ' the result only decides below whether the note checkbox stays on.
            _MIMAMORI.SelectAll(LIST_JD_MIMAMORI.検索モード.自動, Nothing, clsGlobal.G_ClassId)
        Catch ex As Exception
            ' Rethrown so the caller sees the failure, while the Finally block still releases the
            ' connection.
            Throw
        Finally
            G_DB.DisConnect(True)
        End Try

        'みまもりノート情報がなければノートは閉じる
        If _MIMAMORI.LIST.Count = 0 Then
            ' With no note rows at all, the note panel starts unchecked.
            chkMimamori.Checked = False
        End If

        ' Both sheets get a focus renderer built with 0, applied before any data is drawn.
        FpSpread1.FocusRenderer = New DefaultFocusIndicatorRenderer(0)
        FpSpread2.FocusRenderer = New DefaultFocusIndicatorRenderer(0)

        '' 共通化 ''
        Dim db As Object = New ComLib.DB.clsDB
        Try
            db.Connect(GL.Path.P_FixPass)
            ' Both lists are constructed while this connection is open; the Finally block then
            ' closes it whether or not construction succeeded.
            L_FX_DOTOKU_KEITOU_COLOR = New LIST_FX_DOTOKU_KEITOU_COLOR(db)
            L_FX_DOTOKU_KANTEN = New LIST_FX_DOTOKU_KANTEN(db)
        Finally
            db.DisConnect()
        End Try

        ' The order the patterns are added fixes their indices, which ProcSearch relies on: 0
        ' viewpoint graph, 1 checkpoint graph, 2 lesson record table.
        Dim pattern As New DisplayPattern("観点別グラフ")
        Me.cmbPattern.Items.Add(pattern)
        Dim pattern2 As New DisplayPattern("見取りのポイント別グラフ")
        Me.cmbPattern.Items.Add(pattern2)
        Dim pattern3 As New DisplayPattern("授業の記録")
        Me.cmbPattern.Items.Add(pattern3)
        Me.cmbPattern.SelectedIndex = 0
        ' usrGraph gets the same data sources as this form; its lesson list is filled later by
        ' ProcSearch through SortKyozaiGraph.
        Me.usrGraph.C_CL = Me.C_CL
        Me.usrGraph.C_TCN = Me.C_TCN
        Me.usrGraph.L_DOTOKU_TANGEN = Nothing
        Me.usrGraph.L_FX_DOTOKU_KANTEN = Me.L_FX_DOTOKU_KANTEN
        Me.usrGraph.L_FX_DOTOKU_KEITOU_COLOR = Me.L_FX_DOTOKU_KEITOU_COLOR

        ' The form starts with the graph and note panel hidden and a 512-pixel grid height;
        ' ProcSearch sets the final visibility for the chosen pattern.
        Me.usrGraph.Visible = False
        Me.pnlMimamori.Visible = False
        Me.FpSpread1.Size = New System.Drawing.Size(Me.FpSpread1.Size.Width, 512)

    End Sub

    ''' <summary>
    ''' The Reason argument and params are not read here, and every caller passes 0.
    ''' </summary>
    Protected Overloads Overrides Sub ProcSearch(ByVal Reason As 画面表示理由, ByVal ParamArray params() As Object)
        ' The checkpoint list is sorted by RenNo before the label and the filter checks walk it.
        C_TCN.L_TC_DOTOKU_CHECKPOINT.SortRenNo()  '道徳成長の記録でもむりやりソート
        ' Filter labels are refreshed first so they match the flags used in the rebuild below.
        SetCheckPointFilter()
        SetTagFilter()

        ' The layout must come before SetHojoboColumn, which writes header cells into the columns
        ' sized here, and before JidoSet, which reads those header Tags back.
        InitializeSpread()

        SetHojoboColumn()

        JidoSet()

        If chkMimamori.Checked = True Then
            ' Notes are drawn only when the panel is on; FpSpread2's row count was already set
            ' from _MIMAMORI by InitializeSpread.
            SetMimamoriData()
        End If

        ' Index 2 is the lesson record table: the filter controls, note checkbox and grid are
        ' shown and the graph is hidden.
        If cmbPattern.SelectedIndex = 2 Then
            Me.Label1.Visible = True
            Me.btnFilter1.Visible = True
            Me.btnUnset1.Visible = True
            Me.lblFilter1.Visible = True
            Me.chkMimamori.Visible = True
            Me.FpSpread1.Visible = True
            Me.usrGraph.Visible = False
            If chkMimamori.Checked Then
                Me.pnlMimamori.Visible = True
            Else
                Me.pnlMimamori.Visible = False
            End If
            Me.lblComment.Visible = False
        Else
            ' Indexes 0 and 1 are graphs: the table controls, grid and note panel are hidden, and
            ' the graph is rebuilt for the selected student.
            Me.Label1.Visible = False
            Me.btnFilter1.Visible = False
            Me.btnUnset1.Visible = False
            Me.lblFilter1.Visible = False
            Me.chkMimamori.Visible = False
            Me.FpSpread1.Visible = False
            Me.pnlMimamori.Visible = False
            Me.lblComment.Visible = True
            If cmbPattern.SelectedIndex = 1 Then
                Me.usrGraph.種類 = GraphControl.グラフ種類.チェックポイント別
            Else
                Me.usrGraph.種類 = GraphControl.グラフ種類.観点別
            End If
            ' The graph gets its own lesson list from SortKyozaiGraph, which does not apply
            ' _Filter1.
            Me.usrGraph.L_DOTOKU_TANGEN = Me.SortKyozaiGraph
            Me.usrGraph.JidoId = lstJido.SelectedValue
            Me.usrGraph.Initialize()
            Me.usrGraph.Visible = True
            Me.usrGraph.Refresh()
        End If
    End Sub

    ''' <summary>
    ''' Loads the selected student's notes in 直接指定 mode with the current tag flags; the connection
    ''' is released in Finally even when the query throws.
    ''' </summary>
    Private Sub GetMimamoriNote()
        Dim jidoId As String = lstJido.SelectedValue

        Try
            G_DB.Connect()
            _MIMAMORI.SelectAll(LIST_JD_MIMAMORI.検索モード.直接指定, _Filter2, jidoId)

        Catch ex As Exception
            Throw
        Finally
            G_DB.DisConnect(True)
        End Try
    End Sub

    ''' <summary>
    ''' Builds the rows JidoSet draws: lessons of term G_Gaki that are not on hold (HoryuFlg 1) and
    ''' pass CheckKyozai, ordered by lesson date.
    ''' </summary>
    Private Function SortKyozai() As List(Of TC_DOTOKU_TANGEN)
        Dim ret As New List(Of TC_DOTOKU_TANGEN)

        ' This filter must stay the same as in GetJyugyoCount, because InitializeSpread sizes the
        ' grid from that count and JidoSet writes one row per entry returned here.
        For Each tangen In C_TCN.L_TC_DOTOKU_TANGEN.PickupByGaki(G_Gaki)
            If tangen.HoryuFlg = 1 Then Continue For
            If CheckKyozai(tangen) = False Then Continue For
            ret.Add(tangen)
        Next

        Dim jidoId As String = lstJido.SelectedValue
        ' An exchange sort: each later entry is compared with position i and swapped when position
        ' i has the greater date, so the list ends in ascending date order, with two data lookups
        ' per pair.
        For i As Integer = 0 To ret.Count - 1
            For ii As Integer = i + 1 To ret.Count - 1
                Dim tangen1, tangen2 As TC_DOTOKU_TANGEN
                tangen1 = ret(i)
                tangen2 = ret(ii)

                Dim hb1, hb2 As List(Of JD_DOTOKU_HOJOBO)
                hb1 = C_CL.L_JD_DOTOKU_HOJOBO.FindList(G_Gaki, jidoId, tangen1.KyozaiCd)
                hb2 = C_CL.L_JD_DOTOKU_HOJOBO.FindList(G_Gaki, jidoId, tangen2.KyozaiCd)

                Dim jyugyobi1 As String = String.Empty
                Dim jyugyobi2 As String = String.Empty

                ' The date comes from the student's first record for the lesson; when no record
                ' exists it falls back to the lesson memo's date.
                If hb1.Count > 0 Then
                    jyugyobi1 = hb1.Item(0).Jyugyobi
                Else
                    Dim memoData As JD_DOTOKU_MEMO = C_CL.L_JD_DOTOKU_MEMO.FindData(jidoId, tangen1.KyozaiCd)
                    jyugyobi1 = memoData.Jyugyobi
                End If

                If hb2.Count > 0 Then
                    jyugyobi2 = hb2.Item(0).Jyugyobi
                Else
                    Dim memoData2 As JD_DOTOKU_MEMO = C_CL.L_JD_DOTOKU_MEMO.FindData(jidoId, tangen2.KyozaiCd)
                    jyugyobi2 = memoData2.Jyugyobi
                End If

                ' Dates are compared as strings, so the order follows character order of the
                ' Jyugyobi text.
                If jyugyobi1 > jyugyobi2 Then
                    '入れ替え
                    ret(i) = tangen2
                    ret(ii) = tangen1
                End If
            Next
        Next

        Return ret
    End Function

    ''' <summary>
    ''' Builds the lesson list for the graph: same term and hold rules as SortKyozai, but filtered
    ''' by CheckKyozaiGraph and looked up with String.Empty instead of the selected student id.
    ''' </summary>
    Private Function SortKyozaiGraph() As List(Of TC_DOTOKU_TANGEN)
        Dim ret As New List(Of TC_DOTOKU_TANGEN)

        For Each tangen In C_TCN.L_TC_DOTOKU_TANGEN.PickupByGaki(G_Gaki)
            If tangen.HoryuFlg = 1 Then Continue For
            If CheckKyozaiGraph(tangen) = False Then Continue For
            ret.Add(tangen)
        Next

        ' Same exchange sort as in SortKyozai, ascending by the Jyugyobi string.
        For i As Integer = 0 To ret.Count - 1
            For ii As Integer = i + 1 To ret.Count - 1
                Dim tangen1, tangen2 As TC_DOTOKU_TANGEN
                tangen1 = ret(i)
                tangen2 = ret(ii)

                Dim hb1, hb2 As List(Of JD_DOTOKU_HOJOBO)
                hb1 = C_CL.L_JD_DOTOKU_HOJOBO.FindList(G_Gaki, String.Empty, tangen1.KyozaiCd)
                hb2 = C_CL.L_JD_DOTOKU_HOJOBO.FindList(G_Gaki, String.Empty, tangen2.KyozaiCd)

                Dim jyugyobi1 As String = String.Empty
                Dim jyugyobi2 As String = String.Empty

                If hb1.Count > 0 Then
                    jyugyobi1 = hb1.Item(0).Jyugyobi
                Else
                    Dim memoData As JD_DOTOKU_MEMO = C_CL.L_JD_DOTOKU_MEMO.FindData(String.Empty, tangen1.KyozaiCd)
                    jyugyobi1 = memoData.Jyugyobi
                End If

                If hb2.Count > 0 Then
                    jyugyobi2 = hb2.Item(0).Jyugyobi
                Else
                    Dim memoData2 As JD_DOTOKU_MEMO = C_CL.L_JD_DOTOKU_MEMO.FindData(String.Empty, tangen2.KyozaiCd)
                    jyugyobi2 = memoData2.Jyugyobi
                End If

                If jyugyobi1 > jyugyobi2 Then
                    '入れ替え
                    ret(i) = tangen2
                    ret(ii) = tangen1
                End If
            Next
        Next

        Return ret
    End Function

    ''' <summary>
    ''' Fills one row per lesson from SortKyozai, starting below the header; column 0 is the date, 1
    ''' the lesson name, 2 the aim marker, 3 to the second-last the viewpoints, and the last column
    ''' the memo.
    ''' </summary>
    Private Sub JidoSet()
        Dim jidoId As String = lstJido.SelectedValue
        Dim r As Integer = FIXED_ROWS
        For Each tangen As TC_DOTOKU_TANGEN In SortKyozai()
            FpSpread1_Sheet1.Cells(r, 1).Value = tangen.KyozaiNm
            ' The lesson object kept in the Tag is what FpSpread1_CellClick reads to show the aim.
            FpSpread1_Sheet1.Cells(r, 1).Tag = tangen

            FpSpread1_Sheet1.Cells(r, 2).Value = "◆"

            Dim dateSet As Boolean = False
            ' The viewpoint columns run from 3 to ColumnCount - 2. With 3 viewpoints the sheet has
            ' 7 columns, so c takes 3, 4 and 5 and column 6 holds the memo.
            For c As Integer = 3 To FpSpread1_Sheet1.ColumnCount - 2
                ' SetHojoboColumn put the viewpoint object into each header cell's Tag; its RenNo
                ' picks the matching record.
                Dim kanten As TC_DOTOKU_KANTEN = CType(FpSpread1_Sheet1.Cells(0, c).Tag, TC_DOTOKU_KANTEN)
                Dim hb As JD_DOTOKU_HOJOBO = C_CL.L_JD_DOTOKU_HOJOBO.FindData(G_Gaki, jidoId, tangen.KyozaiCd, kanten.RenNo)
                ' A record with an empty JidoId is treated as absent, and its cell is cleared.
                If String.IsNullOrEmpty(hb.JidoId) = False Then
                    FpSpread1_Sheet1.Cells(r, c).Value = hb.GetCheckPointString(C_TCN.L_TC_DOTOKU_CHECKPOINT)
                    If dateSet = False Then
                        ' The date column takes the date of the first viewpoint, left to right,
                        ' that has a record; the later viewpoints leave it unchanged.
                        FpSpread1_Sheet1.Cells(r, 0).Value = hb.JyugyobiDate.ToString("MM/dd")
                        dateSet = True
                    End If
                Else
                    FpSpread1_Sheet1.Cells(r, c).Value = String.Empty
                End If
            Next

            '授業メモセット
            Dim memo As JD_DOTOKU_MEMO = C_CL.L_JD_DOTOKU_MEMO.FindData(jidoId, tangen.KyozaiCd)
            ' The memo text is written even when no memo exists for the student.
            FpSpread1_Sheet1.Cells(r, FpSpread1_Sheet1.ColumnCount - 1).Value = memo.Memo
            If String.IsNullOrEmpty(memo.JidoId) = False Then
                ' The memo's date fills the date column only when no viewpoint record supplied
                ' one.
                If dateSet = False Then
                    FpSpread1_Sheet1.Cells(r, 0).Value = memo.JyugyobiDate.ToString("MM/dd")
                End If
            End If

            r += 1
        Next
    End Sub

    ''' <summary>
    ''' Rebuilds both sheets from a full Reset, so no cell, span or style from the previous search
    ''' survives; counts and widths are set before any per-cell styling, which uses RowCount and
    ''' ColumnCount.
    ''' </summary>
    Private Sub InitializeSpread()
        '' All Reset ''
        Me.FpSpread1_Sheet1.Reset()
        Me.FpSpread1_Sheet1.RowHeaderVisible = False
        Me.FpSpread1_Sheet1.ColumnHeaderVisible = False
        Me.FpSpread2_Sheet1.Reset()
        Me.FpSpread2_Sheet1.RowHeaderVisible = False
        Me.FpSpread2_Sheet1.ColumnHeaderVisible = False

        'FpSpread1の設定
        FpSpread1_Sheet1.RowCount = GetJyugyoCount() + FIXED_ROWS
        ' Four fixed columns (date, lesson name, aim, memo) plus one column per viewpoint.
        FpSpread1_Sheet1.ColumnCount = GetHyokaCount() + 4

        'FpSpread2の設定
        If _MIMAMORI.LIST Is Nothing Then
            FpSpread2_Sheet1.RowCount = FIXED_ROWS
        Else
            FpSpread2_Sheet1.RowCount = _MIMAMORI.LIST.Count + FIXED_ROWS
        End If

        FpSpread2_Sheet1.ColumnCount = 4

        FpSpread1_Sheet1.FrozenRowCount = FIXED_ROWS
        ' The first three columns stay frozen, so date, lesson name and aim remain visible while
        ' scrolling through viewpoints.
        FpSpread1_Sheet1.FrozenColumnCount = 3

        FpSpread2_Sheet1.FrozenRowCount = FIXED_ROWS
        FpSpread2_Sheet1.FrozenColumnCount = 2

        FpSpread1_Sheet1.Rows(0).Height = 134
        FpSpread2_Sheet1.Rows(0).Height = 24

        FpSpread1_Sheet1.Columns(0).Width = 40
        FpSpread1_Sheet1.Columns(1).Width = 200
        FpSpread1_Sheet1.Columns(2).Width = 40
        FpSpread1_Sheet1.Columns(FpSpread1_Sheet1.ColumnCount - 1).Width = 400

        FpSpread2_Sheet1.Columns(0).Width = 80
        FpSpread2_Sheet1.Columns(1).Width = 110
        FpSpread2_Sheet1.Columns(2).Width = 506
        FpSpread2_Sheet1.Columns(3).Width = 212

        ' Every data row gets a height of 40; the header rows keep the heights set above.
        For i As Integer = FIXED_ROWS To FpSpread1_Sheet1.RowCount - 1
            FpSpread1_Sheet1.Rows(i).Height = 40
        Next i
        For i As Integer = FIXED_ROWS To FpSpread2_Sheet1.RowCount - 1
            FpSpread2_Sheet1.Rows(i).Height = 40
        Next i

        '' 固定タイトル ''
        FpSpread1_Sheet1.Cells(0, 0).Value = "授" & vbCrLf & _
                                                "業" & vbCrLf & _
                                                "日"
        FpSpread1_Sheet1.Cells(0, 0).ForeColor = Color.Black
        FpSpread1_Sheet1.Cells(0, 0).ColumnSpan = 1
        FpSpread1_Sheet1.Cells(0, 0).RowSpan = 1
        FpSpread1.CustomCellSetText(0, 0, _
                                    CellHorizontalAlignment.Center, _
                                    CellVerticalAlignment.Center, _
                                    FarPoint.Win.TextOrientation.TextHorizontal, True, True, _
                                    "メイリオ", 10, FontStyle.Bold, ImeMode.Disable, True)
        FpSpread1.CustomCellSetText(FIXED_ROWS, 0, FpSpread1_Sheet1.RowCount - 1, 0, _
                                    CellHorizontalAlignment.Center, _
                                    CellVerticalAlignment.Center, _
                                    FarPoint.Win.TextOrientation.TextHorizontal, False, False, _
                                    "メイリオ", 9, FontStyle.Regular, ImeMode.Disable, True)
        '' 教材名 ''
        FpSpread1_Sheet1.Cells(0, 1).Value = "教材名"
        FpSpread1_Sheet1.Cells(0, 1).ForeColor = Color.Black
        FpSpread1.CustomCellSetText(0, 1, _
                                    CellHorizontalAlignment.Center, _
                                    CellVerticalAlignment.Center, _
                                    FarPoint.Win.TextOrientation.TextHorizontal, True, True, _
                                    "メイリオ", 10, FontStyle.Bold, ImeMode.Disable, True)
        FpSpread1.CustomCellSetText(FIXED_ROWS, 1, FpSpread1_Sheet1.RowCount - 1, 1, _
                                    CellHorizontalAlignment.Left, _
                                    CellVerticalAlignment.Center, _
                                    FarPoint.Win.TextOrientation.TextHorizontal, False, False, _
                                    "メイリオ", 9, FontStyle.Regular, ImeMode.Hiragana, True)

        '' ねらい ''
        FpSpread1_Sheet1.Cells(0, 2).Value = "ね" & vbCrLf & _
                                                "ら" & vbCrLf & _
                                                "い"
        FpSpread1_Sheet1.Cells(0, 2).ForeColor = Color.Black
        FpSpread1_Sheet1.Cells(0, 2).ColumnSpan = 1
        FpSpread1_Sheet1.Cells(0, 2).RowSpan = 1
        FpSpread1.CustomCellSetText(0, 2, _
                                    CellHorizontalAlignment.Center, _
                                    CellVerticalAlignment.Center, _
                                    FarPoint.Win.TextOrientation.TextHorizontal, True, True, _
                                    "メイリオ", 10, FontStyle.Bold, ImeMode.Disable, True)
        FpSpread1.CustomCellSetText(FIXED_ROWS, 2, FpSpread1_Sheet1.RowCount - 1, 2, _
                                    CellHorizontalAlignment.Center, _
                                    CellVerticalAlignment.Center, _
                                    FarPoint.Win.TextOrientation.TextHorizontal, False, False, _
                                    "メイリオ", 9, FontStyle.Regular, ImeMode.Hiragana, True)

        '' 授業メモ ''
        FpSpread1_Sheet1.Cells(0, FpSpread1_Sheet1.ColumnCount - 1).Value = "メモ"
        FpSpread1.CustomCellSetText(0, FpSpread1_Sheet1.ColumnCount - 1, _
                                    CellHorizontalAlignment.Center, _
                                    CellVerticalAlignment.Center, _
                                    FarPoint.Win.TextOrientation.TextHorizontal, False, True, _
                                    "メイリオ", 10, FontStyle.Bold, ImeMode.Disable, True)
        FpSpread1.CustomCellSetText(FIXED_ROWS, FpSpread1_Sheet1.ColumnCount - 1, FpSpread1_Sheet1.RowCount - 1, FpSpread1_Sheet1.ColumnCount - 1, _
                                    CellHorizontalAlignment.Left, _
                                    CellVerticalAlignment.Top, _
                                    FarPoint.Win.TextOrientation.TextHorizontal, True, True, _
                                    "メイリオ", 9, FontStyle.Regular, ImeMode.Hiragana, False, False, 800)

        '' 後処理 ''
        Dim ct2 As TextCellType
        ' Makes the memo cells read-only; the cast expects the cell type applied by the
        ' CustomCellSetText call above to be a TextCellType.
        For i As Integer = FIXED_ROWS To FpSpread1_Sheet1.RowCount - 1
            ct2 = CType(FpSpread1_Sheet1.Cells(i, FpSpread1_Sheet1.ColumnCount - 1).CellType, TextCellType)
            ct2.ReadOnly = True
        Next

        '' -------------------------------------- ''
        '' FpSpread2 ''

        '' 固定タイトル ''
        FpSpread2_Sheet1.Cells(0, 0).Value = "投稿日"
        FpSpread2.CustomCellSetText(0, 0, _
                                    CellHorizontalAlignment.Center, _
                                    CellVerticalAlignment.Center, _
                                    FarPoint.Win.TextOrientation.TextHorizontal, True, True, _
                                    "メイリオ", 10, FontStyle.Bold, ImeMode.Disable, True)
        FpSpread2.CustomCellSetText(FIXED_ROWS, 0, FpSpread2_Sheet1.RowCount - 1, 0, _
                                    CellHorizontalAlignment.Center, _
                                    CellVerticalAlignment.Center, _
                                    FarPoint.Win.TextOrientation.TextHorizontal, False, False, _
                                    "メイリオ", 9, FontStyle.Regular, ImeMode.Disable, True)

        '' 投稿者 ''
        FpSpread2_Sheet1.Cells(0, 1).Value = "投稿者"
        FpSpread2_Sheet1.Cells(0, 1).ForeColor = Color.Black
        FpSpread2.CustomCellSetText(0, 1, _
                                    CellHorizontalAlignment.Center, _
                                    CellVerticalAlignment.Center, _
                                    FarPoint.Win.TextOrientation.TextHorizontal, True, True, _
                                    "メイリオ", 10, FontStyle.Bold, ImeMode.Disable, True)
        FpSpread2.CustomCellSetText(FIXED_ROWS, 1, FpSpread2_Sheet1.RowCount - 1, 1, _
                                    CellHorizontalAlignment.Left, _
                                    CellVerticalAlignment.Center, _
                                    FarPoint.Win.TextOrientation.TextHorizontal, True, True, _
                                    "メイリオ", 9, FontStyle.Regular, ImeMode.Hiragana, True)

        '' コメント ''
        FpSpread2_Sheet1.Cells(0, 2).Value = "コメント"
        FpSpread2.CustomCellSetText(0, 2, _
                                    CellHorizontalAlignment.Center, _
                                    CellVerticalAlignment.Center, _
                                    FarPoint.Win.TextOrientation.TextHorizontal, False, True, _
                                    "メイリオ", 10, FontStyle.Bold, ImeMode.Disable, True)
        FpSpread2.CustomCellSetText(FIXED_ROWS, 2, FpSpread2_Sheet1.RowCount - 1, 2, _
                                    CellHorizontalAlignment.Left, _
                                    CellVerticalAlignment.Top, _
                                    FarPoint.Win.TextOrientation.TextHorizontal, True, True, _
                                    "メイリオ", 9, FontStyle.Regular, ImeMode.Hiragana, False, False, 800)

        '' 後処理 ''
        Dim ct As TextCellType
        ' The comment column of the note sheet is made read-only in the same way.
        For i As Integer = FIXED_ROWS To FpSpread2_Sheet1.RowCount - 1
            ct = CType(FpSpread2_Sheet1.Cells(i, 2).CellType, TextCellType)
            ct.ReadOnly = True
        Next

        '' タグ ''
        FpSpread2_Sheet1.Cells(0, 3).Value = "タグ"
        FpSpread2.CustomCellSetText(0, 3, _
                                    CellHorizontalAlignment.Center, _
                                    CellVerticalAlignment.Center, _
                                    FarPoint.Win.TextOrientation.TextHorizontal, False, True, _
                                    "メイリオ", 10, FontStyle.Bold, ImeMode.Disable, True)
        FpSpread2.CustomCellSetText(FIXED_ROWS, 3, FpSpread2_Sheet1.RowCount - 1, 3, _
                                    CellHorizontalAlignment.Left, _
                                    CellVerticalAlignment.Center, _
                                    FarPoint.Win.TextOrientation.TextHorizontal, False, True, _
                                    "メイリオ", 9, FontStyle.Regular, ImeMode.Hiragana, True, False, 800)

        '------------------------------------------------------------------------------'
        ' 色設定の見直し '
        '------------------------------------------------------------------------------'
        '' Spread1 ''
        FpSpread1.CustomCellSetLineOnly(0, 0, FpSpread1_Sheet1.RowCount - 1, FpSpread1_Sheet1.ColumnCount - 1, _
                                        clsCst.Color_パワーアップ罫線, 1, True, True, True, True)


        '' Spread2 ''
        FpSpread2.CustomCellSetLineOnly(0, 0, FpSpread2_Sheet1.RowCount - 1, FpSpread2_Sheet1.ColumnCount - 1, _
                                        clsCst.Color_パワーアップ罫線, 1, True, True, True, True)


        'タイトル行
        FpSpread1_Sheet1.Rows(0, FIXED_ROWS - 1).BackColor = clsCst.Color_通常タイトルベース
        ' Only the header rows get the title background; the alternating colors below apply to the
        ' remaining rows.
        FpSpread2_Sheet1.Rows(0, FIXED_ROWS - 1).BackColor = clsCst.Color_通常タイトルベース

        '文字色
        FpSpread1_Sheet1.Cells(0, 0, _
                               FpSpread1_Sheet1.RowCount - 1, FpSpread1_Sheet1.ColumnCount - 1).ForeColor = clsCst.Color_パワーアップ文字色
        FpSpread2_Sheet1.Cells(0, 0, _
                               FpSpread2_Sheet1.RowCount - 1, FpSpread2_Sheet1.ColumnCount - 1).ForeColor = clsCst.Color_パワーアップ文字色

        '交互に背景色変更
        FpSpread1_Sheet1.AlternatingRows(0).BackColor = clsCst.Color_通常ベース_2
        FpSpread1_Sheet1.AlternatingRows(1).BackColor = Color.Empty

        FpSpread2_Sheet1.AlternatingRows(0).BackColor = clsCst.Color_通常ベース_2
        FpSpread2_Sheet1.AlternatingRows(1).BackColor = Color.Empty

        '------------------------------------------------------------------------------'
    End Sub

    ''' <summary>
    ''' Decides whether a lesson gets a row for the selected student; GetJyugyoCount and SortKyozai
    ''' must both call it so the row count matches the rows drawn.
    ''' </summary>
    Private Function CheckKyozai(ByVal prmTANGEN As TC_DOTOKU_TANGEN) As Boolean
        Dim jidoId As String = lstJido.SelectedValue

        ' フィルターを保持
        Dim Boo_FindTrue As Boolean = False
        ' The filter counts as active when any _Filter1 flag is set.
        For i As Integer = 0 To _Filter1.Length - 1
            If _Filter1(i) Then
                Boo_FindTrue = True
                Exit For
            End If
        Next


        'ノートにメモがあれば教材表示
        If Boo_FindTrue = False Then

            Dim jyugyoMemo As JD_DOTOKU_MEMO
            jyugyoMemo = C_CL.L_JD_DOTOKU_MEMO.FindData(jidoId, prmTANGEN.KyozaiCd)
            ' With no filter active, a memo for this student and lesson (JidoId not empty) is
            ' enough to list the lesson.
            If String.IsNullOrEmpty(jyugyoMemo.JidoId) = False Then Return True

        End If


        ' フィルターに合致する教材かどうかチェック
        For Each hb As JD_DOTOKU_HOJOBO In C_CL.L_JD_DOTOKU_HOJOBO.FindList(G_Gaki, jidoId, prmTANGEN.KyozaiCd)
            ' With no filter active, the first record found for this student and lesson lists it;
            ' with no records and no memo, the method returns False.
            If Boo_FindTrue = False Then Return True

            For Each cp As TC_DOTOKU_CHECKPOINT In C_TCN.L_TC_DOTOKU_CHECKPOINT.LIST
                ' With a filter, one record with any checkpoint that is both filtered and on is
                ' enough. With only RenNo 2 filtered, a record with checkpoint 2 on returns True,
                ' and one with only checkpoint 1 on does not. Memo-only lessons are hidden while a
                ' filter is active.
                If _Filter1(cp.RenNo - 1) AndAlso hb.GetCheckPointValue(cp.RenNo) Then
                    'フィルターに一致するチェックポイント分1つでもON->true返す
                    Return True
                End If
            Next
        Next

        Return False
    End Function

    ''' <summary>
    ''' Decides whether a lesson appears in the graph: True when any memo, or any term G_Gaki
    ''' record, found for the lesson has a non-empty JidoId; _Filter1 and the selected student are
    ''' not used.
    ''' </summary>
    Private Function CheckKyozaiGraph(ByVal prmTANGEN As TC_DOTOKU_TANGEN) As Boolean

        'このクラスのメモで一つでも合致するものがあればOK
        For Each Jyugyo As JD_DOTOKU_MEMO In C_CL.L_JD_DOTOKU_MEMO.FindKyozaiList(prmTANGEN.KyozaiCd)
            If String.IsNullOrEmpty(Jyugyo.JidoId) = False Then Return True
        Next

        For Each hojo As JD_DOTOKU_HOJOBO In C_CL.L_JD_DOTOKU_HOJOBO.FindKyozaiList(G_Gaki, prmTANGEN.KyozaiCd)
            If String.IsNullOrEmpty(hojo.JidoId) = False Then Return True
        Next

        Return False
    End Function

    ''' <summary>
    ''' Counts the lessons that SortKyozai will return, using the same term, hold and CheckKyozai
    ''' rules, so InitializeSpread can size the grid before the rows are built.
    ''' </summary>
    Public Function GetJyugyoCount() As Integer
        Dim ret As Integer = 0
        For Each tangen As TC_DOTOKU_TANGEN In C_TCN.L_TC_DOTOKU_TANGEN.PickupByGaki(G_Gaki)
            If tangen.HoryuFlg = 1 Then Continue For
            If CheckKyozai(tangen) = True Then
                ret += 1
            End If
        Next

        Return ret
    End Function

    ''' <summary>
    ''' The number of viewpoints, which sets how many middle columns FpSpread1 gets.
    ''' </summary>
    Public Function GetHyokaCount() As Integer
        Dim l_KANTEN As List(Of TC_DOTOKU_KANTEN) = C_TCN.L_TC_DOTOKU_KANTEN.LIST

        Return l_KANTEN.Count
    End Function

    ''' <summary>
    ''' Starting at column 3, writes one header per viewpoint in list order and stores the viewpoint
    ''' object in the header cell's Tag, which JidoSet later reads. This must run after
    ''' InitializeSpread has created the columns.
    ''' </summary>
    Private Sub SetHojoboColumn()
        Dim col As Integer = 3
        For Each kanten As TC_DOTOKU_KANTEN In C_TCN.L_TC_DOTOKU_KANTEN.LIST
            FpSpread1_Sheet1.Columns(col).Width = 80
            FpSpread1.CustomCellSetVertical(0, col, CellHorizontalAlignment.Right, _
                                            False, True, _
                                            "メイリオ", 8.25, FontStyle.Regular, ImeMode.Hiragana, _
                                            True, False)
            FpSpread1_Sheet1.Cells(0, col).Value = kanten.KantenNm
            FpSpread1_Sheet1.Cells(0, col).Tag = kanten

            ' Styles the data cells under each viewpoint header, from the first data row to the
            ' last row.
            FpSpread1.CustomCellSetText(FIXED_ROWS, col, _
                                        FpSpread1_Sheet1.RowCount - 1, col, _
                                        CellHorizontalAlignment.Left, _
                                        CellVerticalAlignment.Center, _
                                        FarPoint.Win.TextOrientation.TextHorizontal, _
                                        False, True, _
                                        "メイリオ", 9, FontStyle.Regular, ImeMode.Hiragana, _
                                        True, False)
            col += 1
        Next
    End Sub

    ''' <summary>
    ''' Writes one row per loaded note, starting below the header; InitializeSpread sized the sheet
    ''' to match _MIMAMORI.LIST.Count.
    ''' </summary>
    Private Sub SetMimamoriData()
        Dim i As Integer = FIXED_ROWS
        For Each mimamori As JD_MIMAMORI In _MIMAMORI.LIST
            ' Month and day are zero-padded to two digits, so month 4 and day 5 give "/04/05"
            ' after the year.
            FpSpread2_Sheet1.Cells(i, 0).Value = mimamori.TokoNen.ToString & "/" & _
                                                 mimamori.TokoTuki.ToString.PadLeft(2, "0"c) & "/" & _
                                                 mimamori.TokoHi.ToString.PadLeft(2, "0"c)
            FpSpread2_Sheet1.Cells(i, 1).Value = mimamori.TeacherNm
            FpSpread2_Sheet1.Cells(i, 2).Value = mimamori.Comment

            Dim tagname As String = String.Empty
            ' Tag names are joined with "・" in the order of G_SY.L_SY_MIMAMORI_TAG.LIST, and only
            ' the tags that GetTagOnOff reports as on are included.
            For Each tag As SY_MIMAMORI_TAG In G_SY.L_SY_MIMAMORI_TAG.LIST
                If mimamori.GetTagOnOff(tag.RenNo) Then
                    If String.IsNullOrEmpty(tagname) = False Then
                        tagname &= "・"
                    End If
                    tagname &= tag.TagName
                End If
            Next
            FpSpread2_Sheet1.Cells(i, 3).Value = tagname

            i += 1
        Next
    End Sub

    ''' <summary>
    ''' Builds the lblFilter1 text from the filtered checkpoint names. It shows at most four; the
    ''' fifth appends "・・・" and stops, so six selected names A to F give 【A】・【B】・【C】・【D】・・・.
    ''' </summary>
    Private Sub SetCheckPointFilter()
        Dim filterName As String = String.Empty
        Dim counter As Integer = 0

        For Each cp As TC_DOTOKU_CHECKPOINT In C_TCN.L_TC_DOTOKU_CHECKPOINT.LIST
            If _Filter1(cp.RenNo - 1) Then
                counter += 1
                ' The check runs before the name is added, so the fifth match is never shown and
                ' no "・" goes before the ellipsis.
                If counter = 5 Then
                    filterName &= "・・・"
                    Exit For
                End If

                If String.IsNullOrEmpty(filterName) = False Then
                    filterName &= "・"
                End If
                filterName &= "【" & cp.CPNm & "】"
            End If

        Next

        lblFilter1.Text = filterName
    End Sub

    ''' <summary>
    ''' Same label building for the tag filter, but the cut-off comes at the sixth match, so up to
    ''' five tag names are shown before "・・・".
    ''' </summary>
    Private Sub SetTagFilter()
        Dim filterName As String = String.Empty
        Dim counter As Integer = 0

        For Each tag As SY_MIMAMORI_TAG In G_SY.L_SY_MIMAMORI_TAG.LIST
            If _Filter2(tag.RenNo - 1) Then
                counter += 1
                If counter = 6 Then
                    filterName &= "・・・"
                    Exit For
                End If

                If String.IsNullOrEmpty(filterName) = False Then
                    filterName &= "・"
                End If
                filterName &= "【" & tag.TagName & "】"
            End If

        Next

        lblFilter2.Text = filterName
    End Sub

    ''' <summary>
    ''' Selecting through the list raises SelectedIndexChanged when the selection actually changes,
    ''' which reloads notes, redraws and raises SelectedChangedJido.
    ''' </summary>
    Public Sub ChangedJido(ByVal prmJidoId As String)
        lstJido.SelectedValue = prmJidoId
    End Sub

    ''' <summary>
    ''' Redraws for the current term without reloading the notes.
    ''' </summary>
    Public Sub ChangedGaki()
        ProcSearch(0)
    End Sub

    ''' <summary>
    ''' Loads the data for G_TeacherId and G_ClassId while the connection is open, then refills the
    ''' student list and redraws. The connection is released in Finally even when loading throws,
    ''' and the exception still reaches the caller.
    ''' </summary>
    Public Sub ChangedClass()
        cmbClass.SelectedValue = G_ClassId
        Try
            G_DB.Connect()
            C_CL.LoadData(G_TeacherId, G_ClassId)

        Catch ex As Exception
            Throw
        Finally
            G_DB.DisConnect(True)
        End Try

        OnPostClassDataReload()
        ProcSearch(0)
    End Sub
End Class
