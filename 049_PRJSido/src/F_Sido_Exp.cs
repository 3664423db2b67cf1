/*
 * Dialog where the user picks CSV or MDB output; OutPutMode is worked out from rdbMdb each time it
 * is read, so anything but a checked MDB button yields CSV.
 */
using System;
using System.Windows.Forms;

namespace PRJ_Sido
{
    /// <summary>
    /// 指導要録データ作成：出力形式（CSV／MDB）と道徳を含めるかを選ぶ画面（F_Sido.btnDataCreate_Click が開く）
    /// </summary>
    public partial class F_Sido_Exp : ComControl.ComHimaSubFormA
    {
        /// <summary>出力するファイルの形式</summary>
        public enum 出力モード : int
        {
            CSV = 0,
            MDB = 1
        }

        public F_Sido_Exp()
        {
            InitializeComponent();
        }

        /// <summary>選んだ出力形式（OK の後に読む）</summary>
        public 出力モード OutPutMode
        {
            get { return rdbMdb.Checked ? 出力モード.MDB : 出力モード.CSV; }
        }
    }
}
