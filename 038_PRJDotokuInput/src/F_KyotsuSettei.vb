Imports ComShare.GL
Imports ComShare.GL.clsGlobal
Imports ComShare.CS
Imports ComShare.MS
Imports ComDB.DBGlobal
Imports ComTeacher
Imports ComSys

Partial Public Class F_KyotsuSettei
    Inherits ComControl.ComHimaSubFormA

    ''' <summary>
    ''' Must be set before the form is shown, because SetKantenCombo reads it.
    ''' </summary>
    Public Property C_TCN As TCN = Nothing

    ''' <summary>
    ''' Indexed by term number 1 to 3. Any other number reads as unchecked.
    ''' </summary>
    Default Public ReadOnly Property Gaki(prmGaki As Integer) As Boolean
        Get
            Select Case prmGaki
                Case 1
                    Return Me.chkGaki1.Checked
                Case 2
                    Return Me.chkGaki2.Checked
                Case 3
                    Return Me.chkGaki3.Checked
                Case Else
                    Return False
            End Select
        End Get
    End Property

    Public ReadOnly Property KantenCd As Integer
        Get
            Dim sy As SY_KANTEN = CType(Me.cmbKanten.SelectedItem, SY_KANTEN)
            Return sy.KantenCd
        End Get
    End Property

    Public ReadOnly Property HyokaKomoku As String()
        Get
            Dim ret As New List(Of String)

            For i As Integer = 1 To 3
                ' Controls.Find searches nested controls, so it finds the boxes inside pnlHyoka.
                ' Blank boxes are dropped, and the order 1 to 3 is kept.
                Dim txt As ComControl.ComEdit = CType(Me.Controls.Find("txtHyoka" & i.ToString(), True)(0), ComControl.ComEdit)
                If String.IsNullOrEmpty(txt.Text) = False Then
                    ret.Add(txt.Text)
                End If
            Next
            Return ret.ToArray()
        End Get
    End Property

    Private Sub Form_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
        Call SetKantenCombo()

        Dim DefSetting As TC_PRINT_DEFAULT = G_TC.L_TC_PRINT_DEFAULT.FindData(Me.Name)

        ' Only "1" and "0" change a checkbox. Any other value keeps the designer state.
        Select Case DefSetting.S01
            Case "1"
                Me.chkGaki1.Checked = True
            Case "0"
                Me.chkGaki1.Checked = False
        End Select
        Select Case DefSetting.S02
            Case "1"
                Me.chkGaki2.Checked = True
            Case "0"
                Me.chkGaki2.Checked = False
        End Select
        Select Case DefSetting.S03
            Case "1"
                Me.chkGaki3.Checked = True
            Case "0"
                Me.chkGaki3.Checked = False
        End Select
        ' The stored viewpoint is restored only for the subject it was saved under. S05 must be
        ' numeric, or the conversion throws.
        If DefSetting.S04 = G_SubjectCd.ToString() AndAlso String.IsNullOrEmpty(DefSetting.S05) = False Then
            For i As Integer = 0 To Me.cmbKanten.Items.Count - 1
                Dim sy As SY_KANTEN = CType(Me.cmbKanten.Items(i), SY_KANTEN)
                If sy.KantenCd = CType(DefSetting.S05, Integer) Then
                    Me.cmbKanten.SelectedIndex = i
                    Exit For
                End If
            Next
        End If


        '学期が、担任の学期に存在しない場合は表示しない
        Me.chkGaki1.Visible = False
        Me.chkGaki2.Visible = False
        Me.chkGaki3.Visible = False
        For Each sy As SY_GAKI In G_SY.L_SY_GAKI.FindList(G_TC.D_TC_INFO.Gakisei)
            Select Case sy.Gaki
                Case 1
                    Me.chkGaki1.Visible = True
                    Me.chkGaki1.Text = sy.NmGaki
                Case 2
                    Me.chkGaki2.Visible = True
                    Me.chkGaki2.Text = sy.NmGaki
                Case 3
                    Me.chkGaki3.Visible = True
                    Me.chkGaki3.Text = sy.NmGaki
            End Select
        Next

    End Sub

    Protected Overrides Function OnOkButton() As Boolean

        If (Me.chkGaki1.Visible = False OrElse Me.chkGaki1.Checked = False) AndAlso (Me.chkGaki2.Visible = False OrElse Me.chkGaki2.Checked = False) AndAlso (Me.chkGaki3.Visible = False OrElse Me.chkGaki3.Checked = False) Then
            clsMsg.ShowMessage(Me, clsMsg.メッセージID.E_W0028, "学期")
            Me.chkGaki1.Focus()
            Return False
        End If

        If String.IsNullOrEmpty(Me.txtHyoka1.Text) = True _
        AndAlso String.IsNullOrEmpty(Me.txtHyoka2.Text) = True _
        AndAlso String.IsNullOrEmpty(Me.txtHyoka3.Text) = True Then
            clsMsg.ShowMessage(Me, clsMsg.メッセージID.E_Q0000, "評価項目")
            Me.txtHyoka1.Focus()
            Return False
        End If

        ' Dry run before the confirm prompt. Check mode writes nothing, so every unit is tested
        ' against the 30-item limit before any item is added, and a unit over the limit stops the
        ' save before anything changes.
        If AddHyokaKomoku(True) = False Then
            Return False
        End If

        If clsMsg.ShowMessage(Me, clsMsg.メッセージID.C_Q0097) = System.Windows.Forms.DialogResult.No Then
            ' Answering No cancels the whole dialog, not just this click.
            Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
            Return False
        End If

        Try
            G_DB.Connect()

            Try
                G_DB.BeginTransaction()

                ' The check pass already succeeded on the same data, so the result is not tested
                ' here.
                AddHyokaKomoku(False)

                C_TCN.L_TC_TANGEN_HOJO.updateM_TANGEN_HOJO()

                'ここで更新。
                G_DB.Commit()
            Catch ex As Exception
                G_DB.RollBack()
                Throw
            End Try
        Finally
            G_DB.DisConnect(True)
        End Try

        ' The defaults are saved in their own transaction after the items commit. A failure here
        ' leaves the added items saved.
        If ProcExecute() = False Then
            Return False
        End If

        Return True

    End Function

    Private Sub SetKantenCombo()
        Dim lst() As Integer
        Dim tcm As TC_SAIYO = C_TCN.L_TC_SAIYO.FindData(1, G_SubjectCd)
        If G_SubjectCd.ToString() = InputCharTypeExtend.ToID(clsCst.教科コード.総合教科) Then
            lst = New Integer() {0, 1, 2, 3, 4, 5, 6}
        Else
            lst = New Integer() {0, 1, 2, 3}
        End If

        Me.cmbKanten.Items.Clear()
        For Each i As Integer In lst
            If G_SubjectCd.ToString() = InputCharTypeExtend.ToID(clsCst.教科コード.総合教科) Then
                ' For the integrated subject, HojoboGengo = 1 drops viewpoint 4. Any other value
                ' drops viewpoints 5 and 6.
                If tcm.HojoboGengo = 1 Then
                    If i = 4 Then
                        Continue For
                    End If
                Else
                    If i = 5 OrElse i = 6 Then
                        Continue For
                    End If
                End If
            End If
            Dim sy As SY_KANTEN = G_SY.L_SY_KANTEN.FindData(G_SubjectCd, i)
            ' A KantenCd of -1 marks a viewpoint with no master entry.
            If sy.KantenCd <> -1 Then
                Me.cmbKanten.Items.Add(sy)
            End If
        Next

        Me.cmbKanten.SelectedIndex = 0
    End Sub

    Private Function AddHyokaKomoku(ByVal prmCheckOnly As Boolean) As Boolean
        Dim lst() As String = HyokaKomoku

        '学期と観点が一致する単元に対し、評価項目を追加する
        For Each objGaki As SY_GAKI In G_SY.L_SY_GAKI.FindList(G_TC.D_TC_INFO.Gakisei)
            If Me.Gaki(objGaki.Gaki) <> True Then
                Continue For
            End If
            For Each objTangen As TC_TANGEN In C_TCN.L_TC_TANGEN.PickupTangen(C_TCN, objGaki.Gaki, G_SubjectCd)
                ' Only the two integrated-study unit kinds receive items.
                Select Case objTangen.TangenKbn.ToString()
                    Case InputCharTypeExtend.ToID(clsCst.単元区分.総合的な学習の時間の記録)
                        '何もしない
                    Case InputCharTypeExtend.ToID(clsCst.単元区分.総合的な学習の時間の学習活動及び成果)
                        'OK
                    Case Else
                        Continue For
                End Select

                Dim lstHoho As List(Of TC_TANGEN_HOJO) = C_TCN.L_TC_TANGEN_HOJO.FindList(G_SubjectCd, objTangen.TangenCd)
                Dim isKantenTec As Boolean = False
                Dim isKantenSup As Boolean = False
                If G_SubjectCd.ToString() = InputCharTypeExtend.ToID(clsCst.教科コード.総合教科) Then
                    For Each tc_tangen_hoho As TC_TANGEN_HOJO In lstHoho
                        If tc_tangen_hoho.KantenCd = 4 Then
                            '観点コードの[知識・理解]、[技能]は観点小の[知識・技能]になる
                            isKantenTec = True
                        ElseIf tc_tangen_hoho.KantenCd = 5 OrElse tc_tangen_hoho.KantenCd = 6 Then
                            '観点コードの[思考・判断・表現]、[主体的に学習に取り組む態度]は観点小の[思考・判断・表現]+[態度]になる
                            isKantenSup = True
                        End If
                    Next
                    ' A unit that already holds viewpoint 4 items cannot take viewpoint 5 or 6
                    ' items, and the reverse also holds. Such units are skipped in both passes,
                    ' with no message and no limit check.
                    If (isKantenTec = True AndAlso (KantenCd = 5 OrElse KantenCd = 6)) _
                    OrElse (isKantenSup = True AndAlso KantenCd = 4) Then
                        '重複する単元が存在するため、追加しない
                        Continue For
                    End If
                End If

                ' The limit counts existing plus new items. For example, 28 existing plus 3 new is
                ' 31 and is rejected, while 27 plus 3 is 30 and is allowed. The write pass does
                ' not test this again.
                If prmCheckOnly = True AndAlso lstHoho.Count + lst.Length > 30 Then
                    clsMsg.ShowMessage(Me, clsMsg.メッセージID.E_W0288, objTangen.TangenNm)
                    Return False
                End If

                If prmCheckOnly = False Then
                    Dim iGengo As Integer = 0
                    If G_SubjectCd.ToString() = InputCharTypeExtend.ToID(clsCst.教科コード.総合教科) Then
                        If KantenCd = 4 Then
                            iGengo = 0
                        ElseIf KantenCd = 5 OrElse KantenCd = 6 Then
                            iGengo = 1
                        End If
                        ' In the integrated subject, existing items of the unit get the Gengo of
                        ' the chosen viewpoint: 0 for viewpoint 4 and 1 for viewpoints 5 and 6.
                        ' Other viewpoints leave the value at 0.
                        For Each tc_tangen_hoho As TC_TANGEN_HOJO In lstHoho
                            tc_tangen_hoho.Gengo = iGengo
                        Next
                    End If

                    ' Sort numbers continue after the existing items. With 5 existing items, new
                    ' ones get 6, 7 and 8.
                    Dim wCnt As Integer = lstHoho.Count + 1
                    For Each sMoji As String In lst
                        Dim objTanagenHoho As New TC_TANGEN_HOJO
                        objTanagenHoho.TeacherId = G_TeacherId
                        objTanagenHoho.Nen = G_Nen
                        objTanagenHoho.SubjectCd = G_SubjectCd
                        objTanagenHoho.TangenCd = objTangen.TangenCd
                        objTanagenHoho.KantenCd = KantenCd
                        ' RenNo is fetched again for each item, after SetData has stored the
                        ' previous item.
                        objTanagenHoho.RenNo = C_TCN.L_TC_TANGEN_HOJO.GetMaxRenNo(G_SubjectCd, objTangen.TangenCd)
                        objTanagenHoho.Komoku = sMoji
                        objTanagenHoho.Sort = wCnt
                        objTanagenHoho.Gengo = iGengo

                        C_TCN.L_TC_TANGEN_HOJO.SetData(objTanagenHoho)
                        wCnt += 1
                    Next
                End If
            Next
        Next

        Return True
    End Function

    Private Function ProcExecute() As Boolean
        Try
            G_DB.Connect()

            Try
                G_DB.BeginTransaction()

                Dim tp As TC_PRINT_DEFAULT = SetTC_PRINT_DEFAULT()
                G_TC.L_TC_PRINT_DEFAULT.SetData(tp)
                G_TC.L_TC_PRINT_DEFAULT.updateM_PRINT_DEFAULT()

                G_DB.Commit()

                Return True
            Catch ex As Exception
                G_DB.RollBack()
                Throw
            End Try
        Finally
            G_DB.DisConnect(True)
        End Try
    End Function

    Private Function SetTC_PRINT_DEFAULT() As TC_PRINT_DEFAULT
        ' Starts from the stored record, so fields not set below keep their saved values.
        Dim dnci As TC_PRINT_DEFAULT = G_TC.L_TC_PRINT_DEFAULT.FindData(Me.Name)

        'ユーザーID
        dnci.TeacherId = G_TeacherId

        'タイトル
        dnci.Title = Me.Name

        '01 一括付与該当学期（１～３学期）
        If Me.chkGaki1.Checked Then
            dnci.S01 = "1"
        Else
            dnci.S01 = "0"
        End If

        '02
        If Me.chkGaki2.Checked Then
            dnci.S02 = "1"
        Else
            dnci.S02 = "0"
        End If

        '03
        If Me.chkGaki3.Checked Then
            dnci.S03 = "1"
        Else
            dnci.S03 = "0"
        End If

        '04 一括付与該当観点
        Dim sy As SY_KANTEN = CType(Me.cmbKanten.SelectedItem, SY_KANTEN)
        dnci.S04 = G_SubjectCd.ToString()
        dnci.S05 = sy.KantenCd.ToString()

        Return dnci
    End Function

End Class
