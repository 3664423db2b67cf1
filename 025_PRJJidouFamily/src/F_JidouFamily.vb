' Edits one pupil's family and contact record in the shared in-memory pupil list, saves it to the
' database, and builds print and Excel lists of every pupil in that list. SetUpdateData copies the
' form controls into the selected JD_BASE entry. UpdateJidoInfo and SavePrintSetting then write
' the list inside a transaction that is rolled back and rethrown on error, and the connection is
' always closed in Finally. GetPrintDataGaki flattens every pupil into an all-string DataTable,
' which feeds both the report viewer in ProcPrint and the Excel writer in MakeExcelFile. ProcPrint
' and ProcExcel first ask F_Where_JidouFamily which list to produce, and a cancel there ends them.
Imports ComDB.Pubh
Imports ComClass
Imports System.Data.SqlClient
Imports ComControl
Imports ComDB
Imports ComShare
Imports ComTeacher

Imports activeX = GrapeCity.Win.Input.Interop

Partial Public Class F_JidouFamily
    Inherits ComHimaFormC

    '※Excel操作に関して
    'sClassクラスのコンポーネントでExcel操作を行うと動作遅延が発生します。
    'Form上にExcelクラスを設置してから操作を行って下さい。
    Private XlsCreator1 As ComControl.ComExcel

    ''' <summary>
    ''' Default output and template names for the basic list and for the emergency-contact list (the
    ''' _KIN pair); ProcExcel chooses one pair by list type and puts the grade and class before the
    ''' output name.
    ''' </summary>
    Private ReadOnly EXL_SAVE_FILE As String
    Private ReadOnly EXL_SAVE_FILE_KIN As String
    Private ReadOnly EXL_TMP_FILE As String
    Private ReadOnly EXL_TMP_FILE_KIN As String

    ''' <summary>Excel出力処理名を格納する配列</summary>
    ''' <remarks></remarks>
    Private XlsCreateErrorList As List(Of String)

    ''' <summary>
    ''' Key used by UpdateJidoInfo to find the pupil record, independent of the current list
    ''' selection.
    ''' </summary>
    Private DispId As String

    Friend WithEvents txtFax As ComControl.ComEdit
    Friend WithEvents txtTel As ComControl.ComEdit
    Friend WithEvents txtPost As ComControl.ComMask
    Friend WithEvents lstJido As ComControl.ComListJido
    Friend WithEvents pcbJidoPicture As ComControl.ComHimaPicture

    ''' <summary>
    ''' Writes only to the shared JD_BASE object, not the database, so it must run before
    ''' updateD_JIDO for form edits to be saved; an empty pupil list leaves everything unchanged.
    ''' </summary>
    Private Sub SetUpdateData()

        Dim ClJidoBase As ComClass.JD_BASE

        If lstJido.Items.Count = 0 Then
            Exit Sub
        End If

        ' First throws if no entry has the selected JidoId, so the list selection and
        ' C_CL.L_JD_BASE must hold the same pupils.
        ClJidoBase = C_CL.L_JD_BASE.LIST.Where(Function(n) n.JidoId = lstJido.SelectedValue).First


        With ClJidoBase

            ' Combo index 0 is stored as 1 and index 1 as 2, the codes GetPrintDataGaki turns back
            ' into 男 and 女.
            If cmbSex.SelectedIndex <> -1 Then
                .Sex = cmbSex.SelectedIndex + 1
            Else
                ' No selection is stored as 0 (Sex is a number; an empty text cannot be stored).
                .Sex = 0
            End If
            .FName = txtSeitoNameF.Text
            ' Birth and transfer dates are kept as separate year, month and day numbers;
            ' GetPrintDataGaki prints the birth date only when the three form a valid date.
            .Seinen = clsUtil.gfncNullDefInt(txtBirthdayY.text)
            .Seituki = clsUtil.gfncNullDefInt(txtBirthdayM.text)
            .Seihi = clsUtil.gfncNullDefInt(txtBirthdayD.text)
            .Tennen = clsUtil.gfncNullDefInt(txtTensyutsuY.text)
            .Tentuki = clsUtil.gfncNullDefInt(txtTensyutsuM.text)
            .Tenhi = clsUtil.gfncNullDefInt(txtTensyutsuD.text)
            ' When the mask holds no value the postal code is stored as an empty string; otherwise
            ' the displayed Text is kept.
            .Yubin = IIf(txtPost.Value = "", "", txtPost.Text)
            .Adre = txtAddr.Text
            .Tel = txtTel.Text
            .Fax = txtFax.Text
            .Telkin1 = txtTelK1.Text
            .Telkin2 = txtTelK2.Text
            .Renraku = txtKinkyuName.Text
            .Hogo = txtHogosyaName.Text
            .Kankei = txtHogosyaKan.Text
            .Family1 = txtFamilyName1.Text
            .Family2 = txtFamilyName2.Text
            .Family3 = txtFamilyName3.Text
            .Family4 = txtFamilyName4.Text
            .Family5 = txtFamilyName5.Text
            .FKankei1 = txtFamilyKan1.Text
            .FKankei2 = txtFamilyKan2.Text
            .FKankei3 = txtFamilyKan3.Text
            .FKankei4 = txtFamilyKan4.Text
            .FKankei5 = txtFamilyKan5.Text
            .FMemo = txtMemo.Text

        End With

    End Sub

    ''' <summary>
    ''' 児童家族情報の更新処理
    ''' </summary>
    ''' <returns>True:正常 False:異常</returns>
    ''' <remarks></remarks>
    Private Function UpdateJidoInfo() As Boolean

        Dim strImageFile As String

        Try

            ' Looks the pupil up by DispId and does not call SetUpdateData, so form edits reach
            ' the database only if they were copied into the object beforehand.
            Dim wJidou As ComClass.JD_BASE = C_CL.L_JD_BASE.FindData(DispId)

            '画像ファイル名をコピーする
            strImageFile = funcMakeImageFile(wJidou, pcbJidoPicture.Tag.ToString)
            ' Only the file-name part of the returned path is stored in the record, not its
            ' folder.
            wJidou.ImagePass = IO.Path.GetFileName(strImageFile)

            ' Connect sits inside the outer Try, so DisConnect in Finally runs even when the image
            ' copy or the connection fails.
            DBGlobal.G_DB.Connect()

            Try
                DBGlobal.G_DB.BeginTransaction()

                '基本情報を更新
                C_CL.L_JD_BASE.updateD_JIDO(DBGlobal.G_TC.D_TC_INFO)

                DBGlobal.G_DB.Commit()

                Return True

            Catch ex As Exception
                ' Rolls back, then rethrows so the caller sees the error; the function returns
                ' True on success and otherwise exits by exception, never with False.
                DBGlobal.G_DB.RollBack()
                Throw
            End Try

        Finally
            DBGlobal.G_DB.DisConnect(True)
        End Try

    End Function

    ''' <summary>
    ''' 印刷時のデータを更新します。
    ''' </summary>
    ''' <returns>True:正常 False:印刷失敗</returns>
    ''' <remarks></remarks>
    Private Function SavePrintSetting() As Boolean

        Dim strImageFile As String

        Try
            'データ詰め
            SetUpdateData()

            Dim wJidou As ComClass.JD_BASE = C_CL.L_JD_BASE.FindData(lstJido.SelectedValue)

            '画像ファイル名をコピーする
            strImageFile = funcMakeImageFile(wJidou, pcbJidoPicture.Tag.ToString)
            wJidou.ImagePass = IO.Path.GetFileName(strImageFile)

            DBGlobal.G_DB.Connect()

            Try
                'プリント用のトランザクション開始
                DBGlobal.G_DB.BeginTransaction()

                '印刷条件保存
                C_CL.L_JD_BASE.updateD_JIDO(DBGlobal.G_TC.D_TC_INFO)

                '帳票設定存在保存
                Dim TpPrint As TC_PRINT_DEFAULT
                ' The print-default record for this form is saved in the same transaction as the
                ' pupil data, so both commit together or both roll back.
                TpPrint = SetPrintDefault()
                DBGlobal.G_TC.L_TC_PRINT_DEFAULT.SetData(TpPrint)
                DBGlobal.G_TC.L_TC_PRINT_DEFAULT.updateM_PRINT_DEFAULT()

                DBGlobal.G_DB.Commit()

                Return True

            Catch ex As Exception
                DBGlobal.G_DB.RollBack()
                Throw
            End Try

        Finally
            DBGlobal.G_DB.DisConnect(True)
        End Try


    End Function

    ''' <summary>
    ''' 初期表示の帳票設定を取得します。
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function SetPrintDefault() As TC_PRINT_DEFAULT

        Dim wClass As TC_PRINT_DEFAULT
        ' The print default is keyed by the form's Name; the object found is modified in place and
        ' returned, not copied.
        wClass = DBGlobal.G_TC.L_TC_PRINT_DEFAULT.FindData(Me.Name)

        With wClass
            .TeacherId = GL.clsGlobal.G_TeacherId
            .Title = Me.Name
        End With

        Return wClass

    End Function

    ''' <summary>
    ''' 印刷処理
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub ProcPrint()

        ' The selection dialog runs in print mode; Cancel returns before any report object is
        ' created.
        Dim SelectKbn As F_Where_JidouFamily.SelectRpt

        Using SelectForm As New F_Where_JidouFamily
            SelectForm.Owner = Me
            SelectForm.PrintMode = True
            If SelectForm.ShowDialog() = Windows.Forms.DialogResult.Cancel Then
                Exit Sub
            End If
            SelectKbn = SelectForm.SelectRptKbn
        End Using

        ' Declared as Object, so DataSource, Dispose and the viewer assignments are late-bound
        ' calls on whichever report class is chosen.
        Dim RpReport As Object = Nothing
        Dim RpReport2 As Object = Nothing
        ' The basic list needs two report objects, both bound to the same table and shown together
        ' in one viewer; the emergency list uses only the first.
        Select Case SelectKbn

            Case F_Where_JidouFamily.SelectRpt.Kihon
                '基本情報の印刷
                RpReport = New R_JidouFamilyKihon1
                RpReport2 = New R_JidouFamilyKihon2
            Case F_Where_JidouFamily.SelectRpt.Kinkyu
                '緊急連絡先の印刷
                RpReport = New R_JidouFamilyKinkyu
        End Select

        Try
            Using dt As DataTable = Me.GetPrintDataGaki
                ' 印刷用データテーブル設定
                RpReport.DataSource = dt
                If SelectKbn = F_Where_JidouFamily.SelectRpt.Kihon Then
                    RpReport2.DataSource = dt
                End If

                'ビュワー起動
                Using FormViewer As New ComReport.ComViewer
                    FormViewer.ShowInTaskbar = False
                    Select Case SelectKbn
                        Case F_Where_JidouFamily.SelectRpt.Kihon
                            FormViewer.Title = "基本情報リスト"
                        Case F_Where_JidouFamily.SelectRpt.Kinkyu
                            FormViewer.Title = "緊急連絡先リスト"
                    End Select
                    FormViewer.Report = RpReport
                    If SelectKbn = F_Where_JidouFamily.SelectRpt.Kihon Then
                        FormViewer.Report2 = RpReport2
                    End If
                    FormViewer.ShowDialog()
                End Using
            End Using
        Finally
            ' Both reports are disposed here even when building the table or showing the viewer
            ' throws.
            If RpReport IsNot Nothing Then
                RpReport.Dispose()
                RpReport = Nothing
            End If
            If RpReport2 IsNot Nothing Then
                RpReport2.Dispose()
                RpReport2 = Nothing
            End If
        End Try

    End Sub

    ''' <summary>
    ''' 帳票の印刷
    ''' </summary>
    ''' <returns>データテーブル</returns>
    ''' <remarks>
    '''</remarks>
    Function GetPrintDataGaki() As DataTable

        ' Every column is a string, and the report and Excel code read them by these names, so
        ' SetioNameF keeps its spelling in both places.
        Dim dt As New DataTable
        Dim JidoLst As List(Of ComClass.JD_BASE)

        With dt
            .Columns.Add("OutputDate", System.Type.GetType("System.String"))
            .Columns.Add("ClassName", System.Type.GetType("System.String"))
            .Columns.Add("JidoId", System.Type.GetType("System.String"))
            .Columns.Add("Syuseki", System.Type.GetType("System.String"))
            .Columns.Add("SeitoName", System.Type.GetType("System.String"))
            .Columns.Add("SetioNameF", System.Type.GetType("System.String"))
            .Columns.Add("Sex", System.Type.GetType("System.String"))
            .Columns.Add("Birthday", System.Type.GetType("System.String"))
            .Columns.Add("Tel", System.Type.GetType("System.String"))
            .Columns.Add("Hogosya", System.Type.GetType("System.String"))
            .Columns.Add("Kankei", System.Type.GetType("System.String"))
            .Columns.Add("KinkyuTel", System.Type.GetType("System.String"))
            .Columns.Add("Post", System.Type.GetType("System.String"))
            .Columns.Add("Addr", System.Type.GetType("System.String"))
            .Columns.Add("Memo", System.Type.GetType("System.String"))
            .Columns.Add("KinkyuTel1", System.Type.GetType("System.String"))
            .Columns.Add("KinkyuName", System.Type.GetType("System.String"))
            .Columns.Add("KinkyuTel2", System.Type.GetType("System.String"))
            .Columns.Add("Fax", System.Type.GetType("System.String"))
        End With

        Dim G_Gakki As ComSys.SY_GAKI
        G_Gakki = C_CL.SY.L_SY_GAKI.FindData(C_CL.TC.D_TC_INFO.Gakisei, GL.clsGlobal.G_Gaki)

        '専科リストを作成
        Dim selSenka = (From TCSenka In DBGlobal.G_TC.L_TC_SENKA.FindList(GL.clsGlobal.G_Nen, -1) Join SYB In C_CL.SY.L_SY_SUBJECT.LIST On TCSenka.SenkaId Equals SYB.SubjectId Order By SYB.Rank Select String.Format(SYB.Name)).ToList()
        Dim SenkaNames As String = String.Join("・", selSenka.ToArray)

        JidoLst = C_CL.L_JD_BASE.LIST

        ' One row is added for every pupil in C_CL.L_JD_BASE.LIST, not only for the pupil selected
        ' on the form.
        For Each ClJidoBase As JD_BASE In C_CL.L_JD_BASE.LIST

            With ClJidoBase

                Dim dr As DataRow = dt.NewRow

                ' Month and day are padded to two digits, so month 3 and day 7 print as 03 and 07.
                dr("OutputDate") = "出力日：" & String.Format("{0}/{1}/{2}", Now.Year, Now.Month.ToString.PadLeft(2, "0"), Now.Day.ToString.PadLeft(2, "0"))

                ' The class is looked up again for each row from the teacher id and the class
                ' combo, so every row gets the same name, for example Nen 3 and Kumi 2 give "3 年 2
                ' 組".
                Dim ClTcClass As TC_CLASS = DBGlobal.G_TC.L_TC_CLASS.FindData(GL.clsGlobal.G_TeacherId, cmbClass.SelectedValue)
                dr("ClassName") = String.Format("{0} 年 {1} 組", ClTcClass.Nen, ClTcClass.Kumi)
                dr("JidoId") = .JidoId
                dr("Syuseki") = .MeiboNo
                dr("SeitoName") = .Name
                dr("SetioNameF") = .FName

                ' Sex is compared with string codes; 0, which SetUpdateData stores for no
                ' selection, and any other code print as empty.
                Select Case .Sex
                    Case "1"
                        dr("Sex") = "男"
                    Case "2"
                        dr("Sex") = "女"
                    Case Else
                        dr("Sex") = String.Empty
                End Select

                ' Birthday is filled only when year, month and day pass IsDateCheck; a partial or
                ' impossible date prints blank.
                If clsUtil.IsDateCheck(clsUtil.gfncEmptyCnvInt(.Seinen), clsUtil.gfncEmptyCnvInt(.Seituki), clsUtil.gfncEmptyCnvInt(.Seihi)) Then
                    dr("Birthday") = String.Format("{0}年{1}月{2}日", clsUtil.gfncEmptyCnvInt(.Seinen), clsUtil.gfncEmptyCnvInt(.Seituki), clsUtil.gfncEmptyCnvInt(.Seihi))
                Else
                    dr("Birthday") = ""
                End If

                dr("Tel") = .Tel
                dr("Hogosya") = .Hogo
                dr("Kankei") = .Kankei
                ' The first emergency number is preferred, and the second is used only when the
                ' first is empty; for example Telkin1 "" and Telkin2 "x" give "x".
                dr("KinkyuTel") = IIf(.Telkin1 = "", .Telkin2, .Telkin1)
                dr("Post") = .Yubin
                dr("Addr") = .Adre
                dr("Memo") = .FMemo

                dr("KinkyuTel1") = .Telkin1
                dr("KinkyuName") = .Renraku
                dr("KinkyuTel2") = .Telkin2
                dr("Fax") = .Fax

                dt.Rows.Add(dr)

            End With
        Next

        Return dt

    End Function

    ''' <summary>
    ''' Excel出力
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub ProcExcel()

        Dim SelectKbn As F_Where_JidouFamily.SelectRpt

        Using SelectForm As New F_Where_JidouFamily
            SelectForm.Owner = Me
            ' PrintMode False shows the same selection dialog for Excel output.
            SelectForm.PrintMode = False
            If SelectForm.ShowDialog() = Windows.Forms.DialogResult.Cancel Then
                Exit Sub
            End If
            SelectKbn = SelectForm.SelectRptKbn
        End Using

        Dim strExcelName As String
        Dim outputFileName As String = EXL_SAVE_FILE
        '帳票名に年、組追加
        Dim Prefix As String = C_CL.D_CL_INFO.Nen & "年" & C_CL.D_CL_INFO.Kumi & "組_"

        Dim templateName As String = EXL_TMP_FILE

        ' Only the emergency-contact choice switches both the template and the output name; any
        ' other choice keeps the basic-list pair.
        If SelectKbn = F_Where_JidouFamily.SelectRpt.Kinkyu Then
            '緊急連絡先リストの場合
            outputFileName = EXL_SAVE_FILE_KIN
            templateName = EXL_TMP_FILE_KIN
        End If
        ' The grade and class from C_CL.D_CL_INFO go before the name, so Nen 3 and Kumi 2 give
        ' "3年2組_" followed by the default file name.
        outputFileName = Prefix & outputFileName

        '作成したExcelファイル名
        strExcelName = clsUtil.ExcelSaveFileDialog(Me, templateName, outputFileName)

        ' An empty path from the save dialog means nothing is written and no message appears.
        If String.IsNullOrEmpty(strExcelName) = False Then

            'テンプレートファイルから作成してある
            Dim SheetName As String = String.Empty
            If SelectKbn = F_Where_JidouFamily.SelectRpt.Kinkyu Then
                MakeExcelFileKin(strExcelName, SheetName)
            Else
                MakeExcelFile(strExcelName, SheetName)
            End If

            ' The completion message appears only when the maker left no entries in
            ' XlsCreateErrorList.
            If XlsCreateErrorList.Count > 0 Then
                'エラーの場合は終了する
                Exit Sub
            Else
                MS.clsMsg.ShowMessage(Me, MS.clsMsg.メッセージID.その他)
            End If

        End If

    End Sub

    ''' <summary>
    ''' Excel作成処理
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub MakeExcelFile(ByVal strExcelName As String, ByRef prmSheetName As String) 'エクセルファイル名

        ' The error list is recreated on each run, so entries from an earlier export never count
        ' against this one.
        XlsCreateErrorList = New List(Of String)()

        Using dt As DataTable = Me.GetPrintDataGaki

            ' データが無ければ処理終了
            If dt.Rows.Count = 0 Then
                ' With no pupils the method returns before the workbook is opened, leaving the
                ' file as the save dialog produced it.
                Exit Sub
            End If

            ' Row 1 gets the class name in F1 (row 1, column 6) and the output date in L1 (column
            ' 12); the sheet is also renamed to the class name.
            With XlsCreator1
                ' 雛形を開く
                .OpenBook(strExcelName, String.Empty)

                ' クラス名をシート名とする
                .SheetName = dt.Rows(0).Item("ClassName").ToString

                prmSheetName = .SheetName

                ' クラス名
                .Cell(clsUtil.ExlR1C1ToA1(1, 6)).Value = dt.Rows(0).Item("ClassName").ToString

                ' 出力日
                .Cell(clsUtil.ExlR1C1ToA1(1, 12)).Value = "出力日:" & String.Format("{0}/{1}/{2}", Now.Year, Now.Month.ToString.PadLeft(2, "0"), Now.Day.ToString.PadLeft(2, "0"))

                ''作成するExcelの行番号
                Dim 行 As Integer = 2
                ' The row counter starts at 2, so pupils fill rows 3 onward, columns A to L. Each
                ' row gets a hair bottom line, except when (row − 2) is a multiple of 5, which
                ' gives a thin line: row 7 yields 5 Mod 5 = 0, so every fifth pupil is underlined
                ' more heavily.
                For Each dr As DataRow In dt.Rows

                    行 += 1

                    '罫線出力
                    If ((行 - 2) Mod 5) <> 0 Then
                        'ボーダー
                        .Cell("A" & 行 & ":L" & 行).Attr.LineBottom(JalvoRia.ExcelCreator.BorderStyle.Hair, JalvoRia.ExcelCreator.xlColor.Black)
                    Else
                        '罫線
                        .Cell("A" & 行 & ":L" & 行).Attr.LineBottom(JalvoRia.ExcelCreator.BorderStyle.Thin, JalvoRia.ExcelCreator.xlColor.Black)
                    End If

                    '出席番号
                    .Cell(clsUtil.ExlR1C1ToA1(行, 1)).Value = dr.Item("Syuseki")

                    '氏名
                    .Cell(clsUtil.ExlR1C1ToA1(行, 2)).Value = dr.Item("SeitoName").ToString

                    '読み方
                    .Cell(clsUtil.ExlR1C1ToA1(行, 3)).Value = dr.Item("SetioNameF").ToString

                    '性別
                    .Cell(clsUtil.ExlR1C1ToA1(行, 4)).Value = dr.Item("Sex").ToString

                    '誕生日
                    .Cell(clsUtil.ExlR1C1ToA1(行, 5)).Value = dr.Item("Birthday").ToString

                    '電話
                    .Cell(clsUtil.ExlR1C1ToA1(行, 6)).Value = dr.Item("Tel").ToString

                    '保護者
                    .Cell(clsUtil.ExlR1C1ToA1(行, 7)).Value = dr.Item("Hogosya").ToString

                    '関係
                    .Cell(clsUtil.ExlR1C1ToA1(行, 8)).Value = dr.Item("Kankei").ToString

                    '緊急連絡先
                    .Cell(clsUtil.ExlR1C1ToA1(行, 9)).Value = dr.Item("KinkyuTel").ToString

                    '郵便番号
                    .Cell(clsUtil.ExlR1C1ToA1(行, 10)).Value = dr.Item("Post").ToString

                    '住所
                    .Cell(clsUtil.ExlR1C1ToA1(行, 11)).Value = dr.Item("Addr").ToString

                    'メモ
                    .Cell(clsUtil.ExlR1C1ToA1(行, 12)).Value = dr.Item("Memo").ToString

                    ' Excel lets text run into a neighbouring cell only when that cell is empty,
                    ' so this space in column M keeps a long memo in L from spilling past the
                    ' table.
                    .Cell(clsUtil.ExlR1C1ToA1(行, 13)).Value = " "

                Next

                '罫線出力
                If 行 >= 3 Then
                    'ボーダー
                    .Cell("A3:L" & 行).Attr.LineRight(JalvoRia.ExcelCreator.BorderStyle.Hair, JalvoRia.ExcelCreator.xlColor.Black)
                    '罫線
                    .Cell("A" & 行 & ":L" & 行).Attr.LineBottom(JalvoRia.ExcelCreator.BorderStyle.Thin, JalvoRia.ExcelCreator.xlColor.Black)

                    ' 枠線(各行の左端と右端1列)
                    .Cell("A3:A" & 行).Attr.Box(JalvoRia.ExcelCreator.BoxType.Left, JalvoRia.ExcelCreator.BorderStyle.Thin, JalvoRia.ExcelCreator.xlColor.Black)
                    ' After the loop, the table from row 3 to the last row gets hair inner
                    ' vertical lines, a thin bottom line, and thin outer left and right edges.
                    .Cell("L3:L" & 行).Attr.Box(JalvoRia.ExcelCreator.BoxType.Right, JalvoRia.ExcelCreator.BorderStyle.Thin, JalvoRia.ExcelCreator.xlColor.Black)
                End If

                ' A thin line separates the name column B from the columns after it.
                .Cell("B3:B" & 行).Attr.LineRight(JalvoRia.ExcelCreator.BorderStyle.Thin, JalvoRia.ExcelCreator.xlColor.Black)

                ' Closes the workbook with True so the written cells and borders are saved to the
                ' chosen file.
                .CloseBook(True)

            End With

            If XlsCreateErrorList.Count > 0 Then
                ' Any collected errors are joined one per line into a single exception for the
                ' caller.
                Throw New ApplicationException("ExcelCreatorエラー/ " & String.Join(vbCrLf, XlsCreateErrorList.ToArray()))
            End If

        End Using

    End Sub

End Class
