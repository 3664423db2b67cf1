' Collects the print options for a score correlation sheet: sheet name, one of three report kinds,
' which subjects to include, the display precision and a txtSyusekiF to txtSyusekiT range.
' ModuleInitialize builds the option labels from Gaki and the grade, then unchecks and locks the
' subjects the teacher may not use. After that it restores the values saved in the
' TC_PRINT_DEFAULT record keyed by the form name plus "_PSoukan". SetTC_PRINT_DEFAULT writes the
' current controls back into that same record as S01 to S10 strings. OnOkButton and the sheet-name
' Validating handler block an empty subject set or a bad sheet name before the base OK processing
' runs, and callers then read ReportName, SheetType and the default indexer.
Imports ComDB.clsDBComSyTbl
Imports ComDB.MSG
Imports ComDB
Imports ComDB.clsDBTeacherTbl
Imports ComShare
Imports ComShare.SS

Public Class F_Where
    Inherits ComControl.ComHimaSubFormP
    ''' <summary>
    ''' Sheet name used when no saved S01 exists; ModuleInitialize sets it first and then overwrites
    ''' it with a non-empty saved value.
    ''' </summary>
    Const DEFAULT_SHEET_NAME As String = "成績相関シート(プレテスト用)"

    ''' <summary>出力帳票種類</summary>
    Public Enum PrintSheetType
        ''' <summary>全教科(1学期)</summary>
        AllSubject
        ''' <summary>教科別(1学期)</summary>
        SelectedSubject
        ''' <summary>年間</summary>
        Nenkan
    End Enum
#Region "プロパティ"

    '学期用のデータを設定
    '-1:全学期または、学期別を使用してない設定の場合
    '0:学年
    '1以降:学期用
    Public Property Gaki() As Integer = -1

    ''' <summary>
    ''' 学習範囲or異学年モード
    ''' </summary>
    Public Property GakusyuMode() As Boolean = False


    ''' <summary>
    ''' 出力帳票名（＝シート名）プロパティ
    ''' </summary>
    ''' <returns></returns>
    ReadOnly Property ReportName() As String
        Get
            ' Returned as typed; only the Validating handler keeps it non-empty and free of the
            ' characters Excel refuses in sheet names.
            Return txtSheetName.Text
        End Get
    End Property

    ''' <summary>
    ''' 出力帳票種類プロパティ
    ''' </summary>
    ''' <returns></returns>
    ReadOnly Property SheetType() As PrintSheetType
        Get
            '' 全教科(1学期)
            If rdbSelect1.Checked Then Return PrintSheetType.AllSubject

            '' 教科別(1学期)
            If rdbSelect2.Checked Then Return PrintSheetType.SelectedSubject

            '' 年間
            Return PrintSheetType.Nenkan
        End Get
    End Property

    ''' <summary>
    ''' 選択教科プロパティ
    ''' </summary>
    ''' <param name="intSubject"></param>
    ''' <returns></returns>
    Default ReadOnly Property Item(ByVal intSubject As Integer) As Boolean
        Get
            ' Any subject code other than the five handled below falls through and returns False.
            Dim blnRet As Boolean

            blnRet = False      '初期値
            ' The integer code is turned into a string and compared with each ToID result, so
            ' passing the 国語 code returns chkSubject1.Checked, and the _11_道徳 code maps to the
            ' fifth box, chkSubject5.
            Select Case intSubject.ToString
                Case ComShare.CS.InputCharTypeExtend.ToID(ComShare.CS.clsCst.教科コード._1_国語)
                    If chkSubject1.Checked Then
                        blnRet = True
                    End If
                Case ComShare.CS.InputCharTypeExtend.ToID(ComShare.CS.clsCst.教科コード._2_社会)
                    If chkSubject2.Checked Then
                        blnRet = True
                    End If
                Case ComShare.CS.InputCharTypeExtend.ToID(ComShare.CS.clsCst.教科コード._3_数学)
                    If chkSubject3.Checked Then
                        blnRet = True
                    End If
                Case ComShare.CS.InputCharTypeExtend.ToID(ComShare.CS.clsCst.教科コード._4_理科)
                    If chkSubject4.Checked Then
                        blnRet = True
                    End If
                Case ComShare.CS.InputCharTypeExtend.ToID(ComShare.CS.clsCst.教科コード._11_道徳)
                    If chkSubject5.Checked Then
                        blnRet = True
                    End If
            End Select

            Return blnRet
        End Get
    End Property

#End Region

    ''' <summary>
    '''   チェックの中で、叉は共通のチェック
    ''' </summary>
    ''' <returns>[True]正常、[False]エラーあり</returns>
    ''' <remarks></remarks>
    Protected Overrides Function OnOkButton() As Boolean
        ' The subject check runs only for the first report kind, since rdbSelect1_CheckedChanged
        ' hides pnlSubject for the other two and their subject boxes are then ignored.
        If rdbSelect1.Checked Then
            '１学期選択の場合
            If ComShare.GL.clsGlobal.G_Nen < 5 Then
                ' Below grade 5 only four boxes are tested, matching ModuleInitialize, which
                ' unchecks and hides chkSubject5 in that case.
                If chkSubject1.Checked = False _
                    And chkSubject2.Checked = False _
                    And chkSubject3.Checked = False _
                    And chkSubject4.Checked = False Then
                    '一つも教科が選択されていない場合
                    ComShare.MS.clsMsg.ShowMessage(Me, ComShare.MS.clsMsg.メッセージID.少なくとも_1つは選んでください, "教科")
                    ' Focus goes to the first box so the user lands in the subject group, and
                    ' returning False reports an error and stops the OK processing.
                    chkSubject1.Focus()
                    Return False
                End If
            Else
                If chkSubject1.Checked = False _
                    And chkSubject2.Checked = False _
                    And chkSubject3.Checked = False _
                    And chkSubject4.Checked = False _
                    And chkSubject5.Checked = False Then
                    '一つも教科が選択されていない場合
                    ComShare.MS.clsMsg.ShowMessage(Me, ComShare.MS.clsMsg.メッセージID.少なくとも_1つは選んでください, "教科")
                    chkSubject1.Focus()
                    Return False
                End If
            End If

        End If

        ' Base OK processing is reached only once the subject check has passed or does not apply.
        Return MyBase.OnOkButton()

    End Function

    ''' <summary>
    ''' Setting e.Cancel keeps focus in the textbox until the name is non-empty and contains none of
    ''' : \ / ? * &lt; &gt; |.
    ''' </summary>
    Private Sub txtSheetName_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtSheetName.Validating
        '' シート名が入力されているか
        If String.IsNullOrEmpty(txtSheetName.Text) Then
            ComShare.MS.clsMsg.ShowMessage(Me, ComShare.MS.clsMsg.メッセージID.を入力してください, "シート名")
            e.Cancel = True
            Exit Sub
        End If

        '' シート名が不正な文字を含んでいないか
        If txtSheetName.Text.IndexOf(":") <> -1 OrElse _
            txtSheetName.Text.IndexOf("\") <> -1 OrElse _
            txtSheetName.Text.IndexOf("/") <> -1 OrElse _
            txtSheetName.Text.IndexOf("?") <> -1 OrElse _
            txtSheetName.Text.IndexOf("*") <> -1 OrElse _
            txtSheetName.Text.IndexOf("<") <> -1 OrElse _
            txtSheetName.Text.IndexOf(">") <> -1 OrElse _
            txtSheetName.Text.IndexOf("|") <> -1 Then

            ' Each failing check shows its message and cancels, and Exit Sub keeps the checks from
            ' running past the first failure.
            ComShare.MS.clsMsg.ShowMessage(Me, ComShare.MS.clsMsg.メッセージID.シート名にシートとして使用できない文字が含まれています)
            e.Cancel = True
            Exit Sub
        End If
    End Sub

    ''' <summary>
    ''' Handles both the first and second option. Setting Checked in code, as ModuleInitialize does,
    ''' also raises it, so panel visibility and the display buttons follow restored values too.
    ''' </summary>
    Private Sub rdbSelect1_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rdbSelect1.CheckedChanged, rdbSelect2.CheckedChanged
        If rdbSelect1.Checked Then
            pnlSubject.Visible = True
        Else
            pnlSubject.Visible = False
        End If
        '学期別の場合は表示は非表示
        If rdbSelect2.Checked Then
            rdbDisp1.Enabled = False
            rdbDisp2.Enabled = False
            ' The second report kind forces rdbDisp2 on and locks both display buttons, so the
            ' user cannot choose rdbDisp1 for it.
            rdbDisp2.Checked = True
        Else
            ' Leaving the second kind unlocks the display buttons but keeps whichever one is
            ' currently checked.
            rdbDisp1.Enabled = True
            rdbDisp2.Enabled = True
        End If
    End Sub

#Region "初期処理"
    ''' <summary>
    ''' 初期値をセットする
    ''' </summary>
    ''' <remarks>
    ''' 先生情報を取得し、設定する
    ''' </remarks>
    Protected Overrides Sub ModuleInitialize()

        ' The subject record for the current G_SubjectCd supplies SubjectNm for the second and
        ' third option labels; the code reads it without a check for a missing record.
        Dim TeacherCtrl As ComSys.SY_SUBJECT = _
                ComDB.DBGlobal.G_SY.L_SY_SUBJECT.FindData(GL.clsGlobal.G_SubjectCd)

        Dim PrintDefault As ComTeacher.TC_PRINT_DEFAULT
        'コントロールの初期化
        If Me.Gaki = 0 Then
            If ComShare.GL.clsGlobal.G_Nen < 5 Then
                rdbSelect1.Text = "学期別　　　　　【４教科】"
            Else
                rdbSelect1.Text = "学期別　　　　　【５教科】"
            End If
            rdbSelect2.Text = "選択単元【" & TeacherCtrl.SubjectNm & "/クラス】"
            rdbSelect3.Text = "年　間　　　　　【" & TeacherCtrl.SubjectNm & "】"
        Else
            Dim SysGaki As ComSys.SY_GAKI = ComDB.DBGlobal.G_SY.L_SY_GAKI _
                                              .FindData(ComDB.DBGlobal.G_TC.D_TC_INFO.Gakisei, Me.Gaki)

            If ComShare.GL.clsGlobal.G_Nen < 5 Then
                rdbSelect1.Text = "学期別(" & SysGaki.NmGaki & ")【４教科】"
            Else
                rdbSelect1.Text = "学期別(" & SysGaki.NmGaki & ")【５教科】"
            End If

            rdbSelect2.Text = "学期別(" & SysGaki.NmGaki & ")【" & TeacherCtrl.SubjectNm & "/クラス】"
            rdbSelect3.Text = "年　間　　　　【" & TeacherCtrl.SubjectNm & "】"
        End If

        ' Defaults are set before the saved values are restored, so a missing or unrecognised S02
        ' leaves the first option selected.
        rdbSelect1.Checked = True
        rdbSelect2.Checked = False
        rdbSelect3.Checked = False

        ' All boxes start checked; the grade and teacher rules below may then uncheck and disable
        ' some of them.
        chkSubject1.Checked = True
        chkSubject2.Checked = True
        chkSubject3.Checked = True
        chkSubject4.Checked = True

        chkSubject5.Checked = True

        ' Box captions come from each subject's SubjectNmEx in the subject table rather than fixed
        ' text.
        chkSubject1.Text = ComDB.DBGlobal.G_SY.L_SY_SUBJECT.FindData(CS.ToID(ComShare.CS.clsCst.教科コード._1_国語)).SubjectNmEx
        chkSubject2.Text = ComDB.DBGlobal.G_SY.L_SY_SUBJECT.FindData(CS.ToID(ComShare.CS.clsCst.教科コード._2_社会)).SubjectNmEx
        chkSubject3.Text = ComDB.DBGlobal.G_SY.L_SY_SUBJECT.FindData(CS.ToID(ComShare.CS.clsCst.教科コード._3_数学)).SubjectNmEx
        chkSubject4.Text = ComDB.DBGlobal.G_SY.L_SY_SUBJECT.FindData(CS.ToID(ComShare.CS.clsCst.教科コード._4_理科)).SubjectNmEx
        chkSubject5.Text = ComDB.DBGlobal.G_SY.L_SY_SUBJECT.FindData(CS.ToID(ComShare.CS.clsCst.教科コード._11_道徳)).SubjectNmEx

        ' Below grade 5 the fifth subject is unchecked, disabled and hidden, which gives four subjects.
        If ComShare.GL.clsGlobal.G_Nen < 5 Then
            chkSubject5.Checked = False
            chkSubject5.Enabled = False
            chkSubject5.Visible = False
        End If

        ' Subject locking applies only when TeacherKbn equals the _1_先生 code; for other kinds
        ' every box stays enabled.
        If ComDB.DBGlobal.G_TC.D_TC_INFO.TeacherKbn = CS.ToID(ComShare.CS.clsCst.先生区分._1_先生) Then
            ' With a class kind of 2, only the box whose code equals G_SubjectCd stays usable. For
            ' example, when the current subject is 数学, boxes 1, 2, 4 and 5 are unchecked and
            ' disabled and only chkSubject3 remains.
            If GL.clsGlobal.G_ClassKbn.ToString = 2 Then
                If (GL.clsGlobal.G_SubjectCd.ToString <> CS.ToID(ComShare.CS.clsCst.教科コード._1_国語)) Then
                    chkSubject1.Checked = False
                    chkSubject1.Enabled = False
                End If
                If (GL.clsGlobal.G_SubjectCd.ToString <> CS.ToID(ComShare.CS.clsCst.教科コード._2_社会)) Then
                    chkSubject2.Checked = False
                    chkSubject2.Enabled = False
                End If
                If (GL.clsGlobal.G_SubjectCd.ToString <> CS.ToID(ComShare.CS.clsCst.教科コード._3_数学)) Then
                    chkSubject3.Checked = False
                    chkSubject3.Enabled = False
                End If
                If (GL.clsGlobal.G_SubjectCd.ToString <> CS.ToID(ComShare.CS.clsCst.教科コード._4_理科)) Then
                    chkSubject4.Checked = False
                    chkSubject4.Enabled = False
                End If
                If (GL.clsGlobal.G_SubjectCd.ToString <> CS.ToID(ComShare.CS.clsCst.教科コード._11_道徳)) Then
                    chkSubject5.Checked = False
                    chkSubject5.Enabled = False
                End If
            Else '先生が現在見ている担当の教科以外を選択不可にする
                ' For other class kinds, each box stays usable only when CheckSenkaSubject returns
                ' True for its subject code.
                If ComDB.DBGlobal.G_TC.CheckSenkaSubject(CS.ToID(ComShare.CS.clsCst.教科コード._1_国語)) = False Then
                    chkSubject1.Checked = False
                    chkSubject1.Enabled = False
                End If
                If ComDB.DBGlobal.G_TC.CheckSenkaSubject(CS.ToID(ComShare.CS.clsCst.教科コード._2_社会)) = False Then
                    chkSubject2.Checked = False
                    chkSubject2.Enabled = False
                End If
                If ComDB.DBGlobal.G_TC.CheckSenkaSubject(CS.ToID(ComShare.CS.clsCst.教科コード._3_数学)) = False Then
                    chkSubject3.Checked = False
                    chkSubject3.Enabled = False
                End If
                If ComDB.DBGlobal.G_TC.CheckSenkaSubject(CS.ToID(ComShare.CS.clsCst.教科コード._4_理科)) = False Then
                    chkSubject4.Checked = False
                    chkSubject4.Enabled = False
                End If
                If ComDB.DBGlobal.G_TC.CheckSenkaSubject(CS.ToID(ComShare.CS.clsCst.教科コード._11_道徳)) = False Then
                    chkSubject5.Checked = False
                    chkSubject5.Enabled = False
                End If
            End If
        End If

        ' Reset to the default before the saved name is applied at the next step.
        txtSheetName.Text = DEFAULT_SHEET_NAME

        ' This key must match the one SetTC_PRINT_DEFAULT uses. Field map: S01 sheet name, S02
        ' report kind 1 to 3, S03 to S06 boxes 1 to 4, S10 box 5, S07 display 1 or 2, S08 and S09
        ' the range.
        PrintDefault = ComDB.DBGlobal.G_TC.L_TC_PRINT_DEFAULT.FindData(Me.Name + "_PSoukan")
        '保存している値があればそれをセットし、無ければデフォルトの値をセットする

        '出力ファイル名
        If String.IsNullOrEmpty(PrintDefault.S01) = False Then
            txtSheetName.Text = PrintDefault.S01
        End If

        ' Checking a radio button here raises CheckedChanged, which updates pnlSubject and the
        ' display buttons to match the restored kind.
        Select Case PrintDefault.S02
            Case "1"        '学期別
                rdbSelect1.Checked = True
            Case "2"        '単元別
                rdbSelect2.Checked = True
            Case "3"        '年間
                rdbSelect3.Checked = True
        End Select

        ' Saved box states apply only to enabled boxes, so a restore cannot recheck a subject the
        ' rules above locked. Values other than "1" and "0" leave the box as it is.
        If chkSubject1.Enabled Then
            Select Case PrintDefault.S03
                Case "1"        'あり(チェック)
                    chkSubject1.Checked = True
                Case "0"        '空白(未チェック)
                    chkSubject1.Checked = False
            End Select
        End If

        If chkSubject2.Enabled Then
            Select Case PrintDefault.S04
                Case "1"        'あり(チェック)
                    chkSubject2.Checked = True
                Case "0"        '空白(未チェック)
                    chkSubject2.Checked = False
            End Select
        End If

        If chkSubject3.Enabled Then
            Select Case PrintDefault.S05
                Case "1"        'あり(チェック)
                    chkSubject3.Checked = True
                Case "0"        '空白(未チェック)
                    chkSubject3.Checked = False
            End Select
        End If

        If chkSubject4.Enabled Then
            Select Case PrintDefault.S06
                Case "1"        'あり(チェック)
                    chkSubject4.Checked = True
                Case "0"        '空白(未チェック)
                    chkSubject4.Checked = False
            End Select
        End If

        If chkSubject5.Enabled Then
            Select Case PrintDefault.S10
                Case "1"        'あり(チェック)
                    chkSubject5.Checked = True
                Case "0"        '空白(未チェック)
                    chkSubject5.Checked = False
            End Select
        End If

        ' Any S07 value other than "1" or "2" leaves the display buttons as they are.
        Select Case PrintDefault.S07
            Case "1"        '小数点第二
                rdbDisp1.Checked = True
            Case "2"        '小数点第一
                rdbDisp2.Checked = True
        End Select

        ' S08 and S09 are applied only when numeric; otherwise txtSyusekiF and txtSyusekiT keep
        ' their initial values.
        If String.IsNullOrEmpty(PrintDefault.S08) = False Then
            If IsNumeric(PrintDefault.S08) Then
                txtSyusekiF.Value = PrintDefault.S08
            End If
        End If

        If String.IsNullOrEmpty(PrintDefault.S09) = False Then
            If IsNumeric(PrintDefault.S09) Then
                txtSyusekiT.Value = PrintDefault.S09
            End If
        End If

        ' When PrintMode is False, the window and panel titles are changed to their non-print
        ' wording.
        If PrintMode = False Then
            Me.TitleString = "出力の設定"
            pnlJido.Title = "出力範囲の指定"
        End If
    End Sub

    ''' <summary>
    ''' TC_PRINT_DEFAULTテーブルに設定値をセットするのをオーバーライドする
    ''' </summary>
    ''' <returns>TC_PRINT_DEFAULT</returns>
    ''' <remarks>
    ''' </remarks>
    Protected Overrides Function SetTC_PRINT_DEFAULT() As ComTeacher.TC_PRINT_DEFAULT
        ' The same record ModuleInitialize read is fetched again, and its fields are overwritten
        ' from the current controls before it is returned.
        Dim PrintDefault As ComTeacher.TC_PRINT_DEFAULT = ComDB.DBGlobal.G_TC.L_TC_PRINT_DEFAULT.FindData(Me.Name + "_PSoukan")
        PrintDefault.TeacherId = ComShare.GL.clsGlobal.G_TeacherId
        PrintDefault.Title = Me.Name + "_PSoukan"

        '出力ファイル名
        PrintDefault.S01 = txtSheetName.Text

        ' Select Case True takes the first checked button; if none is checked, S02 keeps the value
        ' the record already held.
        Select Case True
            Case rdbSelect1.Checked     '学期別
                PrintDefault.S02 = "1"
            Case rdbSelect2.Checked     '単元別
                PrintDefault.S02 = "2"
            Case rdbSelect3.Checked     '年間別
                PrintDefault.S02 = "3"
        End Select

        ' Boxes disabled during initialisation were also unchecked there, so they are saved as
        ' "0"; ModuleInitialize skips disabled boxes on restore in any case.
        If chkSubject1.Checked Then
            PrintDefault.S03 = "1"      'あり(チェック)
        Else
            PrintDefault.S03 = "0"      '空白(未チェック)
        End If
        If chkSubject2.Checked Then
            PrintDefault.S04 = "1"      'あり(チェック)
        Else
            PrintDefault.S04 = "0"      '空白(未チェック)
        End If
        If chkSubject3.Checked Then
            PrintDefault.S05 = "1"      'あり(チェック)
        Else
            PrintDefault.S05 = "0"      '空白(未チェック)
        End If
        If chkSubject4.Checked Then
            PrintDefault.S06 = "1"      'あり(チェック)
        Else
            PrintDefault.S06 = "0"      '空白(未チェック)
        End If
        If chkSubject5.Checked Then
            PrintDefault.S10 = "1"      'あり(チェック)
        Else
            PrintDefault.S10 = "0"      '空白(未チェック)
        End If

        '表示
        Select Case True
            Case rdbDisp1.Checked     '小数点第二
                PrintDefault.S07 = "1"
            Case rdbDisp2.Checked     '小数点第一
                PrintDefault.S07 = "2"
        End Select

        '集計対象範囲
        PrintDefault.S08 = txtSyusekiF.Text
        ' The range is saved from Text, while restoring assigns Value only for numeric strings, so
        ' non-numeric text saved here is ignored on the next load.
        PrintDefault.S09 = txtSyusekiT.Text

        Return PrintDefault
    End Function

#End Region
End Class
