using System;
using ComShare;
using ComShare.CS;
using ComShare.GL;
namespace PRJ_Sido
{
    [Microsoft.VisualBasic.CompilerServices.DesignerGenerated()]
    public partial class F_Syoken : ComControl.ComHimaFormC
    {
        private System.ComponentModel.IContainer components;

        [System.Diagnostics.DebuggerNonUserCode()]
        protected override void Dispose(bool Disposing)
        {
            try
            {
                if (Disposing && components != null)
                {
                    components.Dispose();
                }
            }
            finally
            {
                base.Dispose(Disposing);
            }
        }

        // 
        // フォーム
        // 
        [System.Diagnostics.DebuggerStepThrough()]
        private void InitializeComponent()
        {
            this.components = new System.ComponentModel.Container();
            this.Label7 = new System.Windows.Forms.Label();
            this.Label8 = new System.Windows.Forms.Label();
            this.Label9 = new System.Windows.Forms.Label();
            this.Label10 = new System.Windows.Forms.Label();
            this.Label14 = new System.Windows.Forms.Label();
            this.Label15 = new System.Windows.Forms.Label();
            this.lstJido = new ComControl.ComListJido();
            this.btnBunreiAll = new ComControl.ComHimaButton();
            this.btnBunreiSel = new ComControl.ComHimaButton();
            this.btnBunrei = new ComControl.ComHimaButton();
            this.btnPasteJido = new ComControl.ComHimaButton();
            this.btnPasteAyumi = new ComControl.ComHimaButton();
            this.btnAllInput = new ComControl.ComHimaButton();
            this.lblGaki1 = new System.Windows.Forms.Label();
            this.lblGaki2 = new System.Windows.Forms.Label();
            this.txtSyoken1 = new ComControl.ComEdit();
            this.txtSyoken2 = new ComControl.ComEdit();
            this.txtSyoken9 = new ComControl.ComEdit();
            this.txtSyoken3 = new ComControl.ComEdit();
            this.lblGaki9 = new System.Windows.Forms.Label();
            this.lblGaki3 = new System.Windows.Forms.Label();
            this.btnPasteNote = new ComControl.ComHimaButton();
            this.btnDotokuAyumi = new ComControl.ComHimaButton();
            this.pnlFontControlMeya = new ComControl.ComHimaSubPanel();
            this.lblMeyasu = new System.Windows.Forms.Label();
            this.pnlRight.SuspendLayout();
            this.pnlFill.SuspendLayout();
            this.pnlBase.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)this.picSubject6).BeginInit();
            ((System.ComponentModel.ISupportInitialize)this.picSubject7).BeginInit();
            ((System.ComponentModel.ISupportInitialize)this.picSubject8).BeginInit();
            ((System.ComponentModel.ISupportInitialize)this.picSubject4).BeginInit();
            ((System.ComponentModel.ISupportInitialize)this.picSubject9).BeginInit();
            ((System.ComponentModel.ISupportInitialize)this.picSubject1).BeginInit();
            ((System.ComponentModel.ISupportInitialize)this.picSubject2).BeginInit();
            ((System.ComponentModel.ISupportInitialize)this.picSubject3).BeginInit();
            ((System.ComponentModel.ISupportInitialize)this.picSubject5).BeginInit();
            ((System.ComponentModel.ISupportInitialize)this.txtSyoken1).BeginInit();
            ((System.ComponentModel.ISupportInitialize)this.txtSyoken2).BeginInit();
            ((System.ComponentModel.ISupportInitialize)this.txtSyoken9).BeginInit();
            ((System.ComponentModel.ISupportInitialize)this.txtSyoken3).BeginInit();
            this.pnlFontControlMeya.SuspendLayout();
            this.SuspendLayout();
            //
            //pnlRight
            //
            this.pnlRight.ArrangeValue = 10;
            this.pnlRight.Controls.Add(this.pnlFontControlMeya);
            this.pnlRight.Controls.Add(this.btnPasteNote);
            this.pnlRight.Controls.Add(this.btnAllInput);
            this.pnlRight.Controls.Add(this.btnPasteAyumi);
            this.pnlRight.Controls.Add(this.btnPasteJido);
            this.pnlRight.Controls.Add(this.btnBunrei);
            this.pnlRight.Controls.Add(this.btnBunreiSel);
            this.pnlRight.Controls.Add(this.btnBunreiAll);
            this.pnlRight.Controls.Add(this.btnDotokuAyumi);
            //
            //btnCancel
            //
            this.btnCancel.ImageName = "上書きボタン";
            this.btnCancel.Location = new System.Drawing.Point(850, 12);
            this.btnCancel.Size = new System.Drawing.Size(98, 33);
            //
            //pnlFill
            //
            this.pnlFill.Controls.Add(this.txtSyoken9);
            this.pnlFill.Controls.Add(this.txtSyoken3);
            this.pnlFill.Controls.Add(this.lblGaki9);
            this.pnlFill.Controls.Add(this.lblGaki3);
            this.pnlFill.Controls.Add(this.txtSyoken2);
            this.pnlFill.Controls.Add(this.txtSyoken1);
            this.pnlFill.Controls.Add(this.lblGaki2);
            this.pnlFill.Controls.Add(this.lblGaki1);
            this.pnlFill.Controls.Add(this.lstJido);
            //
            //InstantiatingControl
            //
            this.cmbSubject.Location = new System.Drawing.Point(32, 7);
            this.btnExcel.Location = new System.Drawing.Point(744, 7);
            this.pnlUndoRedo.Location = new System.Drawing.Point(932, 65);
            //
            //Label7
            //
            this.Label7.Font = new System.Drawing.Font("ＭＳ ゴシック", 12F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.Label7.Location = new System.Drawing.Point(10, 0);
            this.Label7.Name = "Label7";
            this.Label7.Size = new System.Drawing.Size(472, 23);
            this.Label7.TabIndex = 1463;
            this.Label7.Text = "児童を選択して、総合的な学習の評価を入力してください。";
            this.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            //
            //Label8
            //
            this.Label8.AutoSize = true;
            this.Label8.Location = new System.Drawing.Point(811, 7);
            this.Label8.Name = "Label8";
            this.Label8.Size = new System.Drawing.Size(93, 12);
            this.Label8.TabIndex = 1516;
            this.Label8.Text = "にリンクしています。";
            this.Label8.TextAlign = System.Drawing.ContentAlignment.BottomLeft;
            //
            //Label9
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
            //Label10
            //
            this.Label10.AutoSize = true;
            this.Label10.Location = new System.Drawing.Point(663, 7);
            this.Label10.Name = "Label10";
            this.Label10.Size = new System.Drawing.Size(103, 12);
            this.Label10.TabIndex = 1517;
            this.Label10.Text = "で貼り付けできます。";
            this.Label10.TextAlign = System.Drawing.ContentAlignment.BottomLeft;
            //
            //Label14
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
            //Label15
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
            //lstJido
            //
            this.lstJido.Location = new System.Drawing.Point(2, 2);
            this.lstJido.Margin = new System.Windows.Forms.Padding(10);
            this.lstJido.Name = "lstJido";
            this.lstJido.SelectedIndex = -1;
            this.lstJido.SelectedValue = "";
            this.lstJido.Size = new System.Drawing.Size(160, 552);
            this.lstJido.TabIndex = 0;
            //
            //btnBunreiAll
            //
            this.btnBunreiAll.BackColor = System.Drawing.Color.Transparent;
            this.btnBunreiAll.ImageName = "文例集へ登録_全文";
            this.btnBunreiAll.Location = new System.Drawing.Point(14, 0);
            this.btnBunreiAll.Name = "btnBunreiAll";
            this.btnBunreiAll.Size = new System.Drawing.Size(185, 33);
            this.btnBunreiAll.TabIndex = 0;
            //
            //btnBunreiSel
            //
            this.btnBunreiSel.BackColor = System.Drawing.Color.Transparent;
            this.btnBunreiSel.ImageName = "文例集へ登録_選択";
            this.btnBunreiSel.Location = new System.Drawing.Point(14, 43);
            this.btnBunreiSel.Name = "btnBunreiSel";
            this.btnBunreiSel.Size = new System.Drawing.Size(185, 33);
            this.btnBunreiSel.TabIndex = 1;
            //
            //btnBunrei
            //
            this.btnBunrei.BackColor = System.Drawing.Color.Transparent;
            this.btnBunrei.ImageName = "文例集を開く";
            this.btnBunrei.Location = new System.Drawing.Point(14, 86);
            this.btnBunrei.Name = "btnBunrei";
            this.btnBunrei.Size = new System.Drawing.Size(185, 33);
            this.btnBunrei.TabIndex = 2;
            //
            //btnPasteJido
            //
            this.btnPasteJido.BackColor = System.Drawing.Color.Transparent;
            this.btnPasteJido.ImageName = "B_児童情報の貼り付け";
            this.btnPasteJido.Location = new System.Drawing.Point(14, 129);
            this.btnPasteJido.Name = "btnPasteJido";
            this.btnPasteJido.Size = new System.Drawing.Size(185, 33);
            this.btnPasteJido.TabIndex = 3;
            //
            //btnPasteAyumi
            //
            this.btnPasteAyumi.BackColor = System.Drawing.Color.Transparent;
            this.btnPasteAyumi.ImageName = "通知表評価の貼り付け";
            this.btnPasteAyumi.Location = new System.Drawing.Point(14, 172);
            this.btnPasteAyumi.Name = "btnPasteAyumi";
            this.btnPasteAyumi.Size = new System.Drawing.Size(185, 33);
            this.btnPasteAyumi.TabIndex = 4;
            //
            //btnAllInput
            //
            this.btnAllInput.BackColor = System.Drawing.Color.Transparent;
            this.btnAllInput.ImageName = "B_一覧表入力";
            this.btnAllInput.Location = new System.Drawing.Point(14, 532);
            this.btnAllInput.Name = "btnAllInput";
            this.btnAllInput.Size = new System.Drawing.Size(185, 33);
            this.btnAllInput.TabIndex = 6;
            //
            //lblGaki1
            //
            this.lblGaki1.BackColor = System.Drawing.Color.FromArgb(((int)(((byte)(230)))), ((int)(((byte)(225)))), ((int)(((byte)(205)))));
            this.lblGaki1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
            this.lblGaki1.Font = new System.Drawing.Font("ＭＳ ゴシック", 11.25F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.lblGaki1.ForeColor = System.Drawing.Color.FromArgb(((int)(((byte)(110)))), ((int)(((byte)(90)))), ((int)(((byte)(75)))));
            this.lblGaki1.Location = new System.Drawing.Point(167, 2);
            this.lblGaki1.Name = "lblGaki1";
            this.lblGaki1.Size = new System.Drawing.Size(350, 34);
            this.lblGaki1.TabIndex = 2626;
            this.lblGaki1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter;
            //
            //lblGaki2
            //
            this.lblGaki2.BackColor = System.Drawing.Color.FromArgb(((int)(((byte)(230)))), ((int)(((byte)(225)))), ((int)(((byte)(205)))));
            this.lblGaki2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
            this.lblGaki2.Font = new System.Drawing.Font("ＭＳ ゴシック", 11.25F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.lblGaki2.ForeColor = System.Drawing.Color.FromArgb(((int)(((byte)(110)))), ((int)(((byte)(90)))), ((int)(((byte)(75)))));
            this.lblGaki2.Location = new System.Drawing.Point(516, 2);
            this.lblGaki2.Name = "lblGaki2";
            this.lblGaki2.Size = new System.Drawing.Size(350, 34);
            this.lblGaki2.TabIndex = 2627;
            this.lblGaki2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter;
            //
            //txtSyoken1
            //
            this.txtSyoken1.ActiveBackColor = System.Drawing.Color.FromArgb(((int)(((byte)(255)))), ((int)(((byte)(255)))), ((int)(((byte)(128)))));
            this.txtSyoken1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
            this.txtSyoken1.Ellipsis = GrapeCity.Win.Input.Interop.EllipsisMode.None;
            this.txtSyoken1.Font = new System.Drawing.Font("ＭＳ ゴシック", 10F);
            this.txtSyoken1.GridLine = new GrapeCity.Win.Input.Interop.Line(GrapeCity.Win.Input.Interop.LineStyle.None, new System.Drawing.Color());
            this.txtSyoken1.ImeMode = System.Windows.Forms.ImeMode.Hiragana;
            this.txtSyoken1.Location = new System.Drawing.Point(167, 35);
            this.txtSyoken1.Multiline = true;
            this.txtSyoken1.Name = "txtSyoken1";
            this.txtSyoken1.NoChangeBackColor = false;
            this.txtSyoken1.ScrollBarControl = true;
            this.txtSyoken1.ShowContextMenu = false;
            this.txtSyoken1.Size = new System.Drawing.Size(350, 240);
            this.txtSyoken1.TabIndex = 1;
            this.txtSyoken1.TagSave = false;
            this.txtSyoken1.TextHAlign = GrapeCity.Win.Input.Interop.AlignHorizontal.Left;
            this.txtSyoken1.TextMargins = new GrapeCity.Win.Input.Interop.Margins(0, 0, 0, 0);
            this.txtSyoken1.TextVAlign = GrapeCity.Win.Input.Interop.AlignVertical.Top;
            this.txtSyoken1.WrapMode = GrapeCity.Win.Input.Interop.WrapMode.Character;
            //
            //txtSyoken2
            //
            this.txtSyoken2.ActiveBackColor = System.Drawing.Color.FromArgb(((int)(((byte)(255)))), ((int)(((byte)(255)))), ((int)(((byte)(128)))));
            this.txtSyoken2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
            this.txtSyoken2.Ellipsis = GrapeCity.Win.Input.Interop.EllipsisMode.None;
            this.txtSyoken2.Font = new System.Drawing.Font("ＭＳ ゴシック", 10F);
            this.txtSyoken2.GridLine = new GrapeCity.Win.Input.Interop.Line(GrapeCity.Win.Input.Interop.LineStyle.None, new System.Drawing.Color());
            this.txtSyoken2.ImeMode = System.Windows.Forms.ImeMode.Hiragana;
            this.txtSyoken2.Location = new System.Drawing.Point(516, 35);
            this.txtSyoken2.Multiline = true;
            this.txtSyoken2.Name = "txtSyoken2";
            this.txtSyoken2.NoChangeBackColor = false;
            this.txtSyoken2.ScrollBarControl = true;
            this.txtSyoken2.ShowContextMenu = false;
            this.txtSyoken2.Size = new System.Drawing.Size(350, 240);
            this.txtSyoken2.TabIndex = 2;
            this.txtSyoken2.TagSave = false;
            this.txtSyoken2.TextHAlign = GrapeCity.Win.Input.Interop.AlignHorizontal.Left;
            this.txtSyoken2.TextMargins = new GrapeCity.Win.Input.Interop.Margins(0, 0, 0, 0);
            this.txtSyoken2.TextVAlign = GrapeCity.Win.Input.Interop.AlignVertical.Top;
            this.txtSyoken2.WrapMode = GrapeCity.Win.Input.Interop.WrapMode.Character;
            //
            //txtSyoken9
            //
            this.txtSyoken9.ActiveBackColor = System.Drawing.Color.FromArgb(((int)(((byte)(255)))), ((int)(((byte)(255)))), ((int)(((byte)(128)))));
            this.txtSyoken9.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
            this.txtSyoken9.Ellipsis = GrapeCity.Win.Input.Interop.EllipsisMode.None;
            this.txtSyoken9.Font = new System.Drawing.Font("ＭＳ ゴシック", 10F);
            this.txtSyoken9.GridLine = new GrapeCity.Win.Input.Interop.Line(GrapeCity.Win.Input.Interop.LineStyle.None, new System.Drawing.Color());
            this.txtSyoken9.ImeMode = System.Windows.Forms.ImeMode.Hiragana;
            this.txtSyoken9.Location = new System.Drawing.Point(516, 307);
            this.txtSyoken9.Multiline = true;
            this.txtSyoken9.Name = "txtSyoken9";
            this.txtSyoken9.NoChangeBackColor = false;
            this.txtSyoken9.ScrollBarControl = true;
            this.txtSyoken9.ShowContextMenu = false;
            this.txtSyoken9.Size = new System.Drawing.Size(350, 240);
            this.txtSyoken9.TabIndex = 4;
            this.txtSyoken9.TagSave = false;
            this.txtSyoken9.TextHAlign = GrapeCity.Win.Input.Interop.AlignHorizontal.Left;
            this.txtSyoken9.TextMargins = new GrapeCity.Win.Input.Interop.Margins(0, 0, 0, 0);
            this.txtSyoken9.TextVAlign = GrapeCity.Win.Input.Interop.AlignVertical.Top;
            this.txtSyoken9.WrapMode = GrapeCity.Win.Input.Interop.WrapMode.Character;
            //
            //txtSyoken3
            //
            this.txtSyoken3.ActiveBackColor = System.Drawing.Color.FromArgb(((int)(((byte)(255)))), ((int)(((byte)(255)))), ((int)(((byte)(128)))));
            this.txtSyoken3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
            this.txtSyoken3.Ellipsis = GrapeCity.Win.Input.Interop.EllipsisMode.None;
            this.txtSyoken3.Font = new System.Drawing.Font("ＭＳ ゴシック", 10F);
            this.txtSyoken3.GridLine = new GrapeCity.Win.Input.Interop.Line(GrapeCity.Win.Input.Interop.LineStyle.None, new System.Drawing.Color());
            this.txtSyoken3.ImeMode = System.Windows.Forms.ImeMode.Hiragana;
            this.txtSyoken3.Location = new System.Drawing.Point(167, 307);
            this.txtSyoken3.Multiline = true;
            this.txtSyoken3.Name = "txtSyoken3";
            this.txtSyoken3.NoChangeBackColor = false;
            this.txtSyoken3.ScrollBarControl = true;
            this.txtSyoken3.ShowContextMenu = false;
            this.txtSyoken3.Size = new System.Drawing.Size(350, 240);
            this.txtSyoken3.TabIndex = 3;
            this.txtSyoken3.TagSave = false;
            this.txtSyoken3.TextHAlign = GrapeCity.Win.Input.Interop.AlignHorizontal.Left;
            this.txtSyoken3.TextMargins = new GrapeCity.Win.Input.Interop.Margins(0, 0, 0, 0);
            this.txtSyoken3.TextVAlign = GrapeCity.Win.Input.Interop.AlignVertical.Top;
            this.txtSyoken3.WrapMode = GrapeCity.Win.Input.Interop.WrapMode.Character;
            //
            //lblGaki9
            //
            this.lblGaki9.BackColor = System.Drawing.Color.FromArgb(((int)(((byte)(230)))), ((int)(((byte)(225)))), ((int)(((byte)(205)))));
            this.lblGaki9.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
            this.lblGaki9.Font = new System.Drawing.Font("ＭＳ ゴシック", 11.25F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.lblGaki9.ForeColor = System.Drawing.Color.FromArgb(((int)(((byte)(110)))), ((int)(((byte)(90)))), ((int)(((byte)(75)))));
            this.lblGaki9.Location = new System.Drawing.Point(516, 274);
            this.lblGaki9.Name = "lblGaki9";
            this.lblGaki9.Size = new System.Drawing.Size(350, 34);
            this.lblGaki9.TabIndex = 2631;
            this.lblGaki9.Text = "年間";
            this.lblGaki9.TextAlign = System.Drawing.ContentAlignment.MiddleCenter;
            //
            //lblGaki3
            //
            this.lblGaki3.BackColor = System.Drawing.Color.FromArgb(((int)(((byte)(230)))), ((int)(((byte)(225)))), ((int)(((byte)(205)))));
            this.lblGaki3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
            this.lblGaki3.Font = new System.Drawing.Font("ＭＳ ゴシック", 11.25F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.lblGaki3.ForeColor = System.Drawing.Color.FromArgb(((int)(((byte)(110)))), ((int)(((byte)(90)))), ((int)(((byte)(75)))));
            this.lblGaki3.Location = new System.Drawing.Point(167, 274);
            this.lblGaki3.Name = "lblGaki3";
            this.lblGaki3.Size = new System.Drawing.Size(350, 34);
            this.lblGaki3.TabIndex = 2630;
            this.lblGaki3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter;
            //
            //btnPasteNote
            //
            this.btnPasteNote.BackColor = System.Drawing.Color.Transparent;
            this.btnPasteNote.ImageName = "B_みまもりノートの貼り付け";
            this.btnPasteNote.Location = new System.Drawing.Point(14, 215);
            this.btnPasteNote.Name = "btnPasteNote";
            this.btnPasteNote.Size = new System.Drawing.Size(185, 33);
            this.btnPasteNote.TabIndex = 5;
            //
            //btnDotokuAyumi
            //
            this.btnDotokuAyumi.BackColor = System.Drawing.Color.Transparent;
            this.btnDotokuAyumi.Caption = "成長の記録【道徳】を開く";
            this.btnDotokuAyumi.CaptionOffsetY = 1;
            this.btnDotokuAyumi.CaptionPosition = ComControl.ComHimaForm.enumPosition.なし;
            this.btnDotokuAyumi.Font = new System.Drawing.Font("メイリオ", 9.75F, System.Drawing.FontStyle.Bold);
            this.btnDotokuAyumi.ForeColor = System.Drawing.Color.White;
            this.btnDotokuAyumi.ImageName = "B_blue";
            this.btnDotokuAyumi.Location = new System.Drawing.Point(14, 86);
            this.btnDotokuAyumi.Margin = new System.Windows.Forms.Padding(4, 5, 4, 5);
            this.btnDotokuAyumi.Name = "btnDotokuAyumi";
            this.btnDotokuAyumi.Size = new System.Drawing.Size(185, 33);
            this.btnDotokuAyumi.TabIndex = 2;
            //
            //pnlFontControlMeya
            //
            this.pnlFontControlMeya.ArrangeValue = 2;
            this.pnlFontControlMeya.BackColor = System.Drawing.Color.White;
            this.pnlFontControlMeya.Controls.Add(this.lblMeyasu);
            this.pnlFontControlMeya.Font = new System.Drawing.Font("メイリオ", 11F, System.Drawing.FontStyle.Bold);
            this.pnlFontControlMeya.Location = new System.Drawing.Point(0, 252);
            this.pnlFontControlMeya.Name = "pnlFontControlMeya";
            this.pnlFontControlMeya.Padding = new System.Windows.Forms.Padding(10);
            this.pnlFontControlMeya.Size = new System.Drawing.Size(212, 65);
            this.pnlFontControlMeya.TabIndex = 16;
            this.pnlFontControlMeya.Title = "入力した文字数";
            //
            //lblMeyasu
            //
            this.lblMeyasu.Font = new System.Drawing.Font("ＭＳ ゴシック", 12F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.lblMeyasu.Location = new System.Drawing.Point(17, 35);
            this.lblMeyasu.Name = "lblMeyasu";
            this.lblMeyasu.Size = new System.Drawing.Size(169, 20);
            this.lblMeyasu.TabIndex = 1968;
            this.lblMeyasu.Text = "  150 ／ 150文字";
            this.lblMeyasu.TextAlign = System.Drawing.ContentAlignment.MiddleRight;
            //
            //F_Syoken
            //
            this.AutoScaleDimensions = new System.Drawing.SizeF(6F, 12F);
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
            this.ClientSize = new System.Drawing.Size(1140, 690);
            this.EXCELボタン = false;
            this.IconImage = ComControl.ComHimaForm.タイトルアイコン.新所見;
            this.MaximizeBox = false;
            this.MaximumSize = new System.Drawing.Size(1156, 728);
            this.MenuNo = ComShare.CS.clsCst.メニューNO.Drill;
            this.Name = "F_Syoken";
            this.Tag = "";
            this.Title = "総合所見の編集";
            this.UNDOREDO使用 = true;
            this.UNDOREDO児童リスト = lstJido;
            this.UseMaximumButton = false;
            this.キャンセルボタン = true;
            this.キャンセルボタン種類 = ComControl.ComHimaFormB.キャンセル種類.終了;
            this.全校年度コンボ使用 = false;
            this.印刷ボタン = ComControl.ComHimaFormB.印刷種類.非表示;
            this.学期コンボ種類 = ComControl.ComHimaFormB.学期種類.学期制;
            this.教科コンボ使用 = false;
            this.教科フレーム = ComControl.ComHimaFormB.教科フレーム種類.なし;
            this.pnlRight.ResumeLayout(false);
            this.pnlFill.ResumeLayout(false);
            this.pnlBase.ResumeLayout(false);
            ((System.ComponentModel.ISupportInitialize)this.picSubject6).EndInit();
            ((System.ComponentModel.ISupportInitialize)this.picSubject7).EndInit();
            ((System.ComponentModel.ISupportInitialize)this.picSubject8).EndInit();
            ((System.ComponentModel.ISupportInitialize)this.picSubject4).EndInit();
            ((System.ComponentModel.ISupportInitialize)this.picSubject9).EndInit();
            ((System.ComponentModel.ISupportInitialize)this.picSubject1).EndInit();
            ((System.ComponentModel.ISupportInitialize)this.picSubject2).EndInit();
            ((System.ComponentModel.ISupportInitialize)this.picSubject3).EndInit();
            ((System.ComponentModel.ISupportInitialize)this.picSubject5).EndInit();
            ((System.ComponentModel.ISupportInitialize)this.txtSyoken1).EndInit();
            ((System.ComponentModel.ISupportInitialize)this.txtSyoken2).EndInit();
            ((System.ComponentModel.ISupportInitialize)this.txtSyoken9).EndInit();
            ((System.ComponentModel.ISupportInitialize)this.txtSyoken3).EndInit();
            this.pnlFontControlMeya.ResumeLayout(false);
            this.ResumeLayout(false);

        }

        private System.Windows.Forms.Label _Label8;

        internal virtual System.Windows.Forms.Label Label8
        {
            [System.Diagnostics.DebuggerNonUserCode()]
            get
            {
                return _Label8;
            }
            [System.Diagnostics.DebuggerNonUserCode(), System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                _Label8 = value;
            }
        }

        private System.Windows.Forms.Label _Label9;

        internal virtual System.Windows.Forms.Label Label9
        {
            [System.Diagnostics.DebuggerNonUserCode()]
            get
            {
                return _Label9;
            }
            [System.Diagnostics.DebuggerNonUserCode(), System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                _Label9 = value;
            }
        }

        private System.Windows.Forms.Label _Label10;

        internal virtual System.Windows.Forms.Label Label10
        {
            [System.Diagnostics.DebuggerNonUserCode()]
            get
            {
                return _Label10;
            }
            [System.Diagnostics.DebuggerNonUserCode(), System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                _Label10 = value;
            }
        }

        private System.Windows.Forms.Label _Label14;

        internal virtual System.Windows.Forms.Label Label14
        {
            [System.Diagnostics.DebuggerNonUserCode()]
            get
            {
                return _Label14;
            }
            [System.Diagnostics.DebuggerNonUserCode(), System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                _Label14 = value;
            }
        }

        private System.Windows.Forms.Label _Label15;

        internal virtual System.Windows.Forms.Label Label15
        {
            [System.Diagnostics.DebuggerNonUserCode()]
            get
            {
                return _Label15;
            }
            [System.Diagnostics.DebuggerNonUserCode(), System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                _Label15 = value;
            }
        }

        private System.Windows.Forms.Label _Label7;

        internal virtual System.Windows.Forms.Label Label7
        {
            [System.Diagnostics.DebuggerNonUserCode()]
            get
            {
                return _Label7;
            }
            [System.Diagnostics.DebuggerNonUserCode(), System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                _Label7 = value;
            }
        }

        private ComControl.ComListJido _lstJido;

        internal virtual ComControl.ComListJido lstJido
        {
            [System.Diagnostics.DebuggerNonUserCode()]
            get
            {
                return _lstJido;
            }
            [System.Diagnostics.DebuggerNonUserCode(), System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                ComControl.ComListJido.SelectedIndexChangedEventHandler value_SelectedIndexChanged = lstJido_SelectedIndexChanged;
                if (_lstJido != null)
                {
                    _lstJido.SelectedIndexChanged -= value_SelectedIndexChanged;
                }

                _lstJido = value;
                if (_lstJido != null)
                {
                    _lstJido.SelectedIndexChanged += value_SelectedIndexChanged;
                }
            }
        }

        private ComControl.ComHimaButton _btnAllInput;

        internal virtual ComControl.ComHimaButton btnAllInput
        {
            [System.Diagnostics.DebuggerNonUserCode()]
            get
            {
                return _btnAllInput;
            }
            [System.Diagnostics.DebuggerNonUserCode(), System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                EventHandler value_Click = btnAllInput_Click;
                if (_btnAllInput != null)
                {
                    _btnAllInput.Click -= value_Click;
                }

                _btnAllInput = value;
                if (_btnAllInput != null)
                {
                    _btnAllInput.Click += value_Click;
                }
            }
        }

        private ComControl.ComHimaButton _btnPasteAyumi;

        internal virtual ComControl.ComHimaButton btnPasteAyumi
        {
            [System.Diagnostics.DebuggerNonUserCode()]
            get
            {
                return _btnPasteAyumi;
            }
            [System.Diagnostics.DebuggerNonUserCode(), System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                EventHandler value_Click = btnPasteAyumi_Click;
                if (_btnPasteAyumi != null)
                {
                    _btnPasteAyumi.Click -= value_Click;
                }

                _btnPasteAyumi = value;
                if (_btnPasteAyumi != null)
                {
                    _btnPasteAyumi.Click += value_Click;
                }
            }
        }

        private ComControl.ComHimaButton _btnPasteJido;

        internal virtual ComControl.ComHimaButton btnPasteJido
        {
            [System.Diagnostics.DebuggerNonUserCode()]
            get
            {
                return _btnPasteJido;
            }
            [System.Diagnostics.DebuggerNonUserCode(), System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                EventHandler value_Click = btnPasteJido_Click;
                if (_btnPasteJido != null)
                {
                    _btnPasteJido.Click -= value_Click;
                }

                _btnPasteJido = value;
                if (_btnPasteJido != null)
                {
                    _btnPasteJido.Click += value_Click;
                }
            }
        }

        private ComControl.ComHimaButton _btnBunrei;

        internal virtual ComControl.ComHimaButton btnBunrei
        {
            [System.Diagnostics.DebuggerNonUserCode()]
            get
            {
                return _btnBunrei;
            }
            [System.Diagnostics.DebuggerNonUserCode(), System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                EventHandler value_Click = btnBunrei_Click;
                if (_btnBunrei != null)
                {
                    _btnBunrei.Click -= value_Click;
                }

                _btnBunrei = value;
                if (_btnBunrei != null)
                {
                    _btnBunrei.Click += value_Click;
                }
            }
        }

        private ComControl.ComHimaButton _btnBunreiSel;

        internal virtual ComControl.ComHimaButton btnBunreiSel
        {
            [System.Diagnostics.DebuggerNonUserCode()]
            get
            {
                return _btnBunreiSel;
            }
            [System.Diagnostics.DebuggerNonUserCode(), System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                EventHandler value_Click = btnBunreiExec_Click;
                if (_btnBunreiSel != null)
                {
                    _btnBunreiSel.Click -= value_Click;
                }

                _btnBunreiSel = value;
                if (_btnBunreiSel != null)
                {
                    _btnBunreiSel.Click += value_Click;
                }
            }
        }

        private ComControl.ComHimaButton _btnBunreiAll;

        internal virtual ComControl.ComHimaButton btnBunreiAll
        {
            [System.Diagnostics.DebuggerNonUserCode()]
            get
            {
                return _btnBunreiAll;
            }
            [System.Diagnostics.DebuggerNonUserCode(), System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                EventHandler value_Click = btnBunreiExec_Click;
                if (_btnBunreiAll != null)
                {
                    _btnBunreiAll.Click -= value_Click;
                }

                _btnBunreiAll = value;
                if (_btnBunreiAll != null)
                {
                    _btnBunreiAll.Click += value_Click;
                }
            }
        }

        private ComControl.ComEdit _txtSyoken9;

        internal virtual ComControl.ComEdit txtSyoken9
        {
            [System.Diagnostics.DebuggerNonUserCode()]
            get
            {
                return _txtSyoken9;
            }
            [System.Diagnostics.DebuggerNonUserCode(), System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                EventHandler value_TextChanged = txtSyoken_TextChanged;
                EventHandler value_Enter = txtSyoken_Enter;
                if (_txtSyoken9 != null)
                {
                    _txtSyoken9.TextChanged -= value_TextChanged;
                    _txtSyoken9.Enter -= value_Enter;
                }

                _txtSyoken9 = value;
                if (_txtSyoken9 != null)
                {
                    _txtSyoken9.TextChanged += value_TextChanged;
                    _txtSyoken9.Enter += value_Enter;
                }
            }
        }

        private ComControl.ComEdit _txtSyoken3;

        internal virtual ComControl.ComEdit txtSyoken3
        {
            [System.Diagnostics.DebuggerNonUserCode()]
            get
            {
                return _txtSyoken3;
            }
            [System.Diagnostics.DebuggerNonUserCode(), System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                EventHandler value_TextChanged = txtSyoken_TextChanged;
                EventHandler value_Enter = txtSyoken_Enter;
                if (_txtSyoken3 != null)
                {
                    _txtSyoken3.TextChanged -= value_TextChanged;
                    _txtSyoken3.Enter -= value_Enter;
                }

                _txtSyoken3 = value;
                if (_txtSyoken3 != null)
                {
                    _txtSyoken3.TextChanged += value_TextChanged;
                    _txtSyoken3.Enter += value_Enter;
                }
            }
        }

        private System.Windows.Forms.Label _lblGaki9;

        internal virtual System.Windows.Forms.Label lblGaki9
        {
            [System.Diagnostics.DebuggerNonUserCode()]
            get
            {
                return _lblGaki9;
            }
            [System.Diagnostics.DebuggerNonUserCode(), System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                _lblGaki9 = value;
            }
        }

        private System.Windows.Forms.Label _lblGaki3;

        internal virtual System.Windows.Forms.Label lblGaki3
        {
            [System.Diagnostics.DebuggerNonUserCode()]
            get
            {
                return _lblGaki3;
            }
            [System.Diagnostics.DebuggerNonUserCode(), System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                _lblGaki3 = value;
            }
        }

        private ComControl.ComEdit _txtSyoken2;

        internal virtual ComControl.ComEdit txtSyoken2
        {
            [System.Diagnostics.DebuggerNonUserCode()]
            get
            {
                return _txtSyoken2;
            }
            [System.Diagnostics.DebuggerNonUserCode(), System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                EventHandler value_TextChanged = txtSyoken_TextChanged;
                EventHandler value_Enter = txtSyoken_Enter;
                if (_txtSyoken2 != null)
                {
                    _txtSyoken2.TextChanged -= value_TextChanged;
                    _txtSyoken2.Enter -= value_Enter;
                }

                _txtSyoken2 = value;
                if (_txtSyoken2 != null)
                {
                    _txtSyoken2.TextChanged += value_TextChanged;
                    _txtSyoken2.Enter += value_Enter;
                }
            }
        }

        private ComControl.ComEdit _txtSyoken1;

        internal virtual ComControl.ComEdit txtSyoken1
        {
            [System.Diagnostics.DebuggerNonUserCode()]
            get
            {
                return _txtSyoken1;
            }
            [System.Diagnostics.DebuggerNonUserCode(), System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                EventHandler value_TextChanged = txtSyoken_TextChanged;
                EventHandler value_Enter = txtSyoken_Enter;
                if (_txtSyoken1 != null)
                {
                    _txtSyoken1.TextChanged -= value_TextChanged;
                    _txtSyoken1.Enter -= value_Enter;
                }

                _txtSyoken1 = value;
                if (_txtSyoken1 != null)
                {
                    _txtSyoken1.TextChanged += value_TextChanged;
                    _txtSyoken1.Enter += value_Enter;
                }
            }
        }

        private System.Windows.Forms.Label _lblGaki2;

        internal virtual System.Windows.Forms.Label lblGaki2
        {
            [System.Diagnostics.DebuggerNonUserCode()]
            get
            {
                return _lblGaki2;
            }
            [System.Diagnostics.DebuggerNonUserCode(), System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                _lblGaki2 = value;
            }
        }

        private System.Windows.Forms.Label _lblGaki1;

        internal virtual System.Windows.Forms.Label lblGaki1
        {
            [System.Diagnostics.DebuggerNonUserCode()]
            get
            {
                return _lblGaki1;
            }
            [System.Diagnostics.DebuggerNonUserCode(), System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                _lblGaki1 = value;
            }
        }

        private ComControl.ComHimaButton _btnPasteNote;

        internal virtual ComControl.ComHimaButton btnPasteNote
        {
            [System.Diagnostics.DebuggerNonUserCode()]
            get
            {
                return _btnPasteNote;
            }
            [System.Diagnostics.DebuggerNonUserCode(), System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                EventHandler value_Click = btnPasteNote_Click;
                if (_btnPasteNote != null)
                {
                    _btnPasteNote.Click -= value_Click;
                }

                _btnPasteNote = value;
                if (_btnPasteNote != null)
                {
                    _btnPasteNote.Click += value_Click;
                }
            }
        }

        private ComControl.ComHimaButton _btnDotokuAyumi;

        internal virtual ComControl.ComHimaButton btnDotokuAyumi
        {
            [System.Diagnostics.DebuggerNonUserCode()]
            get
            {
                return _btnDotokuAyumi;
            }
            [System.Diagnostics.DebuggerNonUserCode(), System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                EventHandler value_Click = btnDotokuAyumi_Click;
                if (_btnDotokuAyumi != null)
                {
                    _btnDotokuAyumi.Click -= value_Click;
                }

                _btnDotokuAyumi = value;
                if (_btnDotokuAyumi != null)
                {
                    _btnDotokuAyumi.Click += value_Click;
                }
            }
        }

        private ComControl.ComHimaSubPanel _pnlFontControlMeya;

        internal virtual ComControl.ComHimaSubPanel pnlFontControlMeya
        {
            [System.Diagnostics.DebuggerNonUserCode()]
            get
            {
                return _pnlFontControlMeya;
            }
            [System.Diagnostics.DebuggerNonUserCode(), System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                _pnlFontControlMeya = value;
            }
        }

        private System.Windows.Forms.Label _lblMeyasu;

        internal virtual System.Windows.Forms.Label lblMeyasu
        {
            [System.Diagnostics.DebuggerNonUserCode()]
            get
            {
                return _lblMeyasu;
            }
            [System.Diagnostics.DebuggerNonUserCode(), System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                _lblMeyasu = value;
            }
        }
    }
}
