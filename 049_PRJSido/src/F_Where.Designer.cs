namespace PRJ_Sido
{
    [global::Microsoft.VisualBasic.CompilerServices.DesignerGenerated()]
    public partial class F_Where : ComControl.ComHimaSubFormA
    {

        //Form overrides dispose to clean up the component list.
        [System.Diagnostics.DebuggerNonUserCode()]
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

        //Required by the Windows Form Designer

        private System.ComponentModel.IContainer components;

        //NOTE: The following procedure is required by the Windows Form Designer
        //It can be modified using the Windows Form Designer.  
        //Do not modify it using the code editor.
        [System.Diagnostics.DebuggerStepThrough()]
        private void InitializeComponent()
        {
            this.components = new System.ComponentModel.Container();
            System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(F_Where));
            GrapeCity.Win.Input.Interop.Spin spin3 = new GrapeCity.Win.Input.Interop.Spin();
            GrapeCity.Win.Input.Interop.Spin spin4 = new GrapeCity.Win.Input.Interop.Spin();
            this.pnlFnc1 = new ComControl.ComHimaSubPanel();
            this.txtMeiboNo2 = new ComControl.ComNumber();
            this.txtMeiboNo1 = new ComControl.ComNumber();
            this.rdbJido2 = new ComControl.ComRadioButton();
            this.rdbJido1 = new ComControl.ComRadioButton();
            this.Label9 = new System.Windows.Forms.Label();
            this.Label10 = new System.Windows.Forms.Label();
            this.Label11 = new System.Windows.Forms.Label();
            this.pnlFnc2 = new ComControl.ComHimaSubPanel();
            this.chkPage2 = new ComControl.ComCheckBox();
            this.chkPage1 = new ComControl.ComCheckBox();
            this.pnlFnc3 = new ComControl.ComHimaSubPanel();
            this.txtKocho = new ComControl.ComEdit();
            this.Label5 = new System.Windows.Forms.Label();
            this.Label4 = new System.Windows.Forms.Label();
            this.dtShohon = new ComControl.ComDate();
            this.txtGakoAdr = new ComControl.ComEdit();
            this.Label3 = new System.Windows.Forms.Label();
            this.txtGako = new ComControl.ComEdit();
            this.Label2 = new System.Windows.Forms.Label();
            this.Label1 = new System.Windows.Forms.Label();
            this.dtSotsugyo = new ComControl.ComDate();
            this.pnlBottom.SuspendLayout();
            this.pnlFnc1.SuspendLayout();
            this.txtMeiboNo2.BeginInit();
            this.txtMeiboNo1.BeginInit();
            this.pnlFnc2.SuspendLayout();
            this.pnlFnc3.SuspendLayout();
            this.txtKocho.BeginInit();
            this.dtShohon.BeginInit();
            this.txtGakoAdr.BeginInit();
            this.txtGako.BeginInit();
            this.dtSotsugyo.BeginInit();
            this.SuspendLayout();
            //
            //pnlBottom
            //
            this.pnlBottom.Anchor = (System.Windows.Forms.AnchorStyles)(System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Left);
            this.pnlBottom.Location = new System.Drawing.Point(4, 395);
            this.pnlBottom.Size = new System.Drawing.Size(389, 63);
            this.pnlBottom.TabIndex = 3;
            //
            //btnOK
            //
            this.btnOK.Location = new System.Drawing.Point(59, 16);
            //
            //btnClose
            //
            this.btnClose.Location = new System.Drawing.Point(213, 16);
            //
            //pnlFnc1
            //
            this.pnlFnc1.BackColor = System.Drawing.Color.FromArgb(245, 240, 230);
            this.pnlFnc1.Controls.Add(this.txtMeiboNo2);
            this.pnlFnc1.Controls.Add(this.txtMeiboNo1);
            this.pnlFnc1.Controls.Add(this.rdbJido2);
            this.pnlFnc1.Controls.Add(this.rdbJido1);
            this.pnlFnc1.Controls.Add(this.Label9);
            this.pnlFnc1.Controls.Add(this.Label10);
            this.pnlFnc1.Controls.Add(this.Label11);
            this.pnlFnc1.Font = new System.Drawing.Font("メイリオ", 11F, System.Drawing.FontStyle.Bold);
            this.pnlFnc1.Location = new System.Drawing.Point(4, 39);
            this.pnlFnc1.Name = "pnlFnc1";
            this.pnlFnc1.Padding = new System.Windows.Forms.Padding(10);
            this.pnlFnc1.Size = new System.Drawing.Size(389, 142);
            this.pnlFnc1.TabIndex = 0;
            this.pnlFnc1.Title = "印刷範囲の指定";
            //
            //txtMeiboNo2
            //
            this.txtMeiboNo2.ActiveBackColor = System.Drawing.Color.FromArgb(255, 255, 128);
            var _with7 = this.txtMeiboNo2;
            _with7.DisplayFormat = new GrapeCity.Win.Input.Interop.NumberDisplayFormat("##0", "", "", "-", "", "", "");
            _with7.DropDown = new GrapeCity.Win.Input.Interop.DropDown((GrapeCity.Win.Input.Interop.ButtonPosition)(0), true, (GrapeCity.Win.Input.Interop.Visibility)(0));
            _with7.Font = new System.Drawing.Font("ＭＳ ゴシック", 14.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            _with7.Format = new GrapeCity.Win.Input.Interop.NumberFormat("##0", "", "", "-", "", "", "");
            _with7.ImeMode = System.Windows.Forms.ImeMode.Disable;
            _with7.Location = new System.Drawing.Point(244, 103);
            _with7.MaxValue = (decimal)(new decimal(new int[] { 45, 0, 0, 0 }));
            _with7.MinValue = (decimal)(new decimal(new int[] { 1, 0, 0, 0 }));
            _with7.MoveType = ComControl.ComNumber.遷移タイプ.移動_正;
            _with7.Name = "txtMeiboNo2";
            _with7.PopUpCalculator.Value = (decimal)(new decimal(new int[] { 0, 0, 0, 0 }));
            _with7.Size = new System.Drawing.Size(64, 28);
            spin3.Visible = (GrapeCity.Win.Input.Interop.Visibility)(1);
            _with7.Spin = spin3;
            _with7.TabIndex = 3;
            _with7.TagSave = false;
            _with7.TextHAlign = (GrapeCity.Win.Input.Interop.AlignHorizontal)(GrapeCity.Win.Input.Interop.AlignHorizontal.Center);
            _with7.TextVAlign = (GrapeCity.Win.Input.Interop.AlignVertical)(GrapeCity.Win.Input.Interop.AlignVertical.Middle);
            _with7.Value = ((object)(new decimal(new int[] { 30, 0, 0, 0 })));
            _with7.ValueSign = (GrapeCity.Win.Input.Interop.ValueSign)(GrapeCity.Win.Input.Interop.ValueSign.Positive);

            //
            //txtMeiboNo1
            //
            this.txtMeiboNo1.ActiveBackColor = System.Drawing.Color.FromArgb(255, 255, 128);
            var _with8 = this.txtMeiboNo1;
            _with8.DisplayFormat = new GrapeCity.Win.Input.Interop.NumberDisplayFormat("##0", "", "", "-", "", "", "");
            _with8.DropDown = new GrapeCity.Win.Input.Interop.DropDown((GrapeCity.Win.Input.Interop.ButtonPosition)(0), true, (GrapeCity.Win.Input.Interop.Visibility)(0));
            _with8.Font = new System.Drawing.Font("ＭＳ ゴシック", 14.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            _with8.Format = new GrapeCity.Win.Input.Interop.NumberFormat("##0", "", "", "-", "", "", "");
            _with8.ImeMode = System.Windows.Forms.ImeMode.Disable;
            _with8.Location = new System.Drawing.Point(120, 103);
            _with8.MaxValue = (decimal)(new decimal(new int[] { 45, 0, 0, 0 }));
            _with8.MinValue = (decimal)(new decimal(new int[] { 1, 0, 0, 0 }));
            _with8.MoveType = ComControl.ComNumber.遷移タイプ.移動_正;
            _with8.Name = "txtMeiboNo1";
            _with8.PopUpCalculator.Value = (decimal)(new decimal(new int[] { 0, 0, 0, 0 }));
            _with8.Size = new System.Drawing.Size(64, 28);
            spin4.Visible = (GrapeCity.Win.Input.Interop.Visibility)(1);
            _with8.Spin = spin4;
            _with8.TabIndex = 2;
            _with8.TagSave = false;
            _with8.TextHAlign = (GrapeCity.Win.Input.Interop.AlignHorizontal)(GrapeCity.Win.Input.Interop.AlignHorizontal.Center);
            _with8.TextVAlign = (GrapeCity.Win.Input.Interop.AlignVertical)(GrapeCity.Win.Input.Interop.AlignVertical.Middle);
            _with8.Value = ((object)(new decimal(new int[] { 1, 0, 0, 0 })));
            _with8.ValueSign = (GrapeCity.Win.Input.Interop.ValueSign)(GrapeCity.Win.Input.Interop.ValueSign.Positive);

            //
            //rdbJido2
            //
            this.rdbJido2.AutoSize = true;
            this.rdbJido2.CausesValidation = false;
            this.rdbJido2.Font = new System.Drawing.Font("ＭＳ ゴシック", 11.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.rdbJido2.Location = new System.Drawing.Point(32, 71);
            this.rdbJido2.Name = "rdbJido2";
            this.rdbJido2.Size = new System.Drawing.Size(137, 19);
            this.rdbJido2.TabIndex = 1;
            this.rdbJido2.Text = "出席番号の指定";
            this.rdbJido2.UseVisualStyleBackColor = true;
            //
            //rdbJido1
            //
            this.rdbJido1.AutoSize = true;
            this.rdbJido1.CausesValidation = false;
            this.rdbJido1.Checked = true;
            this.rdbJido1.Font = new System.Drawing.Font("ＭＳ ゴシック", 11.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.rdbJido1.Location = new System.Drawing.Point(32, 41);
            this.rdbJido1.Name = "rdbJido1";
            this.rdbJido1.Size = new System.Drawing.Size(153, 19);
            this.rdbJido1.TabIndex = 0;
            this.rdbJido1.TabStop = true;
            this.rdbJido1.Text = "現在表示中の児童";
            this.rdbJido1.UseVisualStyleBackColor = true;
            //
            //Label9
            //
            this.Label9.BackColor = System.Drawing.Color.Transparent;
            this.Label9.Font = new System.Drawing.Font("ＭＳ ゴシック", 11.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.Label9.ForeColor = System.Drawing.Color.Black;
            this.Label9.Location = new System.Drawing.Point(34, 102);
            this.Label9.Name = "Label9";
            this.Label9.Size = new System.Drawing.Size(88, 28);
            this.Label9.TabIndex = 85;
            this.Label9.Text = "出席番号：";
            this.Label9.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            //
            //Label10
            //
            this.Label10.BackColor = System.Drawing.Color.Transparent;
            this.Label10.Font = new System.Drawing.Font("ＭＳ ゴシック", 11.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.Label10.ForeColor = System.Drawing.Color.Black;
            this.Label10.Location = new System.Drawing.Point(189, 103);
            this.Label10.Name = "Label10";
            this.Label10.Size = new System.Drawing.Size(55, 26);
            this.Label10.TabIndex = 86;
            this.Label10.Text = "番から";
            this.Label10.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            //
            //Label11
            //
            this.Label11.BackColor = System.Drawing.Color.Transparent;
            this.Label11.Font = new System.Drawing.Font("ＭＳ ゴシック", 11.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.Label11.ForeColor = System.Drawing.Color.Black;
            this.Label11.Location = new System.Drawing.Point(310, 103);
            this.Label11.Name = "Label11";
            this.Label11.Size = new System.Drawing.Size(55, 26);
            this.Label11.TabIndex = 87;
            this.Label11.Text = "番まで";
            this.Label11.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            //
            //pnlFnc2
            //
            this.pnlFnc2.BackColor = System.Drawing.Color.FromArgb(245, 240, 230);
            this.pnlFnc2.Controls.Add(this.chkPage2);
            this.pnlFnc2.Controls.Add(this.chkPage1);
            this.pnlFnc2.Font = new System.Drawing.Font("メイリオ", 11F, System.Drawing.FontStyle.Bold);
            this.pnlFnc2.Location = new System.Drawing.Point(4, 187);
            this.pnlFnc2.Name = "pnlFnc2";
            this.pnlFnc2.Padding = new System.Windows.Forms.Padding(10);
            this.pnlFnc2.Size = new System.Drawing.Size(389, 69);
            this.pnlFnc2.TabIndex = 1;
            this.pnlFnc2.Title = "ページの選択";
            //
            //chkPage2
            //
            this.chkPage2.AutoSize = true;
            this.chkPage2.Font = new System.Drawing.Font("ＭＳ ゴシック", 11.25F);
            this.chkPage2.Location = new System.Drawing.Point(160, 41);
            this.chkPage2.MoveType = ComControl.ComCheckBox.遷移タイプ.移動_正;
            this.chkPage2.Name = "chkPage2";
            this.chkPage2.Size = new System.Drawing.Size(106, 19);
            this.chkPage2.TabIndex = 1;
            this.chkPage2.Text = "２ページ目";
            this.chkPage2.UseVisualStyleBackColor = true;
            //
            //chkPage1
            //
            this.chkPage1.AutoSize = true;
            this.chkPage1.Font = new System.Drawing.Font("ＭＳ ゴシック", 11.25F);
            this.chkPage1.Location = new System.Drawing.Point(32, 41);
            this.chkPage1.MoveType = ComControl.ComCheckBox.遷移タイプ.移動_正;
            this.chkPage1.Name = "chkPage1";
            this.chkPage1.Size = new System.Drawing.Size(106, 19);
            this.chkPage1.TabIndex = 0;
            this.chkPage1.Text = "１ページ目";
            this.chkPage1.UseVisualStyleBackColor = true;
            //
            //pnlFnc3
            //
            this.pnlFnc3.BackColor = System.Drawing.Color.FromArgb(245, 240, 230);
            this.pnlFnc3.Controls.Add(this.txtKocho);
            this.pnlFnc3.Controls.Add(this.Label5);
            this.pnlFnc3.Controls.Add(this.Label4);
            this.pnlFnc3.Controls.Add(this.dtShohon);
            this.pnlFnc3.Controls.Add(this.txtGakoAdr);
            this.pnlFnc3.Controls.Add(this.Label3);
            this.pnlFnc3.Controls.Add(this.txtGako);
            this.pnlFnc3.Controls.Add(this.Label2);
            this.pnlFnc3.Controls.Add(this.Label1);
            this.pnlFnc3.Controls.Add(this.dtSotsugyo);
            this.pnlFnc3.Font = new System.Drawing.Font("メイリオ", 11F, System.Drawing.FontStyle.Bold);
            this.pnlFnc3.Location = new System.Drawing.Point(4, 187);
            this.pnlFnc3.Name = "pnlFnc3";
            this.pnlFnc3.Padding = new System.Windows.Forms.Padding(10);
            this.pnlFnc3.Size = new System.Drawing.Size(389, 202);
            this.pnlFnc3.TabIndex = 2;
            this.pnlFnc3.Title = "印刷項目の設定";
            //
            //txtKocho
            //
            this.txtKocho.ActiveBackColor = System.Drawing.Color.FromArgb(255, 255, 128);
            this.txtKocho.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
            this.txtKocho.Ellipsis = (GrapeCity.Win.Input.Interop.EllipsisMode)(GrapeCity.Win.Input.Interop.EllipsisMode.None);
            this.txtKocho.Font = new System.Drawing.Font("ＭＳ ゴシック", 11.25F);
            var _with9 = this.txtKocho;
            _with9.GridLine = new GrapeCity.Win.Input.Interop.Line((GrapeCity.Win.Input.Interop.LineStyle)(GrapeCity.Win.Input.Interop.LineStyle.None), System.Drawing.Color.Empty);
            _with9.ImeMode = System.Windows.Forms.ImeMode.On;
            _with9.Location = new System.Drawing.Point(130, 171);
            _with9.MaxLength = 0;
            _with9.Name = "txtKocho";
            _with9.NoChangeBackColor = false;
            _with9.ScrollBarControl = true;
            _with9.ShowContextMenu = false;
            _with9.Size = new System.Drawing.Size(220, 22);
            _with9.TabIndex = 9;
            _with9.TagSave = false;
            _with9.TextMargins = new GrapeCity.Win.Input.Interop.Margins(0, 0, 0, 0);
            _with9.WordWrap = false;
            _with9.WrapMode = (GrapeCity.Win.Input.Interop.WrapMode)(GrapeCity.Win.Input.Interop.WrapMode.None);

            //
            //Label5
            //
            this.Label5.AutoSize = true;
            this.Label5.BackColor = System.Drawing.Color.Transparent;
            this.Label5.Font = new System.Drawing.Font("ＭＳ ゴシック", 11.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.Label5.ForeColor = System.Drawing.Color.Black;
            this.Label5.Location = new System.Drawing.Point(32, 174);
            this.Label5.Name = "Label5";
            this.Label5.Size = new System.Drawing.Size(71, 15);
            this.Label5.TabIndex = 8;
            this.Label5.Text = "校長氏名";
            this.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            //
            //Label4
            //
            this.Label4.AutoSize = true;
            this.Label4.BackColor = System.Drawing.Color.Transparent;
            this.Label4.Font = new System.Drawing.Font("ＭＳ ゴシック", 11.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.Label4.ForeColor = System.Drawing.Color.Black;
            this.Label4.Location = new System.Drawing.Point(32, 144);
            this.Label4.Name = "Label4";
            this.Label4.Size = new System.Drawing.Size(87, 15);
            this.Label4.TabIndex = 6;
            this.Label4.Text = "出力年月日";
            this.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            //
            //dtShohon
            //
            var _with10 = this.dtShohon;
            _with10.DisplayFormat = new GrapeCity.Win.Input.Interop.DateDisplayFormat("yyyy/MM/dd", "", "");
            _with10.DropDownCalendar.MinDate = new GrapeCity.Win.Input.Interop.DateTimeEx(new System.DateTime(1989, 1, 8, 0, 0, 0, 0));
            _with10.DropDownCalendar.Size = new System.Drawing.Size(186, 189);
            _with10.DropDownCalendar.TodayImage = (System.Drawing.Image)null;
            _with10.Font = new System.Drawing.Font("ＭＳ ゴシック", 11.25F);
            _with10.Format = new GrapeCity.Win.Input.Interop.DateFormat("yyyy/MM/dd", "", "");
            _with10.Location = new System.Drawing.Point(130, 141);
            _with10.MaxDate = new GrapeCity.Win.Input.Interop.DateTimeEx(new System.DateTime(9999, 12, 31, 0, 0, 0, 0));
            _with10.MinDate = new GrapeCity.Win.Input.Interop.DateTimeEx(new System.DateTime(1989, 1, 8, 0, 0, 0, 0));
            _with10.Name = "dtShohon";
            _with10.ShowContextMenu = false;
            _with10.Size = new System.Drawing.Size(107, 22);
            _with10.TabIndex = 7;
            _with10.Value = (GrapeCity.Win.Input.Interop.DateTimeEx)(null);

            //
            //txtGakoAdr
            //
            this.txtGakoAdr.AcceptsReturn = true;
            this.txtGakoAdr.ActiveBackColor = System.Drawing.Color.FromArgb(255, 255, 128);
            this.txtGakoAdr.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
            this.txtGakoAdr.Ellipsis = (GrapeCity.Win.Input.Interop.EllipsisMode)(GrapeCity.Win.Input.Interop.EllipsisMode.None);
            this.txtGakoAdr.Font = new System.Drawing.Font("ＭＳ ゴシック", 11.25F);
            var _with11 = this.txtGakoAdr;
            _with11.GridLine = new GrapeCity.Win.Input.Interop.Line((GrapeCity.Win.Input.Interop.LineStyle)(GrapeCity.Win.Input.Interop.LineStyle.None), System.Drawing.Color.Empty);
            _with11.ImeMode = System.Windows.Forms.ImeMode.On;
            _with11.Location = new System.Drawing.Point(130, 98);
            _with11.MaxLength = 100;
            _with11.Multiline = true;
            _with11.Name = "txtGakoAdr";
            _with11.NoChangeBackColor = false;
            _with11.ScrollBarControl = true;
            _with11.ScrollBars = System.Windows.Forms.ScrollBars.Vertical;
            _with11.ShowContextMenu = false;
            _with11.Size = new System.Drawing.Size(220, 35);
            _with11.TabIndex = 5;
            _with11.TagSave = false;
            _with11.TextMargins = new GrapeCity.Win.Input.Interop.Margins(0, 0, 0, 0);
            _with11.WrapMode = (GrapeCity.Win.Input.Interop.WrapMode)(GrapeCity.Win.Input.Interop.WrapMode.None);

            //
            //Label3
            //
            this.Label3.AutoSize = true;
            this.Label3.BackColor = System.Drawing.Color.Transparent;
            this.Label3.Font = new System.Drawing.Font("ＭＳ ゴシック", 11.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.Label3.ForeColor = System.Drawing.Color.Black;
            this.Label3.Location = new System.Drawing.Point(32, 101);
            this.Label3.Name = "Label3";
            this.Label3.Size = new System.Drawing.Size(55, 15);
            this.Label3.TabIndex = 4;
            this.Label3.Text = "所在地";
            this.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            //
            //txtGako
            //
            this.txtGako.ActiveBackColor = System.Drawing.Color.FromArgb(255, 255, 128);
            this.txtGako.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
            this.txtGako.Ellipsis = (GrapeCity.Win.Input.Interop.EllipsisMode)(GrapeCity.Win.Input.Interop.EllipsisMode.None);
            this.txtGako.Font = new System.Drawing.Font("ＭＳ ゴシック", 11.25F);
            var _with12 = this.txtGako;
            _with12.GridLine = new GrapeCity.Win.Input.Interop.Line((GrapeCity.Win.Input.Interop.LineStyle)(GrapeCity.Win.Input.Interop.LineStyle.None), System.Drawing.Color.Empty);
            _with12.ImeMode = System.Windows.Forms.ImeMode.On;
            _with12.Location = new System.Drawing.Point(130, 68);
            _with12.MaxLength = 0;
            _with12.Name = "txtGako";
            _with12.NoChangeBackColor = false;
            _with12.ScrollBarControl = true;
            _with12.ShowContextMenu = false;
            _with12.Size = new System.Drawing.Size(170, 22);
            _with12.TabIndex = 3;
            _with12.TagSave = false;
            _with12.TextMargins = new GrapeCity.Win.Input.Interop.Margins(0, 0, 0, 0);
            _with12.WordWrap = false;
            _with12.WrapMode = (GrapeCity.Win.Input.Interop.WrapMode)(GrapeCity.Win.Input.Interop.WrapMode.None);

            //
            //Label2
            //
            this.Label2.AutoSize = true;
            this.Label2.BackColor = System.Drawing.Color.Transparent;
            this.Label2.Font = new System.Drawing.Font("ＭＳ ゴシック", 11.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.Label2.ForeColor = System.Drawing.Color.Black;
            this.Label2.Location = new System.Drawing.Point(32, 71);
            this.Label2.Name = "Label2";
            this.Label2.Size = new System.Drawing.Size(55, 15);
            this.Label2.TabIndex = 2;
            this.Label2.Text = "学校名";
            this.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            //
            //Label1
            //
            this.Label1.AutoSize = true;
            this.Label1.BackColor = System.Drawing.Color.Transparent;
            this.Label1.Font = new System.Drawing.Font("ＭＳ ゴシック", 11.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.Label1.ForeColor = System.Drawing.Color.Black;
            this.Label1.Location = new System.Drawing.Point(32, 41);
            this.Label1.Name = "Label1";
            this.Label1.Size = new System.Drawing.Size(87, 15);
            this.Label1.TabIndex = 0;
            this.Label1.Text = "卒業年月日";
            this.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            //
            //dtSotsugyo
            //
            var _with13 = this.dtSotsugyo;
            _with13.DisplayFormat = new GrapeCity.Win.Input.Interop.DateDisplayFormat("yyyy/MM/dd", "", "");
            _with13.DropDownCalendar.MinDate = new GrapeCity.Win.Input.Interop.DateTimeEx(new System.DateTime(1989, 1, 8, 0, 0, 0, 0));
            _with13.DropDownCalendar.Size = new System.Drawing.Size(186, 189);
            _with13.DropDownCalendar.TodayImage = (System.Drawing.Image)null;
            _with13.Font = new System.Drawing.Font("ＭＳ ゴシック", 11.25F);
            _with13.Format = new GrapeCity.Win.Input.Interop.DateFormat("yyyy/MM/dd", "", "");
            _with13.Location = new System.Drawing.Point(130, 38);
            _with13.MaxDate = new GrapeCity.Win.Input.Interop.DateTimeEx(new System.DateTime(9999, 12, 31, 0, 0, 0, 0));
            _with13.MinDate = new GrapeCity.Win.Input.Interop.DateTimeEx(new System.DateTime(1989, 1, 8, 0, 0, 0, 0));
            _with13.Name = "dtSotsugyo";
            _with13.ShowContextMenu = false;
            _with13.Size = new System.Drawing.Size(107, 22);
            _with13.TabIndex = 1;
            _with13.Value = (GrapeCity.Win.Input.Interop.DateTimeEx)(null);

            //
            //F_Where
            //
            this.AutoScaleDimensions = new System.Drawing.SizeF(7F, 13F);
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
            this.BackColor = System.Drawing.Color.FromArgb(245, 240, 230);
            this.ClientSize = new System.Drawing.Size(397, 462);
            this.ControlBox = false;
            this.Controls.Add(this.pnlFnc1);
            this.Controls.Add(this.pnlFnc2);
            this.Controls.Add(this.pnlFnc3);
            this.Icon = (System.Drawing.Icon)resources.GetObject("$this.Icon");
            this.IconImage = "アイコン_印刷";
            this.Name = "F_Where";
            this.Text = "印刷範囲の指定";
            this.TitleString = "印刷範囲の指定";
            this.Controls.SetChildIndex(this.pnlFnc3, 0);
            this.Controls.SetChildIndex(this.pnlFnc2, 0);
            this.Controls.SetChildIndex(this.pnlBottom, 0);
            this.Controls.SetChildIndex(this.pnlFnc1, 0);
            this.pnlBottom.ResumeLayout(false);
            this.pnlFnc1.ResumeLayout(false);
            this.pnlFnc1.PerformLayout();
            this.txtMeiboNo2.EndInit();
            this.txtMeiboNo1.EndInit();
            this.pnlFnc2.ResumeLayout(false);
            this.pnlFnc2.PerformLayout();
            this.pnlFnc3.ResumeLayout(false);
            this.pnlFnc3.PerformLayout();
            this.txtKocho.EndInit();
            this.dtShohon.EndInit();
            this.txtGakoAdr.EndInit();
            this.txtGako.EndInit();
            this.dtSotsugyo.EndInit();
            this.ResumeLayout(false);

        }
        internal virtual ComControl.ComHimaSubPanel pnlFnc1
        {
            get { return _pnlFnc1; }
            [System.Diagnostics.DebuggerNonUserCode()]
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set { _pnlFnc1 = value; }
        }
        private ComControl.ComHimaSubPanel _pnlFnc1;
        internal virtual ComControl.ComRadioButton rdbJido2
        {
            get { return _rdbJido2; }
            [System.Diagnostics.DebuggerNonUserCode()]
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                var eventHandler = new System.EventHandler(this.rdbJido_CheckedChanged);
                if (_rdbJido2 != null)
                {
                    _rdbJido2.CheckedChanged -= eventHandler;
                }
                _rdbJido2 = value;
                if (_rdbJido2 != null)
                {
                    _rdbJido2.CheckedChanged += eventHandler;
                }
            }
        }
        private ComControl.ComRadioButton _rdbJido2;
        internal virtual ComControl.ComRadioButton rdbJido1
        {
            get { return _rdbJido1; }
            [System.Diagnostics.DebuggerNonUserCode()]
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                var eventHandler = new System.EventHandler(this.rdbJido_CheckedChanged);
                if (_rdbJido1 != null)
                {
                    _rdbJido1.CheckedChanged -= eventHandler;
                }
                _rdbJido1 = value;
                if (_rdbJido1 != null)
                {
                    _rdbJido1.CheckedChanged += eventHandler;
                }
            }
        }
        private ComControl.ComRadioButton _rdbJido1;
        internal virtual System.Windows.Forms.Label Label9
        {
            get { return _Label9; }
            [System.Diagnostics.DebuggerNonUserCode()]
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set { _Label9 = value; }
        }
        private System.Windows.Forms.Label _Label9;
        internal virtual System.Windows.Forms.Label Label11
        {
            get { return _Label11; }
            [System.Diagnostics.DebuggerNonUserCode()]
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set { _Label11 = value; }
        }
        private System.Windows.Forms.Label _Label11;
        internal virtual System.Windows.Forms.Label Label10
        {
            get { return _Label10; }
            [System.Diagnostics.DebuggerNonUserCode()]
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set { _Label10 = value; }
        }
        private System.Windows.Forms.Label _Label10;
        public virtual ComControl.ComNumber txtMeiboNo2
        {
            get { return _txtMeiboNo2; }
            [System.Diagnostics.DebuggerNonUserCode()]
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                var eventHandler = new System.ComponentModel.CancelEventHandler(this.ComNumber_Validating);
                if (_txtMeiboNo2 != null)
                {
                    _txtMeiboNo2.Validating -= eventHandler;
                }
                _txtMeiboNo2 = value;
                if (_txtMeiboNo2 != null)
                {
                    _txtMeiboNo2.Validating += eventHandler;
                }
            }
        }
        private ComControl.ComNumber _txtMeiboNo2;
        public virtual ComControl.ComNumber txtMeiboNo1
        {
            get { return _txtMeiboNo1; }
            [System.Diagnostics.DebuggerNonUserCode()]
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                var eventHandler = new System.ComponentModel.CancelEventHandler(this.ComNumber_Validating);
                if (_txtMeiboNo1 != null)
                {
                    _txtMeiboNo1.Validating -= eventHandler;
                }
                _txtMeiboNo1 = value;
                if (_txtMeiboNo1 != null)
                {
                    _txtMeiboNo1.Validating += eventHandler;
                }
            }
        }
        private ComControl.ComNumber _txtMeiboNo1;
        internal virtual ComControl.ComHimaSubPanel pnlFnc2
        {
            get { return _pnlFnc2; }
            [System.Diagnostics.DebuggerNonUserCode()]
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set { _pnlFnc2 = value; }
        }
        private ComControl.ComHimaSubPanel _pnlFnc2;
        internal virtual ComControl.ComCheckBox chkPage2
        {
            get { return _chkPage2; }
            [System.Diagnostics.DebuggerNonUserCode()]
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set { _chkPage2 = value; }
        }
        private ComControl.ComCheckBox _chkPage2;
        internal virtual ComControl.ComCheckBox chkPage1
        {
            get { return _chkPage1; }
            [System.Diagnostics.DebuggerNonUserCode()]
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set { _chkPage1 = value; }
        }
        private ComControl.ComCheckBox _chkPage1;
        internal virtual ComControl.ComHimaSubPanel pnlFnc3
        {
            get { return _pnlFnc3; }
            [System.Diagnostics.DebuggerNonUserCode()]
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set { _pnlFnc3 = value; }
        }
        private ComControl.ComHimaSubPanel _pnlFnc3;
        internal virtual System.Windows.Forms.Label Label1
        {
            get { return _Label1; }
            [System.Diagnostics.DebuggerNonUserCode()]
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set { _Label1 = value; }
        }
        private System.Windows.Forms.Label _Label1;
        internal virtual ComControl.ComDate dtSotsugyo
        {
            get { return _dtSotsugyo; }
            [System.Diagnostics.DebuggerNonUserCode()]
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set { _dtSotsugyo = value; }
        }
        private ComControl.ComDate _dtSotsugyo;
        internal virtual System.Windows.Forms.Label Label2
        {
            get { return _Label2; }
            [System.Diagnostics.DebuggerNonUserCode()]
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set { _Label2 = value; }
        }
        private System.Windows.Forms.Label _Label2;
        internal virtual ComControl.ComEdit txtGako
        {
            get { return _txtGako; }
            [System.Diagnostics.DebuggerNonUserCode()]
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set { _txtGako = value; }
        }
        private ComControl.ComEdit _txtGako;
        internal virtual ComControl.ComEdit txtGakoAdr
        {
            get { return _txtGakoAdr; }
            [System.Diagnostics.DebuggerNonUserCode()]
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set { _txtGakoAdr = value; }
        }
        private ComControl.ComEdit _txtGakoAdr;
        internal virtual System.Windows.Forms.Label Label3
        {
            get { return _Label3; }
            [System.Diagnostics.DebuggerNonUserCode()]
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set { _Label3 = value; }
        }
        private System.Windows.Forms.Label _Label3;
        internal virtual ComControl.ComEdit txtKocho
        {
            get { return _txtKocho; }
            [System.Diagnostics.DebuggerNonUserCode()]
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set { _txtKocho = value; }
        }
        private ComControl.ComEdit _txtKocho;
        internal virtual System.Windows.Forms.Label Label5
        {
            get { return _Label5; }
            [System.Diagnostics.DebuggerNonUserCode()]
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set { _Label5 = value; }
        }
        private System.Windows.Forms.Label _Label5;
        internal virtual System.Windows.Forms.Label Label4
        {
            get { return _Label4; }
            [System.Diagnostics.DebuggerNonUserCode()]
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set { _Label4 = value; }
        }
        private System.Windows.Forms.Label _Label4;
        internal virtual ComControl.ComDate dtShohon
        {
            get { return _dtShohon; }
            [System.Diagnostics.DebuggerNonUserCode()]
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set { _dtShohon = value; }
        }
        private ComControl.ComDate _dtShohon;
        [System.Diagnostics.DebuggerBrowsable(System.Diagnostics.DebuggerBrowsableState.Never)]
        private ComClass.CL _C_CL;
        public ComClass.CL C_CL
        {
            [System.Diagnostics.DebuggerNonUserCode()]
            get
            {
                return _C_CL;
            }
            [System.Diagnostics.DebuggerNonUserCode()]
            set
            {
                _C_CL = value;
            }
        }
        public ComTeacher.TC_PRINT_DEFAULT TC_PRINT_DEFAULT
        {
            [System.Diagnostics.DebuggerNonUserCode()]
            get { return _TC_PRINT_DEFAULT; }
            [System.Diagnostics.DebuggerNonUserCode()]
            set { _TC_PRINT_DEFAULT = value; }
        }
        [System.Diagnostics.DebuggerBrowsable(System.Diagnostics.DebuggerBrowsableState.Never)]
        private ComTeacher.TC_PRINT_DEFAULT _TC_PRINT_DEFAULT;
        public string TC_PRINT_DEFAULT_NAME
        {
            [System.Diagnostics.DebuggerNonUserCode()]
            get { return _TC_PRINT_DEFAULT_NAME; }
            [System.Diagnostics.DebuggerNonUserCode()]
            set { _TC_PRINT_DEFAULT_NAME = value; }
        }
        [System.Diagnostics.DebuggerBrowsable(System.Diagnostics.DebuggerBrowsableState.Never)]
        private string _TC_PRINT_DEFAULT_NAME;

    }
}
