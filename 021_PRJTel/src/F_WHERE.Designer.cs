using System.Drawing;
using System.Windows.Forms;

namespace PRJ_Tel
{
    partial class F_WHERE
    {
        private System.ComponentModel.IContainer components = null;

        protected override void Dispose(bool disposing)
        {
            if (disposing && components != null)
                components.Dispose();
            base.Dispose(disposing);
        }

        private void InitializeComponent()
        {
            this.rdoTel1 = new ComControl.ComRadioButton();
            this.rdoTel2 = new ComControl.ComRadioButton();
            this.rdoTel3 = new ComControl.ComRadioButton();
            this.pnlWhere = new ComControl.ComHimaSubPanel();
            this.pnlWhere.SuspendLayout();
            this.SuspendLayout();
            // 
            // rdoTel1
            // 
            this.rdoTel1.Checked = true;
            this.rdoTel1.Font = new Font("ＭＳ ゴシック", 11.25F);
            this.rdoTel1.Location = new Point(20, 20);
            this.rdoTel1.Name = "rdoTel1";
            this.rdoTel1.Size = new Size(300, 26);
            this.rdoTel1.TabIndex = 1;
            this.rdoTel1.TabStop = true;
            this.rdoTel1.Text = "自宅の電話番号";
            // 
            // rdoTel2
            // 
            this.rdoTel2.Font = new Font("ＭＳ ゴシック", 11.25F);
            this.rdoTel2.Location = new Point(20, 50);
            this.rdoTel2.Name = "rdoTel2";
            this.rdoTel2.Size = new Size(300, 26);
            this.rdoTel2.TabIndex = 2;
            this.rdoTel2.Text = "緊急連絡先１";
            // 
            // rdoTel3
            // 
            this.rdoTel3.Font = new Font("ＭＳ ゴシック", 11.25F);
            this.rdoTel3.Location = new Point(20, 80);
            this.rdoTel3.Name = "rdoTel3";
            this.rdoTel3.Size = new Size(300, 26);
            this.rdoTel3.TabIndex = 3;
            this.rdoTel3.Text = "自宅の電話番号と緊急連絡先１";
            // 
            // pnlWhere
            // 
            this.pnlWhere.BackColor = Color.FromArgb(245, 240, 230);
            this.pnlWhere.Controls.Add(this.rdoTel3);
            this.pnlWhere.Controls.Add(this.rdoTel2);
            this.pnlWhere.Controls.Add(this.rdoTel1);
            this.pnlWhere.Location = new Point(4, 44);
            this.pnlWhere.Name = "pnlWhere";
            this.pnlWhere.Size = new Size(358, 120);
            this.pnlWhere.TabIndex = 0;
            // 
            // F_WHERE
            // 
            this.ClientSize = new Size(366, 233);
            this.Controls.Add(this.pnlWhere);
            this.Name = "F_WHERE";
            this.Load += new System.EventHandler(this.F_WHERE_Load);
            this.pnlWhere.ResumeLayout(false);
            this.ResumeLayout(false);
        }

        private ComControl.ComRadioButton rdoTel1;
        private ComControl.ComRadioButton rdoTel2;
        private ComControl.ComRadioButton rdoTel3;
        private ComControl.ComHimaSubPanel pnlWhere;
    }
}
