using System.Diagnostics;
using System.Drawing;
using System.Windows.Forms;

using ComControl;

using ComLib;
using ComDB;

namespace PRJ_Sido
{
	public partial class F_Sido : ComControl.ComHimaFormC
	{
		[DebuggerStepThrough()]
		private void InitializeComponent()
		{
            this.Label7 = new System.Windows.Forms.Label();
            this.Label8 = new System.Windows.Forms.Label();
            this.Label9 = new System.Windows.Forms.Label();
            this.Label10 = new System.Windows.Forms.Label();
            this.Label14 = new System.Windows.Forms.Label();
            this.Label15 = new System.Windows.Forms.Label();
            this.lstJido = new ComControl.ComListJido();
            this.pnlYousiki = new ComControl.ComHimaSubPanel();
            this.rdbYousiki4 = new ComControl.ComRadioButton();
            this.rdbYousiki3 = new ComControl.ComRadioButton();
            this.rdbYousiki2 = new ComControl.ComRadioButton();
            this.rdbYousiki1 = new ComControl.ComRadioButton();
            this.pnlPage = new ComControl.ComHimaSubPanel();
            this.rdbPage2 = new ComControl.ComRadioButton();
            this.rdbPage1 = new ComControl.ComRadioButton();
            this.Panel1 = new System.Windows.Forms.Panel();
            this.rvwSido = new GrapeCity.ActiveReports.Viewer.Win.Viewer();
            this.btnDataCreate = new ComControl.ComHimaButton();
            this.btnEditGak = new ComControl.ComHimaButton();
            this.btnEditSou = new ComControl.ComHimaButton();
            this.btnEditGai = new ComControl.ComHimaButton();
            this.btnEditTok = new ComControl.ComHimaButton();
            this.btnEditSkn = new ComControl.ComHimaButton();
            this.btnCsvExp = new ComControl.ComHimaButton();
            this.btnKyoka = new ComControl.ComHimaButton();
            this.btnEditDtk = new ComControl.ComHimaButton();
            this.btnExcelRWGai = new ComControl.ComHimaButton();
            this.pnlRight.SuspendLayout();
            this.pnlFill.SuspendLayout();
            this.pnlBase.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)(this.picSubject6)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.picSubject7)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.picSubject8)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.picSubject4)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.picSubject9)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.picSubject1)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.picSubject2)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.picSubject3)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.picSubject5)).BeginInit();
            this.pnlYousiki.SuspendLayout();
            this.pnlPage.SuspendLayout();
            this.Panel1.SuspendLayout();
            this.SuspendLayout();
            // 
            // pnlRight
            // 
            this.pnlRight.ArrangeValue = 10;
            this.pnlRight.Controls.Add(this.btnExcelRWGai);
            this.pnlRight.Controls.Add(this.btnCsvExp);
            this.pnlRight.Controls.Add(this.btnDataCreate);
            this.pnlRight.Controls.Add(this.pnlPage);
            this.pnlRight.Controls.Add(this.pnlYousiki);
            this.pnlRight.Controls.Add(this.btnKyoka);
            this.pnlRight.Controls.Add(this.btnEditSkn);
            this.pnlRight.Controls.Add(this.btnEditTok);
            this.pnlRight.Controls.Add(this.btnEditDtk);
            this.pnlRight.Controls.Add(this.btnEditGai);
            this.pnlRight.Controls.Add(this.btnEditSou);
            this.pnlRight.Controls.Add(this.btnEditGak);
            // 
            // btnClose
            // 
            this.btnClose.ImageName = "メニューに戻る";
            // 
            // btnCancel
            // 
            this.btnCancel.Location = new System.Drawing.Point(850, 12);
            // 
            // pnlFill
            // 
            this.pnlFill.Controls.Add(this.Panel1);
            this.pnlFill.Controls.Add(this.lstJido);
            // 
            // cmbSubject
            // 
            this.cmbSubject.Location = new System.Drawing.Point(32, 7);
            // 
            // pnlUndoRedo
            // 
            this.pnlUndoRedo.Location = new System.Drawing.Point(932, 65);
            // 
            // Label7
            // 
            this.Label7.Font = new System.Drawing.Font("ＭＳ ゴシック", 12F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.Label7.Location = new System.Drawing.Point(10, 0);
            this.Label7.Name = "Label7";
            this.Label7.Size = new System.Drawing.Size(472, 23);
            this.Label7.TabIndex = 1463;
            this.Label7.Text = "児童を選択して、総合的な学習の評価を入力してください。";
            this.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            // 
            // Label8
            // 
            this.Label8.AutoSize = true;
            this.Label8.Location = new System.Drawing.Point(811, 7);
            this.Label8.Name = "Label8";
            this.Label8.Size = new System.Drawing.Size(93, 12);
            this.Label8.TabIndex = 1516;
            this.Label8.Text = "にリンクしています。";
            this.Label8.TextAlign = System.Drawing.ContentAlignment.BottomLeft;
            // 
            // Label9
            // 
            this.Label9.AutoSize = true;
            this.Label9.ForeColor = System.Drawing.Color.Blue;
            this.Label9.Location = new System.Drawing.Point(762, 7);
            this.Label9.Name = "Label9";
            this.Label9.Size = new System.Drawing.Size(53, 12);
            this.Label9.TabIndex = 1514;
            this.Label9.Text = "指導要録";
            this.Label9.TextAlign = System.Drawing.ContentAlignment.BottomLeft;
            // 
            // Label10
            // 
            this.Label10.AutoSize = true;
            this.Label10.Location = new System.Drawing.Point(663, 7);
            this.Label10.Name = "Label10";
            this.Label10.Size = new System.Drawing.Size(103, 12);
            this.Label10.TabIndex = 1517;
            this.Label10.Text = "で貼り付けできます。";
            this.Label10.TextAlign = System.Drawing.ContentAlignment.BottomLeft;
            // 
            // Label14
            // 
            this.Label14.AutoSize = true;
            this.Label14.ForeColor = System.Drawing.Color.Red;
            this.Label14.Location = new System.Drawing.Point(625, 7);
            this.Label14.Name = "Label14";
            this.Label14.Size = new System.Drawing.Size(41, 12);
            this.Label14.TabIndex = 1513;
            this.Label14.Text = "通知表";
            this.Label14.TextAlign = System.Drawing.ContentAlignment.BottomLeft;
            // 
            // Label15
            // 
            this.Label15.AutoSize = true;
            this.Label15.ForeColor = System.Drawing.Color.Black;
            this.Label15.Location = new System.Drawing.Point(610, 7);
            this.Label15.Name = "Label15";
            this.Label15.Size = new System.Drawing.Size(17, 12);
            this.Label15.TabIndex = 1515;
            this.Label15.Text = "※";
            this.Label15.TextAlign = System.Drawing.ContentAlignment.BottomLeft;
            // 
            // lstJido
            // 
            this.lstJido.Location = new System.Drawing.Point(2, 2);
            this.lstJido.Margin = new System.Windows.Forms.Padding(10);
            this.lstJido.Name = "lstJido";
            this.lstJido.SelectedIndex = -1;
            this.lstJido.SelectedValue = "";
            this.lstJido.Size = new System.Drawing.Size(160, 552);
            this.lstJido.TabIndex = 0;
            // 
            // pnlYousiki
            // 
            this.pnlYousiki.ArrangeValue = 1;
            this.pnlYousiki.BackColor = System.Drawing.Color.White;
            this.pnlYousiki.Controls.Add(this.rdbYousiki4);
            this.pnlYousiki.Controls.Add(this.rdbYousiki3);
            this.pnlYousiki.Controls.Add(this.rdbYousiki2);
            this.pnlYousiki.Controls.Add(this.rdbYousiki1);
            this.pnlYousiki.Font = new System.Drawing.Font("メイリオ", 11F, System.Drawing.FontStyle.Bold);
            this.pnlYousiki.Location = new System.Drawing.Point(0, 0);
            this.pnlYousiki.Name = "pnlYousiki";
            this.pnlYousiki.Padding = new System.Windows.Forms.Padding(10);
            this.pnlYousiki.Size = new System.Drawing.Size(212, 128);
            this.pnlYousiki.TabIndex = 0;
            this.pnlYousiki.Title = "様式の選択";
            // 
            // rdbYousiki4
            // 
            this.rdbYousiki4.AutoSize = true;
            this.rdbYousiki4.CausesValidation = false;
            this.rdbYousiki4.Font = new System.Drawing.Font("ＭＳ ゴシック", 11.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.rdbYousiki4.Location = new System.Drawing.Point(19, 78);
            this.rdbYousiki4.Name = "rdbYousiki4";
            this.rdbYousiki4.Size = new System.Drawing.Size(185, 19);
            this.rdbYousiki4.TabIndex = 2;
            this.rdbYousiki4.Text = "文科省参考(特別支援)";
            this.rdbYousiki4.UseVisualStyleBackColor = true;
            // 
            // rdbYousiki3
            // 
            this.rdbYousiki3.AutoSize = true;
            this.rdbYousiki3.CausesValidation = false;
            this.rdbYousiki3.Font = new System.Drawing.Font("ＭＳ ゴシック", 11.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.rdbYousiki3.Location = new System.Drawing.Point(19, 56);
            this.rdbYousiki3.Name = "rdbYousiki3";
            this.rdbYousiki3.Size = new System.Drawing.Size(89, 19);
            this.rdbYousiki3.TabIndex = 1;
            this.rdbYousiki3.Text = "抄本資料";
            this.rdbYousiki3.UseVisualStyleBackColor = true;
            // 
            // rdbYousiki2
            // 
            this.rdbYousiki2.AutoSize = true;
            this.rdbYousiki2.CausesValidation = false;
            this.rdbYousiki2.Checked = true;
            this.rdbYousiki2.Font = new System.Drawing.Font("ＭＳ ゴシック", 11.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.rdbYousiki2.Location = new System.Drawing.Point(19, 35);
            this.rdbYousiki2.Name = "rdbYousiki2";
            this.rdbYousiki2.Size = new System.Drawing.Size(137, 19);
            this.rdbYousiki2.TabIndex = 0;
            this.rdbYousiki2.TabStop = true;
            this.rdbYousiki2.Text = "文科省参考様式";
            this.rdbYousiki2.UseVisualStyleBackColor = true;
            // 
            // rdbYousiki1
            // 
            this.rdbYousiki1.AutoSize = true;
            this.rdbYousiki1.CausesValidation = false;
            this.rdbYousiki1.Font = new System.Drawing.Font("ＭＳ ゴシック", 11.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.rdbYousiki1.Location = new System.Drawing.Point(19, 99);
            this.rdbYousiki1.Name = "rdbYousiki1";
            this.rdbYousiki1.Size = new System.Drawing.Size(89, 19);
            this.rdbYousiki1.TabIndex = 3;
            this.rdbYousiki1.Text = "標準様式";
            this.rdbYousiki1.UseVisualStyleBackColor = true;
            // 
            // pnlPage
            // 
            this.pnlPage.ArrangeType = ComControl.ComHimaSubPanel.整列.横;
            this.pnlPage.ArrangeValue = 2;
            this.pnlPage.BackColor = System.Drawing.Color.White;
            this.pnlPage.Controls.Add(this.rdbPage2);
            this.pnlPage.Controls.Add(this.rdbPage1);
            this.pnlPage.Font = new System.Drawing.Font("メイリオ", 11F, System.Drawing.FontStyle.Bold);
            this.pnlPage.Location = new System.Drawing.Point(0, 134);
            this.pnlPage.Name = "pnlPage";
            this.pnlPage.Padding = new System.Windows.Forms.Padding(10);
            this.pnlPage.Size = new System.Drawing.Size(212, 65);
            this.pnlPage.TabIndex = 1;
            this.pnlPage.Title = "ページの切替";
            // 
            // rdbPage2
            // 
            this.rdbPage2.AutoSize = true;
            this.rdbPage2.CausesValidation = false;
            this.rdbPage2.Font = new System.Drawing.Font("ＭＳ ゴシック", 11.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.rdbPage2.Location = new System.Drawing.Point(119, 36);
            this.rdbPage2.Name = "rdbPage2";
            this.rdbPage2.Size = new System.Drawing.Size(89, 19);
            this.rdbPage2.TabIndex = 1;
            this.rdbPage2.Text = "２ページ";
            this.rdbPage2.UseVisualStyleBackColor = true;
            // 
            // rdbPage1
            // 
            this.rdbPage1.AutoSize = true;
            this.rdbPage1.CausesValidation = false;
            this.rdbPage1.Checked = true;
            this.rdbPage1.Font = new System.Drawing.Font("ＭＳ ゴシック", 11.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.rdbPage1.Location = new System.Drawing.Point(20, 36);
            this.rdbPage1.Name = "rdbPage1";
            this.rdbPage1.Size = new System.Drawing.Size(89, 19);
            this.rdbPage1.TabIndex = 0;
            this.rdbPage1.TabStop = true;
            this.rdbPage1.Text = "１ページ";
            this.rdbPage1.UseVisualStyleBackColor = true;
            // 
            // Panel1
            // 
            this.Panel1.Controls.Add(this.rvwSido);
            this.Panel1.Location = new System.Drawing.Point(164, 2);
            this.Panel1.Name = "Panel1";
            this.Panel1.Size = new System.Drawing.Size(707, 552);
            this.Panel1.TabIndex = 1;
            // 
            // rvwSido
            // 
            this.rvwSido.AllowSplitter = false;
            this.rvwSido.BackColor = System.Drawing.SystemColors.Control;
            this.rvwSido.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
            this.rvwSido.CurrentPage = 0;
            this.rvwSido.Dock = System.Windows.Forms.DockStyle.Fill;
            this.rvwSido.GalleyMode = false;
            this.rvwSido.Location = new System.Drawing.Point(0, 0);
            this.rvwSido.Name = "rvwSido";
            this.rvwSido.PreviewPages = 0;
            this.rvwSido.Sidebar.ParametersPanel.ContextMenu = null;
            this.rvwSido.Sidebar.ParametersPanel.Width = 200;
            this.rvwSido.Sidebar.SearchPanel.ContextMenu = null;
            this.rvwSido.Sidebar.SearchPanel.Width = 200;
            this.rvwSido.Sidebar.ThumbnailsPanel.ContextMenu = null;
            this.rvwSido.Sidebar.ThumbnailsPanel.Width = 200;
            this.rvwSido.Sidebar.TocPanel.ContextMenu = null;
            this.rvwSido.Sidebar.TocPanel.Width = 200;
            this.rvwSido.Sidebar.Width = 200;
            this.rvwSido.Size = new System.Drawing.Size(707, 552);
            this.rvwSido.TabIndex = 1948;
            // 
            // btnDataCreate
            // 
            this.btnDataCreate.BackColor = System.Drawing.Color.Transparent;
            this.btnDataCreate.ImageName = "B_指導要録用データ作成";
            this.btnDataCreate.Location = new System.Drawing.Point(14, 247);
            this.btnDataCreate.Name = "btnDataCreate";
            this.btnDataCreate.Size = new System.Drawing.Size(185, 33);
            this.btnDataCreate.TabIndex = 9;
            this.btnDataCreate.Visible = false;
            // 
            // btnEditGak
            // 
            this.btnEditGak.BackColor = System.Drawing.Color.Transparent;
            this.btnEditGak.ImageName = "B_評価評定の編集";
            this.btnEditGak.Location = new System.Drawing.Point(14, 333);
            this.btnEditGak.Name = "btnEditGak";
            this.btnEditGak.Size = new System.Drawing.Size(185, 33);
            this.btnEditGak.TabIndex = 10;
            // 
            // btnEditSou
            // 
            this.btnEditSou.BackColor = System.Drawing.Color.Transparent;
            this.btnEditSou.ImageName = "B_総合的な学習の編集";
            this.btnEditSou.Location = new System.Drawing.Point(14, 373);
            this.btnEditSou.Name = "btnEditSou";
            this.btnEditSou.Size = new System.Drawing.Size(185, 33);
            this.btnEditSou.TabIndex = 11;
            // 
            // btnEditGai
            // 
            this.btnEditGai.BackColor = System.Drawing.Color.Transparent;
            this.btnEditGai.ImageName = "B_外国語活動の編集";
            this.btnEditGai.Location = new System.Drawing.Point(14, 413);
            this.btnEditGai.Name = "btnEditGai";
            this.btnEditGai.Size = new System.Drawing.Size(185, 33);
            this.btnEditGai.TabIndex = 12;
            // 
            // btnEditTok
            // 
            this.btnEditTok.BackColor = System.Drawing.Color.Transparent;
            this.btnEditTok.ImageName = "B_特活出欠行動の編集";
            this.btnEditTok.Location = new System.Drawing.Point(14, 493);
            this.btnEditTok.Name = "btnEditTok";
            this.btnEditTok.Size = new System.Drawing.Size(185, 33);
            this.btnEditTok.TabIndex = 14;
            // 
            // btnEditSkn
            // 
            this.btnEditSkn.BackColor = System.Drawing.Color.Transparent;
            this.btnEditSkn.ImageName = "B_総合所見の編集";
            this.btnEditSkn.Location = new System.Drawing.Point(14, 534);
            this.btnEditSkn.Name = "btnEditSkn";
            this.btnEditSkn.Size = new System.Drawing.Size(185, 33);
            this.btnEditSkn.TabIndex = 15;
            // 
            // btnCsvExp
            // 
            this.btnCsvExp.BackColor = System.Drawing.Color.Transparent;
            this.btnCsvExp.Caption = " CSV編集・書き出し";
            this.btnCsvExp.Font = new System.Drawing.Font("メイリオ", 11F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.btnCsvExp.ForeColor = System.Drawing.Color.White;
            this.btnCsvExp.ImageName = "B_blue";
            this.btnCsvExp.Location = new System.Drawing.Point(14, 207);
            this.btnCsvExp.Margin = new System.Windows.Forms.Padding(3, 4, 3, 4);
            this.btnCsvExp.Name = "btnCsvExp";
            this.btnCsvExp.Size = new System.Drawing.Size(185, 33);
            this.btnCsvExp.TabIndex = 8;
            // 
            // btnKyoka
            // 
            this.btnKyoka.BackColor = System.Drawing.Color.Transparent;
            this.btnKyoka.Caption = "教科別所見の編集";
            this.btnKyoka.CaptionOffsetY = 2;
            this.btnKyoka.CaptionPosition = enumPosition.なし;
            this.btnKyoka.Font = new System.Drawing.Font("メイリオ", 12F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.btnKyoka.ForeColor = System.Drawing.Color.White;
            this.btnKyoka.ImageName = "B_green";
            this.btnKyoka.Location = new System.Drawing.Point(14, 534);
            this.btnKyoka.Margin = new System.Windows.Forms.Padding(6);
            this.btnKyoka.Name = "btnKyoka";
            this.btnKyoka.Size = new System.Drawing.Size(185, 33);
            this.btnKyoka.TabIndex = 16;
            // 
            // btnEditDtk
            // 
            this.btnEditDtk.BackColor = System.Drawing.Color.Transparent;
            this.btnEditDtk.Caption = "道徳の編集";
            this.btnEditDtk.CaptionOffsetY = 2;
            this.btnEditDtk.CaptionPosition = enumPosition.なし;
            this.btnEditDtk.Font = new System.Drawing.Font("メイリオ", 12F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.btnEditDtk.ForeColor = System.Drawing.Color.White;
            this.btnEditDtk.ImageName = "B_green";
            this.btnEditDtk.Location = new System.Drawing.Point(14, 453);
            this.btnEditDtk.Margin = new System.Windows.Forms.Padding(6);
            this.btnEditDtk.Name = "btnEditDtk";
            this.btnEditDtk.Size = new System.Drawing.Size(185, 33);
            this.btnEditDtk.TabIndex = 13;
            // 
            // btnExcelRWGai
            // 
            this.btnExcelRWGai.BackColor = System.Drawing.Color.Transparent;
            this.btnExcelRWGai.Caption = " Excel持出・読込";
            this.btnExcelRWGai.Font = new System.Drawing.Font("メイリオ", 12F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.btnExcelRWGai.ForeColor = System.Drawing.Color.White;
            this.btnExcelRWGai.ImageName = "B_blue";
            this.btnExcelRWGai.Location = new System.Drawing.Point(14, 287);
            this.btnExcelRWGai.Margin = new System.Windows.Forms.Padding(5, 6, 5, 6);
            this.btnExcelRWGai.Name = "btnExcelRWGai";
            this.btnExcelRWGai.Size = new System.Drawing.Size(185, 33);
            this.btnExcelRWGai.TabIndex = 17;
            // 
            // F_Sido
            // 
            this.AutoScaleDimensions = new System.Drawing.SizeF(6F, 12F);
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
            this.ClientSize = new System.Drawing.Size(1140, 689);
            this.Cursor = System.Windows.Forms.Cursors.Default;
            this.IconImage = ComControl.ComHimaForm.タイトルアイコン.成績処理;
            this.MaximizeBox = false;
            this.MaximumSize = new System.Drawing.Size(1156, 728);
            this.MenuNo = ComShare.CS.clsCst.メニューNO.指導要録;
            this.Name = "F_Sido";
            this.Tag = "";
            this.Title = "指導要録用資料の作成";
            this.UseMaximumButton = false;
            this.全校年度コンボ使用 = false;
            this.学期コンボ種類 = ComControl.ComHimaFormB.学期種類.なし;
            this.戻るボタン = ComControl.ComHimaFormB.クローズ種類.処理終了;
            this.所見一覧出力ボタン = true;
            this.教科コンボ使用 = false;
            this.教科フレーム = ComControl.ComHimaFormB.教科フレーム種類.教科あり_成績;
            this.pnlRight.ResumeLayout(false);
            this.pnlFill.ResumeLayout(false);
            this.pnlBase.ResumeLayout(false);
            ((System.ComponentModel.ISupportInitialize)(this.picSubject6)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.picSubject7)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.picSubject8)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.picSubject4)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.picSubject9)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.picSubject1)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.picSubject2)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.picSubject3)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.picSubject5)).EndInit();
            this.pnlYousiki.ResumeLayout(false);
            this.pnlYousiki.PerformLayout();
            this.pnlPage.ResumeLayout(false);
            this.pnlPage.PerformLayout();
            this.Panel1.ResumeLayout(false);
            this.ResumeLayout(false);

        }
    }
}
