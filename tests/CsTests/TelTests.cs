/*
 * Tests the phone-contact-network form F_TEL against a temporary database that the constructor
 * seeds with home and emergency numbers for three students. Each test shows the form and calls its
 * private handlers and fields through reflection to place students by double-click, drag between
 * slots and the list, undo, print and write Excel. It then checks slot labels, list order, report
 * label texts and workbook cells. Modal windows opened by a handler are answered by an
 * Application.Idle hook in Answer, which also keeps the preview reports for inspection.
 */
using System;
using System.Collections.Generic;
using System.IO;
using System.Linq;
using System.Reflection;
using ComDB;
using GrapeCity.ActiveReports;
using NPOI.XSSF.UserModel;
using PRJ_Tel;
using Xunit;
using WinForms = System.Windows.Forms;

namespace CsTests
{
    /// <summary>
    /// 021 電話連絡網：4年1組（starter data）。青木=自宅と緊急1、井上=自宅だけ、上田=緊急1だけ。
    /// </summary>
    public class TelTests : IDisposable
    {
        /// <summary>
        /// The GUID suffix gives each test instance its own folder, so the path passed to SetPath
        /// and the workbooks copied in tests never collide between tests.
        /// </summary>
        private readonly string _Dir = Path.Combine(Path.GetTempPath(), "tel" + Guid.NewGuid().ToString("N"));

        /// <summary>
        /// Order matters: the path is set, then the database is opened, then the teacher and year
        /// are chosen, and only then the class, because SelectClass takes the first entry of
        /// DBGlobal.G_TC.L_TC_CLASS.LIST.
        /// </summary>
        public TelTests()
        {
            global::Menu.Start.SetPath(_Dir);
            global::Menu.Start.OpenDatabase();
            global::Menu.Start.SelectTeacher("T0001", 2026, 4, 1);
            global::Menu.Start.SelectClass(DBGlobal.G_TC.L_TC_CLASS.LIST[0]);
            // Each triple is JidoId, home Tel and Telkin1; the empty strings make the
            // both/home-only/emergency-only cases that the print and Excel tests expect, such as
            // "03-1\r\n090-1" when both numbers are asked for.
            foreach (var t in new[] { new[] { "J2026000001", "03-1", "090-1" }, new[] { "J2026000002", "03-2", "" }, new[] { "J2026000003", "", "090-3" } })
                DBGlobal.G_DB.Execute("UPDATE D_JIDO SET Tel = @Tel, Telkin1 = @Kin WHERE JidoId = @Id",
                    new Dictionary<string, object> { { "@Tel", t[1] }, { "@Kin", t[2] }, { "@Id", t[0] } });
        }

        public void Dispose()
        {
            // Only the connection is closed; the temporary folder stays on disk.
            DBGlobal.G_DB.DisConnect();
        }

        /// <summary>
        /// Show raises the form's Load, and one DoEvents pass lets pending messages run, so slots
        /// and list are filled before a test reads them.
        /// </summary>
        private static F_TEL OpenForm()
        {
            var f = new F_TEL();
            f.Show();
            WinForms.Application.DoEvents();
            return f;
        }

        /// <summary>
        /// Looks the method up by name alone, so a name with overloads would throw an
        /// ambiguous-match exception; returns the handler's boxed result, or null for a void
        /// handler.
        /// </summary>
        private static object Run(object f, string name, params object[] args)
        {
            return f.GetType().GetMethod(name, BindingFlags.NonPublic | BindingFlags.Instance).Invoke(f, args);
        }

        /// <summary>
        /// Lets a test put a source control into the form's private drag fields before it calls a
        /// drop handler directly.
        /// </summary>
        private static void SetField(F_TEL f, string name, object value)
        {
            typeof(F_TEL).GetField(name, BindingFlags.NonPublic | BindingFlags.Instance).SetValue(f, value);
        }

        /// <summary>
        /// Slots are found by a two-digit suffix, so slot 7 is "lblSeitoName07" and slot 66 is
        /// "lblSeitoName66"; the search is recursive, and [0] throws if no such slot exists.
        /// </summary>
        private static clsTel.Label Slot(F_TEL f, int no)
        {
            return (clsTel.Label)f.Controls.Find("lblSeitoName" + no.ToString("00"), true)[0];
        }

        private static ComControl.ComListJido List(F_TEL f)
        {
            return (ComControl.ComListJido)f.Controls.Find("lstJido", true)[0];
        }

        private static string[] ListNames(F_TEL f)
        {
            // Names come from GetJidoNmOnly by index, so the array keeps list order and can be
            // compared with an expected order.
            var lst = List(f);
            return Enumerable.Range(0, lst.Items.Count).Select(i => lst.GetJidoNmOnly(i)).ToArray();
        }

        /// <summary>一覧から児童を選んで枠をダブルクリック</summary>
        private static void Place(F_TEL f, string name, int no)
        {
            // If the name is not in the list, IndexOf gives -1 and the list has no selection when
            // the double-click runs.
            List(f).SelectedIndex = Array.IndexOf(ListNames(f), name);
            // The target slot is the sender, and the event is a left-button double click at (1,1),
            // as the handler would receive from the mouse.
            Run(f, "lblSeitoName_MouseDoubleClick", Slot(f, no), new WinForms.MouseEventArgs(WinForms.MouseButtons.Left, 2, 1, 1, 0));
        }

        private static WinForms.DragEventArgs Drop()
        {
            // The payload is just a string object; which control is being dragged comes from the
            // fields set with SetField.
            return new WinForms.DragEventArgs(new WinForms.DataObject("x"), 0, 0, 0, WinForms.DragDropEffects.Copy, WinForms.DragDropEffects.Copy);
        }

        /// <summary>
        /// 処理中に出る子画面に答える：F_WHERE は choice を選んで OK、印刷プレビューは報告書を控えて閉じる、メッセージは Yes/OK。
        /// </summary>
        private static List<SectionReport> Answer(int choice, Action action)
        {
            // Reports are added in the order their previews appear during action.
            var reports = new List<SectionReport>();
            // Application.Idle also fires inside the nested message loop of a modal ShowDialog, so
            // this handler finds and answers child windows that action opens.
            EventHandler idle = (s, e) =>
            {
                // ToList takes a snapshot because confirming or closing a form changes OpenForms
                // during the loop.
                foreach (var frm in WinForms.Application.OpenForms.Cast<WinForms.Form>().Where(x => x.Visible && x.Modal).ToList())
                {
                    // The radio button named rdoTel plus choice is checked before OK; in the print
                    // test choice 1 yields R_Tel with home numbers and 3 yields R_2Tel with both
                    // numbers.
                    if (frm is F_WHERE)
                    {
                        ((WinForms.RadioButton)frm.Controls.Find("rdoTel" + choice, true)[0]).Checked = true;
                        // btnOK_Click is declared on the base ComHimaSubFormA, so it is looked up
                        // on that type and invoked on the dialog.
                        typeof(ComControl.ComHimaSubFormA).GetMethod("btnOK_Click", BindingFlags.NonPublic | BindingFlags.Instance).Invoke(frm, new object[] { frm, EventArgs.Empty });
                    }
                    else if (frm is ComReport.ComViewer)
                    {
                        // The report is read from the viewer's private _Report before closing, so
                        // its label texts can be checked after action returns.
                        reports.Add((SectionReport)typeof(ComReport.ComViewer).GetField("_Report", BindingFlags.NonPublic | BindingFlags.Instance).GetValue(frm));
                        frm.Close();
                    }
                    else
                    {
                        // Any other modal window, such as a confirmation, is accepted through its
                        // Yes or OK button; a window with neither is closed.
                        var btn = frm.Controls.OfType<WinForms.Button>().FirstOrDefault(b => b.DialogResult == WinForms.DialogResult.Yes || b.DialogResult == WinForms.DialogResult.OK);
                        if (btn != null) btn.PerformClick(); else frm.Close();
                    }
                }
            };
            WinForms.Application.Idle += idle;
            // The hook is removed in finally, so an exception in action does not leave it active
            // for later tests.
            try { action(); } finally { WinForms.Application.Idle -= idle; }
            return reports;
        }

        private static string Field(SectionReport rpt, string name)
        {
            // Reads the text of a Label in section 0 by control name; a control of another type
            // makes the cast throw.
            return ((GrapeCity.ActiveReports.SectionReportModel.Label)rpt.Sections[0].Controls[name]).Text;
        }

        [Fact]
        public void 開くと保存した枠に児童が入り残りの児童は一覧に学校と担任も出る()
        {
            // Renrakumo 7 is stored before the form opens, so loading puts this student in slot 7
            // and leaves the other four in the list in their order.
            DBGlobal.G_DB.Execute("UPDATE D_JIDO SET Renrakumo = @No WHERE JidoId = @Id", new Dictionary<string, object> { { "@No", 7 }, { "@Id", "J2026000002" } });
            using (var f = OpenForm())
            {
                Assert.Equal("井上 さくら", Slot(f, 7).Text);
                Assert.Equal(new[] { "青木 一郎", "上田 健太", "江藤 美咲", "小野 翔" }, ListNames(f));
                Assert.Equal("ひまわり小学校", f.Controls.Find("txtSchoolName", true)[0].Text);
                Assert.Equal("山田 花子", f.Controls.Find("txtTeacherName", true)[0].Text);
            }
        }

        [Fact]
        public void ダブルクリックで選んだ児童が枠に入り枠にいた児童は一覧に戻る()
        {
            using (var f = OpenForm())
            {
                // Placing a second student into the same slot sends the first back, and the list
                // returns to its original order rather than adding that student at the end.
                Place(f, "青木 一郎", 5);
                Assert.Equal("青木 一郎", Slot(f, 5).Text);
                Assert.DoesNotContain("青木 一郎", ListNames(f));
                Place(f, "井上 さくら", 5);
                Assert.Equal("井上 さくら", Slot(f, 5).Text);
                Assert.Equal(new[] { "青木 一郎", "上田 健太", "江藤 美咲", "小野 翔" }, ListNames(f));
            }
        }

        [Fact]
        public void 枠から枠へのドロップは二人を入れ替える()
        {
            using (var f = OpenForm())
            {
                Place(f, "青木 一郎", 1);
                Place(f, "井上 さくら", 2);
                // MouseDown must record a non-empty mMouseDownPoint; the drop onto slot 2, with
                // slot 1 as drag source, then swaps both the names and the ItemVal student ids.
                Run(f, "lblSeitoName_MouseDown", Slot(f, 1), new WinForms.MouseEventArgs(WinForms.MouseButtons.Left, 1, 5, 5, 0));
                Assert.NotEqual(System.Drawing.Point.Empty, typeof(F_TEL).GetField("mMouseDownPoint", BindingFlags.NonPublic | BindingFlags.Instance).GetValue(f));
                SetField(f, "mlblSeitoDragControl", Slot(f, 1));
                Run(f, "lblSeitoName_DragDrop", Slot(f, 2), Drop());
                Assert.Equal(new[] { "井上 さくら", "青木 一郎" }, new[] { Slot(f, 1).Text, Slot(f, 2).Text });
                Assert.Equal("J2026000001", Slot(f, 2).ItemVal);
            }
        }

        [Fact]
        public void 一覧から枠へ落とすと入り枠から一覧へ落とすと一覧に戻る()
        {
            using (var f = OpenForm())
            {
                // Index 2 of the five unplaced students; after the drop the list has four, and
                // dropping the slot back onto the list empties it and restores all five in order.
                List(f).SelectedIndex = 2;
                SetField(f, "mlstSeitoDragControl", List(f));
                Run(f, "lblSeitoName_DragDrop", Slot(f, 3), Drop());
                Assert.Equal("上田 健太", Slot(f, 3).Text);
                Assert.Equal(4, List(f).Items.Count);
                SetField(f, "mlblSeitoDragControl", Slot(f, 3));
                Run(f, "lstJido_DragDrop", List(f), Drop());
                Assert.Equal("", Slot(f, 3).Text);
                Assert.Equal(new[] { "青木 一郎", "井上 さくら", "上田 健太", "江藤 美咲", "小野 翔" }, ListNames(f));
            }
        }

        [Fact]
        public void 戻すは選んだ枠の児童を一覧に戻し全員戻すは確認の後すべての枠を空ける()
        {
            using (var f = OpenForm())
            {
                Place(f, "青木 一郎", 1);
                Place(f, "井上 さくら", 9);
                // UndoSel empties slot 9, the slot placed last, and leaves slot 1 filled until
                // UndoAll, whose confirmation Answer accepts.
                Run(f, "btnUndoSel_Click", f, EventArgs.Empty);
                Assert.Equal("", Slot(f, 9).Text);
                Assert.Contains("井上 さくら", ListNames(f));
                Answer(1, () => Run(f, "btnUndoAll_Click", f, EventArgs.Empty));
                Assert.Equal("", Slot(f, 1).Text);
                Assert.Equal(5, List(f).Items.Count);
            }
        }

        [Fact]
        public void 戻した枠の番号はExcelに書かない()
        {
            using (var f = OpenForm())
            {
                Place(f, "上田 健太", 7);
                Run(f, "btnUndoSel_Click", f, EventArgs.Empty);
                string file = Path.Combine(_Dir, "undo.xlsx");
                File.Copy(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Template", "電話連絡網.xlsx"), file);
                // Choice 2 writes emergency numbers; the cell checked is 0-based row 4, column 7,
                // which is row 5, column 8, where the Excel test finds the slot 7 student's
                // number, and the null checks count a missing row or cell as empty.
                Run(f, "MakeExcelFile", file, 2);
                using (var fs = File.OpenRead(file))
                    Assert.Equal("", new XSSFWorkbook(fs).GetSheetAt(0).GetRow(4)?.GetCell(7)?.StringCellValue ?? "");
            }
        }

        [Fact]
        public void 印刷は選んだ番号で両方ならR_2Tel()
        {
            using (var f = OpenForm())
            {
                Place(f, "青木 一郎", 1);
                Place(f, "上田 健太", 2);
                // Single asserts exactly one preview per print; with choice 3, slot 1 joins both
                // numbers with CRLF, slot 2 has only the emergency number and slot 3 is empty.
                var both = Answer(3, () => Run(f, "OnPrintButton")).Single();
                Assert.IsType<R_2Tel>(both);
                Assert.Equal(new[] { "青木 一郎", "03-1\r\n090-1", "090-3", "" }, new[] { Field(both, "txtSeitoName1"), Field(both, "txtSeitoTel1"), Field(both, "txtSeitoTel2"), Field(both, "txtSeitoTel3") });
                Assert.Equal("4 年 1 組", Field(both, "txtClassName"));
                // With choice 1 the slot 2 student has no home number, so the second field is
                // empty.
                var home = Answer(1, () => Run(f, "OnPrintButton")).Single();
                Assert.IsType<R_Tel>(home);
                Assert.Equal(new[] { "03-1", "" }, new[] { Field(home, "txtSeitoTel1"), Field(home, "txtSeitoTel2") });
            }
        }

        [Fact]
        public void 自宅と緊急連絡先の2行は枠に収まり1ページに印刷する()
        {
            // Both heights are in inches: the font's pixel height is divided by the graphics DpiY,
            // and the box must hold two such lines.
            var rpt = new R_2Tel();
            var tel = (GrapeCity.ActiveReports.SectionReportModel.TextBox)rpt.Sections["detail"].Controls["txtSeitoTel1"];
            using (var bmp = new System.Drawing.Bitmap(1, 1))
            using (var g = System.Drawing.Graphics.FromImage(bmp))
                Assert.True(tel.Height >= 2 * tel.Font.GetHeight(g) / g.DpiY, tel.Height + " < 2 lines of " + tel.Font.GetHeight(g) / g.DpiY);
            Assert.True(rpt.Sections["detail"].Height <= rpt.PageSettings.PaperWidth - rpt.PageSettings.Margins.Top - rpt.PageSettings.Margins.Bottom);
        }

        [Fact]
        public void 備考が300バイトを超えると印刷しない()
        {
            using (var f = OpenForm())
            {
                // 151 copies of a full-width character pass the 300-byte limit in the test name,
                // while 150 stay at it; a refused print opens no preview, so Answer returns an
                // empty list.
                f.Controls.Find("txtBiko", true)[0].Text = new string('あ', 151);
                Assert.Empty(Answer(1, () => Run(f, "OnPrintButton")));
                f.Controls.Find("txtBiko", true)[0].Text = new string('あ', 150);
                Assert.Single(Answer(1, () => Run(f, "OnPrintButton")));
            }
        }

        [Fact]
        public void Excelは番号の選択ごとに枠のセルへ名前と番号を書く()
        {
            using (var f = OpenForm())
            {
                Place(f, "青木 一郎", 1);
                Place(f, "井上 さくら", 2);
                Place(f, "上田 健太", 7);
                var cells = new List<string[]>();
                // Each choice writes into its own copy of the template, so outputs of the three
                // choices do not mix.
                foreach (int flg in new[] { 1, 2, 3 })
                {
                    string file = Path.Combine(_Dir, flg + ".xlsx");
                    File.Copy(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Template", "電話連絡網.xlsx"), file);
                    Run(f, "MakeExcelFile", file, flg);
                    using (var fs = File.OpenRead(file))
                    {
                        var sh = new XSSFWorkbook(fs).GetSheetAt(0);
                        // v converts the 1-based row and column used in the assertions to NPOI's
                        // 0-based indices, giving "" for a missing row or cell.
                        Func<int, int, string> v = (r, c) => sh.GetRow(r - 1)?.GetCell(c - 1)?.StringCellValue ?? "";
                        // Class name and the three student names land in the same cells for every
                        // choice; only the number cells collected next differ.
                        Assert.Equal(new[] { "4 年 1 組", "青木 一郎", "井上 さくら", "上田 健太" }, new[] { v(1, 8), v(41, 1), v(7, 5), v(3, 8) });
                        cells.Add(new[] { v(43, 1), v(9, 5), v(5, 8) });
                    }
                }
                Assert.Equal(new[] { "03-1", "03-2", "" }, cells[0]);
                Assert.Equal(new[] { "090-1", "", "090-3" }, cells[1]);
                // Choice 1 gives home numbers, 2 emergency numbers and 3 both joined by a line
                // break, with CRLF turned into LF before comparing.
                Assert.Equal(new[] { "03-1\n090-1", "03-2", "090-3" }, cells[2].Select(s => s.Replace("\r\n", "\n")));
            }
        }

        [Fact]
        public void 閉じると枠の番号と学校と担任と備考を保存し開き直すと同じ()
        {
            // The first student starts in slot 66, so placing another student there pushes them
            // back to the list, and closing saves 0 for them.
            DBGlobal.G_DB.Execute("UPDATE D_JIDO SET Renrakumo = @No WHERE JidoId = @Id", new Dictionary<string, object> { { "@No", 66 }, { "@Id", "J2026000001" } });
            using (var f = OpenForm())
            {
                Place(f, "江藤 美咲", 66);
                f.Controls.Find("txtSchoolTel", true)[0].Text = "03-0000";
                f.Controls.Find("txtBiko", true)[0].Text = "メモ";
                Assert.Equal(true, Run(f, "OnCloseButton"));
            }
            // Reconnecting and selecting the teacher again come before the second form opens, so
            // it loads what the close saved; Renrakumo reads back as a long.
            DBGlobal.G_DB.Connect();
            Assert.Equal(66L, DBGlobal.G_DB.Fill("SELECT Renrakumo FROM D_JIDO WHERE JidoId = 'J2026000004'").Rows[0][0]);
            Assert.Equal(0L, DBGlobal.G_DB.Fill("SELECT Renrakumo FROM D_JIDO WHERE JidoId = 'J2026000001'").Rows[0][0]);
            global::Menu.Start.SelectTeacher("T0001", 2026, 4, 1);
            using (var f = OpenForm())
            {
                Assert.Equal("江藤 美咲", Slot(f, 66).Text);
                Assert.Equal("03-0000", f.Controls.Find("txtSchoolTel", true)[0].Text);
                Assert.Equal("メモ", f.Controls.Find("txtBiko", true)[0].Text);
                Assert.Equal(4, List(f).Items.Count);
            }
        }

        [Fact]
        public void 五字と五字の名前も枠に終わりまで印刷する()
        {
            // Renders an R_Tel whose only data is the SeitoName7 column and returns page 0 as BMP
            // bytes, so two names can be compared pixel for pixel.
            Func<string, byte[]> page = name =>
            {
                var dt = new System.Data.DataTable();
                dt.Columns.Add("SeitoName7");
                dt.Rows.Add(name);
                using (var rpt = new R_Tel { DataSource = dt })
                using (var ms = new MemoryStream())
                {
                    rpt.Run(false);
                    rpt.Document.Pages[0].Image.Save(ms, System.Drawing.Imaging.ImageFormat.Bmp);
                    return ms.ToArray();
                }
            };
            // 枠で切れると「恵」を除いた名前と同じ絵になる
            Assert.False(page("勅使河原田 美佐代子恵").SequenceEqual(page("勅使河原田 美佐代子")));
        }
    }
}
