' Collects the settings for a per-subject sheet print or output. Initialization labels the five
' subject checkboxes from the subject master and chooses which are checked and editable from the
' teacher's role. It then overlays the values saved for this form in TC_PRINT_DEFAULT.
' SetTC_PRINT_DEFAULT writes the same values back to slots S01–S11, so the slot mapping there and
' in ModuleInitialize must stay in step. OK is accepted only after both checkbox groups pass
' validation, and callers read the choices through the read-only properties and the default
' indexer.
Option Strict Off
Option Explicit On

Imports System.Collections.Generic
Imports ComDB
Imports ComShare
Imports ComShare.CS
Imports ComTeacher

Public Class F_SINDANWHERE
    Inherits ComControl.ComHimaSubFormP

    ''' <summary>
    ''' Set first in ModuleInitialize, then replaced by a saved non-empty S01.
    ''' </summary>
    Private Const DEFAULT_SHEET_NAME As String = "学習到達度シート"

    ''' <summary>
    ''' 目標ON?OFF
    ''' </summary>
    Public Property MokuhyoShow As Boolean = False

#Region "プロパティ"

    Public ReadOnly Property ReportName() As String
        Get
            Return txtSheetName.Text
        End Get
    End Property

    ''' <summary>
    ''' Compares the code's string form with each subject ID and returns that checkbox's state. A
    ''' code that matches no subject falls through every Case and returns False.
    ''' </summary>
    Default Public ReadOnly Property SubjectPrint(ByVal intSubject As Integer) As Boolean
        Get
            SubjectPrint = False

            Select Case intSubject.ToString()
                Case InputCharTypeExtend.ToID(CS.教科コード.国語)
                    If chkSubject1.Checked Then SubjectPrint = True
                Case InputCharTypeExtend.ToID(CS.教科コード.社会)
                    If chkSubject2.Checked Then SubjectPrint = True
                Case InputCharTypeExtend.ToID(CS.教科コード.算数)
                    If chkSubject3.Checked Then SubjectPrint = True
                Case InputCharTypeExtend.ToID(CS.教科コード.理科)
                    If chkSubject4.Checked Then SubjectPrint = True
                Case InputCharTypeExtend.ToID(CS.教科コード.英語)
                    If chkSubject5.Checked Then SubjectPrint = True
            End Select

        End Get
    End Property

    Public ReadOnly Property SotenPrint() As Boolean
        Get
            ' The label of chkKoumoku1 depends on MokuhyoShow, but this value is only its checked
            ' state.
            SotenPrint = chkKoumoku1.Checked
        End Get
    End Property


    Public ReadOnly Property KantenPrint() As Boolean
        Get
            KantenPrint = chkKoumoku2.Checked
        End Get
    End Property
#End Region

#Region "画面初期処理"

    ''' <summary>
    ''' Blocks OK unless at least one of chkSubject1 to chkSubject5 and at least one print item are
    ''' checked. Focus moves to the first box of the group that failed.
    ''' </summary>
    Protected Overrides Function OnOkButton() As Boolean
        Dim bytShow As Byte

        bytShow = 0
        If chkSubject1.Checked Then bytShow = 1
        If chkSubject2.Checked Then bytShow = 1
        If chkSubject3.Checked Then bytShow = 1
        If chkSubject4.Checked Then bytShow = 1
        ' English counts only while visible. A checkbox hidden for years below 5 cannot satisfy
        ' the subject check even if it is checked.
        If chkSubject5.Checked AndAlso chkSubject5.Visible Then bytShow = 1

        If bytShow = 0 Then
            ComShare.MS.clsMsg.ShowMessage(Me, MS.clsMsg.メッセージID.ID4_の指定が不正です, "教科")
            chkSubject1.Focus()
            Return False
        End If


        ' The same flag is reset and reused for the print-item group.
        bytShow = 0
        If chkKoumoku1.Checked Then bytShow = 1
        If chkKoumoku2.Checked Then bytShow = 1

        If bytShow = 0 Then
            ComShare.MS.clsMsg.ShowMessage(Me, MS.clsMsg.メッセージID.ID4_の指定が不正です, "印刷項目")
            chkKoumoku1.Focus()
            Return False
        End If

        ' Base OK handling runs only after both groups pass.
        Return MyBase.OnOkButton
    End Function

    Private Sub txtSheetName_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtSheetName.Validating

        ' Only an empty string is rejected, so a name of spaces passes. Cancelling keeps focus in
        ' the box.
        If txtSheetName.Text.Length = 0 Then
            ComShare.MS.clsMsg.ShowMessage(Me, MS.clsMsg.メッセージID.ID30_は必須です_データを入力してください_, "シート名")
            e.Cancel = True
        End If
    End Sub

    Protected Overrides Sub ModuleInitialize()

        'シート名。デフォルトは'学習到達度シート'
        txtSheetName.Text = DEFAULT_SHEET_NAME

        '教科
        chkSubject1.Text = DBGlobal.G_SY.L_SY_SUBJECT.FindData(InputCharTypeExtend.ToID(CS.教科コード.国語)).SubjectNm
        chkSubject2.Text = DBGlobal.G_SY.L_SY_SUBJECT.FindData(InputCharTypeExtend.ToID(CS.教科コード.社会)).SubjectNm
        chkSubject3.Text = DBGlobal.G_SY.L_SY_SUBJECT.FindData(InputCharTypeExtend.ToID(CS.教科コード.算数)).SubjectNm
        chkSubject4.Text = DBGlobal.G_SY.L_SY_SUBJECT.FindData(InputCharTypeExtend.ToID(CS.教科コード.理科)).SubjectNm
        chkSubject5.Text = DBGlobal.G_SY.L_SY_SUBJECT.FindData(InputCharTypeExtend.ToID(CS.教科コード.英語)).SubjectNm
        ' For example, G_Nen 4 hides English and G_Nen 5 shows it.
        If ComShare.GL.clsGlobal.G_Nen < 5 Then
            Me.chkSubject5.Visible = False
        End If

        Dim data As TC_PRINT_DEFAULT

        ' 教科
        '   先生：自分の受け持ち以外できないCD
        If GL.clsGlobal.G_TeacherKbn.ToString <> ComShare.CS.InputCharTypeExtend.ToID(CS.先生区分.学年) Then
            chkSubject1.Checked = True
            chkSubject2.Checked = True
            chkSubject3.Checked = True
            chkSubject4.Checked = True
            chkSubject5.Checked = True
        Else
            chkSubject1.Checked = False
            chkSubject2.Checked = False
            chkSubject3.Checked = False
            chkSubject4.Checked = False
            chkSubject5.Checked = False
            chkSubject1.Enabled = False
            chkSubject2.Enabled = False
            chkSubject3.Enabled = False
            chkSubject4.Enabled = False
            chkSubject5.Enabled = False

            If GL.clsGlobal.G_ClassKbn.ToString <> ComShare.CS.InputCharTypeExtend.ToID(CS.クラス区分.副担) Then
                ' For a class teacher other than 副担, each subject record in the list for the
                ' current year checks and enables its box. A repeated subject simply sets the same
                ' box again, and unknown codes are ignored.
                Dim l As List(Of TC_SENKA) = ComDB.DBGlobal.G_TC.L_TC_SENKA.FindList(GL.clsGlobal.G_Nen, -1)
                For Each senka As TC_SENKA In l
                    Select Case senka.SubjectCd.ToString
                        Case ComShare.CS.InputCharTypeExtend.ToID(CS.教科コード.国語)
                            chkSubject1.Checked = True
                            chkSubject1.Enabled = True
                        Case ComShare.CS.InputCharTypeExtend.ToID(CS.教科コード.社会)
                            chkSubject2.Checked = True
                            chkSubject2.Enabled = True
                        Case ComShare.CS.InputCharTypeExtend.ToID(CS.教科コード.算数)
                            chkSubject3.Checked = True
                            chkSubject3.Enabled = True
                        Case ComShare.CS.InputCharTypeExtend.ToID(CS.教科コード.理科)
                            chkSubject4.Checked = True
                            chkSubject4.Enabled = True
                        Case ComShare.CS.InputCharTypeExtend.ToID(CS.教科コード.英語)
                            chkSubject5.Checked = True
                            chkSubject5.Enabled = True
                    End Select
                Next
            Else
                ' For 副担, only the single subject in G_SubjectCd is enabled.
                Select Case GL.clsGlobal.G_SubjectCd.ToString
                    Case ComShare.CS.InputCharTypeExtend.ToID(CS.教科コード.国語)
                        chkSubject1.Checked = True
                        chkSubject1.Enabled = True
                    Case ComShare.CS.InputCharTypeExtend.ToID(CS.教科コード.社会)
                        chkSubject2.Checked = True
                        chkSubject2.Enabled = True
                    Case ComShare.CS.InputCharTypeExtend.ToID(CS.教科コード.算数)
                        chkSubject3.Checked = True
                        chkSubject3.Enabled = True
                    Case ComShare.CS.InputCharTypeExtend.ToID(CS.教科コード.理科)
                        chkSubject4.Checked = True
                        chkSubject4.Enabled = True
                    Case ComShare.CS.InputCharTypeExtend.ToID(CS.教科コード.英語)
                        chkSubject5.Checked = True
                        chkSubject5.Enabled = True
                End Select
            End If
        End If

        ' 項目
        chkKoumoku1.Checked = True

        ' Both print items start checked, so with no saved values the item check in OnOkButton
        ' passes.
        chkKoumoku2.Checked = True

        If MokuhyoShow = True Then
            chkKoumoku1.Text = "素点・到達率・目標"
        Else
            chkKoumoku1.Text = "素点・到達率"
        End If

        ' Saved values are looked up by the form's Name and applied after the role defaults, so
        ' they override them.
        data = DBGlobal.G_TC.L_TC_PRINT_DEFAULT.FindData(Name)


        '初期値設定
        If Not String.IsNullOrEmpty(data.S01) Then Me.txtSheetName.Text = data.S01
        ' Saved subject flags apply only to enabled boxes, so a saved "1" cannot re-check a
        ' subject the role disabled. Any value other than "1" or "0", such as an empty one, leaves
        ' the role-based state.
        If chkSubject1.Enabled Then
            Select Case data.S02
                Case "1" : chkSubject1.Checked = True
                Case "0" : chkSubject1.Checked = False
            End Select
        End If

        If chkSubject2.Enabled Then
            Select Case data.S03
                Case "1" : chkSubject2.Checked = True
                Case "0" : chkSubject2.Checked = False
            End Select
        End If

        If chkSubject3.Enabled Then
            Select Case data.S04
                Case "1" : chkSubject3.Checked = True
                Case "0" : chkSubject3.Checked = False
            End Select
        End If

        If chkSubject4.Enabled Then
            Select Case data.S05
                Case "1" : chkSubject4.Checked = True
                Case "0" : chkSubject4.Checked = False
            End Select
        End If

        If chkSubject5.Enabled Then
            Select Case data.S11
                Case "1" : chkSubject5.Checked = True
                Case "0" : chkSubject5.Checked = False
            End Select
        End If
        ' A value other than "1" or "2" leaves the radio buttons as they were.
        Select Case data.S06
            Case "1" : Me.rdbDisp1.Checked = True
            Case "2" : Me.rdbDisp2.Checked = True
        End Select
        ' An empty saved range keeps the control's existing value.
        If Not String.IsNullOrEmpty(data.S07) Then Me.txtSyusekiF.Value = data.S07
        If Not String.IsNullOrEmpty(data.S08) Then Me.txtSyusekiT.Value = data.S08
        Select Case data.S09
            Case "1" : chkKoumoku1.Checked = True
            Case "0" : chkKoumoku1.Checked = False
        End Select
        Select Case data.S10
            Case "1" : chkKoumoku2.Checked = True
            Case "0" : chkKoumoku2.Checked = False
        End Select

        ' When not printing, the title and panel captions are changed to the output wording.
        If PrintMode = False Then
            Me.TitleString = "出力の設定"
            pnlJido.Title = "出力範囲の指定"
            pnlKomoku.Title = "出力項目の指定"
        End If
    End Sub

    ''' <summary>
    ''' Builds the record that stores this dialog's current settings for the next ModuleInitialize.
    ''' </summary>
    Protected Overrides Function SetTC_PRINT_DEFAULT() As TC_PRINT_DEFAULT

        ' Starts from the stored record for this form, so fields not assigned below carry their
        ' previous values.
        Dim dataD = DBGlobal.G_TC.L_TC_PRINT_DEFAULT.FindData(Name)
        Dim data As TC_PRINT_DEFAULT = dataD

        data.TeacherId = GL.clsGlobal.G_TeacherId
        data.Title = Name

        ' Slot mapping: S01 is the sheet name, S02–S05 are subjects 1–4, S11 is subject 5, S06 is
        ' the display radio, S07 and S08 are the range, and S09 and S10 are the print items.
        data.S01 = txtSheetName.Text

        ' The state of disabled boxes is saved too. On reload it is ignored for boxes that are
        ' disabled then.
        If chkSubject1.Checked = True Then
            data.S02 = "1"
        Else
            data.S02 = "0"
        End If

        If chkSubject2.Checked = True Then
            data.S03 = "1"
        Else
            data.S03 = "0"
        End If

        If chkSubject3.Checked = True Then
            data.S04 = "1"
        Else
            data.S04 = "0"
        End If

        If chkSubject4.Checked = True Then
            data.S05 = "1"
        Else
            data.S05 = "0"
        End If

        If chkSubject5.Checked = True Then
            data.S11 = "1"
        Else
            data.S11 = "0"
        End If

        ' Select Case True takes the first checked radio. If neither is checked, S06 keeps its
        ' previous value.
        Select Case True
            Case rdbDisp1.Checked : data.S06 = "1"
            Case rdbDisp2.Checked : data.S06 = "2"
        End Select
        ' The range values are stored as-is, with no check on their order.
        data.S07 = txtSyusekiF.Value
        data.S08 = txtSyusekiT.Value
        If chkKoumoku1.Checked Then
            data.S09 = "1"
        Else
            data.S09 = "0"
        End If

        If chkKoumoku2.Checked Then
            data.S10 = "1"
        Else
            data.S10 = "0"
        End If

        Return data
    End Function


#End Region

    ''' <summary>
    ''' The handler body is empty, so it changes nothing about how the panel paints.
    ''' </summary>
    Private Sub pnlJido_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles pnlJido.Paint

    End Sub

End Class
