Imports ComClass
Imports ComDB.DBGlobal
Imports ComShare.GL.clsGlobal
Imports ComTangen
Imports ComTeacher

Namespace Global.PRJ_SetteiDotoku
    ''' <summary>
    ''' 道徳設定：教材ごとの保留（HoryuFlg、道徳設定で保留扱い）を選び、OK で M_DOTOKU_TANGEN へ書く。
    ''' 設定の保存・読込は F_SetteiHozon を開く
    ''' </summary>
    Public Class F_SetteiDotoku
        Inherits ComControl.ComHimaSubFormA

        ''' <summary>
        ''' Both must be set before the form loads. With C_TCN unset, the grid stays empty.
        ''' </summary>
        Public Property C_TCN As TCN = Nothing
        Public Property C_CL As CL = Nothing

        ''' <summary>教材の一覧（学期・教材コード・教材名・保留）。空の行に書けば教材を足す</summary>
        Friend WithEvents grdTangen As New DataGridView With {.Name = "grdTangen", .Location = New Point(8, 40), .Size = New Size(560, 330), .AllowUserToDeleteRows = False, .RowHeadersVisible = False}
        Friend WithEvents btnHozon As New Button With {.Name = "btnHozon", .Text = "設定の保存・読込", .Location = New Point(8, 376), .Size = New Size(160, 30)}

        ''' <summary>
        ''' The grid's columns are added here by name, and those names are the keys TangenSet and
        ''' OnOkButton use to read cells.
        ''' </summary>
        Public Sub New()
            MyBase.New()
            Me.Text = "道徳設定"
            Me.ClientSize = New Size(580, 480)
            Me.Controls.Add(New Label With {.Text = "保留にした教材は入力・成長の記録に出さない（道徳設定で保留扱い）", .Location = New Point(8, 14), .AutoSize = True})
            grdTangen.Columns.Add("Gaki", "学期")
            grdTangen.Columns.Add("KyozaiCd", "教材コード")
            grdTangen.Columns.Add("KyozaiNm", "教材名")
            grdTangen.Columns.Add(New DataGridViewCheckBoxColumn With {.Name = "Horyu", .HeaderText = "保留"})
            grdTangen.Columns("KyozaiNm").Width = 260
            Me.Controls.Add(grdTangen)
            Me.Controls.Add(btnHozon)
        End Sub

        Protected Overrides Sub OnLoad(e As EventArgs)
            MyBase.OnLoad(e)
            TangenSet()
        End Sub

        ''' <summary>教材を並べる（保留の教材にチェック）</summary>
        Friend Sub TangenSet()
            ' Clearing first lets TangenSet be called again without duplicating rows.
            grdTangen.Rows.Clear()
            If C_TCN Is Nothing Then Return
            For Each t As TC_DOTOKU_TANGEN In C_TCN.L_TC_DOTOKU_TANGEN.PickupByGaki(-1)
                ' Each row keeps its material in Tag so that OK can write edits back. Semester and
                ' material code are locked on existing rows, while the blank new row stays
                ' editable so a material can be added.
                Dim i As Integer = grdTangen.Rows.Add(t.Gaki, t.KyozaiCd, t.KyozaiNm, t.HoryuFlg = 1)
                grdTangen.Rows(i).Tag = t
                grdTangen.Rows(i).Cells("Gaki").ReadOnly = True
                grdTangen.Rows(i).Cells("KyozaiCd").ReadOnly = True
            Next
        End Sub

        ''' <summary>
        ''' 保留・教材名を教材へ移し、新しい行は教材として足して M_DOTOKU_TANGEN へ書く。
        ''' 先生の観点（M_DOTOKU_KANTEN）・チェックポイント（M_DOTOKU_CHECKPOINT）が無ければ FX の初期値から作る
        ''' </summary>
        Protected Overrides Function OnOkButton() As Boolean
            ' EndEdit commits a cell still being edited, such as a just-clicked checkbox. Without
            ' it, that last change would be lost.
            grdTangen.EndEdit()
            For Each r As DataGridViewRow In grdTangen.Rows
                If r.IsNewRow Then Continue For
                Dim t As TC_DOTOKU_TANGEN = TryCast(r.Tag, TC_DOTOKU_TANGEN)
                ' A row with no Tag was typed in by the user. It becomes a material only when
                ' semester and code are both numeric; otherwise it is skipped silently. Setting
                ' Tag afterwards stops a second OK from adding it again.
                If t Is Nothing Then
                    If Not IsNumeric(r.Cells("Gaki").Value) OrElse Not IsNumeric(r.Cells("KyozaiCd").Value) Then Continue For
                    t = New TC_DOTOKU_TANGEN With {.TeacherId = G_TeacherId, .Nen = G_Nen, .Gaki = CInt(r.Cells("Gaki").Value), .KyozaiCd = CInt(r.Cells("KyozaiCd").Value)}
                    C_TCN.L_TC_DOTOKU_TANGEN.SetData(t)
                    r.Tag = t
                End If
                ' An empty name cell becomes "". An untouched checkbox on a new row (Nothing)
                ' counts as not on hold.
                t.KyozaiNm = CStr(If(r.Cells("KyozaiNm").Value, ""))
                t.HoryuFlg = If(CBool(If(r.Cells("Horyu").Value, False)), 1, 0)
            Next
            ' All rows are written in one update through the shared G_DB.
            C_TCN.L_TC_DOTOKU_TANGEN.updateM_DOTOKU_TANGEN(G_DB)
            ' Seeding from the fixed database happens only when either list is empty. The fixed
            ' lists are read while that separate connection is open, and it is closed before they
            ' are used.
            If C_TCN.L_TC_DOTOKU_KANTEN.LIST.Count = 0 OrElse C_TCN.L_TC_DOTOKU_CHECKPOINT.LIST.Count = 0 Then
                Dim fx As LIST_FX_DOTOKU_KANTEN
                Dim fxCp As LIST_FX_DOTOKU_CHECKPOINT
                Dim db As New ComLib.DB.clsDB
                Try
                    db.Connect(ComShare.GL.Path.P_FixPass)
                    fx = New LIST_FX_DOTOKU_KANTEN(db)
                    fxCp = New LIST_FX_DOTOKU_CHECKPOINT(db)
                Finally
                    db.DisConnect()
                End Try
                ' Each list is seeded only if it is itself empty, so an existing list is not
                ' doubled. A fixed viewpoint's KantenCd becomes the teacher's RenNo.
                If C_TCN.L_TC_DOTOKU_KANTEN.LIST.Count = 0 Then
                    For Each k As FX_DOTOKU_KANTEN In fx.LIST
                        C_TCN.L_TC_DOTOKU_KANTEN.SetData(New TC_DOTOKU_KANTEN With {.TeacherId = G_TeacherId, .Nen = G_Nen, .RenNo = k.KantenCd, .KantenNm = k.KantenNm})
                    Next
                    C_TCN.L_TC_DOTOKU_KANTEN.updateM_DOTOKU_KANTEN(G_DB)
                End If
                If C_TCN.L_TC_DOTOKU_CHECKPOINT.LIST.Count = 0 Then
                    For Each c As FX_DOTOKU_CHECKPOINT In fxCp.LIST
                        C_TCN.L_TC_DOTOKU_CHECKPOINT.SetData(New TC_DOTOKU_CHECKPOINT With {.TeacherId = G_TeacherId, .Nen = G_Nen, .RenNo = c.RenNo, .KeitouNo = c.KeitouNo, .CPNm = c.CPNm})
                    Next
                    C_TCN.L_TC_DOTOKU_CHECKPOINT.updateM_DOTOKU_CHECKPOINT(G_DB)
                End If
            End If
            Return True
        End Function

        Private Sub btnHozon_Click(sender As Object, e As EventArgs) Handles btnHozon.Click
            ' The save/load dialog works on the same TCN and CL objects, and Using disposes it
            ' after it closes.
            Using F As New PRJ_DotokuInput.F_SetteiHozon
                F.C_TCN = C_TCN
                F.C_CL = C_CL
                F.ShowDialog(Me)
            End Using
        End Sub
    End Class
End Namespace
