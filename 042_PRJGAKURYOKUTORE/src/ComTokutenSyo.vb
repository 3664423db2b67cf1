Imports ComClass
Imports ComTangen
Imports ComTeacher

''' <summary>
''' 小設問の得点入力（児童別）。児童ごとに単元の小設問（FX_SYOSETSUMON_GAKUTORE）の得点を入れ（配点まで）、
''' 「小設問で入力する」で TC_SYOSETSU_GAKUTORE.Status = 1。OK で D_TOKUTEN_SYO と状態を書き、
''' 状態 1 なら問題A・B（各部の観点の小設問の合計）を D_GAKUTORE（Status 1）へ書く。
''' 得点入力（TGKbn 1）からは P_Syosetsu の小設問を入れ、「集計結果をテスト得点入力に反映する。」で単元の Status = 1。
''' OK では書かない（得点入力を閉じるときに書く）。
''' </summary>
Public Class ComTokutenSyo
    Inherits Form

    ''' <summary>入力の並び</summary>
    Public Enum 入力モード
        児童別
    End Enum

    Public Property IsSubDialog As Boolean
    Public Property L_FX_SYOSETSUMON_GAKUTORE As LIST_FX_SYOSETSUMON_GAKUTORE
    Public Property C_TCN As TCN
    Public Property C_CL As CL
    Public Property TangenCd As String
    Public Property InputMode As 入力モード
    ''' <summary>D_TOKUTEN_SYO の区分（0 学力調査、1 得点入力）</summary>
    Public Property TGKbn As Integer = 0
    ''' <summary>得点入力の単元の小設問（RenNo・Syosetsu・KantenCd・Haiten・NyuJun）</summary>
    Public Property P_Syosetsu As List(Of FX_SYOSETSUMON)

    Friend grdTokuten As New DataGridView With {.Dock = DockStyle.Fill, .AllowUserToAddRows = False, .RowHeadersVisible = False}
    Friend chkSyosetsu As New CheckBox With {.Text = "小設問で入力する", .AutoSize = True, .Left = 8, .Top = 10}
    ''' <summary>
    ''' DialogResult None keeps the click from closing the form. SaveData sets DialogResult to OK
    ''' once saving is done.
    ''' </summary>
    Friend btnOK As New Button With {.Text = "OK", .Left = 400, .Top = 3, .Height = 30, .DialogResult = DialogResult.None}
    Friend btnCancel As New Button With {.Text = "キャンセル", .Left = 490, .Top = 3, .Width = 100, .Height = 30, .DialogResult = DialogResult.Cancel}
    ''' <summary>
    ''' Holds the 小設問 shown as grid columns. Entry i is column i + 2, because columns 0 and 1 are 番
    ''' and 氏名.
    ''' </summary>
    Private _Syosetsu As List(Of Object)

    Public Sub New()
        Me.Text = "小設問入力"
        Me.Size = New Size(800, 600)
        Me.StartPosition = FormStartPosition.CenterParent
        Dim pnl As New Panel With {.Dock = DockStyle.Top, .Height = 36}
        pnl.Controls.AddRange(New Control() {chkSyosetsu, btnOK, btnCancel})
        Me.Controls.Add(grdTokuten)
        Me.Controls.Add(pnl)
        Me.CancelButton = btnCancel
        AddHandler btnOK.Click, Sub() SaveData()
        AddHandler grdTokuten.CellValidating, AddressOf grdTokuten_CellValidating
    End Sub

    ''' <summary>空・「欠」・0～配点のほかは他の得点表と同じメッセージで断り、セルを元の値に戻す</summary>
    Private Sub grdTokuten_CellValidating(sender As Object, e As DataGridViewCellValidatingEventArgs)
        Dim n As Integer, v As String = CStr(e.FormattedValue)
        ' Columns 0 and 1 are not checked. With a Haiten of 5, "5" and "欠" pass, while "6", "-1"
        ' and "x" are rejected.
        If e.ColumnIndex < 2 OrElse v = "" OrElse v = "欠" OrElse (Integer.TryParse(v, n) AndAlso n >= 0 AndAlso n <= _Syosetsu(e.ColumnIndex - 2).Haiten) Then Return
        MessageBox.Show(Me, "0～" & _Syosetsu(e.ColumnIndex - 2).Haiten & " の数字か「欠」を入力してください。", "入力エラー", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        e.Cancel = True
        ' CancelEdit puts back the value the cell had before this edit.
        grdTokuten.CancelEdit()
    End Sub

    ''' <summary>表を作る：行は児童、列は小設問（見出しに配点）</summary>
    Protected Overrides Sub OnLoad(e As EventArgs)
        MyBase.OnLoad(e)
        Dim SubjectCd As Integer = ComShare.GL.clsGlobal.G_SubjectCd
        ' A set P_Syosetsu comes from the 得点入力 path. Otherwise the 学力調査 小設問 of this unit are used,
        ' ordered by RenNo.
        _Syosetsu = If(P_Syosetsu?.Cast(Of Object), L_FX_SYOSETSUMON_GAKUTORE.LIST.Where(Function(s) s.TangenCd = TangenCd).OrderBy(Function(s) s.RenNo)).ToList
        ' The checkbox starts from the saved TC_SYOSETSU_GAKUTORE status for 学力調査, or from the
        ' unit's Status for 得点入力.
        chkSyosetsu.Checked = If(TGKbn = 0, C_TCN.L_TC_SYOSETSU_GAKUTORE.FindData(SubjectCd, TangenCd).Status, Tangen().Status) = 1
        If TGKbn <> 0 Then chkSyosetsu.Text = "集計結果をテスト得点入力に反映する。"
        grdTokuten.Columns.Add("colNo", "番")
        grdTokuten.Columns.Add("colName", "氏名")
        grdTokuten.Columns(0).ReadOnly = True : grdTokuten.Columns(1).ReadOnly = True
        For Each s In _Syosetsu
            grdTokuten.Columns.Add("col" & s.RenNo, s.Syosetsu & "(" & s.Haiten & ")")
        Next
        For Each jd As JD_BASE In C_CL.L_JD_BASE.LIST
            Dim vals As New List(Of Object) From {jd.MeiboNo, jd.Name}
            For Each s In _Syosetsu
                Dim t As JD_TOKUTEN_SYO = C_CL.L_JD_TOKUTEN_SYO.FindData(jd.JidoId, TGKbn, SubjectCd, TangenCd, s.RenNo)
                ' Ketsu 1 shows "欠", a score of 0 or more shows the number, and a negative score
                ' shows an empty cell.
                vals.Add(If(t.Ketsu = 1, "欠", If(t.Tokuten >= 0, CObj(t.Tokuten), "")))
            Next
            grdTokuten.Rows.Add(vals.ToArray)
            ' Tag keeps the JidoId, and SaveData reads it back for each row.
            grdTokuten.Rows(grdTokuten.Rows.Count - 1).Tag = jd.JidoId
        Next
    End Sub

    ''' <summary>得点入力の単元（M_TANGEN。Status 1 は小設問の集計をテスト得点にする）</summary>
    Private Function Tangen() As TC_TANGEN
        Return C_TCN.L_TC_TANGEN.FindData(ComShare.GL.clsGlobal.G_Gaki, ComShare.GL.clsGlobal.G_SubjectCd, TangenCd)
    End Function

    ''' <summary>得点は 0～配点の整数（空は未入力）</summary>
    Friend Shared Function ToTokuten(ByVal v As Object, ByVal Haiten As Integer) As Integer
        Dim n As Integer
        ' -1 means no score: this covers empty, "欠", text that is not a number, and negatives. A
        ' score over the Haiten is capped, so "12" with a Haiten of 10 gives 10.
        If v Is Nothing OrElse Not Integer.TryParse(v.ToString, n) OrElse n < 0 Then Return -1
        Return Math.Min(n, Haiten)
    End Function

    ''' <summary>OK：小設問の得点・状態を書き、状態 1 なら問題A・B の合計を D_GAKUTORE（Status 1）へ</summary>
    Friend Sub SaveData()
        Dim SubjectCd As Integer = ComShare.GL.clsGlobal.G_SubjectCd
        ' For 得点入力 the list is empty, so kA and kB stay -2 and no A or B total is built.
        Dim kanten As List(Of Integer) = If(TGKbn = 0, L_FX_SYOSETSUMON_GAKUTORE.PickupKanten(TangenCd, ComShare.CS.clsCst.Enum集計単位.観点別), New List(Of Integer))
        Dim kA As Integer = If(kanten.Count > 0, kanten(0), -2), kB As Integer = If(kanten.Count > 1, kanten(1), -2)
        ' hA and hB are -1 when their 観点 is missing.
        Dim hA As Integer = If(kA > -2, L_FX_SYOSETSUMON_GAKUTORE.GetHaiten(TangenCd, kA), -1), hB As Integer = If(kB > -2, L_FX_SYOSETSUMON_GAKUTORE.GetHaiten(TangenCd, kB), -1)
        For Each r As DataGridViewRow In grdTokuten.Rows
            Dim id As String = CStr(r.Tag)
            Dim a As Integer = -1, b As Integer = -1
            For i As Integer = 0 To _Syosetsu.Count - 1
                Dim s = _Syosetsu(i)
                Dim t As JD_TOKUTEN_SYO = C_CL.L_JD_TOKUTEN_SYO.FindData(id, TGKbn, SubjectCd, TangenCd, s.RenNo)
                t.JidoId = id : t.TGKbn = TGKbn : t.SubjectCd = SubjectCd : t.TangenCd = TangenCd : t.RenNo = s.RenNo
                ' NyuJun follows the grid order for 学力調査, and comes from P_Syosetsu otherwise.
                t.CKantenCd = s.KantenCd : t.PKantenCd = ComShare.clsUtil.GetPKanten(s.KantenCd) : t.NyuJun = If(TGKbn = 0, i + 1, s.NyuJun)
                t.Tokuten = ToTokuten(r.Cells(i + 2).Value, s.Haiten)
                t.Ketsu = If(CStr(r.Cells(i + 2).Value) = "欠", 1, 0)
                ' 空は行を消し、「欠」は欠席（Ketsu 1）の行にする。記号は CLIP取込みと同じ（満点 ○、0 点 ×、ほか △）
                t.DelFlg = If(t.Tokuten < 0 AndAlso t.Ketsu = 0, 1, 0) : t.Hyoka = If(t.Ketsu = 1, "欠", If(t.Tokuten = s.Haiten, "○", If(t.Tokuten = 0, "×", "△")))
                ' The record is added only when FindData returned one that is not yet in the list.
                If Not C_CL.L_JD_TOKUTEN_SYO.LIST.Contains(t) Then C_CL.L_JD_TOKUTEN_SYO.LIST.Add(t)
                If t.Tokuten < 0 Then Continue For
                ' The parent 観点 is used when it is non-zero; otherwise the 小設問's own 観点 is used.
                Dim k As Integer = If(t.PKantenCd <> 0, t.PKantenCd, s.KantenCd)
                ' a stays -1 until a scored 小設問 of 観点 A is seen. Scores of 3 and 4 give 7, while
                ' all empty or 欠 leaves -1.
                If k = kA Then a = Math.Max(a, 0) + t.Tokuten
                If k = kB Then b = Math.Max(b, 0) + t.Tokuten
            Next
            ' Only 学力調査 with the checkbox on writes the problem A and B totals.
            If TGKbn = 0 AndAlso chkSyosetsu.Checked Then
                Dim g As JD_GAKUTORE = C_CL.L_JD_GAKUTORE.FindData(id, SubjectCd, TangenCd, 1)
                g.JidoId = id : g.SubjectCd = SubjectCd : g.TangenCd = TangenCd : g.Status = 1 : g.Syosetsu = 1
                ' 小設問がすべて「欠」の児童は、得点表で「欠」を入れたときと同じく欠席の行（Ketsu 1）にする
                g.TokutenA = a : g.TokutenB = b : g.Ketsu = If(_Syosetsu.Count > 0 AndAlso r.Cells.Cast(Of DataGridViewCell).Skip(2).All(Function(c) CStr(c.Value) = "欠"), 1, 0) : g.DelFlg = 0
                g.SetGokeiAndTotatsuRitu(hA, hB)
                If Not C_CL.L_JD_GAKUTORE.LIST.Contains(g) Then C_CL.L_JD_GAKUTORE.LIST.Add(g)
            End If
        Next
        ' On the 得点入力 path, nothing is written to the database here. Only the in-memory lists and
        ' the unit Status change.
        If TGKbn <> 0 Then
            Tangen().Status = If(chkSyosetsu.Checked, 1, 0)
            Me.DialogResult = DialogResult.OK
            Exit Sub
        End If
        ' Scores are written first, then the totals. The status comes last, so the next load shows
        ' the checkbox as it was saved.
        C_CL.L_JD_TOKUTEN_SYO.updateD_TOKUTEN_SYO()
        C_CL.L_JD_GAKUTORE.updateD_GAKUTORE()
        Dim st As TC_SYOSETSU_GAKUTORE = C_TCN.L_TC_SYOSETSU_GAKUTORE.FindData(SubjectCd, TangenCd)
        st.TeacherId = ComShare.GL.clsGlobal.G_TeacherId : st.Nen = ComShare.GL.clsGlobal.G_Nen
        st.SubjectCd = SubjectCd : st.TangenCd = TangenCd : st.Status = If(chkSyosetsu.Checked, 1, 0)
        If Not C_TCN.L_TC_SYOSETSU_GAKUTORE.LIST.Contains(st) Then C_TCN.L_TC_SYOSETSU_GAKUTORE.LIST.Add(st)
        C_TCN.L_TC_SYOSETSU_GAKUTORE.updateM_SYOSETSU_GAKUTORE()
        Me.DialogResult = DialogResult.OK
    End Sub
End Class
