Imports ComClass
Imports ComTeacher
Imports ComDB.DBGlobal
Imports ComShare

''' <summary>
''' Excel の書出・読込の選択画面。P_Kubun のデータを、書出は *出力 で書き、読込は SelectExcelFile → F_SelectSheet →
''' *読込 で読み、誤りがあれば F_ErrorList に並べる。読込が済むと P_Result が True。親画面（Owner）を付けて開く。
''' </summary>
Public Class F_ReadWriteSelect

    ''' <summary>扱うデータ</summary>
    Public Enum Enumデータ区分
        得点入力集計表
        補助簿
        通知表
        指導要録
        校務支援システム連携_通知表
        校務支援システム連携_指導要録
        指導_教科所見
    End Enum

    ''' <summary>
    ''' The caller sets these before showing the form. P_TCN and P_CL are passed straight to the
    ''' Excel routines.
    ''' </summary>
    Public P_Kubun As Enumデータ区分 = Enumデータ区分.得点入力集計表
    Public P_TCN As TCN
    Public P_CL As CL
    Public P_Gaki As Integer
    ''' <summary>評定を自動で決める</summary>
    Public P_HyoteiAuto As Boolean = False
    ''' <summary>指導要録の教科別所見を1枠で書く</summary>
    Public P_1Waku As Boolean = False
    ''' <summary>読込で値を取り込んだ</summary>
    Public P_Result As Boolean = False

    ''' <summary>教科の一覧（lstSubject の並び）</summary>
    Private ReadOnly _Subjects As New List(Of Integer)

    Public Sub New()
        InitializeComponent()
        Me.ボタン = ボタン種類.閉じる
    End Sub

    Protected Overrides Sub OnLoad(e As EventArgs)
        MyBase.OnLoad(e)
        lblKubun.Text = P_Kubun.ToString.Replace("_", "　")
        ' The unit/viewpoint choice and the two check options apply only to the score table. The
        ' subject list also serves the auxiliary book.
        Dim blnTokuten As Boolean = P_Kubun = Enumデータ区分.得点入力集計表
        rdbTangen.Enabled = blnTokuten
        rdbKanten.Enabled = blnTokuten
        chkNyujun.Enabled = blnTokuten
        chkKanjiKotoba.Enabled = blnTokuten
        lstSubject.Enabled = blnTokuten OrElse P_Kubun = Enumデータ区分.補助簿
        If lstSubject.Enabled AndAlso P_TCN IsNot Nothing Then
            ' The adopted subjects for P_Gaki are listed in code order. Unknown or repeated codes
            ' are skipped so that _Subjects(i) matches list item i, and every subject starts
            ' checked.
            For Each SA As TC_SAIYO In P_TCN.L_TC_SAIYO.FindList(P_Gaki).OrderBy(Function(x) x.SubjectCd)
                Dim SC As ComSys.SY_SUBJECT = G_SY.L_SY_SUBJECT.FindData(SA.SubjectCd)
                If SC Is Nothing OrElse _Subjects.Contains(SA.SubjectCd) Then Continue For
                _Subjects.Add(SA.SubjectCd)
                lstSubject.Items.Add(SC.SubjectNm, True)
            Next
        End If
    End Sub

    ''' <summary>チェックした教科</summary>
    Private Function SelectedSubjects() As List(Of Integer)
        ' Checked positions are mapped back to subject codes through _Subjects.
        Dim lst As New List(Of Integer)
        For Each i As Integer In lstSubject.CheckedIndices
            lst.Add(_Subjects(i))
        Next
        Return lst
    End Function

    ''' <summary>
    ''' 書出（データ区分の *出力 を選んだ条件で呼ぶ）。保存先を選ばなかった時は False
    ''' </summary>
    Public Function 書出() As Boolean
        Dim lst As List(Of Integer) = SelectedSubjects()
        ' The score table and the auxiliary book need at least one subject; the other kinds ignore
        ' the list.
        If (P_Kubun = Enumデータ区分.得点入力集計表 OrElse P_Kubun = Enumデータ区分.補助簿) AndAlso lst.Count = 0 Then
            MS.clsMsg.ShowMessage(Me, MS.clsMsg.メッセージID.e4選択してください, "教科")
            Return False
        End If
        Dim blnMask As Boolean = chkMask.Checked
        Try
            Select Case P_Kubun
                Case Enumデータ区分.得点入力集計表
                    If rdbTangen.Checked Then
                        ' The count test passes whether exactly one subject is chosen.
                        Return ExcelReadWrite.得点入力集計表_単元別(Me, P_TCN, P_CL, P_CL.L_JD_TEST, P_CL.L_JD_TOKUTEN_HOJO, chkNyujun.Checked, P_Gaki, lst.Count = 1, lst, blnMask)
                    Else
                        Return ExcelReadWrite.得点入力集計表_観点別(Me, P_TCN, P_CL, P_CL.L_JD_TEST, P_CL.L_JD_TOKUTEN_HOJO, chkKanjiKotoba.Checked, P_Gaki, lst.Count = 1, lst, blnMask)
                    End If
                Case Enumデータ区分.補助簿
                    Return ExcelReadWrite.補助簿出力(Me, P_TCN, P_CL, P_Gaki, lst.Count = 1, lst, blnMask)
                Case Enumデータ区分.通知表
                    Return ExcelReadWrite.通知表出力(Me, P_TCN, P_CL, P_Gaki, blnMask, P_HyoteiAuto)
                ' Subject findings are written by the same routine as the guidance record.
                Case Enumデータ区分.指導要録, Enumデータ区分.指導_教科所見
                    Return ExcelReadWrite.指導要録出力(Me, P_TCN, P_CL, P_Gaki, blnMask, P_HyoteiAuto, P_1Waku)
                Case Enumデータ区分.校務支援システム連携_通知表
                    Return ExcelReadWrite.校務支援通知表出力(Me, P_TCN, P_CL, P_Gaki, blnMask, P_HyoteiAuto)
                Case Enumデータ区分.校務支援システム連携_指導要録
                    Return ExcelReadWrite.校務支援指導要録出力(Me, P_TCN, P_CL, P_Gaki, blnMask, P_HyoteiAuto)
            End Select
        Finally
            ' The owner's cursor is reset to the default however the output ends, including by an
            ' exception.
            If Me.Owner IsNot Nothing Then Me.Owner.Cursor = Cursors.Default
        End Try
        ' This line is reached only for a P_Kubun outside the listed cases.
        Return False
    End Function

    ''' <summary>
    ''' 読込（ファイルとシートを選び、データ区分の *読込 を呼ぶ）。誤りは F_ErrorList に並べ、何も書かない
    ''' </summary>
    Public Function 読込() As Boolean
        ' Subject findings are read through the guidance-record path.
        Dim mode As Enumデータ区分 = If(P_Kubun = Enumデータ区分.指導_教科所見, Enumデータ区分.指導要録, P_Kubun)
        Dim strFile As String = ExcelReadWrite.SelectExcelFile(Me, mode, P_CL, P_Gaki)
        ' An empty path means no file was chosen.
        If String.IsNullOrEmpty(strFile) Then Return False

        Dim lstSheet As List(Of Integer)
        Using f As New F_SelectSheet
            f.P_FileName = strFile
            ' Cancelling the sheet choice ends the read before any reader runs.
            If f.ShowDialog(Me) <> DialogResult.OK Then Return False
            lstSheet = f.P_SelectedSheet
        End Using

        ' Each reader appends its error rows here.
        Dim lstError As New List(Of Object())
        Dim blnResult As Boolean = False
        Select Case mode
            Case Enumデータ区分.得点入力集計表
                blnResult = ExcelReadWrite.得点入力集計表読込(Me, strFile, P_TCN, P_CL, P_Gaki, lstSheet, lstError)
            Case Enumデータ区分.補助簿
                blnResult = ExcelReadWrite.補助簿読込(Me, strFile, P_TCN, P_CL, P_Gaki, lstSheet, lstError)
            Case Enumデータ区分.通知表
                blnResult = ExcelReadWrite.通知表読込(Me, strFile, P_TCN, P_CL, P_Gaki, P_HyoteiAuto, lstSheet, lstError)
            Case Enumデータ区分.指導要録
                blnResult = ExcelReadWrite.指導要録読込(Me, strFile, P_TCN, P_CL, P_Gaki, P_HyoteiAuto, lstSheet, lstError)
            Case Enumデータ区分.校務支援システム連携_通知表
                blnResult = ExcelReadWrite.校務支援通知表読込(Me, strFile, P_TCN, P_CL, P_Gaki, lstSheet, lstError)
            Case Enumデータ区分.校務支援システム連携_指導要録
                blnResult = ExcelReadWrite.校務支援指導要録読込(Me, strFile, P_TCN, P_CL, P_Gaki, P_HyoteiAuto, lstSheet, lstError)
        End Select

        ' Errors are shown whether or not the reader reported success.
        If lstError.Count > 0 Then
            Dim errMode As F_ErrorList.Enum起動モード = F_ErrorList.Enum起動モード.通常
            ' For the school-affairs linkage kinds, the list opens in the mode that hides the
            ' sheet column.
            If mode = Enumデータ区分.校務支援システム連携_通知表 OrElse mode = Enumデータ区分.校務支援システム連携_指導要録 Then
                errMode = F_ErrorList.Enum起動モード.校務支援システム書出読込
            End If
            Using f As New F_ErrorList(errMode, lstError)
                f.ShowDialog(Me)
            End Using
        End If
        ' P_Result is only ever set, never cleared, so a later failed read keeps an earlier
        ' success.
        If blnResult Then P_Result = True
        Return blnResult
    End Function

    ''' <summary>
    ''' The write result is ignored, and the form stays open for another action.
    ''' </summary>
    Private Sub btnWrite_Click(sender As Object, e As EventArgs) Handles btnWrite.Click
        書出()
    End Sub

    Private Sub btnRead_Click(sender As Object, e As EventArgs) Handles btnRead.Click
        ' A successful read closes the form with OK; a failed or cancelled read leaves it open.
        If 読込() Then
            Me.DialogResult = DialogResult.OK
            Me.Close()
        End If
    End Sub

End Class
