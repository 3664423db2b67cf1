namespace PRJ_Tokuten
{
    partial class F_Tokuten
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
            this.XlsCreator1 = new ComControl.ComExcel(this.components);
            this.FpSpread1 = new ComSpread.ComSpread();
            this.FpSpread1_Sheet1 = new FarPoint.Win.Spread.SheetView();
            this.FpSpread2 = new ComSpread.ComSpread();
            this.FpSpread2_Sheet1 = new FarPoint.Win.Spread.SheetView();
            this.lblTangen = new System.Windows.Forms.Label();
            this.cmbTangenCd = new ComControl.ComClassicComboBox();
            this.chkInput1 = new ComControl.ComCheckBox();
            this.chkInput2 = new ComControl.ComCheckBox();
            this.chkInput3 = new ComControl.ComCheckBox();
            this.chkInput4 = new ComControl.ComCheckBox();
            this.chkInput5 = new ComControl.ComCheckBox();
            this.chkInputT = new ComControl.ComCheckBox();
            this.pnlCursor = new ComControl.ComHimaSubPanel();
            this.rdbCursor1 = new ComControl.ComRadioButton();
            this.rdbCursor2 = new ComControl.ComRadioButton();
            this.pnlGengo = new ComControl.ComHimaSubPanel();
            this.chkGengo = new ComControl.ComCheckBox();
            this.pnlTaido = new ComControl.ComHimaSubPanel();
            this.chkTaido = new ComControl.ComCheckBox();
            this.btnSyosetsu = new ComControl.ComHimaButton();
            this.btnReadClicp = new ComControl.ComHimaButton();
            this.btnDeziPoke = new ComControl.ComHimaButton();
            this.pnlRight.SuspendLayout();
            this.pnlFill.SuspendLayout();
            this.pnlCursor.SuspendLayout();
            this.pnlGengo.SuspendLayout();
            this.pnlTaido.SuspendLayout();
            this.SuspendLayout();
            //
            // pnlRight
            //
            this.pnlRight.ArrangeValue = 10;
            this.pnlRight.Controls.Add(this.pnlCursor);
            this.pnlRight.Controls.Add(this.pnlGengo);
            this.pnlRight.Controls.Add(this.pnlTaido);
            this.pnlRight.Controls.Add(this.btnSyosetsu);
            this.pnlRight.Controls.Add(this.btnReadClicp);
            this.pnlRight.Controls.Add(this.btnDeziPoke);
            //
            // pnlFill
            //
            this.pnlFill.Controls.Add(this.lblTangen);
            this.pnlFill.Controls.Add(this.cmbTangenCd);
            this.pnlFill.Controls.Add(this.chkInput1);
            this.pnlFill.Controls.Add(this.chkInput2);
            this.pnlFill.Controls.Add(this.chkInput3);
            this.pnlFill.Controls.Add(this.chkInput4);
            this.pnlFill.Controls.Add(this.chkInput5);
            this.pnlFill.Controls.Add(this.chkInputT);
            this.pnlFill.Controls.Add(this.FpSpread1);
            this.pnlFill.Controls.Add(this.FpSpread2);
            //
            // lblTangen
            //
            this.lblTangen.AutoSize = true;
            this.lblTangen.Font = new System.Drawing.Font("ＭＳ ゴシック", 11.25F);
            this.lblTangen.Location = new System.Drawing.Point(10, 8);
            this.lblTangen.Name = "lblTangen";
            this.lblTangen.Text = "単元";
            //
            // cmbTangenCd
            //
            this.cmbTangenCd.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList;
            this.cmbTangenCd.Font = new System.Drawing.Font("ＭＳ ゴシック", 11.25F);
            this.cmbTangenCd.Location = new System.Drawing.Point(60, 4);
            this.cmbTangenCd.Name = "cmbTangenCd";
            this.cmbTangenCd.Size = new System.Drawing.Size(380, 23);
            this.cmbTangenCd.TabIndex = 0;
            this.cmbTangenCd.SelectedIndexChanged += this.cmbTangenCd_SelectedIndexChanged;
            //
            // chkInput1-5, chkInputT (全員満点の対象列。位置は SetKantenCol が列幅に合わせる)
            //
            InitInputCheck(this.chkInput1, "chkInput1", 195);
            InitInputCheck(this.chkInput2, "chkInput2", 239);
            InitInputCheck(this.chkInput3, "chkInput3", 283);
            InitInputCheck(this.chkInput4, "chkInput4", 327);
            InitInputCheck(this.chkInput5, "chkInput5", 371);
            InitInputCheck(this.chkInputT, "chkInputT", 459);
            //
            // FpSpread1 (名簿 1～25)
            //
            InitSpread(this.FpSpread1, this.FpSpread1_Sheet1, "FpSpread1", 10, ROW_Title2 + 1 + 25);
            this.FpSpread1.TabIndex = 1;
            //
            // FpSpread2 (名簿 26～、最終行はクラス平均)
            //
            InitSpread(this.FpSpread2, this.FpSpread2_Sheet1, "FpSpread2", 460, ROW_Title2 + 1 + 20 + 1);
            this.FpSpread2.TabIndex = 2;
            //
            // pnlCursor
            //
            this.pnlCursor.Title = "カーソルの向き";
            this.pnlCursor.Controls.Add(this.rdbCursor1);
            this.pnlCursor.Controls.Add(this.rdbCursor2);
            this.pnlCursor.Name = "pnlCursor";
            this.pnlCursor.Location = new System.Drawing.Point(5, 0);
            this.pnlCursor.Size = new System.Drawing.Size(160, 80);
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
            //
            // pnlGengo (国語のみ)
            //
            this.pnlGengo.Title = "国語";
            this.pnlGengo.Controls.Add(this.chkGengo);
            this.pnlGengo.Name = "pnlGengo";
            this.pnlGengo.Location = new System.Drawing.Point(5, 90);
            this.pnlGengo.Size = new System.Drawing.Size(160, 56);
            this.chkGengo.Location = new System.Drawing.Point(12, 28);
            this.chkGengo.Name = "chkGengo";
            this.chkGengo.Size = new System.Drawing.Size(145, 22);
            this.chkGengo.Text = "言語事項を表示";
            this.chkGengo.CheckedChanged += this.chkGengo_CheckedChanged;
            //
            // pnlTaido
            //
            this.pnlTaido.Title = "態度";
            this.pnlTaido.Controls.Add(this.chkTaido);
            this.pnlTaido.Name = "pnlTaido";
            this.pnlTaido.Location = new System.Drawing.Point(5, 156);
            this.pnlTaido.Size = new System.Drawing.Size(160, 56);
            this.chkTaido.Location = new System.Drawing.Point(12, 28);
            this.chkTaido.Name = "chkTaido";
            this.chkTaido.Size = new System.Drawing.Size(145, 22);
            this.chkTaido.Text = "態度を入力する";
            this.chkTaido.CheckedChanged += this.chkTaido_CheckedChanged;
            //
            // btnSyosetsu, btnReadClicp, btnDeziPoke
            //
            this.btnSyosetsu.Caption = "小設問";
            this.btnSyosetsu.Name = "btnSyosetsu";
            this.btnSyosetsu.Location = new System.Drawing.Point(5, 222);
            this.btnSyosetsu.Size = new System.Drawing.Size(160, 36);
            this.btnSyosetsu.Click += this.btnSyosetsu_Click;
            this.btnReadClicp.Caption = "CLIP取込み";
            this.btnReadClicp.Name = "btnReadClicp";
            this.btnReadClicp.Location = new System.Drawing.Point(5, 268);
            this.btnReadClicp.Size = new System.Drawing.Size(160, 36);
            this.btnReadClicp.Click += this.btnReadClip_Click;
            this.btnDeziPoke.Caption = "デジポケ";
            this.btnDeziPoke.Name = "btnDeziPoke";
            this.btnDeziPoke.Location = new System.Drawing.Point(5, 314);
            this.btnDeziPoke.Size = new System.Drawing.Size(160, 36);
            //
            // F_Tokuten
            //
            this.ClientSize = new System.Drawing.Size(1140, 690);
            this.EXCELボタン = true;
            this.MaximizeBox = false;
            this.MenuNo = ComShare.CS.clsCst.メニューNO._2得点入力;
            this.Name = "F_Tokuten";
            this.Title = "得点入力";
            this.UNDOREDO使用 = true;
            this.UNDOREDO対象コンボ = this.cmbTangenCd;
            this.テンキー使用 = true;
            this.印刷ボタン = ComControl.ComHimaFormB.印刷種類.通常;
            this.学期コンボ種類 = ComControl.ComHimaFormB.学期種類.通常;
            this.戻るボタン = ComControl.ComHimaFormB.クローズ種類.メニュー;
            this.FormClosing += this.F_Tokuten_FormClosing;
            this.pnlTaido.ResumeLayout(false);
            this.pnlGengo.ResumeLayout(false);
            this.pnlCursor.ResumeLayout(false);
            this.pnlFill.ResumeLayout(false);
            this.pnlFill.PerformLayout();
            this.pnlRight.ResumeLayout(false);
            this.ResumeLayout(false);
        }

        /// <summary>
        /// 全員満点の対象列のチェックボックス
        /// </summary>
        private void InitInputCheck(ComControl.ComCheckBox chk, string name, int left)
        {
            chk.Name = name;
            chk.Location = new System.Drawing.Point(left, 34);
            chk.Size = new System.Drawing.Size(16, 16);
            chk.Enabled = false;
        }

        /// <summary>
        /// 得点スプレッド(行:見出し2行＋児童、列:番号・名前・観点1～5・合計・態度・欠席・児童ID)
        /// </summary>
        private void InitSpread(ComSpread.ComSpread spd, FarPoint.Win.Spread.SheetView sheet, string name, int left, int rows)
        {
            spd.Name = name;
            spd.Location = new System.Drawing.Point(left, 54);
            spd.Size = new System.Drawing.Size(445, 500);
            spd.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
            spd.Font = new System.Drawing.Font("ＭＳ ゴシック", 9F);
            spd.HorizontalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.Never;
            spd.VerticalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.AsNeeded;
            spd.EditModePermanent = true;
            spd.EditModeReplace = true;
            spd.EnterKeyAction = ComSpread.ComSpread.移動方向.右;
            spd.TabKeyAction = ComSpread.ComSpread.移動方向.右折返し;
            spd.LastExecActionH = ComSpread.ComSpread.最終セルアクション.アクティブセル移動;
            spd.LastExecActionV = ComSpread.ComSpread.最終セルアクション.アクティブセル移動;
            spd.PasteFromExcel = true;
            spd.Sheets.Add(sheet);
            sheet.Reset();
            sheet.SheetName = "Sheet1";
            sheet.RowCount = rows;
            sheet.ColumnCount = COL_JidoId + 6;
            sheet.ColumnHeader.Visible = false;
            sheet.RowHeader.Visible = false;
            sheet.FrozenRowCount = ROW_Title2 + 1;
            sheet.Rows[ROW_Title1].Height = 110F; // 縦書きの観点名（知識・技能（漢字） など9文字まで）が入る高さ
            sheet.Rows[ROW_Title2].Height = 18F;
            for (int r = ROW_Title2 + 1; r < rows; r++)
            {
                sheet.Rows[r].Height = 17F;
            }
            sheet.Columns[COL_MeiboNo].Width = 35F;
            sheet.Columns[COL_JidoNm].Width = 130F;
            sheet.Columns[COL_Ketsu].Visible = false;
            for (int c = COL_JidoId; c < sheet.ColumnCount; c++) sheet.Columns[c].Visible = false;
            spd.LeaveCell += this.FpSpread_LeaveCell;
            spd.Validating += this.FpSpread_Validating;
            spd.CustomMantenSet += this.FpSpread_CustomMantenSet;
            spd.CustomKessekiSet += this.FpSpread_CustomKessekiSet;
            spd.PasteCheck += this.FpSpread_PasteCheck;
            spd.PasteItemExec += this.FpSpread_PasteItemExec;
            // 元に戻す・やり直しで書き戻したセルも、離れたときと同じく合計と平均を出し直す
            spd.CustomUndoRedo += (intRow, intCol, strValue) => this.FpSpread_LeaveCell(spd, new FarPoint.Win.Spread.LeaveCellEventArgs(null, intRow, intCol, intRow, intCol));
        }

        #endregion

        private ComControl.ComExcel XlsCreator1;
        private ComSpread.ComSpread FpSpread1;
        private FarPoint.Win.Spread.SheetView FpSpread1_Sheet1;
        private ComSpread.ComSpread FpSpread2;
        private FarPoint.Win.Spread.SheetView FpSpread2_Sheet1;
        private System.Windows.Forms.Label lblTangen;
        private ComControl.ComClassicComboBox cmbTangenCd;
        private ComControl.ComCheckBox chkInput1;
        private ComControl.ComCheckBox chkInput2;
        private ComControl.ComCheckBox chkInput3;
        private ComControl.ComCheckBox chkInput4;
        private ComControl.ComCheckBox chkInput5;
        private ComControl.ComCheckBox chkInputT;
        private ComControl.ComHimaSubPanel pnlCursor;
        private ComControl.ComRadioButton rdbCursor1;
        private ComControl.ComRadioButton rdbCursor2;
        private ComControl.ComHimaSubPanel pnlGengo;
        private ComControl.ComCheckBox chkGengo;
        private ComControl.ComHimaSubPanel pnlTaido;
        private ComControl.ComCheckBox chkTaido;
        private ComControl.ComHimaButton btnSyosetsu;
        private ComControl.ComHimaButton btnReadClicp;
        private ComControl.ComHimaButton btnDeziPoke;
    }
}
