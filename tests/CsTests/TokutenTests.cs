/*
 * Tests the unit score-entry form F_Tokuten and the score overview form F_TokutenS for subject 3,
 * and for subject 1 through OpenKokugo. The constructor builds a fresh database, stages two units
 * with their viewpoints, points, an attitude item and an input setting on a TCN, writes them with
 * the update calls, then rebuilds DBGlobal.G_TC. Message boxes go through clsMsg.MessageBoxHandler
 * into _Msgs and are answered Yes; Dispose restores the handler, disposes open forms and
 * disconnects. Tests call private handlers by reflection, answer file and sub-dialogs with
 * WinForms timers, then read spreadsheet cells or query the database over a separate connection.
 */
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Data;
using System.IO;
using System.Linq;
using System.Reflection;
using System.Text;
using ComDB;
using ComTeacher;
using FarPoint.Win.Spread;
using PRJ_Tokuten;
using PRJ_TokutenS;
using Xunit;
using clsGlobal = ComShare.GL.clsGlobal;
using WinForms = System.Windows.Forms;

namespace CsTests
{
    /// <summary>
    /// 051 テスト得点入力【単元別】(F_Tokuten) と 054 得点入力一覧 (F_TokutenS)：4年1組(starter data、児童5人)の算数 1学期。
    /// 単元 4030101(観点11・12 各50点、態度あり)と 4030102(観点11 60点・観点12 40点)。
    /// </summary>
    public class TokutenTests : IDisposable
    {
        /// <summary>
        /// The GUID suffix keeps each test instance's database and output files apart.
        /// </summary>
        private readonly string _Dir = Path.Combine(Path.GetTempPath(), "tokuten" + Guid.NewGuid().ToString("N"));
        /// <summary>
        /// Text of every message box, so the CLIP tests can check which message was last shown.
        /// </summary>
        private readonly List<string> _Msgs = new List<string>();
        /// <summary>
        /// The handler in place before the constructor, put back in Dispose.
        /// </summary>
        private readonly Func<WinForms.IWin32Window, string, string, WinForms.MessageBoxButtons, WinForms.MessageBoxIcon, WinForms.DialogResult> _OldHandler;

        // F_Tokuten の列(番号・名前・観点1～5・合計・態度)
        private const int K1 = 2, K2 = 3, GOUKEI = 7, TAIDO = 8;

        public TokutenTests()
        {
            // The path, database, teacher and class are set in this order, as in the phone tests,
            // because SelectClass reads the class list of the selected teacher.
            global::Menu.Start.SetPath(_Dir);
            global::Menu.Start.OpenDatabase();
            global::Menu.Start.SelectTeacher("T0001", 2026, 4, 1);
            global::Menu.Start.SelectClass(DBGlobal.G_TC.L_TC_CLASS.LIST[0]);
            clsGlobal.G_SubjectCd = 3;
            // SetData calls stage records on this TCN, and the update calls further down write
            // them; DBGlobal.G_TC is built again only after all of them.
            var tcn = new TCN(0, DBGlobal.G_DB, DBGlobal.G_SY, DBGlobal.G_TC, "T0001", 4);
            tcn.L_TC_TANGEN.SetData(new TC_TANGEN { TeacherId = "T0001", Nen = 4, Gaki = 1, SubjectCd = 3, TangenCd = "4030101", TangenNm = "大きな数", HyojiFlg = 1, Nerai = "", Sort = 1 });
            tcn.L_TC_TANGEN.SetData(new TC_TANGEN { TeacherId = "T0001", Nen = 4, Gaki = 1, SubjectCd = 3, TangenCd = "4030102", TangenNm = "折れ線グラフ", HyojiFlg = 1, Nerai = "", Sort = 2 });
            // Each array is unit suffix, entry order, viewpoint code and points: unit 4030101 gets
            // 11 and 12 at 50 each, and 4030102 gets 11 at 60 and 12 at 40.
            foreach (var k in new[] { new[] { 1, 1, 11, 50 }, new[] { 1, 2, 12, 50 }, new[] { 2, 1, 11, 60 }, new[] { 2, 2, 12, 40 } })
                tcn.L_TC_KANTEN.SetData(new TC_KANTEN { TeacherId = "T0001", Nen = 4, Gaki = 1, SubjectCd = 3, TangenCd = "403010" + k[0], Nyujun = k[1], KantenCd = k[2], Haiten = k[3], HaitenEx = k[3] });
            // The attitude item, code 13 with UseTest 1, exists only on 4030101, which is why the
            // TAIDO column shows for that unit and why unchecking chkTaido later stores 0.
            tcn.L_TC_TANGEN_HOJO.SetData(new TC_TANGEN_HOJO { TeacherId = "T0001", Nen = 4, SubjectCd = 3, TangenCd = "4030101", KantenCd = 13, RenNo = 1, Komoku = "態度", UseTest = 1 });
            // NyuryokuKbn is 0 here; the CLIP attitude test stores the same record with 1.
            tcn.L_TC_SAIYO.SetData(new TC_SAIYO { TeacherId = "T0001", Nen = 4, Gaki = 1, SubjectCd = 3, NyuryokuKbn = 0, Manten = 10, KanA = 10, KanB = 6, KanC = 3 });
            tcn.L_TC_TANGEN.updateM_TANGEN();
            tcn.L_TC_KANTEN.updateM_TANGEN_KANTEN();
            tcn.L_TC_TANGEN_HOJO.updateM_TANGEN_HOJO();
            tcn.L_TC_SAIYO.updateM_SAIYO();
            DBGlobal.G_TC = new TC(DBGlobal.G_DB, DBGlobal.G_SY, "T0001", 4);
            _OldHandler = ComShare.MS.clsMsg.MessageBoxHandler;
            // Every message is logged and answered Yes, so confirmations continue without a
            // window.
            ComShare.MS.clsMsg.MessageBoxHandler = (o, t, c, b, i) => { _Msgs.Add(t); return WinForms.DialogResult.Yes; };
        }

        public void Dispose()
        {
            ComShare.MS.clsMsg.MessageBoxHandler = _OldHandler;
            // Forms that a test left open are disposed here so they cannot affect the next test.
            foreach (var f in WinForms.Application.OpenForms.Cast<WinForms.Form>().ToList()) f.Dispose();
            DBGlobal.G_DB.DisConnect();
        }

        #region "共通"

        private static T Open<T>() where T : WinForms.Form, new()
        {
            var f = new T();
            f.Show();
            WinForms.Application.DoEvents();
            return f;
        }

        private static object Run(object f, string name, params object[] args)
        {
            // Unlike the phone tests' Run, the method is matched by the runtime types of the
            // arguments, so a name with overloads resolves; no arguments select the parameterless
            // overload, and a null argument would throw in GetType.
            return f.GetType().GetMethod(name, BindingFlags.NonPublic | BindingFlags.Instance, null, args.Select(a => a.GetType()).ToArray(), null).Invoke(f, args);
        }

        private static T Get<T>(object f, string name)
        {
            // GetField with these flags finds fields declared on the object's own type, not
            // private fields of its base types.
            return (T)f.GetType().GetField(name, BindingFlags.NonPublic | BindingFlags.Instance).GetValue(f);
        }

        private static DataTable Query(string sql)
        {
            // Each query opens and closes its own connection to P_CURRENTDB, so it does not depend
            // on the state of DBGlobal.G_DB after a form closes.
            var db = new ComLib.DB.clsDB();
            db.Connect(ComShare.GL.Path.P_CURRENTDB, false);
            try { return db.Fill(sql); } finally { db.DisConnect(); }
        }

        /// <summary>F_Tokuten で単元を選ぶ</summary>
        private static void SelectTangen(F_Tokuten f, string TangenCd)
        {
            // Setting SelectedValue triggers the combo's change handling, and DoEvents runs
            // pending messages before the grids are read.
            Get<ComControl.ComClassicComboBox>(f, "cmbTangenCd").SelectedValue = TangenCd;
            WinForms.Application.DoEvents();
        }

        /// <summary>セルに入れて、離れた時の処理(検証)を通す</summary>
        private static void Enter(F_Tokuten f, ComSpread.ComSpread spd, int row, int col, string text)
        {
            // The active cell is set first so the validation pass treats this cell as the one
            // being left.
            spd.ActiveSheet.SetActiveCell(row, col);
            spd.ActiveSheet.Cells[row, col].Value = text;
            Run(f, "FpSpread_Validating", spd, new CancelEventArgs());
        }

        /// <summary>次に開くファイルの画面(開く・保存)に path を入れて OK する</summary>
        private static void AnswerFileDialog(string path)
        {
            // Ticks come every 200 ms on the UI thread and keep coming while a modal dialog runs
            // its own loop, so the timer must start before the call that opens the dialog; it
            // stops itself at the first dialog it finds.
            var timer = new WinForms.Timer { Interval = 200 };
            timer.Tick += (s, e) =>
            {
                var dlg = WinForms.Application.OpenForms.Cast<WinForms.Form>().FirstOrDefault(x => x.GetType().FullName.Contains("DialogForm"));
                if (dlg == null) return;
                timer.Stop();
                var all = Descendants(dlg).ToList();
                // The first DropDown-style combo box in the dialog is taken as the file name box;
                // the path goes there, then the dialog's AcceptButton is clicked.
                all.OfType<WinForms.ComboBox>().First(c => c.DropDownStyle == WinForms.ComboBoxStyle.DropDown).Text = path;
                ((WinForms.Button)dlg.AcceptButton).PerformClick();
            };
            timer.Start();
        }

        private static IEnumerable<WinForms.Control> Descendants(WinForms.Control c)
        {
            // Walks the control tree depth first, each parent before its children.
            foreach (WinForms.Control x in c.Controls)
            {
                yield return x;
                foreach (var y in Descendants(x)) yield return y;
            }
        }

        /// <summary>CLIP採点システムの出力(見出し・2行飛ばし・データ)。blnId なら先頭に学校コードの列</summary>
        private string WriteClip(bool blnId, int cols, params string[][] rows)
        {
            var sb = new StringBuilder();
            Func<IEnumerable<string>, string> line = v => string.Join(",", v) + "\r\n";
            // Three identical header lines of cols names; with blnId the first name becomes the
            // school code header, and the importer's check on column count reads this width.
            var head = Enumerable.Range(0, cols).Select(i => "項目" + i).ToList();
            if (blnId) head[0] = "学校コード";
            sb.Append(line(head)).Append(line(head)).Append(line(head));
            foreach (var r in rows)
            {
                // A data line has 122 fields: [0] JidoId, [1] and [2] fixed to "4" and "1", [12]
                // the unit field r[1], and question answers from [22]. For example
                // {"J2026000001","S401A","40","_"} puts "40" at 22 and "_" at 23, and the attitude
                // test's r[4] lands at 24.
                var v = Enumerable.Repeat("", 122).ToArray();
                v[0] = r[0]; v[1] = "4"; v[2] = "1"; v[12] = r[1];
                for (int i = 2; i < r.Length; i++) v[20 + i] = r[i];
                // With blnId a leading "S01" moves every field one column to the right.
                sb.Append(line(blnId ? new[] { "S01" }.Concat(v) : v));
            }
            string path = Path.Combine(_Dir, "clip" + Guid.NewGuid().ToString("N") + ".csv");
            File.WriteAllText(path, sb.ToString(), Encoding.GetEncoding("Shift_JIS"));
            return path;
        }

        #endregion

        #region "051 F_Tokuten"

        [Fact]
        public void 単元を選んで入れた得点の合計と平均が出て_欠席_全員満点_貼付範囲も効く()
        {
            var f = Open<F_Tokuten>();
            SelectTangen(f, "4030101");
            var s1 = Get<ComSpread.ComSpread>(f, "FpSpread1");
            var s2 = Get<ComSpread.ComSpread>(f, "FpSpread2");
            // The last row of FpSpread2 holds the class average.
            var avg = s2.ActiveSheet.RowCount - 1;
            // Row 1 shows the points of each viewpoint and students start at row 2.
            Assert.Equal("50", s1.ActiveSheet.Cells[1, K1].Text);
            Assert.True(s1.ActiveSheet.Columns[TAIDO].Visible);

            Enter(f, s1, 2, K1, "40");
            // "045" is stored as "45"; "欠" in one viewpoint marks the student's other viewpoint
            // and total as absent too.
            Enter(f, s1, 2, K2, "045");
            Enter(f, s1, 3, K1, "欠");
            Enter(f, s1, 4, K1, "30");
            Assert.Equal("45", s1.ActiveSheet.Cells[2, K2].Text);
            Assert.Equal("85", s1.ActiveSheet.Cells[2, GOUKEI].Text);
            Assert.Equal("欠", s1.ActiveSheet.Cells[3, K2].Text);
            Assert.Equal("欠", s1.ActiveSheet.Cells[3, GOUKEI].Text);
            // Averages leave out the absent student: viewpoint 1 is (40+30)/2 = 35 and the total
            // is (85+30)/2 = 57.5.
            Assert.Equal("35", s2.ActiveSheet.Cells[avg, K1].Text);
            Assert.Equal("57.5", s2.ActiveSheet.Cells[avg, GOUKEI].Text);

            // テンキーの全員満点：チェックした観点1だけ、欠席の児童も満点になる
            Get<ComControl.ComCheckBox>(f, "chkInput1").Checked = true;
            // Only the viewpoint whose checkbox is checked is filled; the absent student gets 50
            // there and an empty viewpoint 2, the first student's total becomes 50+45 = 95, and
            // the average 50.
            Run(f, "_ComTenkey_OnSetAllMax", f, new CancelEventArgs());
            Assert.Equal("50", s1.ActiveSheet.Cells[3, K1].Text);
            Assert.Equal("", s1.ActiveSheet.Cells[3, K2].Text);
            Assert.Equal("95", s1.ActiveSheet.Cells[2, GOUKEI].Text);
            Assert.Equal("50", s2.ActiveSheet.Cells[avg, K1].Text);

            // 貼付は観点5の列まで
            s1.ActiveSheet.SetActiveCell(2, K2 + 2);
            var e = new ComSpread.PasteCheckEventArgs { PasteCols = 3 };
            Run(f, "FpSpread_PasteCheck", s1, e);
            Assert.True(e.Cancel);
        }

        [Fact]
        public void 入れた得点は元に戻すボタンで戻りやり直しで戻り_合計とクラス平均も従う()
        {
            var f = Open<F_Tokuten>();
            SelectTangen(f, "4030101");
            var s1 = Get<ComSpread.ComSpread>(f, "FpSpread1");
            var s2 = Get<ComSpread.ComSpread>(f, "FpSpread2");
            var avg = s2.ActiveSheet.RowCount - 1;
            var undo = f.Controls.Find("btnUndo", true)[0];
            var redo = f.Controls.Find("btnRedo", true)[0];
            // Calls the protected OnClick, which raises Click directly without the checks
            // PerformClick makes.
            Action<WinForms.Control> click = b => typeof(WinForms.Control).GetMethod("OnClick", BindingFlags.NonPublic | BindingFlags.Instance).Invoke(b, new object[] { EventArgs.Empty });
            Func<string> shown = () => s1.ActiveSheet.Cells[2, K1].Text + "," + s1.ActiveSheet.Cells[2, GOUKEI].Text + "," + s2.ActiveSheet.Cells[avg, K1].Text + "," + s2.ActiveSheet.Cells[avg, GOUKEI].Text;
            // Editing through EditingControl and StopCellEditing goes the same way as typing,
            // which is what the undo history records; validation then updates total and average.
            s1.ActiveSheet.SetActiveCell(2, 2);
            s1.EditMode = true;
            s1.EditingControl.Text = "45";
            s1.StopCellEditing();
            Run(f, "FpSpread_Validating", s1, new CancelEventArgs());
            Assert.Equal("45,45,45,45", shown());
            Assert.True(undo.Enabled);
            click(undo);
            Assert.Equal(",,,", shown());
            Assert.True(redo.Enabled);
            click(redo);
            Assert.Equal("45,45,45,45", shown());
            f.Close();
        }

        [Fact]
        public void 縦書きの観点名が見出し行で切れない()
        {
            var f = Open<F_Tokuten>();
            SelectTangen(f, "4030102");
            var sp = Get<ComSpread.ComSpread>(f, "FpSpread1");
            using (var bmp = new System.Drawing.Bitmap(sp.Width, sp.Height))
            {
                sp.DrawToBitmap(bmp, new System.Drawing.Rectangle(0, 0, sp.Width, sp.Height));
                // 思考・判断・表現（8文字）の見出しの枠の中で、黒い点のある一番下の y が枠の下端より上（切れた字は下端まで届く）
                var xs = Enumerable.Range(0, sp.Width).Where(x => sp.GetCellFromPixel(0, 0, x, 5).Column == K2).ToList();
                var ys = Enumerable.Range(0, sp.Height).Where(y => sp.GetCellFromPixel(0, 0, xs[0], y).Row == 0).ToList();
                var ink = ys.Where(y => xs.Any(x => bmp.GetPixel(x, y).GetBrightness() < 0.5)).ToList();
                Assert.True(ink.Max() < ys.Max() - 3, ink.Max() + " " + ys.Max());
            }
            f.Close();
        }

        [Fact]
        public void 閉じると得点_態度_単元の設定_画面の初期値が保存される()
        {
            var f = Open<F_Tokuten>();
            SelectTangen(f, "4030101");
            var s1 = Get<ComSpread.ComSpread>(f, "FpSpread1");
            // An absence is saved as Tokuten -1 with Ketsu 1, a score as Tokuten with Ketsu 0, the
            // attitude "A" as Hyoka in D_TOKUTEN_HOJO, and the rdbCursor2 choice as "2" in S01 of
            // the F_Tokuten row of M_PRINT_DEFAULT.
            Enter(f, s1, 2, K1, "40");
            Enter(f, s1, 3, K1, "欠");
            s1.ActiveSheet.Cells[2, TAIDO].Value = "A";
            Get<ComControl.ComRadioButton>(f, "rdbCursor2").Checked = true;
            Assert.True((bool)Run(f, "OnCloseButton"));

            var t = Query("SELECT JidoId, KantenCd, Tokuten, Ketsu FROM D_TOKUTEN WHERE TangenCd = '4030101' AND KantenCd = 11 ORDER BY JidoId");
            Assert.Equal(new object[] { "J2026000001", 11L, 40L, 0L }, t.Rows[0].ItemArray);
            Assert.Equal(new object[] { "J2026000002", 11L, -1L, 1L }, t.Rows[1].ItemArray);
            Assert.Equal("A", Query("SELECT Hyoka FROM D_TOKUTEN_HOJO WHERE JidoId = 'J2026000001'").Rows[0][0]);
            Assert.Equal("2", Query("SELECT S01 FROM M_PRINT_DEFAULT WHERE Title = 'F_Tokuten'").Rows[0][0]);

            // 態度を入れない設定にして閉じると M_TANGEN_HOJO に残る
            f = Open<F_Tokuten>();
            SelectTangen(f, "4030101");
            Get<ComControl.ComCheckBox>(f, "chkTaido").Checked = false;
            Assert.False(Get<ComSpread.ComSpread>(f, "FpSpread1").ActiveSheet.Columns[TAIDO].Visible);
            Run(f, "OnCloseButton");
            Assert.Equal(0L, Query("SELECT UseTest FROM M_TANGEN_HOJO WHERE TangenCd = '4030101'").Rows[0][0]);
        }

        [Fact]
        public void 国語_漢字と言葉のある単元は言語事項を表示して入れた得点と知技の和を保存する()
        {
            // Opening and closing OpenKokugo registers the subject 1 units and sets G_SubjectCd to
            // 1 before F_Tokuten opens.
            OpenKokugo(false).Close(); // 白いぼうし：知技 20・漢字 30・言葉 20・思判表 30
            var f = Open<F_Tokuten>();
            SelectTangen(f, "4010101");
            var chk = Get<ComControl.ComCheckBox>(f, "chkGengo");
            Assert.True(chk.Enabled);
            chk.Checked = true;
            var s1 = Get<ComSpread.ComSpread>(f, "FpSpread1");
            // With chkGengo on, K1 and K2 are the kanji and words columns, saved as 111 and 112,
            // and 11 is saved as their sum, 25+15 = 40.
            Enter(f, s1, 2, K1, "25");
            Enter(f, s1, 2, K2, "15");
            Assert.True((bool)Run(f, "OnCloseButton"));
            var t = Query("SELECT KantenCd || '=' || Tokuten FROM D_TOKUTEN WHERE JidoId = 'J2026000001' AND Tokuten >= 0 ORDER BY KantenCd");
            Assert.Equal(new[] { "11=40", "111=25", "112=15" }, t.Rows.Cast<DataRow>().Select(r => (string)r[0]));
        }

        [Fact]
        public void 印刷データは児童とクラス平均の行で_態度付きの帳票になる()
        {
            var f = Open<F_Tokuten>();
            SelectTangen(f, "4030101");
            var s1 = Get<ComSpread.ComSpread>(f, "FpSpread1");
            Enter(f, s1, 2, K1, "40");
            // Five students and the class average make six rows; only the first student's score is
            // set, so score and total are both "40".
            var dt = (DataTable)Run(f, "GetPrintData");
            Assert.Equal(6, dt.Rows.Count);
            Assert.Equal(new object[] { "大きな数", "青木 一郎", "40", "40" }, new[] { "TangenNm", "JidoNm", "Tokuten1", "Goukei" }.Select(c => dt.Rows[0][c]).ToArray());
            Assert.Equal("クラス平均", dt.Rows[5]["JidoNm"]);

            using (var r = new R_Tokuten2 { DataSource = dt })
            {
                r.Run();
                Assert.Equal(1, r.Document.Pages.Count);
            }
        }

        [Fact]
        public void Excelに単元名_観点_児童の得点を書く()
        {
            var f = Open<F_Tokuten>();
            SelectTangen(f, "4030101");
            var s1 = Get<ComSpread.ComSpread>(f, "FpSpread1");
            Enter(f, s1, 2, K1, "40");
            Enter(f, s1, 2, K2, "30");
            string path = Path.Combine(_Dir, "out.xlsx");
            // The dialog answer is armed before OnExcelButton opens the save dialog.
            AnswerFileDialog(path);
            Run(f, "OnExcelButton");

            using (var fs = File.OpenRead(path))
            {
                var sh = new NPOI.XSSF.UserModel.XSSFWorkbook(fs).GetSheetAt(0);
                Assert.Equal("大きな数", sh.GetRow(2).GetCell(2).StringCellValue);
                Assert.Equal("青木 一郎", sh.GetRow(6).GetCell(1).StringCellValue);
                // 観点1～4・合計・態度の列(観点5は態度の単元では出さない)
                Assert.Equal(new[] { "40", "30", "", "", "70" }, Enumerable.Range(2, 5).Select(c => Convert.ToString(sh.GetRow(6).GetCell(c))).ToArray());
            }
        }

        [Fact]
        public void GetNyuJun_観点の残りの配点を使い切ると次の問題はマイナス1()
        {
            var f = Open<F_Tokuten>();
            SelectTangen(f, "4030101");
            // Each entry is the points left for a viewpoint in entry order. Viewpoint 11 takes 30
            // from 50 and returns 1, takes 30 from the remaining 20 leaving -10 and still returns
            // 1, then returns -1; viewpoint 12 takes 50 and returns 2, leaving {-10, 0}.
            var lst = new List<int> { 50, 50 };
            Assert.Equal(1, Run(f, "GetNyuJun", lst, 11, 30));
            Assert.Equal(1, Run(f, "GetNyuJun", lst, 11, 30));
            Assert.Equal(-1, Run(f, "GetNyuJun", lst, 11, 30));
            Assert.Equal(2, Run(f, "GetNyuJun", lst, 12, 50));
            Assert.Equal(new[] { -10, 0 }, lst);
        }

        /// <summary>得点入力の 小設問 を押し、開いた小設問入力で act をしてから OK を押す</summary>
        private static void 小設問で(F_Tokuten f, Action<PRJ_GAKURYOKUTORE.ComTokutenSyo> act)
        {
            // Polls for the ComTokutenSyo dialog, applies act, then clicks its OK; the timer
            // starts before the click so its ticks can find the dialog once the handler shows it.
            var timer = new WinForms.Timer { Interval = 200 };
            timer.Tick += (s, e) =>
            {
                var dlg = WinForms.Application.OpenForms.OfType<PRJ_GAKURYOKUTORE.ComTokutenSyo>().FirstOrDefault();
                if (dlg == null) return;
                timer.Stop();
                act(dlg);
                Get<WinForms.Button>(dlg, "btnOK").PerformClick();
            };
            timer.Start();
            Run(f, "btnSyosetsu_Click", f, EventArgs.Empty);
        }

        [Fact]
        public void 小設問_3人の得点の観点ごとの和が観点の列に出て_閉じると小設問と得点を保存する()
        {
            var f = Open<F_Tokuten>();
            SelectTangen(f, "4030101");
            小設問で(f, dlg =>
            {
                var grd = Get<WinForms.DataGridView>(dlg, "grdTokuten");
                // 「集計結果をテスト得点入力に反映する。」で小設問から入れる単元(状態 1)：S-P表が選べる単元
                Get<WinForms.CheckBox>(dlg, "chkSyosetsu").Checked = true;
                // Each array is grid row, question 1 score and question 2 score, where -1 leaves
                // question 2 blank; grid rows 0 to 2 are the first three students.
                foreach (var v in new[] { new[] { 0, 40, 30 }, new[] { 1, 50, 0 }, new[] { 2, 20, -1 } })
                {
                    grd.Rows[v[0]].Cells[2].Value = v[1].ToString();
                    if (v[2] >= 0) grd.Rows[v[0]].Cells[3].Value = v[2].ToString();
                }
            });

            var s1 = Get<ComSpread.ComSpread>(f, "FpSpread1");
            // Sums appear in spread rows 2 to 4 and the fourth student stays empty; D_TOKUTEN_SYO
            // stays empty until the form closes.
            Assert.Equal(new[] { "40,30,70", "50,0,50", "20,,20", ",," }, Enumerable.Range(2, 4).Select(r => string.Join(",", new[] { K1, K2, GOUKEI }.Select(c => s1.ActiveSheet.Cells[r, c].Text))).ToArray());
            Assert.Empty(Query("SELECT * FROM D_TOKUTEN_SYO").Rows);
            Assert.True((bool)Run(f, "OnCloseButton"));

            var syo = Query("SELECT JidoId || ':' || RenNo || '=' || Tokuten || Hyoka FROM D_TOKUTEN_SYO WHERE TGKbn = 1 ORDER BY JidoId, RenNo").Rows.Cast<DataRow>().Select(r => (string)r[0]);
            // Full points (50) are marked ○, zero ×, and anything between △; scores go to
            // D_TOKUTEN with Status 1, and the unit's Status in M_TANGEN becomes 1.
            Assert.Equal(new[] { "J2026000001:1=40△", "J2026000001:2=30△", "J2026000002:1=50○", "J2026000002:2=0×", "J2026000003:1=20△" }, syo);
            var test = Query("SELECT JidoId || ':' || KantenCd || '=' || Tokuten FROM D_TOKUTEN WHERE TangenCd = '4030101' AND Status = 1 AND Tokuten >= 0 ORDER BY JidoId, KantenCd").Rows.Cast<DataRow>().Select(r => (string)r[0]);
            Assert.Equal(new[] { "J2026000001:11=40", "J2026000001:12=30", "J2026000002:11=50", "J2026000002:12=0", "J2026000003:11=20" }, test);
            Assert.Equal(1L, Query("SELECT Status FROM M_TANGEN WHERE TangenCd = '4030101'").Rows[0][0]);
        }

        [Fact]
        public void 小設問_集計結果の反映を外すと単元は得点を直に入れる状態に戻る()
        {
            var db = new ComLib.DB.clsDB();
            db.Connect(ComShare.GL.Path.P_CURRENTDB, false);
            // Status 1 is written straight to M_TANGEN first, so the dialog opens with chkSyosetsu
            // visible and checked; unchecking it and closing stores 0.
            db.Execute("UPDATE M_TANGEN SET Status = 1 WHERE TangenCd = '4030101'");
            db.DisConnect();
            var f = Open<F_Tokuten>();
            SelectTangen(f, "4030101");
            bool? blnChecked = null;
            小設問で(f, dlg =>
            {
                var chk = Get<WinForms.CheckBox>(dlg, "chkSyosetsu");
                blnChecked = chk.Visible && chk.Checked;
                chk.Checked = false;
            });
            Assert.True((bool)Run(f, "OnCloseButton"));
            Assert.True(blnChecked);
            Assert.Equal(0L, Query("SELECT Status FROM M_TANGEN WHERE TangenCd = '4030101'").Rows[0][0]);
        }

        [Fact]
        public void 小設問_国語の漢字と言葉の問題の和はその単元の漢字と言葉の列に出る()
        {
            OpenKokugo(false).Close(); // 白いぼうし：知技・漢字・言葉・思判表。小設問 1 は漢字(20点)、2 は言葉(20点)
            var f = Open<F_Tokuten>();
            SelectTangen(f, "4010101");
            // Here question 1 is kanji and question 2 words, so their sums show in the K1 and K2
            // columns that chkGengo gives these columns.
            Get<ComControl.ComCheckBox>(f, "chkGengo").Checked = true;
            小設問で(f, dlg =>
            {
                var grd = Get<WinForms.DataGridView>(dlg, "grdTokuten");
                grd.Rows[0].Cells[2].Value = "15";
                grd.Rows[0].Cells[3].Value = "10";
            });
            var s1 = Get<ComSpread.ComSpread>(f, "FpSpread1");
            Assert.Equal(new[] { "15", "10" }, new[] { K1, K2 }.Select(c => s1.ActiveSheet.Cells[2, c].Text));
        }

        [Fact]
        public void CLIP取込み_学校コードの列があっても得点が入り_他の単元の行は捨てる()
        {
            var f = Open<F_Tokuten>();
            SelectTangen(f, "4030101");
            // The school code column makes 123 columns; the second student's line carries another
            // unit value and is dropped, and the "_" answer is given with no score.
            AnswerFileDialog(WriteClip(true, 123, new[] { "J2026000001", "S401A", "40", "_" }, new[] { "J2026000002", "S402A", "50", "50" }));
            Run(f, "btnReadClip_Click", f, EventArgs.Empty);

            var t = Query("SELECT JidoId, RenNo, Tokuten, Hyoka FROM D_TOKUTEN_SYO WHERE TangenCd = '4030101' ORDER BY JidoId, RenNo");
            Assert.Equal(new object[] { "J2026000001", 1L, 40L, "△" }, t.Rows[0].ItemArray);
            Assert.DoesNotContain(t.Rows.Cast<DataRow>(), r => (string)r[0] == "J2026000002");
            Assert.NotEmpty(Query("SELECT * FROM D_TOKUTEN WHERE TangenCd = '4030101' AND JidoId = 'J2026000001' AND Tokuten = 40").Rows);
        }

        [Fact]
        public void CLIP取込み_態度を点数で入れる設定なら取り込んだ態度の点を保存する()
        {
            var tcn = new TCN(0, DBGlobal.G_DB, DBGlobal.G_SY, DBGlobal.G_TC, "T0001", 4);
            tcn.L_TC_SAIYO.SetData(new TC_SAIYO { TeacherId = "T0001", Nen = 4, Gaki = 1, SubjectCd = 3, NyuryokuKbn = 1, Manten = 10, KanA = 10, KanB = 6, KanC = 3 });
            tcn.L_TC_SAIYO.updateM_SAIYO();
            var f = Open<F_Tokuten>();
            SelectTangen(f, "4030101");
            // 3問目の列（項目24）を態度の列にする
            string path = WriteClip(false, 122, new[] { "J2026000001", "S401A", "40", "30", "8" });
            var sjis = Encoding.GetEncoding("Shift_JIS");
            File.WriteAllText(path, File.ReadAllText(path, sjis).Replace("項目24,", "主体的態度,"), sjis);
            AnswerFileDialog(path);
            Run(f, "btnReadClip_Click", f, EventArgs.Empty);

            Assert.Equal(8L, Query("SELECT Tokuten FROM D_TOKUTEN_HOJO WHERE JidoId = 'J2026000001' AND TangenCd = '4030101' AND RenNo = 1").Rows[0][0]);
        }

        [Fact]
        public void CLIP取込み_122列未満や他の単元だけのファイルは取り込まない()
        {
            var f = Open<F_Tokuten>();
            SelectTangen(f, "4030101");
            // 121 columns fail the format check; the next file has 122 columns but only a line for
            // another unit, which shows ERR_554 and saves nothing.
            AnswerFileDialog(WriteClip(false, 121, new[] { "J2026000001", "S401A", "40" }));
            Run(f, "btnReadClip_Click", f, EventArgs.Empty);
            Assert.Contains("CLIP採点システム出力データではありません。", _Msgs.Last());

            AnswerFileDialog(WriteClip(false, 122, new[] { "J2026000001", "S402A", "40" }));
            Run(f, "btnReadClip_Click", f, EventArgs.Empty);
            Assert.Equal(ComShare.MS.clsMsg.GetText(ComShare.MS.clsMsg.メッセージID.ERR_554), _Msgs.Last());
            Assert.Empty(Query("SELECT * FROM D_TOKUTEN_SYO").Rows);
        }

        #endregion

        #region "054 F_TokutenS"

        [Fact]
        public void 一覧_単元別でも観点別でも合計_到達率_クラス平均が出る()
        {
            // In the unit view, row 4 is the class average and row 5 the first student; columns 2
            // and 3 are viewpoints 11 and 12 of 4030101, 5 its total and 6 its rate.
            var f = Open<F_TokutenS>();
            var s1 = Get<ComSpread.ComSpread>(f, "FpSpread1");
            // 単元別：名簿1 は5行目、列は 4030101 の観点11・12・態度・合計・到達率、4030102 …
            Assert.Equal("大きな数", s1.ActiveSheet.Cells[0, 2].Text);
            foreach (var c in new[] { new[] { 2, 40 }, new[] { 3, 30 } })
            {
                s1.ActiveSheet.Cells[5, c[0]].Value = c[1].ToString();
                // CustomCellSet is called per edited cell because setting Value alone does not run
                // the recalculation here.
                Run(f, "FpSpread_CustomCellSet", s1, new ComSpread.CustomCellEventArgs(5, c[0]));
            }
            s1.ActiveSheet.Cells[6, 2].Value = "20";
            Run(f, "FpSpread_CustomCellSet", s1, new ComSpread.CustomCellEventArgs(6, 2));
            // 40+30 = 70 of 100 points gives total 70 and rate 70, and viewpoint 11's average is
            // (40+20)/2 = 30.
            Assert.Equal(new[] { "70", "70" }, new[] { 5, 6 }.Select(c => s1.ActiveSheet.Cells[5, c].Text).ToArray());
            Assert.Equal("30", s1.ActiveSheet.Cells[4, 2].Text);

            // 観点別：観点11 のまとまり(4030101・4030102・合計・到達率)
            Get<ComControl.ComRadioButton>(f, "rdbKanten").Checked = true;
            // In the viewpoint view, the average is row 3 and the first student row 4; for
            // viewpoint 11, column 2 is 4030101, 3 is 4030102, 4 the total and 5 the rate, so 40
            // of 110 points is shown as 40 and 80.
            var s2 = Get<ComSpread.ComSpread>(f, "FpSpread2");
            Assert.True(s2.Visible);
            Assert.Equal("40", s2.ActiveSheet.Cells[4, 2].Text);
            Assert.Equal(new[] { "40", "80" }, new[] { 4, 5 }.Select(c => s2.ActiveSheet.Cells[4, c].Text).ToArray());
            Assert.Equal("30", s2.ActiveSheet.Cells[3, 4].Text);
        }

        [Fact]
        public void 一覧_単元別の縦書きの観点名は一列に収まる()
        {
            var f = Open<F_TokutenS>();
            var sp = Get<ComSpread.ComSpread>(f, "FpSpread1");
            using (var bmp = new System.Drawing.Bitmap(sp.Width, sp.Height))
            {
                sp.DrawToBitmap(bmp, new System.Drawing.Rectangle(0, 0, sp.Width, sp.Height));
                // 思考・判断・表現（8文字、2行目・3列）の枠の中で、黒い点のある x の幅が一字分（折り返すと二列になる）
                var ink = Enumerable.Range(0, sp.Width).SelectMany(x => Enumerable.Range(0, sp.Height).Select(y => new { x, y }))
                    .Where(p => bmp.GetPixel(p.x, p.y).GetBrightness() < 0.5).Where(p => { var c = sp.GetCellFromPixel(0, 0, p.x, p.y); return c.Row == 2 && c.Column == 3; })
                    .Select(p => p.x).ToList();
                Assert.True(ink.Max() - ink.Min() < 16, ink.Min() + " " + ink.Max());
            }
            f.Close();
        }

        [Fact]
        public void 一覧_閉じると得点と画面の設定が保存され_範囲外の得点では閉じない()
        {
            var f = Open<F_TokutenS>();
            var s1 = Get<ComSpread.ComSpread>(f, "FpSpread1");
            // 60 is above viewpoint 11's 50 points, so the close is refused; 45 is saved, with S01
            // "2" and S02 "1" in the F_TokutenS row of M_PRINT_DEFAULT.
            s1.ActiveSheet.Cells[5, 2].Value = "60";
            Assert.False((bool)Run(f, "OnCloseButton"));
            s1.ActiveSheet.Cells[5, 2].Value = "45";
            Get<ComControl.ComRadioButton>(f, "rdbCursor2").Checked = true;
            Assert.True((bool)Run(f, "OnCloseButton"));
            Assert.Equal(45L, Query("SELECT Tokuten FROM D_TOKUTEN WHERE JidoId = 'J2026000001' AND TangenCd = '4030101' AND KantenCd = 11").Rows[0][0]);
            Assert.Equal(new object[] { "2", "1" }, Query("SELECT S01, S02 FROM M_PRINT_DEFAULT WHERE Title = 'F_TokutenS'").Rows[0].ItemArray);
        }

        /// <summary>国語 1学期：白いぼうし（知技 20・知技(漢字) 30・知技(言葉) 20・思判表 30）と 漢字の広場１（漢字 50・言葉 50）。chkGengo を入れて開く</summary>
        private static F_TokutenS OpenKokugo(bool blnGengo)
        {
            clsGlobal.G_SubjectCd = 1;
            var tcn = new TCN(0, DBGlobal.G_DB, DBGlobal.G_SY, DBGlobal.G_TC, "T0001", 4);
            tcn.L_TC_TANGEN.SetData(new TC_TANGEN { TeacherId = "T0001", Nen = 4, Gaki = 1, SubjectCd = 1, TangenCd = "4010101", TangenNm = "白いぼうし", HyojiFlg = 1, Nerai = "", Sort = 1 });
            tcn.L_TC_TANGEN.SetData(new TC_TANGEN { TeacherId = "T0001", Nen = 4, Gaki = 1, SubjectCd = 1, TangenCd = "4010102", TangenNm = "漢字の広場１", HyojiFlg = 1, Nerai = "", Sort = 2 });
            // Each array is unit suffix, entry order, viewpoint code and points, as in the
            // constructor, but for subject 1 with the kanji 111 and words 112 codes.
            foreach (var k in new[] { new[] { 1, 1, 11, 20 }, new[] { 1, 2, 111, 30 }, new[] { 1, 3, 112, 20 }, new[] { 1, 4, 12, 30 }, new[] { 2, 1, 111, 50 }, new[] { 2, 2, 112, 50 } })
                tcn.L_TC_KANTEN.SetData(new TC_KANTEN { TeacherId = "T0001", Nen = 4, Gaki = 1, SubjectCd = 1, TangenCd = "401010" + k[0], Nyujun = k[1], KantenCd = k[2], Haiten = k[3], HaitenEx = k[3] });
            tcn.L_TC_TANGEN.updateM_TANGEN();
            tcn.L_TC_KANTEN.updateM_TANGEN_KANTEN();
            var f = Open<F_TokutenS>();
            // chkGengo is set after the form is shown, so its change handling rebuilds the
            // display.
            Get<ComControl.ComCheckBox>(f, "chkGengo").Checked = blnGengo;
            return f;
        }

        /// <summary>名簿1 の行（5行目）に 列, 得点 … を入れて閉じ、その児童の D_TOKUTEN を「単元:入力順:観点=得点」で返す</summary>
        private static string[] TypeAndClose(F_TokutenS f, params int[] cells)
        {
            var sh = Get<ComSpread.ComSpread>(f, "FpSpread1").ActiveSheet;
            // cells holds column, score pairs for row 5, so (2,5,3,8) puts 5 in column 2 and 8 in
            // column 3; no CustomCellSet is run before the close.
            for (int i = 0; i < cells.Length; i += 2) sh.Cells[5, cells[i]].Value = cells[i + 1].ToString();
            Assert.True((bool)Run(f, "OnCloseButton"));
            return Query("SELECT TangenCd || ':' || Nyujun || ':' || KantenCd || '=' || Tokuten FROM D_TOKUTEN WHERE JidoId = 'J2026000001' ORDER BY TangenCd, Nyujun, KantenCd")
                   .Rows.Cast<DataRow>().Select(r => (string)r[0]).ToArray();
        }

        [Fact]
        public void 一覧_漢字言葉を知技へでも単元の列にある漢字と言葉は残し知技へ足さない()
        {
            // 白いぼうし 知技 5・漢字 8・言葉 6・思判表 25、漢字の広場１ 漢字 13・言葉 10
            var rows = TypeAndClose(OpenKokugo(true), 2, 5, 3, 8, 4, 6, 5, 25, 8, 13, 9, 10);
            // With chkGengo on, columns 2 to 5 are the first unit's 11, 111, 112 and 12, and 8 and
            // 9 the second unit's 111 and 112; each score is stored under its own code, and 11
            // keeps only the 5 typed.
            var expected = new[] { "4010101:1:11=5", "4010101:2:111=8", "4010101:3:112=6", "4010101:4:12=25", "4010102:1:111=13", "4010102:2:112=10" };
            Assert.Equal(expected, rows);
            // 開き直すと合計はそのまま、閉じても（配点を超えず）変わらない
            var f = OpenKokugo(true);
            // Column 6 totals 5+8+6+25 = 44 and column 10 totals 13+10 = 23; viewpoint 11's
            // average is 5 because only the first student has a score there.
            Assert.Equal(new[] { "44", "23" }, new[] { 6, 10 }.Select(c => Get<ComSpread.ComSpread>(f, "FpSpread1").ActiveSheet.Cells[5, c].Text).ToArray());
            // 知技の列のクラス平均はその列の得点だけ（漢字・言葉の列は数えない）
            Assert.Equal("5", Get<ComSpread.ComSpread>(f, "FpSpread1").ActiveSheet.Cells[4, 2].Text);
            Assert.Equal(expected, TypeAndClose(f));
        }

        [Fact]
        public void 一覧_漢字言葉を知技へ入れないときも入れた漢字と言葉の得点を書く()
        {
            // With chkGengo off, columns 2 to 4 and column 8 are still written as typed, each
            // under its own viewpoint code.
            var rows = TypeAndClose(OpenKokugo(false), 2, 18, 3, 12, 4, 8, 8, 13);
            Assert.Equal(new[] { "4010101:1:11=18", "4010101:2:111=12", "4010101:3:112=8", "4010102:1:111=13" }, rows);
        }

        [Fact]
        public void 一覧_観点別の知技の合計_到達率_クラス平均は知技の列だけで漢字と言葉を足さない()
        {
            // 単元別で 名簿1 に白いぼうしの知技 15・漢字 27、名簿2 に漢字 27 だけを入れる
            var f = OpenKokugo(true);
            var s1 = Get<ComSpread.ComSpread>(f, "FpSpread1");
            // Each array is row, column and score: the first student gets 15 in viewpoint 11 and
            // 27 in kanji, the second only 27 in kanji.
            foreach (var c in new[] { new[] { 5, 2, 15 }, new[] { 5, 3, 27 }, new[] { 6, 3, 27 } })
            {
                s1.ActiveSheet.Cells[c[0], c[1]].Value = c[2].ToString();
                Run(f, "FpSpread_CustomCellSet", s1, new ComSpread.CustomCellEventArgs(c[0], c[1]));
            }
            // 観点別：知技(11) のまとまりは 白いぼうし・合計・到達率(列 2～4、配点 20)
            Get<ComControl.ComRadioButton>(f, "rdbKanten").Checked = true;
            var s2 = Get<ComSpread.ComSpread>(f, "FpSpread2");
            // Rows 4, 5 and 3 are the first student, the second and the average; 15 of 20 gives
            // rate 75, and the second student's kanji score leaves their viewpoint 11 total and
            // rate empty.
            Assert.Equal(new[] { "15", "75", "", "", "15", "75" }, new[] { 4, 5, 3 }.SelectMany(r => new[] { 3, 4 }.Select(c => s2.ActiveSheet.Cells[r, c].Text)).ToArray());
        }

        [Fact]
        public void GetGoukeiCol_まとまりの合計と到達率の列を返す()
        {
            var f = Open<F_TokutenS>();
            // Column 2 of the first unit gives total 5 and rate 6 with the third element null, and
            // column 8 in the next unit gives 9 and 10.
            var ret = (ColInfo[])Run(f, "GetGoukeiCol", 2);
            Assert.Equal(new[] { 5, 6 }, new[] { ret[0].ColIndex, ret[1].ColIndex });
            Assert.Null(ret[2]);
            ret = (ColInfo[])Run(f, "GetGoukeiCol", 8);
            Assert.Equal(new[] { 9, 10 }, new[] { ret[0].ColIndex, ret[1].ColIndex });
        }

        #endregion
    }
}
