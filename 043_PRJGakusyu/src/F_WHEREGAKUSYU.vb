' Builds the print-condition dialog for the learning-record sheet: sheet name, nine subject boxes,
' four term boxes, a two-way display choice and a From/To pair. ModuleInitialize sets defaults
' from the teacher kind, class kind and term system (Gakisei), then overlays the pattern saved
' under this form's name. SetTC_PRINT_DEFAULT writes the controls back into the same S01–S17
' slots, so the two methods must keep one slot mapping. OnOkButton requires at least one subject
' and one printable term before handing over to the base class. Callers read the result through
' ReportName, the default SubjectPrint indexer and GakiPrint.
Option Strict On
Option Explicit On

Imports System.ComponentModel

Imports ComShare.CS
Imports ComShare.GL.clsGlobal
Imports ComShare.CS.clsCst
Imports ComShare.MS.clsMsg

Imports ComDB.DBGlobal

Imports ComTeacher

Public Class F_WHEREGAKUSYU

#Region "定数定義"

    '初期シート名
    Private Const DEFAULT_SHEET_NAME As String = "学習の記録"

#End Region

#Region "プロパティ"

    ''' <summary>
    ''' Returns the text as typed; the Validating handler below only rejects an empty box, so
    ''' whitespace-only names can come through.
    ''' </summary>
    Public ReadOnly Property ReportName() As String
        Get
            Return txtSheetName.Text
        End Get
    End Property

    ''' <summary>
    ''' As the default property, callers can index the form directly with a subject code; any code
    ''' that matches none of the nine cases returns False.
    ''' </summary>
    Default Public ReadOnly Property SubjectPrint(ByVal intSubject As Integer) As Boolean
        Get
            Dim blnRet As Boolean = False

            ' The code is compared in string form because each Case is a ToID result, which under
            ' Option Strict must already be a String for this Select to compile.
            Select Case intSubject.ToString
                '国語
                Case InputCharTypeExtend.ToID(clsCst.教科コード.国語)
                    If chkSubject1.Checked Then blnRet = True
                    '社会
                Case InputCharTypeExtend.ToID(clsCst.教科コード.社会)
                    If chkSubject2.Checked Then blnRet = True
                    '算数
                Case InputCharTypeExtend.ToID(clsCst.教科コード.算数)
                    If chkSubject3.Checked Then blnRet = True
                    '理科
                Case InputCharTypeExtend.ToID(clsCst.教科コード.理科)
                    If chkSubject4.Checked Then blnRet = True
                    '生活
                Case InputCharTypeExtend.ToID(clsCst.教科コード.生活)
                    If chkSubject5.Checked Then blnRet = True
                    '音楽
                Case InputCharTypeExtend.ToID(clsCst.教科コード.音楽)
                    If chkSubject6.Checked Then blnRet = True
                    '図工
                Case InputCharTypeExtend.ToID(clsCst.教科コード.図工)
                    If chkSubject7.Checked Then blnRet = True
                    '家庭
                Case InputCharTypeExtend.ToID(clsCst.教科コード.家庭)
                    If chkSubject8.Checked Then blnRet = True
                    '体育
                Case InputCharTypeExtend.ToID(clsCst.教科コード.体育)
                    If chkSubject9.Checked Then blnRet = True
            End Select

            Return blnRet

        End Get
    End Property

    ''' <summary>
    ''' Accepts term numbers 1, 2, 3 and 9 only; any other number returns False.
    ''' </summary>
    Public ReadOnly Property GakiPrint(ByVal intGaki As Integer) As Boolean
        Get
            Dim blnRet As Boolean = False

            Select Case intGaki
                Case 1
                    If chkGakki1.Checked Then blnRet = True

                Case 2
                    If chkGakki2.Checked Then blnRet = True

                Case 3
                    If chkGakki3.Checked Then
                        ' Term 3 counts only under Gakisei 0, because the other layouts hide
                        ' chkGakki3; a saved S16 of "1" can re-check the hidden box, and this test
                        ' keeps that from printing a third term.
                        If G_TC.D_TC_INFO.Gakisei = 0 Then blnRet = True
                    End If

                Case 9
                    If chkGakki9.Checked Then blnRet = True

            End Select

            Return blnRet

        End Get
    End Property

#End Region

#Region "OKボタン押下"
    ''' <summary>
    ''' OKボタン押下
    ''' </summary>
    ''' <remarks></remarks>
    Protected Overrides Function OnOkButton() As Boolean

        '教科のチェック
        If Not chkSubject1.Checked AndAlso _
            Not chkSubject2.Checked AndAlso _
            Not chkSubject3.Checked AndAlso _
            Not chkSubject4.Checked AndAlso _
            Not chkSubject5.Checked AndAlso _
            Not chkSubject6.Checked AndAlso _
            Not chkSubject7.Checked AndAlso _
            Not chkSubject8.Checked AndAlso _
            Not chkSubject9.Checked Then
            ' Returning False without calling the base keeps the dialog from completing; focus
            ' moves to the first subject box.
            ShowMessage(Me, メッセージID.未選択エラー, "教科")
            chkSubject1.Focus()
            Return False
        End If

        '学期のチェック
        If Not chkGakki1.Checked AndAlso _
            Not chkGakki2.Checked AndAlso _
            Not GakiPrint(3) AndAlso _
            Not chkGakki9.Checked Then
            ' The term test uses GakiPrint(3) rather than chkGakki3.Checked, so a hidden but
            ' checked third term does not satisfy it.
            ShowMessage(Me, メッセージID.未選択エラー, "印刷項目")
            chkGakki1.Focus()
            Return False
        End If

        ' Both checks passed, so the base class's own OK handling decides the final result.
        Return MyBase.OnOkButton()

    End Function
#End Region

#Region "シート名"

    ''' <summary>
    ''' Setting e.Cancel keeps focus in the sheet-name box until it holds at least one character.
    ''' </summary>
    Private Sub txtSheetName_Validating(ByVal sender As Object, ByVal e As CancelEventArgs) Handles txtSheetName.Validating

        If txtSheetName.Text.Length = 0 Then
            ShowMessage(Me, メッセージID.未入力エラー, "シート名")
            e.Cancel = True
        End If

    End Sub
#End Region

#Region "初期処理処理"
    ''' <summary>
    ''' 初期処理処理
    ''' </summary>
    ''' <remarks></remarks>
    Protected Overrides Sub ModuleInitialize()

        Dim ptn As TC_PRINT_DEFAULT

        'シート名初期化
        txtSheetName.Text = DEFAULT_SHEET_NAME

        '教科の初期化
        If G_TeacherKbn.ToString = InputCharTypeExtend.ToID(clsCst.先生区分.学年主任) Then
            ' A grade head (学年主任) starts with all nine subjects checked; Enabled is not touched,
            ' so the boxes keep their designed state.
            chkSubject1.Checked = True
            chkSubject2.Checked = True
            chkSubject3.Checked = True
            chkSubject4.Checked = True
            chkSubject5.Checked = True
            chkSubject6.Checked = True
            chkSubject7.Checked = True
            chkSubject8.Checked = True
            chkSubject9.Checked = True
        Else
            chkSubject1.Checked = False
            chkSubject2.Checked = False
            chkSubject3.Checked = False
            chkSubject4.Checked = False
            chkSubject5.Checked = False
            chkSubject6.Checked = False
            chkSubject7.Checked = False
            chkSubject8.Checked = False
            chkSubject9.Checked = False
            ' Non-head teachers start with every subject cleared and disabled. Only subjects the
            ' teacher takes are enabled again.
            chkSubject1.Enabled = False
            chkSubject2.Enabled = False
            chkSubject3.Enabled = False
            chkSubject4.Enabled = False
            chkSubject5.Enabled = False
            chkSubject6.Enabled = False
            chkSubject7.Enabled = False
            chkSubject8.Enabled = False
            chkSubject9.Enabled = False

            ' G_ClassKbn is converted to a Double and compared with 2: kind 2 takes the
            ' single-subject path from the teacher's class record, every other kind collects
            ' subjects from the school subject list. A non-numeric value makes CDbl throw.
            If CDbl(G_ClassKbn.ToString) <> 2 Then
                Dim LIST As List(Of ComTeacher.TC_SENKA)

                ' 先生がこの学年で受け持つ教科（画面の CheckSubject と同じ CheckSenkaSubject。担当教科の登録が無い担任はすべて）
                LIST = G_SY.L_SY_SUBJECT.LIST.Where(Function(s) G_TC.CheckSenkaSubject(s.SubjectCd)).Select(Function(s) New ComTeacher.TC_SENKA With {.SubjectCd = s.SubjectCd}).ToList
                ' Each TC_SENKA here carries only SubjectCd, taken from subjects passing
                ' CheckSenkaSubject; each one checks and enables its box, a duplicate code just
                ' repeats the same assignment, and a code with no box is ignored.
                For Each DT As ComTeacher.TC_SENKA In LIST
                    Dim intKyouka As Integer

                    intKyouka = DT.SubjectCd
                    Select Case intKyouka.ToString
                        Case InputCharTypeExtend.ToID(clsCst.教科コード.国語)
                            chkSubject1.Checked = True
                            chkSubject1.Enabled = True
                        Case InputCharTypeExtend.ToID(clsCst.教科コード.社会)
                            chkSubject2.Checked = True
                            chkSubject2.Enabled = True
                        Case InputCharTypeExtend.ToID(clsCst.教科コード.算数)
                            chkSubject3.Checked = True
                            chkSubject3.Enabled = True
                        Case InputCharTypeExtend.ToID(clsCst.教科コード.理科)
                            chkSubject4.Checked = True
                            chkSubject4.Enabled = True
                        Case InputCharTypeExtend.ToID(clsCst.教科コード.生活)
                            chkSubject5.Checked = True
                            chkSubject5.Enabled = True
                        Case InputCharTypeExtend.ToID(clsCst.教科コード.音楽)
                            chkSubject6.Checked = True
                            chkSubject6.Enabled = True
                        Case InputCharTypeExtend.ToID(clsCst.教科コード.図工)
                            chkSubject7.Checked = True
                            chkSubject7.Enabled = True
                        Case InputCharTypeExtend.ToID(clsCst.教科コード.家庭)
                            chkSubject8.Checked = True
                            chkSubject8.Enabled = True
                        Case InputCharTypeExtend.ToID(clsCst.教科コード.体育)
                            chkSubject9.Checked = True
                            chkSubject9.Enabled = True
                    End Select
                Next
            Else
                Dim tcDate As TC_CLASS
                ' The record is looked up by teacher and class id, and its single SubjectCd
                ' decides the one box that becomes checked and enabled; all others stay disabled.
                tcDate = G_TC.L_TC_CLASS.FindData(G_TeacherId, G_ClassId)
                Dim intKyouka As Integer = tcDate.SubjectCd
                Select Case intKyouka.ToString
                    Case InputCharTypeExtend.ToID(clsCst.教科コード.国語)
                        chkSubject1.Checked = True
                        chkSubject1.Enabled = True
                    Case InputCharTypeExtend.ToID(clsCst.教科コード.社会)
                        chkSubject2.Checked = True
                        chkSubject2.Enabled = True
                    Case InputCharTypeExtend.ToID(clsCst.教科コード.算数)
                        chkSubject3.Checked = True
                        chkSubject3.Enabled = True
                    Case InputCharTypeExtend.ToID(clsCst.教科コード.理科)
                        chkSubject4.Checked = True
                        chkSubject4.Enabled = True
                    Case InputCharTypeExtend.ToID(clsCst.教科コード.生活)
                        chkSubject5.Checked = True
                        chkSubject5.Enabled = True
                    Case InputCharTypeExtend.ToID(clsCst.教科コード.音楽)
                        chkSubject6.Checked = True
                        chkSubject6.Enabled = True
                    Case InputCharTypeExtend.ToID(clsCst.教科コード.図工)
                        chkSubject7.Checked = True
                        chkSubject7.Enabled = True
                    Case InputCharTypeExtend.ToID(clsCst.教科コード.家庭)
                        chkSubject8.Checked = True
                        chkSubject8.Enabled = True
                    Case InputCharTypeExtend.ToID(clsCst.教科コード.体育)
                        chkSubject9.Checked = True
                        chkSubject9.Enabled = True
                End Select
            End If
        End If

        '学期の初期化
        chkGakki1.Checked = True
        chkGakki2.Checked = True
        chkGakki3.Checked = True
        chkGakki9.Checked = True
        ' All four terms start checked. Gakisei 0 shows three terms, 1 relabels the first two as
        ' first and second half, 2 keeps two terms; under 1 and 2 the third box is unchecked and
        ' hidden. Any other value leaves the designed labels and a visible, checked third term.
        Select Case G_TC.D_TC_INFO.Gakisei
            Case 0
                chkGakki1.Text = "１学期"
                chkGakki2.Text = "２学期"
                chkGakki3.Text = "３学期"
            Case 1
                chkGakki1.Text = "前　期"
                chkGakki2.Text = "後　期"
                chkGakki3.Checked = False
                chkGakki3.Visible = False
            Case 2
                chkGakki1.Text = "１学期"
                chkGakki2.Text = "２学期"
                chkGakki3.Checked = False
                chkGakki3.Visible = False
        End Select

        ' The saved pattern uses S01 for sheet name, S02–S10 for the nine subjects in box order,
        ' S11 for the display choice, S12/S13 for the From/To values and S14–S17 for terms 1, 2, 3
        ' and 9.
        ptn = G_TC.L_TC_PRINT_DEFAULT.FindData(Me.Name)

        ' An empty saved name keeps DEFAULT_SHEET_NAME.
        If String.IsNullOrEmpty(ptn.S01) = False Then
            txtSheetName.Text = ptn.S01
        End If
        ' Saved subject flags apply only to enabled boxes, so a saved "1" cannot check a subject
        ' this teacher does not hold; any value other than "1" or "0", such as an empty slot,
        ' keeps the default set above.
        If chkSubject1.Enabled Then
            '国語
            Select Case ptn.S02
                Case "1" : chkSubject1.Checked = True
                Case "0" : chkSubject1.Checked = False
            End Select
        End If
        If chkSubject2.Enabled Then
            '社会
            Select Case ptn.S03
                Case "1" : chkSubject2.Checked = True
                Case "0" : chkSubject2.Checked = False
            End Select
        End If
        If chkSubject3.Enabled Then
            '算数
            Select Case ptn.S04
                Case "1" : chkSubject3.Checked = True
                Case "0" : chkSubject3.Checked = False
            End Select
        End If
        If chkSubject4.Enabled Then
            '理科
            Select Case ptn.S05
                Case "1" : chkSubject4.Checked = True
                Case "0" : chkSubject4.Checked = False
            End Select
        End If
        If chkSubject5.Enabled Then
            '生活
            Select Case ptn.S06
                Case "1" : chkSubject5.Checked = True
                Case "0" : chkSubject5.Checked = False
            End Select
        End If
        If chkSubject6.Enabled Then
            '音楽
            Select Case ptn.S07
                Case "1" : chkSubject6.Checked = True
                Case "0" : chkSubject6.Checked = False
            End Select
        End If
        If chkSubject7.Enabled Then
            '図工
            Select Case ptn.S08
                Case "1" : chkSubject7.Checked = True
                Case "0" : chkSubject7.Checked = False
            End Select
        End If
        If chkSubject8.Enabled Then
            '家庭
            Select Case ptn.S09
                Case "1" : chkSubject8.Checked = True
                Case "0" : chkSubject8.Checked = False
            End Select
        End If
        If chkSubject9.Enabled Then
            '体育
            Select Case ptn.S10
                Case "1" : chkSubject9.Checked = True
                Case "0" : chkSubject9.Checked = False
            End Select
        End If

        ' Only "1" or "2" selects a radio button; anything else leaves the designed choice.
        Select Case ptn.S11
            Case "1" : rdbDisp1.Checked = True
            Case "2" : rdbDisp2.Checked = True
        End Select


        ' Each bound is restored only when the saved string is non-empty, otherwise the control
        ' keeps its current value.
        If String.IsNullOrEmpty(ptn.S12) = False Then
            txtSyusekiF.Value = ptn.S12
        End If
        If String.IsNullOrEmpty(ptn.S13) = False Then
            txtSyusekiT.Value = ptn.S13
        End If

        '学期(1)
        Select Case ptn.S14
            ' The term flags are applied whatever the box's visibility, so S16 may re-check a
            ' hidden chkGakki3; GakiPrint(3) still ignores it unless Gakisei is 0.
            Case "1" : chkGakki1.Checked = True
            Case "0" : chkGakki1.Checked = False
        End Select

        '学期(2)
        Select Case ptn.S15
            Case "1" : chkGakki2.Checked = True
            Case "0" : chkGakki2.Checked = False
        End Select

        '学期(3)
        Select Case ptn.S16
            Case "1" : chkGakki3.Checked = True
            Case "0" : chkGakki3.Checked = False
        End Select

        '学期(9)
        Select Case ptn.S17
            Case "1" : chkGakki9.Checked = True
            Case "0" : chkGakki9.Checked = False
        End Select

        ' Outside print mode the term panel is retitled "出力項目の指定" (output item selection).
        If Me.PrintMode = False Then
            Me.pnlGaki.Title = "出力項目の指定"
        End If

    End Sub
#End Region

#Region "パターンセッティング"
    ''' <summary>
    ''' パターンデータのセット
    ''' </summary>
    ''' <remarks></remarks>
    Protected Overrides Function SetTC_PRINT_DEFAULT() As TC_PRINT_DEFAULT

        Dim ptn As TC_PRINT_DEFAULT

        ' Starting from the record already found for this form keeps any field not set below;
        ' TeacherId and Title are overwritten so the pattern belongs to the current teacher and is
        ' found again by form name.
        ptn = G_TC.L_TC_PRINT_DEFAULT.FindData(Me.Name)
        ptn.TeacherId = G_TeacherId
        ptn.Title = Me.Name

        ptn.S01 = txtSheetName.Text
        ' Subject flags are written from Checked alone, so a disabled, unchecked subject is saved
        ' as "0" and ModuleInitialize later skips it anyway because the box is disabled.
        If chkSubject1.Checked Then
            '国語
            ptn.S02 = "1"
        Else
            ptn.S02 = "0"
        End If
        If chkSubject2.Checked Then
            '社会
            ptn.S03 = "1"
        Else
            ptn.S03 = "0"
        End If
        If chkSubject3.Checked Then
            '算数
            ptn.S04 = "1"
        Else
            ptn.S04 = "0"
        End If
        If chkSubject4.Checked Then
            '理科
            ptn.S05 = "1"
        Else
            ptn.S05 = "0"
        End If
        If chkSubject5.Checked Then
            '生活
            ptn.S06 = "1"
        Else
            ptn.S06 = "0"
        End If
        If chkSubject6.Checked Then
            '音楽
            ptn.S07 = "1"
        Else
            ptn.S07 = "0"
        End If
        If chkSubject7.Checked Then
            '図工
            ptn.S08 = "1"
        Else
            ptn.S08 = "0"
        End If
        If chkSubject8.Checked Then
            '家庭
            ptn.S09 = "1"
        Else
            ptn.S09 = "0"
        End If
        If chkSubject9.Checked Then
            '体育
            ptn.S10 = "1"
        Else
            ptn.S10 = "0"
        End If

        ' Select Case on True runs the first Case whose Checked equals True; if neither radio
        ' button is checked, S11 keeps the value it had in the loaded record.
        Dim blnEtcFlg As Boolean = True
        Select Case blnEtcFlg
            Case rdbDisp1.Checked
                ptn.S11 = "1"
            Case rdbDisp2.Checked
                ptn.S11 = "2"
        End Select

        ' Both bounds are stored as the string form of the control values, which ModuleInitialize
        ' assigns back when non-empty.
        ptn.S12 = CStr(txtSyusekiF.Value)
        ptn.S13 = CStr(txtSyusekiT.Value)

        ' Terms are written from the boxes themselves, not through GakiPrint, so a hidden third
        ' term is saved as whatever its box holds, for example "0" after ModuleInitialize cleared
        ' it under Gakisei 1.
        If chkGakki1.Checked Then
            '学期(1)
            ptn.S14 = "1"
        Else
            ptn.S14 = "0"
        End If
        If chkGakki2.Checked Then
            '学期(2)
            ptn.S15 = "1"
        Else
            ptn.S15 = "0"
        End If
        If chkGakki3.Checked Then
            '学期(3)
            ptn.S16 = "1"
        Else
            ptn.S16 = "0"
        End If
        If chkGakki9.Checked Then
            '学期(9)
            ptn.S17 = "1"
        Else
            ptn.S17 = "0"
        End If

        ' Only the filled record is returned; nothing is stored here, so persisting it is left to
        ' whatever calls this override.
        Return ptn

    End Function

#End Region

End Class
