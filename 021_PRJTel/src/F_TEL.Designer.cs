using Microsoft.VisualBasic;
using Microsoft.VisualBasic.CompilerServices;
using System;
using System.ComponentModel;
using System.Diagnostics;
using System.Drawing;
using System.Runtime.CompilerServices;
using System.Windows.Forms;
using ComClass;

namespace PRJ_Tel
{
    partial class F_TEL : ComControl.ComHimaFormC
    {

        // Form は dispose をオーバーライドして、コンポーネント一覧をクリーンアップします。
        [DebuggerNonUserCode()]
        protected override void Dispose(bool disposing)
        {
            try
            {
                if (disposing && components != null)
                {
                    components.Dispose();
                }
            }
            finally
            {
                base.Dispose(disposing);
            }
        }

        // 設計者で必要です。
        private System.ComponentModel.IContainer components;

        // メモ: 以下のプロシージャは設計者で必要です。
        // 変更には設計者を使用します。  
        // コード エディターは使用しないでください。
        [DebuggerStepThrough()]
        private void InitializeComponent()
        {
            components = new System.ComponentModel.Container();
            lstJido = new ComControl.ComListJido();
            btnUndoSel = new ComControl.ComHimaButton();
            XlsCreator1 = new ComControl.ComExcel(components);
            Label24 = new System.Windows.Forms.Label();
            Panel3 = new System.Windows.Forms.Panel();
            txtBiko = new ComControl.ComEdit();
            Label11 = new System.Windows.Forms.Label();
            Label18 = new System.Windows.Forms.Label();
            Label1 = new System.Windows.Forms.Label();
            Panel1 = new System.Windows.Forms.Panel();
            txtTeacherTel = new ComControl.ComEdit();
            txtTeacherName = new ComControl.ComEdit();
            Label2 = new System.Windows.Forms.Label();
            Label6 = new System.Windows.Forms.Label();
            Panel4 = new System.Windows.Forms.Panel();
            lblSeitoName01 = new clsTel.Label();
            Panel5 = new System.Windows.Forms.Panel();
            txtSchoolTel = new ComControl.ComEdit();
            txtSchoolName = new ComControl.ComEdit();
            Label4 = new System.Windows.Forms.Label();
            Label3 = new System.Windows.Forms.Label();
            Label7 = new System.Windows.Forms.Label();
            Panel6 = new System.Windows.Forms.Panel();
            Label34 = new System.Windows.Forms.Label();
            Label33 = new System.Windows.Forms.Label();
            Label32 = new System.Windows.Forms.Label();
            Label31 = new System.Windows.Forms.Label();
            Label30 = new System.Windows.Forms.Label();
            lblSeitoName66 = new clsTel.Label();
            lblSeitoName60 = new clsTel.Label();
            lblSeitoName65 = new clsTel.Label();
            lblSeitoName59 = new clsTel.Label();
            lblSeitoName64 = new clsTel.Label();
            lblSeitoName58 = new clsTel.Label();
            lblSeitoName63 = new clsTel.Label();
            lblSeitoName57 = new clsTel.Label();
            lblSeitoName62 = new clsTel.Label();
            lblSeitoName56 = new clsTel.Label();
            lblSeitoName61 = new clsTel.Label();
            lblSeitoName55 = new clsTel.Label();
            lblSeitoName06 = new clsTel.Label();
            lblSeitoName54 = new clsTel.Label();
            lblSeitoName48 = new clsTel.Label();
            lblSeitoName53 = new clsTel.Label();
            lblSeitoName47 = new clsTel.Label();
            lblSeitoName52 = new clsTel.Label();
            lblSeitoName46 = new clsTel.Label();
            lblSeitoName51 = new clsTel.Label();
            lblSeitoName45 = new clsTel.Label();
            lblSeitoName50 = new clsTel.Label();
            lblSeitoName44 = new clsTel.Label();
            lblSeitoName49 = new clsTel.Label();
            lblSeitoName43 = new clsTel.Label();
            lblSeitoName05 = new clsTel.Label();
            lblSeitoName42 = new clsTel.Label();
            lblSeitoName36 = new clsTel.Label();
            lblSeitoName41 = new clsTel.Label();
            lblSeitoName35 = new clsTel.Label();
            lblSeitoName40 = new clsTel.Label();
            lblSeitoName34 = new clsTel.Label();
            lblSeitoName39 = new clsTel.Label();
            lblSeitoName33 = new clsTel.Label();
            lblSeitoName38 = new clsTel.Label();
            lblSeitoName32 = new clsTel.Label();
            lblSeitoName37 = new clsTel.Label();
            lblSeitoName31 = new clsTel.Label();
            lblSeitoName04 = new clsTel.Label();
            lblSeitoName30 = new clsTel.Label();
            lblSeitoName24 = new clsTel.Label();
            lblSeitoName29 = new clsTel.Label();
            lblSeitoName23 = new clsTel.Label();
            lblSeitoName28 = new clsTel.Label();
            lblSeitoName22 = new clsTel.Label();
            lblSeitoName27 = new clsTel.Label();
            lblSeitoName21 = new clsTel.Label();
            lblSeitoName26 = new clsTel.Label();
            lblSeitoName20 = new clsTel.Label();
            lblSeitoName25 = new clsTel.Label();
            lblSeitoName19 = new clsTel.Label();
            lblSeitoName03 = new clsTel.Label();
            lblSeitoName18 = new clsTel.Label();
            lblSeitoName12 = new clsTel.Label();
            lblSeitoName17 = new clsTel.Label();
            lblSeitoName11 = new clsTel.Label();
            lblSeitoName16 = new clsTel.Label();
            lblSeitoName10 = new clsTel.Label();
            lblSeitoName15 = new clsTel.Label();
            lblSeitoName09 = new clsTel.Label();
            lblSeitoName14 = new clsTel.Label();
            lblSeitoName08 = new clsTel.Label();
            lblSeitoName13 = new clsTel.Label();
            lblSeitoName07 = new clsTel.Label();
            lblSeitoName02 = new clsTel.Label();
            Label10 = new System.Windows.Forms.Label();
            Label9 = new System.Windows.Forms.Label();
            Label8 = new System.Windows.Forms.Label();
            Label12 = new System.Windows.Forms.Label();
            Label14 = new System.Windows.Forms.Label();
            Label5 = new System.Windows.Forms.Label();
            Label13 = new System.Windows.Forms.Label();
            Label15 = new System.Windows.Forms.Label();
            Label16 = new System.Windows.Forms.Label();
            Label17 = new System.Windows.Forms.Label();
            Label19 = new System.Windows.Forms.Label();
            Label20 = new System.Windows.Forms.Label();
            Label21 = new System.Windows.Forms.Label();
            Label22 = new System.Windows.Forms.Label();
            Label23 = new System.Windows.Forms.Label();
            Label29 = new System.Windows.Forms.Label();
            Label28 = new System.Windows.Forms.Label();
            Label27 = new System.Windows.Forms.Label();
            Label26 = new System.Windows.Forms.Label();
            Label25 = new System.Windows.Forms.Label();
            Label35 = new System.Windows.Forms.Label();
            Label36 = new System.Windows.Forms.Label();
            btnUndoAll = new ComControl.ComHimaButton();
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
            Panel3.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)txtBiko).BeginInit();
            Panel1.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)txtTeacherTel).BeginInit();
            ((System.ComponentModel.ISupportInitialize)txtTeacherName).BeginInit();
            Panel4.SuspendLayout();
            Panel5.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)txtSchoolTel).BeginInit();
            ((System.ComponentModel.ISupportInitialize)txtSchoolName).BeginInit();
            Panel6.SuspendLayout();
            this.SuspendLayout();
            // 
            // pnlRight
            // 
            this.pnlRight.ArrangeValue = 10;
            this.pnlRight.Controls.Add(this.btnUndoAll);
            this.pnlRight.Controls.Add(this.btnUndoSel);
            // 
            // btnClose
            // 
            this.btnClose.ImageName = "メニューに戻る";
            // 
            // pnlFill
            // 
            this.pnlFill.Controls.Add(this.Panel3);
            this.pnlFill.Controls.Add(this.Label24);
            this.pnlFill.Controls.Add(this.lstJido);
            // 
            // cmbSubject
            // 
            this.cmbSubject.Location = new System.Drawing.Point(32, 7);
            // 
            // lstJido
            // 
            this.lstJido.AllowDrop = true;
            this.lstJido.Location = new System.Drawing.Point(3, 1);
            this.lstJido.Margin = new System.Windows.Forms.Padding(10);
            this.lstJido.Name = "lstJido";
            this.lstJido.SelectedIndex = -1;
            this.lstJido.SelectedValue = "";
            this.lstJido.Size = new System.Drawing.Size(160, 554);
            this.lstJido.TabIndex = 2;
            // 
            // btnUndoSel
            // 
            this.btnUndoSel.AutoValidate = System.Windows.Forms.AutoValidate.EnablePreventFocusChange;
            this.btnUndoSel.BackColor = System.Drawing.Color.Transparent;
            this.btnUndoSel.ImageName = "戻す";
            this.btnUndoSel.Location = new System.Drawing.Point(14, 0);
            this.btnUndoSel.Name = "btnUndoSel";
            this.btnUndoSel.Size = new System.Drawing.Size(185, 33);
            this.btnUndoSel.TabIndex = 1;
            // 
            // XlsCreator1
            // 
            this.XlsCreator1.AppParams = null;
            this.XlsCreator1.ChangeNameAddressMode = false;
            this.XlsCreator1.ChangeRefSheetAddressMode = false;
            this.XlsCreator1.DoubleMode = false;
            this.XlsCreator1.TemporaryPath = "";
            // 
            // Label24
            // 
            this.Label24.AutoSize = true;
            this.Label24.Font = new System.Drawing.Font("ＭＳ ゴシック", 11.25f, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, 128);
            this.Label24.Location = new System.Drawing.Point(485, 571);
            this.Label24.Name = "Label24";
            this.Label24.Size = new System.Drawing.Size(399, 15);
            this.Label24.TabIndex = 26;
            this.Label24.Text = "年間評価　◎=よくできた　○=できた　△=もうすこし";
            // 
            // Panel3
            // 
            Panel3.BorderStyle = BorderStyle.FixedSingle;
            Panel3.Controls.Add(txtBiko);
            Panel3.Controls.Add(Label11);
            Panel3.Controls.Add(Label18);
            Panel3.Controls.Add(Label1);
            Panel3.Controls.Add(Panel1);
            Panel3.Controls.Add(Panel4);
            Panel3.Controls.Add(Panel5);
            Panel3.Controls.Add(Label7);
            Panel3.Controls.Add(Panel6);
            Panel3.Controls.Add(Label35);
            Panel3.Controls.Add(Label36);
            Panel3.Location = new System.Drawing.Point(168, 1);
            Panel3.Name = "Panel3";
            Panel3.Size = new System.Drawing.Size(706, 554);
            Panel3.TabIndex = 334;
            // 
            // txtBiko
            // 
            txtBiko.ActiveBackColor = System.Drawing.Color.FromArgb(255, 255, 128);
            txtBiko.AllowDrop = true;
            txtBiko.Font = new System.Drawing.Font("ＭＳ ゴシック", 9f, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, 128);
            txtBiko.ImeMode = System.Windows.Forms.ImeMode.On;
            txtBiko.Location = new System.Drawing.Point(94, 424);
            txtBiko.MaxLength = 150;
            txtBiko.Multiline = true;
            txtBiko.Name = "txtBiko";
            txtBiko.NoChangeBackColor = false;
            txtBiko.ScrollBarControl = true;
            txtBiko.Size = new System.Drawing.Size(593, 89);
            txtBiko.TabIndex = 382;
            txtBiko.TagSave = false;
            txtBiko.TextHAlign = GrapeCity.Win.Input.Interop.AlignHorizontal.Default;
            // 
            // Label11
            // 
            Label11.AutoSize = true;
            Label11.Font = new System.Drawing.Font("ＭＳ ゴシック", 9f, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, 128);
            Label11.Location = new System.Drawing.Point(5, 474);
            Label11.Name = "Label11";
            Label11.Size = new System.Drawing.Size(83, 12);
            Label11.TabIndex = 381;
            Label11.Text = "(150文字まで)";
            Label11.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            // 
            // Label18
            // 
            Label18.AutoSize = true;
            Label18.Font = new System.Drawing.Font("ＭＳ ゴシック", 11.25f, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, 128);
            Label18.Location = new System.Drawing.Point(11, 453);
            Label18.Name = "Label18";
            Label18.Size = new System.Drawing.Size(47, 15);
            Label18.TabIndex = 6;
            Label18.Text = "備 考";
            Label18.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            // 
            // Label1
            // 
            Label1.AutoSize = true;
            Label1.Font = new System.Drawing.Font("ＭＳ ゴシック", 11.25f, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, 128);
            Label1.Location = new System.Drawing.Point(94, 519);
            Label1.Name = "Label1";
            Label1.Size = new System.Drawing.Size(439, 30);
            Label1.TabIndex = 0;
            Label1.Text = "緊急連絡先の電話番号は「家庭情報」で入力してください。\r\n電話番号は印刷プレビューで表示されます。";
            // 
            // Panel1
            // 
            Panel1.BorderStyle = BorderStyle.FixedSingle;
            Panel1.Controls.Add(txtTeacherTel);
            Panel1.Controls.Add(txtTeacherName);
            Panel1.Controls.Add(Label2);
            Panel1.Controls.Add(Label6);
            Panel1.Font = new System.Drawing.Font("ＭＳ ゴシック", 10f);
            Panel1.Location = new System.Drawing.Point(427, 49);
            Panel1.Name = "Panel1";
            Panel1.Size = new System.Drawing.Size(273, 57);
            Panel1.TabIndex = 6;
            // 
            // txtTeacherTel
            // 
            txtTeacherTel.ActiveBackColor = System.Drawing.Color.FromArgb(255, 255, 128);
            txtTeacherTel.AllowDrop = true;
            txtTeacherTel.Font = new System.Drawing.Font("ＭＳ ゴシック", 9f, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, 128);
            txtTeacherTel.ImeMode = System.Windows.Forms.ImeMode.Off;
            txtTeacherTel.Location = new System.Drawing.Point(80, 30);
            txtTeacherTel.MaxLength = 20;
            txtTeacherTel.Name = "txtTeacherTel";
            txtTeacherTel.NoChangeBackColor = false;
            txtTeacherTel.ScrollBarControl = true;
            txtTeacherTel.Size = new System.Drawing.Size(103, 19);
            txtTeacherTel.TabIndex = 5;
            txtTeacherTel.TagSave = false;
            txtTeacherTel.TextHAlign = GrapeCity.Win.Input.Interop.AlignHorizontal.Default;
            // 
            // txtTeacherName
            // 
            txtTeacherName.ActiveBackColor = System.Drawing.Color.FromArgb(255, 255, 128);
            txtTeacherName.AllowDrop = true;
            txtTeacherName.Font = new System.Drawing.Font("ＭＳ ゴシック", 9f, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, 128);
            txtTeacherName.ImeMode = System.Windows.Forms.ImeMode.On;
            txtTeacherName.Location = new System.Drawing.Point(80, 5);
            txtTeacherName.MaxLength = 15;
            txtTeacherName.Name = "txtTeacherName";
            txtTeacherName.NoChangeBackColor = false;
            txtTeacherName.ScrollBarControl = true;
            txtTeacherName.Size = new System.Drawing.Size(187, 19);
            txtTeacherName.TabIndex = 4;
            txtTeacherName.TagSave = false;
            txtTeacherName.Text = "１２３４５６７８９０１２３４５";
            txtTeacherName.TextHAlign = GrapeCity.Win.Input.Interop.AlignHorizontal.Default;
            // 
            // Label2
            // 
            Label2.AutoSize = true;
            Label2.Font = new System.Drawing.Font("ＭＳ ゴシック", 11.25f, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, 128);
            Label2.Location = new System.Drawing.Point(1, 30);
            Label2.Name = "Label2";
            Label2.Size = new System.Drawing.Size(79, 15);
            Label2.TabIndex = 3;
            Label2.Text = "電話番号:";
            Label2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            // 
            // Label6
            // 
            Label6.AutoSize = true;
            Label6.Font = new System.Drawing.Font("ＭＳ ゴシック", 11.25f, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, 128);
            Label6.Location = new System.Drawing.Point(1, 5);
            Label6.Name = "Label6";
            Label6.Size = new System.Drawing.Size(79, 15);
            Label6.TabIndex = 2;
            Label6.Text = "　担任名:";
            Label6.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            // 
            // Panel4
            // 
            Panel4.BorderStyle = BorderStyle.FixedSingle;
            Panel4.Controls.Add(lblSeitoName01);
            Panel4.Font = new System.Drawing.Font("ＭＳ ゴシック", 10f);
            Panel4.Location = new System.Drawing.Point(301, 49);
            Panel4.Name = "Panel4";
            Panel4.Size = new System.Drawing.Size(122, 57);
            Panel4.TabIndex = 7;
            // 
            // lblSeitoName01
            // 
            lblSeitoName01.AllowDrop = true;
            lblSeitoName01.BackColor = System.Drawing.SystemColors.Window;
            lblSeitoName01.BorderStyle = BorderStyle.FixedSingle;
            lblSeitoName01.Font = new System.Drawing.Font("ＭＳ ゴシック", 9f, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, 128);
            lblSeitoName01.ItemIndex = 0;
            {
                var withBlock = lblSeitoName01;
                withBlock.ItemTxt = null;
                withBlock.ItemVal = null;
            }
            lblSeitoName01.Location = new System.Drawing.Point(7, 20);
            lblSeitoName01.Name = "lblSeitoName01";
            lblSeitoName01.Size = new System.Drawing.Size(103, 19);
            lblSeitoName01.TabIndex = 613;
            lblSeitoName01.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            // 
            // Panel5
            // 
            Panel5.BorderStyle = BorderStyle.FixedSingle;
            Panel5.Controls.Add(txtSchoolTel);
            Panel5.Controls.Add(txtSchoolName);
            Panel5.Controls.Add(Label4);
            Panel5.Controls.Add(Label3);
            Panel5.Font = new System.Drawing.Font("ＭＳ ゴシック", 10f);
            Panel5.Location = new System.Drawing.Point(42, 49);
            Panel5.Name = "Panel5";
            Panel5.Size = new System.Drawing.Size(201, 57);
            Panel5.TabIndex = 1;
            // 
            // txtSchoolTel
            // 
            txtSchoolTel.ActiveBackColor = System.Drawing.Color.FromArgb(255, 255, 128);
            txtSchoolTel.AllowDrop = true;
            txtSchoolTel.Font = new System.Drawing.Font("ＭＳ ゴシック", 9f, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, 128);
            txtSchoolTel.ImeMode = System.Windows.Forms.ImeMode.Off;
            txtSchoolTel.Location = new System.Drawing.Point(82, 30);
            txtSchoolTel.MaxLength = 20;
            txtSchoolTel.Name = "txtSchoolTel";
            txtSchoolTel.NoChangeBackColor = false;
            txtSchoolTel.ScrollBarControl = true;
            txtSchoolTel.Size = new System.Drawing.Size(103, 19);
            txtSchoolTel.TabIndex = 4;
            txtSchoolTel.TagSave = false;
            txtSchoolTel.TextHAlign = GrapeCity.Win.Input.Interop.AlignHorizontal.Default;
            // 
            // txtSchoolName
            // 
            txtSchoolName.ActiveBackColor = System.Drawing.Color.FromArgb(255, 255, 128);
            txtSchoolName.AllowDrop = true;
            txtSchoolName.Font = new System.Drawing.Font("ＭＳ ゴシック", 9f, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, 128);
            txtSchoolName.ImeMode = System.Windows.Forms.ImeMode.On;
            txtSchoolName.Location = new System.Drawing.Point(82, 5);
            txtSchoolName.MaxLength = 10;
            txtSchoolName.Name = "txtSchoolName";
            txtSchoolName.NoChangeBackColor = false;
            txtSchoolName.ScrollBarControl = true;
            txtSchoolName.Size = new System.Drawing.Size(103, 19);
            txtSchoolName.TabIndex = 1;
            txtSchoolName.TagSave = false;
            txtSchoolName.TextHAlign = GrapeCity.Win.Input.Interop.AlignHorizontal.Default;
            // 
            // Label4
            // 
            Label4.AutoSize = true;
            Label4.Font = new System.Drawing.Font("ＭＳ ゴシック", 11.25f, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, 128);
            Label4.Location = new System.Drawing.Point(1, 30);
            Label4.Name = "Label4";
            Label4.Size = new System.Drawing.Size(79, 15);
            Label4.TabIndex = 3;
            Label4.Text = "電話番号:";
            Label4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            // 
            // Label3
            // 
            Label3.AutoSize = true;
            Label3.Font = new System.Drawing.Font("ＭＳ ゴシック", 11.25f, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, 128);
            Label3.Location = new System.Drawing.Point(1, 5);
            Label3.Name = "Label3";
            Label3.Size = new System.Drawing.Size(79, 15);
            Label3.TabIndex = 2;
            Label3.Text = "　学校名:";
            Label3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            // 
            // Label7
            // 
            Label7.AutoSize = true;
            Label7.BackColor = System.Drawing.Color.Transparent;
            Label7.Font = new System.Drawing.Font("ＭＳ ゴシック", 11.25f, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, 128);
            Label7.Location = new System.Drawing.Point(7, 6);
            Label7.Name = "Label7";
            Label7.Size = new System.Drawing.Size(655, 30);
            Label7.TabIndex = 0;
            Label7.Text = "左の児童名を選択して連絡網にドラッグ&&ドロップまたは枠内をダブルクリックをします。\r\n配置後はドラッグ&&ドロップで児童の入れ替えができます。";
            // 
            // Panel6
            // 
            Panel6.BorderStyle = BorderStyle.FixedSingle;
            Panel6.Controls.Add(Label34);
            Panel6.Controls.Add(Label33);
            Panel6.Controls.Add(Label32);
            Panel6.Controls.Add(Label31);
            Panel6.Controls.Add(Label30);
            Panel6.Controls.Add(lblSeitoName66);
            Panel6.Controls.Add(lblSeitoName60);
            Panel6.Controls.Add(lblSeitoName65);
            Panel6.Controls.Add(lblSeitoName59);
            Panel6.Controls.Add(lblSeitoName64);
            Panel6.Controls.Add(lblSeitoName58);
            Panel6.Controls.Add(lblSeitoName63);
            Panel6.Controls.Add(lblSeitoName57);
            Panel6.Controls.Add(lblSeitoName62);
            Panel6.Controls.Add(lblSeitoName56);
            Panel6.Controls.Add(lblSeitoName61);
            Panel6.Controls.Add(lblSeitoName55);
            Panel6.Controls.Add(lblSeitoName06);
            Panel6.Controls.Add(lblSeitoName54);
            Panel6.Controls.Add(lblSeitoName48);
            Panel6.Controls.Add(lblSeitoName53);
            Panel6.Controls.Add(lblSeitoName47);
            Panel6.Controls.Add(lblSeitoName52);
            Panel6.Controls.Add(lblSeitoName46);
            Panel6.Controls.Add(lblSeitoName51);
            Panel6.Controls.Add(lblSeitoName45);
            Panel6.Controls.Add(lblSeitoName50);
            Panel6.Controls.Add(lblSeitoName44);
            Panel6.Controls.Add(lblSeitoName49);
            Panel6.Controls.Add(lblSeitoName43);
            Panel6.Controls.Add(lblSeitoName05);
            Panel6.Controls.Add(lblSeitoName42);
            Panel6.Controls.Add(lblSeitoName36);
            Panel6.Controls.Add(lblSeitoName41);
            Panel6.Controls.Add(lblSeitoName35);
            Panel6.Controls.Add(lblSeitoName40);
            Panel6.Controls.Add(lblSeitoName34);
            Panel6.Controls.Add(lblSeitoName39);
            Panel6.Controls.Add(lblSeitoName33);
            Panel6.Controls.Add(lblSeitoName38);
            Panel6.Controls.Add(lblSeitoName32);
            Panel6.Controls.Add(lblSeitoName37);
            Panel6.Controls.Add(lblSeitoName31);
            Panel6.Controls.Add(lblSeitoName04);
            Panel6.Controls.Add(lblSeitoName30);
            Panel6.Controls.Add(lblSeitoName24);
            Panel6.Controls.Add(lblSeitoName29);
            Panel6.Controls.Add(lblSeitoName23);
            Panel6.Controls.Add(lblSeitoName28);
            Panel6.Controls.Add(lblSeitoName22);
            Panel6.Controls.Add(lblSeitoName27);
            Panel6.Controls.Add(lblSeitoName21);
            Panel6.Controls.Add(lblSeitoName26);
            Panel6.Controls.Add(lblSeitoName20);
            Panel6.Controls.Add(lblSeitoName25);
            Panel6.Controls.Add(lblSeitoName19);
            Panel6.Controls.Add(lblSeitoName03);
            Panel6.Controls.Add(lblSeitoName18);
            Panel6.Controls.Add(lblSeitoName12);
            Panel6.Controls.Add(lblSeitoName17);
            Panel6.Controls.Add(lblSeitoName11);
            Panel6.Controls.Add(lblSeitoName16);
            Panel6.Controls.Add(lblSeitoName10);
            Panel6.Controls.Add(lblSeitoName15);
            Panel6.Controls.Add(lblSeitoName09);
            Panel6.Controls.Add(lblSeitoName14);
            Panel6.Controls.Add(lblSeitoName08);
            Panel6.Controls.Add(lblSeitoName13);
            Panel6.Controls.Add(lblSeitoName07);
            Panel6.Controls.Add(lblSeitoName02);
            Panel6.Controls.Add(Label10);
            Panel6.Controls.Add(Label9);
            Panel6.Controls.Add(Label8);
            Panel6.Controls.Add(Label12);
            Panel6.Controls.Add(Label14);
            Panel6.Controls.Add(Label5);
            Panel6.Controls.Add(Label13);
            Panel6.Controls.Add(Label15);
            Panel6.Controls.Add(Label16);
            Panel6.Controls.Add(Label17);
            Panel6.Controls.Add(Label19);
            Panel6.Controls.Add(Label20);
            Panel6.Controls.Add(Label21);
            Panel6.Controls.Add(Label22);
            Panel6.Controls.Add(Label23);
            Panel6.Controls.Add(Label29);
            Panel6.Controls.Add(Label28);
            Panel6.Controls.Add(Label27);
            Panel6.Controls.Add(Label26);
            Panel6.Controls.Add(Label25);
            Panel6.ForeColor = System.Drawing.Color.Black;
            Panel6.Location = new System.Drawing.Point(4, 118);
            Panel6.Name = "Panel6";
            Panel6.Size = new System.Drawing.Size(696, 301);
            Panel6.TabIndex = 343;
            // 
            // Label34
            // 
            Label34.BorderStyle = BorderStyle.FixedSingle;
            Label34.Location = new System.Drawing.Point(116, 251);
            Label34.Name = "Label34";
            Label34.Size = new System.Drawing.Size(1, 27);
            Label34.TabIndex = 697;
            // 
            // Label33
            // 
            Label33.BorderStyle = BorderStyle.FixedSingle;
            Label33.Location = new System.Drawing.Point(116, 193);
            Label33.Name = "Label33";
            Label33.Size = new System.Drawing.Size(1, 27);
            Label33.TabIndex = 696;
            // 
            // Label32
            // 
            Label32.BorderStyle = BorderStyle.FixedSingle;
            Label32.Location = new System.Drawing.Point(116, 134);
            Label32.Name = "Label32";
            Label32.Size = new System.Drawing.Size(1, 27);
            Label32.TabIndex = 695;
            // 
            // Label31
            // 
            Label31.BorderStyle = BorderStyle.FixedSingle;
            Label31.Location = new System.Drawing.Point(116, 76);
            Label31.Name = "Label31";
            Label31.Size = new System.Drawing.Size(1, 27);
            Label31.TabIndex = 694;
            // 
            // Label30
            // 
            Label30.BorderStyle = BorderStyle.FixedSingle;
            Label30.Location = new System.Drawing.Point(116, 16);
            Label30.Name = "Label30";
            Label30.Size = new System.Drawing.Size(1, 27);
            Label30.TabIndex = 693;
            // 
            // lblSeitoName66
            // 
            lblSeitoName66.AllowDrop = true;
            lblSeitoName66.BackColor = System.Drawing.SystemColors.Window;
            lblSeitoName66.BorderStyle = BorderStyle.FixedSingle;
            lblSeitoName66.Font = new System.Drawing.Font("ＭＳ ゴシック", 9f, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, 128);
            lblSeitoName66.ItemIndex = 0;
            {
                var withBlock1 = lblSeitoName66;
                withBlock1.ItemTxt = null;
                withBlock1.ItemVal = null;
            }
            lblSeitoName66.Location = new System.Drawing.Point(608, 269);
            lblSeitoName66.Name = "lblSeitoName66";
            lblSeitoName66.Size = new System.Drawing.Size(82, 19);
            lblSeitoName66.TabIndex = 676;
            lblSeitoName66.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            // 
            // lblSeitoName60
            // 
            lblSeitoName60.AllowDrop = true;
            lblSeitoName60.BackColor = System.Drawing.SystemColors.Window;
            lblSeitoName60.BorderStyle = BorderStyle.FixedSingle;
            lblSeitoName60.Font = new System.Drawing.Font("ＭＳ ゴシック", 9f, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, 128);
            lblSeitoName60.ItemIndex = 0;
            {
                var withBlock2 = lblSeitoName60;
                withBlock2.ItemTxt = null;
                withBlock2.ItemVal = null;
            }
            lblSeitoName60.Location = new System.Drawing.Point(608, 243);
            lblSeitoName60.Name = "lblSeitoName60";
            lblSeitoName60.Size = new System.Drawing.Size(82, 19);
            lblSeitoName60.TabIndex = 675;
            lblSeitoName60.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            // 
            // lblSeitoName65
            // 
            lblSeitoName65.AllowDrop = true;
            lblSeitoName65.BackColor = System.Drawing.SystemColors.Window;
            lblSeitoName65.BorderStyle = BorderStyle.FixedSingle;
            lblSeitoName65.Font = new System.Drawing.Font("ＭＳ ゴシック", 9f, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, 128);
            lblSeitoName65.ItemIndex = 0;
            {
                var withBlock3 = lblSeitoName65;
                withBlock3.ItemTxt = null;
                withBlock3.ItemVal = null;
            }
            lblSeitoName65.Location = new System.Drawing.Point(512, 269);
            lblSeitoName65.Name = "lblSeitoName65";
            lblSeitoName65.Size = new System.Drawing.Size(82, 19);
            lblSeitoName65.TabIndex = 674;
            lblSeitoName65.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            // 
            // lblSeitoName59
            // 
            lblSeitoName59.AllowDrop = true;
            lblSeitoName59.BackColor = System.Drawing.SystemColors.Window;
            lblSeitoName59.BorderStyle = BorderStyle.FixedSingle;
            lblSeitoName59.Font = new System.Drawing.Font("ＭＳ ゴシック", 9f, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, 128);
            lblSeitoName59.ItemIndex = 0;
            {
                var withBlock4 = lblSeitoName59;
                withBlock4.ItemTxt = null;
                withBlock4.ItemVal = null;
            }
            lblSeitoName59.Location = new System.Drawing.Point(512, 243);
            lblSeitoName59.Name = "lblSeitoName59";
            lblSeitoName59.Size = new System.Drawing.Size(82, 19);
            lblSeitoName59.TabIndex = 673;
            lblSeitoName59.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            // 
            // lblSeitoName64
            // 
            lblSeitoName64.AllowDrop = true;
            lblSeitoName64.BackColor = System.Drawing.SystemColors.Window;
            lblSeitoName64.BorderStyle = BorderStyle.FixedSingle;
            lblSeitoName64.Font = new System.Drawing.Font("ＭＳ ゴシック", 9f, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, 128);
            lblSeitoName64.ItemIndex = 0;
            {
                var withBlock5 = lblSeitoName64;
                withBlock5.ItemTxt = null;
                withBlock5.ItemVal = null;
            }
            lblSeitoName64.Location = new System.Drawing.Point(416, 269);
            lblSeitoName64.Name = "lblSeitoName64";
            lblSeitoName64.Size = new System.Drawing.Size(82, 19);
            lblSeitoName64.TabIndex = 672;
            lblSeitoName64.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            // 
            // lblSeitoName58
            // 
            lblSeitoName58.AllowDrop = true;
            lblSeitoName58.BackColor = System.Drawing.SystemColors.Window;
            lblSeitoName58.BorderStyle = BorderStyle.FixedSingle;
            lblSeitoName58.Font = new System.Drawing.Font("ＭＳ ゴシック", 9f, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, 128);
            lblSeitoName58.ItemIndex = 0;
            {
                var withBlock6 = lblSeitoName58;
                withBlock6.ItemTxt = null;
                withBlock6.ItemVal = null;
            }
            lblSeitoName58.Location = new System.Drawing.Point(416, 243);
            lblSeitoName58.Name = "lblSeitoName58";
            lblSeitoName58.Size = new System.Drawing.Size(82, 19);
            lblSeitoName58.TabIndex = 671;
            lblSeitoName58.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            // 
            // lblSeitoName63
            // 
            lblSeitoName63.AllowDrop = true;
            lblSeitoName63.BackColor = System.Drawing.SystemColors.Window;
            lblSeitoName63.BorderStyle = BorderStyle.FixedSingle;
            lblSeitoName63.Font = new System.Drawing.Font("ＭＳ ゴシック", 9f, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, 128);
            lblSeitoName63.ItemIndex = 0;
            {
                var withBlock7 = lblSeitoName63;
                withBlock7.ItemTxt = null;
                withBlock7.ItemVal = null;
            }
            lblSeitoName63.Location = new System.Drawing.Point(319, 269);
            lblSeitoName63.Name = "lblSeitoName63";
            lblSeitoName63.Size = new System.Drawing.Size(82, 19);
            lblSeitoName63.TabIndex = 670;
            lblSeitoName63.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            // 
            // lblSeitoName57
            // 
            lblSeitoName57.AllowDrop = true;
            lblSeitoName57.BackColor = System.Drawing.SystemColors.Window;
            lblSeitoName57.BorderStyle = BorderStyle.FixedSingle;
            lblSeitoName57.Font = new System.Drawing.Font("ＭＳ ゴシック", 9f, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, 128);
            lblSeitoName57.ItemIndex = 0;
            {
                var withBlock8 = lblSeitoName57;
                withBlock8.ItemTxt = null;
                withBlock8.ItemVal = null;
            }
            lblSeitoName57.Location = new System.Drawing.Point(319, 243);
            lblSeitoName57.Name = "lblSeitoName57";
            lblSeitoName57.Size = new System.Drawing.Size(82, 19);
            lblSeitoName57.TabIndex = 669;
            lblSeitoName57.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            // 
            // lblSeitoName62
            // 
            lblSeitoName62.AllowDrop = true;
            lblSeitoName62.BackColor = System.Drawing.SystemColors.Window;
            lblSeitoName62.BorderStyle = BorderStyle.FixedSingle;
            lblSeitoName62.Font = new System.Drawing.Font("ＭＳ ゴシック", 9f, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, 128);
            lblSeitoName62.ItemIndex = 0;
            {
                var withBlock9 = lblSeitoName62;
                withBlock9.ItemTxt = null;
                withBlock9.ItemVal = null;
            }
            lblSeitoName62.Location = new System.Drawing.Point(222, 269);
            lblSeitoName62.Name = "lblSeitoName62";
            lblSeitoName62.Size = new System.Drawing.Size(82, 19);
            lblSeitoName62.TabIndex = 668;
            lblSeitoName62.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            // 
            // lblSeitoName56
            // 
            lblSeitoName56.AllowDrop = true;
            lblSeitoName56.BackColor = System.Drawing.SystemColors.Window;
            lblSeitoName56.BorderStyle = BorderStyle.FixedSingle;
            lblSeitoName56.Font = new System.Drawing.Font("ＭＳ ゴシック", 9f, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, 128);
            lblSeitoName56.ItemIndex = 0;
            {
                var withBlock10 = lblSeitoName56;
                withBlock10.ItemTxt = null;
                withBlock10.ItemVal = null;
            }
            lblSeitoName56.Location = new System.Drawing.Point(222, 243);
            lblSeitoName56.Name = "lblSeitoName56";
            lblSeitoName56.Size = new System.Drawing.Size(82, 19);
            lblSeitoName56.TabIndex = 667;
            lblSeitoName56.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            // 
            // lblSeitoName61
            // 
            lblSeitoName61.AllowDrop = true;
            lblSeitoName61.BackColor = System.Drawing.SystemColors.Window;
            lblSeitoName61.BorderStyle = BorderStyle.FixedSingle;
            lblSeitoName61.Font = new System.Drawing.Font("ＭＳ ゴシック", 9f, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, 128);
            lblSeitoName61.ItemIndex = 0;
            {
                var withBlock11 = lblSeitoName61;
                withBlock11.ItemTxt = null;
                withBlock11.ItemVal = null;
            }
            lblSeitoName61.Location = new System.Drawing.Point(126, 269);
            lblSeitoName61.Name = "lblSeitoName61";
            lblSeitoName61.Size = new System.Drawing.Size(82, 19);
            lblSeitoName61.TabIndex = 666;
            lblSeitoName61.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            // 
            // lblSeitoName55
            // 
            lblSeitoName55.AllowDrop = true;
            lblSeitoName55.BackColor = System.Drawing.SystemColors.Window;
            lblSeitoName55.BorderStyle = BorderStyle.FixedSingle;
            lblSeitoName55.Font = new System.Drawing.Font("ＭＳ ゴシック", 9f, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, 128);
            lblSeitoName55.ItemIndex = 0;
            {
                var withBlock12 = lblSeitoName55;
                withBlock12.ItemTxt = null;
                withBlock12.ItemVal = null;
            }
            lblSeitoName55.Location = new System.Drawing.Point(126, 243);
            lblSeitoName55.Name = "lblSeitoName55";
            lblSeitoName55.Size = new System.Drawing.Size(82, 19);
            lblSeitoName55.TabIndex = 665;
            lblSeitoName55.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            // 
            // lblSeitoName06
            // 
            lblSeitoName06.AllowDrop = true;
            lblSeitoName06.BackColor = System.Drawing.SystemColors.Window;
            lblSeitoName06.BorderStyle = BorderStyle.FixedSingle;
            lblSeitoName06.Font = new System.Drawing.Font("ＭＳ ゴシック", 9f, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, 128);
            lblSeitoName06.ItemIndex = 0;
            {
                var withBlock13 = lblSeitoName06;
                withBlock13.ItemTxt = null;
                withBlock13.ItemVal = null;
            }
            lblSeitoName06.Location = new System.Drawing.Point(23, 255);
            lblSeitoName06.Name = "lblSeitoName06";
            lblSeitoName06.Size = new System.Drawing.Size(82, 19);
            lblSeitoName06.TabIndex = 664;
            lblSeitoName06.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            // 
            // lblSeitoName54
            // 
            lblSeitoName54.AllowDrop = true;
            lblSeitoName54.BackColor = System.Drawing.SystemColors.Window;
            lblSeitoName54.BorderStyle = BorderStyle.FixedSingle;
            lblSeitoName54.Font = new System.Drawing.Font("ＭＳ ゴシック", 9f, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, 128);
            lblSeitoName54.ItemIndex = 0;
            {
                var withBlock14 = lblSeitoName54;
                withBlock14.ItemTxt = null;
                withBlock14.ItemVal = null;
            }
            lblSeitoName54.Location = new System.Drawing.Point(608, 210);
            lblSeitoName54.Name = "lblSeitoName54";
            lblSeitoName54.Size = new System.Drawing.Size(82, 19);
            lblSeitoName54.TabIndex = 663;
            lblSeitoName54.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            // 
            // lblSeitoName48
            // 
            lblSeitoName48.AllowDrop = true;
            lblSeitoName48.BackColor = System.Drawing.SystemColors.Window;
            lblSeitoName48.BorderStyle = BorderStyle.FixedSingle;
            lblSeitoName48.Font = new System.Drawing.Font("ＭＳ ゴシック", 9f, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, 128);
            lblSeitoName48.ItemIndex = 0;
            {
                var withBlock15 = lblSeitoName48;
                withBlock15.ItemTxt = null;
                withBlock15.ItemVal = null;
            }
            lblSeitoName48.Location = new System.Drawing.Point(608, 184);
            lblSeitoName48.Name = "lblSeitoName48";
            lblSeitoName48.Size = new System.Drawing.Size(82, 19);
            lblSeitoName48.TabIndex = 662;
            lblSeitoName48.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            // 
            // lblSeitoName53
            // 
            lblSeitoName53.AllowDrop = true;
            lblSeitoName53.BackColor = System.Drawing.SystemColors.Window;
            lblSeitoName53.BorderStyle = BorderStyle.FixedSingle;
            lblSeitoName53.Font = new System.Drawing.Font("ＭＳ ゴシック", 9f, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, 128);
            lblSeitoName53.ItemIndex = 0;
            {
                var withBlock16 = lblSeitoName53;
                withBlock16.ItemTxt = null;
                withBlock16.ItemVal = null;
            }
            lblSeitoName53.Location = new System.Drawing.Point(512, 210);
            lblSeitoName53.Name = "lblSeitoName53";
            lblSeitoName53.Size = new System.Drawing.Size(82, 19);
            lblSeitoName53.TabIndex = 661;
            lblSeitoName53.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            // 
            // lblSeitoName47
            // 
            lblSeitoName47.AllowDrop = true;
            lblSeitoName47.BackColor = System.Drawing.SystemColors.Window;
            lblSeitoName47.BorderStyle = BorderStyle.FixedSingle;
            lblSeitoName47.Font = new System.Drawing.Font("ＭＳ ゴシック", 9f, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, 128);
            lblSeitoName47.ItemIndex = 0;
            {
                var withBlock17 = lblSeitoName47;
                withBlock17.ItemTxt = null;
                withBlock17.ItemVal = null;
            }
            lblSeitoName47.Location = new System.Drawing.Point(512, 184);
            lblSeitoName47.Name = "lblSeitoName47";
            lblSeitoName47.Size = new System.Drawing.Size(82, 19);
            lblSeitoName47.TabIndex = 660;
            lblSeitoName47.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            // 
            // lblSeitoName52
            // 
            lblSeitoName52.AllowDrop = true;
            lblSeitoName52.BackColor = System.Drawing.SystemColors.Window;
            lblSeitoName52.BorderStyle = BorderStyle.FixedSingle;
            lblSeitoName52.Font = new System.Drawing.Font("ＭＳ ゴシック", 9f, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, 128);
            lblSeitoName52.ItemIndex = 0;
            {
                var withBlock18 = lblSeitoName52;
                withBlock18.ItemTxt = null;
                withBlock18.ItemVal = null;
            }
            lblSeitoName52.Location = new System.Drawing.Point(416, 210);
            lblSeitoName52.Name = "lblSeitoName52";
            lblSeitoName52.Size = new System.Drawing.Size(82, 19);
            lblSeitoName52.TabIndex = 659;
            lblSeitoName52.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            // 
            // lblSeitoName46
            // 
            lblSeitoName46.AllowDrop = true;
            lblSeitoName46.BackColor = System.Drawing.SystemColors.Window;
            lblSeitoName46.BorderStyle = BorderStyle.FixedSingle;
            lblSeitoName46.Font = new System.Drawing.Font("ＭＳ ゴシック", 9f, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, 128);
            lblSeitoName46.ItemIndex = 0;
            {
                var withBlock19 = lblSeitoName46;
                withBlock19.ItemTxt = null;
                withBlock19.ItemVal = null;
            }
            lblSeitoName46.Location = new System.Drawing.Point(416, 184);
            lblSeitoName46.Name = "lblSeitoName46";
            lblSeitoName46.Size = new System.Drawing.Size(82, 19);
            lblSeitoName46.TabIndex = 658;
            lblSeitoName46.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            // 
            // lblSeitoName51
            // 
            lblSeitoName51.AllowDrop = true;
            lblSeitoName51.BackColor = System.Drawing.SystemColors.Window;
            lblSeitoName51.BorderStyle = BorderStyle.FixedSingle;
            lblSeitoName51.Font = new System.Drawing.Font("ＭＳ ゴシック", 9f, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, 128);
            lblSeitoName51.ItemIndex = 0;
            {
                var withBlock20 = lblSeitoName51;
                withBlock20.ItemTxt = null;
                withBlock20.ItemVal = null;
            }
            lblSeitoName51.Location = new System.Drawing.Point(319, 210);
            lblSeitoName51.Name = "lblSeitoName51";
            lblSeitoName51.Size = new System.Drawing.Size(82, 19);
            lblSeitoName51.TabIndex = 657;
            lblSeitoName51.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            // 
            // lblSeitoName45
            // 
            lblSeitoName45.AllowDrop = true;
            lblSeitoName45.BackColor = System.Drawing.SystemColors.Window;
            lblSeitoName45.BorderStyle = BorderStyle.FixedSingle;
            lblSeitoName45.Font = new System.Drawing.Font("ＭＳ ゴシック", 9f, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, 128);
            lblSeitoName45.ItemIndex = 0;
            {
                var withBlock21 = lblSeitoName45;
                withBlock21.ItemTxt = null;
                withBlock21.ItemVal = null;
            }
            lblSeitoName45.Location = new System.Drawing.Point(319, 184);
            lblSeitoName45.Name = "lblSeitoName45";
            lblSeitoName45.Size = new System.Drawing.Size(82, 19);
            lblSeitoName45.TabIndex = 656;
            lblSeitoName45.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            // 
            // lblSeitoName50
            // 
            lblSeitoName50.AllowDrop = true;
            lblSeitoName50.BackColor = System.Drawing.SystemColors.Window;
            lblSeitoName50.BorderStyle = BorderStyle.FixedSingle;
            lblSeitoName50.Font = new System.Drawing.Font("ＭＳ ゴシック", 9f, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, 128);
            lblSeitoName50.ItemIndex = 0;
            {
                var withBlock22 = lblSeitoName50;
                withBlock22.ItemTxt = null;
                withBlock22.ItemVal = null;
            }
            lblSeitoName50.Location = new System.Drawing.Point(222, 210);
            lblSeitoName50.Name = "lblSeitoName50";
            lblSeitoName50.Size = new System.Drawing.Size(82, 19);
            lblSeitoName50.TabIndex = 655;
            lblSeitoName50.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            // 
            // lblSeitoName44
            // 
            lblSeitoName44.AllowDrop = true;
            lblSeitoName44.BackColor = System.Drawing.SystemColors.Window;
            lblSeitoName44.BorderStyle = BorderStyle.FixedSingle;
            lblSeitoName44.Font = new System.Drawing.Font("ＭＳ ゴシック", 9f, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, 128);
            lblSeitoName44.ItemIndex = 0;
            {
                var withBlock23 = lblSeitoName44;
                withBlock23.ItemTxt = null;
                withBlock23.ItemVal = null;
            }
            lblSeitoName44.Location = new System.Drawing.Point(222, 184);
            lblSeitoName44.Name = "lblSeitoName44";
            lblSeitoName44.Size = new System.Drawing.Size(82, 19);
            lblSeitoName44.TabIndex = 654;
            lblSeitoName44.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            // 
            // lblSeitoName49
            // 
            lblSeitoName49.AllowDrop = true;
            lblSeitoName49.BackColor = System.Drawing.SystemColors.Window;
            lblSeitoName49.BorderStyle = BorderStyle.FixedSingle;
            lblSeitoName49.Font = new System.Drawing.Font("ＭＳ ゴシック", 9f, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, 128);
            lblSeitoName49.ItemIndex = 0;
            {
                var withBlock24 = lblSeitoName49;
                withBlock24.ItemTxt = null;
                withBlock24.ItemVal = null;
            }
            lblSeitoName49.Location = new System.Drawing.Point(126, 210);
            lblSeitoName49.Name = "lblSeitoName49";
            lblSeitoName49.Size = new System.Drawing.Size(82, 19);
            lblSeitoName49.TabIndex = 653;
            lblSeitoName49.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            // 
            // lblSeitoName43
            // 
            lblSeitoName43.AllowDrop = true;
            lblSeitoName43.BackColor = System.Drawing.SystemColors.Window;
            lblSeitoName43.BorderStyle = BorderStyle.FixedSingle;
            lblSeitoName43.Font = new System.Drawing.Font("ＭＳ ゴシック", 9f, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, 128);
            lblSeitoName43.ItemIndex = 0;
            {
                var withBlock25 = lblSeitoName43;
                withBlock25.ItemTxt = null;
                withBlock25.ItemVal = null;
            }
            lblSeitoName43.Location = new System.Drawing.Point(126, 184);
            lblSeitoName43.Name = "lblSeitoName43";
            lblSeitoName43.Size = new System.Drawing.Size(82, 19);
            lblSeitoName43.TabIndex = 652;
            lblSeitoName43.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            // 
            // lblSeitoName05
            // 
            lblSeitoName05.AllowDrop = true;
            lblSeitoName05.BackColor = System.Drawing.SystemColors.Window;
            lblSeitoName05.BorderStyle = BorderStyle.FixedSingle;
            lblSeitoName05.Font = new System.Drawing.Font("ＭＳ ゴシック", 9f, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, 128);
            lblSeitoName05.ItemIndex = 0;
            {
                var withBlock26 = lblSeitoName05;
                withBlock26.ItemTxt = null;
                withBlock26.ItemVal = null;
            }
            lblSeitoName05.Location = new System.Drawing.Point(23, 196);
            lblSeitoName05.Name = "lblSeitoName05";
            lblSeitoName05.Size = new System.Drawing.Size(82, 19);
            lblSeitoName05.TabIndex = 651;
            lblSeitoName05.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            // 
            // lblSeitoName42
            // 
            lblSeitoName42.AllowDrop = true;
            lblSeitoName42.BackColor = System.Drawing.SystemColors.Window;
            lblSeitoName42.BorderStyle = BorderStyle.FixedSingle;
            lblSeitoName42.Font = new System.Drawing.Font("ＭＳ ゴシック", 9f, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, 128);
            lblSeitoName42.ItemIndex = 0;
            {
                var withBlock27 = lblSeitoName42;
                withBlock27.ItemTxt = null;
                withBlock27.ItemVal = null;
            }
            lblSeitoName42.Location = new System.Drawing.Point(608, 151);
            lblSeitoName42.Name = "lblSeitoName42";
            lblSeitoName42.Size = new System.Drawing.Size(82, 19);
            lblSeitoName42.TabIndex = 650;
            lblSeitoName42.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            // 
            // lblSeitoName36
            // 
            lblSeitoName36.AllowDrop = true;
            lblSeitoName36.BackColor = System.Drawing.SystemColors.Window;
            lblSeitoName36.BorderStyle = BorderStyle.FixedSingle;
            lblSeitoName36.Font = new System.Drawing.Font("ＭＳ ゴシック", 9f, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, 128);
            lblSeitoName36.ItemIndex = 0;
            {
                var withBlock28 = lblSeitoName36;
                withBlock28.ItemTxt = null;
                withBlock28.ItemVal = null;
            }
            lblSeitoName36.Location = new System.Drawing.Point(608, 125);
            lblSeitoName36.Name = "lblSeitoName36";
            lblSeitoName36.Size = new System.Drawing.Size(82, 19);
            lblSeitoName36.TabIndex = 649;
            lblSeitoName36.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            // 
            // lblSeitoName41
            // 
            lblSeitoName41.AllowDrop = true;
            lblSeitoName41.BackColor = System.Drawing.SystemColors.Window;
            lblSeitoName41.BorderStyle = BorderStyle.FixedSingle;
            lblSeitoName41.Font = new System.Drawing.Font("ＭＳ ゴシック", 9f, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, 128);
            lblSeitoName41.ItemIndex = 0;
            {
                var withBlock29 = lblSeitoName41;
                withBlock29.ItemTxt = null;
                withBlock29.ItemVal = null;
            }
            lblSeitoName41.Location = new System.Drawing.Point(512, 151);
            lblSeitoName41.Name = "lblSeitoName41";
            lblSeitoName41.Size = new System.Drawing.Size(82, 19);
            lblSeitoName41.TabIndex = 648;
            lblSeitoName41.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            // 
            // lblSeitoName35
            // 
            lblSeitoName35.AllowDrop = true;
            lblSeitoName35.BackColor = System.Drawing.SystemColors.Window;
            lblSeitoName35.BorderStyle = BorderStyle.FixedSingle;
            lblSeitoName35.Font = new System.Drawing.Font("ＭＳ ゴシック", 9f, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, 128);
            lblSeitoName35.ItemIndex = 0;
            {
                var withBlock30 = lblSeitoName35;
                withBlock30.ItemTxt = null;
                withBlock30.ItemVal = null;
            }
            lblSeitoName35.Location = new System.Drawing.Point(512, 125);
            lblSeitoName35.Name = "lblSeitoName35";
            lblSeitoName35.Size = new System.Drawing.Size(82, 19);
            lblSeitoName35.TabIndex = 647;
            lblSeitoName35.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            // 
            // lblSeitoName40
            // 
            lblSeitoName40.AllowDrop = true;
            lblSeitoName40.BackColor = System.Drawing.SystemColors.Window;
            lblSeitoName40.BorderStyle = BorderStyle.FixedSingle;
            lblSeitoName40.Font = new System.Drawing.Font("ＭＳ ゴシック", 9f, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, 128);
            lblSeitoName40.ItemIndex = 0;
            {
                var withBlock31 = lblSeitoName40;
                withBlock31.ItemTxt = null;
                withBlock31.ItemVal = null;
            }
            lblSeitoName40.Location = new System.Drawing.Point(416, 151);
            lblSeitoName40.Name = "lblSeitoName40";
            lblSeitoName40.Size = new System.Drawing.Size(82, 19);
            lblSeitoName40.TabIndex = 646;
            lblSeitoName40.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            // 
            // lblSeitoName34
            // 
            lblSeitoName34.AllowDrop = true;
            lblSeitoName34.BackColor = System.Drawing.SystemColors.Window;
            lblSeitoName34.BorderStyle = BorderStyle.FixedSingle;
            lblSeitoName34.Font = new System.Drawing.Font("ＭＳ ゴシック", 9f, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, 128);
            lblSeitoName34.ItemIndex = 0;
            {
                var withBlock32 = lblSeitoName34;
                withBlock32.ItemTxt = null;
                withBlock32.ItemVal = null;
            }
            lblSeitoName34.Location = new System.Drawing.Point(416, 125);
            lblSeitoName34.Name = "lblSeitoName34";
            lblSeitoName34.Size = new System.Drawing.Size(82, 19);
            lblSeitoName34.TabIndex = 645;
            lblSeitoName34.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            // 
            // lblSeitoName39
            // 
            lblSeitoName39.AllowDrop = true;
            lblSeitoName39.BackColor = System.Drawing.SystemColors.Window;
            lblSeitoName39.BorderStyle = BorderStyle.FixedSingle;
            lblSeitoName39.Font = new System.Drawing.Font("ＭＳ ゴシック", 9f, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, 128);
            lblSeitoName39.ItemIndex = 0;
            {
                var withBlock33 = lblSeitoName39;
                withBlock33.ItemTxt = null;
                withBlock33.ItemVal = null;
            }
            lblSeitoName39.Location = new System.Drawing.Point(319, 151);
            lblSeitoName39.Name = "lblSeitoName39";
            lblSeitoName39.Size = new System.Drawing.Size(82, 19);
            lblSeitoName39.TabIndex = 644;
            lblSeitoName39.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            // 
            // lblSeitoName33
            // 
            lblSeitoName33.AllowDrop = true;
            lblSeitoName33.BackColor = System.Drawing.SystemColors.Window;
            lblSeitoName33.BorderStyle = BorderStyle.FixedSingle;
            lblSeitoName33.Font = new System.Drawing.Font("ＭＳ ゴシック", 9f, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, 128);
            lblSeitoName33.ItemIndex = 0;
            {
                var withBlock34 = lblSeitoName33;
                withBlock34.ItemTxt = null;
                withBlock34.ItemVal = null;
            }
            lblSeitoName33.Location = new System.Drawing.Point(319, 125);
            lblSeitoName33.Name = "lblSeitoName33";
            lblSeitoName33.Size = new System.Drawing.Size(82, 19);
            lblSeitoName33.TabIndex = 643;
            lblSeitoName33.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            // 
            // lblSeitoName38
            // 
            lblSeitoName38.AllowDrop = true;
            lblSeitoName38.BackColor = System.Drawing.SystemColors.Window;
            lblSeitoName38.BorderStyle = BorderStyle.FixedSingle;
            lblSeitoName38.Font = new System.Drawing.Font("ＭＳ ゴシック", 9f, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, 128);
            lblSeitoName38.ItemIndex = 0;
            {
                var withBlock35 = lblSeitoName38;
                withBlock35.ItemTxt = null;
                withBlock35.ItemVal = null;
            }
            lblSeitoName38.Location = new System.Drawing.Point(222, 151);
            lblSeitoName38.Name = "lblSeitoName38";
            lblSeitoName38.Size = new System.Drawing.Size(82, 19);
            lblSeitoName38.TabIndex = 642;
            lblSeitoName38.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            // 
            // lblSeitoName32
            // 
            lblSeitoName32.AllowDrop = true;
            lblSeitoName32.BackColor = System.Drawing.SystemColors.Window;
            lblSeitoName32.BorderStyle = BorderStyle.FixedSingle;
            lblSeitoName32.Font = new System.Drawing.Font("ＭＳ ゴシック", 9f, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, 128);
            lblSeitoName32.ItemIndex = 0;
            {
                var withBlock36 = lblSeitoName32;
                withBlock36.ItemTxt = null;
                withBlock36.ItemVal = null;
            }
            lblSeitoName32.Location = new System.Drawing.Point(222, 125);
            lblSeitoName32.Name = "lblSeitoName32";
            lblSeitoName32.Size = new System.Drawing.Size(82, 19);
            lblSeitoName32.TabIndex = 641;
            lblSeitoName32.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            // 
            // lblSeitoName37
            // 
            lblSeitoName37.AllowDrop = true;
            lblSeitoName37.BackColor = System.Drawing.SystemColors.Window;
            lblSeitoName37.BorderStyle = BorderStyle.FixedSingle;
            lblSeitoName37.Font = new System.Drawing.Font("ＭＳ ゴシック", 9f, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, 128);
            lblSeitoName37.ItemIndex = 0;
            {
                var withBlock37 = lblSeitoName37;
                withBlock37.ItemTxt = null;
                withBlock37.ItemVal = null;
            }
            lblSeitoName37.Location = new System.Drawing.Point(126, 151);
            lblSeitoName37.Name = "lblSeitoName37";
            lblSeitoName37.Size = new System.Drawing.Size(82, 19);
            lblSeitoName37.TabIndex = 640;
            lblSeitoName37.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            // 
            // lblSeitoName31
            // 
            lblSeitoName31.AllowDrop = true;
            lblSeitoName31.BackColor = System.Drawing.SystemColors.Window;
            lblSeitoName31.BorderStyle = BorderStyle.FixedSingle;
            lblSeitoName31.Font = new System.Drawing.Font("ＭＳ ゴシック", 9f, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, 128);
            lblSeitoName31.ItemIndex = 0;
            {
                var withBlock38 = lblSeitoName31;
                withBlock38.ItemTxt = null;
                withBlock38.ItemVal = null;
            }
            lblSeitoName31.Location = new System.Drawing.Point(126, 125);
            lblSeitoName31.Name = "lblSeitoName31";
            lblSeitoName31.Size = new System.Drawing.Size(82, 19);
            lblSeitoName31.TabIndex = 639;
            lblSeitoName31.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            // 
            // lblSeitoName04
            // 
            lblSeitoName04.AllowDrop = true;
            lblSeitoName04.BackColor = System.Drawing.SystemColors.Window;
            lblSeitoName04.BorderStyle = BorderStyle.FixedSingle;
            lblSeitoName04.Font = new System.Drawing.Font("ＭＳ ゴシック", 9f, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, 128);
            lblSeitoName04.ItemIndex = 0;
            {
                var withBlock39 = lblSeitoName04;
                withBlock39.ItemTxt = null;
                withBlock39.ItemVal = null;
            }
            lblSeitoName04.Location = new System.Drawing.Point(23, 137);
            lblSeitoName04.Name = "lblSeitoName04";
            lblSeitoName04.Size = new System.Drawing.Size(82, 19);
            lblSeitoName04.TabIndex = 638;
            lblSeitoName04.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            // 
            // lblSeitoName30
            // 
            lblSeitoName30.AllowDrop = true;
            lblSeitoName30.BackColor = System.Drawing.SystemColors.Window;
            lblSeitoName30.BorderStyle = BorderStyle.FixedSingle;
            lblSeitoName30.Font = new System.Drawing.Font("ＭＳ ゴシック", 9f, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, 128);
            lblSeitoName30.ItemIndex = 0;
            {
                var withBlock40 = lblSeitoName30;
                withBlock40.ItemTxt = null;
                withBlock40.ItemVal = null;
            }
            lblSeitoName30.Location = new System.Drawing.Point(608, 93);
            lblSeitoName30.Name = "lblSeitoName30";
            lblSeitoName30.Size = new System.Drawing.Size(82, 19);
            lblSeitoName30.TabIndex = 637;
            lblSeitoName30.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            // 
            // lblSeitoName24
            // 
            lblSeitoName24.AllowDrop = true;
            lblSeitoName24.BackColor = System.Drawing.SystemColors.Window;
            lblSeitoName24.BorderStyle = BorderStyle.FixedSingle;
            lblSeitoName24.Font = new System.Drawing.Font("ＭＳ ゴシック", 9f, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, 128);
            lblSeitoName24.ItemIndex = 0;
            {
                var withBlock41 = lblSeitoName24;
                withBlock41.ItemTxt = null;
                withBlock41.ItemVal = null;
            }
            lblSeitoName24.Location = new System.Drawing.Point(608, 67);
            lblSeitoName24.Name = "lblSeitoName24";
            lblSeitoName24.Size = new System.Drawing.Size(82, 19);
            lblSeitoName24.TabIndex = 636;
            lblSeitoName24.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            // 
            // lblSeitoName29
            // 
            lblSeitoName29.AllowDrop = true;
            lblSeitoName29.BackColor = System.Drawing.SystemColors.Window;
            lblSeitoName29.BorderStyle = BorderStyle.FixedSingle;
            lblSeitoName29.Font = new System.Drawing.Font("ＭＳ ゴシック", 9f, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, 128);
            lblSeitoName29.ItemIndex = 0;
            {
                var withBlock42 = lblSeitoName29;
                withBlock42.ItemTxt = null;
                withBlock42.ItemVal = null;
            }
            lblSeitoName29.Location = new System.Drawing.Point(512, 93);
            lblSeitoName29.Name = "lblSeitoName29";
            lblSeitoName29.Size = new System.Drawing.Size(82, 19);
            lblSeitoName29.TabIndex = 635;
            lblSeitoName29.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            // 
            // lblSeitoName23
            // 
            lblSeitoName23.AllowDrop = true;
            lblSeitoName23.BackColor = System.Drawing.SystemColors.Window;
            lblSeitoName23.BorderStyle = BorderStyle.FixedSingle;
            lblSeitoName23.Font = new System.Drawing.Font("ＭＳ ゴシック", 9f, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, 128);
            lblSeitoName23.ItemIndex = 0;
            {
                var withBlock43 = lblSeitoName23;
                withBlock43.ItemTxt = null;
                withBlock43.ItemVal = null;
            }
            lblSeitoName23.Location = new System.Drawing.Point(512, 67);
            lblSeitoName23.Name = "lblSeitoName23";
            lblSeitoName23.Size = new System.Drawing.Size(82, 19);
            lblSeitoName23.TabIndex = 634;
            lblSeitoName23.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            // 
            // lblSeitoName28
            // 
            lblSeitoName28.AllowDrop = true;
            lblSeitoName28.BackColor = System.Drawing.SystemColors.Window;
            lblSeitoName28.BorderStyle = BorderStyle.FixedSingle;
            lblSeitoName28.Font = new System.Drawing.Font("ＭＳ ゴシック", 9f, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, 128);
            lblSeitoName28.ItemIndex = 0;
            {
                var withBlock44 = lblSeitoName28;
                withBlock44.ItemTxt = null;
                withBlock44.ItemVal = null;
            }
            lblSeitoName28.Location = new System.Drawing.Point(416, 93);
            lblSeitoName28.Name = "lblSeitoName28";
            lblSeitoName28.Size = new System.Drawing.Size(82, 19);
            lblSeitoName28.TabIndex = 633;
            lblSeitoName28.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            // 
            // lblSeitoName22
            // 
            lblSeitoName22.AllowDrop = true;
            lblSeitoName22.BackColor = System.Drawing.SystemColors.Window;
            lblSeitoName22.BorderStyle = BorderStyle.FixedSingle;
            lblSeitoName22.Font = new System.Drawing.Font("ＭＳ ゴシック", 9f, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, 128);
            lblSeitoName22.ItemIndex = 0;
            {
                var withBlock45 = lblSeitoName22;
                withBlock45.ItemTxt = null;
                withBlock45.ItemVal = null;
            }
            lblSeitoName22.Location = new System.Drawing.Point(415, 67);
            lblSeitoName22.Name = "lblSeitoName22";
            lblSeitoName22.Size = new System.Drawing.Size(82, 19);
            lblSeitoName22.TabIndex = 632;
            lblSeitoName22.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            // 
            // lblSeitoName27
            // 
            lblSeitoName27.AllowDrop = true;
            lblSeitoName27.BackColor = System.Drawing.SystemColors.Window;
            lblSeitoName27.BorderStyle = BorderStyle.FixedSingle;
            lblSeitoName27.Font = new System.Drawing.Font("ＭＳ ゴシック", 9f, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, 128);
            lblSeitoName27.ItemIndex = 0;
            {
                var withBlock46 = lblSeitoName27;
                withBlock46.ItemTxt = null;
                withBlock46.ItemVal = null;
            }
            lblSeitoName27.Location = new System.Drawing.Point(319, 93);
            lblSeitoName27.Name = "lblSeitoName27";
            lblSeitoName27.Size = new System.Drawing.Size(82, 19);
            lblSeitoName27.TabIndex = 631;
            lblSeitoName27.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            // 
            // lblSeitoName21
            // 
            lblSeitoName21.AllowDrop = true;
            lblSeitoName21.BackColor = System.Drawing.SystemColors.Window;
            lblSeitoName21.BorderStyle = BorderStyle.FixedSingle;
            lblSeitoName21.Font = new System.Drawing.Font("ＭＳ ゴシック", 9f, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, 128);
            lblSeitoName21.ItemIndex = 0;
            {
                var withBlock47 = lblSeitoName21;
                withBlock47.ItemTxt = null;
                withBlock47.ItemVal = null;
            }
            lblSeitoName21.Location = new System.Drawing.Point(319, 67);
            lblSeitoName21.Name = "lblSeitoName21";
            lblSeitoName21.Size = new System.Drawing.Size(82, 19);
            lblSeitoName21.TabIndex = 630;
            lblSeitoName21.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            // 
            // lblSeitoName26
            // 
            lblSeitoName26.AllowDrop = true;
            lblSeitoName26.BackColor = System.Drawing.SystemColors.Window;
            lblSeitoName26.BorderStyle = BorderStyle.FixedSingle;
            lblSeitoName26.Font = new System.Drawing.Font("ＭＳ ゴシック", 9f, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, 128);
            lblSeitoName26.ItemIndex = 0;
            {
                var withBlock48 = lblSeitoName26;
                withBlock48.ItemTxt = null;
                withBlock48.ItemVal = null;
            }
            lblSeitoName26.Location = new System.Drawing.Point(222, 93);
            lblSeitoName26.Name = "lblSeitoName26";
            lblSeitoName26.Size = new System.Drawing.Size(82, 19);
            lblSeitoName26.TabIndex = 629;
            lblSeitoName26.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            // 
            // lblSeitoName20
            // 
            lblSeitoName20.AllowDrop = true;
            lblSeitoName20.BackColor = System.Drawing.SystemColors.Window;
            lblSeitoName20.BorderStyle = BorderStyle.FixedSingle;
            lblSeitoName20.Font = new System.Drawing.Font("ＭＳ ゴシック", 9f, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, 128);
            lblSeitoName20.ItemIndex = 0;
            {
                var withBlock49 = lblSeitoName20;
                withBlock49.ItemTxt = null;
                withBlock49.ItemVal = null;
            }
            lblSeitoName20.Location = new System.Drawing.Point(222, 67);
            lblSeitoName20.Name = "lblSeitoName20";
            lblSeitoName20.Size = new System.Drawing.Size(82, 19);
            lblSeitoName20.TabIndex = 628;
            lblSeitoName20.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            // 
            // lblSeitoName25
            // 
            lblSeitoName25.AllowDrop = true;
            lblSeitoName25.BackColor = System.Drawing.SystemColors.Window;
            lblSeitoName25.BorderStyle = BorderStyle.FixedSingle;
            lblSeitoName25.Font = new System.Drawing.Font("ＭＳ ゴシック", 9f, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, 128);
            lblSeitoName25.ItemIndex = 0;
            {
                var withBlock50 = lblSeitoName25;
                withBlock50.ItemTxt = null;
                withBlock50.ItemVal = null;
            }
            lblSeitoName25.Location = new System.Drawing.Point(126, 93);
            lblSeitoName25.Name = "lblSeitoName25";
            lblSeitoName25.Size = new System.Drawing.Size(82, 19);
            lblSeitoName25.TabIndex = 627;
            lblSeitoName25.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            // 
            // lblSeitoName19
            // 
            lblSeitoName19.AllowDrop = true;
            lblSeitoName19.BackColor = System.Drawing.SystemColors.Window;
            lblSeitoName19.BorderStyle = BorderStyle.FixedSingle;
            lblSeitoName19.Font = new System.Drawing.Font("ＭＳ ゴシック", 9f, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, 128);
            lblSeitoName19.ItemIndex = 0;
            {
                var withBlock51 = lblSeitoName19;
                withBlock51.ItemTxt = null;
                withBlock51.ItemVal = null;
            }
            lblSeitoName19.Location = new System.Drawing.Point(126, 67);
            lblSeitoName19.Name = "lblSeitoName19";
            lblSeitoName19.Size = new System.Drawing.Size(82, 19);
            lblSeitoName19.TabIndex = 626;
            lblSeitoName19.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            // 
            // lblSeitoName03
            // 
            lblSeitoName03.AllowDrop = true;
            lblSeitoName03.BackColor = System.Drawing.SystemColors.Window;
            lblSeitoName03.BorderStyle = BorderStyle.FixedSingle;
            lblSeitoName03.Font = new System.Drawing.Font("ＭＳ ゴシック", 9f, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, 128);
            lblSeitoName03.ItemIndex = 0;
            {
                var withBlock52 = lblSeitoName03;
                withBlock52.ItemTxt = null;
                withBlock52.ItemVal = null;
            }
            lblSeitoName03.Location = new System.Drawing.Point(23, 79);
            lblSeitoName03.Name = "lblSeitoName03";
            lblSeitoName03.Size = new System.Drawing.Size(82, 19);
            lblSeitoName03.TabIndex = 625;
            lblSeitoName03.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            // 
            // lblSeitoName18
            // 
            lblSeitoName18.AllowDrop = true;
            lblSeitoName18.BackColor = System.Drawing.SystemColors.Window;
            lblSeitoName18.BorderStyle = BorderStyle.FixedSingle;
            lblSeitoName18.Font = new System.Drawing.Font("ＭＳ ゴシック", 9f, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, 128);
            lblSeitoName18.ItemIndex = 0;
            {
                var withBlock53 = lblSeitoName18;
                withBlock53.ItemTxt = null;
                withBlock53.ItemVal = null;
            }
            lblSeitoName18.Location = new System.Drawing.Point(608, 33);
            lblSeitoName18.Name = "lblSeitoName18";
            lblSeitoName18.Size = new System.Drawing.Size(82, 19);
            lblSeitoName18.TabIndex = 624;
            lblSeitoName18.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            // 
            // lblSeitoName12
            // 
            lblSeitoName12.AllowDrop = true;
            lblSeitoName12.BackColor = System.Drawing.SystemColors.Window;
            lblSeitoName12.BorderStyle = BorderStyle.FixedSingle;
            lblSeitoName12.Font = new System.Drawing.Font("ＭＳ ゴシック", 9f, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, 128);
            lblSeitoName12.ItemIndex = 0;
            {
                var withBlock54 = lblSeitoName12;
                withBlock54.ItemTxt = null;
                withBlock54.ItemVal = null;
            }
            lblSeitoName12.Location = new System.Drawing.Point(608, 7);
            lblSeitoName12.Name = "lblSeitoName12";
            lblSeitoName12.Size = new System.Drawing.Size(82, 19);
            lblSeitoName12.TabIndex = 623;
            lblSeitoName12.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            // 
            // lblSeitoName17
            // 
            lblSeitoName17.AllowDrop = true;
            lblSeitoName17.BackColor = System.Drawing.SystemColors.Window;
            lblSeitoName17.BorderStyle = BorderStyle.FixedSingle;
            lblSeitoName17.Font = new System.Drawing.Font("ＭＳ ゴシック", 9f, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, 128);
            lblSeitoName17.ItemIndex = 0;
            {
                var withBlock55 = lblSeitoName17;
                withBlock55.ItemTxt = null;
                withBlock55.ItemVal = null;
            }
            lblSeitoName17.Location = new System.Drawing.Point(512, 33);
            lblSeitoName17.Name = "lblSeitoName17";
            lblSeitoName17.Size = new System.Drawing.Size(82, 19);
            lblSeitoName17.TabIndex = 622;
            lblSeitoName17.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            // 
            // lblSeitoName11
            // 
            lblSeitoName11.AllowDrop = true;
            lblSeitoName11.BackColor = System.Drawing.SystemColors.Window;
            lblSeitoName11.BorderStyle = BorderStyle.FixedSingle;
            lblSeitoName11.Font = new System.Drawing.Font("ＭＳ ゴシック", 9f, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, 128);
            lblSeitoName11.ItemIndex = 0;
            {
                var withBlock56 = lblSeitoName11;
                withBlock56.ItemTxt = null;
                withBlock56.ItemVal = null;
            }
            lblSeitoName11.Location = new System.Drawing.Point(512, 7);
            lblSeitoName11.Name = "lblSeitoName11";
            lblSeitoName11.Size = new System.Drawing.Size(82, 19);
            lblSeitoName11.TabIndex = 621;
            lblSeitoName11.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            // 
            // lblSeitoName16
            // 
            lblSeitoName16.AllowDrop = true;
            lblSeitoName16.BackColor = System.Drawing.SystemColors.Window;
            lblSeitoName16.BorderStyle = BorderStyle.FixedSingle;
            lblSeitoName16.Font = new System.Drawing.Font("ＭＳ ゴシック", 9f, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, 128);
            lblSeitoName16.ItemIndex = 0;
            {
                var withBlock57 = lblSeitoName16;
                withBlock57.ItemTxt = null;
                withBlock57.ItemVal = null;
            }
            lblSeitoName16.Location = new System.Drawing.Point(415, 33);
            lblSeitoName16.Name = "lblSeitoName16";
            lblSeitoName16.Size = new System.Drawing.Size(82, 19);
            lblSeitoName16.TabIndex = 620;
            lblSeitoName16.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            // 
            // lblSeitoName10
            // 
            lblSeitoName10.AllowDrop = true;
            lblSeitoName10.BackColor = System.Drawing.SystemColors.Window;
            lblSeitoName10.BorderStyle = BorderStyle.FixedSingle;
            lblSeitoName10.Font = new System.Drawing.Font("ＭＳ ゴシック", 9f, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, 128);
            lblSeitoName10.ItemIndex = 0;
            {
                var withBlock58 = lblSeitoName10;
                withBlock58.ItemTxt = null;
                withBlock58.ItemVal = null;
            }
            lblSeitoName10.Location = new System.Drawing.Point(415, 7);
            lblSeitoName10.Name = "lblSeitoName10";
            lblSeitoName10.Size = new System.Drawing.Size(82, 19);
            lblSeitoName10.TabIndex = 619;
            lblSeitoName10.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            // 
            // lblSeitoName15
            // 
            lblSeitoName15.AllowDrop = true;
            lblSeitoName15.BackColor = System.Drawing.SystemColors.Window;
            lblSeitoName15.BorderStyle = BorderStyle.FixedSingle;
            lblSeitoName15.Font = new System.Drawing.Font("ＭＳ ゴシック", 9f, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, 128);
            lblSeitoName15.ItemIndex = 0;
            {
                var withBlock59 = lblSeitoName15;
                withBlock59.ItemTxt = null;
                withBlock59.ItemVal = null;
            }
            lblSeitoName15.Location = new System.Drawing.Point(319, 33);
            lblSeitoName15.Name = "lblSeitoName15";
            lblSeitoName15.Size = new System.Drawing.Size(82, 19);
            lblSeitoName15.TabIndex = 618;
            lblSeitoName15.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            // 
            // lblSeitoName09
            // 
            lblSeitoName09.AllowDrop = true;
            lblSeitoName09.BackColor = System.Drawing.SystemColors.Window;
            lblSeitoName09.BorderStyle = BorderStyle.FixedSingle;
            lblSeitoName09.Font = new System.Drawing.Font("ＭＳ ゴシック", 9f, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, 128);
            lblSeitoName09.ItemIndex = 0;
            {
                var withBlock60 = lblSeitoName09;
                withBlock60.ItemTxt = null;
                withBlock60.ItemVal = null;
            }
            lblSeitoName09.Location = new System.Drawing.Point(319, 7);
            lblSeitoName09.Name = "lblSeitoName09";
            lblSeitoName09.Size = new System.Drawing.Size(82, 19);
            lblSeitoName09.TabIndex = 617;
            lblSeitoName09.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            // 
            // lblSeitoName14
            // 
            lblSeitoName14.AllowDrop = true;
            lblSeitoName14.BackColor = System.Drawing.SystemColors.Window;
            lblSeitoName14.BorderStyle = BorderStyle.FixedSingle;
            lblSeitoName14.Font = new System.Drawing.Font("ＭＳ ゴシック", 9f, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, 128);
            lblSeitoName14.ItemIndex = 0;
            {
                var withBlock61 = lblSeitoName14;
                withBlock61.ItemTxt = null;
                withBlock61.ItemVal = null;
            }
            lblSeitoName14.Location = new System.Drawing.Point(222, 33);
            lblSeitoName14.Name = "lblSeitoName14";
            lblSeitoName14.Size = new System.Drawing.Size(82, 19);
            lblSeitoName14.TabIndex = 616;
            lblSeitoName14.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            // 
            // lblSeitoName08
            // 
            lblSeitoName08.AllowDrop = true;
            lblSeitoName08.BackColor = System.Drawing.SystemColors.Window;
            lblSeitoName08.BorderStyle = BorderStyle.FixedSingle;
            lblSeitoName08.Font = new System.Drawing.Font("ＭＳ ゴシック", 9f, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, 128);
            lblSeitoName08.ItemIndex = 0;
            {
                var withBlock62 = lblSeitoName08;
                withBlock62.ItemTxt = null;
                withBlock62.ItemVal = null;
            }
            lblSeitoName08.Location = new System.Drawing.Point(222, 7);
            lblSeitoName08.Name = "lblSeitoName08";
            lblSeitoName08.Size = new System.Drawing.Size(82, 19);
            lblSeitoName08.TabIndex = 615;
            lblSeitoName08.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            // 
            // lblSeitoName13
            // 
            lblSeitoName13.AllowDrop = true;
            lblSeitoName13.BackColor = System.Drawing.SystemColors.Window;
            lblSeitoName13.BorderStyle = BorderStyle.FixedSingle;
            lblSeitoName13.Font = new System.Drawing.Font("ＭＳ ゴシック", 9f, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, 128);
            lblSeitoName13.ItemIndex = 0;
            {
                var withBlock63 = lblSeitoName13;
                withBlock63.ItemTxt = null;
                withBlock63.ItemVal = null;
            }
            lblSeitoName13.Location = new System.Drawing.Point(126, 33);
            lblSeitoName13.Name = "lblSeitoName13";
            lblSeitoName13.Size = new System.Drawing.Size(82, 19);
            lblSeitoName13.TabIndex = 614;
            lblSeitoName13.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            // 
            // lblSeitoName07
            // 
            lblSeitoName07.AllowDrop = true;
            lblSeitoName07.BackColor = System.Drawing.SystemColors.Window;
            lblSeitoName07.BorderStyle = BorderStyle.FixedSingle;
            lblSeitoName07.Font = new System.Drawing.Font("ＭＳ ゴシック", 9f, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, 128);
            lblSeitoName07.ItemIndex = 0;
            {
                var withBlock64 = lblSeitoName07;
                withBlock64.ItemTxt = null;
                withBlock64.ItemVal = null;
            }
            lblSeitoName07.Location = new System.Drawing.Point(126, 7);
            lblSeitoName07.Name = "lblSeitoName07";
            lblSeitoName07.Size = new System.Drawing.Size(82, 19);
            lblSeitoName07.TabIndex = 613;
            lblSeitoName07.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            // 
            // lblSeitoName02
            // 
            lblSeitoName02.AllowDrop = true;
            lblSeitoName02.BackColor = System.Drawing.SystemColors.Window;
            lblSeitoName02.BorderStyle = BorderStyle.FixedSingle;
            lblSeitoName02.Font = new System.Drawing.Font("ＭＳ ゴシック", 9f, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, 128);
            lblSeitoName02.ItemIndex = 0;
            {
                var withBlock65 = lblSeitoName02;
                withBlock65.ItemTxt = null;
                withBlock65.ItemVal = null;
            }
            lblSeitoName02.Location = new System.Drawing.Point(23, 19);
            lblSeitoName02.Name = "lblSeitoName02";
            lblSeitoName02.Size = new System.Drawing.Size(82, 19);
            lblSeitoName02.TabIndex = 612;
            lblSeitoName02.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            // 
            // Label10
            // 
            Label10.AutoSize = true;
            Label10.Font = new System.Drawing.Font("ＭＳ ゴシック", 11.25f, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, 128);
            Label10.Location = new System.Drawing.Point(2, 256);
            Label10.Name = "Label10";
            Label10.Size = new System.Drawing.Size(23, 15);
            Label10.TabIndex = 464;
            Label10.Text = "⑤";
            Label10.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            // 
            // Label9
            // 
            Label9.AutoSize = true;
            Label9.Font = new System.Drawing.Font("ＭＳ ゴシック", 11.25f, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, 128);
            Label9.Location = new System.Drawing.Point(2, 197);
            Label9.Name = "Label9";
            Label9.Size = new System.Drawing.Size(23, 15);
            Label9.TabIndex = 436;
            Label9.Text = "④";
            Label9.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            // 
            // Label8
            // 
            Label8.AutoSize = true;
            Label8.Font = new System.Drawing.Font("ＭＳ ゴシック", 11.25f, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, 128);
            Label8.Location = new System.Drawing.Point(2, 138);
            Label8.Name = "Label8";
            Label8.Size = new System.Drawing.Size(23, 15);
            Label8.TabIndex = 408;
            Label8.Text = "③";
            Label8.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            // 
            // Label12
            // 
            Label12.AutoSize = true;
            Label12.Font = new System.Drawing.Font("ＭＳ ゴシック", 11.25f, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, 128);
            Label12.Location = new System.Drawing.Point(2, 80);
            Label12.Name = "Label12";
            Label12.Size = new System.Drawing.Size(23, 15);
            Label12.TabIndex = 380;
            Label12.Text = "②";
            Label12.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            // 
            // Label14
            // 
            Label14.AutoSize = true;
            Label14.Font = new System.Drawing.Font("ＭＳ ゴシック", 11.25f, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, 128);
            Label14.Location = new System.Drawing.Point(2, 21);
            Label14.Name = "Label14";
            Label14.Size = new System.Drawing.Size(23, 15);
            Label14.TabIndex = 6;
            Label14.Text = "①";
            Label14.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            // 
            // Label5
            // 
            Label5.BorderStyle = BorderStyle.FixedSingle;
            Label5.Location = new System.Drawing.Point(116, 16);
            Label5.Name = "Label5";
            Label5.Size = new System.Drawing.Size(505, 1);
            Label5.TabIndex = 678;
            // 
            // Label13
            // 
            Label13.BorderStyle = BorderStyle.FixedSingle;
            Label13.Location = new System.Drawing.Point(116, 42);
            Label13.Name = "Label13";
            Label13.Size = new System.Drawing.Size(505, 1);
            Label13.TabIndex = 679;
            // 
            // Label15
            // 
            Label15.BorderStyle = BorderStyle.FixedSingle;
            Label15.Location = new System.Drawing.Point(116, 76);
            Label15.Name = "Label15";
            Label15.Size = new System.Drawing.Size(505, 1);
            Label15.TabIndex = 680;
            // 
            // Label16
            // 
            Label16.BorderStyle = BorderStyle.FixedSingle;
            Label16.Location = new System.Drawing.Point(116, 102);
            Label16.Name = "Label16";
            Label16.Size = new System.Drawing.Size(505, 1);
            Label16.TabIndex = 681;
            // 
            // Label17
            // 
            Label17.BorderStyle = BorderStyle.FixedSingle;
            Label17.Location = new System.Drawing.Point(116, 134);
            Label17.Name = "Label17";
            Label17.Size = new System.Drawing.Size(505, 1);
            Label17.TabIndex = 682;
            // 
            // Label19
            // 
            Label19.BorderStyle = BorderStyle.FixedSingle;
            Label19.Location = new System.Drawing.Point(116, 160);
            Label19.Name = "Label19";
            Label19.Size = new System.Drawing.Size(505, 1);
            Label19.TabIndex = 683;
            // 
            // Label20
            // 
            Label20.BorderStyle = BorderStyle.FixedSingle;
            Label20.Location = new System.Drawing.Point(116, 193);
            Label20.Name = "Label20";
            Label20.Size = new System.Drawing.Size(505, 1);
            Label20.TabIndex = 684;
            // 
            // Label21
            // 
            Label21.BorderStyle = BorderStyle.FixedSingle;
            Label21.Location = new System.Drawing.Point(116, 219);
            Label21.Name = "Label21";
            Label21.Size = new System.Drawing.Size(505, 1);
            Label21.TabIndex = 685;
            // 
            // Label22
            // 
            Label22.BorderStyle = BorderStyle.FixedSingle;
            Label22.Location = new System.Drawing.Point(116, 251);
            Label22.Name = "Label22";
            Label22.Size = new System.Drawing.Size(505, 1);
            Label22.TabIndex = 686;
            // 
            // Label23
            // 
            Label23.BorderStyle = BorderStyle.FixedSingle;
            Label23.Location = new System.Drawing.Point(116, 277);
            Label23.Name = "Label23";
            Label23.Size = new System.Drawing.Size(505, 1);
            Label23.TabIndex = 687;
            // 
            // Label29
            // 
            Label29.BorderStyle = BorderStyle.FixedSingle;
            Label29.Location = new System.Drawing.Point(91, 264);
            Label29.Name = "Label29";
            Label29.Size = new System.Drawing.Size(26, 1);
            Label29.TabIndex = 692;
            // 
            // Label28
            // 
            Label28.BorderStyle = BorderStyle.FixedSingle;
            Label28.Location = new System.Drawing.Point(91, 205);
            Label28.Name = "Label28";
            Label28.Size = new System.Drawing.Size(26, 1);
            Label28.TabIndex = 691;
            // 
            // Label27
            // 
            Label27.BorderStyle = BorderStyle.FixedSingle;
            Label27.Location = new System.Drawing.Point(91, 146);
            Label27.Name = "Label27";
            Label27.Size = new System.Drawing.Size(26, 1);
            Label27.TabIndex = 690;
            // 
            // Label26
            // 
            Label26.BorderStyle = BorderStyle.FixedSingle;
            Label26.Location = new System.Drawing.Point(91, 88);
            Label26.Name = "Label26";
            Label26.Size = new System.Drawing.Size(26, 1);
            Label26.TabIndex = 689;
            // 
            // Label25
            // 
            Label25.BorderStyle = BorderStyle.FixedSingle;
            Label25.Location = new System.Drawing.Point(91, 28);
            Label25.Name = "Label25";
            Label25.Size = new System.Drawing.Size(26, 1);
            Label25.TabIndex = 688;
            // 
            // Label35
            // 
            Label35.BorderStyle = BorderStyle.FixedSingle;
            Label35.Location = new System.Drawing.Point(230, 78);
            Label35.Name = "Label35";
            Label35.Size = new System.Drawing.Size(273, 1);
            Label35.TabIndex = 689;
            // 
            // Label36
            // 
            Label36.BorderStyle = BorderStyle.FixedSingle;
            Label36.Location = new System.Drawing.Point(363, 99);
            Label36.Name = "Label36";
            Label36.Size = new System.Drawing.Size(1, 27);
            Label36.TabIndex = 698;
            // 
            // btnUndoAll
            // 
            this.btnUndoAll.AutoValidate = System.Windows.Forms.AutoValidate.EnablePreventFocusChange;
            this.btnUndoAll.BackColor = System.Drawing.Color.Transparent;
            this.btnUndoAll.ImageName = "全員戻す";
            this.btnUndoAll.Location = new System.Drawing.Point(14, 43);
            this.btnUndoAll.Name = "btnUndoAll";
            this.btnUndoAll.Size = new System.Drawing.Size(185, 33);
            this.btnUndoAll.TabIndex = 1;
            // 
            // F_TEL
            // 
            this.AutoScaleDimensions = new System.Drawing.SizeF(6f, 12f);
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
            this.ClientSize = new System.Drawing.Size(1140, 690);
            this.IconImage = ComControl.ComHimaForm.タイトルアイコン.設定;
            this.Location = new System.Drawing.Point(0, 0);
            this.MaximizeBox = false;
            this.MaximumSize = new System.Drawing.Size(1156, 728);
            this.MenuNo = ComShare.CS.clsCst.メニューNO.教務_4_電話連絡網;
            this.Name = "F_TEL";
            this.Tag = "";
            this.Title = "電話連絡網";
            this.UseMaximumButton = false;
            this.学期コンボ種類 = ComControl.ComHimaFormB.学期種類.なし;
            this.教科コンボ使用 = false;
            this.教科フレーム = ComControl.ComHimaFormB.教科フレーム種類.なし;
            this.pnlRight.ResumeLayout(false);
            this.pnlFill.ResumeLayout(false);
            this.pnlFill.PerformLayout();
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
            Panel3.ResumeLayout(false);
            Panel3.PerformLayout();
            ((System.ComponentModel.ISupportInitialize)txtBiko).EndInit();
            Panel1.ResumeLayout(false);
            Panel1.PerformLayout();
            ((System.ComponentModel.ISupportInitialize)txtTeacherTel).EndInit();
            ((System.ComponentModel.ISupportInitialize)txtTeacherName).EndInit();
            Panel4.ResumeLayout(false);
            Panel5.ResumeLayout(false);
            Panel5.PerformLayout();
            ((System.ComponentModel.ISupportInitialize)txtSchoolTel).EndInit();
            ((System.ComponentModel.ISupportInitialize)txtSchoolName).EndInit();
            Panel6.ResumeLayout(false);
            Panel6.PerformLayout();
            this.ResumeLayout(false);

        }
        internal virtual ComControl.ComExcel XlsCreator1
        {
            [DebuggerNonUserCode()]
            get
            {
                return _XlsCreator1;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            [DebuggerNonUserCode()]
            set
            {
                _XlsCreator1 = value;
            }
        }
        private ComControl.ComExcel _XlsCreator1;
        internal virtual ComControl.ComListJido lstJido
        {
            [DebuggerNonUserCode()]
            get
            {
                return _lstJido;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            [DebuggerNonUserCode()]
            set
            {
                ComControl.ComListJido.lstJido_MouseUpEventHandler _lstJido_MouseUp = lstJido_MouseUp;
                ComControl.ComListJido.lstJido_MouseMoveEventHandler _lstJido_MouseMove = lstJido_MouseMove;
                ComControl.ComListJido.lstJido_MouseDownEventHandler _lstJido_MouseDown = lstJido_MouseDown;
                DragEventHandler _lstJido_DragEnter = lstJido_DragEnter;
                DragEventHandler _lstJido_DragDrop = lstJido_DragDrop;
                if (_lstJido != null)
                {
                    _lstJido.lstJido_MouseUp -= _lstJido_MouseUp;
                    _lstJido.lstJido_MouseMove -= _lstJido_MouseMove;
                    _lstJido.lstJido_MouseDown -= _lstJido_MouseDown;
                    _lstJido.DragEnter -= _lstJido_DragEnter;
                    _lstJido.DragDrop -= _lstJido_DragDrop;
                }

                _lstJido = value;
                if (_lstJido != null)
                {
                    _lstJido.lstJido_MouseUp += _lstJido_MouseUp;
                    _lstJido.lstJido_MouseMove += _lstJido_MouseMove;
                    _lstJido.lstJido_MouseDown += _lstJido_MouseDown;
                    _lstJido.DragEnter += _lstJido_DragEnter;
                    _lstJido.DragDrop += _lstJido_DragDrop;
                }
            }
        }

        private ComControl.ComListJido _lstJido;
        internal virtual ComControl.ComHimaButton btnUndoSel
        {
            [DebuggerNonUserCode()]
            get
            {
                return _btnUndoSel;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            [DebuggerNonUserCode()]
            set
            {
                EventHandler _btnUndoSel_Click = btnUndoSel_Click;
                if (_btnUndoSel != null)
                {
                    _btnUndoSel.Click -= _btnUndoSel_Click;
                }

                _btnUndoSel = value;
                if (_btnUndoSel != null)
                {
                    _btnUndoSel.Click += _btnUndoSel_Click;
                }
            }
        }

        private ComControl.ComHimaButton _btnUndoSel;
        internal virtual Label Label24
        {
            [DebuggerNonUserCode()]
            get
            {
                return _Label24;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            [DebuggerNonUserCode()]
            set
            {
                _Label24 = value;
            }
        }

        private Label _Label24;
        internal virtual ComControl.ComHimaButton btnUndoAll
        {
            [DebuggerNonUserCode()]
            get
            {
                return _btnUndoAll;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            [DebuggerNonUserCode()]
            set
            {
                EventHandler _btnUndoAll_Click = btnUndoAll_Click;
                if (_btnUndoAll != null)
                {
                    _btnUndoAll.Click -= _btnUndoAll_Click;
                }

                _btnUndoAll = value;
                if (_btnUndoAll != null)
                {
                    _btnUndoAll.Click += _btnUndoAll_Click;
                }
            }
        }

        private ComControl.ComHimaButton _btnUndoAll;
        internal virtual Panel Panel3
        {
            [DebuggerNonUserCode()]
            get
            {
                return _Panel3;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            [DebuggerNonUserCode()]
            set
            {
                _Panel3 = value;
            }
        }

        private Panel _Panel3;
        internal virtual Label Label11
        {
            [DebuggerNonUserCode()]
            get
            {
                return _Label11;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            [DebuggerNonUserCode()]
            set
            {
                _Label11 = value;
            }
        }

        private Label _Label11;
        internal virtual Label Label18
        {
            [DebuggerNonUserCode()]
            get
            {
                return _Label18;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            [DebuggerNonUserCode()]
            set
            {
                _Label18 = value;
            }
        }

        private Label _Label18;
        internal virtual Panel Panel1
        {
            [DebuggerNonUserCode()]
            get
            {
                return _Panel1;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            [DebuggerNonUserCode()]
            set
            {
                _Panel1 = value;
            }
        }

        private Panel _Panel1;
        internal virtual Label Label2
        {
            [DebuggerNonUserCode()]
            get
            {
                return _Label2;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            [DebuggerNonUserCode()]
            set
            {
                _Label2 = value;
            }
        }

        private Label _Label2;
        internal virtual Label Label6
        {
            [DebuggerNonUserCode()]
            get
            {
                return _Label6;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            [DebuggerNonUserCode()]
            set
            {
                _Label6 = value;
            }
        }

        private Label _Label6;
        internal virtual Panel Panel4
        {
            [DebuggerNonUserCode()]
            get
            {
                return _Panel4;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            [DebuggerNonUserCode()]
            set
            {
                _Panel4 = value;
            }
        }

        private Panel _Panel4;
        internal virtual Panel Panel5
        {
            [DebuggerNonUserCode()]
            get
            {
                return _Panel5;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            [DebuggerNonUserCode()]
            set
            {
                _Panel5 = value;
            }
        }

        private Panel _Panel5;
        internal virtual Label Label4
        {
            [DebuggerNonUserCode()]
            get
            {
                return _Label4;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            [DebuggerNonUserCode()]
            set
            {
                _Label4 = value;
            }
        }

        private Label _Label4;
        internal virtual Label Label3
        {
            [DebuggerNonUserCode()]
            get
            {
                return _Label3;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            [DebuggerNonUserCode()]
            set
            {
                _Label3 = value;
            }
        }

        private Label _Label3;
        internal virtual Label Label7
        {
            [DebuggerNonUserCode()]
            get
            {
                return _Label7;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            [DebuggerNonUserCode()]
            set
            {
                _Label7 = value;
            }
        }

        private Label _Label7;
        internal virtual Panel Panel6
        {
            [DebuggerNonUserCode()]
            get
            {
                return _Panel6;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            [DebuggerNonUserCode()]
            set
            {
                _Panel6 = value;
            }
        }

        private Panel _Panel6;
        internal virtual Label Label10
        {
            [DebuggerNonUserCode()]
            get
            {
                return _Label10;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            [DebuggerNonUserCode()]
            set
            {
                _Label10 = value;
            }
        }

        private Label _Label10;
        internal virtual Label Label9
        {
            [DebuggerNonUserCode()]
            get
            {
                return _Label9;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            [DebuggerNonUserCode()]
            set
            {
                _Label9 = value;
            }
        }

        private Label _Label9;
        internal virtual Label Label8
        {
            [DebuggerNonUserCode()]
            get
            {
                return _Label8;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            [DebuggerNonUserCode()]
            set
            {
                _Label8 = value;
            }
        }

        private Label _Label8;
        internal virtual Label Label12
        {
            [DebuggerNonUserCode()]
            get
            {
                return _Label12;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            [DebuggerNonUserCode()]
            set
            {
                _Label12 = value;
            }
        }

        private Label _Label12;
        internal virtual Label Label14
        {
            [DebuggerNonUserCode()]
            get
            {
                return _Label14;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            [DebuggerNonUserCode()]
            set
            {
                _Label14 = value;
            }
        }

        private Label _Label14;
        internal virtual ComControl.ComEdit txtSchoolName
        {
            [DebuggerNonUserCode()]
            get
            {
                return _txtSchoolName;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            [DebuggerNonUserCode()]
            set
            {
                _txtSchoolName = value;
            }
        }

        private ComControl.ComEdit _txtSchoolName;
        internal virtual ComControl.ComEdit txtSchoolTel
        {
            [DebuggerNonUserCode()]
            get
            {
                return _txtSchoolTel;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            [DebuggerNonUserCode()]
            set
            {
                _txtSchoolTel = value;
            }
        }

        private ComControl.ComEdit _txtSchoolTel;
        internal clsTel.Label lblSeitoName01;
        internal clsTel.Label lblSeitoName66;
        internal clsTel.Label lblSeitoName60;
        internal clsTel.Label lblSeitoName65;
        internal clsTel.Label lblSeitoName59;
        internal clsTel.Label lblSeitoName64;
        internal clsTel.Label lblSeitoName58;
        internal clsTel.Label lblSeitoName63;
        internal clsTel.Label lblSeitoName57;
        internal clsTel.Label lblSeitoName62;
        internal clsTel.Label lblSeitoName56;
        internal clsTel.Label lblSeitoName61;
        internal clsTel.Label lblSeitoName55;
        internal clsTel.Label lblSeitoName06;
        internal clsTel.Label lblSeitoName54;
        internal clsTel.Label lblSeitoName48;
        internal clsTel.Label lblSeitoName53;
        internal clsTel.Label lblSeitoName47;
        internal clsTel.Label lblSeitoName52;
        internal clsTel.Label lblSeitoName46;
        internal clsTel.Label lblSeitoName51;
        internal clsTel.Label lblSeitoName45;
        internal clsTel.Label lblSeitoName50;
        internal clsTel.Label lblSeitoName44;
        internal clsTel.Label lblSeitoName49;
        internal clsTel.Label lblSeitoName43;
        internal clsTel.Label lblSeitoName05;
        internal clsTel.Label lblSeitoName42;
        internal clsTel.Label lblSeitoName36;
        internal clsTel.Label lblSeitoName41;
        internal clsTel.Label lblSeitoName35;
        internal clsTel.Label lblSeitoName40;
        internal clsTel.Label lblSeitoName34;
        internal clsTel.Label lblSeitoName39;
        internal clsTel.Label lblSeitoName33;
        internal clsTel.Label lblSeitoName38;
        internal clsTel.Label lblSeitoName32;
        internal clsTel.Label lblSeitoName37;
        internal clsTel.Label lblSeitoName31;
        internal clsTel.Label lblSeitoName04;
        internal clsTel.Label lblSeitoName30;
        internal clsTel.Label lblSeitoName24;
        internal clsTel.Label lblSeitoName29;
        internal clsTel.Label lblSeitoName23;
        internal clsTel.Label lblSeitoName28;
        internal clsTel.Label lblSeitoName22;
        internal clsTel.Label lblSeitoName27;
        internal clsTel.Label lblSeitoName21;
        internal clsTel.Label lblSeitoName26;
        internal clsTel.Label lblSeitoName20;
        internal clsTel.Label lblSeitoName25;
        internal clsTel.Label lblSeitoName19;
        internal clsTel.Label lblSeitoName03;
        internal clsTel.Label lblSeitoName18;
        internal clsTel.Label lblSeitoName12;
        internal clsTel.Label lblSeitoName17;
        internal clsTel.Label lblSeitoName11;
        internal clsTel.Label lblSeitoName16;
        internal clsTel.Label lblSeitoName10;
        internal clsTel.Label lblSeitoName15;
        internal clsTel.Label lblSeitoName09;
        internal clsTel.Label lblSeitoName14;
        internal clsTel.Label lblSeitoName08;
        internal clsTel.Label lblSeitoName13;
        internal clsTel.Label lblSeitoName07;
        internal clsTel.Label lblSeitoName02;
        internal virtual ComControl.ComEdit txtTeacherTel
        {
            [DebuggerNonUserCode()]
            get
            {
                return _txtTeacherTel;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            [DebuggerNonUserCode()]
            set
            {
                _txtTeacherTel = value;
            }
        }

        private ComControl.ComEdit _txtTeacherTel;
        internal virtual ComControl.ComEdit txtTeacherName
        {
            [DebuggerNonUserCode()]
            get
            {
                return _txtTeacherName;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            [DebuggerNonUserCode()]
            set
            {
                _txtTeacherName = value;
            }
        }

        private ComControl.ComEdit _txtTeacherName;
        internal virtual ComControl.ComEdit txtBiko
        {
            [DebuggerNonUserCode()]
            get
            {
                return _txtBiko;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            [DebuggerNonUserCode()]
            set
            {
                _txtBiko = value;
            }
        }

        private ComControl.ComEdit _txtBiko;
        internal virtual Label Label1
        {
            [DebuggerNonUserCode()]
            get
            {
                return _Label1;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            [DebuggerNonUserCode()]
            set
            {
                _Label1 = value;
            }
        }

        private Label _Label1;
        internal virtual Label Label34
        {
            [DebuggerNonUserCode()]
            get
            {
                return _Label34;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            [DebuggerNonUserCode()]
            set
            {
                _Label34 = value;
            }
        }

        private Label _Label34;
        internal virtual Label Label33
        {
            [DebuggerNonUserCode()]
            get
            {
                return _Label33;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            [DebuggerNonUserCode()]
            set
            {
                _Label33 = value;
            }
        }

        private Label _Label33;
        internal virtual Label Label32
        {
            [DebuggerNonUserCode()]
            get
            {
                return _Label32;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            [DebuggerNonUserCode()]
            set
            {
                _Label32 = value;
            }
        }

        private Label _Label32;
        internal virtual Label Label31
        {
            [DebuggerNonUserCode()]
            get
            {
                return _Label31;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            [DebuggerNonUserCode()]
            set
            {
                _Label31 = value;
            }
        }

        private Label _Label31;
        internal virtual Label Label30
        {
            [DebuggerNonUserCode()]
            get
            {
                return _Label30;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            [DebuggerNonUserCode()]
            set
            {
                _Label30 = value;
            }
        }

        private Label _Label30;
        internal virtual Label Label5
        {
            [DebuggerNonUserCode()]
            get
            {
                return _Label5;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            [DebuggerNonUserCode()]
            set
            {
                _Label5 = value;
            }
        }

        private Label _Label5;
        internal virtual Label Label13
        {
            [DebuggerNonUserCode()]
            get
            {
                return _Label13;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            [DebuggerNonUserCode()]
            set
            {
                _Label13 = value;
            }
        }

        private Label _Label13;
        internal virtual Label Label15
        {
            [DebuggerNonUserCode()]
            get
            {
                return _Label15;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            [DebuggerNonUserCode()]
            set
            {
                _Label15 = value;
            }
        }

        private Label _Label15;
        internal virtual Label Label16
        {
            [DebuggerNonUserCode()]
            get
            {
                return _Label16;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            [DebuggerNonUserCode()]
            set
            {
                _Label16 = value;
            }
        }

        private Label _Label16;
        internal virtual Label Label17
        {
            [DebuggerNonUserCode()]
            get
            {
                return _Label17;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            [DebuggerNonUserCode()]
            set
            {
                _Label17 = value;
            }
        }

        private Label _Label17;
        internal virtual Label Label19
        {
            [DebuggerNonUserCode()]
            get
            {
                return _Label19;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            [DebuggerNonUserCode()]
            set
            {
                _Label19 = value;
            }
        }

        private Label _Label19;
        internal virtual Label Label20
        {
            [DebuggerNonUserCode()]
            get
            {
                return _Label20;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            [DebuggerNonUserCode()]
            set
            {
                _Label20 = value;
            }
        }

        private Label _Label20;
        internal virtual Label Label21
        {
            [DebuggerNonUserCode()]
            get
            {
                return _Label21;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            [DebuggerNonUserCode()]
            set
            {
                _Label21 = value;
            }
        }

        private Label _Label21;
        internal virtual Label Label22
        {
            [DebuggerNonUserCode()]
            get
            {
                return _Label22;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            [DebuggerNonUserCode()]
            set
            {
                _Label22 = value;
            }
        }

        private Label _Label22;
        internal virtual Label Label23
        {
            [DebuggerNonUserCode()]
            get
            {
                return _Label23;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            [DebuggerNonUserCode()]
            set
            {
                _Label23 = value;
            }
        }

        private Label _Label23;
        internal virtual Label Label29
        {
            [DebuggerNonUserCode()]
            get
            {
                return _Label29;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            [DebuggerNonUserCode()]
            set
            {
                _Label29 = value;
            }
        }

        private Label _Label29;
        internal virtual Label Label28
        {
            [DebuggerNonUserCode()]
            get
            {
                return _Label28;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            [DebuggerNonUserCode()]
            set
            {
                _Label28 = value;
            }
        }

        private Label _Label28;
        internal virtual Label Label27
        {
            [DebuggerNonUserCode()]
            get
            {
                return _Label27;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            [DebuggerNonUserCode()]
            set
            {
                _Label27 = value;
            }
        }

        private Label _Label27;
        internal virtual Label Label26
        {
            [DebuggerNonUserCode()]
            get
            {
                return _Label26;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            [DebuggerNonUserCode()]
            set
            {
                _Label26 = value;
            }
        }

        private Label _Label26;
        internal virtual Label Label25
        {
            [DebuggerNonUserCode()]
            get
            {
                return _Label25;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            [DebuggerNonUserCode()]
            set
            {
                _Label25 = value;
            }
        }

        private Label _Label25;
        internal virtual Label Label35
        {
            [DebuggerNonUserCode()]
            get
            {
                return _Label35;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            [DebuggerNonUserCode()]
            set
            {
                _Label35 = value;
            }
        }

        private Label _Label35;
        internal virtual Label Label36
        {
            [DebuggerNonUserCode()]
            get
            {
                return _Label36;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            [DebuggerNonUserCode()]
            set
            {
                _Label36 = value;
            }
        }

        private Label _Label36;
    }
}
