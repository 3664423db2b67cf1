namespace PRJ_TokutenS
{
    partial class F_TokutenS
    {
        /// <summary>
        /// 必要なデザイナー変数です。
        /// </summary>
        private System.ComponentModel.IContainer components = null;

        /// <summary>
        /// 使用中のリソースをすべてクリーンアップします。
        /// </summary>
        protected override void Dispose(bool disposing)
        {
            if (disposing && (components != null))
            {
                components.Dispose();
            }
            base.Dispose(disposing);
        }

        #region Windows フォーム デザイナーで生成されたコード

        private void InitializeComponent()
        {
            this.components = new System.ComponentModel.Container();
            this.FpSpread1 = new ComSpread.ComSpread();
            this.FpSpread1_Sheet1 = new FarPoint.Win.Spread.SheetView();
            this.FpSpread2 = new ComSpread.ComSpread();
            this.FpSpread2_Sheet1 = new FarPoint.Win.Spread.SheetView();
            this.pnlDisp = new ComControl.ComHimaSubPanel();
            this.rdbTangen = new ComControl.ComRadioButton();
            this.rdbKanten = new ComControl.ComRadioButton();
            this.pnlCursor = new ComControl.ComHimaSubPanel();
            this.rdbCursor1 = new ComControl.ComRadioButton();
            this.rdbCursor2 = new ComControl.ComRadioButton();
            this.chkCursor = new ComControl.ComCheckBox();
            this.pnlGengo = new ComControl.ComHimaSubPanel();
            this.chkGengo = new ComControl.ComCheckBox();
            this.pnlRight.SuspendLayout();
            this.pnlFill.SuspendLayout();
            this.SuspendLayout();
            //
            // pnlRight
            //
            this.pnlRight.ArrangeValue = 10;
            this.pnlRight.Controls.Add(this.pnlDisp);
            this.pnlRight.Controls.Add(this.pnlCursor);
            this.pnlRight.Controls.Add(this.pnlGengo);
            //
            // pnlFill
            //
            this.pnlFill.Controls.Add(this.FpSpread1);
            this.pnlFill.Controls.Add(this.FpSpread2);
            //
            // FpSpread1 (単元別), FpSpread2 (観点別)
            //
            InitSpread(this.FpSpread1, this.FpSpread1_Sheet1, "FpSpread1");
            InitSpread(this.FpSpread2, this.FpSpread2_Sheet1, "FpSpread2");
            this.FpSpread2.Visible = false;
            //
            // pnlDisp
            //
            this.pnlDisp.Title = "表示";
            this.pnlDisp.Name = "pnlDisp";
            this.pnlDisp.Location = new System.Drawing.Point(5, 0);
            this.pnlDisp.Size = new System.Drawing.Size(160, 80);
            this.pnlDisp.Controls.Add(this.rdbTangen);
            this.pnlDisp.Controls.Add(this.rdbKanten);
            this.rdbTangen.Checked = true;
            this.rdbTangen.Location = new System.Drawing.Point(12, 28);
            this.rdbTangen.Name = "rdbTangen";
            this.rdbTangen.Size = new System.Drawing.Size(140, 22);
            this.rdbTangen.Text = "単元別";
            this.rdbTangen.CheckedChanged += this.rdbTangen_CheckedChanged;
            this.rdbKanten.Location = new System.Drawing.Point(12, 52);
            this.rdbKanten.Name = "rdbKanten";
            this.rdbKanten.Size = new System.Drawing.Size(140, 22);
            this.rdbKanten.Text = "観点別";
            //
            // pnlCursor
            //
            this.pnlCursor.Title = "カーソルの向き";
            this.pnlCursor.Name = "pnlCursor";
            this.pnlCursor.Location = new System.Drawing.Point(5, 90);
            this.pnlCursor.Size = new System.Drawing.Size(160, 104);
            this.pnlCursor.Controls.Add(this.rdbCursor1);
            this.pnlCursor.Controls.Add(this.rdbCursor2);
            this.pnlCursor.Controls.Add(this.chkCursor);
            this.rdbCursor1.Checked = true;
            this.rdbCursor1.Location = new System.Drawing.Point(12, 28);
            this.rdbCursor1.Name = "rdbCursor1";
            this.rdbCursor1.Size = new System.Drawing.Size(140, 22);
            this.rdbCursor1.Text = "右 →";
            this.rdbCursor1.CheckedChanged += this.rdbCursor_CheckedChanged;
            this.rdbCursor2.Location = new System.Drawing.Point(12, 52);
            this.rdbCursor2.Name = "rdbCursor2";
            this.rdbCursor2.Size = new System.Drawing.Size(140, 22);
            this.rdbCursor2.Text = "下 ↓";
            this.rdbCursor2.CheckedChanged += this.rdbCursor_CheckedChanged;
            this.chkCursor.Location = new System.Drawing.Point(28, 76);
            this.chkCursor.Name = "chkCursor";
            this.chkCursor.Size = new System.Drawing.Size(125, 22);
            this.chkCursor.Text = "単元で折り返す";
            this.chkCursor.CheckedChanged += this.rdbCursor_CheckedChanged;
            //
            // pnlGengo (国語のみ)
            //
            this.pnlGengo.Title = "国語";
            this.pnlGengo.Name = "pnlGengo";
            this.pnlGengo.Location = new System.Drawing.Point(5, 204);
            this.pnlGengo.Size = new System.Drawing.Size(160, 56);
            this.pnlGengo.Controls.Add(this.chkGengo);
            this.chkGengo.Location = new System.Drawing.Point(12, 28);
            this.chkGengo.Name = "chkGengo";
            this.chkGengo.Size = new System.Drawing.Size(145, 22);
            this.chkGengo.Text = "漢字・言葉を知技へ";
            //
            // F_TokutenS
            //
            this.ClientSize = new System.Drawing.Size(1140, 690);
            this.EXCELボタン = false;
            this.MaximizeBox = false;
            this.Name = "F_TokutenS";
            this.Title = "得点入力";
            this.印刷ボタン = ComControl.ComHimaFormB.印刷種類.なし;
            this.学期コンボ種類 = ComControl.ComHimaFormB.学期種類.通常;
            this.戻るボタン = ComControl.ComHimaFormB.クローズ種類.メニュー;
            this.pnlFill.ResumeLayout(false);
            this.pnlRight.ResumeLayout(false);
            this.ResumeLayout(false);
        }

        /// <summary>
        /// 得点スプレッド(行・列は ProcSearch が表示に合わせて作る)
        /// </summary>
        private void InitSpread(ComSpread.ComSpread spd, FarPoint.Win.Spread.SheetView sheet, string name)
        {
            spd.Name = name;
            spd.Location = new System.Drawing.Point(4, 4);
            spd.Size = new System.Drawing.Size(910, 548);
            spd.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
            spd.Font = new System.Drawing.Font("ＭＳ ゴシック", 9F);
            spd.HorizontalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.AsNeeded;
            spd.VerticalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.AsNeeded;
            spd.EditModeReplace = true;
            spd.Sheets.Add(sheet);
            sheet.Reset();
            sheet.SheetName = "Sheet1";
            sheet.ColumnHeader.Visible = false;
            sheet.RowHeader.Visible = false;
            spd.LeaveCell += this.FpSpread_LeaveCell;
            spd.CustomMantenSet += this.FpSpread_CustomCellSet;
            spd.CustomKessekiSet += this.FpSpread_CustomCellSet;
            spd.PasteItemExec += this.FpSpread_PasteItemExec;
        }

        #endregion

        private ComSpread.ComSpread FpSpread1;
        private FarPoint.Win.Spread.SheetView FpSpread1_Sheet1;
        private ComSpread.ComSpread FpSpread2;
        private FarPoint.Win.Spread.SheetView FpSpread2_Sheet1;
        private ComControl.ComHimaSubPanel pnlDisp;
        private ComControl.ComRadioButton rdbTangen;
        private ComControl.ComRadioButton rdbKanten;
        private ComControl.ComHimaSubPanel pnlCursor;
        private ComControl.ComRadioButton rdbCursor1;
        private ComControl.ComRadioButton rdbCursor2;
        private ComControl.ComCheckBox chkCursor;
        private ComControl.ComHimaSubPanel pnlGengo;
        private ComControl.ComCheckBox chkGengo;
    }
}
