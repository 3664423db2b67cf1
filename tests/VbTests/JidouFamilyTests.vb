Imports System.Reflection
Imports Xunit
Imports ComShare.GL
Imports PRJ_JidouFamily

''' <summary>
''' 025 家庭情報：児童のカード(F_JidouFamily)と一覧(F_JidouFamilyL)。初期データの 4年1組 の児童で動かす。
''' </summary>
Public Class JidouFamilyTests
    Implements IDisposable

    ''' <summary>
    ''' Unlike the other fixtures, this one keeps the real message-box handler; the postal test
    ''' swaps it and puts it back in Finally.
    ''' </summary>
    Public Sub New()
        Menu.Start.SetPath(IO.Path.Combine(IO.Path.GetTempPath(), "jf" & Guid.NewGuid().ToString("N")))
        Menu.Start.OpenDatabase()
        Dim login = ComDB.DBGlobal.G_SY.L_SY_LOGIN.LIST(0)
        Menu.Start.SelectTeacher(login.TeacherId, 2026, Math.Max(login.Nen, 1), 1)
        Menu.Start.SelectClass(ComDB.DBGlobal.G_TC.L_TC_CLASS.LIST(0))
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ComDB.DBGlobal.G_DB.DisConnect()
    End Sub

    ''' <summary>
    ''' Returns the same instance with its own type, so callers reach form-specific members.
    ''' </summary>
    Private Shared Function Open(Of T As Form)(ByVal f As T) As T
        f.Show()
        Application.DoEvents()
        Return f
    End Function

    Private Shared Function Run(ByVal f As Object, ByVal strName As String, ParamArray args() As Object) As Object
        Return f.GetType.GetMethod(strName, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(f, args)
    End Function

    Private Shared Function DbValue(ByVal strCol As String, ByVal strJidoId As String) As Object
        ComDB.DBGlobal.G_DB.Connect()
        Try
            ' The column name is spliced into the SQL while the id is a parameter; Rows(0) expects
            ' the child to exist.
            Return ComDB.DBGlobal.G_DB.Fill("SELECT " & strCol & " FROM D_JIDO WHERE JidoId = @id", New Dictionary(Of String, Object) From {{"@id", strJidoId}}).Rows(0)(0)
        Finally
            ComDB.DBGlobal.G_DB.DisConnect(True)
        End Try
    End Function

    <Fact>
    Public Sub カードの入力は児童を替えると保存され開き直しても残る()
        Dim strId As String
        Using f = Open(New F_JidouFamily)
            ' Index 1 is used so that switching back to index 0 is a real change that saves the
            ' card.
            f.lstJido.SelectedIndex = 1
            ' SelectedValue is the child id used for the database checks.
            strId = f.lstJido.SelectedValue
            Assert.Equal(f.C_CL.L_JD_BASE.FindData(strId).Name, f.lblSeitoName.Text)
            f.txtTel.Text = "03-1111-2222"
            f.cmbSex.SelectedIndex = 1
            ' The Validated handler is run directly, as a focus change would run it.
            Run(f, "txtItem_Validated", f.txtTel, EventArgs.Empty)
            f.lstJido.SelectedIndex = 0
        End Using
        Assert.Equal("03-1111-2222", DbValue("Tel", strId))
        Using f = Open(New F_JidouFamily)
            f.lstJido.SelectedValue = strId
            Assert.Equal({"03-1111-2222", "1"}, {f.txtTel.Text, f.cmbSex.SelectedIndex.ToString})
        End Using
    End Sub

    <Fact>
    Public Sub クリアはカードを空にし閉じると空のまま保存する()
        Dim strId As String
        Using f = Open(New F_JidouFamily)
            strId = f.lstJido.SelectedValue
            f.txtTel.Text = "03-1111-2222"
            Run(f, "btnClear_Click", f.btnClear, EventArgs.Empty)
            ' Clearing leaves no sex chosen (-1); closing then saves Tel as empty and Sex as 0.
            Assert.Equal(-1, f.cmbSex.SelectedIndex)
            Assert.True(CBool(Run(f, "OnCloseButton")))
        End Using
        Assert.Equal({"", "0"}, {DbValue("Tel", strId).ToString, DbValue("Sex", strId).ToString})
    End Sub

    <Fact>
    Public Sub 出力するリストと一覧のカーソルの方向は前回の選択で開く()
        Using w = Open(New F_Where_JidouFamily)
            w.rdoList2.Checked = True
            ' OK stores the chosen list. Both forms are reopened together below to show that each
            ' kept its last choice.
            Run(w, "OnOkButton")
        End Using
        Using f = Open(New F_JidouFamilyL)
            f.rdbCursor2.Checked = True
            Run(f, "OnCloseButton")
        End Using
        Using w = Open(New F_Where_JidouFamily), f = Open(New F_JidouFamilyL)
            Assert.Equal({True, True}, {w.rdoList2.Checked, f.rdbCursor2.Checked})
        End Using
    End Sub

    <Fact>
    Public Sub 選んだ画像は閉じる時にseitoへ年度_学年_組_番号の名で写す()
        ' An 8×8 GIF is written to the temporary folder as the chosen picture.
        Dim strSrc As String = IO.Path.Combine(Path.P_TemporaryPath, "face.gif")
        Using bmp As New Bitmap(8, 8)
            bmp.Save(strSrc, Imaging.ImageFormat.Gif)
        End Using
        Using f = Open(New F_JidouFamily)
            f.lstJido.SelectedIndex = 1
            Dim jd = f.C_CL.L_JD_BASE.FindData(f.lstJido.SelectedValue)
            ' The Tag holds the chosen source path; on close the file is copied into seito.
            f.pcbJidoPicture.Tag = strSrc
            Run(f, "OnCloseButton")
            ' MeiboNo is written with two digits, so number 3 becomes 03; the database keeps only
            ' this file name.
            Dim strName As String = String.Format("2026_{0}_{1}_{2:00}.png", f.C_CL.D_CL_INFO.Nen, f.C_CL.D_CL_INFO.Kumi, jd.MeiboNo)
            Assert.Equal(strName, DbValue("ImagePass", jd.JidoId))
            Assert.True(IO.File.Exists(IO.Path.Combine(Path.P_ImagePass, "seito", strName)))
        End Using
    End Sub

    <Fact>
    Public Sub 郵便番号が不正なら警告を出す()
        ' A full ddd-dddd code passes; a partly filled mask or seven digits without the hyphen
        ' fails.
        Assert.True(clsJidouFamily.IsPost("123-4567"))
        Assert.False(clsJidouFamily.IsPost("12 -    "))
        Assert.False(clsJidouFamily.IsPost("1234567"))
        Dim saved = ComShare.MS.clsMsg.MessageBoxHandler
        Dim strText As String = Nothing
        ' The handler captures the warning text instead of showing it.
        ComShare.MS.clsMsg.MessageBoxHandler = Function(o, t, c, b, i)
                                                  strText = t
                                                  Return DialogResult.OK
                                              End Function
        Try
            Using f = Open(New F_JidouFamily)
                f.txtPost.Value = "12"
                Run(f, "txtPost_Validated", f.txtPost, EventArgs.Empty)
                ' 12 is incomplete, so the warning names 郵便番号.
                Assert.Equal(ComShare.MS.clsMsg.GetText(ComShare.MS.clsMsg.メッセージID.M157_Warning, "郵便番号"), strText)
            End Using
        Finally
            ComShare.MS.clsMsg.MessageBoxHandler = saved
        End Try
    End Sub

    <Fact>
    Public Sub 一覧は表示を切り替え貼付をチェックし閉じる時に保存する()
        Using f = Open(New F_JidouFamilyL)
            Dim sh = f.FpSpread1_Sheet1
            ' Two header rows plus one row per child; column 1 is locked.
            Assert.Equal(2 + f.C_CL.L_JD_BASE.LIST.Count, sh.RowCount)
            Assert.True(sh.Cells(2, 1).Locked)
            f.rdoKinkyu.PerformClick()
            ' The emergency view shows column 12 and hides columns 7 and 14.
            Assert.Equal({False, True, False}, {sh.Columns(7).Visible, sh.Columns(12).Visible, sh.Columns(14).Visible})
            Dim e As New ComSpread.PasteItemCheckEventArgs With {.PasteRow = 2, .PasteCol = 5, .PasteValue = "12345"}
            Run(f, "FpSpread1_PasteItemCheck2", f.FpSpread1, e)
            ' "12345" pasted into column 5 is cancelled and the value emptied.
            Assert.True(e.Cancel)
            Assert.Equal("", e.PasteValue)
            sh.Cells(2, 12).Text = "090-1234-5678"
            ' Column 0's Tag carries the row's child id.
            Dim strId As String = CStr(sh.Cells(2, 0).Tag)
            ' Closing saves the edit as Telkin1 of that child.
            Assert.True(CBool(Run(f, "OnCloseButton")))
            Assert.Equal("090-1234-5678", DbValue("Telkin1", strId))
        End Using
    End Sub

    <Fact>
    Public Sub 一覧表入力を閉じた後もマウスで戻るを押すと閉じる()
        Using f = Open(New F_JidouFamily)
            ' btnIchiranhyo_Click waits on the list form, so a timer closes it. The test then
            ' presses btnClose with GakuToreTests.マウスで押す and checks that the card closes.
            Dim t As New Timer With {.Interval = 200}
            AddHandler t.Tick, Sub()
                                   For Each l In Application.OpenForms.OfType(Of F_JidouFamilyL).ToList
                                       l.Close()
                                   Next
                               End Sub
            t.Start()
            Run(f, "btnIchiranhyo_Click", f, EventArgs.Empty)
            t.Stop()
            GakuToreTests.マウスで押す(f.btnClose)
            Assert.False(f.Visible)
        End Using
    End Sub

    <Fact>
    Public Sub 一覧は誕生日の無い児童の年月日を空で出す()
        Using f = Open(New F_JidouFamilyL)
            Dim sh = f.FpSpread1_Sheet1
            ' The first child has no birthday, so year, month and day show empty.
            Assert.Equal({"", "", ""}, {sh.Cells(2, 2).Text, sh.Cells(2, 3).Text, sh.Cells(2, 4).Text})
        End Using
    End Sub

    <Fact>
    Public Sub 印刷は基本情報の2帳票か緊急連絡先をビューアに出す()
        Dim titles As New List(Of String)
        Dim pages As New List(Of Integer)
        For Each blnKinkyu In {False, True}
            Using f = Open(New F_JidouFamily)
                Dim t As New Timer With {.Interval = 200}
                ' Each tick answers the condition form with the list for this pass, then collects
                ' a viewer's title and closes it once its document has pages.
                AddHandler t.Tick, Sub()
                                       For Each w In Application.OpenForms.OfType(Of F_Where_JidouFamily).ToList
                                           w.rdoList2.Checked = blnKinkyu
                                           w.rdoList1.Checked = Not blnKinkyu
                                           Run(w, "OnOkButton")
                                           w.DialogResult = DialogResult.OK
                                       Next
                                       For Each v In Application.OpenForms.OfType(Of ComReport.ComViewer).ToList
                                           If v.Viewer.Document Is Nothing OrElse v.Viewer.Document.Pages.Count = 0 Then Continue For ' 帳票を Run する前（題名もまだ）：次の刻みで
                                           titles.Add(v.Text) : v.Close()
                                       Next
                                   End Sub
                t.Start()
                Run(f, "OnPrintButton")
                t.Stop()
            End Using
        Next
        ' Exactly one viewer per pass: the basic list, then the emergency list.
        Assert.Equal({"基本情報リスト", "緊急連絡先リスト"}, titles.ToArray)
        Using f = Open(New F_JidouFamily)
            Dim dt As DataTable = f.GetPrintDataGaki
            ' Each of the three reports gives one page from the same print data.
            For Each rpt As GrapeCity.ActiveReports.SectionReport In {New R_JidouFamilyKihon1, New R_JidouFamilyKihon2, New R_JidouFamilyKinkyu}
                rpt.DataSource = dt
                rpt.Run()
                Assert.Single(rpt.Document.Pages)
            Next
        End Using
    End Sub

    <Fact>
    Public Sub Excelはひな形に学級名と児童を1行ずつ書く()
        Using f = Open(New F_JidouFamily)
            For Each p In {({"基本情報リスト.xlsx", "MakeExcelFile", "L3"}), ({"緊急連絡先リスト.xlsx", "MakeExcelFileKin", "I3"})}
                Dim strFile As String = IO.Path.Combine(Path.P_TemporaryPath, p(0))
                IO.File.Copy(IO.Path.Combine(ComShare.clsUtil.GetTemplateDir(), p(0)), strFile, True)
                f.C_CL.L_JD_BASE.LIST(0).FMemo = "メモ1"
                f.C_CL.L_JD_BASE.LIST(0).Fax = "03-9"
                ' Reflection copies ByRef arguments back into the array, so args(1) is read after
                ' the call and holds the sheet name.
                Dim args() As Object = {strFile, ""}
                Run(f, p(1), args)
                Dim x As New JalvoRia.ExcelCreator.Xls.XlsCreator
                x.OpenBook(strFile, "")
                ' Row 3 is the first child: B3 holds the name, and L3 holds the memo in the basic
                ' list or I3 the fax in the emergency list.
                Assert.Equal({f.C_CL.L_JD_BASE.LIST(0).Name, If(p(2) = "L3", "メモ1", "03-9"), args(1)},
                             {x.Cell("B3").Value.ToString, x.Cell(p(2)).Value.ToString, x.SheetName})
                x.CloseBook(False)
            Next
        End Using
    End Sub

    <Fact>
    Public Sub 印刷データの性別と誕生日と緊急連絡先の決まり()
        Using f = Open(New F_JidouFamily)
            Dim lst = f.C_CL.L_JD_BASE.LIST
            f.lstJido.SelectedValue = lst(0).JidoId
            f.cmbSex.SelectedIndex = 1
            ' Index 1 is stored as 2, which prints as 女; a stored 0 prints empty.
            Run(f, "SetUpdateData")
            Assert.Equal(2, lst(0).Sex)
            lst(1).Sex = 0
            lst(0).Seinen = 2015 : lst(0).Seituki = 2 : lst(0).Seihi = 28
            ' 2015-02-28 is a real date and prints in 年月日 form; 2015-02-30 is not and prints
            ' empty.
            lst(1).Seinen = 2015 : lst(1).Seituki = 2 : lst(1).Seihi = 30
            lst(0).Telkin1 = "" : lst(0).Telkin2 = "090-2"
            ' With Telkin1 empty the second number is used; otherwise the first is used.
            lst(1).Telkin1 = "090-1" : lst(1).Telkin2 = "090-2"
            Dim dt As DataTable = f.GetPrintDataGaki
            Assert.Equal({"女", "", "2015年2月28日", "", "090-2", "090-1"},
                         {dt.Rows(0)("Sex"), dt.Rows(1)("Sex"), dt.Rows(0)("Birthday"), dt.Rows(1)("Birthday"), dt.Rows(0)("KinkyuTel"), dt.Rows(1)("KinkyuTel")})
        End Using
    End Sub

    <Fact>
    Public Sub 児童のいない組の一覧は見出しだけで開く()
        ComDB.DBGlobal.G_DB.Connect()
        ' All children are deleted, so the list has only its two header rows.
        ComDB.DBGlobal.G_DB.Execute("DELETE FROM D_JIDO")
        ComDB.DBGlobal.G_DB.DisConnect(True)
        Using f = Open(New F_JidouFamilyL)
            ' The reason value 0 is cast to the enum ProcSearch takes.
            Run(f, "ProcSearch", CType(0, ComControl.ComHimaFormB.画面表示理由), New Object() {})
            Assert.Equal(2, f.FpSpread1_Sheet1.RowCount)
        End Using
    End Sub

    <Fact>
    Public Sub GIFの画像はPNGの形式で写す()
        Dim strSrc As String = IO.Path.Combine(Path.P_TemporaryPath, "face.gif")
        Using bmp As New Bitmap(8, 8)
            bmp.Save(strSrc, Imaging.ImageFormat.Gif)
        End Using
        Using f = Open(New F_JidouFamily)
            Dim strDest As String = CStr(Run(f, "funcMakeImageFile", f.C_CL.L_JD_BASE.LIST(0), strSrc))
            ' The leading bytes are checked rather than the extension, so the copy's actual format
            ' is tested.
            Assert.Equal({&H89, &H50, &H4E, &H47}, IO.File.ReadAllBytes(strDest).Take(4).Select(Function(b) CInt(b)).ToArray)
        End Using
    End Sub

End Class
