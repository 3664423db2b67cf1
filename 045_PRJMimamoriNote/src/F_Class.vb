' Shows mimamori note entries in TokoPanel1, paged through btnPrev, btnNext and lblPage, and lets
' the user narrow them by class, child and tag filter. When an entry is pasted, it is handed to
' the caller through PasteMimamoriNote and the form closes. OnLoad fills the combos inside one
' database connection and sets up the form for the startup mode. It then creates the
' LIST_JD_MIMAMORI the panel reads and draws the first listing. In 通知表 mode the class combo is
' hidden and the listing is fixed to P_ClassId and P_JidoId. Otherwise the class combo rebuilds
' the child combo, and every combo or filter change ends in MakeTokoContents.
Imports ComLib.DB
Imports ComClass
Imports ComTeacher
Imports ComSys
Imports ComShare.CS

Public Class F_Class
    Inherits ComControl.ComHimaSubFormA

    ''' <summary>
    ''' Raised with the entry the panel reports as pasted, immediately before this form closes.
    ''' </summary>
    Public Event PasteMimamoriNote(ByVal Contents As ComClass.JD_MIMAMORI)
    ''' <summary>
    ''' Must be set before the form loads, because OnLoad and the class combo handler open and close
    ''' the connection through it.
    ''' </summary>
    Public Property P_DB As clsDB = Nothing
    ''' <summary>
    ''' Optional; used only to preselect the first class whose TeacherId matches this teacher.
    ''' </summary>
    Public Property P_TC_INFO As TC_INFO = Nothing

    Public Property 起動モード As 起動モード種類 = 起動モード種類.クラス別

    ''' <summary>
    ''' Read only in 通知表 mode, where it fixes the class of the child list and the SQL filter.
    ''' </summary>
    Public Property P_ClassId As String = String.Empty
    Public Property P_JidoId As String = String.Empty
    ''' <summary>
    ''' One flag per tag, indexed by RenNo minus 1, so tag RenNo 3 reads P_Filter(2). In class mode
    ''' it must be set before load, since SetToolTip indexes it.
    ''' </summary>
    Public Property P_Filter() As Boolean() = Nothing

    ''' <summary>
    ''' 総合所見 has the same underlying value as 通知表, so every comparison with 通知表 below is also true
    ''' for 総合所見.
    ''' </summary>
    Public Enum 起動モード種類
        クラス別
        通知表
        ''' <summary>049 の F_Syoken が渡す名前（通知表と同じ動き）</summary>
        総合所見 = 通知表
    End Enum

    ' JD_MIMAMORIのコントロール
    Private L_JD_MIMAMORI As ComClass.LIST_JD_MIMAMORI = Nothing

    ''' <summary>
    ''' ロード時のイベント
    ''' </summary>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Protected Overrides Sub OnLoad(ByVal e As EventArgs)
        MyBase.OnLoad(e)

        ' One connection serves both combo fills and is closed in Finally even when a query
        ' throws.
        Try
            ' DB接続を開く
            Me.P_DB.Connect(ComShare.GL.Path.P_ORIGINALDB, False)

            ' クラスのコンボを設定
            If Me.起動モード = 起動モード種類.クラス別 Then
                ' Setting SelectedIndex inside SetClassCombo raises cmbClass_SelectedIndexChanged,
                ' which returns early because L_JD_MIMAMORI is still Nothing here.
                SetClassCombo()
            End If

            ' 児童のコンボを設定
            SetJidoCombo()

        Finally
            Me.P_DB.DisConnect(True)
        End Try

        Dim 初期クラスId As String = String.Empty

        ' Note-pasting mode: pink title, paste button on the panel, and no class choice.
        If 起動モード = 起動モード種類.通知表 Then
            TitleBackColor = タイトルカラー.ピンク
            TitleForeColor = Color.White
            TitleString = "みまもりノートの貼り付け"
            IconImage = String.Empty
            TokoPanel1.貼り付け = True
            cmbClass.Visible = False
            ' The child combo takes over the hidden class combo's position.
            cmbJido.Location = cmbClass.Location

            ' Discards any filter the caller passed and starts with all ten tag slots off,
            ' covering RenNo 1 to 10.
            Me.P_Filter = New Boolean(9) {False, False, False, False, False, False, False, False, False, False}
            初期クラスId = Me.P_ClassId

        Else
            初期クラスId = Me.cmbClass.SelectedValue
            ' フィルター情報をセット
            SetToolTip()
        End If

        ' Created only after the combos are filled, so the combo handlers' Nothing guard stays
        ' active during loading.
        L_JD_MIMAMORI = New ComClass.LIST_JD_MIMAMORI(Me.P_DB)

        ' コントロール設定
        TokoPanel1.L_JD_MIMAMORI = L_JD_MIMAMORI
        TokoPanel1.PreviousButton = btnPrev
        TokoPanel1.NextButton = btnNext
        TokoPanel1.PageText = lblPage

        If 起動モード = 起動モード種類.通知表 Then
            ' Listing is restricted to the single child passed by the caller.
            TokoPanel1.MakeTokoContents(ComClass.LIST_JD_MIMAMORI.検索モード.児童, Me.P_Filter, Me.P_JidoId, False)
        Else
            TokoPanel1.MakeTokoContents(ComClass.LIST_JD_MIMAMORI.検索モード.クラス, Me.P_Filter, 初期クラスId, False)
        End If
    End Sub

    ''' <summary>
    ''' クラスコンボ選択変更イベント
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub cmbClass_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbClass.SelectedIndexChanged
        If Me.L_JD_MIMAMORI Is Nothing Then Exit Sub ' OnLoad の途中でコンボを選んだとき（一覧はこのあと OnLoad が作る）

        Try
            ' DB接続を開く
            Me.P_DB.Connect(ComShare.GL.Path.P_ORIGINALDB, False)

            ' 児童コンボを再設定
            SetJidoCombo()

        Finally
            Me.P_DB.DisConnect(True)
        End Try
        ' The child combo was just rebuilt and reset to its first item, so the listing is redrawn
        ' class-wide for the newly selected class.
        Me.TokoPanel1.MakeTokoContents(ComClass.LIST_JD_MIMAMORI.検索モード.クラス, Me.P_Filter, Me.cmbClass.SelectedValue, False)
    End Sub

    ''' <summary>
    ''' 児童コンボ選択変更イベント
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub cmbJido_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbJido.SelectedIndexChanged
        If Me.L_JD_MIMAMORI Is Nothing Then Exit Sub ' OnLoad の途中でコンボを選んだとき（一覧はこのあと OnLoad が作る）
        Dim JidoItem As JIDO_ITEM = CType(cmbJido.SelectedItem, JIDO_ITEM)
        ' An empty JidoId marks the "all children" entry, so an empty ID means a class-wide
        ' listing and any other value means a single-child listing.
        If String.IsNullOrEmpty(JidoItem.JidoId) Then
            Me.TokoPanel1.MakeTokoContents(ComClass.LIST_JD_MIMAMORI.検索モード.クラス, Me.P_Filter, Me.cmbClass.SelectedValue, False)
        Else
            Me.TokoPanel1.MakeTokoContents(ComClass.LIST_JD_MIMAMORI.検索モード.児童, Me.P_Filter, JidoItem.JidoId, False)
        End If
    End Sub

    ''' <summary>
    ''' 貼り付けボタン押下
    ''' </summary>
    ''' <param name="Contents"></param>
    ''' <remarks></remarks>
    Private Sub TokoPanel_PasteMimamoriNote(ByVal Contents As ComClass.JD_MIMAMORI) Handles TokoPanel1.PasteMimamoriNote

        RaiseEvent PasteMimamoriNote(Contents)
        ' The form closes after one paste, so each opening yields at most one pasted entry.
        Me.Close()
    End Sub

    Private Sub btnFilter_Click(sender As Object, e As EventArgs) Handles btnFilter.Click
        Using form As New F_AddTag
            ' Puts the dialog's bottom edge level with the button's bottom, so it opens upward.
            ' Example: button Y 10, height 30, dialog height 200 gives Y −160 relative to
            ' ComHimaPanel1 before conversion to screen coordinates.
            form.Location = ComHimaPanel1.PointToScreen(New Point(btnFilter.Location.X, btnFilter.Location.Y + btnFilter.Height - form.Height))
            form.起動区分 = F_AddTag.Enum起動区分.フィルター
            ' The same array instance is handed over, and the refresh below reads Me.P_Filter
            ' rather than form.P_Filter, so the dialog's changes arrive only through this shared
            ' array.
            form.P_Filter = Me.P_Filter

            If form.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
                Dim JidoItem As JIDO_ITEM = CType(cmbJido.SelectedItem, JIDO_ITEM)
                If String.IsNullOrEmpty(JidoItem.JidoId) Then
                    Me.TokoPanel1.MakeTokoContents(ComClass.LIST_JD_MIMAMORI.検索モード.クラス, Me.P_Filter, Me.cmbClass.SelectedValue, False)
                Else
                    Me.TokoPanel1.MakeTokoContents(ComClass.LIST_JD_MIMAMORI.検索モード.児童, Me.P_Filter, JidoItem.JidoId, False)
                End If
                ' Keeps the button tooltip in step with the filter just applied.
                SetToolTip()
            End If
        End Using
    End Sub

    Private Sub SetClassCombo()

        Try
            Me.cmbClass.Items.Clear()
            Dim Sql As New System.Text.StringBuilder
            ' DISTINCT lists each class once, and only classes with at least one child who has a
            ' D_MIMAMORI row.
            Sql.AppendLine("SELECT DISTINCT ")
            Sql.AppendLine("      A.Nen")
            Sql.AppendLine("     ,A.Kumi")
            Sql.AppendLine("     ,A.TeacherId")
            Sql.AppendLine("     ,A.ClassId")
            Sql.AppendLine("FROM")
            Sql.AppendLine("      M_CLASS A")
            Sql.AppendLine("INNER JOIN ")
            Sql.AppendLine("      D_JIDO_CLASS B ")
            Sql.AppendLine("ON ")
            Sql.AppendLine("      A.ClassId = B.ClassIdJido ")
            Sql.AppendLine("INNER JOIN ")
            Sql.AppendLine("      D_MIMAMORI C ")
            Sql.AppendLine("ON ")
            Sql.AppendLine("      B.JidoId = C.JidoId ")
            Sql.AppendLine("WHERE")
            Sql.AppendLine("      0 = 0")
            Sql.AppendLine("AND")
            Sql.AppendLine("      A.ClassKbn = " & ComShare.CS.clsCst.クラス区分.INF.ToID)
            Sql.AppendLine("ORDER BY")
            Sql.AppendLine("      A.Nen")
            Sql.AppendLine("     ,A.Kumi")
            Dim 初期選択 As Integer = -1

            Using dt As DataTable = Me.P_DB.Fill(Sql.ToString)
                Dim Index As Integer = 0
                For Each dr As DataRow In dt.Rows
                    Dim item As New ComTeacher.TC_CLASS
                    ' CInt of the text fails if Nen is empty or not numeric.
                    item.Nen = CInt(dr("Nen").ToString)
                    item.Kumi = dr("Kumi").ToString
                    item.TeacherId = dr("TeacherId").ToString
                    item.ClassId = dr("ClassId").ToString
                    ' Only the first match counts, because 初期選択 stops being −1 once set.
                    If Me.P_TC_INFO IsNot Nothing AndAlso 初期選択 = -1 Then
                        If item.TeacherId = Me.P_TC_INFO.TeacherId Then
                            初期選択 = Index
                        End If
                    End If
                    Me.cmbClass.Items.Add(item)
                    Index += 1
                Next
            End Using
            ' Falls back to the first class, and leaves no selection when no class qualifies.
            If 初期選択 <> -1 Then
                Me.cmbClass.SelectedIndex = 初期選択
            ElseIf Me.cmbClass.Items.Count > 0 Then
                Me.cmbClass.SelectedIndex = 0
            End If

        Catch ex As Exception
            Throw
        End Try
    End Sub

    Private Sub SetJidoCombo()

        Try
            Me.cmbJido.Items.Clear()

            ' The "all children" entry keeps the default empty JidoId, which the handlers read as
            ' class-wide. It is omitted in 通知表 mode so that the only items are real children.
            If 起動モード <> 起動モード種類.通知表 Then
                Dim AllItem As JIDO_ITEM = New JIDO_ITEM
                AllItem.Name = "全ての児童"
                Me.cmbJido.Items.Add(AllItem)
            End If

            Dim Sql As New System.Text.StringBuilder
            Sql.AppendLine("SELECT ")
            Sql.AppendLine("      A.JidoId")
            Sql.AppendLine("     ,A.Name")
            Sql.AppendLine("     ,B.MeiboNo")
            Sql.AppendLine("FROM")
            Sql.AppendLine("      D_JIDO A")
            Sql.AppendLine("INNER JOIN ")
            Sql.AppendLine("      D_JIDO_CLASS B ")
            Sql.AppendLine("ON ")
            Sql.AppendLine("      A.JidoId = B.JidoId ")
            ' In 通知表 mode the child must also be matched to a class row for their own ClassId.
            If 起動モード = 起動モード種類.通知表 Then
                Sql.AppendLine("AND ")
                Sql.AppendLine("      A.ClassId = B.ClassIdJido ")
            End If
            ' Outside 通知表 mode only children with at least one mimamori note are listed.
            If 起動モード <> 起動モード種類.通知表 Then
                Sql.AppendLine("INNER JOIN ")
                Sql.AppendLine("      D_MIMAMORI C ")
                Sql.AppendLine("ON ")
                Sql.AppendLine("      A.JidoId = C.JidoId ")
            End If
            Sql.AppendLine("WHERE")
            Sql.AppendLine("      0 = 0")
            Sql.AppendLine("AND")
            If 起動モード = 起動モード種類.通知表 Then
                Sql.AppendLine("      A.ClassId = " & ComShare.clsUtil.gfncNullCnvStr(Me.P_ClassId))
                Sql.AppendLine("AND")
                Sql.AppendLine("      A.JidoId = " & ComShare.clsUtil.gfncNullCnvStr(Me.P_JidoId))
            Else
                Sql.AppendLine("      A.ClassId = " & ComShare.clsUtil.gfncNullCnvStr(Me.cmbClass.SelectedValue))
            End If
            ' The join to D_MIMAMORI yields one row per note, so grouping collapses them to one
            ' row per child, ordered by MeiboNo.
            Sql.AppendLine("GROUP BY")
            Sql.AppendLine("      A.JidoId")
            Sql.AppendLine("     ,A.Name")
            Sql.AppendLine("     ,B.MeiboNo")
            Sql.AppendLine("ORDER BY")
            Sql.AppendLine("      B.MeiboNo")

            Dim 初期選択 As Integer = -1
            Using dt As DataTable = Me.P_DB.Fill(Sql.ToString)
                Dim Index As Integer = 0
                For Each dr As DataRow In dt.Rows
                    Dim item As New JIDO_ITEM
                    item.JidoId = dr("JidoId").ToString
                    item.Name = dr("Name").ToString
                    Me.cmbJido.Items.Add(item)
                Next
            End Using
            ' Index 0 is the "all children" entry in class mode and the first listed child in 通知表
            ' mode.
            Me.cmbJido.SelectedIndex = 0

        Catch ex As Exception
            Throw
        End Try
    End Sub

    Private Sub SetToolTip()
        Dim FilterInfo As String = String.Empty
        For i As Integer = 0 To ComDB.DBGlobal.G_SY.L_SY_MIMAMORI_TAG.LIST.Count - 1
            Dim Data As SY_MIMAMORI_TAG = ComDB.DBGlobal.G_SY.L_SY_MIMAMORI_TAG.LIST.Item(i)
            ' RenNo is 1-based, so each tag's flag sits one slot lower in P_Filter.
            If Me.P_Filter(Data.RenNo - 1) Then
                If Not String.IsNullOrEmpty(FilterInfo) Then
                    FilterInfo &= "・"
                End If
                FilterInfo &= Data.TagName
            End If
        Next
        ' Example: tags A and C switched on give "A・Cで絞り込んでいます。"; with none switched on the text
        ' says no filtering is applied.
        If Not String.IsNullOrEmpty(FilterInfo) Then
            FilterInfo &= "で絞り込んでいます。"
        Else
            FilterInfo &= "絞り込みは行っていません。"
        End If
        Me.ToolTip1.SetToolTip(btnFilter, FilterInfo)
    End Sub

    ''' <summary>
    ''' Combo item for a child; ToString returns Name so the combo displays the name.
    ''' </summary>
    Public Class JIDO_ITEM
        Public Property JidoId As String = String.Empty
        Public Property Name As String = String.Empty
        Public Overrides Function ToString() As String
            Return Me.Name
        End Function
    End Class
End Class
