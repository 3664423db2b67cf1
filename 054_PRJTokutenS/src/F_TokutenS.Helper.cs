/*
 * Builds and keeps a score grid for the current term and subject, laid out either by unit
 * (FpSpread1) or by viewpoint (FpSpread2), as chosen by the radio buttons. ProcSearch rebuilds
 * everything: SetColList fills _ColList with column groups and headers, then one row per pupil is
 * loaded from class data through GetTokuten and locked by LockCell. Every edit path ends in
 * CellChanged, which writes the cell back with SetTokuten and then refreshes that row's total,
 * rate and the column's class average. Any lookup by column index goes through _ColList and
 * _HeaderRows, so both must match the grid on screen. Before saving, checkInputExecute checks
 * every entered cell and writes it back, stopping at the first bad one.
 */
using System;
using System.Collections.Generic;
using System.Drawing;
using System.Linq;
using System.Windows.Forms;
using ComClass;
using ComTeacher;
using GL = ComShare.GL;

namespace PRJ_TokutenS
{
    /// <summary>
    /// 得点の表の1列。列は単元(単元別)または観点(観点別)ごとのまとまりで並び、
    /// まとまりは _ColList の StartIndex から ColSpan 列(最後の列が Break)。
    /// </summary>
    public class ColInfo
    {
        /// <summary>
        /// Only 単元観点 and 態度 columns hold typed scores; 合計 and 到達率 are filled from computed results
        /// by SetGoukei.
        /// </summary>
        public enum Enum列種類
        {
            単元観点,
            合計,
            到達率,
            評価,
            学期観点,
            学期合計,
            学期到達率,
            学期評価,
            態度
        }

        public Enum列種類 ColType { get; set; }
        /// <summary>スプレッドの列</summary>
        public int ColIndex { get; set; }
        /// <summary>まとまりの先頭の _ColList の位置</summary>
        public int StartIndex { get; set; }
        /// <summary>まとまりの列数</summary>
        public int ColSpan { get; set; }
        /// <summary>まとまりの最後の列</summary>
        public bool Break { get; set; }
        /// <summary>
        /// Null for the by-viewpoint 合計 and 到達率 columns, which belong to a viewpoint across all
        /// units rather than to one unit.
        /// </summary>
        public TC_TANGEN TC_TANGEN { get; set; }
        /// <summary>
        /// Null for 態度, 合計 and 到達率 columns; only 単元観点 columns carry a viewpoint row with its Haiten
        /// and Nyujun.
        /// </summary>
        public TC_KANTEN TC_KANTEN { get; set; }
        /// <summary>
        /// In the by-viewpoint layout every column of a group gets this set, including 合計 and 到達率,
        /// so SetGoukei can read the viewpoint code from any column of the group.
        /// </summary>
        public ComSys.SY_KANTEN SY_KANTEN { get; set; }
    }

    /// <summary>
    /// 単元の観点の並び(入力順・観点コード)
    /// </summary>
    public class KantenSort
    {
        public int Nyujun { get; set; }
        public int KantenCd { get; set; }
    }

    /// <summary>
    /// 得点入力(一覧)。学期・教科の全単元の得点を、単元別(FpSpread1)または観点別(FpSpread2)の表で入れる。
    /// 合計・到達率と学級平均は入力のたびに計算し直し、閉じる時に保存する。
    /// </summary>
    public partial class F_TokutenS
    {
        #region "定数・フィールド"

        // 単元別の見出し行
        private const int ROW_TangenNm1 = 0;
        private const int ROW_TangenHaiten1 = 1;
        private const int ROW_KantenNm1 = 2;
        private const int ROW_Haiten1 = 3;
        /// <summary>
        /// The by-unit layout has five header rows (0 to 4), so pupil rows start at 5.
        /// </summary>
        private const int ROW_ClassAvg1 = 4;
        // 観点別の見出し行
        private const int ROW_KantenNm2 = 0;
        private const int ROW_TangenNm2 = 1;
        private const int ROW_Haiten2 = 2;
        /// <summary>
        /// The by-viewpoint layout has four header rows, so pupil rows start at 4.
        /// </summary>
        private const int ROW_ClassAvg2 = 3;
        // 列
        private const int COL_MeiboNo = 0;
        private const int COL_JidoNm = 1;

        /// <summary>
        /// SetTokuten stores Ketsu = 1 only when the cell text is exactly this string.
        /// </summary>
        private const string TEXT_欠席 = "欠";
        /// <summary>
        /// Used as the Status key when reading and writing JD_TEST rows.
        /// </summary>
        private const int C_Status = 0;

        /// <summary>
        /// Entry i describes grid column _HeaderCols + i, and each StartIndex points back into this
        /// list.
        /// </summary>
        private List<ColInfo> _ColList = new List<ColInfo>();
        /// <summary>
        /// Starts with the by-unit value; ProcSearch sets it again for the chosen layout.
        /// </summary>
        private int _HeaderRows = ROW_ClassAvg1 + 1;
        private int _HeaderCols = COL_JidoNm + 1;
        private LIST_JD_TANGEN_KANTEN _TangenKanten;
        private bool _ExecFlg;

        #endregion

        public F_TokutenS()
        {
            InitializeComponent();
        }

        #region "オーバーライド"

        protected override void ModuleInitialize()
        {
            _TangenKanten = C_CL.L_JD_TANGEN_KANTEN;
            var tcd = ComDB.DBGlobal.G_TC.L_TC_PRINT_DEFAULT.FindData(this.Name);
            // Values other than "1" or "2" leave the radio buttons as they are; these fields
            // mirror what SetTC_PRINT_DEFAULT writes.
            if (tcd.S01 == "2") rdbCursor2.Checked = true; else if (tcd.S01 == "1") rdbCursor1.Checked = true;
            if (tcd.S02 == "2") rdbKanten.Checked = true; else if (tcd.S02 == "1") rdbTangen.Checked = true;
            chkCursor.Checked = tcd.S03 == "1";
            chkGengo.Checked = tcd.S04 == "1";
        }

        protected override void ProcSearch(ComControl.ComHimaFormB.画面表示理由 Reason, params object[] @params)
        {
            _TangenKanten = C_CL.L_JD_TANGEN_KANTEN;
            _FpSpread = rdbTangen.Checked ? FpSpread1 : FpSpread2;
            FpSpread1.Visible = rdbTangen.Checked;
            FpSpread2.Visible = !rdbTangen.Checked;
            // 5 header rows by unit, 4 by viewpoint; every loop over pupil rows starts at this
            // value.
            _HeaderRows = rdbTangen.Checked ? ROW_ClassAvg1 + 1 : ROW_ClassAvg2 + 1;
            _HeaderCols = COL_JidoNm + 1;
            // The panel for the language options is shown only when the current subject is 国語.
            pnlGengo.Visible = GL.clsGlobal.G_SubjectCd == ComShare.CS.InputCharTypeExtend.ToNo(ComShare.CS.clsCst.教科コード.国語);

            ResetSpread();
            var sheet = _FpSpread.ActiveSheet;
            // Clears old header values from the previous layout before the new ones are written.
            sheet.Cells[0, 0, _HeaderRows - 1, _HeaderCols - 1].Value = null;
            SetColList();
            HeaderCellSetInfo();
            sheet.Cells[0, COL_MeiboNo].Value = "番号";
            sheet.Cells[0, COL_JidoNm].Value = "名前";
            // The number and name headers span every header row except the last, which holds the
            // class-average label; by unit that is rows 0 to 3, with row 4 for averages.
            sheet.Cells[0, COL_MeiboNo].RowSpan = _HeaderRows - 1;
            sheet.Cells[0, COL_JidoNm].RowSpan = _HeaderRows - 1;
            sheet.Cells[_HeaderRows - 1, COL_JidoNm].Value = "クラス平均";

            // 児童の行
            var jidos = C_CL.L_JD_BASE.LIST.OrderBy(j => j.MeiboNo).ToList();
            // The pupil object is kept in the Tag of the number cell; GetTokuten, LockCell,
            // SetTokuten and SetGoukei all read it back from there.
            sheet.RowCount = _HeaderRows + jidos.Count;
            for (int i = 0; i < jidos.Count; i++)
            {
                int row = _HeaderRows + i;
                sheet.Rows[row].Height = 18F;
                sheet.Cells[row, COL_MeiboNo].Tag = jidos[i];
                sheet.Cells[row, COL_MeiboNo].Value = jidos[i].MeiboNo;
                sheet.Cells[row, COL_JidoNm].Value = jidos[i].Name;
            }
            JidoCellSetInfo();
            for (int row = _HeaderRows; row < sheet.RowCount; row++)
            {
                foreach (ColInfo info in _ColList)
                {
                    TokutenCellSetInfo(_FpSpread, row, info);
                    LockCell(row, info);
                    // Computed columns get null here and are filled by SetGoukei below.
                    sheet.Cells[row, info.ColIndex].Value = GetTokuten(row, info);
                }
            }

            SetGoukei();
            foreach (ColInfo info in _ColList)
                SetClassAvg(info.ColIndex);
            SetMoveCellAction(_FpSpread);
            _FpSpread.CustomSaveBackColorAll();
            SetFirstCursol(true);
        }

        protected override bool OnCloseButton()
        {
            return ProcExecute(true);
        }

        protected override bool OnPreClassDataReload()
        {
            return ProcExecute(true);
        }

        #endregion

        #region "コントロールイベント"

        private void rdbTangen_CheckedChanged(object sender, EventArgs e)
        {
            // Skips rebuilding while the form is loading or before the first ProcSearch has chosen
            // a grid.
            if (_LoadFlag || _FpSpread == null) return;
            ProcSearch(画面表示理由.再表示);
        }

        private void rdbCursor_CheckedChanged(object sender, EventArgs e)
        {
            // Only changes how the cursor moves after entry; the grid is not rebuilt.
            if (_FpSpread != null) SetMoveCellAction(_FpSpread);
        }

        private void FpSpread_LeaveCell(object sender, FarPoint.Win.Spread.LeaveCellEventArgs e)
        {
            CellChanged(e.Row, e.Column);
        }

        /// <summary>満点(スペース)・欠席(ダブルクリック)</summary>
        private void FpSpread_CustomCellSet(object sender, ComSpread.CustomCellEventArgs e)
        {
            CellChanged(e.Row, e.Column);
        }

        private void FpSpread_PasteItemExec(object sender, ComSpread.PasteItemExecEventArgs e)
        {
            CellChanged(e.PasteRow, e.PasteCol);
        }

        /// <summary>
        /// 入力されたセルの得点をクラスデータへ入れ、その児童の合計・到達率と列の学級平均を計算し直す
        /// </summary>
        private void CellChanged(int row, int col)
        {
            // Ignores header rows and any row outside the grid.
            if (_FpSpread == null || row < _HeaderRows || row >= _FpSpread.ActiveSheet.RowCount) return;
            var info = GetColInfo(col);
            // Name and number columns give null from GetColInfo, and computed columns are ignored,
            // so only typed scores go on.
            if (info == null || (info.ColType != ColInfo.Enum列種類.単元観点 && info.ColType != ColInfo.Enum列種類.態度)) return;
            // The score must be stored first, because SetGoukei takes totals from class data
            // through _TangenKanten and not from the grid.
            SetTokuten(row, info);
            SetGoukei(row, col);
            SetClassAvg(col);
        }

        #endregion

        #region "表の作成"

        /// <summary>
        /// 列の一覧を作り、見出し(単元名・観点名・配点)を入れる
        /// </summary>
        private void SetColList()
        {
            var sheet = _FpSpread.ActiveSheet;
            _ColList = new List<ColInfo>();
            // Units ordered by Sort then TangenCd; this order sets the column order in both
            // layouts.
            var tangens = C_TCN.L_TC_TANGEN.FindList(GL.clsGlobal.G_Gaki, GL.clsGlobal.G_SubjectCd).OrderBy(t => t.Sort).ThenBy(t => t.TangenCd).ToList();

            // まとまり: (単元, 観点の一覧, 態度, 観点別の観点)
            var groups = new List<Tuple<TC_TANGEN, List<ColInfo>>>();
            // By unit, each unit with viewpoints becomes one group: its viewpoints in input order,
            // an optional 態度 column, then 合計 and 到達率. For example, 3 viewpoints plus 態度 give 6
            // columns; a unit with no viewpoints gets no columns at all.
            if (rdbTangen.Checked)
            {
                foreach (var tg in tangens)
                {
                    var kantens = C_TCN.L_TC_KANTEN.FindList(GL.clsGlobal.G_Gaki, GL.clsGlobal.G_SubjectCd, tg.TangenCd);
                    if (kantens.Count == 0) continue;
                    kantens.Sort(KantenSortNyujun);
                    var cols = kantens.Select(k => NewCol(ColInfo.Enum列種類.単元観点, tg, k)).ToList();
                    var hojo = C_TCN.L_TC_TANGEN_HOJO.FindData(GL.clsGlobal.G_SubjectCd, tg.TangenCd, -1, 1);
                    // The 態度 column is added only when the unit has a hojo row whose UseTest is
                    // 使用.
                    if (hojo != null && hojo.UseTest == (int)CST_C.共通マスタ使用.使用) cols.Add(NewCol(ColInfo.Enum列種類.態度, tg, null));
                    cols.Add(NewCol(ColInfo.Enum列種類.合計, tg, null));
                    cols.Add(NewCol(ColInfo.Enum列種類.到達率, tg, null));
                    groups.Add(Tuple.Create(tg, cols));
                }
            }
            else
            {
                // By viewpoint, each distinct viewpoint code becomes one group, in ascending code
                // order, holding one column per matching viewpoint of each unit, then 合計 and 到達率.
                var all = new List<TC_KANTEN>();
                foreach (var tg in tangens) all.AddRange(C_TCN.L_TC_KANTEN.FindList(GL.clsGlobal.G_Gaki, GL.clsGlobal.G_SubjectCd, tg.TangenCd));
                all.Sort(KantenSortKantenCd);
                foreach (var cd in all.Select(k => k.KantenCd).Distinct())
                {
                    var cols = new List<ColInfo>();
                    foreach (var tg in tangens)
                    {
                        foreach (var k in SetKantenSort(tg.TangenCd).Where(s => s.KantenCd == cd))
                            cols.Add(NewCol(ColInfo.Enum列種類.単元観点, tg, C_TCN.L_TC_KANTEN.FindData(GL.clsGlobal.G_Gaki, GL.clsGlobal.G_SubjectCd, tg.TangenCd, k.Nyujun)));
                    }
                    cols.Add(NewCol(ColInfo.Enum列種類.合計, null, null));
                    cols.Add(NewCol(ColInfo.Enum列種類.到達率, null, null));
                    // Overwrites SY_KANTEN on every column of the group, including 合計 and 到達率,
                    // with the group's viewpoint.
                    foreach (var c in cols) c.SY_KANTEN = Kanten(cd);
                    groups.Add(Tuple.Create((TC_TANGEN)null, cols));
                }
            }

            // Numbers the columns group by group. For example, with _HeaderCols 2 and a first
            // group of 4 columns, those get ColIndex 2 to 5, StartIndex 0 and ColSpan 4, and the
            // next group starts at StartIndex 4, ColIndex 6.
            foreach (var g in groups)
            {
                int start = _ColList.Count;
                foreach (var c in g.Item2)
                {
                    c.StartIndex = start;
                    c.ColSpan = g.Item2.Count;
                    c.ColIndex = _HeaderCols + _ColList.Count;
                    _ColList.Add(c);
                }
                g.Item2.Last().Break = true;
            }

            sheet.ColumnCount = _HeaderCols + _ColList.Count;
            sheet.Columns[COL_MeiboNo].Width = 35F;
            sheet.Columns[COL_JidoNm].Width = 120F;
            sheet.FrozenColumnCount = _HeaderCols;
            sheet.FrozenRowCount = _HeaderRows;
            for (int r = 0; r < _HeaderRows; r++) sheet.Rows[r].Height = 20F;
            // The row of per-column names is made tall to fit long names.
            sheet.Rows[rdbTangen.Checked ? ROW_KantenNm1 : ROW_TangenNm2].Height = 110F;

            int rowName = rdbTangen.Checked ? ROW_KantenNm1 : ROW_TangenNm2;
            int rowHaiten = rdbTangen.Checked ? ROW_Haiten1 : ROW_Haiten2;
            int rowGroup = rdbTangen.Checked ? ROW_TangenNm1 : ROW_KantenNm2;
            var saiyo = C_TCN.L_TC_SAIYO.FindData(GL.clsGlobal.G_Gaki, GL.clsGlobal.G_SubjectCd);
            foreach (var c in _ColList)
            {
                sheet.Columns[c.ColIndex].Width = 38F;
                // True only for the first column of a group, which gets the group caption spanning
                // ColSpan columns.
                if (c.ColIndex == _HeaderCols + c.StartIndex)
                {
                    sheet.Cells[rowGroup, c.ColIndex].Value = rdbTangen.Checked ? c.TC_TANGEN.TangenNm : c.SY_KANTEN.KantenNm;
                    sheet.Cells[rowGroup, c.ColIndex].ColumnSpan = c.ColSpan;
                }
                switch (c.ColType)
                {
                    case ColInfo.Enum列種類.単元観点:
                        sheet.Cells[rowName, c.ColIndex].Value = rdbTangen.Checked ? c.SY_KANTEN.KantenNm : c.TC_TANGEN.TangenNm;
                        sheet.Cells[rowHaiten, c.ColIndex].Value = c.TC_KANTEN.Haiten;
                        break;
                    case ColInfo.Enum列種類.態度:
                        sheet.Cells[rowName, c.ColIndex].Value = "態度";
                        // The maximum is shown only in point mode (NyuryokuKbn 1); in letter mode
                        // the cell stays empty.
                        if (saiyo != null && saiyo.NyuryokuKbn == 1) sheet.Cells[rowHaiten, c.ColIndex].Value = saiyo.Manten;
                        break;
                    case ColInfo.Enum列種類.合計:
                        sheet.Cells[rowName, c.ColIndex].Value = "合計";
                        // Sums the Haiten of the group's viewpoint columns only, leaving out 態度;
                        // for example, 30 + 20 + 50 gives 100.
                        int total = _ColList.Skip(c.StartIndex).Take(c.ColSpan).Where(x => x.ColType == ColInfo.Enum列種類.単元観点).Sum(x => x.TC_KANTEN.Haiten);
                        sheet.Cells[rowHaiten, c.ColIndex].Value = total;
                        // By unit, the same total is also written in the unit-haiten row above the
                        // group's first column.
                        if (rdbTangen.Checked) sheet.Cells[ROW_TangenHaiten1, c.StartIndex + _HeaderCols].Value = total;
                        break;
                    case ColInfo.Enum列種類.到達率:
                        sheet.Cells[rowName, c.ColIndex].Value = "到達率";
                        sheet.Cells[rowHaiten, c.ColIndex].Value = "%";
                        break;
                }
            }
        }

        /// <summary>
        /// 得点のセルの入力可否：転出児童と、進行状態が完了(Status 1)の単元の観点は入力不可。
        /// (ComSpread の CustomCellSetTokuten/Hyoka は (TabStop, Locked) の順で受けるので、TokutenCellSetInfo の後で決め直す)
        /// </summary>
        private void LockCell(int row, ColInfo info)
        {
            if (info.ColType != ColInfo.Enum列種類.単元観点 && info.ColType != ColInfo.Enum列種類.態度) return;
            var jd = (JD_BASE)_FpSpread.ActiveSheet.Cells[row, COL_MeiboNo].Tag;
            // A transferred pupil (TenFlg 1) gets every entry cell locked; a unit with Status 1
            // locks only its viewpoint columns, and the 態度 column stays open.
            bool blnLock = jd.TenFlg == 1 || (info.ColType == ColInfo.Enum列種類.単元観点 && info.TC_TANGEN.Status == 1);
            _FpSpread.ActiveSheet.Cells[row, info.ColIndex].Locked = blnLock;
            // TabStop is the opposite of Locked, so Tab skips the locked cells.
            _FpSpread.ActiveSheet.Cells[row, info.ColIndex].TabStop = !blnLock;
        }

        private ColInfo NewCol(ColInfo.Enum列種類 type, TC_TANGEN tg, TC_KANTEN k)
        {
            return new ColInfo { ColType = type, TC_TANGEN = tg, TC_KANTEN = k, SY_KANTEN = k == null ? null : Kanten(k.KantenCd) };
        }

        /// <summary>教科の観点(無ければコードを名前にする)</summary>
        private ComSys.SY_KANTEN Kanten(int KantenCd)
        {
            var sy = ComDB.DBGlobal.G_SY.L_SY_KANTEN.FindData(GL.clsGlobal.G_SubjectCd, KantenCd);
            if (sy.KantenCd == -1) sy = new ComSys.SY_KANTEN { SubjectCd = GL.clsGlobal.G_SubjectCd, KantenCd = KantenCd, KantenNm = KantenCd.ToString() };
            return sy;
        }

        private ColInfo GetColInfo(int col)
        {
            // Linear search by grid column; gives null for the number and name columns.
            return _ColList.Find(c => c.ColIndex == col);
        }

        #endregion

        #region "得点"

        /// <summary>児童の行の、列の得点(「欠」、数字、空)</summary>
        private object GetTokuten(int row, ColInfo info)
        {
            var jd = (JD_BASE)_FpSpread.ActiveSheet.Cells[row, COL_MeiboNo].Tag;
            if (info.ColType == ColInfo.Enum列種類.単元観点)
            {
                var t = C_CL.L_JD_TEST.FindData(GL.clsGlobal.G_Gaki, jd.JidoId, GL.clsGlobal.G_SubjectCd, info.TC_TANGEN.TangenCd, C_Status, info.TC_KANTEN.Nyujun, info.TC_KANTEN.KantenCd);
                // No row (empty JidoId) or a deleted row shows as blank.
                if (string.IsNullOrEmpty(t.JidoId) || t.DelFlg == 1) return null;
                // Absence is checked before the score, so an absent pupil shows "欠" whatever
                // Tokuten holds.
                if (t.Ketsu == 1) return TEXT_欠席;
                // A negative score, such as the -1 that SetTokuten stores for a blank cell, shows
                // as blank.
                return t.Tokuten < 0 ? null : t.Tokuten.ToString();
            }
            if (info.ColType == ColInfo.Enum列種類.態度)
            {
                var h = C_CL.L_JD_TOKUTEN_HOJO.FindData(GL.clsGlobal.G_Gaki, jd.JidoId, GL.clsGlobal.G_SubjectCd, info.TC_TANGEN.TangenCd, 1);
                if (h == null || string.IsNullOrEmpty(h.JidoId) || h.DelFlg == 1) return null;
                // Point mode shows the number; letter mode returns the stored Hyoka text.
                if (C_TCN.L_TC_SAIYO.FindData(GL.clsGlobal.G_Gaki, GL.clsGlobal.G_SubjectCd).NyuryokuKbn == 1)
                    return h.Tokuten < 0 ? null : h.Tokuten.ToString();
                return h.Hyoka;
            }
            return null;
        }

        /// <summary>
        /// セルの得点をクラスデータ(D_TOKUTEN・態度は D_TOKUTEN_HOJO)へ入れる。空は -1、「欠」は欠席
        /// </summary>
        private void SetTokuten(int row, ColInfo info)
        {
            var jd = _FpSpread.ActiveSheet.Cells[row, COL_MeiboNo].Tag as JD_BASE;
            if (jd == null) return;
            string text = _FpSpread.ActiveSheet.Cells[row, info.ColIndex].Text;
            int v;
            // "欠" and letters fail to parse, so they store Tokuten -1.
            bool blnTen = int.TryParse(text, out v);
            if (info.ColType == ColInfo.Enum列種類.態度)
            {
                bool blnPoint = C_TCN.L_TC_SAIYO.FindData(GL.clsGlobal.G_Gaki, GL.clsGlobal.G_SubjectCd).NyuryokuKbn == 1;
                // The found row is filled with every key field, so the same code serves both a new
                // row and an existing one.
                var h = C_CL.L_JD_TOKUTEN_HOJO.FindData(GL.clsGlobal.G_Gaki, jd.JidoId, GL.clsGlobal.G_SubjectCd, info.TC_TANGEN.TangenCd, 1);
                h.JidoId = jd.JidoId;
                h.Gaki = GL.clsGlobal.G_Gaki;
                h.SubjectCd = GL.clsGlobal.G_SubjectCd;
                h.TangenCd = info.TC_TANGEN.TangenCd;
                h.RenNo = 1;
                h.PKantenCd = 13;
                h.CKantenCd = 51;
                // Only point mode with a numeric entry stores a score; everything else stores -1.
                h.Tokuten = blnPoint && blnTen ? v : -1;
                // Letter mode keeps the typed text as Hyoka; point mode clears it.
                h.Hyoka = blnPoint ? string.Empty : text;
                // A cleared cell marks the row as deleted instead of removing it.
                h.DelFlg = string.IsNullOrEmpty(text) ? 1 : 0;
                C_CL.L_JD_TOKUTEN_HOJO.SetData(h);
                return;
            }
            var t = C_CL.L_JD_TEST.FindData(GL.clsGlobal.G_Gaki, jd.JidoId, GL.clsGlobal.G_SubjectCd, info.TC_TANGEN.TangenCd, C_Status, info.TC_KANTEN.Nyujun, info.TC_KANTEN.KantenCd);
            t.JidoId = jd.JidoId;
            t.Gaki = GL.clsGlobal.G_Gaki;
            t.SubjectCd = GL.clsGlobal.G_SubjectCd;
            t.TangenCd = info.TC_TANGEN.TangenCd;
            t.Status = C_Status;
            t.Nyujun = info.TC_KANTEN.Nyujun;
            t.KantenCd = info.TC_KANTEN.KantenCd;
            // "12" stores 12 with Ketsu 0, "欠" stores -1 with Ketsu 1, and a blank stores -1 with
            // Ketsu 0.
            t.Tokuten = blnTen ? v : -1;
            t.Ketsu = text == TEXT_欠席 ? 1 : 0;
            // DelFlg is always 0, so a blank viewpoint score is kept as a row with Tokuten -1.
            t.DelFlg = 0;
            C_CL.L_JD_TEST.SetData(t);
        }

        /// <summary>
        /// 児童の行の、col のまとまりの合計・到達率(単元別は単元、観点別は観点の全単元)
        /// </summary>
        private void SetGoukei(int row, int col)
        {
            var info = GetColInfo(col);
            var jd = _FpSpread.ActiveSheet.Cells[row, COL_MeiboNo].Tag as JD_BASE;
            if (info == null || jd == null) return;
            var goukeiCol = GetGoukeiCol(col);
            // Totals come from class data: by unit the unit's own total, by viewpoint that
            // viewpoint across all units.
            JD_RESULT r = rdbTangen.Checked
                ? _TangenKanten.GetTangenInfo(C_CL, jd.JidoId, GL.clsGlobal.G_Gaki, GL.clsGlobal.G_SubjectCd, info.TC_TANGEN.TangenCd)
                : _TangenKanten.観点別集計(C_CL, jd.JidoId, GL.clsGlobal.G_Gaki, GL.clsGlobal.G_SubjectCd, info.SY_KANTEN.KantenCd);
            var sheet = _FpSpread.ActiveSheet;
            if (goukeiCol[0] != null)
                sheet.Cells[row, goukeiCol[0].ColIndex].Value = r.Tokuten >= 0 ? (object)r.Tokuten : (r.Ketsu == 1 ? TEXT_欠席 : null);
            if (goukeiCol[1] != null)
                sheet.Cells[row, goukeiCol[1].ColIndex].Value = r.TotatuRitu >= 0 ? (object)r.TotatuRitu : null;
            if (goukeiCol[2] != null)
                sheet.Cells[row, goukeiCol[2].ColIndex].Value = r.Hyoka;
        }

        /// <summary>
        /// 保存前の確認：得点は 0～配点の数字か「欠」、態度は 0～満点(点数)か A・B・C(記号)
        /// </summary>
        private bool checkInputExecute()
        {
            // Before the first ProcSearch there is no grid, so there is nothing to check.
            if (_FpSpread == null) return true;
            var sheet = _FpSpread.ActiveSheet;
            var saiyo = C_TCN.L_TC_SAIYO.FindData(GL.clsGlobal.G_Gaki, GL.clsGlobal.G_SubjectCd);
            for (int row = _HeaderRows; row < sheet.RowCount; row++)
            {
                foreach (var info in _ColList)
                {
                    string text = sheet.Cells[row, info.ColIndex].Text;
                    if (string.IsNullOrEmpty(text)) continue;
                    int v;
                    bool ok;
                    if (info.ColType == ColInfo.Enum列種類.単元観点)
                        ok = text == TEXT_欠席 || (int.TryParse(text, out v) && v >= 0 && v <= info.TC_KANTEN.Haiten);
                    else if (info.ColType == ColInfo.Enum列種類.態度)
                        ok = saiyo.NyuryokuKbn == 1 ? int.TryParse(text, out v) && v >= 0 && v <= saiyo.Manten : text == "A" || text == "B" || text == "C";
                    else
                        continue;
                    if (!ok)
                    {
                        // Stops at the first bad cell, moves focus to it and returns false; cells
                        // checked before it have already been written back.
                        ComShare.MS.clsMsg.ShowMessage(this, ComShare.MS.clsMsg.メッセージID.入力エラー, "配点");
                        _FpSpread.CustomSetActiveCell(row, info.ColIndex, true);
                        return false;
                    }
                    // Each valid cell is stored again here, so class data matches the grid before
                    // saving, whatever the edit events did.
                    SetTokuten(row, info);
                }
            }
            return true;
        }

        /// <summary>
        /// 画面の設定(カーソルの向き、表示、折り返し、国語の漢字・言葉)を M_PRINT_DEFAULT の行にする
        /// </summary>
        private TC_PRINT_DEFAULT SetTC_PRINT_DEFAULT()
        {
            // Writes the same S01 to S04 fields that ModuleInitialize reads; S02 "2" means the
            // by-viewpoint layout.
            var tcd = ComDB.DBGlobal.G_TC.L_TC_PRINT_DEFAULT.FindData(this.Name);
            tcd.TeacherId = GL.clsGlobal.G_TeacherId;
            tcd.Title = this.Name;
            tcd.S01 = rdbCursor2.Checked ? "2" : "1";
            tcd.S02 = rdbKanten.Checked ? "2" : "1";
            tcd.S03 = chkCursor.Checked ? "1" : "0";
            tcd.S04 = chkGengo.Checked ? "1" : "0";
            return tcd;
        }

        #endregion
    }
}
