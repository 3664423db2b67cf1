Namespace GL

    ''' <summary>
    ''' 共通グローバル変数（選択中の先生・年度・クラス等）。Menu が起動時と選択時に設定する。
    ''' </summary>
    Public Module clsGlobal

#Region "選択中の先生・年度・クラス"
        ''' <summary>先生ID</summary>
        Public G_TeacherId As String = String.Empty
        ''' <summary>先生区分（clsCst.先生区分）</summary>
        Public G_TeacherKbn As Integer
        ''' <summary>年度（西暦）</summary>
        Public G_Nendo As Integer = Date.Today.AddMonths(-3).Year
        ''' <summary>学年</summary>
        Public G_Nen As Integer
        ''' <summary>クラスID</summary>
        Public G_ClassId As String = String.Empty
        ''' <summary>クラス区分（clsCst.クラス区分）</summary>
        Public G_ClassKbn As Integer
        ''' <summary>学期</summary>
        Public G_Gaki As Integer = 1
        ''' <summary>教科コード（clsCst.教科コード）</summary>
        Public G_SubjectCd As Integer
#End Region

#Region "動作設定"
        ''' <summary>LAN上のDBをローカルに写して使うモード</summary>
        Public G_LocalCopyMode As Boolean
        ''' <summary>処理中に表示する待機画面</summary>
        Public G_Waiting As Form
        ''' <summary>プログラムのバージョン</summary>
        Public G_Version As String = "1.0"
        ''' <summary>バージョンアップ案内のURL</summary>
        Public G_VersionUpUrl As String = String.Empty
        ''' <summary>元号変換</summary>
        Public G_Gengo As New clsGengo
#End Region

#Region "認証"
        ''' <summary>管理者パスワード（初期データの値。Menu が起動時に設定する）</summary>
        Public G_AdminPassword As String = String.Empty
        ''' <summary>認証区分ごとの認証済みフラグ</summary>
        Public G_Authentication([Enum].GetValues(GetType(CS.clsCst.認証区分)).Length - 1) As Boolean

        ''' <summary>
        ''' 認証区分の認証を行う。管理者パスワードを小さなダイアログで尋ね、
        ''' 保持しているパスワードと一致したときだけ G_Authentication(認証区分) を立てる。
        ''' </summary>
        ''' <param name="owner">親画面</param>
        ''' <param name="prm認証区分">認証区分</param>
        ''' <param name="prm再認証">True: 認証済みでも尋ね直す</param>
        ''' <param name="prmメッセージ省略">True: 不一致のメッセージを出さない</param>
        Public Sub CheckAuthentication(ByVal owner As IWin32Window, ByVal prm認証区分 As CS.clsCst.認証区分,
                                       ByVal prm再認証 As Boolean, ByVal prmメッセージ省略 As Boolean)
            ' If the kind is already authenticated and no re-check is asked for, the method
            ' returns without showing the dialog. G_Authentication is indexed by the 認証区分 value,
            ' so 管理者 uses slot 0.
            If G_Authentication(prm認証区分) AndAlso Not prm再認証 Then Exit Sub
            ' The flag is cleared before asking, so a cancel or a wrong password leaves the kind
            ' unauthenticated even if it was authenticated before.
            G_Authentication(prm認証区分) = False

            Dim strInput As String = Nothing
            ' Using disposes the form and all its controls, including when Exit Sub leaves the
            ' block early.
            Using frm As New Form, lbl As New Label, txt As New TextBox, btnOk As New Button, btnCancel As New Button
                frm.Text = "管理者認証"
                frm.FormBorderStyle = FormBorderStyle.FixedDialog
                frm.StartPosition = FormStartPosition.CenterParent
                frm.MinimizeBox = False
                frm.MaximizeBox = False
                frm.ShowInTaskbar = False
                frm.ClientSize = New Size(300, 110)
                lbl.Text = "管理者パスワードを入力してください。"
                lbl.SetBounds(12, 12, 276, 20)
                ' Typed characters are masked.
                txt.UseSystemPasswordChar = True
                txt.SetBounds(12, 36, 276, 24)
                btnOk.Text = "OK"
                btnOk.DialogResult = DialogResult.OK
                btnOk.SetBounds(132, 72, 75, 26)
                btnCancel.Text = "キャンセル"
                btnCancel.DialogResult = DialogResult.Cancel
                btnCancel.SetBounds(213, 72, 75, 26)
                frm.Controls.AddRange(New Control() {lbl, txt, btnOk, btnCancel})
                ' Enter presses OK and Esc presses Cancel. The buttons' DialogResult values close
                ' the modal form.
                frm.AcceptButton = btnOk
                frm.CancelButton = btnCancel
                ' Cancel or closing the window exits before the check, so no mismatch message is
                ' shown.
                If frm.ShowDialog(owner) <> DialogResult.OK Then Exit Sub
                ' The text is read inside Using, before the TextBox is disposed.
                strInput = txt.Text
            End Using

            ' The flag is raised only on a match.
            If IsAdminPassword(strInput) Then
                G_Authentication(prm認証区分) = True
            ElseIf Not prmメッセージ省略 Then
                MS.clsMsg.ShowMessage(owner, MS.clsMsg.メッセージID.入力エラー, "パスワード")
            End If
        End Sub

        ''' <summary>
        ''' 入力が保持している管理者パスワードと一致するか。パスワードが無いときは何も通さない。
        ''' </summary>
        Public Function IsAdminPassword(ByVal prmInput As String) As Boolean
            ' An empty stored password or a Nothing input always gives False, so no entry matches
            ' while G_AdminPassword is unset.
            If String.IsNullOrEmpty(G_AdminPassword) OrElse prmInput Is Nothing Then Return False
            ' Ordinal comparison is exact and case-sensitive: "abc" against "ABC" gives False.
            Return String.Equals(prmInput, G_AdminPassword, StringComparison.Ordinal)
        End Function
#End Region

        ''' <summary>
        ''' 年度の和暦表記（例: 令和6年度）。ファイル名などに使う。
        ''' </summary>
        Public ReadOnly Property G_Wareki As String
            Get
                ' Uses April 1 of G_Nendo. For example, 2019 gives 2019-04-01, which is before the
                ' 令和 start date, so the result is 平成31年度.
                Dim d As GengoData = G_Gengo.GetGengoData(G_Nendo, "0401")
                ' For example, G_Nendo 2020 gives 令和 + "2" + 年度.
                Return d.GengoName & d.Wareki1 & "年度"
            End Get
        End Property

    End Module

    ''' <summary>
    ''' 共通のパターン構造
    ''' </summary>
    Public Class COM_PTN構造
        ''' <summary>漢字の読み取り種類</summary>
        Public Enum 漢字読み取り種類
            読み = 0
            書き = 1
        End Enum
    End Class

End Namespace
