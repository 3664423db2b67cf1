/*
 * Sets up the pupil-range form for printing or Excel output of the trend sheet: the title follows
 * PrintMode, and the from/to number fields start at the lowest and highest MeiboNo in L_ZN_JIDO.
 */
using System.Collections.Generic;
using System.Linq;
using ComZenkou;

namespace PRJ_SeisekiSuiiSheet
{
    /// <summary>
    /// 個人成績推移シートの印刷・Excel出力の条件（選択中の児童のみ／出席番号の範囲）
    /// </summary>
    public partial class F_WhereSuiiSheet : ComControl.ComHimaSubFormP
    {
        public F_WhereSuiiSheet()
        {
            InitializeComponent();
        }

        /// <summary>印刷・出力の対象にできる児童（画面の学年・組の児童）</summary>
        public List<ZN_JIDO> L_ZN_JIDO { get; set; } = new List<ZN_JIDO>();

        /// <summary>
        /// 題名を印刷／Excel出力に合わせ、出席番号の範囲を児童の最初から最後までにする
        /// </summary>
        protected override void ModuleInitialize()
        {
            this.TitleString = PrintMode ? "個人成績推移シート　印刷" : "個人成績推移シート　Excel出力";
            // With an empty list, the range fields keep whatever values they already had.
            if (L_ZN_JIDO.Count > 0)
            {
                txtSyusekiF.Value = L_ZN_JIDO.Min(x => x.MeiboNo);
                txtSyusekiT.Value = L_ZN_JIDO.Max(x => x.MeiboNo);
            }
        }
    }
}
