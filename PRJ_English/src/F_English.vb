''' <summary>
''' 外国語活動の記録（活動・観点・評価）を児童ごと・学期ごとに文で編集する（049 指導要録の「外国語活動の編集」から開く）
''' </summary>
Public Class F_English

    ''' <summary>起動モード</summary>
    Public Enum KidoMode
        文
    End Enum

    ''' <summary>選択中の児童ID（開く前に渡し、閉じた後に読む）</summary>
    Public Property JidoId As String = String.Empty
    ''' <summary>起動モード</summary>
    Public Property KidoModeKbn As KidoMode = KidoMode.文

    ''' <summary>編集する D_JIDO_INFO の列（見出し, JD_INFO のプロパティ名）</summary>
    Private ReadOnly 項目 As String(,) = {{"活動", "GKatsudo"}, {"観点", "GKanten"}, {"評価", "GHyouka"}}
    ''' <summary>行にする学期（学期制の学期と学年=9）</summary>
    Private ReadOnly _Gakis As New List(Of ComSys.SY_GAKI)

#Region "フォーム共通のメソッド"
    ''' <summary>
    ''' 初期化：学期×項目の入力欄を作り、児童リストを出す
    ''' </summary>
    Protected Overrides Sub ModuleInitialize()
        ' Grid layout: one row per term and one column per entry of 項目, built at run time inside
        ' pnlEdit.
        Me.Title = "外国語活動の記録"
        _Gakis.AddRange(ComDB.DBGlobal.G_SY.L_SY_GAKI.FindList(ComDB.DBGlobal.G_TC.D_TC_INFO.Gakisei))
        ' The year row (term 9) is always appended last, after the terms of the teacher's term
        ' system.
        _Gakis.Add(ComDB.DBGlobal.G_SY.L_SY_GAKI.FindData(ComDB.DBGlobal.G_TC.D_TC_INFO.Gakisei, 9))
        ' A 90 px strip on the left holds the term names, and the rest is split evenly over the 3
        ' items. For example, a width of 690 gives (690-90)\3 = 200, so each box is 196 px wide.
        Dim intW As Integer = (pnlEdit.Width - 90) \ (項目.GetLength(0))
        ' A 24 px strip at the top holds the headings. Math.Max keeps the division valid when no
        ' term rows exist.
        Dim intH As Integer = (pnlEdit.Height - 24) \ Math.Max(_Gakis.Count, 1)
        For j As Integer = 0 To 項目.GetLength(0) - 1
            pnlEdit.Controls.Add(New Label With {.Text = 項目(j, 0), .Location = New Point(90 + j * intW, 0), .Size = New Size(intW - 4, 22), .TextAlign = ContentAlignment.MiddleCenter})
        Next
        For i As Integer = 0 To _Gakis.Count - 1
            pnlEdit.Controls.Add(New Label With {.Text = _Gakis(i).NmGaki, .Location = New Point(0, 24 + i * intH), .Size = New Size(86, intH - 4), .TextAlign = ContentAlignment.MiddleCenter})
            For j As Integer = 0 To 項目.GetLength(0) - 1
                ' The box name encodes the term and item index so Box can find it again. For
                ' example, term 2 and item 1 give "txt2_1".
                pnlEdit.Controls.Add(New TextBox With {.Name = BoxName(_Gakis(i).Gaki, j), .Multiline = True, .ScrollBars = ScrollBars.Vertical, .Location = New Point(90 + j * intW, 24 + i * intH), .Size = New Size(intW - 4, intH - 4)})
            Next
        Next
        lstJido.SetListJido(C_CL.L_JD_BASE)
        ' JidoId is set before SelectedValue, so the change handler sees the same id and does not
        ' copy the still empty boxes into a child's record.
        If String.IsNullOrEmpty(JidoId) AndAlso C_CL.L_JD_BASE.LIST.Count > 0 Then JidoId = C_CL.L_JD_BASE.LIST(0).JidoId
        lstJido.SelectedValue = JidoId
    End Sub

    ''' <summary>
    ''' 選択中の児童の記録を入力欄に出す
    ''' </summary>
    Protected Overrides Sub ProcSearch(ByVal Reason As 画面表示理由, ByVal ParamArray params() As Object)
        For Each g As ComSys.SY_GAKI In _Gakis
            ' Each row reads that term's record for the selected child, and each column reads the
            ' property named in 項目 through CallByName.
            Dim info As ComClass.JD_INFO = C_CL.L_JD_INFO.FindData(g.Gaki, JidoId)
            For j As Integer = 0 To 項目.GetLength(0) - 1
                Box(g.Gaki, j).Text = CStr(CallByName(info, 項目(j, 1), CallType.Get))
            Next
        Next
    End Sub

    ''' <summary>
    ''' 戻る：入力を保存して閉じる
    ''' </summary>
    Protected Overrides Function OnCloseButton() As Boolean
        ' The boxes on screen are copied in first, so the edits for the child shown last are saved
        ' too. Then every JD_INFO change of the class is written in one transaction.
        SetJD_INFO()
        ComDB.DBGlobal.G_DB.Connect()
        Try
            ComDB.DBGlobal.G_DB.BeginTransaction()
            Try
                C_CL.L_JD_INFO.updateD_JIDO_INFO()
                ComDB.DBGlobal.G_DB.Commit()
            Catch
                ' On failure the transaction is rolled back and the error rethrown, so the form
                ' does not report a close. The Finally block disconnects in both cases.
                ComDB.DBGlobal.G_DB.RollBack()
                Throw
            End Try
        Finally
            ComDB.DBGlobal.G_DB.DisConnect(True)
        End Try
        Return True
    End Function
#End Region

#Region "イベント"
    ''' <summary>
    ''' 児童の選択を変えたら、前の児童の入力を控えてから表示し直す
    ''' </summary>
    Private Sub lstJido_SelectedIndexChanged(sender As Object, e As EventArgs) Handles lstJido.SelectedIndexChanged
        ' Ignored while loading, on an empty selection, or when the same child is chosen again, so
        ' the boxes are never copied into the wrong child.
        If _LoadFlag OrElse String.IsNullOrEmpty(lstJido.SelectedValue) OrElse lstJido.SelectedValue = JidoId Then Exit Sub
        ' Must come before JidoId changes, because SetJD_INFO writes into the record of the child
        ' in JidoId.
        SetJD_INFO()
        JidoId = lstJido.SelectedValue
        ProcSearch(画面表示理由.選択変更)
    End Sub
#End Region

#Region "内部処理"
    ''' <summary>
    ''' 入力欄の内容を選択中の児童の JD_INFO に入れる
    ''' </summary>
    Private Sub SetJD_INFO()
        ' With no child selected there is no record to write into.
        If String.IsNullOrEmpty(JidoId) Then Exit Sub
        For Each g As ComSys.SY_GAKI In _Gakis
            Dim info As ComClass.JD_INFO = C_CL.L_JD_INFO.FindData(g.Gaki, JidoId)
            ' The keys are set so a record that FindData returned for a new child and term is
            ' stored with them.
            info.JidoId = JidoId
            info.Gaki = g.Gaki
            For j As Integer = 0 To 項目.GetLength(0) - 1
                ' Writes to the property named in 項目 column 1, so renaming a JD_INFO property
                ' needs the same change in 項目.
                CallByName(info, 項目(j, 1), CallType.Let, Box(g.Gaki, j).Text)
            Next
            C_CL.L_JD_INFO.SetData(info)
        Next
    End Sub

    Private Shared Function BoxName(ByVal intGaki As Integer, ByVal intKomoku As Integer) As String
        ' For example, term 9 and item 2 give "txt9_2".
        Return "txt" & intGaki.ToString & "_" & intKomoku.ToString
    End Function

    Private Function Box(ByVal intGaki As Integer, ByVal intKomoku As Integer) As TextBox
        ' Returns Nothing when no box of that name exists, for example for a term missing from
        ' _Gakis, and the caller's .Text access then fails.
        Return DirectCast(pnlEdit.Controls(BoxName(intGaki, intKomoku)), TextBox)
    End Function
#End Region
End Class
