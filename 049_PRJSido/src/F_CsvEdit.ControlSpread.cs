/*
 * Locks or unlocks the edit-name column cells and sets their colour, based on the checkbox state.
 */
namespace PRJ_Sido
{
    public partial class F_CsvEdit
    {
        /// <summary>
        /// 「項目名を書き出さない」の状態に合わせて編集名の列を切り替える
        /// （書き出さないときは編集できない灰色、書き出すときは入力可）
        /// </summary>
        private void ControlSpread()
        {
            bool blnLock = chkCsvKakidasi.Checked;
            // The loop starts after the title row, so that row keeps its own lock and colour.
            for (int i = ROW_Title + 1; i <= FpSpread1_Sheet1.RowCount - 1; i++)
            {
                FpSpread1_Sheet1.Cells[i, COL_HenshuNm].Locked = blnLock;
                FpSpread1_Sheet1.Cells[i, COL_HenshuNm].BackColor = blnLock ? CLR_Disabled : CLR_Enabled;
            }
        }
    }
}
