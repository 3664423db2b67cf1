Imports System.Reflection
Imports Xunit
Imports ComClass
Imports ComShare.GL
Imports PRJ_NenkanSui

''' <summary>
''' 030 年間成績推移シート（F_NENKANSUI・F_WHERESUI・R_NenkanSui）。初期データ（先生 T0001・4年1組・児童5人）の一時データベースで、
''' 算数 1学期 の単元 4030101 に児童1 の得点（知技 45/50・思判表 30/50）を入れ、児童2 の名前に "?" を、児童5 を転出(TenFlg 1)にする。
''' </summary>
Public Class NenkanSuiTests
    Implements IDisposable

    ''' <summary>
    ''' Tests the yearly grade-trend sheet on screen, in print and in Excel, each against its own
    ''' temporary database. The message handler records the text of the last message in the shared
    ''' Message field and answers OK. Setup stores two scores for the first child, then edits two
    ''' children directly in D_JIDO. Printing and Excel export go through a 200 ms timer (Answer)
    ''' that fills the condition dialog, captures the previewed report into the shared Printed and
    ''' Rows fields, and types the save path. Dispose restores the message box and grade 4, because
    ''' some tests change G_Nen.
    ''' </summary>
    Private Const 先生 As String = "T0001", 組 As String = "C2026040101"
    ''' <summary>
    ''' Child IDs in MeiboNo order: index 0 has the scores, index 1 has the renamed child and index
    ''' 4 is marked as transferred.
    ''' </summary>
    Private ReadOnly _Ids As List(Of String)
    ''' <summary>
    ''' These fields are Shared because the Shared Answer callback writes them. They survive between
    ''' tests, so each test must refresh them before reading.
    ''' </summary>
    Private Shared Printed As R_NenkanSui
    Private Shared Rows As DataTable
    Private Shared Message As String

    Public Sub New()
        Menu.Start.SetPath(IO.Path.Combine(IO.Path.GetTempPath(), "ns" & Guid.NewGuid().ToString("N")))
        Menu.Start.OpenDatabase()
        Menu.Start.SelectTeacher(先生, 2026, 4, 1)
        Menu.Start.SelectClass(ComDB.DBGlobal.G_TC.L_TC_CLASS.FindData(先生, 組))
        ComShare.MS.clsMsg.MessageBoxHandler = Function(o, t, c, b, i)
                                                   Message = t
                                                   Return DialogResult.OK
                                               End Function
        Dim cl As New CL(ComDB.DBGlobal.G_DB, Nothing, Nothing, Nothing, 先生, 組, ComShare.CS.clsCst.メニューNO.年間成績推移)
        _Ids = cl.L_JD_BASE.FindList(組).OrderBy(Function(j) j.MeiboNo).Select(Function(j) j.JidoId).ToList
        ' Each triple is Nyujun, KantenCd and score: (1, 11, 45) and (2, 12, 30) for unit 4030101,
        ' term 1, subject 3. Both are saved through SetData before updateD_TOKUTEN writes them.
        For Each s In {({1, 11, 45}), ({2, 12, 30})}
            Dim t As JD_TEST = cl.L_JD_TEST.FindData(1, _Ids(0), 3, "4030101", 0, s(0), s(1))
            t.JidoId = _Ids(0) : t.Gaki = 1 : t.SubjectCd = 3 : t.TangenCd = "4030101" : t.Nyujun = s(0) : t.KantenCd = s(1) : t.Tokuten = s(2)
            cl.L_JD_TEST.SetData(t)
        Next
        cl.L_JD_TEST.updateD_TOKUTEN()
        ComDB.DBGlobal.G_DB.Connect()
        ' The ? in the name is kept in cell text but shows up as ・ in the Excel sheet name, as the
        ' Excel test shows.
        ComDB.DBGlobal.G_DB.Execute("UPDATE D_JIDO SET Name = '井上?さくら' WHERE JidoId = '" & _Ids(1) & "'")
        ComDB.DBGlobal.G_DB.Execute("UPDATE D_JIDO SET TenFlg = 1 WHERE JidoId = '" & _Ids(4) & "'")
        ComDB.DBGlobal.G_DB.DisConnect(True)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ComShare.MS.clsMsg.MessageBoxHandler = Function(o, t, c, b, i) If(o Is Nothing, MessageBox.Show(t, c, b, i), MessageBox.Show(o, t, c, b, i))
        ' Tests set G_Nen to 2 or 5, and later tests expect grade 4.
        clsGlobal.G_Nen = 4
        ComDB.DBGlobal.G_DB.DisConnect()
    End Sub

    Private Shared Function Open() As F_NENKANSUI
        Dim f As New F_NENKANSUI
        f.Show()
        Application.DoEvents()
        Return f
    End Function

    Private Shared Sub Run(ByVal o As Object, ByVal strName As String)
        ' Invokes with no arguments, so only parameterless non-public methods can be called this
        ' way.
        o.GetType.GetMethod(strName, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(o, Nothing)
    End Sub

    ''' <summary>印刷条件の基本の部品（児童の範囲）</summary>
    Private Shared Function P(ByVal d As F_WHERESUI, ByVal strName As String) As Object
        ' The range controls are non-public properties declared on the ComHimaSubFormP base, so
        ' they are read through reflection on that type.
        Return GetType(ComControl.ComHimaSubFormP).GetProperty(strName, BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(d)
    End Function

    ''' <summary>範囲 2～5 番で社会を外す</summary>
    Private Shared ReadOnly 範囲で社会なし As Action(Of F_WHERESUI) = Sub(d)
                                                                ' Numbers 2 to 5 are chosen, but child 5 is
                                                                ' transferred, so only children 2, 3 and 4 are
                                                                ' output.
                                                                P(d, "rdbDisp2").Checked = True
                                                                P(d, "txtSyusekiF").Value = 2 : P(d, "txtSyusekiT").Value = 5
                                                                d.chkSyakai.Checked = False
                                                            End Sub

    ''' <summary>印刷条件 F_WHERESUI を act して OK で閉じ、保存先の画面には strFile を入れ、プレビューは帳票を取って閉じるタイマー</summary>
    Private Shared Function Answer(ByVal act As Action(Of F_WHERESUI), Optional ByVal strFile As String = Nothing) As Timer
        Dim tm As New Timer With {.Interval = 200}
        AddHandler tm.Tick, Sub()
                                ' The condition dialog, the preview and the save dialog are each
                                ' handled on whatever tick finds them open.
                                For Each dlg In Application.OpenForms.OfType(Of F_WHERESUI).ToList
                                    act(dlg)
                                    GetType(ComControl.ComHimaSubFormA).GetMethod("btnOK_Click", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(dlg, {Nothing, EventArgs.Empty})
                                Next
                                For Each v In Application.OpenForms.OfType(Of ComReport.ComViewer).ToList
                                    Printed = CType(v.GetType().GetField("_Report", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(v), R_NenkanSui)
                                    Rows = CType(Printed.DataSource, DataTable).Copy
                                    v.Close()
                                Next
                                For Each dlg In Application.OpenForms.Cast(Of Form).Where(Function(x) x.Text = "保存先を指定してください").ToList
                                    Dim cmb = dlg.Controls.Cast(Of Control).SelectMany(Function(c) c.Controls.Cast(Of Control).Concat({c})).OfType(Of ComboBox).First(Function(c) c.Text.EndsWith(".xlsx"))
                                    cmb.Text = strFile
                                    CType(dlg.AcceptButton, Button).PerformClick()
                                Next
                            End Sub
        tm.Start()
        Return tm
    End Function

    ''' <summary>学年 intNen で Excel 出力し、できたブックを返す</summary>
    Private Function Excel(ByVal intNen As Integer, ByVal act As Action(Of F_WHERESUI)) As NPOI.SS.UserModel.IWorkbook
        ' One file per grade (ns4.xlsx, ns5.xlsx and so on). G_Nen is set before the form opens so
        ' that the form and the template follow that grade.
        Dim strFile As String = IO.Path.Combine(Path.P_DBPass, "ns" & intNen & ".xlsx")
        clsGlobal.G_Nen = intNen
        Using f = Open()
            f.lstJido.SelectedValue = _Ids(0)
            Dim tm = Answer(act, strFile)
            Run(f, "OnExcelButton")
            tm.Stop()
        End Using
        Using fs As New IO.FileStream(strFile, IO.FileMode.Open, IO.FileAccess.Read)
            Return NPOI.SS.UserModel.WorkbookFactory.Create(fs)
        End Using
    End Function

    Private Shared Function Text(ByVal sh As NPOI.SS.UserModel.ISheet, ByVal strCell As String) As String
        Dim ref As New NPOI.SS.Util.CellReference(strCell)
        Dim r = sh.GetRow(ref.Row)
        ' A missing row or cell reads as an empty string, so the absent subject blocks compare
        ' equal to "".
        Return If(r Is Nothing OrElse r.GetCell(ref.Col) Is Nothing, "", r.GetCell(ref.Col).ToString)
    End Function

    <Fact>
    Public Sub 児童を選ぶと教科ごとのグラフと凡例が出て4年では英語を隠す()
        Using f = Open()
            f.lstJido.SelectedValue = _Ids(0)
            Assert.Equal("算数", f.lblSansu.Text)
            Assert.True({f.picKokugo, f.picSansu, f.picSyakai, f.picRika, f.picHanrei}.All(Function(pic) pic.Image IsNot Nothing AndAlso pic.Visible))
            ' In grade 4 the English chart and label are hidden. In grade 2 social studies and
            ' science are hidden too.
            Assert.False(f.picEigo.Visible OrElse f.lblEigo.Visible)
        End Using
        clsGlobal.G_Nen = 2
        Using f = Open()
            Assert.False(f.picSyakai.Visible OrElse f.picRika.Visible OrElse f.lblSyakai.Visible)
            Assert.True(f.picKokugo.Visible)
        End Using
    End Sub

    <Fact>
    Public Sub 印刷は番号の範囲か選択中の児童を1人1ページで出し転出児童と選ばない教科は出さない()
        Using f = Open()
            f.lstJido.SelectedValue = _Ids(0)
            Dim tm = Answer(範囲で社会なし)
            Run(f, "OnPrintButton")
            tm.Stop()
            ' Rows come from the captured DataSource: children 2 to 4, with transferred child 5
            ' left out.
            Assert.Equal({_Ids(1), _Ids(2), _Ids(3)}, Rows.Rows.Cast(Of DataRow).Select(Function(r) CStr(r("JidoId"))).ToArray)
            Assert.Equal("4 年 1 組 2 番 井上?さくら", CStr(Rows.Rows(0)("SeitoName")))
            ' Three children give three pages, one page each.
            Assert.Equal(3, Printed.Document.Pages.Count)
            ' Social studies was unchecked, so its picture is hidden while the others keep their
            ' chart images.
            Assert.False(Printed.Detail.Controls("picSubject2").Visible)
            Assert.NotNull(CType(Printed.Detail.Controls("picSubject3"), GrapeCity.ActiveReports.SectionReportModel.Picture).Image)

            tm = Answer(Sub(d) P(d, "rdbDisp1").Checked = True)
            Run(f, "OnPrintButton")
            tm.Stop()
            ' With rdbDisp1 only the child selected in lstJido (child 1) is printed.
            Assert.Equal({_Ids(0)}, Rows.Rows.Cast(Of DataRow).Select(Function(r) CStr(r("JidoId"))).ToArray)
            Assert.Equal("年間成績推移シート", CStr(Rows.Rows(0)("ReportName")))
        End Using
    End Sub

    <Fact>
    Public Sub Excelは児童ごとのシートにグラフと凡例を置き選ばない教科を消し雛形を除いて保護する()
        Message = Nothing
        Dim wb = Excel(4, 範囲で社会なし)
        ' Sheet names are the number followed by the name, with ? shown as ・; the template sheet
        ' is absent.
        Assert.Equal({"2井上・さくら", "3上田 健太", "4江藤 美咲"}, Enumerable.Range(0, wb.NumberOfSheets).Select(Function(i) wb.GetSheetName(i)).ToArray)
        Dim sh = CType(wb.GetSheetAt(0), NPOI.XSSF.UserModel.XSSFSheet)
        Assert.Equal({"年間成績推移シート", "4 年 1 組 2 番 井上?さくら", "国語", ""}, {Text(sh, "A1"), Text(sh, "M1"), Text(sh, "A28"), Text(sh, "A45")})
        ' 3学期制：見出しは C～E に 1～3学期。4年はひな形Ｂで出力日は M68
        Assert.Equal({"1学期", "2学期", "3学期"}, {Text(sh, "C2"), Text(sh, "D2"), Text(sh, "E2")})
        Assert.Equal("出力日:" & Now.ToString("yyyy/MM/dd"), Text(sh, "M68"))
        ' Three subject charts and a legend make four shapes: social was unchecked and grade 4 has
        ' no English.
        Assert.Equal(4, sh.GetDrawingPatriarch().GetShapes().Count)   '国語・算数・理科 と 凡例
        Assert.True(sh.GetCTWorksheet().sheetProtection.objects)
        Assert.Equal(ComShare.MS.clsMsg.GetText(ComShare.MS.clsMsg.メッセージID.保存完了), Message)
    End Sub

    <Fact>
    Public Sub Excelのひな形と出力日の位置は学年で2学期制の見出しは1学期と2学期を両端に置く()
        ComDB.DBGlobal.G_DB.Connect()
        ' Every teacher is switched to a two-term year, and SelectTeacher is run again so the
        ' loaded teacher info picks up the change.
        ComDB.DBGlobal.G_DB.Execute("UPDATE M_SENSEI SET Gakisei = 2")
        ComDB.DBGlobal.G_DB.DisConnect(True)
        Menu.Start.SelectTeacher(先生, 2026, 4, 1)
        Dim sh = CType(Excel(5, Sub(d) P(d, "rdbDisp1").Checked = True).GetSheetAt(0), NPOI.XSSF.UserModel.XSSFSheet)
        ' For grade 5 the template adds English at A62 and moves the output date to M80.
        Assert.Equal({"英語", "出力日:" & Now.ToString("yyyy/MM/dd")}, {Text(sh, "A62"), Text(sh, "M80")})
        Assert.Equal({"1学期", "", "2学期"}, {Text(sh, "C2"), Text(sh, "D2"), Text(sh, "E2")})
        sh = CType(Excel(2, Sub(d) P(d, "rdbDisp1").Checked = True).GetSheetAt(0), NPOI.XSSF.UserModel.XSSFSheet)
        ' Grade 2 has no fourth subject block and puts the output date at M52.
        Assert.Equal({"", "出力日:" & Now.ToString("yyyy/MM/dd")}, {Text(sh, "A45"), Text(sh, "M52")})
        Assert.Equal(3, sh.GetDrawingPatriarch().GetShapes().Count)   '国語・算数 と 凡例
    End Sub

End Class
