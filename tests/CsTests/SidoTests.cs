/*
 * Drives the F_Sido form through reflection against a database opened in a fresh temporary
 * directory, with a teacher and the first class selected before each test. Open shows the form,
 * stores print defaults (title and S01) that decide the report variant, checks a form-number radio
 * button and calls the non-public ProcSearch, after which tests read the preview report, the
 * viewer or the data-building methods. Member and Call reach non-public members by name. Tests
 * that open another window start a WinForms timer before the blocking call, so the tick handler
 * can find that window, act on it and close it.
 */
using System;
using System.Linq;
using System.Reflection;
using ComDB;
using GrapeCity.ActiveReports;
using GrapeCity.ActiveReports.SectionReportModel;
using PRJ_Sido;
using Xunit;
using WinForms = System.Windows.Forms;

namespace CsTests
{
    /// <summary>
    /// 049 F_Sido のプレビューと印刷：4年1組（starter data、児童 5 人）。様式と設定（外国語活動形式・SidoKyokaSyoken の S01）で帳票が決まる。
    /// </summary>
    public class SidoTests : IDisposable
    {
        /// <summary>
        /// xUnit builds a new instance for each test, so every test gets its own folder name and
        /// database files.
        /// </summary>
        private readonly string _Dir = System.IO.Path.Combine(System.IO.Path.GetTempPath(), "sido" + Guid.NewGuid().ToString("N"));

        /// <summary>
        /// The steps run in this order because the class is taken from DBGlobal.G_TC only after the
        /// teacher has been selected.
        /// </summary>
        public SidoTests()
        {
            global::Menu.Start.SetPath(_Dir);
            global::Menu.Start.OpenDatabase();
            global::Menu.Start.SelectTeacher("T0001", 2026, 4, 1);
            global::Menu.Start.SelectClass(DBGlobal.G_TC.L_TC_CLASS.LIST[0]);
        }

        public void Dispose()
        {
            // The attendance test opens and closes its own connection separately from this one.
            DBGlobal.G_DB.DisConnect();
        }

        /// <summary>
        /// A property of that name is tried first, then a field; if neither exists GetField returns
        /// null and the call throws.
        /// </summary>
        private static object Member(F_Sido f, string name)
        {
            var flags = BindingFlags.NonPublic | BindingFlags.Instance;
            var p = typeof(F_Sido).GetProperty(name, flags);
            return p != null ? p.GetValue(f) : typeof(F_Sido).GetField(name, flags).GetValue(f);
        }

        /// <summary>
        /// A method with parameters receives the enum value 0 and an empty object array, so the
        /// target must take exactly an enum and an object[].
        /// </summary>
        private static void Call(F_Sido f, string name)
        {
            var m = typeof(F_Sido).GetMethod(name, BindingFlags.NonPublic | BindingFlags.Instance);
            var ps = m.GetParameters();
            m.Invoke(f, ps.Length == 0 ? null : new object[] { Enum.ToObject(ps[0].ParameterType, 0), new object[0] });
        }

        /// <summary>
        /// Show and DoEvents let the form finish loading before the defaults and the radio button
        /// are set, and ProcSearch then builds the preview from them.
        /// </summary>
        private static F_Sido Open(int yousiki, string title, string s01)
        {
            var f = new F_Sido();
            f.Show();
            WinForms.Application.DoEvents();
            // The settings row is identified by Title; form 4 uses a different title from forms 1
            // to 3.
            DBGlobal.G_TC.L_TC_PRINT_DEFAULT.SetData(new ComTeacher.TC_PRINT_DEFAULT { Title = title, S01 = s01 });
            ((WinForms.RadioButton)Member(f, "rdbYousiki" + yousiki)).Checked = true;
            Call(f, "ProcSearch");
            return f;
        }

        /// <summary>
        /// Each row gives the form number, settings title, S01, expected report class and pages per
        /// pupil; for example form 1 gives R_SidoB with S01 "0" and R_Sido with "1".
        /// </summary>
        [Theory]
        [InlineData(1, "外国語活動形式", "0", "R_SidoB", 2)]
        [InlineData(1, "外国語活動形式", "1", "R_Sido", 2)]
        [InlineData(2, "外国語活動形式", "0", "R_Sido2B", 2)]
        [InlineData(2, "外国語活動形式", "", "R_Sido2", 2)]
        [InlineData(3, "外国語活動形式", "", "R_Sido3", 1)]
        [InlineData(4, "SidoKyokaSyoken", "", "R_Sido4B", 2)]
        [InlineData(4, "SidoKyokaSyoken", "2", "R_Sido4", 2)]
        public void プレビュー_様式と設定の帳票で選んだ児童の表と裏(int yousiki, string title, string s01, string report, int pages)
        {
            var f = Open(yousiki, title, s01);
            try
            {
                var rpt = (SectionReport)Member(f, "_PreviewArpt");
                Assert.Equal(report, rpt.GetType().Name);
                // The preview holds the selected pupil only, so the count equals that form's pages
                // per pupil.
                Assert.Equal(pages, rpt.Document.Pages.Count);
                var detail = rpt.Sections["Detail"].Controls;
                Assert.Contains("青木 一郎", ((Label)detail.First(c => c.DataField == "JidoNm" && c.Visible)).Text);
                Assert.Equal(DateTime.Now.ToShortDateString(), ((Label)detail["lblDate1"]).Text);
                var viewer = (GrapeCity.ActiveReports.Viewer.Win.Viewer)Member(f, "rvwSido");
                // The viewer shows exactly one page, the same object the form keeps in _SidoPage1.
                Assert.Same(Member(f, "_SidoPage1"), viewer.Document.Pages.Single());
            }
            finally { f.Close(); f.Dispose(); }
        }

        /// <summary>様式1・2の観点の行の左に教科名（国語）が、知識・技能から主体的に学習に取り組む態度の行までの高さで出る</summary>
        [Theory]
        [InlineData(2, "", "R_Sido2")]
        [InlineData(2, "0", "R_Sido2B")]
        [InlineData(1, "1", "R_Sido")]
        [InlineData(1, "0", "R_SidoB")]
        public void 観点の行の左に教科名が出る(int yousiki, string s01, string report)
        {
            var f = Open(yousiki, "外国語活動形式", s01);
            try
            {
                var rpt = (SectionReport)Member(f, "_PreviewArpt");
                Assert.Equal(report, rpt.GetType().Name);
                var labels = rpt.Sections["Detail"].Controls.OfType<Label>().Where(c => c.Visible).ToList();
                var kanten = labels.Single(c => c.DataField == "Kanten1_0");
                var subject = labels.Single(c => c.Text == "国語");
                Assert.Equal("知識・技能", kanten.Text);
                // The subject label's right edge must not pass the viewpoint label's left edge;
                // the message shows both values.
                Assert.True(subject.Left + subject.Width <= kanten.Left, subject.Left + subject.Width + " > " + kanten.Left);
                Assert.Equal(kanten.Top, subject.Top);
                // The subject label's bottom must equal the third viewpoint row's top plus one row
                // height (taken from the first row), compared to 2 decimal places.
                Assert.Equal(labels.Single(c => c.DataField == "Kanten1_2").Top + kanten.Height, subject.Top + subject.Height, 2);
            }
            finally { f.Close(); f.Dispose(); }
        }

        /// <summary>プレビューの表示倍率の欄は「ページ全体」「ページ幅」も切らずに出す</summary>
        [Fact]
        public void プレビューの表示倍率の欄は倍率の名前を切らずに出す()
        {
            var f = Open(2, "外国語活動形式", "");
            try
            {
                // Single fails unless the viewer holds exactly one ToolStrip and that strip
                // exactly one combo box.
                var strip = ((WinForms.Control)Member(f, "rvwSido")).Controls.OfType<WinForms.ToolStrip>().Single();
                var box = strip.Items.OfType<WinForms.ToolStripComboBox>().Single();
                // Required width is the widest item text in the box's font plus a scrollbar width
                // plus 4; for example 90 + 17 + 4 = 111 pixels.
                var need = box.Items.Cast<string>().Max(t => WinForms.TextRenderer.MeasureText(t, box.Font).Width) + WinForms.SystemInformation.VerticalScrollBarWidth + 4;
                Assert.True(box.Width >= need, box.Width + " < " + need);
            }
            finally { f.Close(); f.Dispose(); }
        }

        /// <summary>メニューで学期「学年」を選び、評価・評定の編集（F_HyoteiHen）で入れた評価 A が様式2 のプレビューの年間の欄に出る</summary>
        [Fact]
        public void 評価の編集_学年で入れた評価が様式2に出る()
        {
            var flags = BindingFlags.NonPublic | BindingFlags.Public | BindingFlags.Instance;
            using (var menu = new global::Menu.F_Menu())
            {
                menu.Show();
                var cmb = (WinForms.ComboBox)typeof(global::Menu.F_Menu).GetProperty("cmbGaki", flags).GetValue(menu);
                cmb.SelectedItem = cmb.Items.Cast<ComSys.SY_GAKI>().Single(g => g.NmGaki == "学年");
                menu.Close();
            }
            // Choosing that term in the menu combo must leave the global term at 9.
            Assert.Equal(9, ComShare.GL.clsGlobal.G_Gaki);
            DBGlobal.G_TC.D_TC_INFO.TeacherKbn = 2;
            var f = Open(2, "外国語活動形式", "1");
            // The edit dialog opens during btnEdit_Click, so the timer polls every 200 ms for it,
            // writes A into row 2, column 5 of its active sheet and presses its close button.
            var timer = new WinForms.Timer { Interval = 200 };
            timer.Tick += (s, e) =>
            {
                var h = WinForms.Application.OpenForms.Cast<WinForms.Form>().FirstOrDefault(x => x.Visible && x.GetType().Name == "F_HyoteiHen");
                if (h == null) return;
                timer.Stop();
                ((FarPoint.Win.Spread.FpSpread)h.GetType().GetProperty("FpSpread1", flags).GetValue(h)).ActiveSheet.Cells[2, 5].Text = "A";
                // OnClick is protected on Control, so it is invoked by reflection to act as a
                // button press.
                typeof(WinForms.Control).GetMethod("OnClick", flags).Invoke(h.GetType().GetProperty("btnClose", flags).GetValue(h), new object[] { EventArgs.Empty });
            };
            timer.Start();
            try
            {
                typeof(F_Sido).GetMethod("btnEdit_Click", flags).Invoke(f, new object[] { Member(f, "btnEditGak"), EventArgs.Empty });
                // GetPrintData2 rebuilds the print data after the dialog closed; the first row's
                // yearly column must now hold A.
                using (var dt = (System.Data.DataTable)typeof(F_Sido).GetMethod("GetPrintData2", flags).Invoke(f, new object[] { false }))
                    Assert.Equal("A", dt.Rows[0]["Hyoka1_0_4"]);
            }
            finally { timer.Stop(); timer.Dispose(); f.Close(); f.Dispose(); ComShare.GL.clsGlobal.G_Gaki = 1; }
        }

        /// <summary>外国語活動（F_English の学年の活動・観点・評価）が標準の様式1（学年の欄）・様式2（4年の欄）のプレビューに出る</summary>
        [Theory]
        [InlineData(1, "9")]
        [InlineData(2, "4")]
        public void 外国語活動_標準の様式1と様式2に出る(int yousiki, string col)
        {
            var f = Open(yousiki, "外国語活動形式", "1");
            try
            {
                // The record is fetched for term 9, filled with activity, viewpoint and rating,
                // saved, and ProcSearch is run again to rebuild the preview.
                var info = f.C_CL.L_JD_INFO.FindData(9, "J2026000001");
                info.JidoId = "J2026000001"; info.Gaki = 9; info.GKatsudo = "英語で挨拶9"; info.GKanten = "関心"; info.GHyouka = "積極的";
                f.C_CL.L_JD_INFO.SetData(info);
                Call(f, "ProcSearch");
                var detail = ((SectionReport)Member(f, "_PreviewArpt")).Sections["Detail"].Controls;
                // Each prefix is joined with the column suffix, e.g. GKatsudo_4 for form 2, and
                // exactly one Label must be bound to it.
                Assert.Equal(new[] { "英語で挨拶9", "関心", "積極的" }, new[] { "GKatsudo_", "GKanten_", "GHyouka_" }.Select(n => detail.OfType<Label>().Single(c => c.DataField == n + col).Text));
            }
            finally { f.Close(); f.Dispose(); }
        }

        /// <summary>印刷：クラス全員（S01 = 0）を流し、S04（表）・S05（裏）が "1" のページだけが ComViewer に残る</summary>
        [Fact]
        public void 印刷_表裏の選択でページが残る()
        {
            var f = Open(2, "外国語活動形式", "1");
            try
            {
                // The class has five pupils: both sides give 5 × 2 = 10 pages, one side 5.
                Assert.Equal(10, PrintedPages(f, "1", "1"));
                Assert.Equal(5, PrintedPages(f, "1", "0"));
                Assert.Equal(5, PrintedPages(f, "0", "1"));
            }
            finally { f.Close(); f.Dispose(); }
        }

        /// <summary>出欠を学期別に入れる先生（M_SENSEI_FNC の Syuseki 0）：学期別の出欠（D_SYUSSEKI_S）が様式1の学期の出欠の欄に出る</summary>
        [Fact]
        public void 出欠_学期別の出欠が学期の欄に出る()
        {
            DBGlobal.G_DB.Connect();
            // The row goes in through its own Connect/DisConnect before the form opens; the test
            // then expects 70 and 67 in term 1's columns.
            DBGlobal.G_DB.Execute("INSERT INTO D_SYUSSEKI_S VALUES ('J2026000001', 1, 70, 1, 0, 2, 0, 1, 0)");
            DBGlobal.G_DB.DisConnect();
            var f = Open(1, "外国語活動形式", "1");
            try
            {
                using (var dt = (System.Data.DataTable)typeof(F_Sido).GetMethod("GetPrintData1", BindingFlags.NonPublic | BindingFlags.Instance).Invoke(f, new object[] { false }))
                {
                    Assert.Equal("70", dt.Rows[0]["Jnichi_1"]);
                    Assert.Equal("67", dt.Rows[0]["Syuseki_1"]);
                }
            }
            finally { f.Close(); f.Dispose(); }
        }

        private static int PrintedPages(F_Sido f, string s04, string s05)
        {
            // Setting the form's private defaults directly makes ProcPrint use S01 "0" (the whole
            // class) and the given S04/S05 without the stored settings.
            typeof(F_Sido).GetField("_TC_PRINT_DEFAULT", BindingFlags.NonPublic | BindingFlags.Instance)
                .SetValue(f, new ComTeacher.TC_PRINT_DEFAULT { Title = "Sido", S01 = "0", S04 = s04, S05 = s05 });
            // pages stays -1 if no viewer ever appears, which fails the callers' assertions.
            int pages = -1, ticks = 0;
            var timer = new WinForms.Timer { Interval = 100 };
            timer.Tick += (s, e) =>
            {
                // Polling every 100 ms, an empty document is waited on for at most 49 more ticks
                // (about 5 s), after which its count of 0 is read.
                var v = WinForms.Application.OpenForms.OfType<ComReport.ComViewer>().FirstOrDefault();
                // ComViewer の Load は途中で DoEvents を呼ぶので、文書が入ってから読む
                if (v == null || v.Viewer.Document.Pages.Count == 0 && ++ticks < 50) return;
                timer.Stop();
                // The count is taken inside the tick, while ProcPrint is still running, before the
                // viewer is closed.
                pages = v.Viewer.Document.Pages.Count;
                v.Close();
            };
            timer.Start();
            try { Call(f, "ProcPrint"); }
            finally { timer.Stop(); timer.Dispose(); }
            return pages;
        }
    }
}
