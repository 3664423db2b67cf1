/*
 * Drives a per-unit test score entry screen. Choosing a unit loads its viewpoints and lays out two
 * linked spreads: roll numbers 1–25 go in FpSpread1, and 26–45 go in FpSpread2, whose last row
 * holds the class averages. Scores are filled from the class data, and edits stay in the grid
 * until SetJD_TEST copies them back into the class data lists. SetJD_TEST therefore runs before
 * anything that changes what is shown: a unit, subject or term change, the language-item or
 * attitude switch, printing, and the small-question dialog. The column set is decided by the
 * TC_KANTEN objects that SetKantenInfo puts in FpSpread1's title-row Tags. Through InputCols,
 * those Tags drive loading, totals, averages, absence handling, saving and the tenkey.
 */
using System;
using System.Collections.Generic;
using System.Data;
using System.Drawing;
using System.Linq;
using System.Windows.Forms;
using ComClass;
using ComTeacher;
using ComTangen;
using ComDialog;
using GL = ComShare.GL;

namespace PRJ_Tokuten
{
    /// <summary>
    /// 全員に入れる得点の種類(テンキーの「全員満点」)
    /// </summary>
    public enum 全得点
    {
        満点
    }

    /// <summary>
    /// CLIP採点システム出力データの1行(児童1人・紙面1枚)。
    /// Tokuten と Value は 23 列目からの 100 問分(index n が n+1 問目)。Tokuten の -1 は得点なし。
    /// </summary>
    public class EDLOGDATA
    {
        /// <summary>
        /// Empty-string and empty-list defaults let a freshly built row be read without null
        /// checks.
        /// </summary>
        public string JidoId { get; set; } = string.Empty;
        public int Nen { get; set; }
        public string Kumi { get; set; } = string.Empty;
        public string SimenCd { get; set; } = string.Empty;
        public List<int> Tokuten { get; set; } = new List<int>();
        public List<string> Value { get; set; } = new List<string>();
    }

    /// <summary>
    /// テスト得点入力【単元別】。
    /// 単元を選び、観点ごとの得点を2つのスプレッド(名簿1～25、26～と学級平均)に入れる。閉じる時に保存する。
    /// </summary>
    public partial class F_Tokuten
    {
        #region "定数"

        // 行
        private const int ROW_Title1 = 0;   // 観点名
        /// <summary>
        /// Rows up to and including this one are frozen headers, and pupil rows start at row 2.
        /// Roll number n (1–25) sits on FpSpread1 row n + 1, and roll number n (26–45) sits on
        /// FpSpread2 row n − 24.
        /// </summary>
        private const int ROW_Title2 = 1;   // 配点

        // 列
        private const int COL_MeiboNo = 0;  // 番号
        private const int COL_JidoNm = 1;   // 名前(観点1～5は COL_JidoNm + 1～5)
        /// <summary>
        /// Viewpoint columns occupy 2–6. Loops that run from COL_JidoNm + 1 to COL_Taido (2–8) skip
        /// this column when they handle only scores.
        /// </summary>
        private const int COL_Goukei = 7;   // 合計
        private const int COL_Taido = 8;    // 態度
        /// <summary>
        /// The designer hides this column. SetTokutenInfo and SetKetsu write "1" or "0" into it,
        /// and SetGoukei reads it to show 欠 as the row total.
        /// </summary>
        private const int COL_Ketsu = 9;    // 欠席("1")
        /// <summary>
        /// The sheet has COL_JidoId + 6 = 16 columns, and columns 10–15 are hidden. SetKantenInfo
        /// writes the first five unit viewpoint codes into columns 11–15 of the 配点 row, including
        /// viewpoints that VisibleKanten hides.
        /// </summary>
        private const int COL_JidoId = 10;  // 児童ID(右の5列は見えない単元の観点コード。言語事項があるかを ControlGengo が見る)

        // Excel(テスト得点表【単元別】)
        private const int E_ROW_Title = 1;
        private const int E_ROW_TangenNm = 3;
        private const int E_ROW_TangenHaiten = 4;
        private const int E_ROW_KantenNm = 5;
        private const int E_ROW_Haiten = 6;
        private const int E_COL_MeiboNo = 1;
        private const int E_COL_JidoNm = 2;
        private const int E_COL_SubjectNm = 1;
        private const int E_COL_Class = 5;
        private const int E_COL_Gaki = 7;
        private const int E_COL_Date = 8;

        private const string EXL_TMP_FILE6 = "テスト得点表【単元別】.xlsx";
        private const string EXL_TMP_FILE7 = "テスト得点表【単元別】態度.xlsx";

        /// <summary>
        /// This text does not parse as a number, so SetJD_TEST saves it as Ketsu 1 with score −1,
        /// and totals and averages leave it out.
        /// </summary>
        private const string TEXT_欠席 = "欠";
        // 得点の状態は単元の状態(小設問から入れる単元は 1)：小設問の和(FromSyosetsumon_Edlog)と同じ行を表示・入力する
        private int C_Status => _TC_TANGEN.Status;
        /// <summary>
        /// ControlSpread paints this grey only on rows of pupils whose TenFlg is 1.
        /// </summary>
        private readonly Color CLR_TEN = Color.FromArgb(225, 225, 225);

        #endregion

        #region "フィールド"

        /// <summary>
        /// Empty means no unit is chosen. Printing, Excel, the tenkey, the small-question button
        /// and SetJD_TEST all return early in that case.
        /// </summary>
        private string _TangenCd = string.Empty;
        /// <summary>
        /// After a selection this is never null, because a failed lookup is replaced by a blank
        /// TC_TANGEN. C_Status and TangenNm read it directly.
        /// </summary>
        private TC_TANGEN _TC_TANGEN;
        private TC_TANGEN_HOJO _TC_HOJOBO;
        /// <summary>
        /// This holds every viewpoint of the unit. VisibleKanten filters a copy of it, while
        /// SetJD_TEST finds 知技知技 here even when that viewpoint is hidden.
        /// </summary>
        private List<TC_KANTEN> _TC_KANTEN = new List<TC_KANTEN>();
        private int _KantenSu;
        /// <summary>
        /// ControlSpread reapplies this to both spreads on every redraw.
        /// </summary>
        private ComSpread.ComSpread.移動方向 _Order = ComSpread.ComSpread.移動方向.右;
        private bool _ExecFlg;
        /// <summary>
        /// This is null whenever no tenkey form is open. The form's FormClosed handler and
        /// CloseTenkey both clear it.
        /// </summary>
        private ComTenkey _ComTenkey;
        private LIST_FX_SYOSETSUMON _L_FX_SYOSETSUMON;

        #endregion

        public F_Tokuten()
        {
            InitializeComponent();
        }

        #region "オーバーライド"

        protected override void OnPrintButton()
        {
            // Without a unit there is nothing to print. Otherwise the grid values go into class
            // data before ProcPrint runs.
            if (string.IsNullOrEmpty(_TangenCd)) return;
            SetJD_TEST();
            ProcPrint();
        }

        protected override void OnExcelButton()
        {
            if (string.IsNullOrEmpty(_TangenCd)) return;
            ProcExcel();
        }

        protected override bool OnCloseButton()
        {
            // The tenkey is closed first. ProcExecute's result then decides whether the form
            // actually closes.
            CloseTenkey();
            return ProcExecute();
        }

        protected override bool OnPreSubjectChanged()
        {
            // The grid still shows the old subject's unit here, so it is flushed now. Returning
            // true lets the change go ahead, and OnPostSubjectChanged then rebuilds the unit list.
            SetJD_TEST();
            return true;
        }

        protected override void OnPostSubjectChanged()
        {
            SetTangenCombo();
        }

        protected override bool OnPreGakiChanged()
        {
            // This is the same flush as for a subject change, done while the grid still belongs to
            // the old term.
            SetJD_TEST();
            return true;
        }

        protected override void OnPostGakiChanged()
        {
            SetTangenCombo();
        }

        protected override bool OnPreClassDataReload()
        {
            // The reload goes ahead only when ProcExecute returns true. OnPostClassDataReload then
            // rebuilds the unit list for the new class data.
            return ProcExecute();
        }

        protected override void OnPostClassDataReload()
        {
            SetTangenCombo();
        }

        /// <summary>
        /// テンキーを出す(単元を選んでいる時だけ)
        /// </summary>
        protected override void OnTenkeyButton()
        {
            if (string.IsNullOrEmpty(_TangenCd))
            {
                ComShare.MS.clsMsg.ShowMessage(this, ComShare.MS.clsMsg.メッセージID.存在無し情報, "単元");
                return;
            }

            // Only one tenkey form exists. If it is already open, the only effect is that focus
            // returns to the grid.
            if (_ComTenkey == null)
            {
                _ComTenkey = new ComTenkey();
                _ComTenkey.SetStartPosition(this);
                // The tenkey gets both spreads and the pupil-ID column so it can reach any pupil
                // row. Its 全員満点 request arrives through _ComTenkey_OnSetAllMax.
                _ComTenkey.P_CL = C_CL;
                _ComTenkey.P_TC_TANGEN = _TC_TANGEN;
                _ComTenkey.OyaFpSpread1 = FpSpread1;
                _ComTenkey.OyaFpSpread2 = FpSpread2;
                _ComTenkey.JidoIdCol = COL_JidoId;
                _ComTenkey.AllMaxFlg = true;
                _ComTenkey.OnSetAllMax += _ComTenkey_OnSetAllMax;
                // When the user closes the tenkey, the field goes back to null, so the next button
                // press builds a fresh form.
                _ComTenkey.FormClosed += (s, e) => { _ComTenkey = null; };
                // The viewpoint columns are loaded from the current headers before Show.
                SetTenkeyKantenInfo();
                _ComTenkey.Show(this);
            }

            FpSpread1.ActiveSpread.Focus();
        }

        protected override Form GetTenkey()
        {
            return _ComTenkey;
        }

        #endregion

        #region "コントロールイベント"

        private void F_Tokuten_FormClosing(object sender, FormClosingEventArgs e)
        {
            // CloseTenkey ignores a null field, so calling it here after OnCloseButton has already
            // closed the tenkey does nothing.
            CloseTenkey();
        }

        /// <summary>
        /// 単元の選択：それまでの単元の得点をクラスデータへ移してから、選んだ単元を表示する
        /// </summary>
        private void cmbTangenCd_SelectedIndexChanged(object sender, EventArgs e)
        {
            // _LoadFlag suppresses this event while the combo is being filled, and an index of −1
            // occurs when the combo is cleared. Picking the same unit again returns before any
            // flush or reload.
            if (_LoadFlag || cmbTangenCd.SelectedIndex < 0) return;
            var strTangenCd = Convert.ToString(cmbTangenCd.SelectedValue);
            if (strTangenCd == _TangenCd) return;

            // SetJD_TEST keys its writes on _TangenCd and _TC_TANGEN.Status, so it must run while
            // both still name the old unit.
            SetJD_TEST();
            _TangenCd = strTangenCd;
            // A blank TC_TANGEN stands in when the lookup finds nothing. Later reads of Status,
            // TangenNm and Gengo then still have an object to read.
            _TC_TANGEN = C_TCN.L_TC_TANGEN.FindData(GL.clsGlobal.G_Gaki, GL.clsGlobal.G_SubjectCd, _TangenCd) ?? new TC_TANGEN();
            ProcSearch(画面表示理由.選択変更);
        }

        private void rdbCursor_CheckedChanged(object sender, EventArgs e)
        {
            // Both radio buttons share this handler. GetOrder reads only rdbCursor2, so every call
            // sets the direction from the current check state.
            _Order = GetOrder();
            FpSpread1.EnterKeyAction = _Order;
            FpSpread2.EnterKeyAction = _Order;
        }

        /// <summary>
        /// 言語事項の表示：単元の設定(M_TANGEN.Gengo)を変えて表示し直す
        /// </summary>
        private void chkGengo_CheckedChanged(object sender, EventArgs e)
        {
            // This is ignored while loading or before a unit exists. The flush comes first because
            // the set of visible columns is about to change.
            if (_LoadFlag || _TC_TANGEN == null || string.IsNullOrEmpty(_TangenCd)) return;
            SetJD_TEST();
            // The flag is written onto the unit record and back into L_TC_TANGEN rather than being
            // held by the form.
            _TC_TANGEN.Gengo = chkGengo.Checked ? (int)CST_C.共通マスタ使用.使用 : 0;
            C_TCN.L_TC_TANGEN.SetData(_TC_TANGEN);
            ProcSearch(画面表示理由.再表示, false);
        }

        /// <summary>
        /// 態度の入力：単元の補助簿の設定(M_TANGEN_HOJO.UseTest)を変えて表示し直す
        /// </summary>
        private void chkTaido_CheckedChanged(object sender, EventArgs e)
        {
            // Without a supplementary record for the unit there is no setting to change, so the
            // checkbox is ignored.
            if (_LoadFlag || _TC_HOJOBO == null) return;
            SetJD_TEST();
            // UseTest is the value that InputCols and SetKantenInfo test before they add the
            // attitude column.
            _TC_HOJOBO.UseTest = chkTaido.Checked ? (int)CST_C.共通マスタ使用.使用 : 0;
            C_TCN.L_TC_TANGEN_HOJO.SetData(_TC_HOJOBO);
            ProcSearch(画面表示理由.再表示, false);
        }

        /// <summary>
        /// 小設問：単元の小設問(自作単元は M_TANGEN_SYO、ほかは FX_SYOSETSUMON)の得点を入れ、
        /// CLIP取込みと同じく観点ごとの和を単元の得点にして表示する(書き込みは閉じる時)
        /// </summary>
        private void btnSyosetsu_Click(object sender, EventArgs e)
        {
            if (string.IsNullOrEmpty(_TangenCd)) return;
            List<FX_SYOSETSUMON> lstSyo;
            // Self-made units (JisakuFlg 1) keep their small questions in L_TC_TANGEN_SYO. Other
            // units read them from the database at P_FixPass, which is opened only for this lookup
            // and disconnected in finally even when the read throws.
            if (_TC_TANGEN.JisakuFlg == 1)
            {
                // Rows are mapped field by field into FX_SYOSETSUMON, so both sources feed the
                // same dialog.
                lstSyo = C_TCN.L_TC_TANGEN_SYO.FindList(GL.clsGlobal.G_Gaki, GL.clsGlobal.G_SubjectCd, _TangenCd)
                    .Select(s => new FX_SYOSETSUMON { TangenCd = s.TangenCd, RenNo = s.RenNo, Syosetsu = s.Syosetsu, KantenCd = s.KantenCd, Haiten = s.Haiten }).ToList();
            }
            else
            {
                var DB = new ComLib.DB.clsDB();
                try
                {
                    DB.Connect(GL.Path.P_FixPass, false);
                    lstSyo = new LIST_FX_SYOSETSUMON(DB).FindList(GL.clsGlobal.G_Nendo, _TangenCd);
                }
                finally
                {
                    DB.DisConnect(true);
                }
            }
            // These are the max marks of the unit's viewpoints. GetNyuJun uses them, together with
            // each question's viewpoint and mark, to set that question's NyuJun.
            var lstMaxManten = C_TCN.L_TC_KANTEN.FindList(GL.clsGlobal.G_Gaki, GL.clsGlobal.G_SubjectCd, _TangenCd).Select(k => k.Haiten).ToList();
            foreach (var s in lstSyo) s.NyuJun = GetNyuJun(lstMaxManten, s.KantenCd, s.Haiten);

            // Grid values reach class data before the dialog opens, so the dialog and the
            // recomputation after it start from the current entries.
            SetJD_TEST();
            using (var frm = new PRJ_GAKURYOKUTORE.ComTokutenSyo { C_TCN = C_TCN, C_CL = C_CL, TangenCd = _TangenCd, TGKbn = 1, P_Syosetsu = lstSyo })
            {
                // On any result other than OK, the method stops without recomputing or redrawing.
                if (frm.ShowDialog(this) != DialogResult.OK) return;
            }
            // This keeps only the small-question scores for this subject and unit that are not
            // marked deleted. Each distinct pupil among them is recomputed once.
            var lstTokutenSyo = C_CL.L_JD_TOKUTEN_SYO.FindList("", 1, GL.clsGlobal.G_SubjectCd, _TangenCd).Where(s => s.DelFlg == 0).ToList();
            foreach (var id in lstTokutenSyo.Select(s => s.JidoId).Distinct())
            {
                // For each pupil, FromSyosetsumon_Edlog and then KanjiKotobaToChigi run for both
                // values 0 and 1 of their last argument. A single redraw follows after all pupils
                // are done.
                C_CL.L_JD_TEST.FromSyosetsumon_Edlog(C_TCN, C_CL, id, _TangenCd, 0, lstTokutenSyo);
                C_CL.L_JD_TEST.FromSyosetsumon_Edlog(C_TCN, C_CL, id, _TangenCd, 1, lstTokutenSyo);
                C_CL.L_JD_TEST.KanjiKotobaToChigi(C_TCN, id, GL.clsGlobal.G_Gaki, GL.clsGlobal.G_SubjectCd, _TangenCd, 0);
                C_CL.L_JD_TEST.KanjiKotobaToChigi(C_TCN, id, GL.clsGlobal.G_Gaki, GL.clsGlobal.G_SubjectCd, _TangenCd, 1);
            }
            ProcSearch(画面表示理由.再表示, false);
        }

        #endregion

        #region "スプレッド"

        private ComSpread.ComSpread GetFpSpread(int intCnt)
        {
            // Any count other than 2 gives FpSpread1, and the loops pass only 1 and 2.
            return intCnt == 2 ? FpSpread2 : FpSpread1;
        }

        /// <summary>児童の行か(FpSpread2 の最終行は学級平均)</summary>
        private bool IsJidoRow(ComSpread.ComSpread spd, int row)
        {
            // Rows 0–1 are headers. FpSpread2 has 23 rows, and its last row (22) is the average,
            // so its pupil rows are 2–21, which is 20 roll numbers (26–45).
            if (row <= ROW_Title2) return false;
            return spd != FpSpread2 || row < spd.ActiveSheet.RowCount - 1;
        }

        /// <summary>観点1～5・態度の列で、観点(または態度)が付いている列</summary>
        private IEnumerable<int> InputCols()
        {
            // A column counts only when SetKantenInfo has put a TC_KANTEN in its title Tag, so
            // FpSpread1's headers decide the columns for both spreads. The list is lazy and is
            // re-read on each enumeration. It lists viewpoint columns left to right, then the
            // attitude column last.
            for (int col = COL_JidoNm + 1; col <= COL_JidoNm + 5; col++)
            {
                if (FpSpread1_Sheet1.Cells[ROW_Title1, col].Tag is TC_KANTEN) yield return col;
            }
            if (_TC_HOJOBO != null && _TC_HOJOBO.UseTest == (int)CST_C.共通マスタ使用.使用) yield return COL_Taido;
        }

        /// <summary>
        /// Spread初期化：値・Tag・書式を消す
        /// </summary>
        private void ResetSpread()
        {
            FpSpread1.PairSpread = FpSpread2;
            FpSpread2.PairSpread = FpSpread1;
            FpSpread1.PasteNextSpread = FpSpread2;

            for (int cnt = 1; cnt <= 2; cnt++)
            {
                var spd = GetFpSpread(cnt);
                var sheet = spd.ActiveSheet;
                spd.HilightRows = ROW_Title2 + 1;
                spd.HilightColumns = COL_JidoNm + 1;
                // Values are cleared in every column, including the hidden code columns past
                // COL_JidoId. Tag, colours and lock stop at COL_JidoId. Every cell ends up locked
                // until SetKantenInfo unlocks the score columns.
                sheet.Cells[0, 0, sheet.RowCount - 1, sheet.ColumnCount - 1].Value = null;
                sheet.Cells[0, 0, sheet.RowCount - 1, COL_JidoId].Tag = null;
                sheet.Cells[0, 0, sheet.RowCount - 1, COL_JidoId].BackColor = Color.Empty;
                sheet.Cells[0, 0, sheet.RowCount - 1, COL_JidoId].ForeColor = Color.Black;
                sheet.Cells[0, 0, sheet.RowCount - 1, COL_JidoId].Locked = true;
            }
        }

        /// <summary>
        /// Spreadヘッダセットアップ
        /// </summary>
        private void HeaderCellSetInfo()
        {
            for (int cnt = 1; cnt <= 2; cnt++)
            {
                var spd = GetFpSpread(cnt);
                var sheet = spd.ActiveSheet;
                spd.CustomCellSetHeader(ROW_Title1, COL_MeiboNo, ROW_Title2, COL_JidoNm, FarPoint.Win.Spread.CellHorizontalAlignment.Center, FarPoint.Win.Spread.CellVerticalAlignment.Center, FarPoint.Win.TextOrientation.TextHorizontal, false, "ＭＳ ゴシック", 9F, FontStyle.Regular);
                spd.CustomCellSetHeader(ROW_Title1, COL_JidoNm + 1, ROW_Title1, COL_Taido, FarPoint.Win.Spread.CellHorizontalAlignment.Center, FarPoint.Win.Spread.CellVerticalAlignment.Top, FarPoint.Win.TextOrientation.TextTopDown, false, "ＭＳ ゴシック", 9F, FontStyle.Regular);
                spd.CustomCellSetHeader(ROW_Title2, COL_JidoNm + 1, ROW_Title2, COL_Taido, FarPoint.Win.Spread.CellHorizontalAlignment.Right, FarPoint.Win.Spread.CellVerticalAlignment.Center, FarPoint.Win.TextOrientation.TextHorizontal, false, "ＭＳ ゴシック", 9F, FontStyle.Regular);
                sheet.Cells[ROW_Title1, COL_MeiboNo].Value = "番号";
                sheet.Cells[ROW_Title1, COL_JidoNm].Value = "名前";
                sheet.Cells[ROW_Title2, COL_JidoNm].Value = "配点";
                sheet.Cells[ROW_Title1, COL_Goukei].Value = "合計";
                sheet.Cells[ROW_Title1, COL_Taido].Value = "態度";
            }
            // Only FpSpread2 gets this label, in its last row, where SetClassAvg and
            // SetClassAvgGoukei write.
            FpSpread2_Sheet1.Cells[FpSpread2_Sheet1.RowCount - 1, COL_JidoNm].Value = "クラス平均";
        }

        /// <summary>
        /// Spread列情報セットアップ(番号・名前・合計は入力不可。得点のセルは観点が決まった時に SetKantenInfo が作る)
        /// </summary>
        private void DetailCellSetInfo()
        {
            for (int cnt = 1; cnt <= 2; cnt++)
            {
                var spd = GetFpSpread(cnt);
                int last = spd.ActiveSheet.RowCount - 1;
                spd.CustomCellSetText(ROW_Title2 + 1, COL_MeiboNo, last, COL_MeiboNo, FarPoint.Win.Spread.CellHorizontalAlignment.Right, FarPoint.Win.Spread.CellVerticalAlignment.Center,
                                      FarPoint.Win.TextOrientation.TextHorizontal, false, false, "ＭＳ ゴシック", 9F, FontStyle.Regular, ImeMode.Disable, true, false);
                spd.CustomCellSetText(ROW_Title2 + 1, COL_JidoNm, last, COL_JidoNm, FarPoint.Win.Spread.CellHorizontalAlignment.Left, FarPoint.Win.Spread.CellVerticalAlignment.Center,
                                      FarPoint.Win.TextOrientation.TextHorizontal, false, false, "ＭＳ ゴシック", 9F, FontStyle.Regular, ImeMode.Hiragana, true, false);
                // Columns 2–8 become text cells here. SetKantenInfo later gives the viewpoint and
                // attitude columns score or grade cells, so 合計 in column 7 keeps this setting.
                spd.CustomCellSetText(ROW_Title2 + 1, COL_JidoNm + 1, last, COL_Taido, FarPoint.Win.Spread.CellHorizontalAlignment.Right, FarPoint.Win.Spread.CellVerticalAlignment.Center,
                                      FarPoint.Win.TextOrientation.TextHorizontal, false, false, "ＭＳ ゴシック", 9F, FontStyle.Regular, ImeMode.Disable, true, false);
            }
        }

        /// <summary>
        /// 児童を名簿番号の行へ置く(1～25 は FpSpread1、26～ は FpSpread2)
        /// </summary>
        private void SetJidoInfo()
        {
            foreach (JD_BASE jd in C_CL.L_JD_BASE.LIST)
            {
                // Roll numbers outside 1–45 have no row and are skipped. For example, roll number
                // 7 goes to FpSpread1 row 8, and roll number 30 goes to FpSpread2 row 1 + 30 − 25
                // = 6.
                if (jd.MeiboNo < 1 || jd.MeiboNo > 45) continue;
                var spd = jd.MeiboNo < 26 ? FpSpread1 : FpSpread2;
                int row = jd.MeiboNo < 26 ? ROW_Title2 + jd.MeiboNo : ROW_Title2 + jd.MeiboNo - 25;
                // The JD_BASE in this Tag is how every later pass recognises a pupil row. Rows
                // without it are skipped, locked or left out of saving.
                spd.ActiveSheet.Cells[row, COL_MeiboNo].Tag = jd;
                spd.ActiveSheet.Cells[row, COL_MeiboNo].Value = jd.MeiboNo;
                spd.ActiveSheet.Cells[row, COL_JidoNm].Value = jd.Name;
                spd.ActiveSheet.Cells[row, COL_JidoId].Value = jd.JidoId;
            }
        }

        /// <summary>
        /// 観点情報セット：見出し(観点名・配点)、得点のセル、全員満点のチェック
        /// </summary>
        private void SetKantenInfo(bool prmInit, bool prmCell)
        {
            var lst = VisibleKanten();
            var saiyo = C_TCN.L_TC_SAIYO.FindData(GL.clsGlobal.G_Gaki, GL.clsGlobal.G_SubjectCd);
            int haitenTotal = 0;
            bool blnTaido = _TC_HOJOBO != null && _TC_HOJOBO.UseTest == (int)CST_C.共通マスタ使用.使用;

            for (int cnt = 1; cnt <= 2; cnt++)
            {
                var spd = GetFpSpread(cnt);
                var sheet = spd.ActiveSheet;
                // last leaves out FpSpread2's average row, so cell types and unlocking reach pupil
                // rows only: rows 2–26 in FpSpread1 and rows 2–21 in FpSpread2.
                int last = spd == FpSpread2 ? sheet.RowCount - 2 : sheet.RowCount - 1;
                // The total restarts for each spread. Both spreads end with the same sum because
                // both use lst.
                haitenTotal = 0;
                for (int i = 0; i < 5; i++)
                {
                    int col = COL_JidoNm + 1 + i;
                    // These are codes of the unit's viewpoints in _TC_KANTEN order, including
                    // hidden ones. They go into the hidden columns 11–15 regardless of which
                    // viewpoints are visible.
                    if (i < _TC_KANTEN.Count) sheet.Cells[ROW_Title2, COL_JidoId + 1 + i].Value = _TC_KANTEN[i].KantenCd;
                    if (i < lst.Count)
                    {
                        var kanten = lst[i];
                        var sy = ComDB.DBGlobal.G_SY.L_SY_KANTEN.FindData(GL.clsGlobal.G_SubjectCd, kanten.KantenCd);
                        // The name comes from the subject's viewpoint master. When that name is
                        // empty, the numeric viewpoint code is shown instead.
                        sheet.Cells[ROW_Title1, col].Value = string.IsNullOrEmpty(sy.KantenNm) ? kanten.KantenCd.ToString() : sy.KantenNm;
                        sheet.Cells[ROW_Title1, col].Tag = kanten;
                        sheet.Cells[ROW_Title2, col].Value = kanten.Haiten;
                        haitenTotal += kanten.Haiten;
                        // Cell types and unlocking happen only when prmCell is true. Names, marks
                        // and the mark total are rewritten either way.
                        if (prmCell)
                        {
                            spd.CustomCellSetTokuten(ROW_Title2 + 1, col, last, col, "ＭＳ ゴシック", 9F, FontStyle.Regular, true, false, kanten.Haiten, true, ComSpread.CustomTokutenCellType.得点メッセージタイプ.通常);
                            UnlockCells(sheet, col, last);
                        }
                    }
                }
                // This sums only the visible viewpoints' marks, for example 30 + 40 + 30 = 100.
                // The attitude column is never included.
                sheet.Cells[ROW_Title2, COL_Goukei].Value = haitenTotal;

                if (blnTaido && prmCell)
                {
                    // In points mode (NyuryokuKbn 1) the attitude heading shows Manten and the
                    // column gets score cells. With no 採用 record, or any other mode, the column
                    // gets grade cells and no mark heading.
                    if (saiyo != null && saiyo.NyuryokuKbn == 1)
                    {
                        sheet.Cells[ROW_Title2, COL_Taido].Value = saiyo.Manten;
                        spd.CustomCellSetTokuten(ROW_Title2 + 1, COL_Taido, last, COL_Taido, "ＭＳ ゴシック", 9F, FontStyle.Regular, true, false, saiyo.Manten, false, ComSpread.CustomTokutenCellType.得点メッセージタイプ.通常);
                    }
                    else
                    {
                        spd.CustomCellSetHyoka(ROW_Title2 + 1, COL_Taido, last, COL_Taido, "ＭＳ ゴシック", 9F, FontStyle.Regular, true, false, true, false);
                    }
                    UnlockCells(sheet, COL_Taido, last);
                }
            }

            // Checkbox i is enabled when i is no more than the number of visible viewpoints. For
            // example, 3 viewpoints enable chkInput1–3 and disable 4–5.
            if (prmInit)
            {
                for (int i = 1; i <= 5; i++)
                {
                    ((ComControl.ComCheckBox)this.Controls.Find("chkInput" + i.ToString(), true)[0]).Enabled = i <= lst.Count;
                }
                chkInputT.Enabled = blnTaido;
            }
        }

        /// <summary>児童の行の列 col を入力できるようにする</summary>
        private static void UnlockCells(FarPoint.Win.Spread.SheetView sheet, int col, int last)
        {
            sheet.Cells[ROW_Title2 + 1, col, last, col].Locked = false;
            sheet.Cells[ROW_Title2 + 1, col, last, col].TabStop = true;
        }

        /// <summary>
        /// 表示する観点(国語は言語事項の表示に合わせて 知技知技 か 知技漢字・知技言葉 を外す。最大5つ)
        /// </summary>
        private List<TC_KANTEN> VisibleKanten()
        {
            // This works on a copy, so removing and sorting never change _TC_KANTEN. A null list
            // gives an empty result.
            var lst = new List<TC_KANTEN>(_TC_KANTEN ?? new List<TC_KANTEN>());
            // For Japanese, showing the language items hides the combined 知技知技 and shows 漢字 and
            // 言葉. Otherwise the reverse happens.
            if (GL.clsGlobal.G_SubjectCd.ToString() == ComShare.CS.InputCharTypeExtend.ToID(ComShare.CS.clsCst.教科コード.国語))
            {
                if (chkGengo.Checked)
                    lst.RemoveAll(k => k.KantenCd == ComShare.CS.clsCst.C_知技知技);
                else
                    lst.RemoveAll(k => k.KantenCd == ComShare.CS.clsCst.C_知技漢字 || k.KantenCd == ComShare.CS.clsCst.C_知技言葉);
            }
            // The list is sorted by Nyujun before it is cut to five, so any viewpoint after the
            // fifth in input order never gets a column.
            lst.Sort((a, b) => a.Nyujun.CompareTo(b.Nyujun));
            return lst.Take(5).ToList();
        }

        /// <summary>
        /// 得点情報セット：クラスデータ(D_TOKUTEN・D_TOKUTEN_HOJO)の得点を表示する
        /// </summary>
        private void SetTokutenInfo()
        {
            for (int cnt = 1; cnt <= 2; cnt++)
            {
                var spd = GetFpSpread(cnt);
                var sheet = spd.ActiveSheet;
                for (int row = ROW_Title2 + 1; row < sheet.RowCount; row++)
                {
                    var jd = sheet.Cells[row, COL_MeiboNo].Tag as JD_BASE;
                    if (jd == null) continue;
                    bool blnKetsu = false;
                    // The attitude value is read from the supplementary data. Every other column
                    // is read from L_JD_TEST.
                    foreach (int col in InputCols())
                    {
                        if (col == COL_Taido)
                        {
                            var hojo = C_CL.L_JD_TOKUTEN_HOJO.FindData(GL.clsGlobal.G_Gaki, jd.JidoId, GL.clsGlobal.G_SubjectCd, _TangenCd, 1);
                            // blnTen is true when attitude is entered as points.
                            bool blnTen = C_TCN.L_TC_SAIYO.FindData(GL.clsGlobal.G_Gaki, GL.clsGlobal.G_SubjectCd).NyuryokuKbn == 1;
                            // A missing, ID-less or deleted record shows blank. In points mode a
                            // negative score also shows blank, and in grade mode the Hyoka text is
                            // shown.
                            if (hojo == null || string.IsNullOrEmpty(hojo.JidoId) || hojo.DelFlg == 1)
                                sheet.Cells[row, col].Value = null;
                            else
                                sheet.Cells[row, col].Value = blnTen ? (hojo.Tokuten < 0 ? null : hojo.Tokuten.ToString()) : hojo.Hyoka;
                            continue;
                        }
                        var kanten = (TC_KANTEN)sheet.Cells[ROW_Title1, col].Tag;
                        // This key, including C_Status and the viewpoint's Nyujun, is the same key
                        // SetTest writes with, so saved values load back into the same cells.
                        var test = C_CL.L_JD_TEST.FindData(GL.clsGlobal.G_Gaki, jd.JidoId, GL.clsGlobal.G_SubjectCd, _TangenCd, C_Status, kanten.Nyujun, kanten.KantenCd);
                        // An empty JidoId or DelFlg 1 means no score. Ketsu 1 shows 欠 and marks
                        // the row absent. A negative score, which is how SetJD_TEST stores a
                        // blank, shows blank.
                        if (string.IsNullOrEmpty(test.JidoId) || test.DelFlg == 1)
                            sheet.Cells[row, col].Value = null;
                        else if (test.Ketsu == 1)
                        {
                            sheet.Cells[row, col].Value = TEXT_欠席;
                            blnKetsu = true;
                        }
                        else
                            sheet.Cells[row, col].Value = test.Tokuten < 0 ? null : test.Tokuten.ToString();
                    }
                    // A row counts as absent when any one of its viewpoints is absent.
                    sheet.Cells[row, COL_Ketsu].Value = blnKetsu ? "1" : "0";
                    // The hidden 知技 sum is recomputed from the values just loaded.
                    SetGengo(spd, row);
                }
            }
        }

        /// <summary>
        /// 行の欠席を付ける(blnKetsu)／外す。付けると観点の得点はすべて「欠」、外すと「欠」のセルを空にする
        /// </summary>
        private void SetKetsu(ComSpread.ComSpread spd, int row, int col, bool blnKetsu)
        {
            // Header rows and the average row are ignored.
            if (!IsJidoRow(spd, row)) return;
            var sheet = spd.ActiveSheet;
            foreach (int c in InputCols())
            {
                // The attitude column never receives 欠.
                if (c == COL_Taido) continue;
                // When clearing absence, column col keeps its text because it is the cell being
                // edited. Other cells showing 欠 are emptied, and cells holding numbers stay as
                // they are.
                if (blnKetsu)
                    sheet.Cells[row, c].Value = TEXT_欠席;
                else if (c != col && sheet.Cells[row, c].Text == TEXT_欠席)
                    sheet.Cells[row, c].Value = null;
            }
            sheet.Cells[row, COL_Ketsu].Value = blnKetsu ? "1" : "0";
        }

        /// <summary>
        /// 国語で言語事項(知技漢字・知技言葉)を表示している時、その行の漢字・言葉の得点の和を知技(知技知技)の得点として名前のセルの Tag に持つ(保存時に SetJD_TEST が書く)
        /// </summary>
        private void SetGengo(ComSpread.ComSpread spd, int row)
        {
            if (!IsJidoRow(spd, row)) return;
            var sheet = spd.ActiveSheet;
            // The Tag is reset first, so a subject other than Japanese, or hidden language items,
            // leave no stale sum for SetJD_TEST to save.
            sheet.Cells[row, COL_JidoNm].Tag = null;
            if (GL.clsGlobal.G_SubjectCd.ToString() != ComShare.CS.InputCharTypeExtend.ToID(ComShare.CS.clsCst.教科コード.国語) || !chkGengo.Checked) return;

            // total stays null when neither cell holds a number, so nothing is saved for 知技. For
            // example, 漢字 8 with 言葉 blank gives 8.
            int? total = null;
            foreach (int col in InputCols())
            {
                var kanten = sheet.Cells[ROW_Title1, col].Tag as TC_KANTEN;
                if (kanten == null || (kanten.KantenCd != ComShare.CS.clsCst.C_知技漢字 && kanten.KantenCd != ComShare.CS.clsCst.C_知技言葉)) continue;
                int v;
                if (int.TryParse(sheet.Cells[row, col].Text, out v)) total = (total ?? 0) + v;
            }
            sheet.Cells[row, COL_JidoNm].Tag = total;
        }

        /// <summary>
        /// 行の合計(観点の得点の和。態度は入れない)。欠席の行は「欠」、得点が無ければ空。prmRow が -1 なら全行
        /// </summary>
        private void SetGoukei(ComSpread.ComSpread spd, int prmRow)
        {
            var sheet = spd.ActiveSheet;
            for (int row = ROW_Title2 + 1; row < sheet.RowCount; row++)
            {
                if (prmRow != -1 && row != prmRow) continue;
                // This skips headers, the average row and rows without a pupil. With prmRow set,
                // only that row index is handled, and it is checked in both spreads.
                if (!IsJidoRow(spd, row) || sheet.Cells[row, COL_MeiboNo].Tag == null) continue;
                int total = 0;
                bool blnExist = false;
                foreach (int col in InputCols())
                {
                    if (col == COL_Taido) continue;
                    int v;
                    if (int.TryParse(sheet.Cells[row, col].Text, out v))
                    {
                        total += v;
                        blnExist = true;
                    }
                }
                // Absence wins over any numbers. Otherwise, for example, 18, blank and 25 give 43,
                // and a row with no numbers gives blank. 欠 cells never parse, so they add nothing.
                if (sheet.Cells[row, COL_Ketsu].Text == "1")
                    sheet.Cells[row, COL_Goukei].Value = TEXT_欠席;
                else
                    sheet.Cells[row, COL_Goukei].Value = blnExist ? (object)total : null;
            }
        }

        /// <summary>列 col の児童の得点の平均(小数1桁)。数字の無い列は空</summary>
        private object ColumnAverage(int col)
        {
            // Only numbers on pupil rows of both spreads are collected. Blanks and 欠 are left out
            // of both the sum and the divisor. For example, 70, 75, 81 and 欠 average 75.33, which
            // rounds to 75.3.
            var vals = new List<int>();
            for (int cnt = 1; cnt <= 2; cnt++)
            {
                var spd = GetFpSpread(cnt);
                for (int row = ROW_Title2 + 1; row < spd.ActiveSheet.RowCount; row++)
                {
                    int v;
                    if (IsJidoRow(spd, row) && int.TryParse(spd.ActiveSheet.Cells[row, col].Text, out v)) vals.Add(v);
                }
            }
            // null leaves the average cell blank.
            if (vals.Count == 0) return null;
            return ComShare.clsUtil.ToHalfAdjust(vals.Average(), 1);
        }

        /// <summary>
        /// 単元の観点別クラス平均(FpSpread2 の最終行)。態度は点数で入れる時だけ
        /// </summary>
        private void SetClassAvg()
        {
            int last = FpSpread2_Sheet1.RowCount - 1;
            bool blnTaidoTen = C_TCN.L_TC_SAIYO.FindData(GL.clsGlobal.G_Gaki, GL.clsGlobal.G_SubjectCd).NyuryokuKbn == 1;
            for (int col = COL_JidoNm + 1; col <= COL_Taido; col++)
            {
                // 合計 is skipped here. SetClassAvgGoukei fills it from the totals that SetGoukei
                // has written.
                if (col == COL_Goukei) continue;
                // Hidden columns and attitude grades get a blank average. The attitude column is
                // averaged only in points mode.
                bool blnUse = InputCols().Contains(col) && (col != COL_Taido || blnTaidoTen);
                FpSpread2_Sheet1.Cells[last, col].Value = blnUse ? ColumnAverage(col) : null;
            }
        }

        /// <summary>
        /// 合計のクラス平均(FpSpread2 の最終行)
        /// </summary>
        private void SetClassAvgGoukei()
        {
            // The totals column is averaged as displayed, so absent rows (欠) and empty totals drop
            // out.
            FpSpread2_Sheet1.Cells[FpSpread2_Sheet1.RowCount - 1, COL_Goukei].Value = ColumnAverage(COL_Goukei);
        }

        /// <summary>
        /// スプレッド表示内容制御：転出児童の行と児童のいない行は入力不可(灰色)、カーソルの向き
        /// </summary>
        private void ControlSpread(int prmRow, bool prmAll)
        {
            for (int cnt = 1; cnt <= 2; cnt++)
            {
                var spd = GetFpSpread(cnt);
                var sheet = spd.ActiveSheet;
                spd.EnterKeyAction = _Order;
                for (int row = ROW_Title2 + 1; row < sheet.RowCount; row++)
                {
                    // With prmAll false, only row prmRow is handled, and the same row index is
                    // treated in both spreads.
                    if (!prmAll && row != prmRow) continue;
                    if (!IsJidoRow(spd, row)) continue;
                    var jd = sheet.Cells[row, COL_MeiboNo].Tag as JD_BASE;
                    // A row is locked when it has no pupil, the pupil has transferred, or no unit
                    // is chosen. This method never unlocks rows; only SetKantenInfo does.
                    bool blnLock = jd == null || jd.TenFlg == 1 || string.IsNullOrEmpty(_TangenCd);
                    // Only transferred pupils get the grey background. Empty rows are only locked.
                    if (jd != null && jd.TenFlg == 1) sheet.Cells[row, COL_MeiboNo, row, COL_Taido].BackColor = CLR_TEN;
                    if (blnLock)
                    {
                        sheet.Cells[row, COL_JidoNm + 1, row, COL_Taido].Locked = true;
                        sheet.Cells[row, COL_JidoNm + 1, row, COL_Taido].TabStop = false;
                    }
                }
            }
        }

        /// <summary>カーソルの向き(右→ か 下↓)</summary>
        private ComSpread.ComSpread.移動方向 GetOrder()
        {
            // Downward movement uses the wrapping variant, while rightward does not.
            return rdbCursor2.Checked ? ComSpread.ComSpread.移動方向.下折返し : ComSpread.ComSpread.移動方向.右;
        }

        /// <summary>
        /// 全員満点：チェックした列の、入力できる児童の得点を満点(態度は点数なら満点、記号なら A)にする
        /// </summary>
        private void SetAllTokuten(全得点 kind)
        {
            var saiyo = C_TCN.L_TC_SAIYO.FindData(GL.clsGlobal.G_Gaki, GL.clsGlobal.G_SubjectCd);
            var cols = new List<int>();
            for (int i = 1; i <= 5; i++)
            {
                // Only enabled, checked boxes count, and box i maps to column 1 + i, the i-th
                // viewpoint column.
                var chk = (ComControl.ComCheckBox)this.Controls.Find("chkInput" + i.ToString(), true)[0];
                if (chk.Enabled && chk.Checked) cols.Add(COL_JidoNm + i);
            }
            // The attitude box must also be Visible before its column is filled.
            if (chkInputT.Visible && chkInputT.Enabled && chkInputT.Checked) cols.Add(COL_Taido);

            for (int cnt = 1; cnt <= 2; cnt++)
            {
                var spd = GetFpSpread(cnt);
                var sheet = spd.ActiveSheet;
                for (int row = ROW_Title2 + 1; row < sheet.RowCount; row++)
                {
                    var jd = sheet.Cells[row, COL_MeiboNo].Tag as JD_BASE;
                    // Transferred pupils, empty rows and the average row are not filled.
                    if (!IsJidoRow(spd, row) || jd == null || jd.TenFlg == 1) continue;
                    foreach (int col in cols)
                    {
                        if (col == COL_Taido)
                            sheet.Cells[row, col].Value = saiyo.NyuryokuKbn == 1 ? saiyo.Manten.ToString() : "A";
                        else
                            sheet.Cells[row, col].Value = ((TC_KANTEN)sheet.Cells[ROW_Title1, col].Tag).Haiten.ToString();
                    }
                    // Filling an absent row clears its absence. The column passed is 0 when cols
                    // is empty, and column 0 is never an input column, so every remaining 欠 is
                    // emptied.
                    if (sheet.Cells[row, COL_Ketsu].Text == "1") SetKetsu(spd, row, cols.FirstOrDefault(), false);
                    SetGengo(spd, row);
                }
                // Totals are recomputed per spread, then the column averages, then the average of
                // the totals, because that last step reads the totals column.
                SetGoukei(spd, -1);
            }
            SetClassAvg();
            SetClassAvgGoukei();
            if (_ComTenkey != null) _ComTenkey.SetKantenTokuten(FpSpread1);
        }

        #endregion

        #region "データ"

        /// <summary>
        /// 画面の得点をクラスデータ(D_TOKUTEN・態度は D_TOKUTEN_HOJO)へ移す。空は -1、「欠」は欠席
        /// </summary>
        private void SetJD_TEST()
        {
            if (string.IsNullOrEmpty(_TangenCd) || C_CL == null) return;
            // The columns are taken once from the current headers. This is why callers flush
            // before anything that rebuilds the headers.
            var cols = InputCols().ToList();
            bool blnTaidoTen = C_TCN.L_TC_SAIYO.FindData(GL.clsGlobal.G_Gaki, GL.clsGlobal.G_SubjectCd).NyuryokuKbn == 1;

            for (int cnt = 1; cnt <= 2; cnt++)
            {
                var spd = GetFpSpread(cnt);
                var sheet = spd.ActiveSheet;
                for (int row = ROW_Title2 + 1; row < sheet.RowCount; row++)
                {
                    var jd = sheet.Cells[row, COL_MeiboNo].Tag as JD_BASE;
                    if (!IsJidoRow(spd, row) || jd == null) continue;
                    foreach (int col in cols)
                    {
                        string text = sheet.Cells[row, col].Text;
                        int v;
                        // Anything that does not parse, such as a blank, 欠 or a grade letter, is
                        // stored as −1.
                        bool blnTen = int.TryParse(text, out v);
                        if (col == COL_Taido)
                        {
                            var hojo = C_CL.L_JD_TOKUTEN_HOJO.FindData(GL.clsGlobal.G_Gaki, jd.JidoId, GL.clsGlobal.G_SubjectCd, _TangenCd, 1);
                            // Every key field is reassigned, so the record written back matches
                            // this pupil, term, subject and unit.
                            hojo.JidoId = jd.JidoId;
                            hojo.Gaki = GL.clsGlobal.G_Gaki;
                            hojo.SubjectCd = GL.clsGlobal.G_SubjectCd;
                            hojo.TangenCd = _TangenCd;
                            hojo.RenNo = 1;
                            hojo.PKantenCd = 13;
                            hojo.CKantenCd = 51;
                            // Points mode stores the number (−1 if the cell is not numeric) with
                            // an empty Hyoka. Grade mode stores −1 and keeps the cell text as
                            // Hyoka.
                            hojo.Tokuten = blnTaidoTen && blnTen ? v : -1;
                            hojo.Hyoka = blnTaidoTen ? string.Empty : text;
                            // A blank attitude cell marks the record deleted instead of dropping
                            // it.
                            hojo.DelFlg = string.IsNullOrEmpty(text) ? 1 : 0;
                            C_CL.L_JD_TOKUTEN_HOJO.SetData(hojo);
                            continue;
                        }
                        var kanten = (TC_KANTEN)sheet.Cells[ROW_Title1, col].Tag;
                        // 欠 is saved as Ketsu 1 with score −1. A blank cell is saved as score −1
                        // with Ketsu 0.
                        SetTest(jd.JidoId, kanten, blnTen ? v : -1, text == TEXT_欠席 ? 1 : 0);
                    }

                    // 国語の言語事項：漢字・言葉の和を知技(知技知技)の得点にする
                    if (sheet.Cells[row, COL_JidoNm].Tag is int)
                    {
                        // 知技知技 is looked up in the full list because VisibleKanten removed it from
                        // the screen.
                        var chigi = _TC_KANTEN.FirstOrDefault(k => k.KantenCd == ComShare.CS.clsCst.C_知技知技);
                        if (chigi != null) SetTest(jd.JidoId, chigi, (int)sheet.Cells[row, COL_JidoNm].Tag, 0);
                    }
                }
            }
        }

        /// <summary>
        /// Every write sets DelFlg to 0, so a blank score becomes a live record with Tokuten −1
        /// rather than a deletion, unlike the attitude record.
        /// </summary>
        private void SetTest(string JidoId, TC_KANTEN kanten, int tokuten, int ketsu)
        {
            var test = C_CL.L_JD_TEST.FindData(GL.clsGlobal.G_Gaki, JidoId, GL.clsGlobal.G_SubjectCd, _TangenCd, C_Status, kanten.Nyujun, kanten.KantenCd);
            test.JidoId = JidoId;
            test.Gaki = GL.clsGlobal.G_Gaki;
            test.SubjectCd = GL.clsGlobal.G_SubjectCd;
            test.TangenCd = _TangenCd;
            test.Status = C_Status;
            test.Nyujun = kanten.Nyujun;
            test.KantenCd = kanten.KantenCd;
            test.Tokuten = tokuten;
            test.Ketsu = ketsu;
            test.DelFlg = 0;
            C_CL.L_JD_TEST.SetData(test);
        }

        /// <summary>
        /// 画面の初期値(カーソルの向き)を M_PRINT_DEFAULT の行にする
        /// </summary>
        private TC_PRINT_DEFAULT SetTC_PRINT_DEFAULT()
        {
            // The row is keyed by the form's Name. S01 is "1" for rightward and "2" for downward,
            // and S01 stays as found when neither button is checked.
            var tcd = ComDB.DBGlobal.G_TC.L_TC_PRINT_DEFAULT.FindData(this.Name);
            tcd.TeacherId = GL.clsGlobal.G_TeacherId;
            tcd.Title = this.Name;
            if (rdbCursor1.Checked) tcd.S01 = "1";
            else if (rdbCursor2.Checked) tcd.S01 = "2";
            return tcd;
        }

        /// <summary>
        /// 印刷データ：児童1人1行(名簿順)と最後にクラス平均の行。見出し(単元名・観点名・配点)は各行に持つ
        /// </summary>
        private DataTable GetPrintData()
        {
            var dt = new DataTable("Tokuten");
            // Every column is a string. There are five fixed viewpoint slots, and slots without a
            // viewpoint stay DBNull.
            foreach (var name in new[] { "ClassNm", "SubjectNm", "GakiNm", "TangenNm", "MeiboNo", "JidoNm", "Goukei", "HaitenGoukei", "Taido", "TaidoHaiten" })
                dt.Columns.Add(name, typeof(string));
            for (int i = 1; i <= 5; i++)
            {
                dt.Columns.Add("KantenNm" + i, typeof(string));
                dt.Columns.Add("Haiten" + i, typeof(string));
                dt.Columns.Add("Tokuten" + i, typeof(string));
            }

            // 表示している観点列を左から詰める
            var kantenCols = new List<int>();
            // Only visible columns with a viewpoint Tag are taken, and they are packed to the
            // left. If columns 2 and 4 qualify, they become slots 1 and 2.
            for (int col = COL_JidoNm + 1; col <= COL_JidoNm + 5; col++)
                if (FpSpread1_Sheet1.Columns[col].Visible && FpSpread1_Sheet1.Cells[ROW_Title1, col].Tag != null) kantenCols.Add(col);

            // For example, Nen 3 with Kumi "2" gives "3年2組".
            string classNm = C_CL.D_CL_INFO.Nen.ToString() + "年" + C_CL.D_CL_INFO.Kumi + "組";
            var subject = ComDB.DBGlobal.G_SY.L_SY_SUBJECT.FindData(GL.clsGlobal.G_SubjectCd);
            var gaki = ComDB.DBGlobal.G_SY.L_SY_GAKI.FindData(ComDB.DBGlobal.G_TC.D_TC_INFO.Gakisei, GL.clsGlobal.G_Gaki);

            for (int cnt = 1; cnt <= 2; cnt++)
            {
                var sheet = GetFpSpread(cnt).ActiveSheet;
                for (int row = ROW_Title2 + 1; row < sheet.RowCount; row++)
                {
                    bool blnAvg = cnt == 2 && row == sheet.RowCount - 1;
                    // The average row is always included. Other rows need a pupil ID, so empty
                    // roll numbers produce no row.
                    if (!blnAvg && string.IsNullOrEmpty(sheet.Cells[row, COL_JidoId].Text)) continue;
                    var dr = dt.NewRow();
                    dr["ClassNm"] = classNm;
                    dr["SubjectNm"] = subject == null ? string.Empty : subject.SubjectNm;
                    dr["GakiNm"] = gaki == null ? string.Empty : gaki.NmGaki;
                    dr["TangenNm"] = _TC_TANGEN.TangenNm;
                    dr["MeiboNo"] = sheet.Cells[row, COL_MeiboNo].Text;
                    dr["JidoNm"] = sheet.Cells[row, COL_JidoNm].Text;
                    dr["Goukei"] = sheet.Cells[row, COL_Goukei].Text;
                    // Mark headings are taken from FpSpread1 for every row, including rows from
                    // FpSpread2.
                    dr["HaitenGoukei"] = FpSpread1_Sheet1.Cells[ROW_Title2, COL_Goukei].Text;
                    dr["Taido"] = sheet.Cells[row, COL_Taido].Text;
                    dr["TaidoHaiten"] = FpSpread1_Sheet1.Cells[ROW_Title2, COL_Taido].Text;
                    for (int i = 0; i < kantenCols.Count; i++)
                    {
                        dr["KantenNm" + (i + 1)] = FpSpread1_Sheet1.Cells[ROW_Title1, kantenCols[i]].Text;
                        dr["Haiten" + (i + 1)] = FpSpread1_Sheet1.Cells[ROW_Title2, kantenCols[i]].Text;
                        dr["Tokuten" + (i + 1)] = sheet.Cells[row, kantenCols[i]].Text;
                    }
                    dt.Rows.Add(dr);
                }
            }
            return dt;
        }

        #endregion

        #region "テンキー"

        /// <summary>
        /// テンキーの観点情報(観点の列)
        /// </summary>
        private void SetTenkeyKantenInfo()
        {
            if (_ComTenkey == null) return;
            _ComTenkey.P_TC_TANGEN = _TC_TANGEN;
            _ComTenkey.KantenInfo.Clear();
            // The list is rebuilt from InputCols on each call. The attitude column has no
            // TC_KANTEN Tag, so its code is 0.
            foreach (int col in InputCols())
            {
                var kanten = FpSpread1_Sheet1.Cells[ROW_Title1, col].Tag as TC_KANTEN;
                _ComTenkey.KantenInfo.Add(new TenkeyKanten
                {
                    KantenCd = kanten == null ? 0 : kanten.KantenCd,
                    KantenNm = FpSpread1_Sheet1.Cells[ROW_Title1, col].Text,
                    Col = col
                });
            }
        }

        /// <summary>
        /// テンキーを閉じる
        /// </summary>
        private void CloseTenkey()
        {
            // The null check makes repeated calls, from the close button and then FormClosing, do
            // nothing after the first. The field is cleared right after Close, and FormClosed also
            // clears it.
            if (_ComTenkey == null) return;
            _ComTenkey.Close();
            _ComTenkey = null;
        }

        #endregion
    }
}
