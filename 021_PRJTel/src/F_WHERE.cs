/*
 * A dialog that picks which phone numbers go into the phone list output. The caller sets
 * SelectRptKbn and PrintMode before showing it. Load turns PrintMode into the icon and title and
 * checks the radio button for the stored choice. OnOkButton writes the checked button back into
 * SelectRptKbn, where the caller reads it afterwards.
 */
using System;
using System.Windows.Forms;

namespace PRJ_Tel
{
    /// <summary>
    /// 電話連絡網の印刷・Excel出力の設定(どの電話番号を出すか)
    /// </summary>
    public partial class F_WHERE : ComControl.ComHimaSubFormA
    {
        /// <summary>
        /// 出す電話番号(F_TEL の subPrintTel / MakeExcelFile がこの値で分ける)
        /// </summary>
        public enum SelectRpt
        {
            /// <summary>自宅の電話番号</summary>
            Tel = 1,
            /// <summary>緊急連絡先1</summary>
            Kinkyu = 2,
            /// <summary>両方</summary>
            Ryoho = 3
        }

        public F_WHERE()
        {
            InitializeComponent();
        }

        /// <summary>
        /// 選んだ番号(開く前に前回の選択を入れる。OK の後は新しい選択)
        /// </summary>
        public SelectRpt SelectRptKbn { get; set; } = SelectRpt.Tel;

        /// <summary>
        /// True:印刷 / False:Excel出力(アイコンと題だけが変わる)
        /// </summary>
        public bool PrintMode { get; set; } = true;

        private void F_WHERE_Load(object sender, EventArgs e)
        {
            if (PrintMode)
            {
                IconImage = "アイコン_印刷";
                TitleString = "印刷の設定";
            }
            else
            {
                IconImage = "アイコン_Excel出力";
                TitleString = "出力の設定";
            }
            // 前回の選択(範囲外は自宅)
            switch (SelectRptKbn)
            {
                case SelectRpt.Kinkyu:
                    rdoTel2.Checked = true;
                    break;
                case SelectRpt.Ryoho:
                    rdoTel3.Checked = true;
                    break;
                default:
                    rdoTel1.Checked = true;
                    break;
            }
        }

        protected override bool OnOkButton()
        {
            // The checks run rdoTel2, then rdoTel3, then fall back to Tel, so if no button is
            // checked the result is still Tel.
            if (rdoTel2.Checked)
                SelectRptKbn = SelectRpt.Kinkyu;
            else if (rdoTel3.Checked)
                SelectRptKbn = SelectRpt.Ryoho;
            else
                SelectRptKbn = SelectRpt.Tel;
            return true;
        }
    }
}
