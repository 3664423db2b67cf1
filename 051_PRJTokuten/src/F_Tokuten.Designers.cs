/*
 * Runs the per-unit test score screen: it loads the selected unit's 観点 list and its _TC_HOJOBO
 * record into two spread grids, sizes and shows their columns to match, and can print, export to
 * an Excel template, or save everything back to the database. ProcSearch is the central refresh.
 * It rebuilds the grids and fills unit state when _TangenCd is set, then calls SetKantenCol,
 * ControlSubject and ControlGengo, which read what the earlier steps left behind. _KantenSu, set
 * by SetKantenCol, then picks the column layout, the report class in ProcPrint and the template in
 * ProcExcel, so printing and export rely on an earlier refresh.
 */
using System;
using System.IO;
using System.Windows.Forms;
using Microsoft.VisualBasic;
using Microsoft.VisualBasic.CompilerServices;

namespace PRJ_Tokuten
{
    public partial class F_Tokuten : ComControl.ComHimaFormC
    {
        /// <summary>
        /// Runs once when the screen is set up. It fills the unit combo and leaves it with nothing
        /// selected, then restores the saved print defaults for this form. The defaults are looked
        /// up by the form's Name, so renaming the form changes which record is read.
        /// </summary>
        protected override void ModuleInitialize()
        {
            // Must run first: it ends in ClearTangenCombo, which leaves _TangenCd empty and
            // _TC_TANGEN non-null before any other member reads them.
            SetTangenCombo();
            // 画面初期化時に設定するデフォルト
            var tcd = ComDB.DBGlobal.G_TC.L_TC_PRINT_DEFAULT.FindData(this.Name);
            // S01 holds the saved radio choice. "1" selects rdbCursor1 and "2" selects rdbCursor2;
            // any other value leaves both radio buttons as the designer set them.
            var s01 = tcd.S01;
            if (s01 == "1")
            {
                rdbCursor1.Checked = true;
            }
            else if (s01 == "2")
            {
                rdbCursor2.Checked = true;
            }

            // _Order is taken once here, after the radio defaults are applied, so GetOrder sees
            // the restored selection.
            _Order = GetOrder();

            // 呼出元へのボタンは非表示とする(仕様変更により)
            btnReadClicp.Visible = false;
            // Both buttons are only hidden, not removed, so their handlers stay wired and other
            // code could still make them visible.
            btnDeziPoke.Visible = false;
        }

        /// <summary>
        /// Refreshes the whole screen. An optional single bool parameter decides whether the input
        /// check boxes are reset. The order of steps matters: grid structure first, then unit data,
        /// then column layout and subject-specific controls, because each later step reads grid
        /// header text or fields filled by an earlier one.
        /// </summary>
        protected override void ProcSearch(ComControl.ComHimaFormB.画面表示理由 Reason, params Object[] @params)
        {
            // Defaults to true, so a call with no parameters, several parameters, or a non-bool
            // parameter always does the full reset.
            bool InitFlag = true;                               // 初期設定ありフラグ

            // パラメータ解析

            // *引数の数と型で解析
            if ((@params != null) && (@params.Length == 1) && (@params[0] is bool))
            {
                // Only the exact shape of one bool parameter is honoured; passing false keeps the
                // current state of chkInput1–5 and chkInputT.
                InitFlag = (bool)@params[0];

                // 引数が１つでbool型なら… [param1:初期設定ありフラグ]
            }

            // [InitFlag]初期設定ありフラグ

            ResetSpread();          // Spread初期化
            // Spreadヘッダセットアップ
            HeaderCellSetInfo();
            // Spread列情報セットアップ
            DetailCellSetInfo();

            // 初期設定要であれば…
            if (InitFlag)
            {
                // The five check boxes are found by name with a recursive search. If any of
                // chkInput1..chkInput5 is missing, the [0] index throws.
                ComControl.ComCheckBox chkInput;

                // Covers chkInput1 through chkInput5, matching the five fixed 観点 columns that
                // follow COL_JidoNm.
                for (int CNT = 1; CNT <= 5; CNT++)
                {
                    chkInput = (ComControl.ComCheckBox)this.Controls.Find("chkInput" + CNT.ToString(), true)[0];
                    chkInput.Checked = false;
                    chkInput.Enabled = false;
                }

                // chkInputT is handled apart from the loop because its name does not follow the
                // numbered pattern.
                chkInputT.Checked = false;
                chkInputT.Visible = false;
            }

            SetJidoInfo(); // 自動情報設定

            // 単元が選択されている場合...
            if (!string.IsNullOrEmpty(_TangenCd))
            {
                // The 観点 list is keyed by G_Gaki, G_SubjectCd and the unit code. The later Set*
                // calls read _TC_KANTEN and _TC_HOJOBO, so these two loads must come first.
                _TC_KANTEN = C_TCN.L_TC_KANTEN.FindList(ComShare.GL.clsGlobal.G_Gaki, ComShare.GL.clsGlobal.G_SubjectCd, _TangenCd);

                _TC_HOJOBO = C_TCN.L_TC_TANGEN_HOJO.FindData(ComShare.GL.clsGlobal.G_SubjectCd, _TangenCd, -1, 1);

                SetTangenInfo();    // 単元情報セット
                SetKantenInfo(InitFlag, true);   // 観点情報セット
                // Scores are filled after SetKantenInfo has laid out the 観点 columns they go into.
                SetTokutenInfo();   // 得点情報セット

                // 単元観点別クラス平均点
                SetClassAvg();

                // 単元得点合計計算
                SetGoukei(FpSpread1, -1);
                // Both grids are totalled separately with -1. SetClassAvgGoukei follows the
                // per-row totals, so its figures can build on them.
                SetGoukei(FpSpread2, -1);

                SetClassAvgGoukei();
            }
            else
            {
                // Cleared so a previous unit's record cannot leave chkTaido enabled, and so
                // SetKantenCol and ProcPrint treat the unit as having no extra 態度 column.
                _TC_HOJOBO = null;
            }

            // 態度設定
            if (_TC_HOJOBO == null)
            {
                // With no unit, or no record for it, the 態度 check box cannot be used.
                chkTaido.Enabled = false;
            }
            else
            {
                chkTaido.Enabled = true;
                // _LoadFlag is held true only while Checked is set from the stored UseTest value,
                // then cleared straight away.
                _LoadFlag = true;
                if (_TC_HOJOBO.UseTest == (int)ComTeacher.CST_C.共通マスタ使用.使用)
                {
                    chkTaido.Checked = true;
                }
                else
                {
                    chkTaido.Checked = false;
                }
                // Reset here, so the flag is true only for the assignment just above.
                _LoadFlag = false;
            }

            // 観点列設定
            SetKantenCol();

            // 国語であるかを制御
            ControlSubject();

            // 国語専用項目の制御
            ControlGengo();

            // スプレッド表示内容制御
            ControlSpread(-1, true);

            // Background colours are saved only after ControlSpread has applied its colouring, so
            // the saved state includes it.
            FpSpread1.CustomSaveBackColorAll();
            FpSpread2.CustomSaveBackColorAll();
            // Only FpSpread1 has its top-left cell reset; FpSpread2 keeps its scroll position.
            FpSpread1.CustomSetLeftTopCell(true);

            // テンキー画面
            if (_ComTenkey != null)
            {
                // The ten-key window, when open, is given the new 観点 info before it redraws, so it
                // does not show the previous unit's columns.
                SetTenkeyKantenInfo();
                _ComTenkey.RefreshEx();
            }
        }

        /// <summary>
        /// Works out _KantenSu and sizes the grid columns and check boxes to match. The count is
        /// the number of 国語-filtered 観点 rows, plus one when the unit uses the 態度 column. Exactly 6
        /// gets the narrow 37-wide layout; any other count gets the 44-wide layout.
        /// </summary>
        private void SetKantenCol()
        {
            // 観点数取得
            _KantenSu = 5;

            // With no unit selected, _KantenSu stays 5. In that case ProcSearch has nulled
            // _TC_HOJOBO, so the else branch below shows column +5, hides 態度, and shows chkInput5.
            if (!string.IsNullOrEmpty(_TangenCd))
            {
                var tcKanten = C_TCN.L_TC_KANTEN.FindList(ComShare.GL.clsGlobal.G_Gaki, ComShare.GL.clsGlobal.G_SubjectCd, _TangenCd);

                // 教科が国語の場合...
                if (ComShare.GL.clsGlobal.G_SubjectCd.ToString() == ComShare.CS.InputCharTypeExtend.ToID(ComShare.CS.clsCst.教科コード.国語))
                {
                    // Walks the list from the end so that RemoveAt does not shift the entries
                    // still to be checked. With chkGengo checked, C_知技知技 is removed; unchecked,
                    // both C_知技漢字 and C_知技言葉 are removed.
                    for (int loopCnt = tcKanten.Count - 1; loopCnt >= 0; loopCnt--)
                    {
                        // 言語事項を表示する場合...
                        if (chkGengo.Checked)
                        {
                            // 知技知技を外す
                            if (tcKanten[loopCnt].KantenCd == ComShare.CS.clsCst.C_知技知技)
                            {
                                tcKanten.RemoveAt(loopCnt);
                            }
                        // 言語事項を表示しない場合...
                        }
                        else
                        {
                            // 知技漢字・知技言葉
                            if (tcKanten[loopCnt].KantenCd == ComShare.CS.clsCst.C_知技漢字 ||
                                tcKanten[loopCnt].KantenCd == ComShare.CS.clsCst.C_知技言葉)
                            {
                                tcKanten.RemoveAt(loopCnt);
                            }
                        }
                    }
                }

                // Example: a 国語 unit with 6 entries, including C_知技漢字 and C_知技言葉, with chkGengo
                // unchecked, gives 4. If UseTest is 使用, one is added, giving 5.
                _KantenSu = tcKanten.Count;

                // 態度に入力する場合は+１
                if (_TC_HOJOBO != null && _TC_HOJOBO.UseTest == (int)ComTeacher.CST_C.共通マスタ使用.使用)
                {
                    _KantenSu += 1;
                }
            }

            // Exactly six columns fill all five 観点 slots plus 態度. Any other count, including 7,
            // falls to the wider layout below.
            if (_KantenSu == 6)
            {
                // 観点表示
                FpSpread1.ActiveSheet.Columns[COL_JidoNm + 5].Visible = true;
                FpSpread2.ActiveSheet.Columns[COL_JidoNm + 5].Visible = true;
                // 態度表示
                FpSpread1.ActiveSheet.Columns[COL_Taido].Visible = true;
                FpSpread2.ActiveSheet.Columns[COL_Taido].Visible = true;

                // 列幅設定
                FpSpread1.ActiveSheet.Columns[COL_JidoNm + 1].Width = 37F;
                FpSpread1.ActiveSheet.Columns[COL_JidoNm + 2].Width = 37F;
                FpSpread1.ActiveSheet.Columns[COL_JidoNm + 3].Width = 37F;
                FpSpread1.ActiveSheet.Columns[COL_JidoNm + 4].Width = 37F;
                FpSpread1.ActiveSheet.Columns[COL_JidoNm + 5].Width = 37F;
                FpSpread1.ActiveSheet.Columns[COL_Goukei].Width = 42F;
                FpSpread1.ActiveSheet.Columns[COL_Taido].Width = 37F;

                FpSpread2.ActiveSheet.Columns[COL_JidoNm + 1].Width = 37F;
                FpSpread2.ActiveSheet.Columns[COL_JidoNm + 2].Width = 37F;
                FpSpread2.ActiveSheet.Columns[COL_JidoNm + 3].Width = 37F;
                FpSpread2.ActiveSheet.Columns[COL_JidoNm + 4].Width = 37F;
                FpSpread2.ActiveSheet.Columns[COL_JidoNm + 5].Width = 37F;
                FpSpread2.ActiveSheet.Columns[COL_Goukei].Width = 42F;
                FpSpread2.ActiveSheet.Columns[COL_Taido].Width = 37F;

                // チェックボックス
                chkInput1.Left = 187;
                chkInput2.Left = chkInput1.Left + 37;
                chkInput3.Left = chkInput2.Left + 37;
                chkInput4.Left = chkInput3.Left + 37;
                chkInput5.Left = chkInput4.Left + 37;
                // The check boxes follow the column widths. Starting at 187 and stepping by 37
                // gives 224, 261, 298 and 335. chkInputT skips the 42-wide COL_Goukei as well as
                // one more 37 step, landing at 414 above the 態度 column.
                chkInputT.Left = chkInput5.Left + 42 + 37;

                chkInput5.Visible = true;
                chkInputT.Visible = true;

            }
            else
            {
                // 態度に入力する場合は+１
                if (_TC_HOJOBO != null && _TC_HOJOBO.UseTest == (int)ComTeacher.CST_C.共通マスタ使用.使用)
                {
                    // 観点表示
                    FpSpread1.ActiveSheet.Columns[COL_JidoNm + 5].Visible = false;
                    // Here _KantenSu is below 6 with 態度 in use, so slot +5 is hidden and the 態度
                    // column stands in for it.
                    FpSpread2.ActiveSheet.Columns[COL_JidoNm + 5].Visible = false;

                    // 態度表示
                    FpSpread1.ActiveSheet.Columns[COL_Taido].Visible = true;
                    FpSpread2.ActiveSheet.Columns[COL_Taido].Visible = true;

                    chkInputT.Visible = true;
                }
                else
                {
                    // 観点表示
                    FpSpread1.ActiveSheet.Columns[COL_JidoNm + 5].Visible = true;
                    FpSpread2.ActiveSheet.Columns[COL_JidoNm + 5].Visible = true;

                    // 態度表示
                    FpSpread1.ActiveSheet.Columns[COL_Taido].Visible = false;
                    FpSpread2.ActiveSheet.Columns[COL_Taido].Visible = false;

                    chkInputT.Visible = false;
                }

                // 列幅設定
                FpSpread1.ActiveSheet.Columns[COL_JidoNm + 1].Width = 44F;
                FpSpread1.ActiveSheet.Columns[COL_JidoNm + 2].Width = 44F;
                FpSpread1.ActiveSheet.Columns[COL_JidoNm + 3].Width = 44F;
                FpSpread1.ActiveSheet.Columns[COL_JidoNm + 4].Width = 44F;
                FpSpread1.ActiveSheet.Columns[COL_JidoNm + 5].Width = 44F;
                FpSpread1.ActiveSheet.Columns[COL_Goukei].Width = 44F;
                FpSpread1.ActiveSheet.Columns[COL_Taido].Width = 44F;

                FpSpread2.ActiveSheet.Columns[COL_JidoNm + 1].Width = 44F;
                FpSpread2.ActiveSheet.Columns[COL_JidoNm + 2].Width = 44F;
                FpSpread2.ActiveSheet.Columns[COL_JidoNm + 3].Width = 44F;
                FpSpread2.ActiveSheet.Columns[COL_JidoNm + 4].Width = 44F;
                FpSpread2.ActiveSheet.Columns[COL_JidoNm + 5].Width = 44F;
                FpSpread2.ActiveSheet.Columns[COL_Goukei].Width = 44F;
                FpSpread2.ActiveSheet.Columns[COL_Taido].Width = 44F;

                // チェックボックス
                chkInput1.Left = 195;
                chkInput2.Left = chkInput1.Left + 44;
                chkInput3.Left = chkInput2.Left + 44;
                chkInput4.Left = chkInput3.Left + 44;
                chkInput5.Left = chkInput4.Left + 44;
                // With uniform 44-wide columns starting at 195, the boxes sit at 195, 239, 283,
                // 327 and 371, and chkInputT at 415.
                chkInputT.Left = chkInput5.Left + 44;

                // When there are fewer than five 観点, the fifth check box is hidden. Slot +5 itself
                // may still be visible from the branch above, as in the no-unit case.
                if (_KantenSu < 5)
                {
                    chkInput5.Visible = false;
                }
                else
                {
                    chkInput5.Visible = true;
                }

            }
        }

        /// <summary>
        /// Chooses the report class from the layout SetKantenCol left behind: _KantenSu of 6 gives
        /// R_Tokuten3; otherwise 態度 in use gives R_Tokuten2; anything else gives R_Tokuten. Only
        /// the first two are given the P_SAIYO record. The report is shown modally and disposed in
        /// the finally block, even if building the data or showing it throws.
        /// </summary>
        private void ProcPrint()
        {
            ComTeacher.TC_SAIYO SAIYO = C_TCN.L_TC_SAIYO.FindData(ComShare.GL.clsGlobal.G_Gaki, ComShare.GL.clsGlobal.G_SubjectCd);
            GrapeCity.ActiveReports.SectionReport Report = null;

            try
            {
                if (_KantenSu == 6)
                {
                    Report = new R_Tokuten3();
                    (((R_Tokuten3)Report)).P_SAIYO = SAIYO;
                }
                else if (_TC_HOJOBO != null && (_TC_HOJOBO.UseTest == (int)ComTeacher.CST_C.共通マスタ使用.使用))
                {
                    Report = new R_Tokuten2();
                    (((R_Tokuten2)Report)).P_SAIYO = SAIYO;
                }
                else
                {
                    Report = new R_Tokuten();
                }

                // The print data table lives only for the modal viewer's lifetime. It is disposed
                // once ShowDialog returns.
                using (var DT = GetPrintData())
                {
                    Report.DataSource = DT;

                    using (ComReport.ComViewer TempViewer = new ComReport.ComViewer())
                    {
                        TempViewer.Title = Title + SubTitle;
                        TempViewer.Report = Report;
                        // ShowDialog blocks until the viewer closes, so the Report is not disposed
                        // while it is still on screen.
                        TempViewer.ShowDialog((IWin32Window)GetWindow());
                    }
                }
            }
            finally
            {
                if (Report != null)
                {
                    Report.Dispose();
                    Report = null;
                }
            }
        }

        /// <summary>
        /// Writes the two grids into an Excel template. 観点 columns are packed: only the grid
        /// columns visible in FpSpread1 are copied, into consecutive Excel columns starting at
        /// E_COL_JidoNm+1. Rows with no 児童ID are skipped, and unused template rows are then
        /// deleted. Nothing is written if the save dialog returns an empty path.
        /// </summary>
        private void ProcExcel()
        {
            // Excelファイルの保存

            string SaveFile = "";
            string defName;
            string pathName;
            var SAIYO = C_TCN.L_TC_SAIYO.FindData(ComShare.GL.clsGlobal.G_Gaki, ComShare.GL.clsGlobal.G_SubjectCd);
            string tmp_FileName = string.Empty;
            defName = string.Empty;
            // Builds the file name prefix from the class year and group, with the 年 and 組 markers
            // and a trailing underscore.
            pathName = Convert.ToString(C_CL.D_CL_INFO.Nen) + "年" + C_CL.D_CL_INFO.Kumi + "組_";

            if (_KantenSu == 6)
            {
                // The template follows the same _KantenSu rule as the screen layout: 6 uses
                // EXL_TMP_FILE7, and every other count uses EXL_TMP_FILE6.
                tmp_FileName = EXL_TMP_FILE7;
            }
            else
            {
                tmp_FileName = EXL_TMP_FILE6;
            }

            defName = pathName + "テスト得点表【単元別】";
            defName = Path.GetFileNameWithoutExtension(defName);
            // The unit name from _TC_TANGEN is put in full-width brackets and the .xlsx extension
            // is added.
            defName = defName + "（" + _TC_TANGEN.TangenNm + "）.xlsx";

            if (_ComTenkey != null)
            {
                // The dialog's owner is the ten-key window when it is open, so the dialog appears
                // over the window that has focus.
                SaveFile = ComShare.clsUtil.ExcelSaveFileDialog(_ComTenkey, tmp_FileName, defName);
            }
            else
            {
                SaveFile = ComShare.clsUtil.ExcelSaveFileDialog(this, tmp_FileName, defName);
            }

            if (!string.IsNullOrEmpty(SaveFile))
            {
                XlsCreator1.OpenBook(SaveFile, "");

                // タイトル行
                XlsCreator1.Cell(ComShare.clsUtil.ExlR1C1ToA1(E_ROW_Title, E_COL_SubjectNm)).Value = "テスト得点表・単元別" + Strings.Space(10) + "【" + ComDB.DBGlobal.G_SY.L_SY_SUBJECT.FindData(ComShare.GL.clsGlobal.G_SubjectCd).SubjectNm + "】";
                XlsCreator1.Cell(ComShare.clsUtil.ExlR1C1ToA1(E_ROW_Title, E_COL_Class)).Value = C_CL.D_CL_INFO.Nen.ToString() + " 年 " + C_CL.D_CL_INFO.Kumi + " 組";
                XlsCreator1.Cell(ComShare.clsUtil.ExlR1C1ToA1(E_ROW_Title, E_COL_Gaki)).Value = ComDB.DBGlobal.G_SY.L_SY_GAKI.FindData(ComDB.DBGlobal.G_TC.D_TC_INFO.Gakisei, ComShare.GL.clsGlobal.G_Gaki).NmGaki;
                XlsCreator1.Cell(ComShare.clsUtil.ExlR1C1ToA1(E_ROW_Title, E_COL_Date)).Value = "出力日：" + DateTime.Now.ToShortDateString();

                // 単元名・単元配点
                XlsCreator1.Cell(ComShare.clsUtil.ExlR1C1ToA1(E_ROW_TangenNm, E_COL_JidoNm + 1)).Value = _TC_TANGEN.TangenNm;
                // The unit's total points come from the COL_Goukei cell in FpSpread1's ROW_Title2
                // header row.
                XlsCreator1.Cell(ComShare.clsUtil.ExlR1C1ToA1(E_ROW_TangenHaiten, E_COL_JidoNm + 1)).Value = FpSpread1_Sheet1.Cells[ROW_Title2, COL_Goukei].Text;

                // 観点名・観点配点
                var COL = E_COL_JidoNm + 1;

                // Example: if slot +5 is hidden, grid columns +1..+4 go to Excel columns
                // E_COL_JidoNm+1..+4, and the next visible column lands in E_COL_JidoNm+5, leaving
                // no gaps.
                for (int kantenCnt = 1; kantenCnt <= 7; kantenCnt++)
                {
                    var col = COL_JidoNm + kantenCnt;
                    if (FpSpread1_Sheet1.Columns[col].Visible)
                    {
                        XlsCreator1.Cell(ComShare.clsUtil.ExlR1C1ToA1(E_ROW_KantenNm, COL)).Value = ComShare.clsUtil.ExlTopDownChg(FpSpread1_Sheet1.Cells[ROW_Title1, col].Text);
                        XlsCreator1.Cell(ComShare.clsUtil.ExlR1C1ToA1(E_ROW_Haiten, COL)).Value = FpSpread1_Sheet1.Cells[ROW_Title2, col].Text;

                        COL = COL + 1;
                    }
                }

                // intRow counts data rows written so far, plus one. It also decides how many
                // template rows to delete later and where the totals row goes.
                int intRow = 1;

                for (int pageLp = 1; pageLp <= 2; pageLp++)
                {
                    // Pages 1 and 2 map to the two grids through GetFpSpread. Their students are
                    // written one after another in a single list.
                    ComSpread.ComSpread FpSpreadObj = GetFpSpread(pageLp);

                    for (int dataLp = ROW_Title2 + 1; dataLp <= FpSpreadObj.ActiveSheet.RowCount - 1; dataLp++)
                    {
                        // On FpSpread2 the last row is left out of the student list. That same row
                        // is read at the end as the totals line.
                        if (FpSpreadObj.Name != FpSpread2.Name ||
                            dataLp != (FpSpreadObj.ActiveSheet.RowCount - 1))
                        {
                            // 児童ＩＤが空
                            if (string.IsNullOrEmpty(FpSpreadObj.ActiveSheet.Cells[dataLp, COL_JidoId].Text))
                            {
                                continue;
                            }

                            var row = E_ROW_Haiten + intRow;

                            XlsCreator1.Cell(ComShare.clsUtil.ExlR1C1ToA1(row, E_COL_MeiboNo)).Value = FpSpreadObj.ActiveSheet.Cells[dataLp, COL_MeiboNo].Text;
                            XlsCreator1.Cell(ComShare.clsUtil.ExlR1C1ToA1(row, E_COL_JidoNm)).Value = FpSpreadObj.ActiveSheet.Cells[dataLp, COL_JidoNm].Text;

                            COL = E_COL_JidoNm + 1;
                            for (int kantenCnt = 1; kantenCnt <= 7; kantenCnt++)
                            {
                                var col = COL_JidoNm + kantenCnt;
                                // Visibility is always checked on FpSpread1, even while copying
                                // FpSpread2, so both grids fill the same packed Excel columns.
                                if (FpSpread1_Sheet1.Columns[col].Visible)
                                {
                                    XlsCreator1.Cell(ComShare.clsUtil.ExlR1C1ToA1(row, COL)).Value = FpSpreadObj.ActiveSheet.Cells[dataLp, col].Text;
                                    // When the input method is not アルファベット, the 態度 cell is centred
                                    // and coloured. "A" and "B" get their own colours, and any
                                    // other text, including empty, gets Color_評価C.
                                    if (col == COL_Taido && SAIYO.NyuryokuKbn != (int)ComTeacher.CST_C.入力方法.アルファベット)
                                    {
                                        XlsCreator1.Cell(ComShare.clsUtil.ExlR1C1ToA1(row, COL)).Attr.HorizontalAlignment = JalvoRia.ExcelCreator.HorizontalAlignment.Center;

                                        var TaidoHyouka = FpSpreadObj.ActiveSheet.Cells[dataLp, col].Text;
                                        if (TaidoHyouka == "A")
                                        {
                                            XlsCreator1.Cell(ComShare.clsUtil.ExlR1C1ToA1(row, COL)).Attr.FontColor = (JalvoRia.ExcelCreator.xlColor)ComShare.clsUtil.ExlColorChg(ComShare.CS.clsCst.Color_評価A);
                                        }
                                        else if (TaidoHyouka == "B")
                                        {
                                            XlsCreator1.Cell(ComShare.clsUtil.ExlR1C1ToA1(row, COL)).Attr.FontColor = (JalvoRia.ExcelCreator.xlColor)ComShare.clsUtil.ExlColorChg(ComShare.CS.clsCst.Color_評価B);
                                        }
                                        else
                                        {
                                            XlsCreator1.Cell(ComShare.clsUtil.ExlR1C1ToA1(row, COL)).Attr.FontColor = (JalvoRia.ExcelCreator.xlColor)ComShare.clsUtil.ExlColorChg(ComShare.CS.clsCst.Color_評価C);
                                        }
                                    }

                                    COL = COL + 1;
                                }
                            }

                            intRow = intRow + 1;
                        }
                    }
                }

                // 未現認の件数を取得
                var row_count = 45 - (intRow - 1);

                // 全行に児童がいた場合削除処理をしない
                if (row_count > 0)
                {
                    // Continuing the example, deletion starts at E_ROW_Haiten + 30, the first row
                    // after the last student, and removes 15 rows. The totals row below therefore
                    // moves up to sit right under the data.
                    XlsCreator1.RowDelete(E_ROW_Haiten + intRow - 1, (45 - (intRow - 1)));
                }

                // 得点合計
                COL = E_COL_JidoNm + 1;
                for (int kantenCnt = 1; kantenCnt <= 7; kantenCnt++)
                {
                    var col_nm = COL_JidoNm + kantenCnt;
                    if (FpSpread1_Sheet1.Columns[col_nm].Visible)
                    {
                        // After the deletion, E_ROW_Haiten + intRow is the first row past the
                        // students. It is filled from FpSpread2's last row, the row left out of
                        // the student loop.
                        XlsCreator1.Cell(ComShare.clsUtil.ExlR1C1ToA1(E_ROW_Haiten + intRow, COL)).Value = FpSpread2_Sheet1.Cells[FpSpread2_Sheet1.RowCount - 1, col_nm].Text;

                        COL = COL + 1;
                    }
                }

                XlsCreator1.SheetName = ComShare.clsUtil.ExlSheetNameChg(C_CL.D_CL_INFO.Nen.ToString() + " 年 " + C_CL.D_CL_INFO.Kumi + " 組");

                // Closes the book with true, which the code follows with the save-complete
                // message, so the message appears only after the close call returns.
                XlsCreator1.CloseBook(true);

                ComShare.MS.clsMsg.ShowMessage(this, ComShare.MS.clsMsg.メッセージID.出力ファイル保存完了);
            }
        }

        /// <summary>
        /// Saves the screen. The current unit's scores are put into JD_TEST, and the print defaults
        /// are stored in memory, before the database connection opens. Then all six update calls
        /// run in one transaction. Any exception rolls the transaction back and is rethrown, the
        /// connection is always closed, and _ExecFlg is true only while this method runs.
        /// </summary>
        private bool ProcExecute()
        {
            bool ProcExecute = false;

            try
            {
                // _ExecFlg is set before any work and cleared in the outer finally, so it is false
                // again even if an exception escapes.
                _ExecFlg = true;

                // 単元が選択されている場合のみ
                if (!string.IsNullOrEmpty(_TangenCd))
                {
                    // DB書き込み
                    SetJD_TEST();
                }

                // 初期値セット
                var tcd = SetTC_PRINT_DEFAULT();
                // The print defaults are set in memory here but reach the database only through
                // updateM_PRINT_DEFAULT inside the transaction below.
                ComDB.DBGlobal.G_TC.L_TC_PRINT_DEFAULT.SetData(tcd);

                try
                {

                    // DBへ書き込む
                    ComDB.DBGlobal.G_DB.Connect();
                    try
                    {

                        // トランザクション開始
                        ComDB.DBGlobal.G_DB.BeginTransaction();

                        // 選択単元更新
                        C_TCN.L_TC_TANGEN.updateM_TANGEN();
                        // 選択単元補助データ更新
                        C_TCN.L_TC_TANGEN_HOJO.updateM_TANGEN_HOJO();

                        // テスト得点テーブル更新
                        C_CL.L_JD_TEST.updateD_TOKUTEN();

                        // 児童単元得点更新
                        C_CL.L_JD_TOKUTEN_SYO.updateD_TOKUTEN_SYO();

                        // 児童単元補助得点テーブル更新
                        C_CL.L_JD_TOKUTEN_HOJO.updateD_TOKUTEN_HOJO();

                        // The print defaults are saved in the same transaction as the score
                        // tables, so a rollback discards them as well.
                        ComDB.DBGlobal.G_TC.L_TC_PRINT_DEFAULT.updateM_PRINT_DEFAULT();

                        ComDB.DBGlobal.G_DB.Commit();

                        // The result turns true only after Commit returns. A failure reaches the
                        // caller as the rethrown exception, not as a false result.
                        ProcExecute = true;
                    }
                    catch (Exception)
                    {
                        // エラー内容のメッセージが表示されないようにする
                        // メッセージが表示されるとコミットが出来ないので、
                        // エラー内容のメッセージを表示しない。
                        ComDB.DBGlobal.G_DB.RollBack();
                        // A plain throw keeps the original exception and stack trace after the
                        // rollback.
                        throw;
                    }
                }
                finally
                {
                    // Runs whether the commit succeeded or the rollback rethrew, so the connection
                    // is closed in both cases.
                    ComDB.DBGlobal.G_DB.DisConnect(true);
                }
            }
            finally
            {
                _ExecFlg = false;
            }
            return ProcExecute;
        }

        /// <summary>
        /// Fills the unit combo for the current G_Gaki and G_SubjectCd, using the 得点 combo type.
        /// </summary>
        private void SetTangenCombo()
        {
            // The combo is passed by ref through a local. Whatever instance the call leaves in
            // that local is written back to cmbTangenCd.
            ComControl.ComClassicComboBox C_CB= cmbTangenCd;
            C_CL.SetTangenCombo(ref C_CB, ComShare.GL.clsGlobal.G_Gaki, ComShare.GL.clsGlobal.G_SubjectCd, ComClass.CL.単元コンボ区分.得点);
            cmbTangenCd = C_CB;
            // Clearing after filling starts the screen with no unit selected, so ProcSearch takes
            // its no-unit path.
            ClearTangenCombo();
        }

        private void ClearTangenCombo()
        {
            // Deselects the combo and resets the matching fields together, so the visible
            // selection and _TangenCd stay in step.
            cmbTangenCd.SelectedIndex = -1;
            _TangenCd = string.Empty;
            // A new empty TC_TANGEN, rather than null, keeps later reads such as TangenNm in
            // ProcExcel and Gengo in SetTangenInfo from hitting a null reference.
            _TC_TANGEN = new ComTeacher.TC_TANGEN();
        }

        private void SetTangenInfo()
        {
            // chkGengo mirrors the unit's Gengo flag. SetKantenCol later reads chkGengo to decide
            // which 知技 entries to remove from the count.
            chkGengo.Checked = _TC_TANGEN.Gengo == (int)ComTeacher.CST_C.共通マスタ使用.使用;
        }

        /// <summary>
        /// 国語を選択しているかを制御
        /// </summary>
        private void ControlSubject()
        {
            switch (ComShare.GL.clsGlobal.G_SubjectCd)
            {
                // 国語－表示する

                // 国語・算数・理科・社会・英語・音楽・書写
                case var @case when @case == Conversions.ToDouble(ComShare.CS.InputCharTypeExtend.ToID(ComShare.CS.clsCst.教科コード.国語)):
                case var case1 when case1 == Conversions.ToDouble(ComShare.CS.InputCharTypeExtend.ToID(ComShare.CS.clsCst.教科コード.算数)):
                case var case2 when case2 == Conversions.ToDouble(ComShare.CS.InputCharTypeExtend.ToID(ComShare.CS.clsCst.教科コード.理科)):
                case var case3 when case3 == Conversions.ToDouble(ComShare.CS.InputCharTypeExtend.ToID(ComShare.CS.clsCst.教科コード.社会)):
                case var case4 when case4 == Conversions.ToDouble(ComShare.CS.InputCharTypeExtend.ToID(ComShare.CS.clsCst.教科コード.英語)):
                case var case5 when case5 == Conversions.ToDouble(ComShare.CS.InputCharTypeExtend.ToID(ComShare.CS.clsCst.教科コード.音楽)):
                case var case6 when case6 == Conversions.ToDouble(ComShare.CS.InputCharTypeExtend.ToID(ComShare.CS.clsCst.教科コード.書写)):
                    {
                        btnSyosetsu.Visible = true;
                        break;
                    }

                default:
                    {
                        btnSyosetsu.Visible = false;
                        break;
                    }
            }
        }

        /// <summary>
        /// 国語専用項目の制御(言語事項表示等々)
        /// </summary>
        private void ControlGengo()
        {
            // For any subject other than 国語, the panel is hidden and the method returns, so
            // chkGengo keeps its current state.
            if (ComShare.GL.clsGlobal.G_SubjectCd.ToString() != ComShare.CS.InputCharTypeExtend.ToID(ComShare.CS.clsCst.教科コード.国語))
            {
                pnlGengo.Visible = false;
                return;
            }

            pnlGengo.Visible = true;

            // 言語事項か否か
            bool GengoFLG = false;

            // 児童名称以降の観点分の情報取得
            for (int CNT = 1; CNT <= 5; CNT++)
            {
                // Looks at the five columns after COL_JidoId and reads their ROW_Title2 header
                // text.
                int Col = COL_JidoId + CNT;

                // 観点名に変更
                var kantenNm = FpSpread1_Sheet1.Cells[ROW_Title2, Col].Text;

                // 教科部分
                switch (ComShare.GL.clsGlobal.G_SubjectCd.ToString())
                {
                    // 教科が国語の場合
                    case var case7 when case7 == ComShare.CS.InputCharTypeExtend.ToID(ComShare.CS.clsCst.教科コード.国語):
                        {

                            // The header text is compared with the string forms of the three 知技
                            // constants. Each break leaves only this switch, so the loop still
                            // checks all five columns.
                            switch (kantenNm)
                            {
                                // 知技知技・知技漢字・知技言葉
                                case var case8 when case8 == ComShare.CS.clsCst.C_知技知技.ToString():
                                case var case9 when case9 == ComShare.CS.clsCst.C_知技漢字.ToString():
                                case var case10 when case10 == ComShare.CS.clsCst.C_知技言葉.ToString():
                                    {
                                        // 言語事項がある場合は抜ける
                                        GengoFLG = true;
                                        break;
                                    }
                            }

                            break;
                        }
                }
            }

            if (GengoFLG)
            {
                // At least one 知技 header was found among the five columns, so the user can toggle
                // chkGengo.
                chkGengo.Enabled = true;
            }
            else
            {
                // With no 知技 header, chkGengo is unchecked and disabled while _LoadFlag is true,
                // the same guard ProcSearch uses around chkTaido.
                _LoadFlag = true;
                chkGengo.Checked = false;
                chkGengo.Enabled = false;
                _LoadFlag = false;
            }
        }
    }
}
