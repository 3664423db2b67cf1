' Shows a dialog for picking one child from a grid of children in member classes, and returns the
' pick in P_JIDO with DialogResult OK. The caller sets P_DB and P_Mode before the form loads. On
' load, and on each combo change or search, the code fills the grade combo, then the class combo,
' then _JIDO_LIST, each reading the previous step's selection. SpreadSet then redraws the grid
' from _JIDO_LIST. Each data row's year cell carries its JD_BASE in Tag, and a click on that row's
' select image hands it back.
Imports ComShare
Imports ComShare.CS

Public Class F_SelectJido

#Region "定数"
    ''' <summary>
    ''' The sheet's first two rows are headers, so data rows start at index 2. SpreadSet freezes
    ''' these rows, and the click and selection handlers ignore them.
    ''' </summary>
    Private Const FIXED_ROWS As Integer = 2
    ''' <summary>
    ''' Besides showing the grade, this column's cell Tag holds the row's JD_BASE, which CellClick
    ''' returns.
    ''' </summary>
    Private Const COL_Nen As Integer = 1
    Private Const COL_Class As Integer = 2
    Private Const COL_Name As Integer = 3
    Private Const COL_Select As Integer = 4
#End Region

#Region "列挙"
    ''' <summary>
    ''' 検索 skips the combos and filters by the typed name across all grades. 絞り込み and 通知表 also limit
    ''' grades, classes and children to those with a D_MIMAMORI row. みまもり選択 filters by combos only.
    ''' </summary>
    Public Enum 画面モード
        みまもり選択
        検索
        絞り込み
        通知表
    End Enum
#End Region

#Region "変数"
    ''' <summary>
    ''' It must be set before the form loads, because every loader opens and closes the connection
    ''' through it.
    ''' </summary>
    Private mP_DB As ComLib.DB.clsDB = Nothing
    ''' <summary>
    ''' It is written only when a select cell is clicked, so the caller should read it only after
    ''' DialogResult OK.
    ''' </summary>
    Private mP_JIDO As ComClass.JD_BASE = Nothing
    Private mP_Mode As 画面モード = 画面モード.みまもり選択
    ''' <summary>
    ''' CreateJidoList replaces this list and SpreadSet reads it. List order is grid row order,
    ''' starting at FIXED_ROWS.
    ''' </summary>
    Private _JIDO_LIST As List(Of ComClass.JD_BASE) = New List(Of ComClass.JD_BASE)
    ''' <summary>
    ''' SpreadSet shows this one select image in every select cell.
    ''' </summary>
    Private _SelectImage As Bitmap = Nothing
#End Region

#Region "プロパティ"
    Public Property P_DB As ComLib.DB.clsDB
        Get
            Return mP_DB
        End Get
        Set(value As ComLib.DB.clsDB)
            mP_DB = value
        End Set
    End Property
    Public Property P_JIDO As ComClass.JD_BASE
        Get
            Return mP_JIDO
        End Get
        Set(value As ComClass.JD_BASE)
            mP_JIDO = value
        End Set
    End Property
    Public Property P_Mode() As 画面モード
        Get
            Return mP_Mode
        End Get
        Set(value As 画面モード)
            mP_Mode = value
        End Set
    End Property
#End Region

#Region "フォームロード"
    ''' <summary>
    ''' Setting cmbNen.SelectedIndex inside SetGakunenCombo fires cmbNen_SelectedIndexChanged while
    ''' this connection is still open. That handler therefore reuses the connection, and this
    ''' Finally alone closes it. In 検索 mode no query runs, so the grid starts with only the header
    ''' rows.
    ''' </summary>
    Protected Overrides Sub OnLoad(e As System.EventArgs)
        MyBase.OnLoad(e)

        '検索モードの時はコンボボックスへのセットは不要
        If P_Mode <> 画面モード.検索 Then
            ' Try/Finally releases the connection even when a query throws, and the exception
            ' still propagates out of OnLoad.
            Try
                'DB接続
                P_DB.Connect(ComShare.GL.Path.P_ORIGINALDB)
                '年生のコンボボックスをセット
                SetGakunenCombo()
                '組のコンボボックスをセット
                SetClassCombo()
                '児童一覧作成
                CreateJidoList()
            Finally
                'DB切断
                P_DB.DisConnect(True)
            End Try
        End If

        FpSpread1.FocusRenderer = New FarPoint.Win.Spread.DefaultFocusIndicatorRenderer(0)
        FpSpread1.InterfaceRenderer = Nothing

        If P_Mode <> 画面モード.検索 Then
            Me.TitleString = "児童の選択"
        Else
            Me.TitleString = "児童の検索"
        End If

        If P_Mode = 画面モード.検索 Then
            pnlKensaku.Visible = True
            pnlJoken.Visible = False
        Else
            pnlKensaku.Visible = False
            pnlJoken.Visible = True
            If P_Mode = 画面モード.通知表 Then
                pnlJoken.BackColor = Color.White
            End If
        End If

        ' This runs after the panel setup. In 検索 mode _JIDO_LIST is still empty here, so only the
        ' frozen header rows appear.
        SpreadSet()
    End Sub
    ''' <summary>
    ''' This releases the one bitmap shared by every select cell once the form is gone.
    ''' </summary>
    Protected Overrides Sub OnFormClosed(e As System.Windows.Forms.FormClosedEventArgs)
        MyBase.OnFormClosed(e)

        If _SelectImage IsNot Nothing Then
            _SelectImage.Dispose()
            _SelectImage = Nothing
        End If
    End Sub
#End Region

#Region "コンボボックス変更"
    Private Sub cmbNen_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbNen.SelectedIndexChanged
        ' During OnLoad this handler finds the connection open and neither reconnects nor
        ' disconnects, so OnLoad's later queries keep a live connection. After load it opens and
        ' closes its own connection.
        Dim blnOpen As Boolean = P_DB.IsConnected() ' OnLoad の接続中に選び直したときはその接続を使う
        Try
            'DB接続
            If Not blnOpen Then P_DB.Connect(ComShare.GL.Path.P_ORIGINALDB)
            '組のコンボボックスをセット
            SetClassCombo()
            '児童一覧作成
            CreateJidoList()
        Finally
            'DB切断
            If Not blnOpen Then P_DB.DisConnect(True)
        End Try

        ' The grid is redrawn after the connection is released, since SpreadSet reads only
        ' _JIDO_LIST.
        SpreadSet()
    End Sub
    ''' <summary>
    ''' A class change leaves the grade combo alone and only rebuilds the child list.
    ''' </summary>
    Private Sub cmbClass_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbClass.SelectedIndexChanged
        Dim blnOpen As Boolean = P_DB.IsConnected() ' OnLoad の接続中に選び直したときはその接続を使う
        Try
            'DB接続
            If Not blnOpen Then P_DB.Connect(ComShare.GL.Path.P_ORIGINALDB)
            '児童一覧作成
            CreateJidoList()
        Finally
            'DB切断
            If Not blnOpen Then P_DB.DisConnect(True)
        End Try

        SpreadSet()
    End Sub
#End Region

#Region "スプレッド"
    Private Sub FpSpread1_CellClick(sender As Object, e As FarPoint.Win.Spread.CellClickEventArgs) Handles FpSpread1.CellClick
        ' Only the image column acts as a select button; clicks elsewhere do nothing.
        If e.Column <> COL_Select Then '選択ボタン列（ピクチャー）
            Exit Sub
        End If

        If e.Row < FpSpread1_Sheet1.FrozenRowCount Then '固定行
            Exit Sub
        End If

        ' The row's JD_BASE is taken from the year cell's Tag set in SpreadSet, not looked up by
        ' row index.
        P_JIDO = FpSpread1_Sheet1.Cells(e.Row, COL_Nen).Tag
        Me.DialogResult = DialogResult.OK
        Me.Close()

    End Sub
    Private Sub FpSpread_SelectionChanging(sender As Object, e As FarPoint.Win.Spread.SelectionChangingEventArgs) Handles FpSpread1.SelectionChanging
        ' Moves onto row 0 or 1, the headers, are cancelled so selection stays on data rows.
        If e.CurrentRow < FIXED_ROWS Then
            e.Cancel = True
        End If
    End Sub
#End Region

#Region "検索条件"
    ''' <summary>
    ''' Pressing Enter in the name box runs the same search as the button.
    ''' </summary>
    Private Sub txtJido_PressEnterKey(sender As Object, e As EventArgs) Handles txtJido.PressEnterKey
        btnSearch_Click(Me, System.EventArgs.Empty)
    End Sub
    ''' <summary>
    ''' This path is used in 検索 mode, where the combos are never filled. It opens and closes its own
    ''' connection around the single query.
    ''' </summary>
    Private Sub btnSearch_Click(sender As Object, e As EventArgs) Handles btnSearch.Click
        Try
            'DB接続
            P_DB.Connect(ComShare.GL.Path.P_ORIGINALDB)
            '児童一覧作成
            CreateJidoList()
        Finally
            'DB切断
            P_DB.DisConnect(True)
        End Try

        SpreadSet()
    End Sub
#End Region

#Region "【会員機能】コンボボックスへのセット"
    ''' <summary>
    ''' AddNen(-1) adds the "all" entry first, and -1 is the value that SetClassCombo and
    ''' CreateJidoList test for "no grade filter". The rest are distinct grades of member classes.
    ''' Selecting index 0 fires the grade change handler.
    ''' </summary>
    Private Sub SetGakunenCombo()
        Try
            '＜全て＞入り年生コンボボックスクラス作成
            cmbNen.AddNen(-1)

            'データテーブル作成
            Dim sbSQL As New System.Text.StringBuilder
            With sbSQL
                .AppendLine("SELECT DISTINCT ")
                .AppendLine("      A.Nen")
                .AppendLine("FROM")
                .AppendLine("      M_CLASS A")
                ' The two inner joins keep only grades that have a class with a child listed in
                ' D_MIMAMORI.
                If P_Mode = 画面モード.絞り込み OrElse P_Mode = 画面モード.通知表 Then
                    .AppendLine("INNER JOIN ")
                    .AppendLine("      D_JIDO_CLASS B ")
                    .AppendLine("ON ")
                    .AppendLine("      A.ClassId = B.ClassIdJido ")
                    .AppendLine("INNER JOIN ")
                    .AppendLine("      D_MIMAMORI C ")
                    .AppendLine("ON ")
                    .AppendLine("      B.JidoId = C.JidoId ")
                End If
                .AppendLine("WHERE")
                ' "0 = 0" lets each following condition begin with AND, whichever optional parts
                ' are added.
                .AppendLine("      0 = 0")
                .AppendLine("AND")
                .AppendLine("      A.ClassKbn = " & clsCst.クラス区分.会員.ToID)
                .AppendLine("ORDER BY")
                .AppendLine("      A.Nen")
            End With

            Using dtNen As DataTable = P_DB.Fill(sbSQL.ToString)
                For Each drNen As DataRow In dtNen.Rows
                    '年生のコンボボックスクラス作成
                    cmbNen.AddNen(drNen.Item("Nen").ToString)
                Next
            End Using


            '初期表示設定
            cmbNen.SelectedIndex = 0
        Catch ex As Exception
            '例外発生時
            Throw
        End Try
    End Sub
#End Region

#Region "年生と組の両方で何番目に入れば初期表示するかを返す"
    ''' <summary>
    ''' The current Kumi is saved before Clear so a grade change keeps the same class when the new
    ''' grade has it. Example: with "2" selected and new classes 1, 2, 3, the items become "", 1, 2,
    ''' 3 and 初期行 becomes 2. If the new grade has no "2", index 0 (the blank) is chosen.
    ''' </summary>
    Private Sub SetClassCombo()

        'クラス組の空の場合にアラーム吐く対策
        Dim strCls As String = cmbClass.SelectedValue

        Try
            '一旦アイテム消去
            cmbClass.Items.Clear()
            ' The blank first item means "all classes"; CreateJidoList adds no Kumi condition when
            ' it is selected.
            cmbClass.AddKumi(String.Empty)

            ' With "all" grades selected, only the blank item is offered, so no class can be
            ' picked.
            If cmbNen.SelectedValue <> -1 Then
                'データテーブル作成
                Dim sbSQL As New System.Text.StringBuilder
                With sbSQL
                    .AppendLine("SELECT DISTINCT ")
                    .AppendLine("      A.Kumi")
                    .AppendLine("FROM")
                    .AppendLine("      M_CLASS A")
                    If P_Mode = 画面モード.絞り込み OrElse P_Mode = 画面モード.通知表 Then
                        .AppendLine("INNER JOIN ")
                        .AppendLine("      D_JIDO_CLASS B ")
                        .AppendLine("ON ")
                        .AppendLine("      A.ClassId = B.ClassIdJido ")
                        .AppendLine("INNER JOIN ")
                        .AppendLine("      D_MIMAMORI C ")
                        .AppendLine("ON ")
                        .AppendLine("      B.JidoId = C.JidoId ")
                    End If
                    .AppendLine("WHERE")
                    .AppendLine("      0 = 0")
                    .AppendLine("AND")
                    .AppendLine("      A.ClassKbn = " & clsCst.クラス区分.会員.ToID)
                    If cmbNen.SelectedValue <> -1 Then
                        .AppendLine("AND")
                        .AppendLine("      A.Nen = " & cmbNen.SelectedValue.ToString)
                    End If
                    .AppendLine("ORDER BY")
                    .AppendLine("      A.Kumi")
                End With

                Dim 初期行 As Integer = 0
                Using dtClass As DataTable = P_DB.Fill(sbSQL.ToString)
                    ' The count starts at 1 because the blank item occupies index 0.
                    Dim idxCls As Integer = 1
                    For Each drKumi As DataRow In dtClass.Rows
                        '組のコンボボックスクラス作成
                        cmbClass.AddKumi(drKumi.Item("Kumi").ToString)
                        If strCls = drKumi.Item("Kumi").ToString() Then
                            初期行 = idxCls
                        End If
                        idxCls += 1
                    Next
                End Using

                ' Changing SelectedIndex here can fire cmbClass_SelectedIndexChanged, which
                ' rebuilds the list on the caller's open connection before the caller rebuilds it
                ' again.
                cmbClass.SelectedIndex = 初期行
            Else
                cmbClass.SelectedIndex = 0
            End If


        Catch ex As Exception
            '例外発生時
            Throw
        End Try
    End Sub
#End Region

#Region "【会員】児童一覧データテーブル作成"
    ''' <summary>
    ''' Lists member-class children whose D_JIDO_CLASS link matches their current class, sorted by
    ''' grade, class and MeiboNo. Outside 検索 mode the grade and class filters sit in the inner
    ''' join's ON clause, which has the same effect as filtering in WHERE. In 検索 mode only the name
    ''' filter applies.
    ''' </summary>
    Private Sub CreateJidoList()

        '児童リスト(クラス)を再作成
        _JIDO_LIST = New List(Of ComClass.JD_BASE)

        Try
            Dim sbSQL As New System.Text.StringBuilder
            '検索クエリ文字列作成
            With sbSQL
                .AppendLine("SELECT ")
                .AppendLine("      A.JidoId")
                .AppendLine("     ,A.Name")
                .AppendLine("     ,A.ImagePass")
                .AppendLine("     ,B.Nen")
                .AppendLine("     ,B.Kumi")
                .AppendLine("     ,A.ClassId")
                .AppendLine("FROM")
                .AppendLine("      D_JIDO A")
                .AppendLine("INNER JOIN ")
                .AppendLine("      M_CLASS B ")
                .AppendLine("ON ")
                .AppendLine("      A.ClassId = B.ClassId ")
                .AppendLine("AND")
                .AppendLine("      B.ClassKbn = " & clsCst.クラス区分.会員.ToID)
                If P_Mode <> 画面モード.検索 Then
                    If cmbNen.SelectedValue <> -1 Then
                        .AppendLine("AND")
                        .AppendLine("      B.Nen = " & cmbNen.SelectedValue.ToString)
                    End If
                    If String.IsNullOrEmpty(cmbClass.SelectedValue) = False Then
                        .AppendLine("AND")
                        .AppendLine("      B.Kumi = " & clsUtil.gfncNullCnvStr(cmbClass.SelectedValue))
                    End If
                End If
                .AppendLine("INNER JOIN ")
                .AppendLine("      D_JIDO_CLASS C ")
                .AppendLine("ON ")
                .AppendLine("      A.JidoId = C.JidoId ")
                .AppendLine("AND")
                ' Requiring ClassIdJido to equal the class from D_JIDO drops link rows for classes
                ' other than the child's current one.
                .AppendLine("      C.ClassIdJido = B.ClassId")
                .AppendLine("WHERE")
                .AppendLine("      0 = 0")
                If P_Mode = 画面モード.絞り込み OrElse P_Mode = 画面モード.通知表 Then
                    .AppendLine("AND ")
                    .AppendLine("      C.JidoId IN (SELECT JidoId FROM D_MIMAMORI) ")
                End If
                If P_Mode = 画面モード.検索 Then
                    If String.IsNullOrEmpty(txtJido.TextValue) = False Then
                        .AppendLine("AND")
                        ' Single quotes in the typed text are doubled so it stays one string
                        ' literal, and % on both sides matches the text anywhere in the name.
                        .AppendLine("      A.Name LIKE '%" & txtJido.TextValue.Replace("'", "''") & "%'")
                    End If
                End If
                .AppendLine("ORDER BY")
                .AppendLine("      B.Nen")
                .AppendLine("     ,B.Kumi")
                .AppendLine("     ,C.MeiboNo")
            End With

            Dim Sql As String = sbSQL.ToString

            ' Each row becomes a new JD_BASE, so the grid's Tags refer to independent objects per
            ' query.
            Using dtJ As DataTable = P_DB.Fill(Sql)

                Dim JBase As ComClass.JD_BASE
                For Each Dr As DataRow In dtJ.Rows
                    JBase = New ComClass.JD_BASE
                    JBase.JidoId = Dr("JidoId").ToString
                    JBase.Name = Dr("Name").ToString
                    JBase.ImagePass = Dr("ImagePass").ToString
                    JBase.Nen = clsUtil.gfncNullDefInt(Dr("Nen").ToString)
                    JBase.Kumi = Dr("Kumi").ToString
                    JBase.ClassId = Dr("ClassId").ToString

                    '名簿クラスに追加
                    _JIDO_LIST.Add(JBase)
                Next Dr
            End Using

        Catch ex As Exception
            '例外発生時
            Throw
        End Try
    End Sub
#End Region

#Region "スプレッドセット"
    ''' <summary>
    ''' RowCount is the list size plus the header rows; for example, 30 children give 32 rows, with
    ''' data in rows 2 to 31. An empty list leaves only the headers and skips all styling.
    ''' </summary>
    Private Sub SpreadSet()
        FpSpread1_Sheet1.RowCount = _JIDO_LIST.Count() + FIXED_ROWS
        FpSpread1_Sheet1.FrozenRowCount = FIXED_ROWS

        If _JIDO_LIST.Count() = 0 Then
            Exit Sub
        End If


        '行の高さを揃える
        FpSpread1_Sheet1.Rows(FIXED_ROWS, FpSpread1_Sheet1.RowCount - 1).Height = FpSpread1_Sheet1.Rows(1).Height
        FpSpread1_Sheet1.AlternatingRows(1).BackColor = Color.FromArgb(CType(247, Byte), CType(247, Byte), CType(240, Byte))


        Dim row As Integer = 0
        Dim cellType As FarPoint.Win.Spread.CellType.ImageCellType

        row = FIXED_ROWS
        For Each JBase As ComClass.JD_BASE In _JIDO_LIST
            FpSpread1.CustomCellSetText(row, COL_Nen, FarPoint.Win.Spread.CellHorizontalAlignment.Center, FarPoint.Win.Spread.CellVerticalAlignment.Center, FarPoint.Win.TextOrientation.TextHorizontal, False, False, "メイリオ", 10, FontStyle.Bold, ImeMode.Disable, True, False)
            FpSpread1_Sheet1.Cells(row, COL_Nen).Value = JBase.Nen.ToString
            ' CellClick reads this Tag to return the chosen child.
            FpSpread1_Sheet1.Cells(row, COL_Nen).Tag = JBase
            FpSpread1.CustomCellSetText(row, COL_Class, FarPoint.Win.Spread.CellHorizontalAlignment.Center, FarPoint.Win.Spread.CellVerticalAlignment.Center, FarPoint.Win.TextOrientation.TextHorizontal, False, False, "メイリオ", 10, FontStyle.Bold, ImeMode.Disable, True, False)
            FpSpread1_Sheet1.Cells(row, COL_Class).Value = JBase.Kumi
            FpSpread1.CustomCellSetText(row, COL_Name, FarPoint.Win.Spread.CellHorizontalAlignment.Left, FarPoint.Win.Spread.CellVerticalAlignment.Center, FarPoint.Win.TextOrientation.TextHorizontal, False, False, "メイリオ", 12, FontStyle.Bold, ImeMode.Disable, True, False)
            FpSpread1_Sheet1.Cells(row, COL_Name).Value = JBase.Name

            '選択列
            cellType = New FarPoint.Win.Spread.CellType.ImageCellType
            FpSpread1_Sheet1.Cells(row, COL_Select).CellType = cellType
            FpSpread1_Sheet1.Cells(row, COL_Select).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
            FpSpread1_Sheet1.Cells(row, COL_Select).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
            ' Every cell shows the same resource bitmap.
            If _SelectImage Is Nothing Then
                _SelectImage = My.Resources.B_選択_1
            End If
            FpSpread1_Sheet1.Cells(row, COL_Select).Value = _SelectImage
            FpSpread1_Sheet1.Cells(row, COL_Select).Locked = True
            ' The select column alternates its own two colours by row parity; the first data row,
            ' 2, is even and gets the first colour.
            If row Mod 2 = 0 Then
                FpSpread1_Sheet1.Cells(row, COL_Select).BackColor = Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(235, Byte), Integer))
            Else
                FpSpread1_Sheet1.Cells(row, COL_Select).BackColor = Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(220, Byte), Integer))
            End If

            row += 1
        Next


        '罫線
        Dim colEnd As Integer = FpSpread1_Sheet1.ColumnCount - 1
        Dim rowEnd As Integer = FpSpread1_Sheet1.RowCount - 1
        ' Borders span from row 1, column 1 to the last row and column, so they are redrawn for
        ' the new row count.
        FpSpread1.CustomCellSetLineOnly(1, 1, rowEnd, colEnd, System.Drawing.Color.FromArgb(CType(CType(210, Byte), Integer), CType(CType(200, Byte), Integer), CType(CType(180, Byte), Integer)), ComSpread.ComSpread.罫線位置.Full, True, True, True, True)

        ' Focus goes to the grid after each refill so it is ready for keyboard use.
        FpSpread1.Focus()

    End Sub
#End Region


End Class
