Imports ComShare.CS
Imports ComShare.MS
Imports ComShare.GL.clsGlobal
Imports ComDB.DBGlobal
Imports ComTeacher
Imports ComSys

''' <summary>
''' 外国語活動の共通評価項目の設定（チェックした学期の単元すべてに、観点と評価項目を最大３つ加える）
''' </summary>
Partial Public Class F_KyotsuSetteiEnglish
    Inherits ComControl.ComHimaSubFormA

    ''' <summary>表示前に設定する（単元・補助簿の項目を読む）</summary>
    Public Property C_TCN As TCN = Nothing

    ''' <summary>選んだ観点</summary>
    Public ReadOnly Property KantenCd As Integer
        Get
            ' The items are SY_KANTEN, so the cast yields the chosen viewpoint. OnOkButton checks
            ' that a selection exists before this is read.
            Return CType(cmbKanten.SelectedItem, SY_KANTEN).KantenCd
        End Get
    End Property

    ''' <summary>入力した評価項目（空欄を除く、順序どおり）</summary>
    Public ReadOnly Property HyokaKomoku As String()
        Get
            ' Blank boxes are dropped but order is kept: "A", "", "C" gives {"A", "C"}. Text of
            ' only spaces is kept.
            Return New String() {txtHyoka1.Text, txtHyoka2.Text, txtHyoka3.Text}.Where(Function(s) Not String.IsNullOrEmpty(s)).ToArray
        End Get
    End Property

    Private Sub F_KyotsuSetteiEnglish_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' The semester checkboxes come from the shared helper in F_SetteiClear, with the current
        ' semester pre-checked.
        F_SetteiClear.学期チェック作成(Me, pnlGaki, chkGaki)
        Dim subject As Integer = CInt(clsCst.教科コード.外国語活動)
        ' Only top-level viewpoints (PKantenCd equal to KantenCd) of foreign-language activities
        ' are offered.
        For Each k As SY_KANTEN In G_SY.L_SY_KANTEN.LIST.Where(Function(x) x.SubjectCd = subject AndAlso x.PKantenCd = x.KantenCd)
            cmbKanten.Items.Add(k)
        Next
        cmbKanten.DisplayMember = "KantenNm"
        If cmbKanten.Items.Count > 0 Then cmbKanten.SelectedIndex = 0
    End Sub

    Protected Overrides Function OnOkButton() As Boolean
        If Not chkGaki.Any(Function(c) c.Checked) Then
            clsMsg.ShowMessage(Me, clsMsg.メッセージID.E_W0028, "学期")
            Return False
        End If
        If cmbKanten.SelectedItem Is Nothing Then
            clsMsg.ShowMessage(Me, clsMsg.メッセージID.E_W0028, "観点")
            Return False
        End If
        If HyokaKomoku.Length = 0 Then
            clsMsg.ShowMessage(Me, clsMsg.メッセージID.E_Q0000, "評価項目")
            Return False
        End If
        ' 30 項目を超える単元があれば何も加えない
        If Not AddHyokaKomoku(True) Then Return False

        ' AddHyokaKomoku(True) above changed nothing, so this write pass runs only after every
        ' unit passed the limit check. Both passes walk the same units.
        Try
            G_DB.Connect()
            G_DB.BeginTransaction()
            AddHyokaKomoku(False)
            C_TCN.L_TC_TANGEN_HOJO.updateM_TANGEN_HOJO()
            G_DB.Commit()
        Catch ex As Exception
            ' Any failure rolls back the transaction and rethrows. The connection is closed either
            ' way.
            G_DB.RollBack()
            Throw
        Finally
            G_DB.DisConnect(True)
        End Try
        Return True
    End Function

    ''' <summary>
    ''' チェックした学期の通常・外国語活動の単元に評価項目を加える（prmCheckOnly は 30 項目の上限だけを調べる）
    ''' </summary>
    Friend Function AddHyokaKomoku(ByVal prmCheckOnly As Boolean) As Boolean
        Dim subject As Integer = CInt(clsCst.教科コード.外国語活動)
        Dim lst() As String = HyokaKomoku
        For Each gaki As Integer In chkGaki.Where(Function(c) c.Checked).Select(Function(c) CInt(c.Tag))
            For Each t As TC_TANGEN In C_TCN.L_TC_TANGEN.PickupTangen(C_TCN, gaki, subject)
                ' Only units of the normal or foreign-language-activity kind receive items.
                If t.TangenKbn.ToString <> clsCst.単元区分.通常.ToID() AndAlso t.TangenKbn.ToString <> clsCst.単元区分.外国語活動.ToID() Then Continue For
                Dim lstHojo As List(Of TC_TANGEN_HOJO) = C_TCN.L_TC_TANGEN_HOJO.FindList(subject, t.TangenCd)
                If prmCheckOnly Then
                    ' The limit is 30 items per unit. For example, 28 existing plus 3 new is 31,
                    ' so the unit is named in the message and the check fails.
                    If lstHojo.Count + lst.Length > 30 Then
                        clsMsg.ShowMessage(Me, clsMsg.メッセージID.E_W0288, t.TangenNm)
                        Return False
                    End If
                    Continue For
                End If
                ' New items sort after the existing ones: with 5 already there, they get 6, 7 and
                ' 8.
                Dim sort As Integer = lstHojo.Count + 1
                For Each s As String In lst
                    C_TCN.L_TC_TANGEN_HOJO.SetData(New TC_TANGEN_HOJO With {
                        .TeacherId = G_TeacherId, .Nen = G_Nen, .SubjectCd = subject, .TangenCd = t.TangenCd, .KantenCd = KantenCd,
                        .RenNo = C_TCN.L_TC_TANGEN_HOJO.GetMaxRenNo(subject, t.TangenCd), .Komoku = s, .Sort = sort, .Gengo = 0})
                    sort += 1
                Next
            Next
        Next
        Return True
    End Function

End Class
