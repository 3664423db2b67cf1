/*
 * Stores a single cell or a rectangular range as zero-based start and end row and column indexes,
 * and renders it as an address such as B3 or B3:D7. Each index setter recomputes the RangeCell
 * flag from all four indexes, so the flag follows them unless it is assigned directly. ToString
 * turns each column index into one to three letters and each row into its one-based number. It
 * appends the end cell after a colon only when that cell differs from the start.
 */
using System;
using System.ComponentModel;

namespace JalvoRia.ExcelCreator.Design
{
    /// <summary>
    /// セルの位置を表す情報
    /// </summary>
    [Serializable]
    [TypeConverter(typeof(CellPositionConverter))]
    public class CellPosition
    {
        /// <summary>
        /// 開始行番号
        /// </summary>
        [PropertyDisplayName("開始行番号")]
        public int StartRowIndex
        {
            get
            {
                return startRowIndex;
            }
            set
            {
                startRowIndex = value;
                // Recomputed after every index change. While a caller sets the four indexes one by
                // one, the flag reflects a half-updated range until the last setter runs.
                rangeCell = IsRangeCell;
            }
        }

        /// <summary>
        /// 開始列番号
        /// </summary>
        [PropertyDisplayName("開始列番号")]
        public int StartColumnIndex
        {
            get
            {
                return startColumnIndex;
            }
            set
            {
                startColumnIndex = value;
                rangeCell = IsRangeCell;
            }
        }

        /// <summary>
        /// 終了行番号
        /// </summary>
        [PropertyDisplayName("終了行番号")]
        public int EndRowIndex
        {
            get
            {
                return endRowIndex;
            }
            set
            {
                endRowIndex = value;
                rangeCell = IsRangeCell;
            }
        }

        /// <summary>
        /// 終了列番号
        /// </summary>
        [PropertyDisplayName("終了列番号")]
        public int EndColumnIndex
        {
            get
            {
                return endColumnIndex;
            }
            set
            {
                endColumnIndex = value;
                rangeCell = IsRangeCell;
            }
        }

        /// <summary>
        /// 範囲セルの判定
        /// </summary>
        [Browsable(false)]
        public bool RangeCell
        {
            get
            {
                return rangeCell;
            }
            // Setting the flag by hand moves no index, and the next index setter overwrites it.
            set
            {
                rangeCell = value;
            }
        }

        /// <summary>
        /// アドレスを返します。
        /// </summary>
        /// <returns>アドレス</returns>
        public override string ToString()
        {
            int CHAR_A = 'A';
            int n;
            int d;
            int c;
            int b;

            string result;
            // Offsetting by 26³−702 makes the base-26 digits d, c, b of n line up with letters for
            // every address length. Index 0 gives n 16874 with digits 24,25,0; only b is printed,
            // giving A. Index 26 gives n 16900 with digits 25,0,0, printed as AA. Index 702 gives
            // n 17576, which wraps to 0,0,0 and is printed as AAA.
            n = 26 * 26 * 26 - 702 - 1 + startColumnIndex + 1;
            d = n % (26 * 26 * 26) / (26 * 26);
            c = n % (26 * 26) / 26;
            b = n % 26;

            result = "";
            // 702 is the count of one- and two-letter columns (26 + 26²), so a third letter
            // appears only from column index 702 on; in the same way, 26 gates the second letter.
            if (startColumnIndex + 1 > 702)
            {
                result = new string((char)(CHAR_A + d), 1);
            }
            if (startColumnIndex + 1 > 26)
            {
                result = result + new string((char)(CHAR_A + c), 1);
            }
            result = result + new string((char)(CHAR_A + b), 1);
            // Rows are stored zero-based, so row index 2 prints as 3.
            result = result + (startRowIndex + 1).ToString();

            string addr = result;
            // Compares the indexes directly instead of reading RangeCell, so a flag set by hand
            // does not change the text.
            if (startColumnIndex != endColumnIndex || startRowIndex != endRowIndex)  // 範囲セルの時
            {
                // The same column conversion is repeated for the end cell. For example, start row
                // 2 column 1 and end row 6 column 3 give B3:D7.
                n = 26 * 26 * 26 - 702 - 1 + endColumnIndex + 1;
                d = n % (26 * 26 * 26) / (26 * 26);
                c = n % (26 * 26) / 26;
                b = n % 26;

                result = "";
                if (endColumnIndex + 1 > 702)
                {
                    result = new string((char)(CHAR_A + d), 1);
                }
                if (endColumnIndex + 1 > 26)
                {
                    result = result + new string((char)(CHAR_A + c), 1);
                }
                result = result + new string((char)(CHAR_A + b), 1);
                result = result + (endRowIndex + 1).ToString();

                addr = addr + ":" + result;
            }

            return addr;
        }
        #region プライベート メソッド
        /// <summary>
        /// 範囲セル位置か？
        /// </summary>
        private bool IsRangeCell
        {
            get
            {
                if (startColumnIndex != endColumnIndex)
                {
                    return true;
                }
                if (startRowIndex != endRowIndex)
                {
                    return true;
                }
                return false;
            }
        }
        #endregion
        #region プライベート変数
        int startRowIndex;
        int startColumnIndex;
        int endRowIndex;
        int endColumnIndex;
        bool rangeCell;
        #endregion
    }
}
