Imports System.Reflection
Imports Xunit
Imports ComShare.GL
Imports ComShare.MS
Imports PRJ_TsutiSakusei
Imports PRJ_Preview

''' <summary>
''' 028 通知表プレビュー(F_ImagePreview) と PRJ_TsutiSakusei。初期データ（2026年度 4年1組、先生 T0001）の最初の児童の1学期の
''' 所見・特別活動を ComClass で書き、出荷する標準のレイアウトで動かす。
''' </summary>
Public Class PreviewTests
    Implements IDisposable

    Private ReadOnly _Dir As String = IO.Path.Combine(IO.Path.GetTempPath(), "pv" & Guid.NewGuid().ToString("N"))
    ''' <summary>
    ''' The shipped layout is read from the Xml folder beside the test binaries.
    ''' </summary>
    Private ReadOnly _Xml As String = IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Xml", "標準.xml")
    Private ReadOnly _Jido As ComClass.JD_BASE
    ''' <summary>
    ''' One preview form is reused across Show calls, so size and position carry over between them.
    ''' </summary>
    Private ReadOnly _Form As New F_ImagePreview

    Public Sub New()
        Menu.Start.SetPath(_Dir)
        Menu.Start.OpenDatabase()
        Menu.Start.SelectTeacher("T0001", 2026, 4, 1)
        Dim DB = ComDB.DBGlobal.G_DB
        Dim a As New ComClass.LIST_JD_AYUMI_JIDO(DB, "C2026040101")
        ' Gives the first child term-1 remarks and Yobi2 text, later read by the 総合所見 and 予備項目
        ' items.
        a.SetData(New ComClass.JD_AYUMI_JIDO With {.JidoId = "J2026000001", .Gaki = 1, .Syoken = "よく頑張りました。", .Yobi2 = "なわとび"})
        a.updateD_AYUMI_JIDO()
        Dim i As New ComClass.LIST_JD_INFO(DB, "C2026040101")
        ' Activity and remarks read later through the 児童会活動 and 活動のようす items.
        i.SetData(New ComClass.JD_INFO With {.JidoId = "J2026000001", .Gaki = 1, .Jkatsu = "運営委員会", .TSyoken = "係の仕事に取り組みました。"})
        i.updateD_JIDO_INFO()
        _Jido = New ComClass.LIST_JD_BASE(DB, Nothing, "C2026040101").LIST(0)
        ' The connection is closed once the data is written, before the layout globals are
        ' initialised and loaded.
        ComDB.DBGlobal.G_DB.DisConnect()
        InitializeGlobal()
        ' LoadXML fills the global page, rectangle and system settings that the preview draws
        ' from.
        TsutiXml.LoadXML(_Xml, G_Page, G_Tsuika, G_Rectangle, G_Yobi, G_System, Nothing, Nothing, -1)
        G_Gakunen = 4
        G_Manager = New TsutiManager
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        _Form.Dispose()
        ComDB.DBGlobal.G_DB.DisConnect()
    End Sub

    ''' <summary>図形名・連番・学期の項目をプレビューに表示して、描いた項目（無ければ Nothing）を返す</summary>
    Private Function Show(ByVal strName As String, Optional ByVal intRenNo As Integer = 0, Optional ByVal intGaki As Integer = 1) As Entity
        _Form.児童 = _Jido
        _Form.学期 = intGaki
        _Form.図形名 = strName
        _Form.連番 = intRenNo
        ' Showing only when hidden keeps the size and location the user set.
        If Not _Form.Visible Then _Form.Show()
        _Form.RefreshView()
        ' Entity1 is Nothing when the item is not drawn.
        Return _Form.pnlPreview.Entity1
    End Function

    <Fact>
    Public Sub 項目を児童の学期の文字で表示する()
        Dim en = Show("総合所見")
        Assert.Equal("総合所見", en.SubName)
        Assert.Equal("よく頑張りました。", en.Fields(0).Text)
        Assert.False(_Form.lblNoformat.Visible)
    End Sub

    <Fact>
    Public Sub レイアウトに無い項目と印刷しない学期や教科の項目は表示されない項目です()
        ' An item not in the layout yields Nothing and shows lblNoformat.
        Assert.Null(Show("交流級所見"))
        Assert.True(_Form.lblNoformat.Visible)
        Assert.Null(Show("道徳"))
        ' 道徳 is not printed in term 1 but appears for term 3.
        Assert.Equal("道徳", Show("道徳", 0, 3).SubName)
        ' Subject 2 is not printed, so its subject remarks item is skipped; subject 1 maps to the
        ' Japanese remarks item.
        _Form.対象教科 = 2
        Assert.Null(Show("学習のようす所見評価"))
        _Form.対象教科 = 1
        Assert.Equal("教科別所見（国語）", Show("学習のようす所見評価").SubName)
        Assert.False(_Form.lblNoformat.Visible)
    End Sub

    <Fact>
    Public Sub 特別活動と活動のようすと予備項目は欄でリンク先の項目を探す()
        ' Serial number 3 picks the 児童会活動 column of the nine-field special-activities item.
        Dim en = Show("特別活動の記録", 3)
        Assert.Equal("特別活動の記録", G_Manager.対象図形)
        Assert.Equal(9, G_Manager.対象フィールド.Length)
        Assert.Equal("運営委員会", en.Fields.First(Function(f) f.Name = "児童会活動").Text)
        en = Show("活動のようす")
        Assert.Equal("特別活動の記録（活動のようす）", en.SubName)
        Assert.Equal("係の仕事に取り組みました。", en.Fields(0).Text)
        en = Show("予備項目", 2)
        Assert.Equal(2, G_Manager.対象連番)
        Assert.Equal("なわとび", en.Fields(0).Text)
    End Sub

    <Fact>
    Public Sub 図形名から入力中の図形と欄を決める()
        ' With page 4's entities cleared, the manager still works out the item and column from the
        ' name alone, giving a single field.
        G_Entities(4).Clear()
        Show("特別活動の記録", 3)
        Assert.Equal({"児童会活動"}, G_Manager.対象フィールド)
        Show("活動のようす")
        Assert.Equal("特別活動の記録", G_Manager.対象図形)
        Assert.Equal({"活動のようす"}, G_Manager.対象フィールド)
        Assert.True(_Form.lblNoformat.Visible)
    End Sub

    <Fact>
    Public Sub 閉じても隠れるだけで大きさと位置はそのまま()
        Show("総合所見")
        _Form.Size = New Size(600, 250)
        _Form.Location = New Point(30, 40)
        ' Close only hides the form; it stays undisposed with the same size and position.
        _Form.Close()
        Assert.False(_Form.Visible)
        Assert.False(_Form.IsDisposed)
        Show("総合所見")
        Assert.Equal(New Size(600, 250), _Form.Size)
        Assert.Equal(New Point(30, 40), _Form.Location)
    End Sub

    <Fact>
    Public Sub FontControlなら枠に収まるまで文字を縮める()
        _Form.FontControl = True
        Dim en = Show("出欠備考")
        ' 400 characters overflow the frame, forcing the font to shrink.
        en.Fields(0).Text = New String("あ"c, 400)
        Using bmp As New Bitmap(900, 300), g = Graphics.FromImage(bmp)
            en.Draw(g, PointF.Empty, 4)
            Dim small As Single = en.Fields(0).DrawnSize
            en.SetAutoFontControl(False)
            en.Draw(g, PointF.Empty, 4)
            ' The shrunk text must draw at less than half the size of the unshrunk draw.
            Assert.True(small < en.Fields(0).DrawnSize * 0.5)
        End Using
    End Sub

    <Fact>
    Public Sub 出荷するレイアウトを書式名のファイルから読む()
        Assert.Equal(IO.Path.Combine(Path.P_XmlPass, "標準.xml"), TsutiXml.GetXmlFileName(False, "標準", EnumPaperType.通知票, EnumPattern.Ptn01))
        Assert.Equal("標準", G_System.TsutiName)
        Assert.Equal("A", G_Page(4).GAKUSYU.GakusyuYosu.DetailGakki(1).HyokaKigo(5))
        Assert.Equal(New RectangleF(15, 200, 180, 45), G_Entities(4).FindBySubName("総合所見").Bounds)
        Assert.Equal(2, G_Entities(6).FindLinkItem(1, "予備項目", 2).Fields.Select(Function(f) CInt(f.Name)).Single)
    End Sub

    <Fact>
    Public Sub 書式のファイルが無ければメッセージを出してFalse()
        Dim texts As New List(Of String)
        Dim saved = clsMsg.MessageBoxHandler
        ' The handler is replaced so the message is recorded, and Finally restores it even if the
        ' call throws.
        clsMsg.MessageBoxHandler = Function(o, t, c, b, i)
                                       texts.Add(t)
                                       Return DialogResult.OK
                                   End Function
        Try
            Assert.False(mdlInterface.CheckSyoshiki(Nothing, "無い書式", 0))
        Finally
            clsMsg.MessageBoxHandler = saved
        End Try
        Assert.Equal({"通知表の書式が設定されていません。"}, texts.ToArray)
    End Sub

    <Fact>
    Public Sub メニューから選ぶたびに同じ画面でレイアウトの次の項目を表示する()
        Dim fld = GetType(Menu.F_Menu).GetField("通知表プレビュー", BindingFlags.NonPublic Or BindingFlags.Static)
        ' Resetting the static item index makes the first open show the first layout item, 総合所見.
        GetType(Menu.F_Menu).GetField("プレビュー項目", BindingFlags.NonPublic Or BindingFlags.Static).SetValue(Nothing, 0)
        Try
            Menu.Start.SelectClass(ComDB.DBGlobal.G_TC.L_TC_CLASS.LIST(0))
            ' Returns Nothing on success and stores the form in the static field.
            Assert.Null(Menu.F_Menu.通知表プレビューを開く())
            Dim f = CType(fld.GetValue(Nothing), F_ImagePreview)
            Assert.True(f.Visible)
            Assert.Equal("総合所見", f.Text)
            Assert.Equal("よく頑張りました。", f.pnlPreview.Entity1.Fields(0).Text)
            Menu.F_Menu.通知表プレビューを開く()
            ' A second open reuses the same form and moves on to the next item.
            Assert.Same(f, fld.GetValue(Nothing))
            Assert.Equal("特別活動の記録", f.pnlPreview.Entity1.SubName)
        Finally
            ' The static form is disposed so it does not leak into other tests.
            CType(fld.GetValue(Nothing), Form)?.Dispose()
            ComDB.DBGlobal.G_DB.DisConnect()
        End Try
    End Sub
End Class
