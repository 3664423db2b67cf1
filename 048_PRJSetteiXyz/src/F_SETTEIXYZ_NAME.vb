' Presents eight numbered class slots for the current teacher, year and subject, where each slot
' has a checkbox that enables it and a text box holding its class name, and saves the choices when
' OK is pressed. On load, each slot is filled from an existing TC_CLASS row or from a default
' name. On OK, the input is validated and each slot is then saved: slots with no class ID yet get
' a new CL under a temporary ID from the owning F_SETTEIXYZ form, and other slots update their
' entry in DIC_C_CL. Slot controls are found by the name "chkKumi" or "txtKumi" plus the slot
' number, so those designer names must stay as they are. F_SETTEIXYZ and DIC_C_CL are dereferenced
' during the save, so they must be set before OK is pressed.
Imports ComClass
Imports ComTeacher
Imports ComDB
Imports ComControl
Imports ComShare
Imports ComSys

Public Class F_SETTEIXYZ_NAME
    Inherits ComHimaSubFormA

#Region "プロパティ"
    Public Property F_SETTEIXYZ As F_SETTEIXYZ = Nothing
    Public Property C_TCN As ComTeacher.TCN = Nothing
    ''' <summary>
    ''' Keyed by class ID. New slots are added here during the save, and existing slots are looked
    ''' up by the ID that F_SETTEIXYZ.GetMiniClassId returns.
    ''' </summary>
    Public Property DIC_C_CL As Dictionary(Of String, ComClass.CL) = Nothing

    '正常終了かのフラグ
    Private _Result As Boolean = False
    ''' <summary>
    ''' Becomes True only at the very end of ProcExecute. It stays False if validation fails or an
    ''' exception escapes the save loop.
    ''' </summary>
    Public ReadOnly Property Result() As Boolean
        Get
            Return _Result
        End Get
    End Property
#End Region

#Region "イベントプロシージャ"
    ''' <summary>
    ''' True while ProcSearch fills the controls, so the CheckedChanged handler ignores changes made
    ''' during loading. ProcSearch calls ControlKumi itself for each slot instead.
    ''' </summary>
    Private _LoadFlg As Boolean = False

    Private Sub F_SETTEIXYZ_NAME_Load(sender As System.Object, e As System.EventArgs) Handles Me.Load
        Try
            _LoadFlg = True
            ProcSearch()
        Finally
            ' Cleared in Finally so the checkbox handler is not left disabled if ProcSearch
            ' throws.
            _LoadFlg = False
        End Try
    End Sub

    Private Sub chkKumi_CheckedChanged(sender As System.Object, e As System.EventArgs
                                       ) Handles chkKumi1.CheckedChanged, chkKumi2.CheckedChanged _
                                        , chkKumi3.CheckedChanged, chkKumi4.CheckedChanged, chkKumi5.CheckedChanged _
                                        , chkKumi6.CheckedChanged, chkKumi7.CheckedChanged, chkKumi8.CheckedChanged

        If _LoadFlg = True Then Exit Sub

        ' Maps the sender's name to its slot number so only that slot's text box is enabled or
        ' disabled.
        Select Case CType(sender, CheckBox).Name
            Case chkKumi1.Name
                ControlKumi(1)
            Case chkKumi2.Name
                ControlKumi(2)
            Case chkKumi3.Name
                ControlKumi(3)
            Case chkKumi4.Name
                ControlKumi(4)
            Case chkKumi5.Name
                ControlKumi(5)
            Case chkKumi6.Name
                ControlKumi(6)
            Case chkKumi7.Name
                ControlKumi(7)
            Case chkKumi8.Name
                ControlKumi(8)

        End Select
    End Sub
#End Region

#Region "OK押下"
    ''' <summary>
    ''' OK押下のオーバーライド
    ''' </summary>
    Protected Overrides Function OnOkButton() As Boolean
        ' Validation and the save both run here, and their outcome is what the OK handling of the
        ' base form receives.
        Return ProcExecute()
    End Function
#End Region

#Region "入力チェック"
    ''' <summary>
    ''' クラス区分のチェック
    ''' </summary>
    Private Function checkKumi(ByVal txtObj As ComControl.ComEdit) As Boolean

        ' The checks run in this order: required, environment-dependent characters, then leading
        ' or trailing blanks. The first failure shows its message and returns False.
        If String.IsNullOrEmpty(txtObj.Text) Then
            'メッセージ出力
            MS.clsMsg.ShowMessage(Me, MS.clsMsg.メッセージID.必須入力, "クラス名")
            Return False
        End If

        If Not ComShare.clsUtil.CheckNotString(txtObj.Text) Then
            MS.clsMsg.ShowMessage(Me, MS.clsMsg.メッセージID.機種依存文字使用不可)
            Return False
        End If
        If Not ComShare.clsUtil.CheckFirstLastSingle(txtObj.Text) Then
            MS.clsMsg.ShowMessage(Me, MS.clsMsg.メッセージID.先頭文字単語空白, "クラス名の最初と最後の文字に")
            Return False
        End If

        Return True
    End Function

    ''' <summary>
    ''' 入力チェック（例外）
    ''' </summary>
    Private Function checkInputExecute() As Boolean
        ' All eight text boxes are checked in slot order, including those in unchecked (disabled)
        ' slots. The first box that fails receives focus.
        If Not checkKumi(txtKumi1) Then
            txtKumi1.Focus()
            Return False
        End If
        If Not checkKumi(txtKumi2) Then
            txtKumi2.Focus()
            Return False
        End If
        If Not checkKumi(txtKumi3) Then
            txtKumi3.Focus()
            Return False
        End If
        If Not checkKumi(txtKumi4) Then
            txtKumi4.Focus()
            Return False
        End If
        If Not checkKumi(txtKumi5) Then
            txtKumi5.Focus()
            Return False
        End If
        If Not checkKumi(txtKumi6) Then
            txtKumi6.Focus()
            Return False
        End If
        If Not checkKumi(txtKumi7) Then
            txtKumi7.Focus()
            Return False
        End If
        If Not checkKumi(txtKumi8) Then
            txtKumi8.Focus()
            Return False
        End If

        Dim chkKumi As ComControl.ComCheckBox
        Dim chkKumiSub As ComControl.ComCheckBox
        Dim txtKumi As ComControl.ComEdit
        Dim txtKumiSub As ComControl.ComEdit

        ' Compares every pair ii < jj, which is 28 pairs in total. Names only clash when both
        ' slots are checked, so unchecked slots may repeat a name. For example, if slots 2 and 5
        ' are both checked and both read the same text, the message is shown and box 5 gets focus.
        For ii As Integer = 1 To 7
            For jj As Integer = ii + 1 To 8

                ' Find(...)(0) raises an index error if a control with that name does not exist.
                chkKumi = CType(Me.Controls.Find("chkKumi" & ii, True)(0), ComControl.ComCheckBox)
                chkKumiSub = CType(Me.Controls.Find("chkKumi" & jj, True)(0), ComControl.ComCheckBox)
                txtKumi = CType(Me.Controls.Find("txtKumi" & ii, True)(0), ComControl.ComEdit)
                txtKumiSub = CType(Me.Controls.Find("txtKumi" & jj, True)(0), ComControl.ComEdit)

                If chkKumi.Checked AndAlso chkKumiSub.Checked Then
                    If txtKumi.Text = txtKumiSub.Text Then
                        MS.clsMsg.ShowMessage(Me, MS.clsMsg.メッセージID.項目間重複エラー, "クラス名")
                        txtKumiSub.Focus()
                        Return False
                    End If
                End If

            Next jj
        Next ii

        'クラス数0件
        If Not chkKumi1.Checked AndAlso Not chkKumi2.Checked AndAlso Not chkKumi3.Checked AndAlso _
           Not chkKumi4.Checked AndAlso Not chkKumi5.Checked AndAlso Not chkKumi6.Checked AndAlso _
           Not chkKumi7.Checked AndAlso Not chkKumi8.Checked Then

            ' At least one slot must be enabled before anything is saved.
            MS.clsMsg.ShowMessage(Me, MS.clsMsg.メッセージID.クラス数チェック_0件)
            chkKumi1.Focus()
            Return False
        End If

        Return True
    End Function
#End Region

#Region "内部処理"
    ''' <summary>
    ''' 初期検索処理
    ''' </summary>
    Private Sub ProcSearch()

        Dim RenNo As Integer
        Dim chkKumi As ComControl.ComCheckBox
        Dim txtKumi As ComControl.ComEdit

        For RenNo = 1 To 8

            chkKumi = CType(Me.Controls.Find("chkKumi" & RenNo.ToString(), True)(0), ComControl.ComCheckBox)
            txtKumi = CType(Me.Controls.Find("txtKumi" & RenNo.ToString(), True)(0), ComControl.ComEdit)

            Dim Find As Boolean = False
            '初期名称
            Dim sybase As SY_CLASS_SENKA = DBGlobal.G_SY.L_SY_CLASS_SENKA.FindData(CS.clsCst.クラス区分.小学校, RenNo)
            ' Looks through the TC_CLASS rows for the teacher kind, elementary class kind and
            ' year. A row matches only if both its slot number and its subject equal the current
            ' ones, and the first match wins. A row with DelFlg = 1 shows as unchecked but still
            ' supplies its name.
            For Each data As TC_CLASS In DBGlobal.G_TC.L_TC_CLASS.FindList(GL.clsGlobal.G_TeacherKbn, CS.InputCharTypeExtend.ToID(CS.clsCst.クラス区分.小学校), GL.clsGlobal.G_Nen)
                If RenNo = data.ClassNo AndAlso GL.clsGlobal.G_SubjectCd = data.SubjectCd Then
                    chkKumi.Checked = Not (data.DelFlg = 1)
                    txtKumi.Text = data.Kumi
                    Find = True
                    Exit For
                End If
            Next

            ' With no matching row, the slot starts unchecked and shows the default name stored
            ' for that slot number.
            If Find = False Then
                chkKumi.Checked = False
                txtKumi.Text = sybase.ClassNm
            End If

            ' Brings the text box's Enabled state in line with the checkbox just set.
            Call ControlKumi(RenNo)
        Next
        'フォーカスは1にしておく
        chkKumi1.Focus()
    End Sub

    ''' <summary>
    ''' 実行処理
    ''' </summary>
    Private Function ProcExecute() As Boolean

        '入力チェック
        If checkInputExecute() = False Then
            Return False
        End If

        Dim chkKumi As ComControl.ComCheckBox
        Dim txtKumi As ComControl.ComEdit

        Try
            ' The connection is opened once for all eight slots. The Finally block disconnects
            ' even if a slot fails partway, and any slots saved before the failure stay saved.
            DBGlobal.G_DB.Connect()

            For RenNo As Integer = 1 To 8

                chkKumi = CType(Me.Controls.Find("chkKumi" & RenNo.ToString(), True)(0), ComControl.ComCheckBox)
                txtKumi = CType(Me.Controls.Find("txtKumi" & RenNo.ToString(), True)(0), ComControl.ComEdit)

                Dim _ClassId As String = Me.F_SETTEIXYZ.GetMiniClassId(RenNo)

                ' An empty ID means the slot has no class yet, so the class, its info record and
                ' its TC_CLASS row are created here.
                If String.IsNullOrEmpty(_ClassId) Then
                    '作成対象

                    _ClassId = Me.F_SETTEIXYZ.TMP_ID & Me.F_SETTEIXYZ._TmpClassId.ToString.PadLeft(5, "0"c)
                    ' The new ID is TMP_ID followed by the counter padded to five digits, so
                    ' counter 7 gives TMP_ID & "00007". Incrementing the counter on the owning
                    ' form gives the next new slot a different ID.
                    Me.F_SETTEIXYZ._TmpClassId += 1

                    '児童（テンプレートを作成）
                    Dim cl As New ComClass.CL(DBGlobal.G_DB, DBGlobal.G_SY, DBGlobal.G_TC, GL.clsGlobal.G_TeacherId)

                    '紐付を作ってから・・・・
                    If Not String.IsNullOrEmpty(_ClassId) Then
                        ' The info record is fetched under the new ID and then filled in field by
                        ' field below, so this lookup must return an object.
                        cl.D_CL_INFO = cl.L_CL_INFO.FindData(_ClassId)
                    End If
                    ' The child list is bound to the new class ID.
                    cl.L_JD_BASE = New ComClass.LIST_JD_BASE(DBGlobal.G_DB, DBGlobal.G_TC, _ClassId)

                    '保存ロジック
                    With cl.D_CL_INFO
                        .TeacherId = GL.clsGlobal.G_TeacherId
                        .ClassKbn = CS.InputCharTypeExtend.ToID(CS.clsCst.クラス区分.小学校)
                        .Nen = GL.clsGlobal.G_Nen
                        .Kumi = txtKumi.Text
                        .ClassNo = RenNo
                        .SubjectCd = GL.clsGlobal.G_SubjectCd
                        ' A checked slot is stored with DelFlg 0 and an unchecked one with DelFlg
                        ' 1, so unchecked slots are kept as logically deleted rather than skipped.
                        If chkKumi.Checked Then
                            .DelFlg = 0
                        Else
                            .DelFlg = 1
                        End If
                    End With
                    cl.L_CL_INFO.SetData(cl.D_CL_INFO)

                    ' Dictionary.Add throws if the key already exists, which is why each new ID
                    ' takes a fresh counter value.
                    Me.DIC_C_CL.Add(_ClassId, cl)

                    ' The teacher's class row is fetched under the same new ID and filled with the
                    ' teacher's name and kind from D_TC_INFO. The code below requires this lookup
                    ' to return an object.
                    Dim tcClass As TC_CLASS = DBGlobal.G_TC.L_TC_CLASS.FindData(GL.clsGlobal.G_TeacherId, _ClassId)
                    With tcClass
                        .TeacherId = GL.clsGlobal.G_TeacherId
                        .ClassId = _ClassId
                        .TeacherNm = DBGlobal.G_TC.D_TC_INFO.TeacherNm
                        .TeacherKbn = DBGlobal.G_TC.D_TC_INFO.TeacherKbn
                        .ClassKbn = CS.InputCharTypeExtend.ToID(CS.clsCst.クラス区分.小学校)
                        .Nen = GL.clsGlobal.G_Nen
                        .Kumi = txtKumi.Text
                        .ClassNo = RenNo
                        .SubjectCd = GL.clsGlobal.G_SubjectCd
                        If chkKumi.Checked Then
                            .DelFlg = 0
                        Else
                            .DelFlg = 1
                        End If
                    End With
                    DBGlobal.G_TC.L_TC_CLASS.SetData(tcClass)
                Else
                    ' For an existing class, only the name and DelFlg change; the other fields
                    ' keep their stored values. Item throws if the ID is missing from DIC_C_CL.
                    With Me.DIC_C_CL.Item(_ClassId).D_CL_INFO
                        .Kumi = txtKumi.Text
                        If chkKumi.Checked Then
                            .DelFlg = 0
                        Else
                            .DelFlg = 1
                        End If
                    End With
                    Me.DIC_C_CL.Item(_ClassId).L_CL_INFO.SetData(Me.DIC_C_CL.Item(_ClassId).D_CL_INFO)

                    '論理削除された場合
                    With Me.DIC_C_CL.Item(_ClassId).L_JD_BASE
                        ' Unchecking a slot sets DelFlg = 1 on every JD_BASE entry of that class.
                        ' Checking it leaves the entries' flags as they are.
                        For Each info As JD_BASE In .LIST

                            If Not chkKumi.Checked Then
                                info.DelFlg = 1
                            End If
                        Next
                    End With

                    ' Keeps the teacher's class row matching the class info record: same name and
                    ' same DelFlg.
                    Dim tcClass As TC_CLASS = DBGlobal.G_TC.L_TC_CLASS.FindData(GL.clsGlobal.G_TeacherId, _ClassId)
                    With tcClass
                        .Kumi = txtKumi.Text
                        If chkKumi.Checked Then
                            .DelFlg = 0
                        Else
                            .DelFlg = 1
                        End If
                    End With
                    DBGlobal.G_TC.L_TC_CLASS.SetData(tcClass)
                End If
            Next
        Finally
            DBGlobal.G_DB.DisConnect(True)
        End Try

        ' Reached only after all eight slots have been written and the connection closed.
        _Result = True

        Return True
    End Function

    ''' <summary>
    ''' Enables a slot's name box only while its checkbox is checked. This is called once per slot
    ''' on load and again each time a checkbox changes afterward.
    ''' </summary>
    Private Sub ControlKumi(ByVal ClassRenNo As Integer)
        Dim chkKumi = CType(Me.Controls.Find("chkKumi" & ClassRenNo.ToString(), True)(0), ComControl.ComCheckBox)
        Dim txtKumi = CType(Me.Controls.Find("txtKumi" & ClassRenNo.ToString(), True)(0), ComControl.ComEdit)
        txtKumi.Enabled = chkKumi.Checked
    End Sub

#End Region

End Class
