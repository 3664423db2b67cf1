/*
 * Manages a score-entry grid with one row per pupil and columns described by ColInfo entries in
 * _ColList, and saves the entered scores to the database. Two layouts exist: when rdbTangen is
 * checked the methods use FpSpread1 and the *1 header rows, otherwise FpSpread2 and the *2 rows.
 * ResetSpread trims the grid back to its header area, and HeaderCellSetInfo, JidoCellSetInfo and
 * TokutenCellSetInfo then format headers, pupil columns and score cells. SetClassAvg and SetGoukei
 * fill the class-average row and the per-row totals, and SetFirstCursol and SetLastCursol place
 * the cursor. ProcExecute validates the input, then writes units, scores, auxiliary scores and
 * print defaults in a single transaction.
 */
using System;
using System.Collections.Generic;
using System.Drawing;
using System.Windows.Forms;
using Microsoft.VisualBasic;
using Microsoft.VisualBasic.CompilerServices;
// End of VB project level imports

namespace PRJ_TokutenS
{
    public partial class F_TokutenS : ComControl.ComHimaFormC
    {

        /// <summary>
        /// Grid that ResetSpread, JidoCellSetInfo, SetTaidoClassAvg, SetClassAvg and SetGoukei work
        /// on. It is dereferenced without a null check, so it must be assigned before any of them
        /// run. HeaderCellSetInfo and the cursor methods use FpSpread1 or FpSpread2 directly
        /// instead.
        /// </summary>
        private ComSpread.ComSpread _FpSpread;

        /// <summary>
        /// Returns true only after the commit succeeds. It returns false when blnCheck is set and
        /// checkInputExecute rejects the input. A database failure is rethrown rather than turned
        /// into false.
        /// </summary>
        private bool ProcExecute(bool blnCheck)
        {
            var functionReturnValue = false;
            try
            {
                // The field stays true for the whole run, including validation and the database
                // writes. The outer finally clears it on every exit path, including the early
                // return and a rethrown exception.
                _ExecFlg = true;
                if (blnCheck)
                {
                    if (!checkInputExecute())
                    {
                        return functionReturnValue;
                    }
                }

                // 印刷情報文字列を更新用に作る
                ComTeacher.TC_PRINT_DEFAULT tPrintDefault = SetTC_PRINT_DEFAULT();
                // The print defaults are stored in memory here and written to the database only by
                // updateM_PRINT_DEFAULT inside the transaction below.
                ComDB.DBGlobal.G_TC.L_TC_PRINT_DEFAULT.SetData(tPrintDefault);
                // 国語の場合は、見返し反映する
                if (ComShare.GL.clsGlobal.G_SubjectCd == ComShare.CS.InputCharTypeExtend.ToNo(ComShare.CS.clsCst.教科コード.国語))
                {
                    // The chkGengo state decides whether the kanji/word data for the current
                    // G_Gaki is applied or deleted. This runs before the connection is opened, so
                    // it is not covered by the rollback.
                    if ((bool)chkGengo.Checked)
                        C_CL.KanjiKotobaToChigi(C_TCN, ComShare.GL.clsGlobal.G_Gaki, 0);
                    else
                        C_CL.DeleteKanjiKotoba(C_TCN, ComShare.GL.clsGlobal.G_Gaki, 0);
                }

                // DB更新
                var ExecFlg = false;
                // The inner try rolls back on failure, and this outer finally always disconnects,
                // whether the commit succeeded or the exception is propagating.
                try
                {
                    ComDB.DBGlobal.G_DB.Connect();
                    try
                    {
                        ComDB.DBGlobal.G_DB.BeginTransaction();
                        // All four tables are updated inside one transaction, so a failure in any
                        // of them rolls back the others as well.
                        C_TCN.L_TC_TANGEN.updateM_TANGEN();
                        C_CL.L_JD_TEST.updateD_TOKUTEN();
                        C_CL.L_JD_TOKUTEN_HOJO.updateD_TOKUTEN_HOJO();
                        ComDB.DBGlobal.G_TC.L_TC_PRINT_DEFAULT.updateM_PRINT_DEFAULT();
                        ComDB.DBGlobal.G_DB.Commit();
                        ExecFlg = true;
                    }
                    catch (Exception)
                    {
                        ComDB.DBGlobal.G_DB.RollBack();
                        // The exception is rethrown after the rollback, so the caller sees the
                        // failure instead of a false result.
                        throw;
                    }
                }
                finally
                {
                    ComDB.DBGlobal.G_DB.DisConnect(true);
                }

                // This local ExecFlg is separate from the _ExecFlg field and is set only after
                // Commit returns.
                return ExecFlg;
            }
            finally
            {
                _ExecFlg = false;
            }
        }

        /// <summary>
        /// Enter key movement depends on the radio buttons: rdbCursor1 moves right and enables
        /// chkCursor, while rdbCursor2 moves down and disables it. If neither is checked,
        /// EnterKeyAction keeps its previous value.
        /// </summary>
        private void SetMoveCellAction(ComSpread.ComSpread fpSpread)
        {
            if (true == rdbCursor1.Checked)
            {
                fpSpread.EnterKeyAction = ComSpread.ComSpread.移動方向.Right;
                chkCursor.Enabled = true;
            }
            else if (true == rdbCursor2.Checked)
            {
                fpSpread.EnterKeyAction = ComSpread.ComSpread.移動方向.Down;
                chkCursor.Enabled = false;
            }

            // TangenWordWrap is copied from chkCursor even when the checkbox was just disabled, so
            // a checked box still takes effect in the downward mode.
            fpSpread.TangenWordWrap = (bool)chkCursor.Checked;
        }

        /// <summary>
        /// Shrinks the grid to _HeaderRows by _HeaderCols, which discards every pupil row and score
        /// column. The caller must rebuild rows and columns after this call.
        /// </summary>
        private void ResetSpread()
        {
            _FpSpread.FocusRenderer = new FarPoint.Win.Spread.DefaultFocusIndicatorRenderer(0);
            _FpSpread.InterfaceRenderer = null;
            _FpSpread.BorderCollapse = FarPoint.Win.Spread.BorderCollapse.Separate;
            _FpSpread.ColumnSplitBoxPolicy = FarPoint.Win.Spread.SplitBoxPolicy.Never;
            _FpSpread.RowSplitBoxPolicy = FarPoint.Win.Spread.SplitBoxPolicy.Never;
            _FpSpread.EditModePermanent = true;
            // スペースキー入力で移動する
            _FpSpread.CustomSetKeyAction("CustomSpace", Keys.Space, Keys.None, ComSpread.ComSpread.移動方向.NextCell, false);
            _FpSpread.ActiveSheet.RowCount = _HeaderRows;
            _FpSpread.ActiveSheet.ColumnCount = _HeaderCols;
            // The highlight starts at row 2 in the unit layout and at row 1 otherwise. In both
            // cases it covers _HeaderRows rows and the first two columns.
            if (true == rdbTangen.Checked)
            {
                _FpSpread.HilightStaRow = 2;
            }
            else
            {
                _FpSpread.HilightStaRow = 1;
            }

            _FpSpread.HilightStaColumn = 0;
            _FpSpread.HilightRows = _HeaderRows;
            _FpSpread.HilightColumns = 2;
        }

        /// <summary>
        /// Formats the header area of whichever grid the layout selects. The top-left block runs
        /// from 0,0 to _HeaderRows-1,_HeaderCols-1. Each header row is formatted from _HeaderCols
        /// to the last column, so the columns must already exist.
        /// </summary>
        private void HeaderCellSetInfo()
        {
            if (true == rdbTangen.Checked)
            {
                FpSpread1.CustomCellSetText(0, 0, _HeaderRows - 1, _HeaderCols - 1, FarPoint.Win.Spread.CellHorizontalAlignment.Left, FarPoint.Win.Spread.CellVerticalAlignment.Center,
                                             FarPoint.Win.TextOrientation.TextHorizontal, true, true, "ＭＳ ゴシック", 9f, FontStyle.Regular, ImeMode.Hiragana, true, false);
                // In the unit layout, unit names are horizontal and viewpoint names are vertical
                // (TextTopDownRTL). The other layout reverses this.
                FpSpread1.CustomCellSetText(ROW_TangenNm1, _HeaderCols, ROW_TangenNm1, FpSpread1_Sheet1.Columns.Count - 1, FarPoint.Win.Spread.CellHorizontalAlignment.Left, FarPoint.Win.Spread.CellVerticalAlignment.Top,
                                             FarPoint.Win.TextOrientation.TextHorizontal, true, true, "ＭＳ ゴシック", 9f, FontStyle.Regular, ImeMode.Hiragana, true, false);
                FpSpread1.CustomCellSetText(ROW_TangenHaiten1, _HeaderCols, ROW_TangenHaiten1, FpSpread1_Sheet1.Columns.Count - 1, FarPoint.Win.Spread.CellHorizontalAlignment.Center, FarPoint.Win.Spread.CellVerticalAlignment.Center,
                                             FarPoint.Win.TextOrientation.TextHorizontal, false, false, "ＭＳ ゴシック", 9f, FontStyle.Regular, ImeMode.Disable, true, false);
                FpSpread1.CustomCellSetText(ROW_KantenNm1, _HeaderCols, ROW_KantenNm1, FpSpread1_Sheet1.Columns.Count - 1, FarPoint.Win.Spread.CellHorizontalAlignment.Center, FarPoint.Win.Spread.CellVerticalAlignment.Top,
                                             FarPoint.Win.TextOrientation.TextTopDownRTL, true, true, "ＭＳ ゴシック", 9f, FontStyle.Regular, ImeMode.Hiragana, true, false);
                // The points and class-average rows are right-aligned with the IME disabled,
                // because they hold numbers.
                FpSpread1.CustomCellSetText(ROW_Haiten1, _HeaderCols, ROW_Haiten1, FpSpread1_Sheet1.Columns.Count - 1, FarPoint.Win.Spread.CellHorizontalAlignment.Right, FarPoint.Win.Spread.CellVerticalAlignment.Center,
                                             FarPoint.Win.TextOrientation.TextHorizontal, false, false, "ＭＳ ゴシック", 9f, FontStyle.Regular, ImeMode.Disable, true, false);
                FpSpread1.CustomCellSetText(ROW_ClassAvg1, _HeaderCols, ROW_ClassAvg1, FpSpread1_Sheet1.Columns.Count - 1, FarPoint.Win.Spread.CellHorizontalAlignment.Right, FarPoint.Win.Spread.CellVerticalAlignment.Center,
                                             FarPoint.Win.TextOrientation.TextHorizontal, false, false, "ＭＳ ゴシック", 9f, FontStyle.Regular, ImeMode.Disable, true, false);
            }
            else
            {
                FpSpread2.CustomCellSetText(0, 0, _HeaderRows - 1, _HeaderCols - 1, FarPoint.Win.Spread.CellHorizontalAlignment.Center, FarPoint.Win.Spread.CellVerticalAlignment.Center,
                                             FarPoint.Win.TextOrientation.TextHorizontal, true, true, "ＭＳ ゴシック", 9f, FontStyle.Regular, ImeMode.Hiragana, true, false);
                FpSpread2.CustomCellSetText(ROW_KantenNm2, _HeaderCols, ROW_KantenNm2, FpSpread2_Sheet1.Columns.Count - 1, FarPoint.Win.Spread.CellHorizontalAlignment.Center, FarPoint.Win.Spread.CellVerticalAlignment.Top,
                                             FarPoint.Win.TextOrientation.TextHorizontal, true, true, "ＭＳ ゴシック", 9f, FontStyle.Regular, ImeMode.Hiragana, true, false);
                FpSpread2.CustomCellSetText(ROW_TangenNm2, _HeaderCols, ROW_TangenNm2, FpSpread2_Sheet1.Columns.Count - 1, FarPoint.Win.Spread.CellHorizontalAlignment.Center, FarPoint.Win.Spread.CellVerticalAlignment.Top,
                                             FarPoint.Win.TextOrientation.TextTopDownRTL, true, true, "ＭＳ ゴシック", 9f, FontStyle.Regular, ImeMode.Hiragana, true, false);
                FpSpread2.CustomCellSetText(ROW_Haiten2, _HeaderCols, ROW_Haiten2, FpSpread2_Sheet1.Columns.Count - 1, FarPoint.Win.Spread.CellHorizontalAlignment.Right, FarPoint.Win.Spread.CellVerticalAlignment.Center,
                                             FarPoint.Win.TextOrientation.TextHorizontal, false, false, "ＭＳ ゴシック", 9f, FontStyle.Regular, ImeMode.Disable, true, false);
                FpSpread2.CustomCellSetText(ROW_ClassAvg2, _HeaderCols, ROW_ClassAvg2, FpSpread2_Sheet1.Columns.Count - 1, FarPoint.Win.Spread.CellHorizontalAlignment.Right, FarPoint.Win.Spread.CellVerticalAlignment.Center,
                                             FarPoint.Win.TextOrientation.TextHorizontal, false, false, "ＭＳ ゴシック", 9f, FontStyle.Regular, ImeMode.Disable, true, false);
            }
        }

        /// <summary>
        /// Formats every row from _HeaderRows to the current last row, so the pupil rows must be
        /// added before this is called. The number column is right-aligned with the IME off, and
        /// the name column is left-aligned with Hiragana input.
        /// </summary>
        private void JidoCellSetInfo()
        {
            _FpSpread.CustomCellSetText(_HeaderRows, COL_MeiboNo, _FpSpread.ActiveSheet.RowCount - 1, COL_MeiboNo, FarPoint.Win.Spread.CellHorizontalAlignment.Right, FarPoint.Win.Spread.CellVerticalAlignment.Center,
                                         FarPoint.Win.TextOrientation.TextHorizontal, false, false, "ＭＳ ゴシック", 9f, FontStyle.Regular, ImeMode.Disable, true, false);
            _FpSpread.CustomCellSetText(_HeaderRows, COL_JidoNm, _FpSpread.ActiveSheet.RowCount - 1, COL_JidoNm, FarPoint.Win.Spread.CellHorizontalAlignment.Left, FarPoint.Win.Spread.CellVerticalAlignment.Center,
                                         FarPoint.Win.TextOrientation.TextHorizontal, false, false, "ＭＳ ゴシック", 9f, FontStyle.Regular, ImeMode.Hiragana, true, false);
        }

        /// <summary>
        /// The pupil record comes from the Tag of the COL_MeiboNo cell in the same row, so that Tag
        /// must be set before this runs. The adoption settings are looked up again on every call.
        /// </summary>
        private void TokutenCellSetInfo(ComSpread.ComSpread FpSpread, int intRow, ColInfo info)
        {
            var JdBase = (ComClass.JD_BASE)FpSpread.ActiveSheet.Cells[intRow, COL_MeiboNo].Tag;
            var TC_Saiyo = C_TCN.L_TC_SAIYO.FindData(ComShare.GL.clsGlobal.G_Gaki, ComShare.GL.clsGlobal.G_SubjectCd);
            switch (info.ColType)
            {
                case ColInfo.Enum列種類.単元観点:
                    {
                        bool inpEnabled = false;
                        // The flag is true for a pupil whose TenFlg is 1, or for a unit whose
                        // Status is 1. The flag is passed as one argument and its negation as the
                        // next. The cell's maximum is the viewpoint's Haiten.
                        if ((int)JdBase.TenFlg == 1)
                        {
                            // 転出児童はダメ
                            inpEnabled = true;
                        }
                        else if ((int)info.TC_TANGEN.Status == 1)
                        {
                            // 進行状態が完了は入力不可
                            inpEnabled = true;
                        }
                        else
                        {
                            // 入力可
                            inpEnabled = false;
                        }

                        FpSpread.CustomCellSetTokuten(intRow, info.ColIndex, "ＭＳ ゴシック", 9f, FontStyle.Regular, inpEnabled, !inpEnabled, (int)info.TC_KANTEN.Haiten, true, ComSpread.CustomTokutenCellType.得点メッセージタイプ.Default);
                        break;
                    }

                case ColInfo.Enum列種類.態度:
                    {
                        bool inpEnabled = false;
                        if ((int)JdBase.TenFlg == 1)
                        {
                            // 転出児童はダメ
                            inpEnabled = true;
                        }

                        // The attitude column depends on NyuryokuKbn. When it is not 1, the column
                        // is a rating cell with DynamicChange turned off. When it is 1, the column
                        // is a score cell whose maximum is Manten and whose Kesseki is cleared.
                        if (TC_Saiyo.NyuryokuKbn != 1)
                        {
                            FpSpread.CustomCellSetHyoka(intRow, info.ColIndex, "ＭＳ ゴシック", 9f, FontStyle.Regular, inpEnabled, !inpEnabled, true, false);
                            // The cast relies on CustomCellSetHyoka having just replaced the
                            // cell's CellType with a CustomHyokaCellType.
                            var Cell = (ComSpread.CustomHyokaCellType)FpSpread.ActiveSheet.Cells[intRow, info.ColIndex].CellType;
                            Cell.DynamicChange = false;
                        }
                        else
                        {
                            FpSpread.CustomCellSetTokuten(intRow, info.ColIndex, "ＭＳ ゴシック", 9f, FontStyle.Regular, inpEnabled, !inpEnabled, (int)TC_Saiyo.Manten, true, ComSpread.CustomTokutenCellType.得点メッセージタイプ.Default);
                            var Cell = (ComSpread.CustomTokutenCellType)FpSpread.ActiveSheet.Cells[intRow, info.ColIndex].CellType;
                            Cell.Kesseki = false;
                        }

                        break;
                    }

                // Total and attainment-rate cells are plain right-aligned text. Rating cells are
                // centred text. Column types not listed here are left unformatted.
                case ColInfo.Enum列種類.合計:
                case ColInfo.Enum列種類.到達率:
                    {
                        FpSpread.CustomCellSetText(intRow, info.ColIndex, FarPoint.Win.Spread.CellHorizontalAlignment.Right, FarPoint.Win.Spread.CellVerticalAlignment.Center,
                                                     FarPoint.Win.TextOrientation.TextHorizontal, false, false, "ＭＳ ゴシック", 9f, FontStyle.Regular, ImeMode.Disable, true, false);
                        break;
                    }

                case ColInfo.Enum列種類.評価:
                    {
                        FpSpread.CustomCellSetText(intRow, info.ColIndex, FarPoint.Win.Spread.CellHorizontalAlignment.Center, FarPoint.Win.Spread.CellVerticalAlignment.Center,
                                                     FarPoint.Win.TextOrientation.TextHorizontal, false, false, "ＭＳ ゴシック", 9f, FontStyle.Regular, ImeMode.Disable, true, false);
                        break;
                    }
            }
        }

        /// <summary>
        /// Only the unit layout is handled; otherwise the method returns false without moving the
        /// cursor. The scan is row by row from the first data cell and stops at the first visible,
        /// unlocked cell.
        /// </summary>
        private bool SetFirstCursol(bool DefaultSet)
        {
            var SetFlg = false;
            if (true == rdbTangen.Checked)
            {
                for (int intRow = _HeaderRows; intRow <= FpSpread1_Sheet1.RowCount - 1; intRow++)
                {
                    for (int intCol = _HeaderCols; intCol <= FpSpread1_Sheet1.ColumnCount - 1; intCol++)
                    {
                        if (true == FpSpread1_Sheet1.Columns[intCol].Visible && true != FpSpread1_Sheet1.Cells[intRow, intCol].Locked)
                        {
                            FpSpread1_Sheet1.SetActiveCell(intRow, intCol);
                            SetFlg = true;
                            break;
                        }
                    }

                    if (SetFlg == true)
                    {
                        break;
                    }
                }

                // When nothing is editable and DefaultSet is true, the cursor goes to the first
                // data cell, but the method still returns false.
                if (SetFlg == false)
                {
                    if (true == DefaultSet)
                    {
                        FpSpread1_Sheet1.SetActiveCell(_HeaderRows, _HeaderCols);
                    }
                }
            }

            return SetFlg;
        }

        /// <summary>
        /// Scans backwards from the bottom-right cell to the first data row and column, and
        /// activates the first unlocked cell it meets. This scan does not test column visibility.
        /// If nothing is found, the fallback is the same as in SetFirstCursol.
        /// </summary>
        private bool SetLastCursol(bool DefaultSet)
        {
            var SetFlg = false;
            if (true == rdbTangen.Checked)
            {
                for (int intRow = FpSpread1_Sheet1.RowCount - 1; intRow >= _HeaderRows; intRow += -1)
                {
                    for (int intCol = FpSpread1_Sheet1.ColumnCount - 1; intCol >= _HeaderCols; intCol += -1)
                    {
                        if (true != FpSpread1_Sheet1.Cells[intRow, intCol].Locked)
                        {
                            FpSpread1_Sheet1.SetActiveCell(intRow, intCol);
                            SetFlg = true;
                            break;
                        }
                    }

                    if (SetFlg == true)
                    {
                        break;
                    }
                }

                if (SetFlg == false)
                {
                    if (true == DefaultSet)
                    {
                        FpSpread1_Sheet1.SetActiveCell(_HeaderRows, _HeaderCols);
                    }
                }
            }

            return SetFlg;
        }

        /// <summary>
        /// Copies the Nyujun and KantenCd of each viewpoint of the given unit, in the order
        /// FindList returns them. No sorting is done here.
        /// </summary>
        private List<KantenSort> SetKantenSort(string TangenCd)
        {
            var ret = new List<KantenSort>();
            KantenSort buf;
            foreach (ComTeacher.TC_KANTEN tcKanten in C_TCN.L_TC_KANTEN.FindList(ComShare.GL.clsGlobal.G_Gaki, ComShare.GL.clsGlobal.G_SubjectCd, TangenCd))
            {
                buf = new KantenSort();
                buf.Nyujun = tcKanten.Nyujun;
                buf.KantenCd = tcKanten.KantenCd;
                ret.Add(buf);
            }

            return ret;
        }

        /// <summary>
        /// Comparison for List.Sort that orders ascending by Nyujun, with equal values returning 0.
        /// </summary>
        private int KantenSortNyujun(ComTeacher.TC_KANTEN a, ComTeacher.TC_KANTEN b)
        {
            if (a.Nyujun < b.Nyujun)
                return -1;
            else if (a.Nyujun > b.Nyujun)
                return 1;

            return 0;
        }

        /// <summary>
        /// Orders ascending by KantenCd first and uses Nyujun as the tie-breaker. For example,
        /// (KantenCd 2, Nyujun 1) against (KantenCd 2, Nyujun 3) returns -1.
        /// </summary>
        private int KantenSortKantenCd(ComTeacher.TC_KANTEN a, ComTeacher.TC_KANTEN b)
        {
            if (a.KantenCd < b.KantenCd)
                return -1;
            else if (a.KantenCd > b.KantenCd)
                return 1;

            if (a.Nyujun < b.Nyujun)
                return -1;
            else if (a.Nyujun > b.Nyujun)
                return 1;

            return 0;
        }

        /// <summary>
        /// For every data row, every column in _ColList is recalculated through SetClassAvg(int).
        /// The row index itself is not passed on.
        /// </summary>
        private void SetClassAvg()
        {
            for (int intRow = _HeaderRows; intRow <= _FpSpread.ActiveSheet.RowCount - 1; intRow++)
            {
                foreach (ColInfo info in _ColList)
                    SetClassAvg(info.ColIndex);
            }
        }

        /// <summary>
        /// The class average of the attitude column is computed here only when NyuryokuKbn is 1. In
        /// the other mode the method returns at once and leaves the average row untouched.
        /// </summary>
        private void SetTaidoClassAvg(int prmCol)
        {
            var Total = 0;
            var JinzuAvg = 0;

            var TC_Saiyo = C_TCN.L_TC_SAIYO.FindData(ComShare.GL.clsGlobal.G_Gaki, ComShare.GL.clsGlobal.G_SubjectCd);
            if (TC_Saiyo.NyuryokuKbn != 1)
            {
                // 合計から得点を求める場合はここでは求めません
                return;
            }

            Total = 0;
            JinzuAvg = 0;
            // Only cells with non-empty text are added and counted, so blank pupils do not lower
            // the average. The values are added as objects through the Visual Basic runtime
            // helpers.
            for (int intRow = _HeaderRows; intRow <= _FpSpread.ActiveSheet.RowCount - 1; intRow++)
            {
                if (!string.IsNullOrEmpty(_FpSpread.ActiveSheet.Cells[intRow, prmCol].Text))
                {
                    Total = Conversions.ToInteger(Operators.AddObject(Total, _FpSpread.ActiveSheet.Cells[intRow, prmCol].Value));
                    JinzuAvg += 1;
                }
            }

            if (true == rdbTangen.Checked)
            {
                // With no filled cells the average cell is cleared. Otherwise Total / JinzuAvg is
                // rounded by ToHalfAdjust to 0 digits. For example, entries 7, 8 and 8 give 23 / 3
                // = 7.67 before rounding.
                if (JinzuAvg == 0)
                {
                    _FpSpread.ActiveSheet.Cells[ROW_ClassAvg1, prmCol].Value = string.Empty;
                }
                else
                {
                    _FpSpread.ActiveSheet.Cells[ROW_ClassAvg1, prmCol].Value = (int)Math.Round(ComShare.clsUtil.ToHalfAdjust(Total / (double)JinzuAvg, 0));
                }
            }
            else if (JinzuAvg == 0)
            {
                _FpSpread.ActiveSheet.Cells[ROW_ClassAvg2, prmCol].Value = string.Empty;
            }
            else
            {
                _FpSpread.ActiveSheet.Cells[ROW_ClassAvg2, prmCol].Value = (int)Math.Round(ComShare.clsUtil.ToHalfAdjust(Total / (double)JinzuAvg, 0));
            }
        }

        /// <summary>
        /// Refreshes the average row for the changed column, then the total and attainment-rate
        /// averages. Attitude columns are handed to SetTaidoClassAvg and skip the total step.
        /// </summary>
        private void SetClassAvg(int prmCol)
        {
            ColInfo col = GetColInfo(prmCol);
            ComClass.JD_RESULT jdResult = null;
            if (col.ColType == ColInfo.Enum列種類.態度)
            {
                SetTaidoClassAvg(col.ColIndex);
                return;
            }

            if (col.ColType == ColInfo.Enum列種類.単元観点)
            {
                if (true == rdbTangen.Checked)
                {
                    // A TokutenAvgEx of -1 from the class-average call means no average is
                    // available, so the cell is cleared instead of showing a number.
                    jdResult = _TangenKanten.TangenKantenClassAverage(C_CL, ComShare.GL.clsGlobal.G_Gaki, ComShare.GL.clsGlobal.G_SubjectCd, col.TC_TANGEN.TangenCd, col.TC_KANTEN.Nyujun, col.TC_KANTEN.KantenCd);
                    if ((int)jdResult.TokutenAvgEx != -1)
                    {
                        _FpSpread.ActiveSheet.Cells[ROW_ClassAvg1, prmCol].Value = jdResult.TokutenAvg;
                    }
                    else
                    {
                        _FpSpread.ActiveSheet.Cells[ROW_ClassAvg1, prmCol].Value = string.Empty;
                    }
                }
                else
                {
                    // In the viewpoint layout, every unit/viewpoint column with the same TangenCd
                    // as the changed column is recalculated, not only the changed one.
                    for (int intCol = 0; intCol <= _ColList.Count - 1; intCol++)
                    {
                        if (_ColList[intCol].ColType == ColInfo.Enum列種類.単元観点)
                        {
                            if (Operators.CompareString(_ColList[intCol].TC_TANGEN.TangenCd, col.TC_TANGEN.TangenCd, false) == 0)
                            {
                                jdResult = _TangenKanten.TangenKantenClassAverage(C_CL, ComShare.GL.clsGlobal.G_Gaki, ComShare.GL.clsGlobal.G_SubjectCd, _ColList[intCol].TC_TANGEN.TangenCd, _ColList[intCol].TC_KANTEN.Nyujun, _ColList[intCol].SY_KANTEN.KantenCd);
                                if ((int)jdResult.TokutenAvgEx != -1)
                                {
                                    _FpSpread.ActiveSheet.Cells[ROW_ClassAvg2, _ColList[intCol].ColIndex].Value = jdResult.TokutenAvg;
                                }
                                else
                                {
                                    _FpSpread.ActiveSheet.Cells[ROW_ClassAvg2, _ColList[intCol].ColIndex].Value = string.Empty;
                                }
                            }
                        }
                    }
                }
            }

            // Any non-attitude column, including total, rate and rating columns, reaches this
            // step. In the unit layout col.TC_TANGEN must therefore be set.
            if (true == rdbTangen.Checked)
            {
                // The block's total and rate slots are indexed without a null check, so the block
                // containing prmCol must include both a 合計 and a 到達率 column.
                ColInfo[] goukeiCol = GetGoukeiCol(prmCol);
                jdResult = _TangenKanten.単元観点学級平均(C_CL, string.Empty, ComShare.GL.clsGlobal.G_Gaki, ComShare.GL.clsGlobal.G_SubjectCd, col.TC_TANGEN.TangenCd, 99);
                if ((int)jdResult.TokutenAvgEx != -1)
                {
                    _FpSpread.ActiveSheet.Cells[ROW_ClassAvg1, goukeiCol[0].ColIndex].Value = jdResult.TokutenAvg;
                }
                else
                {
                    _FpSpread.ActiveSheet.Cells[ROW_ClassAvg1, goukeiCol[0].ColIndex].Value = string.Empty;
                }

                // The rate cell shows BaseTotatuRitu only when TotatsuAvg is not -1.
                if ((int)jdResult.TotatsuAvg != -1)
                {
                    _FpSpread.ActiveSheet.Cells[ROW_ClassAvg1, goukeiCol[1].ColIndex].Value = jdResult.BaseTotatuRitu;
                }
                else
                {
                    _FpSpread.ActiveSheet.Cells[ROW_ClassAvg1, goukeiCol[1].ColIndex].Value = string.Empty;
                }
            }
            else
            {
                // In the viewpoint layout, the averages of every 合計 column are refreshed by that
                // column's KantenCd, whichever column changed.
                for (int intCol = 0; intCol <= _ColList.Count - 1; intCol++)
                {
                    if (_ColList[intCol].ColType == ColInfo.Enum列種類.合計)
                    {
                        jdResult = _TangenKanten.観点別学級平均(C_CL, ComShare.GL.clsGlobal.G_Gaki, ComShare.GL.clsGlobal.G_SubjectCd, _ColList[intCol].SY_KANTEN.KantenCd);
                        ColInfo[] goukeicol = GetGoukeiCol(_ColList[intCol].ColIndex);
                        if ((int)jdResult.TokutenAvg != -1)
                        {
                            _FpSpread.ActiveSheet.Cells[ROW_ClassAvg2, goukeicol[0].ColIndex].Value = jdResult.TokutenAvg;
                        }
                        else
                        {
                            _FpSpread.ActiveSheet.Cells[ROW_ClassAvg2, goukeicol[0].ColIndex].Value = string.Empty;
                        }

                        if ((int)jdResult.BaseTotatuRitu != -1)
                        {
                            _FpSpread.ActiveSheet.Cells[ROW_ClassAvg2, goukeicol[1].ColIndex].Value = jdResult.BaseTotatuRitu;
                        }
                        else
                        {
                            _FpSpread.ActiveSheet.Cells[ROW_ClassAvg2, goukeicol[1].ColIndex].Value = string.Empty;
                        }
                    }
                }
            }
        }

        /// <summary>
        /// Returns three slots: [0] for the total, [1] for the attainment rate and [2] for the
        /// rating column of the block that contains prmCol. A slot stays null if the block has no
        /// column of that type.
        /// </summary>
        private ColInfo[] GetGoukeiCol(int prmCol)
        {
            ColInfo col;
            var ret = new ColInfo[2 + 1];
            ret[0] = null;
            ret[1] = null;
            ret[2] = null;
            col = GetColInfo(prmCol);
            // The block is the _ColList range from StartIndex through StartIndex + ColSpan - 1.
            // For example, StartIndex 4 and ColSpan 5 scan indexes 4 to 8. A later column of the
            // same type overwrites an earlier one.
            for (int Idx = col.StartIndex; Idx <= col.StartIndex + col.ColSpan - 1; Idx++)
            {
                switch (_ColList[Idx].ColType)
                {
                    case ColInfo.Enum列種類.合計:
                        {
                            ret[0] = _ColList[Idx];
                            break;
                        }

                    case ColInfo.Enum列種類.到達率:
                        {
                            ret[1] = _ColList[Idx];
                            break;
                        }

                    case ColInfo.Enum列種類.評価:
                        {
                            ret[2] = _ColList[Idx];
                            break;
                        }
                }
            }

            return ret;
        }

        /// <summary>
        /// For each data row, the two-argument SetGoukei is called only for columns whose Break
        /// flag is set, and the other columns are skipped.
        /// </summary>
        private void SetGoukei()
        {
            for (int Row = _HeaderRows; Row <= _FpSpread.ActiveSheet.RowCount - 1; Row++)
            {
                foreach (ColInfo col in _ColList)
                {
                    if (!col.Break)
                        continue;
                    SetGoukei(Row, col.ColIndex);
                }
            }
        }
    }
}
