/*
 * Drives the subject-by-subject grade progression form against a database built fresh for each
 * test. The constructor points the application at a new temp folder, opens the database and picks
 * the teacher and class. It then seeds one first-term unit with two viewpoints and pupil 1's
 * scores, and writes earlier-grade records for that pupil into a school-wide database. Each test
 * opens the form and reaches its private methods by reflection to build print data, run the report
 * or write the Excel book. It then checks the graph values, labels, page counts and cell contents.
 */
using System;
using System.Data;
using System.IO;
using System.Linq;
using System.Reflection;
using System.Text.RegularExpressions;
using ComClass;
using ComDB;
using clsGlobal = ComShare.GL.clsGlobal;
using ComTeacher;
using ComZenkou;
using NPOI.XSSF.UserModel;
using PRJ_SeisekiSuiiSheet;
using Xunit;
using WinForms = System.Windows.Forms;

namespace CsTests
{
    /// <summary>
    /// 016 個人成績推移シート【教科別】：4年1組（2026年度、starter data）の算数。児童1 は管理番号 M1 で 2023年度（1年）の成績が全校 DB にある。
    /// </summary>
    public class SeisekiSuiiSheetTests : IDisposable
    {
        /// <summary>
        /// Each instance uses its own temp folder, passed to SetPath, so database and output files
        /// never collide between tests.
        /// </summary>
        private readonly string _Dir = Path.Combine(Path.GetTempPath(), "suii" + Guid.NewGuid().ToString("N"));

        public SeisekiSuiiSheetTests()
        {
            global::Menu.Start.SetPath(_Dir);
            global::Menu.Start.OpenDatabase();
            global::Menu.Start.SelectTeacher("T0001", 2026, 4, 1);
            global::Menu.Start.SelectClass(DBGlobal.G_TC.L_TC_CLASS.LIST[0]);
            // Subject code 3 is the subject the later assertions title "【算数】".
            clsGlobal.G_SubjectCd = 3;
            // Setting management number M1 on pupil 1 links them to the school-wide records seeded
            // below under the same number.
            DBGlobal.G_DB.Execute("UPDATE D_JIDO SET ManagementNo = 'M1' WHERE JidoId = 'J2026000001'", new System.Collections.Generic.Dictionary<string, object>());
            // 1学期の単元 U1（観点11・12 各50点）：児童1 は 45点・30点
            var tcn = new TCN(0, DBGlobal.G_DB, DBGlobal.G_SY, DBGlobal.G_TC, "T0001", 4);
            tcn.L_TC_TANGEN.SetData(new TC_TANGEN { TeacherId = "T0001", Nen = 4, Gaki = 1, SubjectCd = 3, TangenCd = "U1", TangenNm = "単元1", HyojiFlg = 1 });
            tcn.L_TC_KANTEN.SetData(new TC_KANTEN { TeacherId = "T0001", Nen = 4, Gaki = 1, SubjectCd = 3, TangenCd = "U1", Nyujun = 1, KantenCd = 11, Haiten = 50 });
            tcn.L_TC_KANTEN.SetData(new TC_KANTEN { TeacherId = "T0001", Nen = 4, Gaki = 1, SubjectCd = 3, TangenCd = "U1", Nyujun = 2, KantenCd = 12, Haiten = 50 });
            // The unit and viewpoint lists are written to their tables before CL is built on the
            // same TCN.
            tcn.L_TC_TANGEN.updateM_TANGEN();
            tcn.L_TC_KANTEN.updateM_TANGEN_KANTEN();
            var cl = new CL(DBGlobal.G_DB, DBGlobal.G_SY, DBGlobal.G_TC, tcn, "T0001", clsGlobal.G_ClassId, 0);
            // Worked numbers for the assertions: viewpoint 11 gives 45/50 = 90%, and both
            // viewpoints together give (45+30)/(50+50) = 75%.
            foreach (var s in new[] { new { Nyujun = 1, KantenCd = 11, Tokuten = 45 }, new { Nyujun = 2, KantenCd = 12, Tokuten = 30 } })
            {
                cl.L_JD_TEST.SetData(new JD_TEST { JidoId = "J2026000001", Gaki = 1, SubjectCd = 3, TangenCd = "U1", Nyujun = s.Nyujun, KantenCd = s.KantenCd, Tokuten = s.Tokuten });
            }
            cl.L_JD_TEST.updateD_TOKUTEN();
            // 全校 DB（037 と同じく Template から）：2023年度 1年の児童1（1学期 72、2学期 80、年間 76）と、もういない児童 X9
            DBGlobal.CreateDatabase(ComShare.GL.Path.P_ManagementPass, "TEMPLATE");
            var zn = new ZN();
            zn.L_ZN_CLASS.SetData(new ZN_CLASS { Nendo = 2023, Nen = 1, Kumi = "1", GakiSei = 0 });
            zn.L_ZN_JIDO.SetData(new ZN_JIDO { Nendo = 2023, Nen = 1, Kumi = "1", MeiboNo = 1, ManagementNo = "M1", Name = "青木 一郎" });
            // X9 is registered in the current class but is not among its pupils. Opening the form
            // is expected to mark it deleted.
            zn.L_ZN_JIDO.SetData(new ZN_JIDO { Nendo = 2026, Nen = 4, Kumi = "1", MeiboNo = 9, ManagementNo = "X9", Name = "転出 太郎" });
            // Each pair is a term number and its rate. Term 9 holds the annual value 76, which the
            // print data reports as intValue119 and the Excel book writes on the annual row.
            foreach (var r in new[] { new[] { 1, 72 }, new[] { 2, 80 }, new[] { 9, 76 } })
            {
                zn.L_ZN_JIDO_SEISEKI.SetData(new ZN_JIDO_SEISEKI { Nendo = 2023, Nen = 1, Kumi = "1", MeiboNo = 1, ManagementNo = "M1", Gaki = r[0], SubjectCd = 3, KantenCd = 11, CKantenCd = 11, Totatsu = r[1] });
            }
            zn.L_ZN_CLASS.updateM_CLASS();
            zn.L_ZN_JIDO.updateD_JIDO(null, new LIST_CL_INFO(), new LIST_JD_BASE(), zn.L_ZN_MANAGEMENT);
            zn.L_ZN_JIDO_SEISEKI.updateD_JIDO_SEISEKI();
            // The school-wide connection is closed before any test opens the form.
            zn.DB.DisConnect();
        }

        public void Dispose()
        {
            DBGlobal.G_DB.DisConnect();
        }

        private static F_SeisekiSuiiSheet OpenForm()
        {
            var f = new F_SeisekiSuiiSheet();
            // Show raises Load, and DoEvents drains the pending messages, so the controls are
            // filled before the test reads them.
            f.Show();
            WinForms.Application.DoEvents();
            return f;
        }

        private static object Run(F_SeisekiSuiiSheet f, string name, params object[] args)
        {
            // Only non-public instance methods are searched. The name must be unique, because
            // GetMethod throws AmbiguousMatchException when overloads share it.
            return typeof(F_SeisekiSuiiSheet).GetMethod(name, BindingFlags.NonPublic | BindingFlags.Instance).Invoke(f, args);
        }

        private static WinForms.Control Ctl(F_SeisekiSuiiSheet f, string name)
        {
            // The search covers all nested controls, and [0] throws if no control has that name.
            return f.Controls.Find(name, true)[0];
        }

        /// <summary>条件画面（選択中の児童のみ、または出席番号 min～max）</summary>
        private class Where : F_WhereSuiiSheet
        {
            /// <summary>
            /// The condition form is filled in without being shown. Its pupil list is limited to
            /// the current class, and the radio buttons choose between the selected pupil only and
            /// the roll-number range min to max.
            /// </summary>
            public Where(F_SeisekiSuiiSheet f, bool selectedOnly, int min, int max)
            {
                L_ZN_JIDO = f.C_ZN.L_ZN_JIDO.FindList(2026, 4, "1");
                rdbDisp1.Checked = selectedOnly;
                rdbDisp2.Checked = !selectedOnly;
                txtSyusekiF.Value = min;
                txtSyusekiT.Value = max;
            }
        }

        [Fact]
        public void 開くと学級の児童と成績を全校データに作りいない児童は削除印()
        {
            using (var f = OpenForm())
            {
                var jidos = f.C_ZN.L_ZN_JIDO.FindList(2026, 4, "1");
                // The five class pupils come first, then 9 for X9, in roll-number order.
                Assert.Equal(new[] { 1, 2, 3, 4, 5, 9 }, jidos.Select(j => j.MeiboNo));
                Assert.Equal(1, jidos.Single(j => j.ManagementNo == "X9").DelFlg);
                // A pupil without a management number is expected to get their pupil id as one.
                Assert.Equal("J2026000002", jidos.Single(j => j.MeiboNo == 2).ManagementNo);
                // 45 of 50 on viewpoint 11 gives 90; viewpoint 99 is the combined rate, 75 of 100.
                Assert.Equal(90, f.C_ZN.L_ZN_JIDO_SEISEKI.GetHyoka(2026, 4, "M1", 1, 3, 11).TotatuRitu);
                Assert.Equal(75, f.C_ZN.L_ZN_JIDO_SEISEKI.GetHyoka(2026, 4, "M1", 1, 3, 99).TotatuRitu);
                Assert.NotNull(f.C_ZN.L_ZN_CLASS.LIST.Single(c => c.Nendo == 2026 && c.Nen == 4 && c.Kumi == "1"));
            }
        }

        [Fact]
        public void 児童を選ぶと1年からの学年見出しと観点ごとのグラフに到達率()
        {
            using (var f = OpenForm())
            {
                // The list shows only the five pupils of the class, so X9 is left out.
                Assert.Equal(5, ((ComControl.ComListJido)Ctl(f, "lstJido")).Items.Count);
                Assert.Equal("１年(2023年)", Ctl(f, "lblNen1").Text);
                Assert.Equal("４年(2026年)", Ctl(f, "lblNen4").Text);
                Assert.Equal(new[] { "知識・技能", "思考・判断・表現", "総合" }, new[] { 1, 2, 3 }.Select(i => Ctl(f, "lblKanten" + i).Text));
                // Three viewpoint labels are used, so the fourth graph panel is hidden.
                Assert.False(Ctl(f, "pnlGraph4").Visible);
                var g1 = (GraphPanel)Ctl(f, "pnlGraph1");
                // The values line up as [grade, term]: grade 1 terms 1 and 2 are 72 and 80, the
                // missing term 3 reads -1, and grade 4 term 1 is 90.
                Assert.Equal(new[] { 72, 80, -1, 90 }, new[] { g1[1, 1], g1[1, 2], g1[1, 3], g1[4, 1] });
                // Panel 3 is the overall column labelled "総合", so it shows the combined 75.
                Assert.Equal(75, ((GraphPanel)Ctl(f, "pnlGraph3"))[4, 1]);
                Assert.NotNull(g1.BackgroundImage);
            }
        }

        [Fact]
        public void 国語は子観点コード5と6の観点を出さない()
        {
            foreach (int subject in new[] { 1, 3 })
            {
                // The same viewpoint, with child code 5, is added to subjects 1 and 3. It must
                // show for subject 3 and be dropped once the form switches to subject 1.
                DBGlobal.G_SY.L_SY_KANTEN.LIST.Add(new ComSys.SY_KANTEN { SubjectCd = subject, KantenCd = 15, KantenNm = "言語", PKantenCd = 0, CKantenCd = 5 });
            }
            using (var f = OpenForm())
            {
                Assert.Contains("言語", new[] { 1, 2, 3, 4 }.Select(i => Ctl(f, "lblKanten" + i).Text));
                clsGlobal.G_SubjectCd = 1;
                // The search is rerun after the global subject code changes, with the reason for a
                // subject change and an empty extra-argument array.
                Run(f, "ProcSearch", ComControl.ComHimaFormB.画面表示理由.教科変更等, new object[0]);
                Assert.DoesNotContain("言語", new[] { 1, 2, 3 }.Select(i => Ctl(f, "lblKanten" + i).Text));
                Assert.False(Ctl(f, "pnlGraph4").Visible);
            }
        }

        [Fact]
        public void 印刷は選択中の児童か出席番号の範囲で1人1ページ()
        {
            using (var f = OpenForm())
            using (var only = new Where(f, true, 1, 99))
            using (var range = new Where(f, false, 2, 3))
            {
                var dt = (DataTable)Run(f, "GetPrintDataSet", only);
                Assert.Equal("【算数】", dt.Rows[0]["strTitle"]);
                // The column names read as viewpoint slot, grade and term: 111 and 112 are grade 1
                // terms 1–2, 113 is the empty term 3, 119 is the annual value and 141 is grade 4
                // term 1. Values are strings, and a missing value is DBNull.
                Assert.Equal(new object[] { "72", "80", DBNull.Value, "76", "90" }, new[] { "intValue111", "intValue112", "intValue113", "intValue119", "intValue141" }.Select(c => dt.Rows[0][c]));
                // strName is split on the full-width space and the second part is compared; the
                // range 2–3 yields pupils 2 and 3 in roll order.
                Assert.Equal(new[] { "4 年 1 組 2 番 井上 さくら", "4 年 1 組 3 番 上田 健太" }, ((DataTable)Run(f, "GetPrintDataSet", range)).Rows.Cast<DataRow>().Select(r => ((string)r["strName"]).Split('　')[1]));
                var rpt = new R_SeisekiSuiiSheet { DataSource = (DataTable)Run(f, "GetPrintDataSet", range) };
                rpt.Run();
                // The report prints one page per pupil, so two pupils give two pages.
                Assert.Equal(2, rpt.Document.Pages.Count);
            }
        }

        [Fact]
        public void 印刷は年間の値の無い児童の後も値を出し高い値ほど点を上に打つ()
        {
            using (var f = OpenForm())
            using (var range = new Where(f, false, 1, 2))
            {
                // 年間の値の無い児童2 を先に、児童1（1年の年間 76）を後に流す
                var dt = (DataTable)Run(f, "GetPrintDataSet", range);
                // The rows are reversed so that pupil 2, who has no annual value, is laid out
                // before pupil 1.
                var rows = dt.Rows.Cast<DataRow>().Select(r => r.ItemArray).Reverse().ToList();
                dt.Rows.Clear();
                rows.ForEach(r => dt.Rows.Add(r));
                var rpt = new R_SeisekiSuiiSheet { DataSource = dt };
                rpt.Run();
                var detail = rpt.Sections["Detail"].Controls;
                // The second row's annual label must still be visible after a row that had none.
                Assert.True(detail["lblValue0_3"].Visible);
                // 年間の点は Line0_B（0.75）から観点の欄の下（1.5）までの帯：76 は上半分
                Assert.InRange(detail["lblTokuten0_3"].Top, 0.75f, 1.125f);
            }
        }

        [Fact]
        public void 二学期制なら三学期の列は空のまま()
        {
            using (var f = OpenForm())
            using (var only = new Where(f, true, 1, 99))
            {
                // Setting the base form's private _MyGakiSei to 1 puts the form in the two-term
                // mode that the test name describes.
                typeof(ComControl.ComHimaFormB).GetField("_MyGakiSei", BindingFlags.NonPublic | BindingFlags.Instance).SetValue(f, 1);
                // A term-3 score is added, so an empty third column proves the value is ignored,
                // not just absent.
                ZN_JIDO_SEISEKI third = new ZN_JIDO_SEISEKI { Nendo = 2023, Nen = 1, Kumi = "1", MeiboNo = 1, ManagementNo = "M1", Gaki = 3, SubjectCd = 3, KantenCd = 11, Totatsu = 50 };
                f.C_ZN.L_ZN_JIDO_SEISEKI.SetData(third);
                var dt = (DataTable)Run(f, "GetPrintDataSet", only);
                Assert.Equal("72", dt.Rows[0]["intValue111"]);
                Assert.Equal(DBNull.Value, dt.Rows[0]["intValue113"]);
            }
        }

        /// <summary>雛形を写したファイルに出席番号 min～max（selectedOnly は選んだ児童だけ）の児童を書き、そのブックを開く</summary>
        private XSSFWorkbook Excelを書く(bool selectedOnly, int min, int max)
        {
            string file = Path.Combine(_Dir, "out.xlsx");
            // File.Copy throws if the target exists. This is safe here because each test has its
            // own folder and calls the helper once.
            File.Copy(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Template", "個人別成績推移シート.xlsx"), file);
            using (var f = OpenForm())
            using (var range = new Where(f, selectedOnly, min, max))
            {
                Run(f, "MakeExcelFile", file, range);
            }
            // The book is read only after the form is disposed, from a stream closed when the
            // method returns.
            using (var fs = File.OpenRead(file)) return new XSSFWorkbook(fs);
        }

        [Fact]
        public void Excelは児童ごとのシートに値を書き雛形を消す()
        {
            var wb = Excelを書く(false, 1, 2);
            // Sheet names are the roll number followed by the pupil's name, and the template sheet
            // no longer appears.
            Assert.Equal(new[] { "1青木 一郎", "2井上 さくら" }, Enumerable.Range(0, wb.NumberOfSheets).Select(i => wb.GetSheetName(i)));
            var sh = wb.GetSheetAt(0);
            Assert.Equal("【算数】", sh.GetRow(0).GetCell(5).StringCellValue);
            Assert.StartsWith("2026年度", sh.GetRow(0).GetCell(11).StringCellValue);
            Assert.Equal("１年(2023年)", sh.GetRow(2).GetCell(3).StringCellValue);
            Assert.Equal("知識・技能", sh.GetRow(5).GetCell(1).StringCellValue);
            // Row 6 (index 5) holds the first viewpoint: D and E are grade 1 terms 1–2 (72, 80)
            // and M is grade 4 term 1 (90). F, for term 3, stays blank.
            Assert.Equal(new[] { 72d, 80d, 90d }, new[] { 3, 4, 12 }.Select(c => sh.GetRow(5).GetCell(c).NumericCellValue));
            Assert.True(sh.GetRow(5).GetCell(5) == null || sh.GetRow(5).GetCell(5).CellType == NPOI.SS.UserModel.CellType.Blank);
            Assert.Equal(76d, sh.GetRow(12).GetCell(3).NumericCellValue);
        }

        [Fact]
        public void Excelの児童シートのグラフは自分のシートを参照する()
        {
            var wb = Excelを書く(false, 1, 2);
            for (int i = 0; i < wb.NumberOfSheets; i++)
            {
                var charts = ((XSSFDrawing)wb.GetSheetAt(i).DrawingPatriarch).GetCharts();
                // The regex takes the sheet name before "!" in each chart formula <c:f>, dropping
                // optional quotes. All ten references must point at the chart's own sheet.
                var refs = charts.SelectMany(c => Regex.Matches(new StreamReader(c.GetPackagePart().GetInputStream()).ReadToEnd(), "<c:f>'?(.*?)'?!").Cast<Match>().Select(m => m.Groups[1].Value));
                Assert.Equal(Enumerable.Repeat(wb.GetSheetName(i), 10), refs);
            }
        }

        [Fact]
        public void 教科のコンボは学期のコンボに隠れず教科名が見える()
        {
            using (var f = OpenForm())
            {
                WinForms.Control gaki = Ctl(f, "cmbGaki"), subject = Ctl(f, "cmbSubject");
                Assert.True(subject.Visible);
                // The term combo must be hidden, or else must not overlap the subject combo.
                Assert.False(gaki.Visible && gaki.Bounds.IntersectsWith(subject.Bounds));
                Assert.Equal("算数", subject.Text);
            }
        }

        [Fact]
        public void Excelの年間の行は値の下にどの学年かを出す()
        {
            var sh = Excelを書く(true, 1, 99).GetSheetAt(0);
            // 年間は学年ごとに D～I の1列ずつ（4年の 90 は G13）で、上の見出しの学年（D～F が1年）とは並びが違う
            Assert.Equal(new[] { 76d, 90d }, new[] { 3, 6 }.Select(c => sh.GetRow(12).GetCell(c).NumericCellValue));
            Assert.Equal(new[] { "１年", "４年", "６年" }, new[] { 3, 6, 8 }.Select(c => sh.GetRow(13).GetCell(c).StringCellValue));
        }
    }
}
