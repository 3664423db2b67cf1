namespace PRJ_Sido
{
    public partial class F_Sido_Exp
    {
        private System.ComponentModel.IContainer components = null;
        private ComControl.ComHimaSubPanel pnlMode;
        private System.Windows.Forms.RadioButton rdbCsv;
        private System.Windows.Forms.RadioButton rdbMdb;
        /// <summary>道徳の所見もデータに含める</summary>
        internal System.Windows.Forms.CheckBox chkDotoku;

        protected override void Dispose(bool disposing)
        {
            if (disposing && components != null)
            {
                components.Dispose();
            }
            base.Dispose(disposing);
        }

        private void InitializeComponent()
        {
            this.pnlMode = new ComControl.ComHimaSubPanel();
            this.rdbCsv = new System.Windows.Forms.RadioButton();
            this.rdbMdb = new System.Windows.Forms.RadioButton();
            this.chkDotoku = new System.Windows.Forms.CheckBox();
            this.pnlMode.SuspendLayout();
            this.SuspendLayout();
            // pnlMode
            this.pnlMode.Controls.Add(this.rdbCsv);
            this.pnlMode.Controls.Add(this.rdbMdb);
            this.pnlMode.Controls.Add(this.chkDotoku);
            this.pnlMode.Font = new System.Drawing.Font("メイリオ", 11F, System.Drawing.FontStyle.Bold);
            this.pnlMode.Location = new System.Drawing.Point(4, 39);
            this.pnlMode.Name = "pnlMode";
            this.pnlMode.Size = new System.Drawing.Size(410, 165);
            this.pnlMode.Title = "指導要録のデータを作成します。";
            this.pnlMode.TitleColor = ComControl.ComHimaSubPanel.タイトルカラー.水色;
            // rdbCsv
            this.rdbCsv.AutoSize = true;
            this.rdbCsv.Checked = true;
            this.rdbCsv.Location = new System.Drawing.Point(40, 65);
            this.rdbCsv.Name = "rdbCsv";
            this.rdbCsv.Text = "CSV形式";
            // rdbMdb
            this.rdbMdb.AutoSize = true;
            this.rdbMdb.Location = new System.Drawing.Point(200, 65);
            this.rdbMdb.Name = "rdbMdb";
            this.rdbMdb.Text = "MDB形式";
            // chkDotoku
            this.chkDotoku.AutoSize = true;
            this.chkDotoku.Location = new System.Drawing.Point(40, 115);
            this.chkDotoku.Name = "chkDotoku";
            this.chkDotoku.Text = "道徳を出力する";
            // F_Sido_Exp
            this.ClientSize = new System.Drawing.Size(419, 278);
            this.ControlBox = false;
            this.Controls.Add(this.pnlMode);
            this.Name = "F_Sido_Exp";
            this.Text = "指導要録データ作成";
            this.TitleBackColor = ComControl.ComHimaSubForm.タイトルカラー.水色;
            this.TitleString = "指導要録データ作成";
            this.ボタン = ComControl.ComHimaSubFormA.ボタン種類.OKと取消;
            this.Controls.SetChildIndex(this.pnlMode, 0);
            this.pnlMode.ResumeLayout(false);
            this.pnlMode.PerformLayout();
            this.ResumeLayout(false);
        }
    }
}
