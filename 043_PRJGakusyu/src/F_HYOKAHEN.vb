' Edits a teacher's saved text for each top-level evaluation viewpoint of the current subject. It
' uses up to five slots, each an edit box, a caption label and a reload button that share one
' index. ModuleInitialize builds the three parallel lists that every handler indexes. ProcSearch
' enables and fills only the slots that have a viewpoint, while the reload buttons copy text held
' in L_FX_HYOKA into a slot. SaveHyokaKanten writes the enabled slots through C_TCN in one
' transaction, before a subject change and when the form closes.
Imports ComShare
Imports ComDB

Public Class F_HYOKAHEN
    ''' <summary>評価観点マスタクラスオブジェクト型変数</summary>
    Public L_FX_HYOKA As ComTangen.LIST_FX_HYOKA = Nothing

    ''' <summary>観点ボックス</summary>
    Private L_EditBox As List(Of ComControl.ComEdit) = Nothing
    ''' <summary>評価ラベル</summary>
    Private L_Label As List(Of Label) = Nothing


    ''' <summary>
    ''' Each button's Enabled flag, set by ProcSearch, also marks which slots btnAllRead reloads.
    ''' </summary>
    Private L_Button As List(Of Button) = Nothing

#Region "イベント"

    ''' <summary>
    ''' クラス インスタンスを作成
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub New()

        '// この呼び出しは、Windows フォーム デザイナで必要です。
        InitializeComponent()

        '// InitializeComponent() 呼び出しの後で初期化を追加します。

    End Sub
    ''' <summary>
    ''' 科目変更前処理(科目変更前に行う処理を記述)
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Protected Overrides Function OnPreSubjectChanged() As Boolean

        ' The text is saved while GL.G_SubjectCd still holds the old subject, so it is stored
        ' under that subject. The result is ignored and the change always goes ahead.
        Call SaveHyokaKanten()

        Return True
    End Function
    ''' <summary>
    ''' 観点エディット入力検証処理
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub txtKanten_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) _
                            Handles txtKanten4.Validating, txtKanten3.Validating, txtKanten2.Validating, txtKanten1.Validating, txtKanten0.Validating
        Dim edit As ComControl.ComEdit
        edit = DirectCast(sender, ComControl.ComEdit)
        'バイト数
        If (ComShare.clsUtil.LenB(edit.Text) > 80) Then
            ' The limit is 80 as measured by LenB, and the message is given 全角４０. Setting Cancel
            ' keeps focus in the box until the text fits.
            ComShare.MS.clsMsg.ShowMessage(Me, ComShare.MS.clsMsg.メッセージID.入力文字超過, "全角４０")
            e.Cancel = True
            Exit Sub
        End If
    End Sub


    ''' <summary>
    ''' 文例再読込ボタン押下時
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub btnRead_Click(ByVal sender As Object, ByVal e As System.EventArgs) _
                                Handles btnRead4.Click, btnRead3.Click, btnRead2.Click, btnRead1.Click, btnRead0.Click
        Dim btn As Button
        btn = DirectCast(sender, Button)
        Dim intKanten As Integer
        Dim clsFX_HYOKA As ComTangen.FX_HYOKA
        ' A click on btnRead2 gives suffix 2, so the row with code 12 is looked up and its
        ' KantenNm goes into L_EditBox(2). This works only while the suffixes are single digits
        ' matching list positions.
        intKanten = CInt(btn.Name.Substring(btn.Name.Length - 1, 1))    '// 観点
        clsFX_HYOKA = L_FX_HYOKA.FindData(ComShare.GL.clsGlobal.G_Nen, ComShare.GL.clsGlobal.G_SubjectCd, _
                                          intKanten + 10)
        L_EditBox(intKanten).Text = clsFX_HYOKA.KantenNm
        ' After this, undo cannot bring back the text that was replaced.
        L_EditBox(intKanten).ClearUndoRedo()
        L_EditBox(intKanten).Focus()
    End Sub

    ''' <summary>
    ''' 一括再読込ボタン押下時
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub btnAllRead_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnAllRead.Click
        Dim MasterInf As ComSys.SY_SUBJECT = DBGlobal.G_SY.L_SY_SUBJECT.FindData(GL.G_SubjectCd)
        ' Answering No leaves every box unchanged.
        If MS.clsMsg.ShowMessage(Me, MS.clsMsg.メッセージID.全て再読込, MasterInf.SubjectNm) = DialogResult.No Then
            L_EditBox.Item(0).Focus()
            Return
        End If

        Dim btn As Button
        Dim clsFX_HYOKA As ComTangen.FX_HYOKA
        Dim intKanten As Integer

        For Each btn In L_Button
            ' Only the buttons ProcSearch enabled are processed, so slots with no top viewpoint
            ' for this subject stay blank.
            If btn.Enabled Then
                intKanten = CInt(btn.Name.Substring(btn.Name.Length - 1, 1))    '// 観点
                clsFX_HYOKA = L_FX_HYOKA.FindData(GL.G_Nen, GL.G_SubjectCd, intKanten + 10)
                L_EditBox(intKanten).Text = clsFX_HYOKA.KantenNm
            End If
        Next btn

        L_EditBox.Item(0).Focus()
    End Sub

    ''' <summary>
    ''' 閉じる前処理(フォームを閉じる前に行う処理を記述)
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks>フォームを閉じない場合、Falseを返す</remarks>
    Protected Overrides Function OnCloseButton() As Boolean

        '観点を保存
        Dim bRet As Boolean = SaveHyokaKanten()

        Return bRet
    End Function

#End Region

#Region " メソッド "
    ''' <summary>
    ''' モジュール初期化処理
    ''' </summary>
    ''' <remarks></remarks>
    Protected Overrides Sub ModuleInitialize()
        ' The list order must follow the digit suffixes. The button digit and the save loop take the
        ' position in these lists as viewpoint code position + 10; ProcSearch fills slot KantenCd Mod 10.
        L_EditBox = New List(Of ComControl.ComEdit)
        L_EditBox.Add(txtKanten0)
        L_EditBox.Add(txtKanten1)
        L_EditBox.Add(txtKanten2)
        L_EditBox.Add(txtKanten3)
        L_EditBox.Add(txtKanten4)


        L_Label = New List(Of Label)
        L_Label.Add(lblKanten0)
        L_Label.Add(lblKanten1)
        L_Label.Add(lblKanten2)
        L_Label.Add(lblKanten3)
        L_Label.Add(lblKanten4)


        L_Button = New List(Of Button)
        L_Button.Add(btnRead0)
        L_Button.Add(btnRead1)
        L_Button.Add(btnRead2)
        L_Button.Add(btnRead3)
        L_Button.Add(btnRead4)

    End Sub
    ''' <summary>
    ''' データ検索処理(サブクラスでオーバーライドされる事を想定)
    ''' </summary>
    ''' <remarks></remarks>
    Protected Overrides Sub ProcSearch(ByVal Reason As 画面表示理由, ByVal ParamArray params() As Object)
        Dim i As Integer

        ' All five slots are reset first, so nothing from the previous subject stays in a slot
        ' that this subject lacks.
        For i = 0 To L_EditBox.Count - 1
            L_EditBox(i).Text = ""
            L_EditBox(i).Enabled = False
            L_Label(i).Text = ""
            L_Button(i).Enabled = False
        Next

        Dim listM_SYKanten As List(Of ComSys.SY_KANTEN) = DBGlobal.G_SY.L_SY_KANTEN.FindList(GL.G_SubjectCd)
        For Each masterinf As ComSys.SY_KANTEN In listM_SYKanten
            ' Only top viewpoints (PKantenCd = KantenCd, codes 11-13) get a box: slot KantenCd Mod 10 (1-3).
            If masterinf.PKantenCd = masterinf.KantenCd Then
                L_Label(masterinf.KantenCd Mod 10).Text = masterinf.KantenNm
                L_EditBox(masterinf.KantenCd Mod 10).Enabled = True
                L_Button(masterinf.KantenCd Mod 10).Enabled = True
                ' The box text comes from GetKantenHyoka for this subject and viewpoint, which is
                ' also given L_FX_HYOKA.
                L_EditBox(masterinf.KantenCd Mod 10).Text = C_TCN.L_TC_HYOKA.GetKantenHyoka(C_TCN, GL.G_SubjectCd, masterinf.KantenCd, L_FX_HYOKA)
            End If
        Next

        txtKanten0.Focus()

    End Sub


    ''' <summary>
    ''' 観点の評価を保存
    ''' </summary>
    ''' <remarks></remarks>
    Private Function SaveHyokaKanten() As Boolean

        '観点のデータをコレクション作成

        Dim i As Integer = 0
        Dim clsTC_HYOKA As ComTeacher.TC_HYOKA

        'コレクション作成
        For i = 0 To L_EditBox.Count - 1
            ' Disabled slots are skipped, so no row is created or changed for a viewpoint the
            ' subject does not show.
            If L_EditBox(i).Enabled Then
                clsTC_HYOKA = C_TCN.L_TC_HYOKA.FindData(GL.G_SubjectCd, i + 10)
                ' A KantenCd of -1 from FindData means no stored row exists. The keys are filled
                ' in and the object is registered with SetData before its text is set below.
                If clsTC_HYOKA.KantenCd = -1 Then
                    clsTC_HYOKA.TeacherId = GL.G_TeacherId
                    clsTC_HYOKA.Nen = GL.G_Nen
                    clsTC_HYOKA.SubjectCd = GL.G_SubjectCd
                    clsTC_HYOKA.KantenCd = i + 10
                    C_TCN.L_TC_HYOKA.SetData(clsTC_HYOKA)
                End If
                ' The same assignment covers a row that was found and one that was just
                ' registered.
                clsTC_HYOKA.HyokaKanten = L_EditBox(i).Text        '//値をセット
            End If
        Next

        Dim Ret As Boolean = False

        Try
            DBGlobal.G_DB.Connect()
            Try
                ' Any error during the update or commit rolls back and is rethrown to the caller.
                ' Ret therefore stays False only when an exception escapes, so a normal return is
                ' always True and OnCloseButton closes the form.
                DBGlobal.G_DB.BeginTransaction()
                C_TCN.L_TC_HYOKA.updateM_HYOKA()                '// データ登録
                DBGlobal.G_DB.Commit()
                Ret = True

            Catch ex As Exception
                DBGlobal.G_DB.RollBack()
                Throw
            End Try

        Finally
            ' Being in Finally, the disconnect runs after both a commit and a rollback.
            DBGlobal.G_DB.DisConnect(True)
        End Try


        Return Ret
    End Function

#End Region

End Class
