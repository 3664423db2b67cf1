' Lets the user either export the current teacher's M_DOTOKU_KANTEN rows to a new database file or
' import them from such a file, depending on the radio button selected when OK is pressed. Export
' creates the file and writes a one-row M_EXPORT_DOTOKU_HOJOBO header holding Nendo, Nen, teacher
' id and a creation stamp. It then copies the matching rows, all inside a transaction on the new
' file. Import reads that header back through CheckImportDB and rejects files whose Nendo or Nen
' differ from the current globals. It then rewrites the C_TCN viewpoint list in G_DB under one
' transaction, stamping rows with the current teacher id. The term check boxes set up on Shown
' decide which terms the import loop runs for.
Imports System.Text
Imports ComClass
Imports ComDB
Imports ComDB.DBGlobal
Imports ComShare
Imports ComShare.clsUtil
Imports ComShare.CS
Imports ComShare.GL
Imports ComShare.GL.clsGlobal
Imports ComShare.MS.clsMsg
Imports ComSys
Imports ComTeacher
Imports ComLib.DB

Public Class F_SetteiHozon
    Inherits ComControl.ComHimaSubFormA
#Region "Property"
    ''' <summary>
    ''' Holds the in-memory lists that DataImport, CopyHyokaKomoku and CheckKokugoTokuten read and
    ''' write; it is dereferenced without a check, so it must be set before OK is pressed in import
    ''' mode.
    ''' </summary>
    Public Property C_TCN As TCN = Nothing
    Public Property C_CL As CL = Nothing
    ''' <summary>
    ''' {0} receives G_Nen and {1} the teacher's name, giving the default file name offered in the
    ''' save dialog.
    ''' </summary>
    Private Const NEW_SDF_NAME As String = "{0}年{1}先生道徳補助簿設定データ.db"
#End Region
#Region "Constructor"
    Public Sub New()
        InitializeComponent()
    End Sub
#End Region
#Region "Form Event"
    ''' <summary>
    ''' A check box becomes visible only if its term number 1 to 3 appears in the term list for the
    ''' teacher's Gakisei, and each starts checked so that an import covers every listed term by
    ''' default.
    ''' </summary>
    Private Sub F_Setteihozon_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        chkGaki1.Visible = False
        chkGaki2.Visible = False
        chkGaki3.Visible = False
        For Each p As SY_GAKI In DBGlobal.G_SY.L_SY_GAKI.FindList(DBGlobal.G_TC.D_TC_INFO.Gakisei)
            Select Case p.Gaki
                Case 1
                    chkGaki1.Visible = True
                    chkGaki1.Text = p.NmGaki
                    chkGaki1.Checked = True
                Case 2
                    chkGaki2.Visible = True
                    chkGaki2.Text = p.NmGaki
                    chkGaki2.Checked = True
                Case 3
                    chkGaki3.Visible = True
                    chkGaki3.Text = p.NmGaki
                    chkGaki3.Checked = True
            End Select
        Next

        pnlRead.Enabled = False
    End Sub

    ''' <summary>
    ''' Enables the term panel only while the write option is not selected, so term choices apply
    ''' only to import.
    ''' </summary>
    Private Sub rdo_CheckedChanged(sender As Object, e As EventArgs) Handles rdbWrite.CheckedChanged
        If rdbWrite.Checked Then
            pnlRead.Enabled = False
        Else
            pnlRead.Enabled = True
        End If
    End Sub
    ''' <summary>
    ''' Export closes the form with Cancel and import with OK, so only a completed import reports
    ''' OK; any False from a step returns before Close is reached.
    ''' </summary>
    Protected Overrides Function OnOkButton() As Boolean
        If rdbWrite.Checked Then
            If DataExport() = False Then
                Return False
            End If

            Me.DialogResult = DialogResult.Cancel
        Else
            If CheckRead() = False Then
                Return False
            End If
            If DataImport() = False Then
                Return False
            End If

            Me.DialogResult = DialogResult.OK
        End If
        Me.Close()
    End Function
#End Region
#Region "Export Function"
    Private Function DataExport() As Boolean
        Dim strNewDBName As String = String.Format(NEW_SDF_NAME, G_Nen.ToString, DBGlobal.G_TC.D_TC_INFO.TeacherNm)
        Dim strPath As String = clsUtil.SDFSaveDialog(Me, strNewDBName, "保存先を指定してください")
        If String.IsNullOrEmpty(strPath) Then
            Return False
        End If
        ' The file is created before any connection so that newDB.Connect has a database to open;
        ' a creation failure shows a message and returns instead of throwing.
        If clsDB.CreateDataBase(strPath) = False Then
            ShowMessage(Me, メッセージID.ファイル作成失敗)
            Return False
        End If

        Dim newDB As New clsDB
        Try
            G_DB.Connect()
            newDB.Connect(strPath, False)
            ' Only the new file is in a transaction, and G_DB is just the copy source; on failure
            ' the partial export is rolled back and the exception rethrown after Finally closes
            ' both connections.
            newDB.BeginTransaction()

            ' Limits the copy to the current teacher and Nen; the header also records Nendo, so
            ' CheckImportDB can later refuse a file from another year.
            Dim strWhere As String = "TeacherId = " & clsUtil.gfncNullCnvStr(G_TeacherId) & " AND Nen = " & G_Nen.ToString
            CreateTableM_EXPORT(newDB)
            G_DB.CopyTable(newDB, "M_DOTOKU_KANTEN", strWhere, True)

            newDB.Commit()
        Catch ex As Exception
            newDB.RollBack()
            Throw
        Finally
            G_DB.DisConnect(True)
            newDB.DisConnect(True)
        End Try

        ShowMessage(Me, メッセージID.処理終了)
        Return True
    End Function
    ''' <summary>
    ''' Creates the header table that marks a file as an export and inserts one row into it;
    ''' CheckImportDB reads only the first row.
    ''' </summary>
    Public Sub CreateTableM_EXPORT(ByVal DB As clsDB)
        ' CreateTable
        Dim Sql As New StringBuilder
        Sql.AppendLine("CREATE TABLE M_EXPORT_DOTOKU_HOJOBO (")
        Sql.AppendLine("     Nendo          smallint")
        Sql.AppendLine("    ,Nen            tinyint")
        Sql.AppendLine("    ,TeacherId      nvarchar(20)")
        Sql.AppendLine("    ,CreateDateTime nvarchar(30)")
        Sql.AppendLine(")")
        DB.Execute(Sql.ToString, False)

        ' InsertTable
        Sql = New StringBuilder
        ' The stamp has month, day and time but no year; it is stored as text and is only shown
        ' back in the import confirmation.
        Dim strCreateTime As String = Now.ToString("日付:MM/dd 時刻:HH:mm")
        Sql.AppendLine("INSERT INTO M_EXPORT_DOTOKU_HOJOBO (")
        Sql.AppendLine("     Nendo ")
        Sql.AppendLine("    ,Nen ")
        Sql.AppendLine("    ,TeacherId")
        Sql.AppendLine("    ,CreateDateTime ")
        Sql.AppendLine(") VALUES (")
        ' Values are joined into the SQL text through the gfncNullCnv helpers rather than passed
        ' as parameters.
        Sql.AppendLine("     " & gfncNullCnvInt(G_Nendo))
        Sql.AppendLine("    ," & gfncNullCnvInt(G_Nen))
        Sql.AppendLine("    ," & gfncNullCnvStr(G_TC.D_TC_INFO.TeacherId))
        Sql.AppendLine("    ," & gfncNullCnvStr(strCreateTime))
        Sql.AppendLine(")")
        DB.Execute(Sql.ToString, False)
    End Sub
#End Region
#Region "Import Function"
    Private Function CheckRead() As Boolean
        ' At least one term is required; with none checked, the import loop would skip every term.
        If chkGaki1.Checked = False AndAlso chkGaki2.Checked = False AndAlso chkGaki3.Checked = False Then
            ShowMessage(Me, メッセージID.必須項目入力, "学期")
            chkGaki1.Focus()
            Return False
        End If

        Return True
    End Function
    Private Function DataImport() As Boolean
        Dim oldPathSDF As String = clsUtil.SDFOpenDialog(Me, "読込むファイルを指定してください", False)
        If String.IsNullOrEmpty(oldPathSDF) Then
            Return False
        End If

        Dim oldDB As New clsDB
        Try
            ' Mismatched-year and empty files are both rejected before connecting, with G_Nendo
            ' filling both message slots.
            Dim result = oldDB.CheckDB(oldPathSDF)
            If result = clsDB.チェック結果.年度ファイル不整合 OrElse result = clsDB.チェック結果.空ファイル Then
                ShowMessage(Me, メッセージID.年度ファイル不整合, G_Nendo.ToString, G_Nendo.ToString)
                Return False
            End If

            oldDB.Connect(oldPathSDF, False)
            Dim TeacherId As String = String.Empty
            ' CheckImportDB also asks the user to confirm, so a No answer ends here before any
            ' write to G_DB begins.
            If CheckImportDB(oldDB, TeacherId) = False Then
                Return False
            End If
            G_DB.Connect()
            G_DB.BeginTransaction()
            ' Loads the file's viewpoint rows for the teacher id recorded in its header, not the
            ' current one.
            Dim lisDotokuKanten As New LIST_TC_DOTOKU_KANTEN(oldDB, TeacherId, 0)
            '**********************************************************
            ' ↓ 道徳観点マスタ、判定マスタ更新
            '**********************************************************
            For Each sg As SY_GAKI In G_SY.L_SY_GAKI.FindList(DBGlobal.G_TC.D_TC_INFO.Gakisei)
                ' The term number only decides whether the body runs; the calls below don't
                ' receive it, so each checked term repeats the same delete-and-reload.
                If sg.Gaki = 1 AndAlso chkGaki1.Checked = False Then
                    Continue For
                ElseIf sg.Gaki = 2 AndAlso chkGaki2.Checked = False Then
                    Continue For
                ElseIf sg.Gaki = 3 AndAlso chkGaki3.Checked = False Then
                    Continue For
                End If
                ' Every existing row is flagged deleted and flushed first; then the file's rows
                ' are re-added under G_TeacherId and flushed by the second update.
                C_TCN.L_TC_DOTOKU_KANTEN.SetAllDeleteFlag()
                C_TCN.L_TC_DOTOKU_KANTEN.updateM_DOTOKU_KANTEN(DBGlobal.G_DB)
                For Each lst As TC_DOTOKU_KANTEN In lisDotokuKanten.LIST
                    lst.TeacherId = G_TeacherId
                    C_TCN.L_TC_DOTOKU_KANTEN.SetData(lst)
                Next
                C_TCN.L_TC_DOTOKU_KANTEN.updateM_DOTOKU_KANTEN(DBGlobal.G_DB)
            Next
            '**********************************************************
            ' ↑ 道徳観点マスタ、判定マスタ更新
            '**********************************************************

            G_DB.Commit()
        Catch ex As Exception
            ' Only G_DB holds a transaction here; oldDB is only read.
            G_DB.RollBack()
            Throw
        Finally
            DBGlobal.G_DB.DisConnect(True)
            oldDB.DisConnect(True)
        End Try

        ShowMessage(Me, メッセージID.インポート終了)
        Return True
    End Function
    ''' <summary>
    ''' prmTeacherId is set only on the success path and left unchanged on every False return.
    ''' </summary>
    Private Function CheckImportDB(ByVal DB As clsDB, ByRef prmTeacherId As String) As Boolean
        If DB.IsExist("M_EXPORT_DOTOKU_HOJOBO") = False Then
            ShowMessage(Me, メッセージID.エクスポートテーブル存在なし)
            Return False
        End If

        Dim strSQL As New StringBuilder
        strSQL.AppendLine("SELECT ")
        strSQL.AppendLine("      Nendo ")
        strSQL.AppendLine("     ,Nen ")
        strSQL.AppendLine("     ,TeacherId ")
        strSQL.AppendLine("     ,CreateDateTime ")
        strSQL.AppendLine("FROM ")
        strSQL.AppendLine("     M_EXPORT_DOTOKU_HOJOBO ")

        Using dr As DataTable = DB.Fill(strSQL.ToString)
            ' Both the header's Nendo and Nen must equal G_Nendo and G_Nen, or the file is
            ' refused.
            If CInt(dr.Rows(0)("Nendo").ToString) <> G_Nendo OrElse CInt(dr.Rows(0)("Nen").ToString) <> G_Nen Then
                ShowMessage(Me, メッセージID.年度選択所属確認)
                Return False
            End If

            If ShowMessage(Me, メッセージID.エクスポート確認, dr.Rows(0)("CreateDateTime").ToString) = Windows.Forms.DialogResult.No Then
                Return False
            End If
            prmTeacherId = dr.Rows(0)("TeacherId").ToString()
        End Using

        Return True
    End Function
#End Region
#Region "Method"
    ''' <summary>
    ''' Returns True at the first unit of subject KG, picked with gaki -1, whose kind is unit or
    ''' viewpoint and which has score data in G_DB; units of other kinds are ignored.
    ''' </summary>
    Private Function CheckKokugoTokuten() As Boolean
        Dim lstTan As List(Of TC_TANGEN) = C_TCN.L_TC_TANGEN.PickupTangen(C_TCN, -1, CInt(clsCst.教科コード.KG.ToID))
        Dim bool As Boolean = False
        For Each l As TC_TANGEN In lstTan
            Select Case l.TangenKbn.ToString
                Case clsCst.単元区分.単元.ToID, clsCst.単元区分.観点.ToID
                    If Not LIST_JD_TOKUTEN_HOJO.HasTokutenData(G_DB, CInt(clsCst.教科コード.KG.ToID), l.TangenCd) Then
                        Continue For
                    End If
                    bool = True
                    Exit For
            End Select
        Next
        Return bool
    End Function
    ''' <summary>
    ''' Merges prmTC_TANGEN_HOJO into C_TCN unit by unit and leaves alone any unit that already has
    ''' score data; returns True if at least one unit was skipped for that reason.
    ''' </summary>
    Private Function CopyHyokaKomoku(ByVal prmTC_TANGEN_HOJO As LIST_TC_TANGEN_HOJO, ByVal prmGaki As Integer, ByVal prmSubjectCd As Integer, ByVal prmKanjiKotoba As Integer) As Boolean
        Dim lstTan As List(Of TC_TANGEN) = C_TCN.L_TC_TANGEN.PickupTangen(C_TCN, prmGaki, prmSubjectCd)
        Dim bool As Boolean = False
        For Each l As TC_TANGEN In lstTan
            Select Case l.TangenKbn.ToString
                Case clsCst.単元区分.単元.ToID, clsCst.単元区分.観点.ToID
                    If LIST_JD_TOKUTEN_HOJO.HasTokutenData(G_DB, prmSubjectCd, l.TangenCd) Then
                        bool = True
                        Continue For
                    End If
                    Dim lstH As List(Of TC_TANGEN_HOJO) = C_TCN.L_TC_TANGEN_HOJO.FindList(prmSubjectCd, l.TangenCd)
                    Dim lst As List(Of TC_TANGEN_HOJO) = prmTC_TANGEN_HOJO.FindList(prmSubjectCd, l.TangenCd)
                    For Each mT As TC_TANGEN_HOJO In lstH
                        ' When the import list for the unit is empty, only some existing rows are
                        ' flagged: KantenCd 4 if prmKanjiKotoba is 1, otherwise 5 or 6. For
                        ' example, existing codes 3, 4 and 5 flag only 4 with prmKanjiKotoba 1,
                        ' and only 5 with any other value. When imports exist, every existing row
                        ' is flagged.
                        If lst.Count = 0 Then
                            If prmKanjiKotoba = 1 Then
                                If mT.KantenCd <> 4 Then
                                    Continue For
                                End If
                            Else
                                If mT.KantenCd <> 5 AndAlso mT.KantenCd <> 6 Then
                                    Continue For
                                End If
                            End If
                        End If
                        ' フラグを立てる
                        mT.DelFlg = clsCst.フラグ.立っている
                    Next

                    ' Imported rows take the current teacher id and are unflagged before SetData,
                    ' so the flush below keeps them.
                    For Each mT As TC_TANGEN_HOJO In lst
                        ' フラグを下げる
                        mT.TeacherId = G_TeacherId
                        mT.DelFlg = clsCst.フラグ.立っていない
                        C_TCN.L_TC_TANGEN_HOJO.SetData(mT)
                    Next
            End Select
        Next
        ' One flush after all units writes every flag and SetData change made in the loop.
        C_TCN.L_TC_TANGEN_HOJO.updateM_TANGEN_HOJO()
        Return bool
    End Function
#End Region
End Class
