' Shows a small dialog where the user picks one of two report kinds (Kihon or Kinkyu) with two
' radio buttons, and saves that pick per form in the print-default table. On load, PrintMode
' chooses the icon and title, and the earlier pick is read back from L_TC_PRINT_DEFAULT using the
' form's Name as the key. On OK, the selection goes into SelectRptKbn. ProcExecute then writes the
' choice back inside a database transaction.
Imports System.Data.SqlClient
Imports ComLib
Imports ComDB
Imports ComDB.MSGBOX
Imports ComSys
Imports ComTeacher
Imports ComShare

Public Class F_Where_JidouFamily
    Public Property JidoId As String = String.Empty
    ''' <summary>
    ''' Backing field for SelectRptKbn, assigned by the property setter or by OnOkButton from the
    ''' radio buttons.
    ''' </summary>
    Private mintSelectRpt As SelectRpt

    Public Enum SelectRpt
        Kihon = 1
        Kinkyu = 2
    End Enum
    ''' <summary>
    ''' Read only in Form_Load, so it must be set before the form is shown to affect the icon and
    ''' title.
    ''' </summary>
    Public Property PrintMode As Boolean = True



    Public Property SelectRptKbn() As SelectRpt
        Get
            Return mintSelectRpt
        End Get
        Set(value As SelectRpt)
            mintSelectRpt = value
        End Set
    End Property

    '******************************************************************************
    '   処理概要　:   フォームロード処理　
    '******************************************************************************
    Private Sub Form_Load(sender As Object, e As System.EventArgs) Handles MyBase.Load
        If PrintMode = True Then
            Me.IconImage = "アイコン_印刷"
            Me.TitleString = "印刷の設定"
        Else
            Me.IconImage = "アイコン_Excel出力"
            Me.TitleString = "出力の設定"
        End If
        ' The saved record is keyed by form name, and S01 holds the last choice. Only "2" selects
        ' the second option; any other value, including empty, falls back to the first.
        With DBGlobal.G_TC.L_TC_PRINT_DEFAULT.FindData(Me.Name)
            If .S01 = "2" Then
                Me.rdoList2.Checked = True
            Else
                Me.rdoList1.Select()
            End If
        End With
        ' Lets the form see Enter before the focused control does, so Form_KeyDown can act on it.
        Me.KeyPreview = True
    End Sub

    '******************************************************************************
    '   処理概要　:   キー入力イベント処理　
    '   備考      :　ｱｸｾｽｷｰの設定(デフォルトボタン)＆エンターキーでタブ処理を再現する
    '******************************************************************************
    Private Sub Form_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                ' Enter is turned into Tab to move focus to the next control. Setting Handled
                ' keeps the control from also processing Enter.
                SendKeys.Send("{tab}")
                e.Handled = True
            End If
        Catch ex As System.Exception
            Throw
        End Try
    End Sub

    '***************************************************************
    '   処理概要  ： OKボタンのイベント処理
    '***************************************************************
    Protected Overrides Function OnOkButton() As Boolean
        If rdoList1.Checked = True Then
            mintSelectRpt = SelectRpt.Kihon
        Else
            mintSelectRpt = SelectRpt.Kinkyu
        End If
        ' ProcExecute either returns True or rethrows, so the dialog reports success unless saving
        ' throws.
        ProcExecute()
        Return True
    End Function


    '***************************************************************
    '   処理概要  ： 処理実行
    '***************************************************************
    Private Function ProcExecute() As Boolean
        Try
            ' Connect sits inside the outer Try, so the Finally disconnects even when connecting
            ' or starting the transaction fails.
            DBGlobal.G_DB.Connect()

            Try
                '======= トランザクション開始 =======
                DBGlobal.G_DB.BeginTransaction()
                Dim PrintDefault As TC_PRINT_DEFAULT = SetTC_PRINT_DEFAULT()
                DBGlobal.G_TC.L_TC_PRINT_DEFAULT.SetData(PrintDefault)
                ' SetData stages the record in the list, and this call writes it to the database
                ' within the open transaction.
                DBGlobal.G_TC.L_TC_PRINT_DEFAULT.updateM_PRINT_DEFAULT()
                DBGlobal.G_DB.Commit()
                Return True
            Catch ex As System.Exception
                ' Undoes the partial write before rethrowing, so the caller still sees the
                ' original exception.
                DBGlobal.G_DB.RollBack()
                Throw
            End Try
        Finally
            ' DB切断
            DBGlobal.G_DB.DisConnect(True)
        End Try
    End Function

    '***************************************************************
    '   処理概要  ： TC_PRINT_DEFAULTデータを作成する
    '***************************************************************
    Private Function SetTC_PRINT_DEFAULT() As TC_PRINT_DEFAULT
        ' Starts from the existing record so its other fields are kept. S01 uses the same "1"/"2"
        ' encoding that Form_Load reads.
        Dim PrintDefault As TC_PRINT_DEFAULT = DBGlobal.G_TC.L_TC_PRINT_DEFAULT.FindData(Me.Name)
        With PrintDefault
            .TeacherId = GL.clsGlobal.G_TeacherId
            .Title = Me.Name
            If rdoList1.Checked Then
                .S01 = "1"
            Else
                .S01 = "2"
            End If
        End With
        Return PrintDefault
    End Function
End Class
