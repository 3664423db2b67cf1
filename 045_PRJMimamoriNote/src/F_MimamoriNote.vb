' A form for posting watch-note comments about a child and for browsing posts already made. OnLoad
' creates the database object and the post list, and hands that list and the paging controls to
' TokoPanel1. OnShown resets the selection display, fills the range combo and shows the first
' page. The selected child ID and teacher info are kept in the Tag of their buttons, and the post
' button is enabled only when both Tags are set and the comment is not empty. The ten-flag
' P_Filter array is given to the filter dialogs as the same array instance, so their edits apply
' here directly; print and Excel output both read the panel's GetPrintData table.
Imports System.IO

Public Class F_MimamoriNote
    Inherits ComControl.ComHimaForm

#Region "メンバー変数"
    Private C_DB As ComLib.DB.clsDB = Nothing

    Private L_TC_INFO As ComTeacher.LIST_TC_INFO = Nothing
    Private L_JD_MIMAMORI As ComClass.LIST_JD_MIMAMORI = Nothing
    ''' <summary>
    ''' Tag filter flags, read in SetToolTip with index RenNo - 1, so tag numbers 1 to 10 map to
    ''' indexes 0 to 9. All False gives the "no filtering" tooltip text.
    ''' </summary>
    Private P_Filter() As Boolean = New Boolean() {False, False, False, False, False, False, False, False, False, False}
    ''' <summary>
    ''' Default Excel file name, passed to the save dialog as both of its name arguments.
    ''' </summary>
    Private Const EXL_TMP_FILE As String = "みまもりノート.xlsx"

#End Region
#Region "プロパティー"
    ''' <summary>
    ''' 先生ログインの場合、先生情報を取得します。
    ''' </summary>
    Public Property P_TC_INFO As ComTeacher.TC_INFO = Nothing
    ''' <summary>
    ''' 前回終了時の最終行の共有時間を取得または設定する
    ''' </summary>
    Public Property P_LAST_NO As String
#End Region
#Region "イベント"
    Protected Overrides Sub OnLoad(ByVal e As System.EventArgs)
        MyBase.OnLoad(e)

        ' This single connection object is shared with the post list and with every selection
        ' dialog this form opens.
        C_DB = New ComLib.DB.clsDB

        If Me.P_TC_INFO IsNot Nothing Then
            '先生ログイン時、メニューに戻るボタンに変更
            Me.btnClose.ImageName = "メニューに戻る"
        End If

        L_JD_MIMAMORI = New ComClass.LIST_JD_MIMAMORI(C_DB)

        ' The panel is given the list and the paging controls, so it builds pages from the same
        ' data this form posts to.
        Me.TokoPanel1.L_JD_MIMAMORI = L_JD_MIMAMORI
        Me.TokoPanel1.PreviousButton = Me.btnPrev
        Me.TokoPanel1.NextButton = Me.btnNext
        Me.TokoPanel1.PageText = Me.lblPage

        ' Runs before any dialog can change P_Filter, so at load the tooltip shows the all-off
        ' text.
        Me.SetToolTip()

    End Sub

    Protected Overrides Sub OnShown(ByVal e As System.EventArgs)
        '待機中の場合がある時、待機を解除
        If ComShare.GL.clsGlobal.G_Waiting IsNot Nothing AndAlso ComShare.GL.clsGlobal.G_Waiting.Visible Then
            ' The waiting form and its owner are hidden only when the waiting form exists and is
            ' visible.
            ComShare.GL.clsGlobal.G_Waiting.Owner.Hide()
            ComShare.GL.clsGlobal.G_Waiting.Hide()
        End If

        MyBase.OnShown(e)

        If Me.P_TC_INFO IsNot Nothing Then
            Call Me.SetSenseiInfo()
        Else
            ' Clearing the Tag keeps EnableTokoButton from enabling posting until a teacher is
            ' chosen.
            Me.btnSelectSensei.Tag = Nothing
            Me.picSenseiIcon.ImageName = String.Empty
        End If

        Me.picJidoIcon.ImageName = "I_児童アイコン_未選択"
        Me.lblNenKumi.Visible = False

        Me.txtComment.Text = String.Empty
        Me.btnTokou.Enabled = False

        '先生ログイン時、「最新の投稿」表示
        If Me.P_TC_INFO IsNot Nothing Then
            ' For a teacher login this item comes first and becomes the default. Its value 0 makes
            ' RangeItem use P_LAST_NO unchanged as the lower key.
            Me.cmbRange.Items.Add(New RangeItem("最新の投稿", 0, Me.P_LAST_NO))
        End If

        Me.cmbRange.Items.Add(New RangeItem("１週間以内", -7, "d"))
        Me.cmbRange.Items.Add(New RangeItem("１カ月以内", -1, "m"))
        Me.cmbRange.Items.Add(New RangeItem("３カ月以内", -3, "m"))
        Me.cmbRange.Items.Add(New RangeItem("６カ月以内", -6, "m"))
        ' Value 0 with an empty unit gives an empty TokoNo, which the panel receives as the "all
        ' posts" bound.
        Me.cmbRange.Items.Add(New RangeItem("全件", 0, String.Empty))
        ' The items are added before the selection is set, so SelectedItem is a RangeItem when
        ' DisplayToko casts it.
        Me.cmbRange.SelectedIndex = 0

        Call Me.DisplayToko() '登校表示

        Call Me.OverrapPicture() '近傍にPicture存在する場合画像の重上げ
    End Sub
    '児童選択ボタンクリック
    Private Sub btnSelectJido_Click(sender As System.Object, e As System.EventArgs) Handles btnSelectJido.Click

        ' Picker opened in selection mode. The search button below opens it in search mode and
        ' then takes the same steps.
        Using frmJido As New F_SelectJido
            frmJido.P_DB = C_DB
            frmJido.P_Mode = F_SelectJido.画面モード.みまもり選択
            If frmJido.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
                '児童選択画面から値を取得
                Call Me.SetJidoInfo(frmJido.P_JIDO)
                Call Me.EnableTokoButton()
                Me.txtComment.Focus()
            End If
        End Using

    End Sub
    '先生選択ボタンクリック
    Private Sub btnSelectSensei_Click(sender As System.Object, e As System.EventArgs) Handles btnSelectSensei.Click

        Using F As New F_SelectSensei
            F.P_DB = C_DB
            If F.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
                Me.P_TC_INFO = F.P_TC_INFO
                ' 先生
                Me.SetSenseiInfo()
                Call Me.EnableTokoButton()
                Me.txtComment.Focus()
            Else
                ' When the dialog is cancelled, the current teacher is still checked: if
                ' ExistsTeacher no longer finds the ID, the teacher is cleared and posting is
                ' disabled.
                If Me.P_TC_INFO IsNot Nothing Then
                    If F.ExistsTeacher(Me.P_TC_INFO.TeacherId) = False Then
                        Me.P_TC_INFO = Nothing
                        Me.SetSenseiInfo()

                        Me.SetSenseiInfo()
                        Call Me.EnableTokoButton()
                    End If
                End If
            End If
        End Using

    End Sub
    '児童検索ボタンクリック
    Private Sub btnKensakuJido_Click(sender As System.Object, e As System.EventArgs) Handles btnKensakuJido.Click

        Using frmJido As New F_SelectJido
            frmJido.P_DB = C_DB
            frmJido.P_Mode = F_SelectJido.画面モード.検索
            If frmJido.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
                '児童選択画面から値を取得
                Call Me.SetJidoInfo(frmJido.P_JIDO)
                Call Me.EnableTokoButton()
                Me.txtComment.Focus()
            End If
        End Using

    End Sub
    '投稿ボタンクリック
    Private Sub btnToko_Click(sender As System.Object, e As System.EventArgs) Handles btnTokou.Click

        ' A No answer to the confirmation leaves the comment and the list unchanged.
        If ComShare.MS.clsMsg.ShowMessage(Me, ComShare.MS.clsMsg.メッセージID.みまもりノート_投稿する) = DialogResult.No Then _
        Exit Sub

        Dim TC As ComTeacher.TC_INFO
        ' The Tag holds the TC_INFO set by SetSenseiInfo. The button is enabled only when this Tag
        ' is non-null, so TC is set here.
        TC = Me.btnSelectSensei.Tag
        '登校
        Me.L_JD_MIMAMORI.Toko(TC.TeacherNm, TC.Icon, Me.btnSelectJido.Tag.ToString, Me.txtComment.Text)
        '投稿しましたメッセージ表示
        ComShare.MS.clsMsg.ShowMessage(Me, ComShare.MS.clsMsg.メッセージID.みまもりノート_投稿完了)
        '入力した内容をキャンセル
        Me.txtComment.Text = String.Empty
        '再表示
        Dim selectedItem As RangeItem = Me.cmbRange.SelectedItem
        ' Rebuilds with the current range and filters, as DisplayToko does. The paging controls
        ' are then refreshed from the panel's state after the new post.
        Me.TokoPanel1.MakeTokoContents(ComClass.LIST_JD_MIMAMORI.検索モード.全件, Me.P_Filter, selectedItem.TokoNo, False)
        ' The comment was just cleared, so this leaves the post button disabled.
        Me.EnableTokoButton()
        Me.btnPrev.Visible = Me.TokoPanel1.HavePreviousPage
        Me.btnNext.Visible = Me.TokoPanel1.HaveNextPage
        Me.lblPage.Text = Me.TokoPanel1.GetPageText
        Me.txtComment.Focus()
    End Sub
    '児童ごと
    Private Sub btnClass_Click(sender As System.Object, e As System.EventArgs) Handles btnClass.Click

        Using frm As New F_Class
            ' Snapshot of the flags before the dialog. F_Class gets the same array instance, so
            ' its edits appear in Me.P_Filter. For example, if flag 3 goes from False to True,
            ' o(3) differs, so the list is redisplayed once and the loop ends.
            Dim o(9) As Boolean
            o(0) = Me.P_Filter(0)
            o(1) = Me.P_Filter(1)
            o(2) = Me.P_Filter(2)
            o(3) = Me.P_Filter(3)
            o(4) = Me.P_Filter(4)
            o(5) = Me.P_Filter(5)
            o(6) = Me.P_Filter(6)
            o(7) = Me.P_Filter(7)
            o(8) = Me.P_Filter(8)
            o(9) = Me.P_Filter(9)

            frm.P_DB = C_DB
            frm.P_TC_INFO = Me.P_TC_INFO
            frm.P_Filter = Me.P_Filter
            frm.ShowDialog()

            For i As Integer = 0 To 9
                If o(i) <> Me.P_Filter(i) Then
                    Call Me.DisplayToko() '登校表示
                    Call Me.SetToolTip()
                    Exit For
                End If
            Next

        End Using

    End Sub
    '閉じるボタンクリック
    Private Sub btnClose_Click(sender As System.Object, e As System.EventArgs) Handles btnClose.Click

        '最終共有日時更新
        If Me.P_TC_INFO IsNot Nothing Then
            ' For a teacher login, the panel's last post number is kept in P_LAST_NO, but only
            ' when the panel has one. An empty value leaves the previous number in place.
            If String.IsNullOrEmpty(Me.TokoPanel1.LastNo) = False Then
                Me.P_LAST_NO = Me.TokoPanel1.LastNo
            End If
        End If

        Me.Close()

    End Sub
    Private Sub btnPrint_Click(sender As System.Object, e As System.EventArgs) Handles btnPrint.Click
        ' rpt is typed Object, so the DataSource assignment is resolved at run time against
        ' R_Mimamori.
        Using rpt As Object = New R_Mimamori
            Using dt As DataTable = Me.TokoPanel1.GetPrintData
                rpt.DataSource = dt

                Using frm As New ComReport.ComViewer
                    frm.Title = Me.Title & Me.SubTitle
                    frm.Report = rpt
                    frm.ShowDialog()
                End Using

            End Using

        End Using

    End Sub
    Private Sub btnExcel_Click(sender As System.Object, e As EventArgs) Handles btnExcel.Click

        ' An empty result means the save dialog was cancelled.
        Dim strSaveFileName As String = ComShare.clsUtil.ExcelSaveFileDialog(Me, EXL_TMP_FILE, EXL_TMP_FILE)
        If String.IsNullOrEmpty(strSaveFileName) Then _
            Exit Sub

        Using dt As DataTable = Me.TokoPanel1.GetPrintData

            ' With no rows nothing is written, and no completion message is shown.
            If dt.Rows.Count = 0 Then _
                Exit Sub

            Dim xls As New ComControl.ComExcel
            With xls

                .OpenBook(strSaveFileName, String.Empty)

                ' The output date comes from the first data row and goes to row 1, column 8,
                ' right-aligned.
                .Cell(ComShare.clsUtil.ExlR1C1ToA1(1, 8)).Value = dt.Rows(0)("OutputDate").ToString
                .Cell(ComShare.clsUtil.ExlR1C1ToA1(1, 8)).Attr.HorizontalAlignment = JalvoRia.ExcelCreator.HorizontalAlignment.Right

                ' Row 3's height is read once and reapplied to every data row, so all written rows
                ' match the first data row's height.
                Dim rh As Single = .Cell(ComShare.clsUtil.ExlR1C1ToA1(3, 1)).RowHeight
                ' Data starts at row 3. Columns: 1 date, 2 to 4 merged grade and class, 5 name, 6
                ' comment, 7 tag, 8 teacher.
                Dim r As Integer = 3
                For Each dr As DataRow In dt.Rows
                    .Cell(ComShare.clsUtil.ExlR1C1ToA1(r, 1)).RowHeight = rh
                    .Cell(ComShare.clsUtil.ExlR1C1ToA1(r, 1)).Value = dr("TokoDate").ToString
                    .Cell(ComShare.clsUtil.ExlR1C1ToA1(r, 2)).Value = dr("NenKumi").ToString
                    .Cell(ComShare.clsUtil.ExlR1C1ToA1(r, 2, r, 4)).Attr.MergeCells = True
                    .Cell(ComShare.clsUtil.ExlR1C1ToA1(r, 2, r, 4)).Attr.HorizontalAlignment = JalvoRia.ExcelCreator.HorizontalAlignment.Center
                    .Cell(ComShare.clsUtil.ExlR1C1ToA1(r, 2)).Attr.WrapText = True
                    .Cell(ComShare.clsUtil.ExlR1C1ToA1(r, 5)).Value = dr("Name").ToString
                    .Cell(ComShare.clsUtil.ExlR1C1ToA1(r, 5)).Attr.WrapText = True
                    .Cell(ComShare.clsUtil.ExlR1C1ToA1(r, 6)).Value = dr("Comment").ToString
                    .Cell(ComShare.clsUtil.ExlR1C1ToA1(r, 6)).Attr.WrapText = True
                    .Cell(ComShare.clsUtil.ExlR1C1ToA1(r, 7)).Value = dr("Tag").ToString
                    .Cell(ComShare.clsUtil.ExlR1C1ToA1(r, 7)).Attr.WrapText = True
                    .Cell(ComShare.clsUtil.ExlR1C1ToA1(r, 8)).Value = dr("Sensei").ToString
                    .Cell(ComShare.clsUtil.ExlR1C1ToA1(r, 8)).Attr.WrapText = True
                    r += 1

                Next

                ' r is one past the last written row. With 4 rows, rows 3 to 6 are written, r ends
                ' at 7, and the border range is rows 3 to 6, columns 1 to 8.
                .Cell(ComShare.clsUtil.ExlR1C1ToA1(3, 1, r - 1, 8)).Attr.LineLeft(JalvoRia.ExcelCreator.BorderStyle.Thin, JalvoRia.ExcelCreator.xlColor.Black)
                .Cell(ComShare.clsUtil.ExlR1C1ToA1(3, 1, r - 1, 8)).Attr.LineTop(JalvoRia.ExcelCreator.BorderStyle.Thin, JalvoRia.ExcelCreator.xlColor.Black)
                .Cell(ComShare.clsUtil.ExlR1C1ToA1(3, 1, r - 1, 8)).Attr.LineRight(JalvoRia.ExcelCreator.BorderStyle.Thin, JalvoRia.ExcelCreator.xlColor.Black)
                .Cell(ComShare.clsUtil.ExlR1C1ToA1(3, 1, r - 1, 8)).Attr.LineBottom(JalvoRia.ExcelCreator.BorderStyle.Thin, JalvoRia.ExcelCreator.xlColor.Black)

                .CloseBook(True)

                ComShare.MS.clsMsg.ShowMessage(Me, ComShare.MS.clsMsg.メッセージID.Excel出力完了)

            End With
        End Using

    End Sub
    '絞り込み
    Private Sub btnFilter_Click(sender As System.Object, e As System.EventArgs) Handles btnFilter.Click

        Using frm As New F_AddTag
            ' Y is the button's top plus its height minus the dialog's height, so the dialog's
            ' bottom edge lines up with the button's bottom.
            frm.Location = Me.PointToScreen(
                New Point(Me.btnFilter.Location.X, Me.btnFilter.Location.Y + Me.btnFilter.Height - frm.Height))
            frm.起動区分 = F_AddTag.Enum起動区分.フィルター
            frm.P_Filter = Me.P_Filter
            ' Only OK refreshes the list and tooltip. The dialog holds the same P_Filter instance,
            ' so any flags it set are already in place.
            If frm.ShowDialog(Me) = System.Windows.Forms.DialogResult.OK Then
                Call Me.DisplayToko()
                Call Me.SetToolTip()
            End If
        End Using

    End Sub
    '表示範囲
    Private Sub cmbRange_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles cmbRange.SelectedIndexChanged
        Call Me.DisplayToko() '登校表示
    End Sub
    ''' <summary>
    ''' Re-evaluated on every edit, so clearing the text disables posting at once.
    ''' </summary>
    Private Sub txtComment_Changed(sender As System.Object, e As System.EventArgs) Handles txtComment.TextChanged
        Call Me.EnableTokoButton()
    End Sub
    Private Sub txtComment_Validating(sender As System.Object, e As System.ComponentModel.CancelEventArgs) Handles txtComment.Validating
        Call Me.EnableTokoButton()
    End Sub
#End Region
#Region "関数"
    ''' <summary>
    ''' The Tag set here is what btnToko_Click and EnableTokoButton read. A missing icon name or a
    ''' missing file under P_IconPass falls back to the default avatar.
    ''' </summary>
    Private Sub SetSenseiInfo()

        If Me.P_TC_INFO IsNot Nothing Then
            'ズレ調整のためボタン文言をセットする
            Me.btnSelectSensei.ImageName = "B_名前入力ボタン_先生"
            Me.btnSelectSensei.Caption = Me.P_TC_INFO.TeacherNm
            Me.btnSelectSensei.CaptionPosition = enumPosition.BottonRight
            Me.btnSelectSensei.MaximumCaptionSize = 130
            Me.btnSelectSensei.Tag = Me.P_TC_INFO
            If String.IsNullOrEmpty(Me.P_TC_INFO.Icon) = True Then
                Me.picSenseiIcon.ImageName = "I_アバターデフォルト"
            Else
                If System.IO.File.Exists(Path.Combine(ComShare.GL.Path.P_IconPass, Me.P_TC_INFO.Icon)) = True Then
                    Me.picSenseiIcon.ImageFile = Path.Combine(ComShare.GL.Path.P_IconPass, Me.P_TC_INFO.Icon)
                Else
                    Me.picSenseiIcon.ImageName = "I_アバターデフォルト"
                End If
            End If
        Else
            'ズレ調整のためボタン文言をセットする
            Me.btnSelectSensei.ImageName = "B_名前入力ボタン_未入力"
            Me.btnSelectSensei.Tag = Nothing
            Me.btnSelectSensei.Caption = String.Empty
            Me.btnSelectSensei.MaximumCaptionSize = 0
            Me.picSenseiIcon.ImageName = String.Empty
        End If

        Call Me.OverrapPicture() '近傍にPicture存在する場合画像の重上げ
    End Sub
    Private Sub SetJidoInfo(ByVal prmJido As ComClass.JD_BASE)

        ' The child ID is stored in the Tag. btnToko_Click passes it to Toko through ToString, and
        ' its presence enables posting.
        Me.btnSelectJido.Tag = prmJido.JidoId
        '選択項目情報を表示
        ' 児童
        'ズレ調整のためボタン文言をセットする
        Me.btnSelectJido.ImageName = "B_名前入力ボタン_生徒"
        Me.btnSelectJido.Caption = prmJido.Name
        Me.btnSelectJido.CaptionPosition = enumPosition.BottonRight
        Me.btnSelectJido.MaximumCaptionSize = 128
        Me.lblNenKumi.Visible = True
        ' For example, Nen 3 and Kumi "2" display as "3年2組".
        Me.lblNenKumi.Text = prmJido.Nen.ToString & "年" & prmJido.Kumi & "組"
        If String.IsNullOrEmpty(prmJido.ImagePass) = False Then
            ' The photo path is P_ImagePass\Seito\ImagePass. If the file does not exist, or no
            ' photo is set, the grade icon is used, such as "I_児童アイコン_3" for grade 3.
            Dim strFileName As Object = System.IO.Path.Combine(
                System.IO.Path.Combine(ComShare.GL.Path.P_ImagePass, "Seito"), prmJido.ImagePass)
            If System.IO.File.Exists(strFileName) Then
                Me.picJidoIcon.ImageFile = strFileName
            Else
                Me.picJidoIcon.ImageName = String.Concat("I_児童アイコン_", prmJido.Nen.ToString)
            End If
        Else
            Me.picJidoIcon.ImageName = String.Concat("I_児童アイコン_", prmJido.Nen.ToString)
        End If

        Call Me.OverrapPicture() '近傍にPicture存在する場合画像の重上げ

    End Sub
    ''' <summary>
    ''' 投稿ボタンの使用可能チェック時に呼ばれます.<br/>
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub EnableTokoButton()

        ' All three conditions are required: a child, a teacher and a non-empty comment.
        If Me.btnSelectJido.Tag IsNot Nothing AndAlso
            Me.btnSelectSensei.Tag IsNot Nothing AndAlso
            String.IsNullOrEmpty(Me.txtComment.Text) = False Then
            Me.btnTokou.Enabled = True
        Else
            Me.btnTokou.Enabled = False
        End If

    End Sub
    Private Sub DisplayToko()
        Dim selectedItem As RangeItem = Me.cmbRange.SelectedItem
        ' Needs a selected range item. Every display goes through the full search mode, with the
        ' shared filter flags and the range's lower key.
        Me.TokoPanel1.MakeTokoContents(ComClass.LIST_JD_MIMAMORI.検索モード.全件, Me.P_Filter, selectedItem.TokoNo, False)
    End Sub
    Private Sub SetToolTip()

        Dim txtTooltip As String = String.Empty
        Dim tag As ComSys.SY_MIMAMORI_TAG
        ' Walks the system tag list in list order and joins the names of switched-on tags with
        ' "・". For example, with flags for tags A and C set, the result is "A・Cで絞り込んでいます。".
        For i As Integer = 0 To ComDB.DBGlobal.G_SY.L_SY_MIMAMORI_TAG.LIST.Count - 1
            tag = ComDB.DBGlobal.G_SY.L_SY_MIMAMORI_TAG.LIST(i)
            If Me.P_Filter(tag.RenNo - 1) Then
                If String.IsNullOrEmpty(txtTooltip) = False Then
                    txtTooltip &= "・"
                End If
                txtTooltip &= tag.TagName
            End If
        Next
        If String.IsNullOrEmpty(txtTooltip) = False Then
            txtTooltip &= "で絞り込んでいます。"
        Else
            txtTooltip &= "絞り込みは行っていません。"
        End If

        ToolTip1.SetToolTip(Me.btnFilter, txtTooltip)
    End Sub
#End Region

    ''' <summary>
    ''' A range combo entry. Text is shown in the combo, and TokoNo is the lower key string given to
    ''' the panel.
    ''' </summary>
    Public Class RangeItem
        Public Property Text As String
        Public Property TokoNo As String
        Public Sub New(ByVal prmText As String, ByVal prmRangeValue As Integer, ByVal prmRangeUnit As String)
            Me.Text = prmText
            ' A value of 0 takes the unit string as the key unchanged: empty for all posts, or the
            ' saved P_LAST_NO for latest posts.
            If prmRangeValue = 0 Then
                Me.TokoNo = prmRangeUnit
            Else
                ' DateAdd counts back from now by the unit, "d" for days and "m" for months. Month
                ' and day are padded to two digits and seven zeros are appended, giving a
                ' 15-character key: four year digits, four month-day digits and seven zeros.
                Dim dt As Date = DateAdd(prmRangeUnit, prmRangeValue, Now)
                Me.TokoNo = dt.Year.ToString & dt.Month.ToString.PadLeft(2, "0"c) & dt.Day.ToString.PadLeft(2, "0"c) & "0000000"
            End If
        End Sub
        ''' <summary>
        ''' Returning Text makes the combo show the label rather than the type name.
        ''' </summary>
        Public Overrides Function ToString() As String
            Return Text
        End Function
    End Class
End Class
