' Moves evaluation data between the local teacher database and an encrypted JSON file, and can
' dump such a file into a spreadsheet. Export checks the teacher's form setup and that exportable
' data exists, asks for a save path, then hands the path, key and IV to F_Progress, which does the
' writing. Import decrypts the file through DataReadWrite, requires at least one non-empty list, a
' matching school year and a known class, then passes the data to F_Read. The Excel dump reads the
' same file format and writes its three lists to three sheets. All three paths share the key and
' IV that ModuleInitialize picks from the version setting.
Option Explicit On

Imports Newtonsoft.Json
Imports ComShare
Imports ComDB
Imports ComTeacher
Imports ComShare.MS
Imports ComShare.GL
Imports ComShare.CS
Imports ComShare.FS
Imports ComShare.DB
Imports ComShare.TC

''' <summary>
'''F_CloudRenkei
''' </summary>
Public Class F_CloudRenkei
    Inherits ComControl.ComHimaFormB

    ''' <summary>
    ''' Filled by ModuleInitialize and passed unchanged to F_Progress and every DataReadWrite, so
    ''' writing and reading on one version use the same pair.
    ''' </summary>
    Dim _Key As String = String.Empty
    Dim _IV As String = String.Empty
    ''' <summary>
    ''' Used only by the spreadsheet dump, which opens and closes its own book on each click.
    ''' </summary>
    Dim XlsCreator1 As New ComControl.ComExcel

#Region "クリックイベント"
    ''' <summary>書き出しボタンクリック</summary>
    Private Sub btnWrite_Click(sender As System.Object, e As System.EventArgs) Handles btnWrite.Click

        '教師データがなければ終了（エラーメッセージ表示）
        Dim ta As TC_SYOSIKI = DBGlobal.G_TC.L_TC_SYOSIKI.FindData(G_TeacherId)
        ' A blank form name and a delete flag of 1 both count as no teacher data, so export stops
        ' before the database is opened.
        If String.IsNullOrEmpty(ta.SyoshikiMei) OrElse ta.DelFlg = 1 Then
            MS.clsMsg.ShowMessage(Me, MS.clsMsg.メッセージID.MSGE0278)
            Exit Sub
        End If

        Dim syoshiki As String = ta.SyoshikiMei
        ' A False result ends the export here with no further message from this handler.
        If PRJ_TsutiSakusei.mdlInterface.CheckSyoshiki(Me, syoshiki, DBGlobal.G_TC.D_TC_INFO.Gakisei) = False Then
            Exit Sub
        End If

        '書き出し対象データの存在チェック
        Try
            ' The connection is held only for the existence check; the Finally below disconnects
            ' it on success, on the early Exit Sub and on a rethrown exception alike.
            DBGlobal.G_DB.Connect()
            Try
                Dim ct As New DataReadWrite
                ct.frmObj = Me
                If ct.CheckExportData() = False Then
                    Exit Sub
                End If
            Catch ex As Exception
                Throw
            End Try
        Finally
            DBGlobal.G_DB.DisConnect(True)
        End Try

        ' Default file name, e.g. "<era year>_<teacher name>先生_評価評定設定データ".
        Dim Title As String = G_Wareki & "_" & DBGlobal.G_TC.D_TC_INFO.TeacherNm & "先生" & "_" & "評価評定設定データ"
        ' An empty path means the dialog was cancelled.
        Dim str As String = clsUtil.JsonSaveDialog(Me, Title, "保存先を指定してください")
        If String.IsNullOrEmpty(str) Then
            Exit Sub
        End If

        Dim result As Boolean = False
        ' F_Progress does the writing while shown modally; its Export flag decides whether the
        ' completion message appears.
        Using frm As New F_Progress
            frm.Key = _Key
            frm.IV = _IV
            frm.SaveFilePath = str
            frm.ShowDialog()
            result = frm.Export
        End Using

        If result Then
            MS.clsMsg.ShowMessage(Me, MS.clsMsg.メッセージID.MSG0304I)
        End If
    End Sub

    '読込みボタンクリック
    Private Sub btnRead_Click(sender As System.Object, e As System.EventArgs) Handles btnRead.Click

        Dim str As String = clsUtil.jsonOpenDialog(Me, "読込むファイルを指定してください", False)
        If String.IsNullOrEmpty(str) Then
            Exit Sub
        End If

        Dim Dcu As New DataReadWrite()
        Dcu.frmObj = Me
        Dcu.Key = _Key
        Dcu.IV = _IV
        ' A Nothing result skips every later step, so no message comes from this handler in that
        ' case.
        Dim Jr As JsonRead = Dcu.GetJsonRead(Me, str)

        If Not Jr Is Nothing Then

            ' Both lists missing and both lists empty get different messages; a file with two
            ' empty lists passes this check and is caught by the next one.
            If Jr.D_AYUMI_HYOKA Is Nothing AndAlso Jr.D_AYUMI_JIDO Is Nothing Then
                MS.clsMsg.ShowMessage(Me, MS.clsMsg.メッセージID.MSGE0324, "ひまわり先生")
                Exit Sub
            End If

            If (Jr.D_AYUMI_HYOKA Is Nothing OrElse Jr.D_AYUMI_HYOKA.Count = 0) _
                AndAlso (Jr.D_AYUMI_JIDO Is Nothing OrElse Jr.D_AYUMI_JIDO.Count = 0) Then
                MS.clsMsg.ShowMessage(Me, MS.clsMsg.メッセージID.MSGE0533, "ひまわり先生")
                Exit Sub
            End If

            ' The class is looked up here but reported only after the year check, so a file from
            ' another year shows the year error first.
            Dim cl As ComTeacher.TC_CLASS = GetClassInfo(Jr)

            Dim Year As Integer = -1
            Dim SchoolYear As Integer = -1
            Dim ClassName As String = String.Empty

            ' The earlier check guarantees at least one list has rows, so when evaluations are
            ' missing or empty the child list is non-empty and index 0 exists.
            If Not Jr.D_AYUMI_HYOKA Is Nothing AndAlso Jr.D_AYUMI_HYOKA.Count > 0 Then
                Year = Jr.D_AYUMI_HYOKA(0).clazz_year
                SchoolYear = Jr.D_AYUMI_HYOKA(0).clazz_school_year
                ClassName = Jr.D_AYUMI_HYOKA(0).clazz_name
            ElseIf Not Jr.D_AYUMI_JIDO Is Nothing Then
                Year = Jr.D_AYUMI_JIDO(0).clazz_year
                SchoolYear = Jr.D_AYUMI_JIDO(0).clazz_school_year
                ClassName = Jr.D_AYUMI_JIDO(0).clazz_name
            End If

            If Not Year = G_Nendo Then
                MS.clsMsg.ShowMessage(Me, MS.clsMsg.メッセージID.MSGE0509)
                Exit Sub
            End If

            If cl Is Nothing Then
                ' The class label is built from the file, e.g. SchoolYear 3 and ClassName "2" give
                ' "3年2組".
                MS.clsMsg.ShowMessage(Me, MS.clsMsg.メッセージID.MSGE0323, SchoolYear.ToString & "年" & ClassName & "組")
                Exit Sub
            End If

            ' TeacherKbn is compared as text against the ID of 専科; such a teacher is rejected when
            ' the evaluation list is absent, even if child rows exist.
            Select Case DBGlobal.G_TC.D_TC_INFO.TeacherKbn.ToString
                Case ComShare.CS.InputCharTypeExtend.ToID(clsCst.先生区分.専科)
                    If Jr.D_AYUMI_HYOKA Is Nothing Then
                        MS.clsMsg.ShowMessage(Me, MS.clsMsg.メッセージID.MSGE0524)
                        Exit Sub
                    End If
            End Select

            ' F_Read gets the grade, class ID and parsed data; Cancel ends without the completion
            ' message.
            Using frm As New F_Read
                frm._Nen = cl.Nen
                frm._ClassId = cl.ClassId
                frm._JsonRead = Jr

                If frm.ShowDialog(Me) = DialogResult.Cancel Then
                    Exit Sub
                End If
            End Using

            MS.clsMsg.ShowMessage(Me, MS.clsMsg.メッセージID.MSG0308I)
        End If


    End Sub

    ''' <summary>
    ''' Dumps a decrypted file to a workbook for inspection; unlike import it does no year, class or
    ''' teacher check.
    ''' </summary>
    Private Sub btnCsv_Click(sender As System.Object, e As System.EventArgs) Handles btnCsv.Click
        Dim str As String = clsUtil.jsonOpenDialog(Me, "読込むファイルを指定してください", False)

        If String.IsNullOrEmpty(str) Then
            Exit Sub
        End If

        Dim Dcu As New DataReadWrite()
        Dcu.Key = _Key
        Dcu.IV = _IV
        Dim Jr As JsonRead = Dcu.GetJsonRead(Me, str)

        If Not Jr Is Nothing Then

            ' Only the "both lists empty or missing" case is rejected; a partly filled file is
            ' dumped as far as it goes.
            If (Jr.D_AYUMI_HYOKA Is Nothing OrElse Jr.D_AYUMI_HYOKA.Count = 0) _
                AndAlso (Jr.D_AYUMI_JIDO Is Nothing OrElse Jr.D_AYUMI_JIDO.Count = 0) Then
                MS.clsMsg.ShowMessage(Me, MS.clsMsg.メッセージID.MSGE0324, "ひまわり先生")
                Exit Sub
            End If

            Dim OutputName As String = "クラウド連携読込.xlsx" '初期表示ファイル名
            Dim InputName As String = "クラウド連携読込.xlsx" 'テンプレート用のファイル名

            ' The dialog is given a template name; an empty return means cancel, and nothing is
            ' written.
            Dim SaveFileName As String = clsUtil.ExcelSaveFileDialog(Me, OutputName, InputName)
            If String.IsNullOrEmpty(SaveFileName) = False Then
                Dim R As Integer = -1

                ' Each sheet gets data from row 3 down: sheet 0 evaluations, sheet 1 HYOTEI
                ' settings, sheet 2 child findings.
                XlsCreator1.OpenBook(SaveFileName, String.Empty)
                XlsCreator1.SheetNo = 0
                R = 3

                If Not Jr.D_AYUMI_HYOKA Is Nothing Then
                    Dim Hyoka As D_AYUMI_HYOKA
                    For Each Hyoka In Jr.D_AYUMI_HYOKA

                        ' Each evaluation fills columns 1 to 14 of one row; the first lands on row
                        ' 3, the next on row 4.
                        XlsCreator1.Cell(clsUtil.ExlR1C1ToA1(R, 1)).Value = Hyoka.clazz_year
                        XlsCreator1.Cell(clsUtil.ExlR1C1ToA1(R, 2)).Value = Hyoka.clazz_school_year
                        XlsCreator1.Cell(clsUtil.ExlR1C1ToA1(R, 3)).Value = Hyoka.clazz_name
                        XlsCreator1.Cell(clsUtil.ExlR1C1ToA1(R, 4)).Value = Hyoka.student_number
                        XlsCreator1.Cell(clsUtil.ExlR1C1ToA1(R, 5)).Value = Hyoka.student_name
                        XlsCreator1.Cell(clsUtil.ExlR1C1ToA1(R, 6)).Value = Hyoka.evaluation_term
                        XlsCreator1.Cell(clsUtil.ExlR1C1ToA1(R, 7)).Value = Hyoka.evaluation_entry_subject_code
                        XlsCreator1.Cell(clsUtil.ExlR1C1ToA1(R, 8)).Value = Hyoka.evaluation_entry_display_1
                        XlsCreator1.Cell(clsUtil.ExlR1C1ToA1(R, 9)).Value = Hyoka.evaluation_entry_display_2
                        XlsCreator1.Cell(clsUtil.ExlR1C1ToA1(R, 10)).Value = Hyoka.evaluation_entry_content
                        XlsCreator1.Cell(clsUtil.ExlR1C1ToA1(R, 11)).Value = Hyoka.evaluation_entry_sort
                        XlsCreator1.Cell(clsUtil.ExlR1C1ToA1(R, 12)).Value = Hyoka.evaluation_value
                        XlsCreator1.Cell(clsUtil.ExlR1C1ToA1(R, 13)).Value = Hyoka.evaluation_entry_master_flag
                        XlsCreator1.Cell(clsUtil.ExlR1C1ToA1(R, 14)).Value = Hyoka.evaluation_entry_hold_flag

                        R = R + 1
                    Next
                End If

                XlsCreator1.SheetNo = 1
                R = 3

                ' This list is not required by the check above, so a missing list leaves sheet 1
                ' without data rows.
                If Not Jr.M_AYUMI_HYOTEI Is Nothing Then
                    Dim Hytei As M_AYUMI_HYOTEI
                    For Each Hytei In Jr.M_AYUMI_HYOTEI

                        XlsCreator1.Cell(clsUtil.ExlR1C1ToA1(R, 1)).Value = Hytei.clazz_year
                        XlsCreator1.Cell(clsUtil.ExlR1C1ToA1(R, 2)).Value = Hytei.clazz_school_year
                        XlsCreator1.Cell(clsUtil.ExlR1C1ToA1(R, 3)).Value = Hytei.clazz_name
                        XlsCreator1.Cell(clsUtil.ExlR1C1ToA1(R, 4)).Value = Hytei.evaluation_setting_term
                        XlsCreator1.Cell(clsUtil.ExlR1C1ToA1(R, 5)).Value = Hytei.clazz_subject_subject_code
                        XlsCreator1.Cell(clsUtil.ExlR1C1ToA1(R, 6)).Value = Hytei.evaluation_setting_evaluation_automation_flag
                        XlsCreator1.Cell(clsUtil.ExlR1C1ToA1(R, 7)).Value = Hytei.evaluation_setting_subject_evaluation
                        XlsCreator1.Cell(clsUtil.ExlR1C1ToA1(R, 8)).Value = Hytei.evaluation_setting_subject_average

                        R = R + 1
                    Next
                End If

                XlsCreator1.SheetNo = 2
                R = 3

                ' The child list may be missing when evaluations exist; sheet 2 then stays without
                ' data rows.
                If Not Jr.D_AYUMI_JIDO Is Nothing Then
                    Dim Jido As D_AYUMI_JIDO
                    For Each Jido In Jr.D_AYUMI_JIDO

                        XlsCreator1.Cell(clsUtil.ExlR1C1ToA1(R, 1)).Value = Jido.clazz_year
                        XlsCreator1.Cell(clsUtil.ExlR1C1ToA1(R, 2)).Value = Jido.clazz_school_year
                        XlsCreator1.Cell(clsUtil.ExlR1C1ToA1(R, 3)).Value = Jido.clazz_name
                        XlsCreator1.Cell(clsUtil.ExlR1C1ToA1(R, 4)).Value = Jido.student_number
                        XlsCreator1.Cell(clsUtil.ExlR1C1ToA1(R, 5)).Value = Jido.student_name
                        XlsCreator1.Cell(clsUtil.ExlR1C1ToA1(R, 6)).Value = Jido.overall_findings_term
                        XlsCreator1.Cell(clsUtil.ExlR1C1ToA1(R, 7)).Value = Jido.overall_findings_content

                        R = R + 1
                    Next
                End If
                ' Sheet 0 is selected again before CloseBook(True), after all three sheets are
                ' filled.
                XlsCreator1.SheetNo = 0
                XlsCreator1.CloseBook(True)
                MS.clsMsg.ShowMessage(Me, MS.clsMsg.メッセージID.MSG0016I)
            End If
        End If

    End Sub

#End Region

    ''' <summary>
    ''' A numeric G_Version of 1 or more selects the V1 key pair; anything non-numeric, empty or
    ''' below 1 keeps the older pair. IsNumeric runs first so CDec never sees text, e.g. "1.2" gives
    ''' V1, "0.9" the old pair.
    ''' </summary>
    Protected Overrides Sub ModuleInitialize()
        If IsNumeric(G_Version) AndAlso CDec(G_Version) >= 1 Then
            _Key = My.Settings.EncryptionKeyV1
            _IV = My.Settings.EncryptionIVV1
        Else
            _Key = My.Settings.EncryptionKey
            _IV = My.Settings.EncryptionIV
        End If
    End Sub

#Region "自作関数"

    ''' <summary>
    ''' Returns overall_findings_term of the first child row, or -1 when the list is empty; the list
    ''' itself must not be Nothing, since For Each is run on it directly.
    ''' </summary>
    Private Function GetGaki(ByVal JsonRead As JsonRead) As Integer
        Dim Gaki As Integer = -1
        Dim Jido As D_AYUMI_JIDO
        For Each Jido In JsonRead.D_AYUMI_JIDO
            Gaki = Jido.overall_findings_term
            Exit For
        Next

        Return Gaki
    End Function

    ''' <summary>
    ''' Only the first row of one list is matched: evaluations when they have rows, otherwise the
    ''' child list. The first class in L_TC_CLASS whose Nen and Kumi equal that row's grade and
    ''' class name wins; no match, or no rows, gives Nothing.
    ''' </summary>
    Private Function GetClassInfo(ByVal JsonRead As JsonRead) As ComTeacher.TC_CLASS

        Dim cl As ComTeacher.TC_CLASS = Nothing
        If Not JsonRead.D_AYUMI_HYOKA Is Nothing AndAlso JsonRead.D_AYUMI_HYOKA.Count > 0 Then
            Dim Hyoka As D_AYUMI_HYOKA
            For Each Hyoka In JsonRead.D_AYUMI_HYOKA
                For Each ClassInfo In DBGlobal.G_TC.L_TC_CLASS.LIST
                    If (ClassInfo.Nen = Hyoka.clazz_school_year) AndAlso (ClassInfo.Kumi = Hyoka.clazz_name) Then
                        cl = ClassInfo
                        Exit For
                    End If
                Next
                ' Leaving after the first row means later rows from other classes are never
                ' considered.
                Exit For
            Next
        ElseIf Not JsonRead.D_AYUMI_JIDO Is Nothing Then
            Dim Jidi As D_AYUMI_JIDO
            For Each Jidi In JsonRead.D_AYUMI_JIDO
                For Each ClassInfo In DBGlobal.G_TC.L_TC_CLASS.LIST
                    If (ClassInfo.Nen = Jidi.clazz_school_year) AndAlso (ClassInfo.Kumi = Jidi.clazz_name) Then
                        cl = ClassInfo
                        Exit For
                    End If
                Next
                ' Same first-row rule for the child list; an empty child list leaves the result
                ' Nothing.
                Exit For
            Next
        End If

        Return cl
    End Function

#End Region

End Class
