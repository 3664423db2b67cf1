Imports ComShare
Imports ComShare.GL

''' <summary>
''' 家庭情報（児童１人のカード）：児童リストで選んだ児童の基本・家族情報を表示し、入力を D_JIDO に保存する
''' </summary>
Partial Public Class F_JidouFamily
    Inherits ComControl.ComHimaFormC

#Region "Private変数"
    ''' <summary>表示中(読込中)は入力イベントで更新しない</summary>
    Private _LoadFlg As Boolean = False
#End Region

#Region "コンストラクタ"
    Public Sub New()
        MyBase.New()
        InitializeComponent()

        'Excel のひな形と保存ファイル名（リスト名）
        EXL_SAVE_FILE = "基本情報リスト"
        ' The workbook names are the list names plus ".xlsx", e.g. 緊急連絡先リスト.xlsx.
        EXL_SAVE_FILE_KIN = "緊急連絡先リスト"
        EXL_TMP_FILE = EXL_SAVE_FILE & ".xlsx"
        EXL_TMP_FILE_KIN = EXL_SAVE_FILE_KIN & ".xlsx"

        'フォーム上の Excel 部品
        XlsCreator1 = CType(XlsCreator, ComControl.ComExcel)

        ' Tag holds the full path of the shown picture, and empty means the default image.
        ' btnIconSentaku_Click passes it to the dialog as the starting path.
        pcbJidoPicture.Tag = String.Empty
        ' txtPost also appears in txtItem_Validated's Handles list, so it has two Validated
        ' handlers: this format check and the data update.
        AddHandler txtPost.Validated, AddressOf txtPost_Validated
        AddHandler btnIconSentaku1.Click, AddressOf btnIconSentaku_Click
        AddHandler pcbJidoPicture.Click, AddressOf pcbJidoPicture_Click
    End Sub
#End Region

#Region "画面の初期化・表示"
    ''' <summary>
    ''' 画面の初期化
    ''' </summary>
    Protected Overrides Sub ModuleInitialize()
        Me.DispId = String.Empty
    End Sub

    ''' <summary>
    ''' 学級の児童リストを作り、選択中の児童を表示する
    ''' </summary>
    Protected Overrides Sub ProcSearch(ByVal Reason As ComControl.ComHimaFormB.画面表示理由, ByVal ParamArray params() As Object)
        ' While _LoadFlg is set, lstJido_SelectedIndexChanged ignores selection changes caused by
        ' refilling the list. Finally clears the flag even if filling fails.
        _LoadFlg = True
        Try
            ' Clearing DispId drops the previous student without saving. Saving before a class
            ' change happens in OnPreClassDataReload.
            Me.DispId = String.Empty
            lstJido.SetListJido(C_CL.L_JD_BASE)
        Finally
            _LoadFlg = False
        End Try
        ' Runs after the flag is reset, and DispJidoInfo sets the flag again itself.
        DispJidoInfo()
    End Sub

    ''' <summary>
    ''' 選択中の児童をカードに表示する（児童がいなければ空のカード）
    ''' </summary>
    Private Sub DispJidoInfo()
        ' While set, txtItem_Validated and lstJido_SelectedIndexChanged ignore events caused by
        ' filling the controls.
        _LoadFlg = True
        Try
            ClearCard()
            ' DispId stays empty unless a student is fully shown. With an empty list or no
            ' selection, every save and edit handler then does nothing.
            Me.DispId = String.Empty
            lblSyuseki.Text = String.Empty
            lblSeitoName.Text = String.Empty
            If lstJido.Items.Count = 0 OrElse lstJido.SelectedIndex < 0 Then Exit Sub

            Dim wJidou As ComClass.JD_BASE = C_CL.L_JD_BASE.FindData(lstJido.SelectedValue)
            With wJidou
                lblSyuseki.Text = .MeiboNo.ToString
                lblSeitoName.Text = .Name
                ' Sex 1 selects item 0 and Sex 2 selects item 1. Any other value leaves the combo
                ' unselected.
                cmbSex.SelectedIndex = If(.Sex = 1 OrElse .Sex = 2, .Sex - 1, -1)
                txtSeitoNameF.Text = .FName
                ' DateItem turns a 0 part into an empty box.
                txtBirthdayY.Value = DateItem(.Seinen)
                txtBirthdayM.Value = DateItem(.Seituki)
                txtBirthdayD.Value = DateItem(.Seihi)
                txtTensyutsuY.Value = DateItem(.Tennen)
                txtTensyutsuM.Value = DateItem(.Tentuki)
                txtTensyutsuD.Value = DateItem(.Tenhi)
                ' Hyphens are removed, so "123-4567" shows as "1234567".
                txtPost.Value = .Yubin.Replace("-", "")
                txtAddr.Text = .Adre
                txtTel.Text = .Tel
                txtFax.Text = .Fax
                txtTelK1.Text = .Telkin1
                txtTelK2.Text = .Telkin2
                txtKinkyuName.Text = .Renraku
                txtHogosyaName.Text = .Hogo
                txtHogosyaKan.Text = .Kankei
                txtFamilyName1.Text = .Family1
                txtFamilyName2.Text = .Family2
                txtFamilyName3.Text = .Family3
                txtFamilyName4.Text = .Family4
                txtFamilyName5.Text = .Family5
                txtFamilyKan1.Text = .FKankei1
                txtFamilyKan2.Text = .FKankei2
                txtFamilyKan3.Text = .FKankei3
                txtFamilyKan4.Text = .FKankei4
                txtFamilyKan5.Text = .FKankei5
                txtMemo.Text = .FMemo

                '画像（P_ImagePass\seito のファイル名）
                Dim strImage As String = String.Empty
                ' ImagePass holds only a file name, e.g. "a.png" is read from
                ' P_ImagePass\seito\a.png.
                If Not String.IsNullOrEmpty(.ImagePass) Then strImage = IO.Path.Combine(P_ImagePass, "seito", .ImagePass)
                ' If the file is missing, the default picture and empty Tag set by ClearCard stay.
                If strImage <> String.Empty AndAlso IO.File.Exists(strImage) Then
                    pcbJidoPicture.ImageFile = strImage
                    pcbJidoPicture.Tag = strImage
                End If

                ' DispId is set last, so a failure earlier in the block leaves no student marked
                ' as shown.
                Me.DispId = .JidoId
            End With
        Finally
            _LoadFlg = False
        End Try
    End Sub

    ''' <summary>年月日の値（0 は空）</summary>
    Private Shared Function DateItem(ByVal intValue As Integer) As Object
        ' Zero or negative values give Nothing so the box shows blank, while 5 stays 5.
        Return If(intValue > 0, CObj(intValue), Nothing)
    End Function

    ''' <summary>
    ''' カードの入力欄を空にする
    ''' </summary>
    Private Sub ClearCard()
        cmbSex.SelectedIndex = -1
        For Each txt As ComControl.ComNumber In {txtBirthdayY, txtBirthdayM, txtBirthdayD, txtTensyutsuY, txtTensyutsuM, txtTensyutsuD}
            txt.Value = Nothing
        Next
        txtPost.Value = String.Empty
        For Each txt As ComControl.ComEdit In {txtSeitoNameF, txtAddr, txtTel, txtFax, txtTelK1, txtTelK2, txtKinkyuName, txtHogosyaName, txtHogosyaKan,
                                              txtFamilyName1, txtFamilyName2, txtFamilyName3, txtFamilyName4, txtFamilyName5,
                                              txtFamilyKan1, txtFamilyKan2, txtFamilyKan3, txtFamilyKan4, txtFamilyKan5, txtMemo}
            txt.Text = String.Empty
        Next
        ' Resets the picture and Tag together, so an empty Tag always goes with the default image.
        pcbJidoPicture.ImageName = "I_デフォルト児童"
        pcbJidoPicture.Tag = String.Empty
    End Sub
#End Region

#Region "イベント"
    ''' <summary>
    ''' 児童の選択：表示中の児童を保存してから選んだ児童を表示する
    ''' </summary>
    Private Sub lstJido_SelectedIndexChanged(sender As Object, e As EventArgs) Handles lstJido.SelectedIndexChanged
        If _LoadFlg Then Exit Sub
        ' Selecting the student already shown does nothing.
        If Me.DispId = lstJido.SelectedValue Then Exit Sub
        ' Only UpdateJidoInfo runs here. Field edits are copied into the data by txtItem_Validated
        ' as each field is left.
        If Me.DispId <> String.Empty Then UpdateJidoInfo()
        DispJidoInfo()
    End Sub

    ''' <summary>
    ''' 入力後：カードの内容を児童データに反映する
    ''' </summary>
    Private Sub txtItem_Validated(sender As Object, e As EventArgs) Handles _
        cmbSex.Validated, txtSeitoNameF.Validated, txtBirthdayY.Validated, txtBirthdayM.Validated, txtBirthdayD.Validated,
        txtTensyutsuY.Validated, txtTensyutsuM.Validated, txtTensyutsuD.Validated, txtPost.Validated, txtAddr.Validated, txtTel.Validated, txtFax.Validated,
        txtTelK1.Validated, txtTelK2.Validated, txtKinkyuName.Validated, txtHogosyaName.Validated, txtHogosyaKan.Validated,
        txtFamilyName1.Validated, txtFamilyName2.Validated, txtFamilyName3.Validated, txtFamilyName4.Validated, txtFamilyName5.Validated,
        txtFamilyKan1.Validated, txtFamilyKan2.Validated, txtFamilyKan3.Validated, txtFamilyKan4.Validated, txtFamilyKan5.Validated, txtMemo.Validated
        ' Ignores events while loading and when no student is shown.
        If _LoadFlg OrElse Me.DispId = String.Empty Then Exit Sub
        SetUpdateData()
    End Sub

    ''' <summary>
    ''' クリア：カードを空にする
    ''' </summary>
    Private Sub btnClear_Click(sender As Object, e As EventArgs) Handles btnClear.Click
        If Me.DispId = String.Empty Then Exit Sub
        ' The flag blocks Validated handling while fields are emptied. SetUpdateData then copies
        ' the empty card once.
        _LoadFlg = True
        Try
            ClearCard()
        Finally
            _LoadFlg = False
        End Try
        SetUpdateData()
    End Sub

    ''' <summary>
    ''' 一覧表入力：表示中の児童を保存して一覧(F_JidouFamilyL)を開き、閉じたら表示し直す
    ''' </summary>
    Private Sub btnIchiranhyo_Click(sender As Object, e As EventArgs) Handles btnIchiranhyo.Click
        ' Saves first and reloads the card afterwards from C_CL, so the card shows the data as it
        ' is after the list form closes.
        SaveCard()
        Using f As New F_JidouFamilyL
            f.C_CL = Me.C_CL
            f.C_TCN = Me.C_TCN
            f.ShowDialog(Me)
        End Using
        DispJidoInfo()
    End Sub

    ''' <summary>右クリックメニュー：切り取り・コピー・貼り付け・クリア（対象は右クリックした入力欄）</summary>
    Private Sub tsmEdit_Click(sender As Object, e As EventArgs) Handles tsmCut.Click, tsmCopy.Click, tsmPaste.Click, tsmClear.Click
        ' SourceControl is the control the menu was opened on, with the focused control used when
        ' it is Nothing. Controls that are not text boxes are ignored.
        Dim txt As TextBoxBase = TryCast(If(cmsMenu.SourceControl, Me.ActiveControl), TextBoxBase)
        If txt Is Nothing Then Exit Sub
        Select Case True
            Case sender Is tsmCut : txt.Cut()
            Case sender Is tsmCopy : txt.Copy()
            Case sender Is tsmPaste : txt.Paste()
            Case sender Is tsmClear : txt.Text = String.Empty
        End Select
    End Sub
#End Region

#Region "ボタン・保存"
    ''' <summary>
    ''' 表示中の児童の入力を保存する
    ''' </summary>
    Private Sub SaveCard()
        ' SetUpdateData copies the card into the student data, then UpdateJidoInfo stores it.
        ' Nothing is saved when no student is shown.
        If Me.DispId = String.Empty Then Exit Sub
        SetUpdateData()
        UpdateJidoInfo()
    End Sub

    ''' <summary>戻る：保存して閉じる</summary>
    Protected Overrides Function OnCloseButton() As Boolean
        SaveCard()
        ' Returns True whatever SaveCard did.
        Return True
    End Function

    ''' <summary>学級の変更前：今の学級を保存する</summary>
    Protected Overrides Function OnPreClassDataReload() As Boolean
        SaveCard()
        Return True
    End Function

    ''' <summary>印刷：保存してから基本情報／緊急連絡先リストを印刷する</summary>
    Protected Overrides Sub OnPrintButton()
        ' An empty student list prints nothing. ProcPrint runs only when SavePrintSetting returns
        ' True.
        If lstJido.Items.Count = 0 Then Exit Sub
        If SavePrintSetting() Then ProcPrint()
    End Sub

    ''' <summary>Excel出力：保存してから基本情報／緊急連絡先リストを出力する</summary>
    Protected Overrides Sub OnExcelButton()
        ' Same checks as printing, but leads to ProcExcel.
        If lstJido.Items.Count = 0 Then Exit Sub
        If SavePrintSetting() Then ProcExcel()
    End Sub
#End Region

End Class
