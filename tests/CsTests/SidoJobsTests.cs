/*
 * Drives the F_Sido form and the forms it opens through whole jobs: print ranges, Excel export,
 * edit screens, CSV, data creation and closing. Checks read back the forms' state, the exported
 * files, or direct queries on the current database file. The constructor points the shared globals
 * at a fresh data directory, opens the database, and selects a teacher and class. It also swaps
 * the global message box handler for one that records each text and answers Yes. Helpers reach
 * non-public members by reflection, and Watch polls on a timer for forms that open during a
 * blocking call. It fills file dialogs with a path and hands every other new form to the test's
 * callback. Dispose restores the handler, disposes leftover forms and disconnects the shared
 * database.
 */
using System;
using System.Collections.Generic;
using System.Data;
using System.IO;
using System.Linq;
using System.Reflection;
using System.Text;
using ComDB;
using PRJ_Sido;
using Xunit;
using clsGlobal = ComShare.GL.clsGlobal;
using WinForms = System.Windows.Forms;

namespace CsTests
{
    /// <summary>
    /// 049 F_Sido の仕事（印刷の範囲・Excel・編集画面・CSV・データ作成・終了）：4年1組（starter data、児童 5 人）、担任でない先生として開く。
    /// </summary>
    public class SidoJobsTests : IDisposable
    {
        /// <summary>
        /// Each test instance gets its own directory, which SetPath makes the data location, so
        /// database changes made by one test never reach the next.
        /// </summary>
        private readonly string _Dir = Path.Combine(Path.GetTempPath(), "sidojob" + Guid.NewGuid().ToString("N"));
        private readonly List<string> _Msgs = new List<string>();
        /// <summary>
        /// The previous handler is kept so Dispose can put it back, because the handler is a static
        /// shared with all other code in the process.
        /// </summary>
        private readonly Func<WinForms.IWin32Window, string, string, WinForms.MessageBoxButtons, WinForms.MessageBoxIcon, WinForms.DialogResult> _OldHandler;

        public SidoJobsTests()
        {
            // The order matters: the path is set before the database opens, and SelectClass reads
            // the first entry of the class list held in DBGlobal.G_TC after SelectTeacher.
            global::Menu.Start.SetPath(_Dir);
            global::Menu.Start.OpenDatabase();
            global::Menu.Start.SelectTeacher("T0001", 2026, 4, 1);
            global::Menu.Start.SelectClass(DBGlobal.G_TC.L_TC_CLASS.LIST[0]);
            // This is set after SelectTeacher, and the last test repeats the assignment after
            // selecting the teacher again.
            DBGlobal.G_TC.D_TC_INFO.TeacherKbn = 2;
            _OldHandler = ComShare.MS.clsMsg.MessageBoxHandler;
            // The replacement answers Yes without showing a box, so confirmations never block.
            // Every message text lands in _Msgs, which tests count or join into failure messages.
            ComShare.MS.clsMsg.MessageBoxHandler = (o, t, c, b, i) => { _Msgs.Add(t); return WinForms.DialogResult.Yes; };
        }

        public void Dispose()
        {
            ComShare.MS.clsMsg.MessageBoxHandler = _OldHandler;
            // Only forms from the code under test are disposed, and ToList takes a snapshot first
            // because disposing a form changes Application.OpenForms.
            foreach (var f in WinForms.Application.OpenForms.Cast<WinForms.Form>().Where(x => x.GetType().Assembly != typeof(SidoJobsTests).Assembly).ToList()) f.Dispose();
            DBGlobal.G_DB.DisConnect();
        }

        #region 共通

        /// <summary>
        /// These flags are always combined with DeclaredOnly inside a walk up BaseType, because a
        /// private member declared on a base class is not found through the derived type.
        /// </summary>
        private const BindingFlags NP = BindingFlags.NonPublic | BindingFlags.Public | BindingFlags.Instance;

        /// <summary>
        /// Returns the first property, then field, with this name found from the most derived type
        /// upward, and throws MissingMemberException when none matches.
        /// </summary>
        private static object M(object o, string name)
        {
            for (var t = o.GetType(); t != null; t = t.BaseType)
            {
                var p = t.GetProperty(name, NP | BindingFlags.DeclaredOnly);
                if (p != null) return p.GetValue(o);
                var fi = t.GetField(name, NP | BindingFlags.DeclaredOnly);
                if (fi != null) return fi.GetValue(o);
            }
            throw new MissingMemberException(name);
        }

        /// <summary>
        /// Matches the method by name and argument count only, taking the first such overload on
        /// the most derived type. An exception thrown inside arrives wrapped in
        /// TargetInvocationException.
        /// </summary>
        private static object Call(object o, string name, params object[] args)
        {
            for (var t = o.GetType(); t != null; t = t.BaseType)
            {
                var m = t.GetMethods(NP | BindingFlags.DeclaredOnly).FirstOrDefault(x => x.Name == name && x.GetParameters().Length == args.Length);
                if (m != null) return m.Invoke(o, args);
            }
            throw new MissingMethodException(name);
        }

        /// <summary>
        /// Raising Click through the protected OnClick works for any control type, not only
        /// buttons.
        /// </summary>
        private static void Click(WinForms.Control c)
        {
            Call(c, "OnClick", EventArgs.Empty);
        }

        /// <summary>
        /// Searches nested child controls too. A missing name fails with an index error and a wrong
        /// type with a cast error, which is enough for a test.
        /// </summary>
        private static T Ctl<T>(WinForms.Control f, string name) where T : WinForms.Control
        {
            return (T)f.Controls.Find(name, true)[0];
        }

        /// <summary>
        /// The form is shown and messages are pumped before the radio button is set, so the form
        /// has finished loading by then. yousiki picks rdbYousiki1 to rdbYousiki4.
        /// </summary>
        private static F_Sido OpenSido(int yousiki = 2)
        {
            var f = new F_Sido();
            f.Show();
            WinForms.Application.DoEvents();
            ((WinForms.RadioButton)M(f, "rdbYousiki" + yousiki)).Checked = true;
            return f;
        }

        /// <summary>Excel ボタンで出席番号 1～last の児童を path へ書き出す（F_Where で番号の範囲を選ぶ）</summary>
        private void ExportExcel(F_Sido f, string path, int last)
        {
            // The F_Where answer chooses the roll-number range 1 to last. The save dialog that
            // follows is filled with path by Watch itself.
            Watch(w =>
            {
                if (!(w is F_Where)) return false;
                Ctl<WinForms.RadioButton>(w, "rdbJido2").Checked = true;
                Ctl<WinForms.Control>(w, "txtMeiboNo1").Text = "1";
                Ctl<WinForms.Control>(w, "txtMeiboNo2").Text = last.ToString();
                Click(Ctl<WinForms.Control>(w, "btnOK"));
                return true;
            }, path, () => Call(f, "OnExcelButton"));
            // The recorded message texts become the failure text, so a refused export shows why.
            Assert.True(File.Exists(path), string.Join("/", _Msgs));
        }

        /// <summary>
        /// act の間、開いた画面を一度ずつ answer に渡す（answer が true を返した画面は済み）。Mono のファイルの画面には path を入れて保存する
        /// </summary>
        private static void Watch(Func<WinForms.Form, bool> answer, string path, Action act)
        {
            // Forms already visible before act are marked done, so only forms opened during act
            // are offered to answer or filled as dialogs.
            var done = new HashSet<WinForms.Form>(WinForms.Application.OpenForms.Cast<WinForms.Form>().Where(x => x.Visible));
            // A Windows Forms timer ticks on the UI message loop, which keeps running inside the
            // modal dialogs that act blocks on; that is what lets these callbacks handle forms
            // while act has not returned.
            var timer = new WinForms.Timer { Interval = 200 };
            timer.Tick += (s, e) =>
            {
                // A snapshot is taken because answering a form can close it or open another,
                // changing OpenForms during the loop.
                foreach (var w in WinForms.Application.OpenForms.Cast<WinForms.Form>().Where(x => !done.Contains(x) && x.Visible).ToList())
                {
                    // A file dialog is recognised by its type name. Its first editable combo box
                    // gets the path, and its accept button is clicked.
                    if (w.GetType().FullName.Contains("DialogForm"))
                    {
                        done.Add(w);
                        Descendants(w).OfType<WinForms.ComboBox>().First(c => c.DropDownStyle == WinForms.ComboBoxStyle.DropDown).Text = path;
                        ((WinForms.Button)w.AcceptButton).PerformClick();
                    }
                    else if (answer(w))
                    {
                        // A form whose answer returns false stays unmarked and is offered again on
                        // the next tick, for example a viewer whose pages have not loaded yet.
                        done.Add(w);
                    }
                }
            };
            timer.Start();
            // The timer is stopped and disposed even when act throws, so a failing test leaves no
            // timer firing into later tests.
            try { act(); }
            finally { timer.Stop(); timer.Dispose(); }
        }

        /// <summary>
        /// Yields every nested control depth-first, each parent before its children.
        /// </summary>
        private static IEnumerable<WinForms.Control> Descendants(WinForms.Control c)
        {
            foreach (WinForms.Control x in c.Controls)
            {
                yield return x;
                foreach (var y in Descendants(x)) yield return y;
            }
        }

        /// <summary>
        /// Opens a separate connection to the given file and closes it in finally, so checks see
        /// what actually reached that file rather than in-memory lists.
        /// </summary>
        private static DataTable Query(string file, string sql)
        {
            var db = new ComLib.DB.clsDB();
            db.Connect(file, false);
            try { return db.Fill(sql); } finally { db.DisConnect(); }
        }

        #endregion

        /// <summary>印刷：F_Where で出席番号 2～3・表だけを選ぶと S01～S05 を覚え、2 人の表だけがプレビューに出る</summary>
        [Fact]
        public void 印刷_範囲の設定を覚えて選んだ児童の表をプレビュー()
        {
            var f = OpenSido();
            // pages stays -1 if no viewer with pages was seen, which makes the page assertion
            // fail.
            int pages = -1;
            try
            {
                Watch(w =>
                {
                    if (w is F_Where)
                    {
                        Ctl<WinForms.RadioButton>(w, "rdbJido2").Checked = true;
                        Ctl<WinForms.Control>(w, "txtMeiboNo1").Text = "2";
                        Ctl<WinForms.Control>(w, "txtMeiboNo2").Text = "3";
                        Ctl<WinForms.CheckBox>(w, "chkPage2").Checked = false;
                        Click(Ctl<WinForms.Control>(w, "btnOK"));
                        return true;
                    }
                    var v = w as ComReport.ComViewer;
                    // A viewer with an empty document is skipped until a later tick, so the count
                    // is read only after pages exist.
                    if (v == null || v.Viewer.Document.Pages.Count == 0) return false;
                    pages = v.Viewer.Document.Pages.Count;
                    v.Close();
                    return true;
                }, null, () => Call(f, "OnPrintButton"));
                var pd = (ComTeacher.TC_PRINT_DEFAULT)M(f, "_TC_PRINT_DEFAULT");
                // S02 and S03 hold the entered range 2 and 3, and S01 is 2 for the range choice,
                // the same value the GetPrintData test sets to select by roll number.
                Assert.Equal(new[] { "2", "2", "3", "1", "0" }, new[] { pd.S01, pd.S02, pd.S03, pd.S04, pd.S05 });
                // Two pupils are in the range and only one page kind is left checked, giving two
                // pages.
                Assert.Equal(2, pages);
            }
            finally { f.Close(); f.Dispose(); }
        }

        /// <summary>F_Where：番号の範囲が逆（3～2）なら閉じずに入力エラー、在籍の無い範囲なら存在なし</summary>
        [Fact]
        public void F_Where_逆の範囲と児童の居ない範囲はOKにならない()
        {
            var sido = OpenSido();
            // The F_Where shares sido's C_CL, so reloading that object later changes what this
            // form sees.
            var f = new F_Where { C_CL = sido.C_CL, TC_PRINT_DEFAULT = new ComTeacher.TC_PRINT_DEFAULT(), TC_PRINT_DEFAULT_NAME = "F_Sido", ExecMode = F_Where.起動モード.印刷, PrintMode = F_Where.印刷モード.様式２ };
            try
            {
                f.Show();
                WinForms.Application.DoEvents();
                Ctl<WinForms.RadioButton>(f, "rdbJido2").Checked = true;
                Ctl<WinForms.Control>(f, "txtMeiboNo1").Text = "3";
                Ctl<WinForms.Control>(f, "txtMeiboNo2").Text = "2";
                // The reversed range 3 to 2 is refused and adds the first message.
                Assert.False((bool)Call(f, "OnOkButton"));
                DBGlobal.G_DB.Connect();
                // Adding 10 to every roll number moves them out of the range 1 to 2 entered next;
                // LoadData then reloads the shared class data so F_Where sees the change.
                DBGlobal.G_DB.Execute("UPDATE D_JIDO_CLASS SET MeiboNo = MeiboNo + 10");
                DBGlobal.G_DB.DisConnect();
                sido.C_CL.LoadData(clsGlobal.G_TeacherId, clsGlobal.G_ClassId, sido.MenuNo);
                Ctl<WinForms.Control>(f, "txtMeiboNo1").Text = "1";
                Assert.False((bool)Call(f, "OnOkButton"));
                // Two messages, one for each refused OK.
                Assert.Equal(2, _Msgs.Count);
            }
            finally { f.Dispose(); sido.Close(); sido.Dispose(); }
        }

        /// <summary>Excel：様式ごとのひな形に児童 1 人 1 シートで書き出す（最初のひな形シートは消える）</summary>
        [Theory]
        [InlineData(1, "AW8")]
        [InlineData(2, null)]
        [InlineData(3, null)]
        [InlineData(4, null)]
        public void Excel_様式のひな形に児童ごとのシート(int yousiki, string nameCell)
        {
            var f = OpenSido(yousiki == 3 ? 2 : yousiki);
            if (yousiki == 3) ((WinForms.RadioButton)M(f, "rdbYousiki3")).Checked = true;
            var path = Path.Combine(_Dir, "sido" + yousiki + ".xlsx");
            try
            {
                ExportExcel(f, path, 5);
                var x = new JalvoRia.ExcelCreator.Xls.XlsCreator();
                x.OpenBook(path, "");
                try
                {
                    // The range 1 to 5 covers all five pupils, one sheet each.
                    Assert.Equal(5, x.SheetCount);
                    x.SheetNo = 0;
                    // Only style 1 names a cell whose value is checked; the other cases check the
                    // sheet count alone.
                    if (nameCell != null) Assert.Equal("青木 一郎", x.Cell(nameCell).Value.ToString());
                }
                finally { x.CloseBook(false); }
            }
            finally { f.Close(); f.Dispose(); }
        }

        /// <summary>Excel 様式4：出力日を表の頭（FB4）と裏の頭（FB80）の両方に書く</summary>
        [Fact]
        public void Excel_様式4は出力日を表と裏に書く()
        {
            var f = OpenSido(4);
            var path = Path.Combine(_Dir, "sido4date.xlsx");
            try
            {
                ExportExcel(f, path, 1);
                var x = new JalvoRia.ExcelCreator.Xls.XlsCreator();
                x.OpenBook(path, "");
                try
                {
                    x.SheetNo = 0;
                    var date = "出力日：" + DateTime.Now.ToString("yyyy/MM/dd");
                    Assert.Equal(date, Convert.ToString(x.Cell("FB4").Value));
                    Assert.Equal(date, Convert.ToString(x.Cell("FB80").Value));
                }
                finally { x.CloseBook(false); }
            }
            finally { f.Close(); f.Dispose(); }
        }

        /// <summary>GetPrintData1～4：画面用は選択中の児童 1 行、印刷用は S01 = 2 なら出席番号 S02～S03 の児童</summary>
        [Theory]
        [InlineData(1)]
        [InlineData(2)]
        [InlineData(3)]
        [InlineData(4)]
        public void GetPrintData_画面は選択中の児童_印刷は番号の範囲(int n)
        {
            var f = OpenSido();
            try
            {
                // With false, the data is for the screen: one row for the pupil selected when the
                // form opens.
                var dt = (DataTable)Call(f, "GetPrintData" + n, false);
                Assert.Equal(1, dt.Rows.Count);
                Assert.Contains("青木 一郎", dt.Rows[0]["JidoNm"].ToString());
                var pd = (ComTeacher.TC_PRINT_DEFAULT)M(f, "_TC_PRINT_DEFAULT");
                // S01 "2" selects by roll number, and 2 to 4 gives three rows.
                pd.S01 = "2"; pd.S02 = "2"; pd.S03 = "4";
                dt = (DataTable)Call(f, "GetPrintData" + n, true);
                Assert.Equal(3, dt.Rows.Count);
            }
            finally { f.Close(); f.Dispose(); }
        }

        /// <summary>編集：総合的な学習・外国語活動・特活・総合所見・道徳の画面で 1 学期の欄に書いた文が閉じるとデータベースに入り、F_Sido の学級データに読み直される</summary>
        [Theory]
        [InlineData("btnEditSou", "F_Sougou", "SGnaiyo")]
        [InlineData("btnEditGai", "F_English", "GKatsudo")]
        [InlineData("btnEditTok", "F_JIDOU_KATSUDO", "GkatsuM")]
        [InlineData("btnEditSkn", "F_Syoken", "Syoken")]
        [InlineData("btnEditDtk", "F_Syoken", "DotokuSyoken")]
        public void 編集_書いた文が保存されプレビューに戻る(string button, string form, string column)
        {
            var f = OpenSido();
            try
            {
                Watch(w =>
                {
                    if (w.GetType().Name != form) return false;
                    // F_Syoken's first-term field is txtSyoken1; the other edit forms use txt1_0.
                    Ctl<WinForms.Control>(w, form == "F_Syoken" ? "txtSyoken1" : "txt1_0").Text = "よくがんばった";
                    Click((WinForms.Control)M(w, "btnClose"));
                    return true;
                }, null, () => Call(f, "btnEdit_Click", M(f, button), EventArgs.Empty));
                // The query reads the database file directly, proving that closing the edit form
                // saved the text.
                var dt = Query(ComShare.GL.Path.P_CURRENTDB, "SELECT " + column + " FROM D_JIDO_INFO WHERE JidoId = 'J2026000001' AND Gaki = 1");
                Assert.Equal("よくがんばった", dt.Rows[0][0]);
                // The property is looked up by the column name, so each case checks the same field
                // in F_Sido's reloaded in-memory record.
                Assert.Equal("よくがんばった", f.C_CL.L_JD_INFO.FindData(1, "J2026000001").GetType().GetProperty(column).GetValue(f.C_CL.L_JD_INFO.FindData(1, "J2026000001")));
            }
            finally { f.Close(); f.Dispose(); }
        }

        private static F_Syoken OpenSyoken()
        {
            var f = new F_Syoken { JidoId = "J2026000001", ExecMode = F_Syoken.起動モード.総合所見 };
            f.Show();
            WinForms.Application.DoEvents();
            return f;
        }

        /// <summary>総合所見：児童情報の貼り付け（F_PasteOption を OK）で 1 学期の学習・生活の様子が所見の欄に入る</summary>
        [Fact]
        public void 総合所見_児童情報を貼り付ける()
        {
            var sido = OpenSido();
            var info = sido.C_CL.L_JD_INFO.FindData(1, "J2026000001");
            // The record found in the class data is filled in and stored with SetData.
            // updateD_JIDO_INFO then writes it through the shared connection, which must be opened
            // around the call.
            info.JidoId = "J2026000001"; info.Gaki = 1; info.Study = "音読が上手"; info.Life = "係活動に熱心";
            sido.C_CL.L_JD_INFO.SetData(info);
            DBGlobal.G_DB.Connect();
            sido.C_CL.L_JD_INFO.updateD_JIDO_INFO();
            DBGlobal.G_DB.DisConnect();
            var f = OpenSyoken();
            try
            {
                Watch(w =>
                {
                    if (!(w is F_PasteOption)) return false;
                    Click(Ctl<WinForms.Control>(w, "btnOK"));
                    return true;
                }, null, () => Call(f, "btnPasteJido_Click", f, EventArgs.Empty));
                var text = Ctl<WinForms.Control>(f, "txtSyoken1").Text;
                Assert.Contains("音読が上手", text);
                Assert.Contains("係活動に熱心", text);
            }
            finally { f.Dispose(); sido.Close(); sido.Dispose(); }
        }

        /// <summary>総合所見：みまもりノートの貼り付け（F_Class で児童のノートを選ぶ）で所見の欄に入り、閉じると D_JIDO_INFO に書く</summary>
        [Fact]
        public void 総合所見_みまもりノートを貼り付けて保存()
        {
            DBGlobal.G_DB.Connect();
            // Inserting a note directly gives the pupil exactly one note; the VALUES list is
            // positional, so it follows the table's column order.
            DBGlobal.G_DB.Execute("INSERT INTO D_MIMAMORI VALUES (1, 'J2026000001', '鈴木', '', '掃除を進んで行った', 2026, 5, 10, '0000000000', '')");
            DBGlobal.G_DB.DisConnect();
            var f = OpenSyoken();
            try
            {
                // The Enter handler of txtSyoken1 runs before pasting, as focusing the field
                // would, and the assertion then expects the note text in that field.
                Call(f, "txtSyoken_Enter", M(f, "txtSyoken1"), EventArgs.Empty);
                Watch(w =>
                {
                    if (!(w is PRJ_MimamoriNote.F_Class)) return false;
                    // Single requires exactly one note item, the one inserted above.
                    Click(Descendants(w).OfType<PRJ_MimamoriNote.TokoItem>().Single().Controls.Find("btnPaste", true)[0]);
                    return true;
                }, null, () => Call(f, "btnPasteNote_Click", f, EventArgs.Empty));
                Assert.Contains("掃除を進んで行った", Ctl<WinForms.Control>(f, "txtSyoken1").Text);
                // OnCloseButton returning true means the form allowed closing; the query then
                // shows the text was written to the file.
                Assert.True((bool)Call(f, "OnCloseButton"));
                Assert.Contains("掃除を進んで行った", Query(ComShare.GL.Path.P_CURRENTDB, "SELECT Syoken FROM D_JIDO_INFO WHERE JidoId = 'J2026000001' AND Gaki = 1").Rows[0][0].ToString());
            }
            finally { f.Dispose(); }
        }

        /// <summary>総合所見の画面のボタン：文例・一括入力・道徳あゆみの画面が開く</summary>
        [Fact]
        public void 総合所見_文例一括入力道徳あゆみの画面を開く()
        {
            var f = OpenSyoken();
            var opened = new List<string>();
            try
            {
                foreach (var b in new[] { "btnBunrei_Click", "btnAllInput_Click", "btnDotokuAyumi_Click" })
                {
                    Watch(w =>
                    {
                        // Only modal forms other than F_Syoken are answered here. A non-modal form
                        // does not block act and is collected after it returns from forms owned by
                        // f.
                        if (w is F_Syoken || !w.Modal) return false;
                        opened.Add(w.GetType().Name);
                        w.Close();
                        return true;
                    }, null, () => Call(f, b, f, EventArgs.Empty));
                    opened.AddRange(WinForms.Application.OpenForms.Cast<WinForms.Form>().Where(w => w.Owner == f && w.Visible).Select(w => w.GetType().Name));
                }
                // Distinct keeps a form counted once if both ways record it, and the order must
                // follow the three buttons.
                Assert.Equal(new[] { "ComJidoBunrei", "F_SyokenIchiran", "F_DotokuAyumi" }, opened.Distinct());
            }
            finally { f.Dispose(); }
        }

        /// <summary>文科省参考様式の Excel の資料：国語～外国語のどの教科（音楽など）の学年の評価も持つ</summary>
        [Fact]
        public void 文科省参考様式の資料は音楽の評価も持つ()
        {
            var f = OpenSido();
            try
            {
                // The evaluation is set only in the in-memory class data, and GetPrintData2 is
                // expected to place it in column Hyoka6_0_4 of its first row.
                f.C_CL.L_JD_SIDO_HYOKA.SetData(new ComClass.JD_SIDO_HYOKA { JidoId = "J2026000001", Gaki = 9, SubjectCd = 6, KantenCd = 11, Hyoka = "A" });
                var dt = (DataTable)Call(f, "GetPrintData2", false);
                Assert.Equal("A", dt.Rows[0]["Hyoka6_0_4"].ToString());
            }
            finally { f.Close(); f.Dispose(); }
        }

        /// <summary>教科別所見：書いた所見を閉じるときに D_SIDO_TOKUGAKU へ書く</summary>
        [Fact]
        public void 教科別所見_閉じるとD_SIDO_TOKUGAKUに書く()
        {
            var sido = OpenSido();
            // The form shares sido's C_TCN and C_CL objects.
            var f = new F_KyokaSyoken { C_TCN = sido.C_TCN, C_CL = sido.C_CL, JidoId = "J2026000001" };
            try
            {
                f.Show();
                WinForms.Application.DoEvents();
                Ctl<WinForms.Control>(f, "txtSyoken").Text = "計算が正確";
                Assert.True((bool)Call(f, "OnCloseButton"));
                var dt = Query(ComShare.GL.Path.P_CURRENTDB, "SELECT * FROM D_SIDO_TOKUGAKU WHERE JidoId = 'J2026000001'");
                // The text may be in any column of any returned row, so the check does not depend
                // on which column holds it.
                Assert.Contains(dt.Rows.Cast<DataRow>(), r => r.ItemArray.Contains("計算が正確"));
            }
            finally { f.Dispose(); sido.Close(); sido.Dispose(); }
        }

        /// <summary>CSV：F_CsvEdit_Exp の書き出しは Shift-JIS で児童 5 人の行。F_CsvEdit で「項目名を書き出さない」を外すと M_SIDO_CSV に入り、見出しの行が付く</summary>
        [Fact]
        public void CSV_ShiftJISで児童の行_項目名の設定で見出し()
        {
            var sido = OpenSido();
            var path = Path.Combine(_Dir, "sido.csv");
            var f = new F_CsvEdit_Exp { C_TCN = sido.C_TCN, C_CL = sido.C_CL };
            try
            {
                f.Show(sido);
                WinForms.Application.DoEvents();
                // The answer always returns false, because only the save dialog, which Watch fills
                // with path, is expected.
                Watch(w => false, path, () => Call(f, "btnExp_Click", f, EventArgs.Empty));
                var lines = File.ReadAllLines(path, Encoding.GetEncoding(932));
                // Five lines, one per pupil and no heading, under the default settings.
                Assert.Equal(5, lines.Length);
                Assert.StartsWith("\"2026\",\"4\",\"1\",\"1\",\"青木 一郎\"", lines[0]);
                using (var edit = new F_CsvEdit { C_TCN = sido.C_TCN })
                {
                    edit.Show();
                    WinForms.Application.DoEvents();
                    Ctl<WinForms.CheckBox>(edit, "chkCsvKakidasi").Checked = false;
                    Assert.True((bool)Call(edit, "OnCloseButton"));
                }
                // Closing F_CsvEdit stored the unchecked setting as "0" in M_SIDO_CSV.
                Assert.Equal("0", Query(ComShare.GL.Path.P_CURRENTDB, "SELECT DISTINCT CsvKakidasi FROM M_SIDO_CSV").Rows[0][0].ToString());
                path = Path.Combine(_Dir, "sido2.csv");
                Watch(w => false, path, () => Call(f, "btnExp_Click", f, EventArgs.Empty));
                lines = File.ReadAllLines(path, Encoding.GetEncoding(932));
                // Six lines: the heading plus the five pupil rows.
                Assert.Equal(6, lines.Length);
                Assert.StartsWith("\"年度\"", lines[0]);
            }
            finally { f.Dispose(); sido.Close(); sido.Dispose(); }
        }

        /// <summary>データ作成：CSV と MDB（ひな形を写して M_CLASS 1 行・D_SIDO_HENKAN に児童 5 行）</summary>
        [Theory]
        [InlineData("CSV")]
        [InlineData("MDB")]
        public void データ作成_CSVとMDB(string mode)
        {
            // The path is set before F_Sido opens, pointing at the template database in the test
            // output folder.
            ComShare.GL.Path.P_KikanHenkanPass = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Template", "KikanHenkan.db");
            var f = OpenSido();
            var path = Path.Combine(_Dir, "data." + mode.ToLower());
            try
            {
                Watch(w =>
                {
                    if (!(w is F_Sido_Exp)) return false;
                    Ctl<WinForms.RadioButton>(w, mode == "CSV" ? "rdbCsv" : "rdbMdb").Checked = true;
                    Click(Ctl<WinForms.Control>(w, "btnOK"));
                    return true;
                }, path, () => Call(f, "btnDataCreate_Click", f, EventArgs.Empty));
                if (mode == "CSV")
                {
                    // Six lines for the five pupils.
                    Assert.Equal(6, File.ReadAllLines(path, Encoding.GetEncoding(932)).Length);
                }
                else
                {
                    // The created database file is queried directly with the same helper used for
                    // the current database.
                    Assert.Equal(1, Query(path, "SELECT * FROM M_CLASS").Rows.Count);
                    var rows = Query(path, "SELECT strName FROM D_SIDO_HENKAN").Rows;
                    Assert.Equal(5, rows.Count);
                }
            }
            finally { f.Close(); f.Dispose(); }
        }

        /// <summary>F_Where 抄本：学校名などを OK で M_SENSEI に書く</summary>
        [Fact]
        public void F_Where_抄本は学校の情報をM_SENSEIに書く()
        {
            var sido = OpenSido();
            var f = new F_Where { C_CL = sido.C_CL, TC_PRINT_DEFAULT = new ComTeacher.TC_PRINT_DEFAULT { S01 = "1", S04 = "1" }, TC_PRINT_DEFAULT_NAME = "F_Sido", ExecMode = F_Where.起動モード.印刷, PrintMode = F_Where.印刷モード.抄本, JidoId = "J2026000001" };
            try
            {
                f.Show();
                WinForms.Application.DoEvents();
                Ctl<WinForms.Control>(f, "txtGako").Text = "みどり小学校";
                // The recorded messages become the failure text if OK is refused.
                Assert.True((bool)Call(f, "OnOkButton"), string.Join("/", _Msgs));
                Assert.Equal("みどり小学校", Query(ComShare.GL.Path.P_CURRENTDB, "SELECT Gako FROM M_SENSEI WHERE TeacherId = 'T0001'").Rows[0][0]);
            }
            finally { f.Dispose(); sido.Close(); sido.Dispose(); }
        }

        /// <summary>Excel持出・読込：教科所見の区分で F_ReadWriteSelect を開く。所見一覧：F_SyokenExcel を開く</summary>
        [Fact]
        public void Excel持出読込と所見一覧の画面を開く()
        {
            var f = OpenSido();
            var opened = new List<string>();
            try
            {
                Func<WinForms.Form, bool> close = w =>
                {
                    if (w is F_Sido) return false;
                    // For F_ReadWriteSelect, the P_Kubun value is appended, so the assertion also
                    // checks which section the form opened for.
                    opened.Add(w.GetType().Name + (w is PRJ_ExcelReadWrite.F_ReadWriteSelect ? ":" + ((PRJ_ExcelReadWrite.F_ReadWriteSelect)w).P_Kubun : ""));
                    w.Close();
                    return true;
                };
                Watch(close, null, () => Click((WinForms.Control)M(f, "btnExcelRWGai")));
                Watch(close, null, () => Call(f, "OnSyokenButton"));
                Assert.Equal(new[] { "F_ReadWriteSelect:指導_教科所見", "F_SyokenExcel" }, opened);
            }
            finally { f.Close(); f.Dispose(); }
        }

        /// <summary>CSV の設定の保存：.db に書き出し、項目名を変えてから読み込むと元に戻る</summary>
        [Fact]
        public void 設定の保存_書き出したdbを読み込むと戻る()
        {
            var sido = OpenSido();
            var path = Path.Combine(_Dir, "settei.db");
            var tcn = sido.C_TCN;
            try
            {
                // Default rows are inserted first so RetsuSort has a first entry to change.
                tcn.L_TC_SIDO_CSV.InsertDefaultData("T0001", 4);
                var first = tcn.L_TC_SIDO_CSV.RetsuSort().First();
                // run builds one action per direction. Both write and read use the same path,
                // which Watch enters into the file dialog.
                Func<bool, Action> run = write => () =>
                {
                    using (var f = new F_SetteiHozon { C_TCN = tcn })
                    {
                        f.Show();
                        Ctl<WinForms.RadioButton>(f, write ? "rdbWrite" : "rdbRead").Checked = true;
                        Call(f, "OnOkButton");
                    }
                };
                Watch(w => false, path, run(true));
                Assert.True(File.Exists(path));
                // Changing the name after writing lets the read-back show its effect: after
                // reading the file, the first entry no longer has the changed name.
                first.HenshuNm = "変更";
                tcn.L_TC_SIDO_CSV.SetData(first);
                Watch(w => false, path, run(false));
                Assert.NotEqual("変更", tcn.L_TC_SIDO_CSV.RetsuSort().First().HenshuNm);
            }
            finally { sido.Close(); sido.Dispose(); }
        }

        /// <summary>印刷の F_Where で選んだ範囲は、そのあと編集の画面を開いて閉じても、終了で M_PRINT_DEFAULT に書かれ次に開くと戻る</summary>
        [Fact]
        public void 印刷の設定は編集の画面を開いたあとも終了で書かれ次に開くと戻る()
        {
            var f = OpenSido();
            try
            {
                Watch(w =>
                {
                    if (w is F_Where)
                    {
                        Ctl<WinForms.RadioButton>(w, "rdbJido2").Checked = true;
                        Ctl<WinForms.Control>(w, "txtMeiboNo1").Text = "2";
                        Ctl<WinForms.Control>(w, "txtMeiboNo2").Text = "3";
                        Ctl<WinForms.CheckBox>(w, "chkPage2").Checked = false;
                        Click(Ctl<WinForms.Control>(w, "btnOK"));
                        return true;
                    }
                    if (w.GetType().Name == "F_Sougou") { Click((WinForms.Control)M(w, "btnClose")); return true; }
                    if (!(w is ComReport.ComViewer)) return false;
                    w.Close();
                    return true;
                }, null, () => { Call(f, "OnPrintButton"); Call(f, "btnEdit_Click", M(f, "btnEditSou"), EventArgs.Empty); });
                // Closing is what writes the remembered print settings to M_PRINT_DEFAULT.
                Assert.True((bool)Call(f, "OnCloseButton"));
            }
            finally { f.Close(); f.Dispose(); }
            // The query runs after the form is disposed and reads the file directly.
            var dt = Query(ComShare.GL.Path.P_CURRENTDB, "SELECT S01, S02, S03, S04, S05 FROM M_PRINT_DEFAULT WHERE Title = 'F_Sido'");
            Assert.Equal(new object[] { "2", "2", "3", "1", "0" }, dt.Rows[0].ItemArray);
            // Selecting the teacher again and resetting TeacherKbn as the constructor does lets
            // the new F_Sido load the stored settings afresh.
            global::Menu.Start.SelectTeacher("T0001", 2026, 4, 1);
            DBGlobal.G_TC.D_TC_INFO.TeacherKbn = 2;
            var g = OpenSido();
            try
            {
                var pd = (ComTeacher.TC_PRINT_DEFAULT)M(g, "_TC_PRINT_DEFAULT");
                Assert.Equal(new[] { "2", "2", "3", "1", "0" }, new[] { pd.S01, pd.S02, pd.S03, pd.S04, pd.S05 });
            }
            finally { g.Close(); g.Dispose(); }
        }

        /// <summary>終了：様式の選択を M_PRINT_DEFAULT（Title = F_Sido）に書く</summary>
        [Fact]
        public void 終了_様式の選択をM_PRINT_DEFAULTに書く()
        {
            var f = OpenSido(4);
            try
            {
                Assert.True((bool)Call(f, "OnCloseButton"));
                var dt = Query(ComShare.GL.Path.P_CURRENTDB, "SELECT * FROM M_PRINT_DEFAULT WHERE Title = 'F_Sido'");
                // Closing leaves exactly one row for this title.
                Assert.Equal(1, dt.Rows.Count);
            }
            finally { f.Close(); f.Dispose(); }
        }
    }
}
