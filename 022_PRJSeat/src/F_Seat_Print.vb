' Lets the user choose how a seating chart is printed or exported to Excel, checks those choices
' and saves them as the user's print defaults. On load, ProcInit names and enables the subject
' radio buttons from the subject master, the school grade and the teacher type. It then restores a
' saved TC_PRINT_DEFAULT row keyed by DefName, or falls back to fixed defaults when none exists.
' The change handlers keep dependent controls enabled and filled as the layout, the subject and
' the subject-output option change, and _LoadFlg holds off the subject handler while loading.
' OnOkButton asks for confirmation when furigana are missing, runs the chosen layout's input
' check, and then ProcExecute writes the settings in one transaction. The caller must set SetC_CL,
' DefName and tyohyoKind before the form loads, because ProcInit reads all three.
Imports ComClass
Imports ComDB
Imports ComShare.CS
Imports ComShare.GL
Imports ComShare.MS
Imports ComTeacher

Public Class F_Seat_Print
    Inherits ComControl.ComHimaSubFormA

    '**********************************************************************************
    '*　列挙名   :SelectRpt
    '*　処理　　 : 呼び出し種類（印刷／Excel出力）決定
    '**********************************************************************************
    Public Enum SelectRpt
        ''' <summary>
        ''' ProcInit reads this value: insatu enables all three layout buttons and starts on
        ''' rdbIcon, while ekuseru disables rdbIcon and starts on rdbKeisen; the two values also
        ''' change the form and panel titles.
        ''' </summary>
        insatu = 1
        ekuseru = 2
    End Enum

    ''' <summary>
    ''' True while the form is loading. Kyouka_CheckedChanged does nothing while it is set, so the
    ''' subject buttons that ProcInit checks do not each reload cmbTangen. Form_Load clears it in
    ''' its Finally block.
    ''' </summary>
    Private _LoadFlg As Boolean = True
    ''' <summary>
    ''' Supplied by the caller through SetC_CL before loading. ProcInit, Kyouka_CheckedChanged and
    ''' OnOkButton all call into it, so a Nothing value makes them throw.
    ''' </summary>
    Private C_CL As CL = Nothing
    Private C_JD_ZASEKI As LIST_JD_ZASEKI = Nothing
    ''' <summary>
    ''' Must be set to insatu or ekuseru before loading; its default of 0 matches neither case in
    ''' ProcInit, so the layout buttons and titles would keep their designer state.
    ''' </summary>
    Public tyohyoKind As SelectRpt


    '**********************************************************************************
    '*　プロパティ名   :SetC_CL
    '*　処理内容   　  :クラスライブラリからのデータ
    '**********************************************************************************
    Public Property SetC_CL() As CL
        Get
            Return C_CL
        End Get
        Set(ByVal value As CL)
            C_CL = value
        End Set
    End Property

    ''' <summary>
    ''' Key of the saved settings row. ProcInit and ProcExecute both look it up with FindData, and
    ''' ProcExecute also writes it into Title, which ProcInit tests to tell a saved row from an
    ''' unsaved one.
    ''' </summary>
    Public DefName As String
    '**********************************************************************************
    '*　関数名   :Form_Load()
    '*　処理　　 : フォームロード
    '**********************************************************************************
    Private Sub Form_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Try
            ' Raised for the whole of ProcInit; the Finally lowers it even if ProcInit throws, so
            ' later user clicks reach Kyouka_CheckedChanged.
            _LoadFlg = True

            ' 表示初期処理
            Call ProcInit()

            ' Called directly because CheckedChanged fires only on a change: if ProcInit left
            ' chkKyoka as it was, the subject group and the unit controls would otherwise keep
            ' their designer enabled state.
            Dim eve As New EventArgs
            chkKyoka_CheckedChanged(chkKyoka, eve)

        Catch ex As Exception
            Throw ex
        Finally
            _LoadFlg = False
        End Try

    End Sub

    '**********************************************************************************
    '*　関数名   :OnOkButton()
    '*　処理　　 : OKボタン処理
    '*　引数　　 : なし
    '*　戻り値　 :  True, False
    '**********************************************************************************
    Protected Overrides Function OnOkButton() As Boolean
        '再度確認をもう１回入れる
        If chkJido.Checked = True AndAlso cmbJido.SelectedIndex = 1 Then
            Dim boolFlg As Boolean = False
            ' Only when children are printed in furigana (index 1, the second cmbJido item that
            ' CreateComboBox adds): gathers the seat records for the current class, passing 999 as
            ' given, and looks up each child to find a blank FName.
            Dim l_JD_ZASEKI As List(Of JD_BASE) = Me.C_CL.L_JD_BASE.FindListZaseki(clsGlobal.G_ClassId, 999)

            For iLoop As Integer = 0 To l_JD_ZASEKI.Count - 1

                Dim C_JD As JD_BASE = Me.C_CL.L_JD_BASE.FindData(l_JD_ZASEKI.Item(iLoop).JidoId)

                ' Trim makes a name of only spaces count as blank. The first blank name ends the
                ' scan: with three seated children and the second one blank, the third is never
                ' looked up.
                If C_JD.FName.Trim = String.Empty Then
                    boolFlg = True
                    Exit For
                End If
            Next

            If boolFlg Then
                ' Answering No returns False before any check or save runs; any other answer falls
                ' through to the checks below.
                If clsMsg.ShowMessage(Me, clsMsg.メッセージID._162基本8_1, "名称にふりがな", "出力しても") = Windows.Forms.DialogResult.No Then
                    Return False
                End If
            End If
        End If

        ' The icon layout has no input check and goes straight to ProcExecute. Each ruled layout
        ' uses its own check, which returns True after it has already shown its error message.
        If rdbKeisen.Checked Then
            If NyrkCheckKeisen() = True Then
                Return False
            End If
        Else
            If rdbKeisenHyouka.Checked Then
                If NyrkCheckKeisenHyoka() = True Then
                    Return False
                End If
            End If
        End If
        ' The result of ProcExecute is not used here; a failed save reaches the caller as the
        ' exception that ProcExecute rethrows.
        Call ProcExecute()
        Return True
    End Function

    '**********************************************************************************
    '*　関数名   :TukueHaiti_CheckedChanged
    '*　処理　　 :机の配置の選択により印刷項目を制御
    '**********************************************************************************
    Private Sub TukueHaiti_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdbIcon.CheckedChanged, rdbKeisen.CheckedChanged, rdbKeisenHyouka.CheckedChanged

        Try

            ' Each switch raises this event twice, once for the button losing the check and once
            ' for the button gaining it; the unchecked call exits so the settings below run once,
            ' for the new layout.
            Dim rdb As RadioButton = CType(sender, RadioButton)
            If rdb.Checked = False Then Exit Sub

            '机アイコン選択処理
            If rdbIcon.Checked = True Then
                ' The icon layout prints no date, period or subject. Unchecking chkKyoka also
                ' fires chkKyoka_CheckedChanged, which disables the subject group and unchecks and
                ' disables the unit controls.
                chkdate.Enabled = False
                ChkTime.Enabled = False
                cmbTime.Enabled = False
                chkKyoka.Enabled = False
                chkKyoka.Checked = False
                cmbJido.Enabled = True
            ElseIf rdbKeisen.Checked = True Then
                ' Both ruled layouts enable the same controls. chkKyoka is enabled but its checked
                ' state is left alone, so after a switch from the icon layout it stays unchecked
                ' until the user checks it.
                chkdate.Enabled = True
                ChkTime.Enabled = True
                cmbTime.Enabled = True
                chkKyoka.Enabled = True
                PanelKeisen.Enabled = True
            ElseIf rdbKeisenHyouka.Checked = True Then
                chkdate.Enabled = True
                ChkTime.Enabled = True
                cmbTime.Enabled = True
                chkKyoka.Enabled = True
                PanelKeisen.Enabled = True
            End If


        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    '**********************************************************************************
    '*　関数名   :Kyouka_CheckedChanged
    '*　処理　　 : 教科選択による単元名コンボボックスの再設定
    '*　引数　　 :     
    '*　戻り値　 :  なし
    '**********************************************************************************
    Private Sub Kyouka_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles HYO_Kokugo.CheckedChanged, HYO_English.CheckedChanged, HYO_Dotoku.CheckedChanged, HYO_Shakai.CheckedChanged, HYO_Sansu.CheckedChanged, HYO_Rika.CheckedChanged, _
        HYO_Seikatu.CheckedChanged, HYO_Ongak.CheckedChanged, HYO_Zukou.CheckedChanged, HYO_Katei.CheckedChanged, HYO_Taiik.CheckedChanged

        '単元内容の再設定(ラジオボタンをクリックした際に単元名の読込を行う)
        If _LoadFlg = True Then Exit Sub

        Try
            Dim rdo As RadioButton = CType(sender, RadioButton)
            ' Only the newly checked subject goes on, for the same reason as in
            ' TukueHaiti_CheckedChanged.
            If rdo.Checked = False Then Exit Sub

            ' Hidden first, then shown according to intTangenCnt once SetZasekiTangenCombo has
            ' refilled cmbTangen for the selected subject.
            lblOngaku.Visible = False

            Dim intTangenCnt As Boolean = 0
            C_CL.SetZasekiTangenCombo(cmbTangen, GetSelectSubjectCD, intTangenCnt)

            lblOngaku.Visible = intTangenCnt

            ' For the 道徳 subject code the check box reads 教材名, otherwise 単元名; NyrkCheckKeisen
            ' words its error message the same way.
            If GetSelectSubjectCD.ToString = InputCharTypeExtend.ToID(clsCst.教科コード.道徳) Then
                chkTangen.Text = "教材名："
            Else
                chkTangen.Text = "単元名："
            End If
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    '**********************************************************************************
    '*　関数名   :chkKyoka_CheckedChanged
    '*　処理　　 :教科選択「選択なし」時のラジオボタン選択制御
    '**********************************************************************************
    Private Sub chkKyoka_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkKyoka.CheckedChanged

        Try
            Dim chk As CheckBox = CType(sender, CheckBox)

            ' Unchecking also unchecks chkTangen, so a unit name cannot be saved as printed while
            ' no subject is printed.
            If chk.Checked = True Then
                gbxKyouka.Enabled = True
                chkTangen.Enabled = True
                cmbTangen.Enabled = True
            Else
                gbxKyouka.Enabled = False
                chkTangen.Checked = False
                chkTangen.Enabled = False
                cmbTangen.Enabled = False
            End If


        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    '**********************************************************************************
    '*　関数名   :ProcInit()
    '*　処理　　 : 開始時処理
    '*　引数　　 : なし
    '*　戻り値　 : なし
    '**********************************************************************************
    Private Sub ProcInit()

        Try
            '学年に合わせ表示を修正
            If clsGlobal.G_Nen >= 5 Then
                Label5.Text = "※道徳は道徳補助簿で設定した教材名が表示されます。"
            Else
                Label5.Text = "※外国語・道徳は外国語補助簿・道徳補助簿で設定した単元・教材名が表示されます。"
            End If

            'フォームがロードされる時に、必要なすべてのコンボをリストする

            Call CreateComboBox()
            ' The combos are filled first so that later restores by SelectedItem have items to
            ' match. Each subject button then takes its display name from the subject master, and
            ' codes that match no case are skipped.
            Dim l_SY_SUBJECT As ComSys.SY_SUBJECT
            For Each l_SY_SUBJECT In DBGlobal.G_SY.L_SY_SUBJECT.LIST
                Select Case l_SY_SUBJECT.SubjectCd.ToString
                    Case InputCharTypeExtend.ToID(clsCst.教科コード.国語)
                        HYO_Kokugo.Text = l_SY_SUBJECT.SubjectNm
                    Case InputCharTypeExtend.ToID(clsCst.教科コード.社会)
                        HYO_Shakai.Text = l_SY_SUBJECT.SubjectNm
                    Case InputCharTypeExtend.ToID(clsCst.教科コード.算数)
                        HYO_Sansu.Text = l_SY_SUBJECT.SubjectNm
                    Case InputCharTypeExtend.ToID(clsCst.教科コード.理科)
                        HYO_Rika.Text = l_SY_SUBJECT.SubjectNm
                    Case InputCharTypeExtend.ToID(clsCst.教科コード.生活)
                        HYO_Seikatu.Text = l_SY_SUBJECT.SubjectNm
                    Case InputCharTypeExtend.ToID(clsCst.教科コード.音楽)
                        HYO_Ongak.Text = l_SY_SUBJECT.SubjectNm
                    Case InputCharTypeExtend.ToID(clsCst.教科コード.図工)
                        HYO_Zukou.Text = l_SY_SUBJECT.SubjectNm
                    Case InputCharTypeExtend.ToID(clsCst.教科コード.家庭)
                        HYO_Katei.Text = l_SY_SUBJECT.SubjectNm
                    Case InputCharTypeExtend.ToID(clsCst.教科コード.体育)
                        HYO_Taiik.Text = l_SY_SUBJECT.SubjectNm
                    Case InputCharTypeExtend.ToID(clsCst.教科コード.道徳)
                        HYO_Dotoku.Text = l_SY_SUBJECT.SubjectNm
                    Case InputCharTypeExtend.ToID(clsCst.教科コード.外国語)
                        HYO_English.Text = l_SY_SUBJECT.SubjectNm
                End Select
            Next

            Dim intTangenCnt As Boolean = 0
            ' Fills cmbTangen for whichever subject is checked at this point; GetSelectSubjectCD
            ' returns -1 when none is.
            C_CL.SetZasekiTangenCombo(cmbTangen, GetSelectSubjectCD, intTangenCnt)

            lblOngaku.Visible = intTangenCnt

            If GetSelectSubjectCD.ToString = InputCharTypeExtend.ToID(clsCst.教科コード.道徳) Then
                chkTangen.Text = "教材名："
            Else
                chkTangen.Text = "単元名："
            End If

            ' Chooses the layout buttons and titles from tyohyoKind. Checking a layout button here
            ' runs TukueHaiti_CheckedChanged, so the date, period and subject controls are set to
            ' match.
            Select Case tyohyoKind
                Case SelectRpt.insatu
                    rdbIcon.Enabled = True
                    rdbKeisen.Enabled = True
                    rdbKeisenHyouka.Enabled = True
                    rdbIcon.Checked = True
                    Me.IconImage = "アイコン_印刷"
                    Me.TitleString = "印刷の設定"
                    pnlHaichi.Title = "印刷の形式"
                    pnlPrint.Title = "印刷項目の指定"
                Case SelectRpt.ekuseru
                    rdbIcon.Enabled = False
                    rdbKeisen.Enabled = True
                    rdbKeisenHyouka.Enabled = True
                    rdbKeisen.Checked = True
                    Me.IconImage = "アイコン_Excel出力"
                    Me.TitleString = "出力の設定"
                    pnlHaichi.Title = "出力の形式"
                    pnlPrint.Title = "出力項目の指定"
            End Select


            '学年に合わせた補助簿表示
            Select Case clsGlobal.G_Nen
                ' Disables the subjects a grade does not take: grades 1 and 2 lose 社会, 理科 and 家庭,
                ' grades 3 and 4 lose 家庭 and 生活, grades 5 and 6 lose 生活; any other grade value
                ' disables nothing.
                Case 1, 2  '低学年
                    HYO_Shakai.Enabled = False
                    HYO_Rika.Enabled = False
                    HYO_Katei.Enabled = False
                Case 3, 4 '中学年
                    HYO_Katei.Enabled = False
                    HYO_Seikatu.Enabled = False
                Case 5, 6 '高学年
                    HYO_Seikatu.Enabled = False
            End Select

            ' For a 特支 teacher every subject button is disabled first, then only the subjects in
            ' that teacher's L_TC_SENKA list are enabled and checked. 道徳 has no case in the loop,
            ' so it stays disabled.
            If DBGlobal.G_TC.D_TC_INFO.TeacherKbn = InputCharTypeExtend.ToID(clsCst.先生区分.特支) Then   '特支担当
                '全体非表示
                HYO_Kokugo.Enabled = False
                HYO_Shakai.Enabled = False
                HYO_Sansu.Enabled = False
                HYO_Rika.Enabled = False
                HYO_Seikatu.Enabled = False
                HYO_Ongak.Enabled = False
                HYO_Zukou.Enabled = False
                HYO_Katei.Enabled = False
                HYO_Taiik.Enabled = False
                HYO_Dotoku.Enabled = False
                HYO_English.Enabled = False
                ' The loop runs from the last entry to the first, so entry 0 is checked last and,
                ' with the buttons in one group, ends up as the selection. These check changes do
                ' not reload cmbTangen, because _LoadFlg is still True.
                For i As Integer = DBGlobal.G_TC.L_TC_SENKA.LIST.Count - 1 To 0 Step -1
                    Select Case DBGlobal.G_TC.L_TC_SENKA.LIST.Item(i).SubjectCd
                        Case InputCharTypeExtend.ToID(clsCst.教科コード.国語)
                            HYO_Kokugo.Enabled = True
                            HYO_Kokugo.Checked = True
                        Case InputCharTypeExtend.ToID(clsCst.教科コード.社会)
                            HYO_Shakai.Enabled = True
                            HYO_Shakai.Checked = True
                        Case InputCharTypeExtend.ToID(clsCst.教科コード.算数)
                            HYO_Sansu.Enabled = True
                            HYO_Sansu.Checked = True
                        Case InputCharTypeExtend.ToID(clsCst.教科コード.理科)
                            HYO_Rika.Enabled = True
                            HYO_Rika.Checked = True
                        Case InputCharTypeExtend.ToID(clsCst.教科コード.生活)
                            HYO_Seikatu.Enabled = True
                            HYO_Seikatu.Checked = True
                        Case InputCharTypeExtend.ToID(clsCst.教科コード.音楽)
                            HYO_Ongak.Enabled = True
                            HYO_Ongak.Checked = True
                        Case InputCharTypeExtend.ToID(clsCst.教科コード.図工)
                            HYO_Zukou.Enabled = True
                            HYO_Zukou.Checked = True
                        Case InputCharTypeExtend.ToID(clsCst.教科コード.家庭)
                            HYO_Katei.Enabled = True
                            HYO_Katei.Checked = True
                        Case InputCharTypeExtend.ToID(clsCst.教科コード.体育)
                            HYO_Taiik.Enabled = True
                            HYO_Taiik.Checked = True
                        Case InputCharTypeExtend.ToID(clsCst.教科コード.外国語)
                            HYO_English.Enabled = True
                            HYO_English.Checked = True
                    End Select
                Next
            End If

            ' An empty Title means no row has been saved yet, because ProcExecute writes DefName
            ' into Title whenever it saves.
            Dim l_g_TC_PRINT As TC_PRINT_DEFAULT = DBGlobal.G_TC.L_TC_PRINT_DEFAULT.FindData(Me.DefName)

            '省略時の検索時
            If l_g_TC_PRINT.Title = String.Empty Then

                ' No saved row: the date, children and period are printed, with names in kanji and
                ' the first period.
                chkdate.Checked = True
                chkJido.Checked = True
                ChkTime.Checked = True
                cmbJido.SelectedIndex = 0
                cmbTime.SelectedIndex = 0

                Dim eve As New EventArgs
                ' _LoadFlg is lowered only for this call so that the handler runs. It refills
                ' cmbTangen and the label only if HYO_Kokugo is actually checked, because the
                ' handler exits for an unchecked sender.
                _LoadFlg = False
                Kyouka_CheckedChanged(HYO_Kokugo, eve)
                _LoadFlg = True

                ' Returning here skips SetSelectHaiti, so the layout stays the one chosen from
                ' tyohyoKind above.
                Exit Sub
            End If


            '設定がある場合

            '日付
            If l_g_TC_PRINT.S02 <> String.Empty Then
                ' Each flag was saved from a Checked value and is read back through CBool. An
                ' empty field falls back to checked for the date, children and period options.
                chkdate.Checked = CBool(l_g_TC_PRINT.S02)
            Else
                chkdate.Checked = True
            End If


            '児童
            If l_g_TC_PRINT.S04 <> String.Empty Then
                chkJido.Checked = CBool(l_g_TC_PRINT.S04)
            Else
                chkJido.Checked = True
            End If

            If l_g_TC_PRINT.S05 <> String.Empty Then
                ' Selected by matching the item text that ProcExecute saved from SelectedItem.
                cmbJido.SelectedItem = l_g_TC_PRINT.S05
            End If


            '教科
            If l_g_TC_PRINT.S06 <> String.Empty Then
                ' chkKyoka is restored before the subject, and a change here runs
                ' chkKyoka_CheckedChanged to enable or disable the subject group.
                ' SetSelectSubjectCD then checks the saved S07 code, or 国語 when the code is not
                ' recognised.
                chkKyoka.Checked = CBool(l_g_TC_PRINT.S06)
            End If

            If l_g_TC_PRINT.S06 <> String.Empty Then
                SetSelectSubjectCD(CInt(l_g_TC_PRINT.S07))
            End If

            ' cmbTangen is refilled for the restored subject before the saved unit is looked for,
            ' so the search below runs over that subject's list.
            C_CL.SetZasekiTangenCombo(cmbTangen, GetSelectSubjectCD, intTangenCnt)

            lblOngaku.Visible = intTangenCnt

            If GetSelectSubjectCD() = 11 Then
                chkTangen.Text = "教材名："
            Else
                chkTangen.Text = "単元名："
            End If

            '単元名
            If l_g_TC_PRINT.S08 <> String.Empty Then
                chkTangen.Checked = CBool(l_g_TC_PRINT.S08)
            End If

            If l_g_TC_PRINT.S09 <> "" Then
                For iloop As Integer = 0 To cmbTangen.Items.Count - 1
                    ' The saved key is selected only if it appears in the first column of the
                    ' combo's DataTable; a key missing from the current subject's list leaves the
                    ' selection as SetZasekiTangenCombo set it.
                    If DirectCast(cmbTangen.DataSource, DataTable).Rows(iloop).Item(0).ToString = l_g_TC_PRINT.S09 Then
                        cmbTangen.SelectedValue = l_g_TC_PRINT.S09
                        Exit For
                    End If
                Next
            End If

            '授業日時・授業時限
            If l_g_TC_PRINT.S10 <> String.Empty Then
                ChkTime.Checked = CBool(l_g_TC_PRINT.S10)
            Else
                ChkTime.Checked = True
            End If

            If l_g_TC_PRINT.S11 <> String.Empty Then
                cmbTime.SelectedItem = l_g_TC_PRINT.S11
            End If

            ' Runs last, after tyohyoKind has decided whether rdbIcon is enabled. Checking a
            ' layout here runs TukueHaiti_CheckedChanged, and picking the icon layout unchecks
            ' chkKyoka even if S06 restored it as checked.
            SetSelectHaiti(l_g_TC_PRINT.S01)
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    '**********************************************************************************
    '*　関数名   :CreateComboBox()
    '*　処理　　 : コンボボックスの設定
    '*　引数　　 : なし
    '*　戻り値　 : なし
    '**********************************************************************************
    Private Sub CreateComboBox()
        Try
            ' Item order matters: index 0 is kanji and index 1 is furigana, and OnOkButton tests
            ' index 1.
            cmbJido.Items.Add("漢字で表示")
            cmbJido.Items.Add("ふりがなで表示")
            cmbJido.Text = ""

            ' Six periods are listed; both combos start on their first item.
            cmbTime.Items.Add("１時間目")
            cmbTime.Items.Add("２時間目")
            cmbTime.Items.Add("３時間目")
            cmbTime.Items.Add("４時間目")
            cmbTime.Items.Add("５時間目")
            cmbTime.Items.Add("６時間目")
            cmbTime.Text = ""
            cmbJido.SelectedIndex = 0
            cmbTime.SelectedIndex = 0

        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    '**********************************************************************************
    '*　関数名   : GetSelectHaiti() As Integer
    '*　処理　　 : 机の配置ラジオボタンの選択値を取得
    '*　引数　　 :               
    '*　戻り値　 : 机のレイアウト
    '**********************************************************************************
    Private Function GetSelectHaiti() As Integer
        Try

            ' The first checked button wins: 1 for rdbIcon, 2 for rdbKeisen, 3 for
            ' rdbKeisenHyouka, and -1 when none is checked. ProcExecute saves this in S01 and
            ' SetSelectHaiti maps it back.
            Select Case True
                Case rdbIcon.Checked
                    GetSelectHaiti = 1
                Case rdbKeisen.Checked
                    GetSelectHaiti = 2
                Case rdbKeisenHyouka.Checked
                    GetSelectHaiti = 3
                Case Else
                    GetSelectHaiti = -1
            End Select
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    '**********************************************************************************
    '*　関数名   :SetSelectHaiti
    '*　処理　　 : 机のレイアウトの規定値選択
    '*　引数　　 :   strOutPutDispFLG : 規定値
    '*　戻り値　 : なし
    '**********************************************************************************
    Private Sub SetSelectHaiti(ByVal strOutPutDispFLG As String)

        Dim intArrange As Integer = 0

        Try

            ' Non-numeric input, including an empty field, is treated as 1.
            If IsNumeric(strOutPutDispFLG) Then
                intArrange = CInt(strOutPutDispFLG)
            Else
                intArrange = 1
            End If

            ' Case 1 and any unknown number, such as a saved -1, pick rdbIcon when it is enabled
            ' and rdbKeisen otherwise, so Excel output never comes back to the icon layout. For
            ' example, an S01 of 1 in ekuseru mode selects rdbKeisen.
            Select Case intArrange
                Case 1
                    If rdbIcon.Enabled Then
                        rdbIcon.Checked = True
                    Else
                        rdbKeisen.Checked = True
                    End If
                Case 2
                    rdbKeisen.Checked = True
                Case 3
                    rdbKeisenHyouka.Checked = True
                Case Else
                    If rdbIcon.Enabled Then
                        rdbIcon.Checked = True
                    Else
                        rdbKeisen.Checked = True
                    End If
            End Select
        Catch ex As Exception
            Throw ex
        End Try

    End Sub

    '**********************************************************************************
    '*　関数名   :GetSelectSubjectCD
    '*　処理　　 : 科目を取得
    '*　引数　　 :  なし
    '*　戻り値　 :　科目
    '**********************************************************************************
    Private Function GetSelectSubjectCD() As Integer
        Try

            ' The first checked button in this fixed order gives the subject code; -1 when no
            ' subject is checked. ProcExecute saves that into S07, and SetSelectSubjectCD later
            ' maps it to 国語.
            Select Case True
                Case HYO_Kokugo.Checked
                    GetSelectSubjectCD = InputCharTypeExtend.ToID(clsCst.教科コード.国語)
                Case HYO_Shakai.Checked
                    GetSelectSubjectCD = InputCharTypeExtend.ToID(clsCst.教科コード.社会)
                Case HYO_Sansu.Checked
                    GetSelectSubjectCD = InputCharTypeExtend.ToID(clsCst.教科コード.算数)
                Case HYO_Rika.Checked
                    GetSelectSubjectCD = InputCharTypeExtend.ToID(clsCst.教科コード.理科)
                Case HYO_Seikatu.Checked
                    GetSelectSubjectCD = InputCharTypeExtend.ToID(clsCst.教科コード.生活)
                Case HYO_Ongak.Checked
                    GetSelectSubjectCD = InputCharTypeExtend.ToID(clsCst.教科コード.音楽)
                Case HYO_Zukou.Checked
                    GetSelectSubjectCD = InputCharTypeExtend.ToID(clsCst.教科コード.図工)
                Case HYO_Katei.Checked
                    GetSelectSubjectCD = InputCharTypeExtend.ToID(clsCst.教科コード.家庭)
                Case HYO_Taiik.Checked
                    GetSelectSubjectCD = InputCharTypeExtend.ToID(clsCst.教科コード.体育)
                Case HYO_Dotoku.Checked
                    GetSelectSubjectCD = InputCharTypeExtend.ToID(clsCst.教科コード.道徳)
                Case HYO_English.Checked
                    GetSelectSubjectCD = InputCharTypeExtend.ToID(clsCst.教科コード.外国語)
                Case Else
                    GetSelectSubjectCD = -1
            End Select

        Catch ex As Exception
            Throw ex
        End Try
    End Function

    '**********************************************************************************
    '*　関数名   :GetSelectSubjectNM
    '*　処理　　 : 科目を取得
    '*　引数　　 :  なし
    '*　戻り値　 :　科目
    '**********************************************************************************
    Public Function GetSelectSubjectNM() As String

        Try

            ' Returns the display text that ProcInit copied from the subject master, or the string
            ' -1 when no subject is checked.
            Select Case True
                Case HYO_Kokugo.Checked
                    GetSelectSubjectNM = HYO_Kokugo.Text
                Case HYO_Shakai.Checked
                    GetSelectSubjectNM = HYO_Shakai.Text
                Case HYO_Sansu.Checked
                    GetSelectSubjectNM = HYO_Sansu.Text
                Case HYO_Rika.Checked
                    GetSelectSubjectNM = HYO_Rika.Text
                Case HYO_Seikatu.Checked
                    GetSelectSubjectNM = HYO_Seikatu.Text
                Case HYO_Ongak.Checked
                    GetSelectSubjectNM = HYO_Ongak.Text
                Case HYO_Zukou.Checked
                    GetSelectSubjectNM = HYO_Zukou.Text
                Case HYO_Katei.Checked
                    GetSelectSubjectNM = HYO_Katei.Text
                Case HYO_Taiik.Checked
                    GetSelectSubjectNM = HYO_Taiik.Text
                Case HYO_Dotoku.Checked
                    GetSelectSubjectNM = HYO_Dotoku.Text
                Case HYO_English.Checked
                    GetSelectSubjectNM = HYO_English.Text
                Case Else
                    GetSelectSubjectNM = CStr(-1)
            End Select
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    '**********************************************************************************
    '*　関数名   :SetSelectSubjectCD
    '*　処理　　 : 科目を選択
    '*　引数　　 :   intSubjectCD : 対象の科目
    '*　戻り値　 : なし
    '**********************************************************************************
    Private Sub SetSelectSubjectCD(ByVal intSubjectCD As Integer)
        Try

            ' The code is compared as a string with each subject ID, and any code that matches
            ' none, such as -1, checks HYO_Kokugo. During ProcInit the CheckedChanged this causes
            ' is ignored because _LoadFlg is set.
            Select Case intSubjectCD.ToString
                Case InputCharTypeExtend.ToID(clsCst.教科コード.国語)
                    HYO_Kokugo.Checked = True
                Case InputCharTypeExtend.ToID(clsCst.教科コード.社会)
                    HYO_Shakai.Checked = True
                Case InputCharTypeExtend.ToID(clsCst.教科コード.算数)
                    HYO_Sansu.Checked = True
                Case InputCharTypeExtend.ToID(clsCst.教科コード.理科)
                    HYO_Rika.Checked = True
                Case InputCharTypeExtend.ToID(clsCst.教科コード.生活)
                    HYO_Seikatu.Checked = True
                Case InputCharTypeExtend.ToID(clsCst.教科コード.音楽)
                    HYO_Ongak.Checked = True
                Case InputCharTypeExtend.ToID(clsCst.教科コード.図工)
                    HYO_Zukou.Checked = True
                Case InputCharTypeExtend.ToID(clsCst.教科コード.家庭)
                    HYO_Katei.Checked = True
                Case InputCharTypeExtend.ToID(clsCst.教科コード.体育)
                    HYO_Taiik.Checked = True
                Case InputCharTypeExtend.ToID(clsCst.教科コード.道徳)
                    HYO_Dotoku.Checked = True
                Case InputCharTypeExtend.ToID(clsCst.教科コード.外国語)
                    HYO_English.Checked = True
                Case Else
                    HYO_Kokugo.Checked = True
            End Select
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    '**********************************************************************************
    '*　関数名   :NyrkCheckKeisen()
    '*　処理　　 : 入力チェック
    '*　引数　　 : なし
    '*　戻り値　 : False/True
    '**********************************************************************************
    Private Function NyrkCheckKeisen() As Boolean
        Try
            ' Returns True when at least one check fails. Each failing check adds its own line, so
            ' the user sees every problem in one message; for example, children and period both
            ' checked with nothing selected gives two lines and True.
            NyrkCheckKeisen = False
            Dim ErrMSG As String = String.Empty
            '児童
            If chkJido.Checked = True And cmbJido.SelectedItem Is Nothing = True Then
                ErrMSG = "児童名の出力方法を選択して下さい" & Environment.NewLine
                NyrkCheckKeisen = True
            End If

            '単元名
            If chkTangen.Checked = True And cmbTangen.SelectedItem Is Nothing = True Then
                ' The unit message uses the 教材名 wording when 道徳 is the subject.
                If HYO_Dotoku.Checked = True Then
                    ErrMSG = ErrMSG & "教材名を選択してください" & Environment.NewLine
                Else
                    ErrMSG = ErrMSG & "単元名を選択してください" & Environment.NewLine
                End If
                NyrkCheckKeisen = True
            End If

            '授業時間
            If ChkTime.Checked = True And cmbTime.SelectedItem Is Nothing = True Then
                ErrMSG = ErrMSG & "時間を選択してください" & Environment.NewLine
                NyrkCheckKeisen = True
            End If


            ' Shown once, after all checks have run.
            If NyrkCheckKeisen = True Then
                clsMsg.ShowMessage(Me, clsMsg.メッセージID._249基本9_1, ErrMSG)
            End If
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    '**********************************************************************************
    '*　関数名   :NyrkCheckKeisenHyoka()
    '*　処理　　 : 入力チェック
    '*　引数　　 : なし
    '*　戻り値　 : False/True
    '**********************************************************************************
    Private Function NyrkCheckKeisenHyoka() As Boolean
        Try
            ' Runs the same checks and shows the same single message as NyrkCheckKeisen, except
            ' that the unit message always uses the 単元名 wording.
            NyrkCheckKeisenHyoka = False
            Dim ErrMSG As String = String.Empty
            '児童
            If chkJido.Checked = True And cmbJido.SelectedItem Is Nothing = True Then
                ErrMSG = "児童名の出力方法を選択して下さい" & Environment.NewLine
                NyrkCheckKeisenHyoka = True
            End If

            '単元名
            If chkTangen.Checked = True And cmbTangen.SelectedItem Is Nothing = True Then
                ErrMSG = ErrMSG & "単元名を選択してください" & Environment.NewLine
                NyrkCheckKeisenHyoka = True
            End If

            '授業時間
            If ChkTime.Checked = True And cmbTime.SelectedItem Is Nothing = True Then
                ErrMSG = ErrMSG & "時間を選択してください" & Environment.NewLine
                NyrkCheckKeisenHyoka = True
            End If


            If NyrkCheckKeisenHyoka = True Then
                clsMsg.ShowMessage(Me, clsMsg.メッセージID._249基本9_1, ErrMSG)
            End If
        Catch ex As Exception
            Throw ex
        End Try
    End Function
    '**********************************************************************************
    '*　関数名   :ProcExecute
    '*　処理　　 : 印刷設定の保存
    '*　引数　　 : なし
    '**********************************************************************************
    Private Function ProcExecute() As Boolean

        ' The connection is opened before the inner transaction, so the Finally below disconnects
        ' on every path, including a rolled-back save.
        Try
            '1. DB接続を行う
            DBGlobal.G_DB.Connect()

            ' If any step between BeginTransaction and Commit throws, the changes are rolled back
            ' and the exception is rethrown to the caller.
            Try
                'トランザクション開始
                DBGlobal.G_DB.BeginTransaction()


                '------------------------------------------------------------------------
                '   登録処理
                '------------------------------------------------------------------------
                'データ取得
                Dim l_g_TC_PRINT As TC_PRINT_DEFAULT = DBGlobal.G_TC.L_TC_PRINT_DEFAULT.FindData(Me.DefName)

                '机のレイアウト(S01)
                l_g_TC_PRINT.TeacherId = clsGlobal.G_TeacherId
                l_g_TC_PRINT.Title = Me.DefName
                ' Title is set to DefName so that ProcInit can tell this row exists. Checked
                ' values are read back by ProcInit with CBool; S05 and S11 hold item text it
                ' matches again, S09 the unit key it searches for, and S12 the unit's display
                ' text. SetData updates the in-memory list before updateM_PRINT_DEFAULT writes it
                ' and Commit ends the transaction.
                l_g_TC_PRINT.S01 = GetSelectHaiti()

                '日付(s02)
                l_g_TC_PRINT.S02 = chkdate.Checked

                '児童をだす(S04)
                l_g_TC_PRINT.S04 = chkJido.Checked

                '児童(S05)
                l_g_TC_PRINT.S05 = cmbJido.SelectedItem

                '教科をだしてるか
                l_g_TC_PRINT.S06 = chkKyoka.Checked
                '教科(S07)
                l_g_TC_PRINT.S07 = GetSelectSubjectCD()

                '単元名を出力するか(s08)
                l_g_TC_PRINT.S08 = chkTangen.Checked
                '単元名(s09)
                l_g_TC_PRINT.S09 = cmbTangen.SelectedValue

                '授業時間(s10)
                l_g_TC_PRINT.S10 = ChkTime.Checked
                '授業時間のキー(s11)
                l_g_TC_PRINT.S11 = cmbTime.SelectedItem
                '単元名の表示文字列(s12)
                l_g_TC_PRINT.S12 = cmbTangen.Text

                'データ更新
                DBGlobal.G_TC.L_TC_PRINT_DEFAULT.SetData(l_g_TC_PRINT)

                'DB更新
                DBGlobal.G_TC.L_TC_PRINT_DEFAULT.updateM_PRINT_DEFAULT()

                'トランザクション終了
                DBGlobal.G_DB.Commit()

            Catch ex As Exception
                ' The rollback comes before the rethrow, so the pending changes are discarded
                ' before the outer Finally disconnects.
                DBGlobal.G_DB.RollBack()
                Throw ex
            End Try
        Finally
            '8. DB切断
            DBGlobal.G_DB.DisConnect(True)

        End Try

    End Function

End Class   '(ENDクラス定義)
