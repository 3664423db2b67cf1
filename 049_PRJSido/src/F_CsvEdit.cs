/*
 * Edits the order and names of CSV output items kept in C_TCN.L_TC_SIDO_CSV, using two grids: the
 * left grid shows items whose HoryuFlg is 0, in RetsuSort order with an editable name column, and
 * the right grid lists items whose HoryuFlg is 1. Moving an item between grids and loading
 * defaults first copy both grids back into the list with SetTC_SIDO_CSV, then change the list,
 * then rebuild both grids from it through ProcSearch, so unsaved edits survive the rebuild.
 * ProcSearch runs ResetSpread, HeaderCellSetInfo and DetailCellSetInfo before filling rows,
 * because the fill loops write into rows that DetailCellSetInfo has sized. ProcExecute writes the
 * list to the database in one transaction, both on the close button and before the settings dialog
 * opens.
 */
using System;
using System.Drawing;
using System.Windows.Forms;
using ComShare.MS;
using static ComControl.ComHimaFormB;
using static ComShare.MS.clsMsg;
using static ComShare.GL.clsGlobal;
using static ComDB.DBGlobal;
using static ComShare.CS.clsCst;

namespace PRJ_Sido
{
    public partial class F_CsvEdit : ComControl.ComHimaFormC
    {
        #region　定数 & 列挙

        /// <summary>
        /// Index of the single header row in both grids; data rows run from ROW_Title + 1 (row 1)
        /// to RowCount - 1, and every loop and bounds check in this class counts from here.
        /// </summary>
        private readonly int ROW_Title = 0;

        #region Spread(左側)

        /// <summary>
        /// Left-grid column that shows the 1-based row position; it is rewritten from the row index
        /// in DetailCellSetInfo and is not moved by ChangeKomoku, so it always shows position, not
        /// item identity.
        /// </summary>
        private readonly int COL_Retsu = 0;
        /// <summary>
        /// Left-grid column whose Value is the item's SeisikiNm and whose Tag holds its CsvId;
        /// SetTC_SIDO_CSV, ChangeKomoku and btnHoryu_Click all read the CsvId from this Tag.
        /// </summary>
        private readonly int COL_SeisikiNm = 1;
        /// <summary>
        /// Left-grid column holding HenshuNm, the only data column that DetailCellSetInfo sets up
        /// for editing.
        /// </summary>
        private readonly int COL_HenshuNm = 2;

        #endregion

        #region Spread(右側)

        /// <summary>
        /// Column 0 of the right grid, which shows the item's SeisikiNm and carries its CsvId in
        /// the Tag; it is the only right-grid column that receives data.
        /// </summary>
        private readonly int COL_HoryuFlg = 0;

        #endregion
        #endregion

        #region 列挙
        #region　使用色

        /// <summary>
        /// Header and data-cell backgrounds below use the same RGB value, which also matches the
        /// header cells set in the designer.
        /// </summary>
        private readonly Color CLR_Header = Color.FromArgb(245, 240, 220);
        private readonly Color CLR_Enabled = Color.Empty;
        private readonly Color CLR_Disabled = Color.FromArgb(225, 225, 225);
        private readonly Color CLR_Usucha = Color.FromArgb(245, 240, 220);

        #endregion
        #endregion

        #region　フォーム・イベントプロシージャ
        /// <summary>
        /// 「項目名を書き出さない」チェックボックスをクリック
        /// </summary>
        /// <param name="sender"></param>
        /// <param name="e"></param>
        private void chkCsvKakidasi_CheckedChanged(object sender, EventArgs e)
        {
            // During load the checkbox is set from the stored data, and this guard keeps that
            // assignment from running the grid refresh below.
            if (this._LoadFlag == true)
            {
                return;
            }
            // Same two steps, in the same order, as at the end of ProcSearch: ControlSpread first,
            // then both grids' CustomSaveBackColorAll.
            ControlSpread();
            FpSpread1.CustomSaveBackColorAll();
            FpSpread2.CustomSaveBackColorAll();
        }


        /// <summary>
        /// ▲▼ボタンをクリック
        /// </summary>
        /// <param name="sender"></param>
        /// <param name="e"></param>
        private void btnUpDown_Click(object sender, EventArgs e)
        {
            int intRow1;
            int intRow2;
            int intSelectRow;

            try
            {
                #region Spread①の現在行チェック処理

                // GetSelectRow returns -1 when nothing is selected; the button then does nothing
                // except refocus the grid in the finally block.
                intSelectRow = FpSpread1.GetSelectRow();
                if (intSelectRow == -1)
                {
                    return;
                }

                #endregion

                #region 「▲」ボタンが押された場合

                intRow1 = 0;
                intRow2 = 0;
                switch (((ComControl.ComButton)sender).Name)
                {
                    case "btnUp":
                        // Up swaps the selected row with the one above. Example: selected row 3
                        // swaps rows 2 and 3, while row 1 (the first data row) is refused because
                        // its upper neighbour is the header.
                        intRow1 = intSelectRow - 1;
                        intRow2 = intSelectRow;
                        if (intRow2 <= ROW_Title + 1)
                        {
                            return;
                        }

                        break;
                    #endregion

                    #region 「▼」ボタンが押された場合

                    case "btnDown":
                        // Down swaps the selected row with the one below. With RowCount 5 (header
                        // plus rows 1 to 4), row 4 is refused because 4 >= RowCount - 1, and row 0
                        // is refused as the header.
                        intRow1 = intSelectRow;
                        intRow2 = intSelectRow + 1;
                        if (intRow1 < ROW_Title + 1 || intRow1 >= FpSpread1_Sheet1.RowCount - 1)
                        {
                            return;
                        }

                        break;
                }

                #endregion

                #region 項目入れ替え処理

                // Only grid cells change here; the list is updated later, when SetTC_SIDO_CSV
                // assigns each row index as Retsu.
                ChangeKomoku(intRow1, intRow2);

                #endregion

                #region カーソル位置変更処理

                switch (((ComControl.ComButton)sender).Name)
                {
                    case "btnUp":
                        // The active row follows the moved item, so repeated clicks keep moving
                        // the same item.
                        FpSpread1_Sheet1.ActiveRowIndex = intRow1;
                        break;
                    case "btnDown":
                        FpSpread1_Sheet1.ActiveRowIndex = intRow2;
                        break;
                }

                #endregion
            }
            finally
            {
                // Runs on every path, including the early returns, so the left grid always gets
                // focus back.
                FpSpread1.Focus();
            }
        }


        /// <summary>
        /// 「保留」ボタンをクリック
        /// </summary>
        /// <param name="sender"></param>
        /// <param name="e"></param>
        private void btnHoryu_Click(object sender, EventArgs e)
        {
            string strCsvId;
            int intRow;

            #region 単元の現在行チェック処理

            // Uses the left grid's active row, whereas btnBack_Click uses the right grid's
            // selected row; a row below 1 (header or none) stops the action.
            intRow = FpSpread1_Sheet1.ActiveRowIndex;
            if (intRow < ROW_Title + 1)
            {
                return;
            }

            #endregion

            #region DELETE・INSERT文の作成処理

            // Copies both grids into the list first, so that unsaved edits and reordering are kept
            // when ProcSearch rebuilds the grids afterwards.
            SetTC_SIDO_CSV();
            // The Tag must be non-null and parse as an int; it is an int when filled by ProcSearch
            // and a string after ChangeKomoku, and both parse the same way.
            strCsvId = ((FpSpread1_Sheet1.Cells[intRow, COL_SeisikiNm].Tag).ToString());

            {
                var csvItem = C_TCN.L_TC_SIDO_CSV.FindData(int.Parse(strCsvId));
                csvItem.TeacherId = G_TeacherId;
                csvItem.Nen = G_Nen;
                csvItem.CsvId = int.Parse(strCsvId);
                // The item takes the Retsu value that GetMaxRetsu(true) returns; together with
                // HoryuFlg = 1 below, this places it in the right grid on the next rebuild.
                csvItem.Retsu = C_TCN.L_TC_SIDO_CSV.GetMaxRetsu(true);
                csvItem.SeisikiNm = FpSpread1_Sheet1.Cells[intRow, COL_SeisikiNm].Text;
                csvItem.HenshuNm = FpSpread1_Sheet1.Cells[intRow, COL_HenshuNm].Text;
                csvItem.HoryuFlg = 1;
                // The checkbox state is written into each item that is saved, so every stored item
                // carries the same CsvKakidasi value.
                if (chkCsvKakidasi.Checked == true)
                {
                    csvItem.CsvKakidasi = 1;
                }
                else
                {
                    csvItem.CsvKakidasi = 0;
                }

                C_TCN.L_TC_SIDO_CSV.SetData(csvItem);
            }

            #endregion

            //画面再構築
            var arg2 = new string[2];
            // Marker "1" tells ProcSearch that an item moved left to right; the second entry is
            // the row it came from, used to reposition the cursor.
            arg2[0] = "1";
            arg2[1] = intRow.ToString();
            ProcSearch(画面表示理由.再表示, arg2);
        }


        /// <summary>
        /// 「戻す」ボタンをクリック
        /// </summary>
        /// <param name="sender"></param>
        /// <param name="e"></param>
        private void btnBack_Click(object sender, EventArgs e)
        {
            string strCsvId;
            int intRow;

            #region 単元の現在行チェック処理

            // A result of -1 (no selection) or 0 (header) is below 1 and stops the action.
            intRow = FpSpread2.GetSelectRow();
            if (intRow < ROW_Title + 1)
            {
                return;
            }

            #endregion

            #region DELETE・INSERT文の作成処理

            SetTC_SIDO_CSV();
            // The CsvId is read from the Tag of right-grid column 0, where ProcSearch stored it.
            strCsvId = ((FpSpread2_Sheet1.Cells[intRow, COL_HoryuFlg].Tag).ToString());

            {
                var csvItem = C_TCN.L_TC_SIDO_CSV.FindData(int.Parse(strCsvId));
                csvItem.TeacherId = G_TeacherId;
                csvItem.Nen = G_Nen;
                csvItem.CsvId = int.Parse(strCsvId);
                // Unlike btnHoryu_Click, SeisikiNm and HenshuNm are not assigned here, so the item
                // keeps whatever values FindData returned for it.
                csvItem.Retsu = C_TCN.L_TC_SIDO_CSV.GetMaxRetsu(false);
                csvItem.HoryuFlg = 0;
                if (chkCsvKakidasi.Checked == true)
                {
                    csvItem.CsvKakidasi = 1;
                }
                else
                {
                    csvItem.CsvKakidasi = 0;
                }

                C_TCN.L_TC_SIDO_CSV.SetData(csvItem);
            }

            #endregion

            //画面再構築
            var arg2 = new string[2];
            // Marker "2" tells ProcSearch that an item moved right to left.
            arg2[0] = "2";
            arg2[1] = intRow.ToString();
            ProcSearch(画面表示理由.再表示, arg2);
        }


        /// <summary>
        /// 「クリア」ボタンをクリック
        /// </summary>
        /// <param name="sender"></param>
        /// <param name="e"></param>
        private void btnClear_Click(object sender, EventArgs e)
        {
            // While the checkbox is checked the clear is skipped; otherwise every HenshuNm cell in
            // the left grid is emptied. Only the grid changes, and the list is updated when it is
            // next synced.
            if (chkCsvKakidasi.Checked == true)
            {
                return;
            }

            for (int r = ROW_Title + 1; r <= FpSpread1_Sheet1.RowCount - 1; r++)
                FpSpread1_Sheet1.Cells[r, COL_HenshuNm].Value = string.Empty;
        }


        /// <summary>
        /// 「初期値の読込」ボタンをクリック
        /// </summary>
        /// <param name="sender"></param>
        /// <param name="e"></param>
        private void btnDefaultRead_Click(object sender, EventArgs e)
        {
            // Syncs the grids into the list before ReadDefaultData is called on it, then
            // redisplays from the list.
            SetTC_SIDO_CSV();

            C_TCN.L_TC_SIDO_CSV.ReadDefaultData();

            ProcSearch(画面表示理由.再表示);
        }

        /// <summary>
        /// 「設定の書出読込」ボタンをクリック
        /// </summary>
        /// <param name="sender"></param>
        /// <param name="e"></param>
        private void btnFncRW_Click(object sender, EventArgs e)
        {
            //編集 -> DB
            if (ProcExecute() == false)
            {
                // The list is saved before the settings dialog opens, so the dialog, which
                // receives the same C_TCN, works on saved data.
                return;
            }

            using (var frmSetteiHozon = new F_SetteiHozon())
            {
                frmSetteiHozon.C_TCN = C_TCN;

                // Only an OK result from the dialog triggers a redisplay from the list; the using
                // block disposes the dialog either way.
                if (frmSetteiHozon.ShowDialog(this.GetWindow()) == DialogResult.OK)
                {
                    //表示処理
                    ProcSearch(画面表示理由.再表示);
                }
            }
        }

        /// <summary>
        /// フォームｸﾛｰｽﾞイベント(終了ボタン押下時処理)
        /// </summary>
        /// <remarks>テンプレートでのオーバーライド</remarks>
        protected override bool OnCancelButton()
        {
            // Yes allows closing and No keeps the form open; any other result falls through to
            // default, which is false, so the form also stays open.
            switch (ComShare.MS.clsMsg.ShowMessage(this, メッセージID.Q出６１２))
            {
                case DialogResult.Yes: // 「はい(Y)」
                    return true;            // 終了
                case DialogResult.No: // 「いいえ(N)」
                    return false;           // 終了無し
            }
            return default;
        }


        /// <summary>
        /// フォームｸﾛｰｽﾞイベント(閉じるボタン押下時処理)
        /// </summary>
        /// <remarks>テンプレートでのオーバーライド</remarks>
        protected override bool OnCloseButton()
        {
            //編集 -> DB
            return ProcExecute();
        }

        #endregion

        #region　セルエンターイベントプロシージャ
        /// <summary>
        /// Spread項目名一覧セルEnterイベント
        /// </summary>
        /// <remarks>カレントセルが移動する直前に走る</remarks>
        private void FpSpread2_SelectionChanging(object sender, FarPoint.Win.Spread.SelectionChangingEventArgs e)
        {
            // Cancels a selection change on the right grid when the event's CurrentRow is the
            // header row 0.
            if (e.CurrentRow == 0)
            {
                e.Cancel = true;
            }
        }

        #endregion

        #region　セル右クリックイベントプロシージャ
        /// <summary>
        /// SPREAD1セル右クリックイベント
        /// </summary>
        /// <remarks>セル右クリック時ショートカット用</remarks>
        private void FpSpread1_CellRightClickBefore(ComSpread.ContextMenuOpenEventArg e)
        {

            FarPoint.Win.Spread.CellType.TextCellType TextCellType;
            // The cast requires the clicked cell's type to be a TextCellType; any other cell type
            // makes this cast throw InvalidCastException.
            TextCellType = (FarPoint.Win.Spread.CellType.TextCellType)FpSpread1_Sheet1.Cells[e.RowIndex, e.ColumnIndex].CellType;
            {
                // For read-only cells, every context menu item is hidden except the one whose text
                // matches the case label below; editable cells keep the full menu.
                if (TextCellType.ReadOnly == true)
                {
                    foreach (ToolStripItem menuItem in e.ContextMenu.Items)
                    {
                        switch (menuItem.Text)
                        {
                            case "コピー":
                                break;
                            // なにもしない
                            default:
                                {
                                    menuItem.Visible = false;
                                    break;
                                }
                        }
                    }
                }
            }
        }

        #endregion

        #region　ユーザ定義プロシージャ
        /// <summary>
        /// モジュール初期化処理
        /// </summary>
        protected override void ModuleInitialize()
        {
            // With an empty list, default rows are inserted into the database before the first
            // display.
            if (C_TCN.L_TC_SIDO_CSV.LIST.Count == 0)
            {
                SetDefaultRead();
            }
        }

        /// <summary>
        /// 初期表示処理
        /// </summary>
        /// <param name="Reason">表示理由プロパティ</param>
        /// <param name="params">Params引数</param>
        /// <remarks>再表示時に起動</remarks>
        protected override void ProcSearch(画面表示理由 Reason, params object[] @params)
        {
            // Shrinks both grids to the header row so that rows from an earlier display do not
            // remain.
            ResetSpread();

            HeaderCellSetInfo();
            DetailCellSetInfo();

            #region　単元マスタ -> Spread1

            // Rows are filled in RetsuSort order, starting right below the header, one per item
            // whose HoryuFlg is 0. DetailCellSetInfo has already sized the grid to exactly that
            // count.
            int intDataRow = ROW_Title + 1;

            foreach (var data in C_TCN.L_TC_SIDO_CSV.RetsuSort())
            {
                if (data.HoryuFlg == 0)
                {
                    FpSpread1_Sheet1.Cells[intDataRow, COL_SeisikiNm].Value = data.SeisikiNm;
                    FpSpread1_Sheet1.Cells[intDataRow, COL_SeisikiNm].Tag = data.CsvId;
                    FpSpread1_Sheet1.Cells[intDataRow, COL_HenshuNm].Value = data.HenshuNm;
                    intDataRow += 1;
                }
            }

            // Draws lines over the row-number and SeisikiNm columns of every data row, using the
            // current RowCount.
            FpSpread1.CustomCellSetLineOnly(ROW_Title + 1, COL_Retsu, FpSpread1_Sheet1.RowCount - 1, COL_SeisikiNm, Color.Black, 1, false, false, true, false);

            #endregion

            #region　単元マスタ -> Spread2

            int intDataRow2 = ROW_Title + 1;

            foreach (var data in C_TCN.L_TC_SIDO_CSV.RetsuSort())
            {
                if (data.HoryuFlg == 1)
                {
                    FpSpread2_Sheet1.Cells[intDataRow2, COL_HoryuFlg].Value = data.SeisikiNm;
                    FpSpread2_Sheet1.Cells[intDataRow2, COL_HoryuFlg].Tag = data.CsvId;
                    intDataRow2 += 1;
                }
            }

            FpSpread2.CustomCellSetLineOnly(ROW_Title + 1, COL_HoryuFlg, FpSpread2_Sheet1.RowCount - 1, COL_HoryuFlg, Color.Black, 1, false, false, true, false);

            // Takes CsvKakidasi from the first item in RetsuSort order only, since SetTC_SIDO_CSV
            // writes the same value into all items; with an empty list the checkbox keeps its
            // current state.
            foreach (var data in C_TCN.L_TC_SIDO_CSV.RetsuSort())
            {
                chkCsvKakidasi.Checked = data.CsvKakidasi == 1;
                break;
            }

            #endregion

            #region 初期化処理

            ControlSpread();
            FpSpread1.CustomSaveBackColorAll();
            FpSpread2.CustomSaveBackColorAll();

            #endregion

            // Callers that pass arguments must pass two: a marker string and a row number. The row
            // number is converted before the marker is checked.
            if ((@params != null) && @params.Length > 0)
            {

                // Example for marker "1": the left grid had rows 1 to 5 and row 5 was moved, so
                // RowCount is now 5 and 5 > 4, which puts the active cell on the last row, 4.
                int intRow = Convert.ToInt32(@params[1]);

                switch (@params[0])
                {
                    case "1":

                        #region　左→右へ移した後の処理

                        FpSpread2.CustomSetLeftTopCell(true);
                        FpSpread1.CustomSetLeftTopCell(true);
                        // Selects the last right-grid row, where the item just moved from the left
                        // is expected to appear.
                        FpSpread2_Sheet1.AddSelection(FpSpread2_Sheet1.RowCount - 1, COL_HoryuFlg, 1, 1);
                        if (intRow <= (FpSpread1_Sheet1.RowCount - 1))
                        {
                            FpSpread1_Sheet1.SetActiveCell(intRow, COL_HenshuNm);
                        }
                        else
                        {
                            FpSpread1_Sheet1.SetActiveCell(FpSpread1_Sheet1.RowCount - 1, COL_HenshuNm);
                        }

                        FpSpread1.Focus();

                        #endregion
                        break;
                    case "2":
                        #region　右→左へ移した後の処理

                        FpSpread2.CustomSetLeftTopCell(true);
                        FpSpread1.CustomSetLeftTopCell(true);
                        // The same row index is reselected in the right grid if it still exists;
                        // otherwise the last row is selected.
                        if (intRow <= (FpSpread2_Sheet1.RowCount - 1))
                        {
                            FpSpread2_Sheet1.AddSelection(intRow, COL_HoryuFlg, 1, 1);
                        }
                        else
                        {
                            FpSpread2_Sheet1.AddSelection(FpSpread2_Sheet1.RowCount - 1, COL_HoryuFlg, 1, 1);
                        }

                        // After a move back, the left grid's active cell is placed on its last
                        // row.
                        FpSpread1_Sheet1.SetActiveCell(FpSpread1_Sheet1.RowCount - 1, COL_HenshuNm);
                        FpSpread1.Focus();

                        #endregion

                        break;
                }
            }
            else
            {
                #region　保存・戻るボタンを押下した後の処理

                // Plain redisplays (no arguments) only scroll both grids to the top-left and focus
                // the left grid.
                FpSpread2.CustomSetLeftTopCell(true);
                FpSpread1.CustomSetLeftTopCell(true);
                FpSpread1.Focus();

                #endregion
            }
        }


        /// <summary>
        /// 登録処理
        /// </summary>
        /// <returns></returns>
        private bool ProcExecute()
        {
            #region  取得したデータをｸﾗｽの変数に格納

            // Runs before the connection is opened, so an exception while reading the grids
            // happens before any database work.
            SetTC_SIDO_CSV();

            #endregion

            try
            {
                //DB更新
                G_DB.Connect();

                try
                {
                    // The update runs inside one transaction: any exception rolls it back and is
                    // rethrown, so this method either returns true or throws.
                    G_DB.BeginTransaction();
                    C_TCN.L_TC_SIDO_CSV.updateM_SIDO_CSV();
                    G_DB.Commit();

                    // DB更新が正常終了した場合は、Trueを返します。
                    return true;
                }
                catch (Exception)
                {
                    G_DB.RollBack();
                    throw;
                }
            }
            finally
            {
                // Runs on every path, including a failure in Connect itself.
                G_DB.DisConnect(true);
            }
        }


        /// <summary>
        /// Spread初期処理
        /// </summary>
        private void ResetSpread()
        {
            FpSpread1.FocusRenderer = new FarPoint.Win.Spread.DefaultFocusIndicatorRenderer(0);
            FpSpread1.InterfaceRenderer = null;
            FpSpread1.BorderCollapse = FarPoint.Win.Spread.BorderCollapse.Model;
            FpSpread1.ColumnSplitBoxPolicy = FarPoint.Win.Spread.SplitBoxPolicy.Never;
            FpSpread1.RowSplitBoxPolicy = FarPoint.Win.Spread.SplitBoxPolicy.Never;
            FpSpread1.EditModePermanent = true;
            // Only the header row remains; DetailCellSetInfo sets the final row count.
            FpSpread1_Sheet1.RowCount = ROW_Title + 1;

            FpSpread2.FocusRenderer = new FarPoint.Win.Spread.DefaultFocusIndicatorRenderer(0);
            FpSpread2.InterfaceRenderer = null;
            FpSpread2.BorderCollapse = FarPoint.Win.Spread.BorderCollapse.Model;
            FpSpread2.ColumnSplitBoxPolicy = FarPoint.Win.Spread.SplitBoxPolicy.Never;
            FpSpread2.RowSplitBoxPolicy = FarPoint.Win.Spread.SplitBoxPolicy.Never;
            // Row mode makes a selection in the right grid cover the whole row.
            FpSpread2_Sheet1.OperationMode = FarPoint.Win.Spread.OperationMode.RowMode;
            FpSpread2_Sheet1.RowCount = ROW_Title + 1;
        }


        /// <summary>
        /// Spread見出し行作成処理
        /// </summary>
        private void HeaderCellSetInfo()
        {
            #region　Spread①

            // The loop runs once, for i = ROW_Title, and styles every header column, including the
            // hidden ones.
            for (int i = ROW_Title; i <= ROW_Title; i++)
            {
                for (int j = 0; j <= FpSpread1_Sheet1.ColumnCount - 1; j++)
                {
                    FpSpread1.CustomCellSetText(i, j, FarPoint.Win.Spread.CellHorizontalAlignment.Center, FarPoint.Win.Spread.CellVerticalAlignment.Center, FarPoint.Win.TextOrientation.TextHorizontal, true, true, "ＭＳ ゴシック", 9.75f, FontStyle.Regular, ImeMode.Hiragana, true, false);
                    FpSpread1_Sheet1.Cells[i, j].BackColor = CLR_Header;
                }
            }

            #endregion

            #region　Spread②

            for (int i = ROW_Title; i <= ROW_Title; i++)
            {
                for (int j = 0; j <= FpSpread2_Sheet1.ColumnCount - 1; j++)
                {
                    FpSpread2.CustomCellSetText(i, j, FarPoint.Win.Spread.CellHorizontalAlignment.Center, FarPoint.Win.Spread.CellVerticalAlignment.Center, FarPoint.Win.TextOrientation.TextHorizontal, true, true, "ＭＳ ゴシック", 9.75f, FontStyle.Regular, ImeMode.Hiragana, true, false);
                    FpSpread2_Sheet1.Cells[i, j].BackColor = CLR_Header;
                }
            }

            #endregion
        }


        /// <summary>
        /// Spread明細行作成処理
        /// </summary>
        private void DetailCellSetInfo()
        {
            //Spread1
            #region　表示件数取得

            int intCsvCnt1 = 0;

            // Counts items with HoryuFlg 0 to size the left grid. Example: 7 items with 2 flagged
            // give RowCount 6 on the left and 3 on the right.
            foreach (var data in C_TCN.L_TC_SIDO_CSV.LIST)
            {
                if (data.HoryuFlg == 0)
                {
                    intCsvCnt1 += 1;
                }
            }

            FpSpread1_Sheet1.RowCount = ROW_Title + 1 + intCsvCnt1;
            
            #endregion

            #region　明細行作成

            for (int i = ROW_Title + 1; i <= FpSpread1_Sheet1.RowCount - 1; i++)
            {
                for (int j = 0; j <= FpSpread1_Sheet1.ColumnCount - 1; j++)
                {
                    switch (j)
                    {
                        // The column indices are readonly fields rather than constants, so they
                        // are matched with pattern guards instead of constant case labels.
                        case var @case when @case == COL_Retsu:
                            {
                                FpSpread1.CustomCellSetText(i, j, FarPoint.Win.Spread.CellHorizontalAlignment.Center, FarPoint.Win.Spread.CellVerticalAlignment.Center, FarPoint.Win.TextOrientation.TextHorizontal, false, false, "ＭＳ ゴシック", 9.75f, FontStyle.Regular, ImeMode.Disable, true, false);
                                FpSpread1_Sheet1.Cells[i, j].BackColor = CLR_Usucha;
                                break;
                            }

                        case var case1 when case1 == COL_SeisikiNm:
                            {
                                FpSpread1.CustomCellSetText(i, j, FarPoint.Win.Spread.CellHorizontalAlignment.Left, FarPoint.Win.Spread.CellVerticalAlignment.Center, FarPoint.Win.TextOrientation.TextHorizontal, false, false, "ＭＳ ゴシック", 9.75f, FontStyle.Regular, ImeMode.Hiragana, true, false);
                                FpSpread1_Sheet1.Cells[i, j].BackColor = CLR_Usucha;
                                break;
                            }

                        case var case2 when case2 == COL_HenshuNm:
                            {
                                // Only the HenshuNm column gets the editable arguments and the
                                // extra value 100; the cast below depends on this call having set
                                // a TextCellType.
                                FpSpread1.CustomCellSetText(i, j, FarPoint.Win.Spread.CellHorizontalAlignment.Left, FarPoint.Win.Spread.CellVerticalAlignment.Center, FarPoint.Win.TextOrientation.TextHorizontal, false, true, "ＭＳ ゴシック", 9.75f, FontStyle.Regular, ImeMode.Hiragana, false, true, 100);
                                ((FarPoint.Win.Spread.CellType.TextCellType)(FpSpread1_Sheet1.Cells[i, j].CellType)).FocusPosition = FarPoint.Win.Spread.CellType.EditorFocusCursorPosition.End;
                                break;
                            }
                    }

                    FpSpread1_Sheet1.Rows[i].Height = 20f;
                }

                // The row-number column shows the row index, so numbering runs 1, 2, 3 under the
                // header.
                FpSpread1_Sheet1.Cells[i, COL_Retsu].Value = i.ToString();
            }

            #endregion

            //Spread2
            #region　表示件数取得

            int intCsvCnt2 = 0;

            foreach (var data in C_TCN.L_TC_SIDO_CSV.LIST)
            {
                if (data.HoryuFlg == 1)
                {
                    intCsvCnt2 += 1;
                }
            }

            // Sized from the count of items whose HoryuFlg is 1, matching the rows ProcSearch
            // fills on the right.
            FpSpread2_Sheet1.RowCount = ROW_Title + 1 + intCsvCnt2;

            #endregion

            #region　明細行作成

            for (int i = ROW_Title + 1; i <= FpSpread2_Sheet1.RowCount - 1; i++)
            {
                for (int j = 0; j <= FpSpread2_Sheet1.ColumnCount - 1; j++)
                {
                    switch (j)
                    {
                        // Only column 0 is styled; the hidden right-grid columns get no per-cell
                        // setup.
                        case var case3 when case3 == COL_HoryuFlg:
                            {
                                FpSpread2.CustomCellSetText(i, j, FarPoint.Win.Spread.CellHorizontalAlignment.Left, FarPoint.Win.Spread.CellVerticalAlignment.Center, FarPoint.Win.TextOrientation.TextHorizontal, false, false, "ＭＳ ゴシック", 9.75f, FontStyle.Regular, ImeMode.Disable, true, false);
                                FpSpread2_Sheet1.Cells[i, j].BackColor = CLR_Usucha;
                                break;
                            }
                    }

                    FpSpread2_Sheet1.Rows[i].Height = 20f;
                }
            }

            #endregion
        }


        /// <summary>
        /// 項目入れ替え処理
        /// </summary>
        /// <param name="intRow1"></param>
        /// <param name="intRow2"></param>
        private void ChangeKomoku(int intRow1, int intRow2)
        {
            //■　データを入れ替え

            string strSeisikiNm1 = FpSpread1_Sheet1.Cells[intRow1, COL_SeisikiNm].Text;
            // The CsvId Tag moves together with the names, so each item's identity follows its
            // text to the new row; the row-number column is left as it is.
            string strCsvId1 = FpSpread1_Sheet1.Cells[intRow1, COL_SeisikiNm].Tag.ToString();
            string strHenshuNm1 = FpSpread1_Sheet1.Cells[intRow1, COL_HenshuNm].Text;
            string strSeisikiNm2 = FpSpread1_Sheet1.Cells[intRow2, COL_SeisikiNm].Text;
            string strCsvId2 = FpSpread1_Sheet1.Cells[intRow2, COL_SeisikiNm].Tag.ToString();
            string strHenshuNm2 = FpSpread1_Sheet1.Cells[intRow2, COL_HenshuNm].Text;
            FpSpread1_Sheet1.Cells[intRow1, COL_SeisikiNm].Value = strSeisikiNm2;
            FpSpread1_Sheet1.Cells[intRow1, COL_SeisikiNm].Tag = strCsvId2;
            FpSpread1_Sheet1.Cells[intRow1, COL_HenshuNm].Value = strHenshuNm2;
            FpSpread1_Sheet1.Cells[intRow2, COL_SeisikiNm].Value = strSeisikiNm1;
            FpSpread1_Sheet1.Cells[intRow2, COL_SeisikiNm].Tag = strCsvId1;
            FpSpread1_Sheet1.Cells[intRow2, COL_HenshuNm].Value = strHenshuNm1;
        }


        /// <summary>
        /// CSV保存データ初期条件登録処理
        /// </summary>
        /// <returns></returns>
        private void SetDefaultRead()
        {
            try
            {
                G_DB.Connect();

                try
                {
                    G_DB.BeginTransaction();

                    // The defaults are inserted for the current G_TeacherId and G_Nen inside a
                    // transaction that is rolled back and rethrown on failure; the connection is
                    // closed in every case.
                    C_TCN.L_TC_SIDO_CSV.InsertDefaultData(G_TeacherId, G_Nen);

                    G_DB.Commit();
                }
                catch (Exception)
                {
                    G_DB.RollBack();
                    throw;
                }
            }
            finally
            {
                G_DB.DisConnect(true);
            }
        }


        /// <summary>
        /// SheetView → ﾃﾞｰﾀｸﾗｽへ
        /// </summary>
        private void SetTC_SIDO_CSV()
        {
            string strCsvId;

            //■　SPREAD1
            for (int intRow = ROW_Title + 1; intRow <= FpSpread1_Sheet1.RowCount - 1; intRow++)
            {
                // Every left-grid data row must carry a CsvId Tag that parses as an int, and
                // FindData must return an item for it.
                strCsvId = ((FpSpread1_Sheet1.Cells[intRow, COL_SeisikiNm].Tag).ToString());

                {
                    var csvItem = C_TCN.L_TC_SIDO_CSV.FindData(int.Parse(strCsvId));
                    csvItem.TeacherId = G_TeacherId;
                    csvItem.Nen = G_Nen;
                    csvItem.CsvId = int.Parse(strCsvId);
                    // Retsu is the row position, so the grid's visual order becomes the stored
                    // order. Left and right grids each number from 1, so Retsu values repeat
                    // across HoryuFlg 0 and 1.
                    csvItem.Retsu = intRow;
                    csvItem.SeisikiNm = FpSpread1_Sheet1.Cells[intRow, COL_SeisikiNm].Text;
                    csvItem.HenshuNm = FpSpread1_Sheet1.Cells[intRow, COL_HenshuNm].Text;
                    csvItem.HoryuFlg = 0;
                    if (chkCsvKakidasi.Checked == true)
                    {
                        csvItem.CsvKakidasi = 1;
                    }
                    else
                    {
                        csvItem.CsvKakidasi = 0;
                    }

                    C_TCN.L_TC_SIDO_CSV.SetData(csvItem);
                }
            }

            //■　SPREAD2
            for (int intRow = ROW_Title + 1; intRow <= FpSpread2_Sheet1.RowCount - 1; intRow++)
            {
                // Right-grid rows update only ordering and flags; the names remain as found,
                // because this grid holds no editable name column.
                strCsvId = ((FpSpread2_Sheet1.Cells[intRow, COL_HoryuFlg].Tag).ToString());

                {
                    var csvItem = C_TCN.L_TC_SIDO_CSV.FindData(int.Parse(strCsvId));
                    csvItem.TeacherId = G_TeacherId;
                    csvItem.Nen = G_Nen;
                    csvItem.CsvId = int.Parse(strCsvId);
                    // Right-grid rows likewise take their row index as Retsu, with HoryuFlg 1
                    // marking them as items of the right grid.
                    csvItem.Retsu = intRow;
                    csvItem.HoryuFlg = 1;
                    if (chkCsvKakidasi.Checked == true)
                    {
                        csvItem.CsvKakidasi = 1;
                    }
                    else
                    {
                        csvItem.CsvKakidasi = 0;
                    }

                    C_TCN.L_TC_SIDO_CSV.SetData(csvItem);
                }
            }
        }
        #endregion
    }
}
