/*
 * Shows a one-button notice whose message depends on P_小設問. The constructor sets the title, the OK
 * button, the size and a message label. OnLoad centres the button and picks the text. Because of
 * that, the caller must set P_小設問 before the form is shown. The form reads no data itself.
 */
using System;
using System.Drawing;
using System.Windows.Forms;

namespace PRJ_Tokuten
{
    /// <summary>
    /// バージョンアップのお知らせ。CLIP取込みで単元の小設問データ(テスト情報)が無い時に出す。
    /// P_小設問 が False なら「小設問データの更新(バージョンアップ)が必要」を知らせる。何も調べない。
    /// </summary>
    public partial class F_VersionUp : ComControl.ComHimaSubFormA
    {
        /// <summary>小設問データがある(True)／無い(False)</summary>
        public bool P_小設問 { get; set; } = true;

        private readonly Label lblMessage;

        public F_VersionUp()
        {
            this.TitleString = "バージョンアップのお知らせ";
            this.ボタン = ボタン種類.OK;
            this.ClientSize = new Size(445, 200);
            lblMessage = new Label { Name = "lblMessage", Location = new Point(24, 56), Size = new Size(400, 70), Font = new Font("ＭＳ ゴシック", 11.25F) };
            this.Controls.Add(lblMessage);
        }

        protected override void OnLoad(EventArgs e)
        {
            base.OnLoad(e);
            // Centres the OK button horizontally; with the client width of 445 and a button 75
            // wide, Left becomes (445 - 75) / 2 = 185.
            btnOK.Left = (this.ClientSize.Width - btnOK.Width) / 2;
            // The default of true gives the up-to-date message, so only an explicit false shows
            // the two-line notice.
            lblMessage.Text = P_小設問
                ? "小設問データは最新です。"
                : "この単元の小設問データ（テスト情報）がありません。" + Environment.NewLine + "更新がありません。バージョンアップをお待ちください。";
        }
    }
}
