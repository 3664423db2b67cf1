Imports ComShare
Imports ComShare.CS

''' <summary>
''' 年間成績推移シートの印刷・出力の条件（シート名、教科、児童の範囲）
''' </summary>
Public Class F_WHERESUI
    Inherits ComControl.ComHimaSubFormP

    ''' <summary>
    ''' Gathers the conditions for printing or outputting the yearly progress sheet: the sheet name,
    ''' returned as ReportName, and which of five subjects are chosen. The chosen subjects are read
    ''' through the default indexed property, so a caller writes form(subjectCode). ModuleInitialize
    ''' sets defaults from the global grade. OnOkButton keeps the dialog open until the name is
    ''' valid and at least one subject is chosen.
    ''' </summary>
    Const DEFAULT_SHEET_NAME As String = "年間成績推移シート"

#Region "プロパティ"

    ''' <summary>
    ''' 出力帳票名（＝シート名）
    ''' </summary>
    ReadOnly Property ReportName() As String
        Get
            Return txtSheetName.Text
        End Get
    End Property

    ''' <summary>
    ''' 教科コードの教科が選ばれたか（画面の5教科以外は False）
    ''' </summary>
    ''' <param name="intSubject">教科コード</param>
    Default ReadOnly Property SubjectPrint(ByVal intSubject As Integer) As Boolean
        Get
            Select Case intSubject
                Case clsCst.教科コード.国語 : Return chkKokugo.Checked
                Case clsCst.教科コード.算数 : Return chkSansu.Checked
                Case clsCst.教科コード.社会 : Return chkSyakai.Checked
                Case clsCst.教科コード.理科 : Return chkRika.Checked
                Case clsCst.教科コード.英語 : Return chkEigo.Checked
            End Select
            Return False
        End Get
    End Property

#End Region

#Region "初期処理"
    ''' <summary>
    ''' 初期値：5教科を選び、学年に無い教科（5年未満の英語、3年未満の社会・理科）は外して隠す
    ''' </summary>
    Protected Overrides Sub ModuleInitialize()

        txtSheetName.Text = DEFAULT_SHEET_NAME

        For Each chk As CheckBox In {chkKokugo, chkSansu, chkSyakai, chkRika, chkEigo}
            chk.Checked = True
        Next

        ' Checks are cleared as well as hidden, so SubjectPrint never reports a hidden subject as
        ' chosen and it cannot satisfy the one-subject rule; e.g. grade 2 leaves only Japanese and
        ' arithmetic.
        If GL.clsGlobal.G_Nen < 5 Then
            chkEigo.Checked = False
            chkEigo.Visible = False
        End If

        If GL.clsGlobal.G_Nen < 3 Then
            chkSyakai.Checked = False
            chkSyakai.Visible = False
            chkRika.Checked = False
            chkRika.Visible = False
        End If

        ' 出力(Excel)の時は出力の設定と呼ぶ
        If PrintMode = False Then
            Me.TitleString = "出力の設定"
            pnlJido.Title = "出力範囲の指定"
        End If

    End Sub
#End Region

    ''' <summary>
    ''' OK時のチェック：シート名の入力と使えない文字、教科が1つ以上
    ''' </summary>
    ''' <returns>[True]正常、[False]エラーあり</returns>
    Protected Overrides Function OnOkButton() As Boolean

        ' Each failed check shows a message, focuses the offending control and returns False
        ' before the base OK handling runs.
        If String.IsNullOrEmpty(txtSheetName.Text) Then
            MS.clsMsg.ShowMessage(Me, MS.clsMsg.メッセージID.を入力してください, "シート名")
            txtSheetName.Focus()
            Return False
        End If

        ' Rejects the characters an Excel sheet name cannot hold, plus < > |, because this text
        ' becomes the sheet name.
        If txtSheetName.Text.IndexOfAny(":\/?*<>|[]".ToCharArray) <> -1 Then
            MS.clsMsg.ShowMessage(Me, MS.clsMsg.メッセージID.シート名にシートとして使用できない文字が含まれています)
            txtSheetName.Focus()
            Return False
        End If

        If Not (chkKokugo.Checked OrElse chkSansu.Checked OrElse chkSyakai.Checked OrElse chkRika.Checked OrElse chkEigo.Checked) Then
            MS.clsMsg.ShowMessage(Me, MS.clsMsg.メッセージID.少なくとも_1つは選んでください, "教科")
            chkKokugo.Focus()
            Return False
        End If

        Return MyBase.OnOkButton()

    End Function

End Class
