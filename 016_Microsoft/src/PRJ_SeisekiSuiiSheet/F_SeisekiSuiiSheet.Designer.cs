namespace PRJ_SeisekiSuiiSheet
{
	[Microsoft.VisualBasic.CompilerServices.DesignerGenerated()]
	public partial class F_SeisekiSuiiSheet : ComControl.ComHimaFormB
	{
		
		//フォームは コンポーネント一覧に後処理を実行するために dispose をオーバーライドします。
		[System.Diagnostics.DebuggerNonUserCode()]
		protected override void Dispose(bool disposing)
		{
			try
			{
				if (disposing && !(components == null))
				{
					components.Dispose();
				}
			}
			finally
			{
				base.Dispose(disposing);
			}
		}
		
		//Windows フォーム デザイナで必要です。
		private System.ComponentModel.IContainer components;
		////メモ : 以下のプロシージャは Windows フォーム デザイナで必要です。
		////変更するには、Windows フォーム デザイナを使用してください。  
		////コード エディタでは、変更しないでください。
		[System.Diagnostics.DebuggerStepThrough()]
		private void InitializeComponent()
		{
			this.components = new System.ComponentModel.Container();
			this.XlsCreator1 = new ComControl.ComExcel(this.components);
			this.lstJido = new ComControl.ComListJido();
			this.Label437 = new System.Windows.Forms.Label();
			this.Label1 = new System.Windows.Forms.Label();
			this.lblNen1 = new System.Windows.Forms.Label();
			this.lblGaki11 = new System.Windows.Forms.Label();
			this.lblGaki12 = new System.Windows.Forms.Label();
			this.lblGaki13 = new System.Windows.Forms.Label();
			this.lblNen2 = new System.Windows.Forms.Label();
			this.lblGaki21 = new System.Windows.Forms.Label();
			this.lblGaki22 = new System.Windows.Forms.Label();
			this.lblGaki23 = new System.Windows.Forms.Label();
			this.lblNen3 = new System.Windows.Forms.Label();
			this.lblGaki31 = new System.Windows.Forms.Label();
			this.lblGaki32 = new System.Windows.Forms.Label();
			this.lblGaki33 = new System.Windows.Forms.Label();
			this.lblNen4 = new System.Windows.Forms.Label();
			this.lblGaki41 = new System.Windows.Forms.Label();
			this.lblGaki42 = new System.Windows.Forms.Label();
			this.lblGaki43 = new System.Windows.Forms.Label();
			this.lblNen5 = new System.Windows.Forms.Label();
			this.lblGaki51 = new System.Windows.Forms.Label();
			this.lblGaki52 = new System.Windows.Forms.Label();
			this.lblGaki53 = new System.Windows.Forms.Label();
			this.lblNen6 = new System.Windows.Forms.Label();
			this.lblGaki61 = new System.Windows.Forms.Label();
			this.lblGaki62 = new System.Windows.Forms.Label();
			this.lblGaki63 = new System.Windows.Forms.Label();
			this.Label4 = new System.Windows.Forms.Label();
			this.lblKanten1 = new System.Windows.Forms.Label();
			this.lblGaki1 = new System.Windows.Forms.Label();
			this.lblNenkan1 = new System.Windows.Forms.Label();
			this.lblGaki2 = new System.Windows.Forms.Label();
			this.lblNenkan2 = new System.Windows.Forms.Label();
			this.lblKanten2 = new System.Windows.Forms.Label();
			this.lblGaki3 = new System.Windows.Forms.Label();
			this.lblNenkan3 = new System.Windows.Forms.Label();
			this.lblKanten3 = new System.Windows.Forms.Label();
			this.lblGaki4 = new System.Windows.Forms.Label();
			this.lblNenkan4 = new System.Windows.Forms.Label();
			this.lblKanten4 = new System.Windows.Forms.Label();
			this.lblGaki5 = new System.Windows.Forms.Label();
			this.lblNenkan5 = new System.Windows.Forms.Label();
			this.lblKanten5 = new System.Windows.Forms.Label();
			this.pnlGraph5 = new GraphPanel();
			this.pnlGraph4 = new GraphPanel();
			this.pnlGraph3 = new GraphPanel();
			this.pnlGraph2 = new GraphPanel();
			this.pnlGraph1 = new GraphPanel();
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
			this.SuspendLayout();
			//
			//btnClose
			//
			this.btnClose.ImageName = "メニューに戻る";
			this.btnClose.Location = new System.Drawing.Point(989, 12);
			//
			//btnCancel
			//
			this.btnCancel.Location = new System.Drawing.Point(854, 12);
			//
			//pnlFill
			//
			this.pnlFill.AutoScroll = true;
			this.pnlFill.Controls.Add(this.lblKanten5);
			this.pnlFill.Controls.Add(this.lblKanten4);
			this.pnlFill.Controls.Add(this.lblKanten3);
			this.pnlFill.Controls.Add(this.lblKanten2);
			this.pnlFill.Controls.Add(this.lblKanten1);
			this.pnlFill.Controls.Add(this.pnlGraph5);
			this.pnlFill.Controls.Add(this.pnlGraph4);
			this.pnlFill.Controls.Add(this.pnlGraph3);
			this.pnlFill.Controls.Add(this.pnlGraph2);
			this.pnlFill.Controls.Add(this.pnlGraph1);
			this.pnlFill.Controls.Add(this.lblGaki63);
			this.pnlFill.Controls.Add(this.lblGaki53);
			this.pnlFill.Controls.Add(this.lblGaki43);
			this.pnlFill.Controls.Add(this.lblGaki33);
			this.pnlFill.Controls.Add(this.lblGaki23);
			this.pnlFill.Controls.Add(this.lblGaki13);
			this.pnlFill.Controls.Add(this.lblGaki62);
			this.pnlFill.Controls.Add(this.lblGaki52);
			this.pnlFill.Controls.Add(this.lblGaki42);
			this.pnlFill.Controls.Add(this.lblGaki32);
			this.pnlFill.Controls.Add(this.lblGaki22);
			this.pnlFill.Controls.Add(this.lblGaki12);
			this.pnlFill.Controls.Add(this.lblGaki61);
			this.pnlFill.Controls.Add(this.lblNenkan5);
			this.pnlFill.Controls.Add(this.lblGaki51);
			this.pnlFill.Controls.Add(this.lblNenkan4);
			this.pnlFill.Controls.Add(this.lblGaki41);
			this.pnlFill.Controls.Add(this.lblNenkan3);
			this.pnlFill.Controls.Add(this.lblGaki5);
			this.pnlFill.Controls.Add(this.lblGaki31);
			this.pnlFill.Controls.Add(this.lblGaki4);
			this.pnlFill.Controls.Add(this.lblNenkan2);
			this.pnlFill.Controls.Add(this.lblGaki3);
			this.pnlFill.Controls.Add(this.lblGaki21);
			this.pnlFill.Controls.Add(this.lblGaki2);
			this.pnlFill.Controls.Add(this.lblNenkan1);
			this.pnlFill.Controls.Add(this.lblGaki1);
			this.pnlFill.Controls.Add(this.lblGaki11);
			this.pnlFill.Controls.Add(this.lblNen6);
			this.pnlFill.Controls.Add(this.lblNen5);
			this.pnlFill.Controls.Add(this.lblNen4);
			this.pnlFill.Controls.Add(this.lblNen3);
			this.pnlFill.Controls.Add(this.lblNen2);
			this.pnlFill.Controls.Add(this.lblNen1);
			this.pnlFill.Controls.Add(this.Label4);
			this.pnlFill.Controls.Add(this.Label1);
			this.pnlFill.Controls.Add(this.Label437);
			this.pnlFill.Controls.Add(this.lstJido);
			this.pnlFill.Size = new System.Drawing.Size(1090, 558);
			//
			//cmbSubject
			//
			this.cmbSubject.Location = new System.Drawing.Point(449, 7);
			//
			//cmbGaki
			//
			this.cmbGaki.Location = new System.Drawing.Point(449, 7);
			//
			//pnlBase
			//
			this.pnlBase.MinimumSize = new System.Drawing.Size(1118, 620);
			this.pnlBase.Size = new System.Drawing.Size(1118, 620);
			//
			//picSubject7
			//
			this.picSubject7.Size = new System.Drawing.Size(1052, 47);
			//
			//picSubject8
			//
			this.picSubject8.Location = new System.Drawing.Point(1083, 571);
			//
			//btnExcel
			//
			this.btnExcel.Location = new System.Drawing.Point(857, 7);
			//
			//btnPrint
			//
			this.btnPrint.Location = new System.Drawing.Point(1000, 7);
			//
			//cmbNen
			//
			this.cmbNen.Location = new System.Drawing.Point(181, 7);
			//
			//cmbNendo
			//
			this.cmbNendo.Location = new System.Drawing.Point(32, 7);
			this.cmbNendo.Size = new System.Drawing.Size(129, 33);
			//
			//picSubject9
			//
			this.picSubject9.Size = new System.Drawing.Size(1052, 526);
			//
			//picSubject2
			//
			this.picSubject2.Size = new System.Drawing.Size(1052, 47);
			//
			//picSubject3
			//
			this.picSubject3.Location = new System.Drawing.Point(1083, 0);
			//
			//picSubject5
			//
			this.picSubject5.Location = new System.Drawing.Point(1083, 46);
			//
			//cmbKumi
			//
			this.cmbKumi.Location = new System.Drawing.Point(278, 7);
			//
			//XlsCreator1
			//
			this.XlsCreator1.AppParams = null;
			this.XlsCreator1.ChangeNameAddressMode = false;
			this.XlsCreator1.ChangeRefSheetAddressMode = false;
			this.XlsCreator1.DoubleMode = false;
			this.XlsCreator1.TemporaryPath = "";
			//
			//lstJido
			//
			this.lstJido.Location = new System.Drawing.Point(7, 4);
			this.lstJido.Name = "lstJido";
			this.lstJido.SelectedIndex = -1;
			this.lstJido.SelectedValue = "";
			this.lstJido.Size = new System.Drawing.Size(161, 541);
			this.lstJido.TabIndex = 2746;
			//
			//Label437
			//
			this.Label437.Anchor = (System.Windows.Forms.AnchorStyles) (System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Left);
			this.Label437.AutoSize = true;
			this.Label437.BackColor = System.Drawing.Color.Transparent;
			this.Label437.Font = new System.Drawing.Font("MS UI Gothic", 9F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte) (128)));
			this.Label437.ForeColor = System.Drawing.Color.Black;
			this.Label437.Location = new System.Drawing.Point(963, 544);
			this.Label437.Name = "Label437";
			this.Label437.Size = new System.Drawing.Size(101, 12);
			this.Label437.TabIndex = 2959;
			this.Label437.Text = "◎数値は到達率(%)";
			this.Label437.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
			//
			//Label1
			//
			this.Label1.BackColor = System.Drawing.Color.FromArgb(245, 240, 220);
			this.Label1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
			this.Label1.Font = new System.Drawing.Font("ＭＳ ゴシック", 9F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte) (128)));
			this.Label1.Location = new System.Drawing.Point(171, 4);
			this.Label1.Name = "Label1";
			this.Label1.Size = new System.Drawing.Size(129, 20);
			this.Label1.TabIndex = 2960;
			this.Label1.Text = "学年";
			this.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter;
			//
			//lblNen1
			//
			this.lblNen1.BackColor = System.Drawing.Color.FromArgb(245, 240, 220);
			this.lblNen1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
			this.lblNen1.Font = new System.Drawing.Font("ＭＳ ゴシック", 9F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte) (128)));
			this.lblNen1.Location = new System.Drawing.Point(299, 4);
			this.lblNen1.Name = "lblNen1";
			this.lblNen1.Size = new System.Drawing.Size(130, 20);
			this.lblNen1.TabIndex = 2960;
			this.lblNen1.Text = "1年";
			this.lblNen1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter;
			//
			//lblGaki11
			//
			this.lblGaki11.BackColor = System.Drawing.Color.FromArgb(245, 240, 220);
			this.lblGaki11.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
			this.lblGaki11.Font = new System.Drawing.Font("ＭＳ ゴシック", 9F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte) (128)));
			this.lblGaki11.Location = new System.Drawing.Point(299, 23);
			this.lblGaki11.Name = "lblGaki11";
			this.lblGaki11.Size = new System.Drawing.Size(44, 20);
			this.lblGaki11.TabIndex = 2960;
			this.lblGaki11.Text = "１";
			this.lblGaki11.TextAlign = System.Drawing.ContentAlignment.MiddleCenter;
			//
			//lblGaki12
			//
			this.lblGaki12.BackColor = System.Drawing.Color.FromArgb(245, 240, 220);
			this.lblGaki12.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
			this.lblGaki12.Font = new System.Drawing.Font("ＭＳ ゴシック", 9F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte) (128)));
			this.lblGaki12.Location = new System.Drawing.Point(342, 23);
			this.lblGaki12.Name = "lblGaki12";
			this.lblGaki12.Size = new System.Drawing.Size(44, 20);
			this.lblGaki12.TabIndex = 2960;
			this.lblGaki12.Text = "２";
			this.lblGaki12.TextAlign = System.Drawing.ContentAlignment.MiddleCenter;
			//
			//lblGaki13
			//
			this.lblGaki13.BackColor = System.Drawing.Color.FromArgb(245, 240, 220);
			this.lblGaki13.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
			this.lblGaki13.Font = new System.Drawing.Font("ＭＳ ゴシック", 9F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte) (128)));
			this.lblGaki13.Location = new System.Drawing.Point(385, 23);
			this.lblGaki13.Name = "lblGaki13";
			this.lblGaki13.Size = new System.Drawing.Size(44, 20);
			this.lblGaki13.TabIndex = 2960;
			this.lblGaki13.Text = "３";
			this.lblGaki13.TextAlign = System.Drawing.ContentAlignment.MiddleCenter;
			//
			//lblNen2
			//
			this.lblNen2.BackColor = System.Drawing.Color.FromArgb(245, 240, 220);
			this.lblNen2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
			this.lblNen2.Font = new System.Drawing.Font("ＭＳ ゴシック", 9F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte) (128)));
			this.lblNen2.Location = new System.Drawing.Point(428, 4);
			this.lblNen2.Name = "lblNen2";
			this.lblNen2.Size = new System.Drawing.Size(130, 20);
			this.lblNen2.TabIndex = 2960;
			this.lblNen2.Text = "1年";
			this.lblNen2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter;
			//
			//lblGaki21
			//
			this.lblGaki21.BackColor = System.Drawing.Color.FromArgb(245, 240, 220);
			this.lblGaki21.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
			this.lblGaki21.Font = new System.Drawing.Font("ＭＳ ゴシック", 9F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte) (128)));
			this.lblGaki21.Location = new System.Drawing.Point(428, 23);
			this.lblGaki21.Name = "lblGaki21";
			this.lblGaki21.Size = new System.Drawing.Size(44, 20);
			this.lblGaki21.TabIndex = 2960;
			this.lblGaki21.Text = "１";
			this.lblGaki21.TextAlign = System.Drawing.ContentAlignment.MiddleCenter;
			//
			//lblGaki22
			//
			this.lblGaki22.BackColor = System.Drawing.Color.FromArgb(245, 240, 220);
			this.lblGaki22.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
			this.lblGaki22.Font = new System.Drawing.Font("ＭＳ ゴシック", 9F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte) (128)));
			this.lblGaki22.Location = new System.Drawing.Point(471, 23);
			this.lblGaki22.Name = "lblGaki22";
			this.lblGaki22.Size = new System.Drawing.Size(44, 20);
			this.lblGaki22.TabIndex = 2960;
			this.lblGaki22.Text = "２";
			this.lblGaki22.TextAlign = System.Drawing.ContentAlignment.MiddleCenter;
			//
			//lblGaki23
			//
			this.lblGaki23.BackColor = System.Drawing.Color.FromArgb(245, 240, 220);
			this.lblGaki23.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
			this.lblGaki23.Font = new System.Drawing.Font("ＭＳ ゴシック", 9F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte) (128)));
			this.lblGaki23.Location = new System.Drawing.Point(514, 23);
			this.lblGaki23.Name = "lblGaki23";
			this.lblGaki23.Size = new System.Drawing.Size(44, 20);
			this.lblGaki23.TabIndex = 2960;
			this.lblGaki23.Text = "３";
			this.lblGaki23.TextAlign = System.Drawing.ContentAlignment.MiddleCenter;
			//
			//lblNen3
			//
			this.lblNen3.BackColor = System.Drawing.Color.FromArgb(245, 240, 220);
			this.lblNen3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
			this.lblNen3.Font = new System.Drawing.Font("ＭＳ ゴシック", 9F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte) (128)));
			this.lblNen3.Location = new System.Drawing.Point(557, 4);
			this.lblNen3.Name = "lblNen3";
			this.lblNen3.Size = new System.Drawing.Size(130, 20);
			this.lblNen3.TabIndex = 2960;
			this.lblNen3.Text = "1年";
			this.lblNen3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter;
			//
			//lblGaki31
			//
			this.lblGaki31.BackColor = System.Drawing.Color.FromArgb(245, 240, 220);
			this.lblGaki31.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
			this.lblGaki31.Font = new System.Drawing.Font("ＭＳ ゴシック", 9F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte) (128)));
			this.lblGaki31.Location = new System.Drawing.Point(557, 23);
			this.lblGaki31.Name = "lblGaki31";
			this.lblGaki31.Size = new System.Drawing.Size(44, 20);
			this.lblGaki31.TabIndex = 2960;
			this.lblGaki31.Text = "１";
			this.lblGaki31.TextAlign = System.Drawing.ContentAlignment.MiddleCenter;
			//
			//lblGaki32
			//
			this.lblGaki32.BackColor = System.Drawing.Color.FromArgb(245, 240, 220);
			this.lblGaki32.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
			this.lblGaki32.Font = new System.Drawing.Font("ＭＳ ゴシック", 9F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte) (128)));
			this.lblGaki32.Location = new System.Drawing.Point(600, 23);
			this.lblGaki32.Name = "lblGaki32";
			this.lblGaki32.Size = new System.Drawing.Size(44, 20);
			this.lblGaki32.TabIndex = 2960;
			this.lblGaki32.Text = "２";
			this.lblGaki32.TextAlign = System.Drawing.ContentAlignment.MiddleCenter;
			//
			//lblGaki33
			//
			this.lblGaki33.BackColor = System.Drawing.Color.FromArgb(245, 240, 220);
			this.lblGaki33.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
			this.lblGaki33.Font = new System.Drawing.Font("ＭＳ ゴシック", 9F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte) (128)));
			this.lblGaki33.Location = new System.Drawing.Point(643, 23);
			this.lblGaki33.Name = "lblGaki33";
			this.lblGaki33.Size = new System.Drawing.Size(44, 20);
			this.lblGaki33.TabIndex = 2960;
			this.lblGaki33.Text = "３";
			this.lblGaki33.TextAlign = System.Drawing.ContentAlignment.MiddleCenter;
			//
			//lblNen4
			//
			this.lblNen4.BackColor = System.Drawing.Color.FromArgb(245, 240, 220);
			this.lblNen4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
			this.lblNen4.Font = new System.Drawing.Font("ＭＳ ゴシック", 9F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte) (128)));
			this.lblNen4.Location = new System.Drawing.Point(686, 4);
			this.lblNen4.Name = "lblNen4";
			this.lblNen4.Size = new System.Drawing.Size(130, 20);
			this.lblNen4.TabIndex = 2960;
			this.lblNen4.Text = "1年";
			this.lblNen4.TextAlign = System.Drawing.ContentAlignment.MiddleCenter;
			//
			//lblGaki41
			//
			this.lblGaki41.BackColor = System.Drawing.Color.FromArgb(245, 240, 220);
			this.lblGaki41.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
			this.lblGaki41.Font = new System.Drawing.Font("ＭＳ ゴシック", 9F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte) (128)));
			this.lblGaki41.Location = new System.Drawing.Point(686, 23);
			this.lblGaki41.Name = "lblGaki41";
			this.lblGaki41.Size = new System.Drawing.Size(44, 20);
			this.lblGaki41.TabIndex = 2960;
			this.lblGaki41.Text = "１";
			this.lblGaki41.TextAlign = System.Drawing.ContentAlignment.MiddleCenter;
			//
			//lblGaki42
			//
			this.lblGaki42.BackColor = System.Drawing.Color.FromArgb(245, 240, 220);
			this.lblGaki42.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
			this.lblGaki42.Font = new System.Drawing.Font("ＭＳ ゴシック", 9F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte) (128)));
			this.lblGaki42.Location = new System.Drawing.Point(729, 23);
			this.lblGaki42.Name = "lblGaki42";
			this.lblGaki42.Size = new System.Drawing.Size(44, 20);
			this.lblGaki42.TabIndex = 2960;
			this.lblGaki42.Text = "２";
			this.lblGaki42.TextAlign = System.Drawing.ContentAlignment.MiddleCenter;
			//
			//lblGaki43
			//
			this.lblGaki43.BackColor = System.Drawing.Color.FromArgb(245, 240, 220);
			this.lblGaki43.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
			this.lblGaki43.Font = new System.Drawing.Font("ＭＳ ゴシック", 9F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte) (128)));
			this.lblGaki43.Location = new System.Drawing.Point(772, 23);
			this.lblGaki43.Name = "lblGaki43";
			this.lblGaki43.Size = new System.Drawing.Size(44, 20);
			this.lblGaki43.TabIndex = 2960;
			this.lblGaki43.Text = "３";
			this.lblGaki43.TextAlign = System.Drawing.ContentAlignment.MiddleCenter;
			//
			//lblNen5
			//
			this.lblNen5.BackColor = System.Drawing.Color.FromArgb(245, 240, 220);
			this.lblNen5.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
			this.lblNen5.Font = new System.Drawing.Font("ＭＳ ゴシック", 9F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte) (128)));
			this.lblNen5.Location = new System.Drawing.Point(815, 4);
			this.lblNen5.Name = "lblNen5";
			this.lblNen5.Size = new System.Drawing.Size(130, 20);
			this.lblNen5.TabIndex = 2960;
			this.lblNen5.Text = "1年";
			this.lblNen5.TextAlign = System.Drawing.ContentAlignment.MiddleCenter;
			//
			//lblGaki51
			//
			this.lblGaki51.BackColor = System.Drawing.Color.FromArgb(245, 240, 220);
			this.lblGaki51.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
			this.lblGaki51.Font = new System.Drawing.Font("ＭＳ ゴシック", 9F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte) (128)));
			this.lblGaki51.Location = new System.Drawing.Point(815, 23);
			this.lblGaki51.Name = "lblGaki51";
			this.lblGaki51.Size = new System.Drawing.Size(44, 20);
			this.lblGaki51.TabIndex = 2960;
			this.lblGaki51.Text = "１";
			this.lblGaki51.TextAlign = System.Drawing.ContentAlignment.MiddleCenter;
			//
			//lblGaki52
			//
			this.lblGaki52.BackColor = System.Drawing.Color.FromArgb(245, 240, 220);
			this.lblGaki52.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
			this.lblGaki52.Font = new System.Drawing.Font("ＭＳ ゴシック", 9F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte) (128)));
			this.lblGaki52.Location = new System.Drawing.Point(858, 23);
			this.lblGaki52.Name = "lblGaki52";
			this.lblGaki52.Size = new System.Drawing.Size(44, 20);
			this.lblGaki52.TabIndex = 2960;
			this.lblGaki52.Text = "２";
			this.lblGaki52.TextAlign = System.Drawing.ContentAlignment.MiddleCenter;
			//
			//lblGaki53
			//
			this.lblGaki53.BackColor = System.Drawing.Color.FromArgb(245, 240, 220);
			this.lblGaki53.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
			this.lblGaki53.Font = new System.Drawing.Font("ＭＳ ゴシック", 9F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte) (128)));
			this.lblGaki53.Location = new System.Drawing.Point(901, 23);
			this.lblGaki53.Name = "lblGaki53";
			this.lblGaki53.Size = new System.Drawing.Size(44, 20);
			this.lblGaki53.TabIndex = 2960;
			this.lblGaki53.Text = "３";
			this.lblGaki53.TextAlign = System.Drawing.ContentAlignment.MiddleCenter;
			//
			//lblNen6
			//
			this.lblNen6.BackColor = System.Drawing.Color.FromArgb(245, 240, 220);
			this.lblNen6.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
			this.lblNen6.Font = new System.Drawing.Font("ＭＳ ゴシック", 9F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte) (128)));
			this.lblNen6.Location = new System.Drawing.Point(944, 4);
			this.lblNen6.Name = "lblNen6";
			this.lblNen6.Size = new System.Drawing.Size(130, 20);
			this.lblNen6.TabIndex = 2960;
			this.lblNen6.Text = "1年";
			this.lblNen6.TextAlign = System.Drawing.ContentAlignment.MiddleCenter;
			//
			//lblGaki61
			//
			this.lblGaki61.BackColor = System.Drawing.Color.FromArgb(245, 240, 220);
			this.lblGaki61.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
			this.lblGaki61.Font = new System.Drawing.Font("ＭＳ ゴシック", 9F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte) (128)));
			this.lblGaki61.Location = new System.Drawing.Point(944, 23);
			this.lblGaki61.Name = "lblGaki61";
			this.lblGaki61.Size = new System.Drawing.Size(44, 20);
			this.lblGaki61.TabIndex = 2960;
			this.lblGaki61.Text = "１";
			this.lblGaki61.TextAlign = System.Drawing.ContentAlignment.MiddleCenter;
			//
			//lblGaki62
			//
			this.lblGaki62.BackColor = System.Drawing.Color.FromArgb(245, 240, 220);
			this.lblGaki62.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
			this.lblGaki62.Font = new System.Drawing.Font("ＭＳ ゴシック", 9F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte) (128)));
			this.lblGaki62.Location = new System.Drawing.Point(987, 23);
			this.lblGaki62.Name = "lblGaki62";
			this.lblGaki62.Size = new System.Drawing.Size(44, 20);
			this.lblGaki62.TabIndex = 2960;
			this.lblGaki62.Text = "２";
			this.lblGaki62.TextAlign = System.Drawing.ContentAlignment.MiddleCenter;
			//
			//lblGaki63
			//
			this.lblGaki63.BackColor = System.Drawing.Color.FromArgb(245, 240, 220);
			this.lblGaki63.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
			this.lblGaki63.Font = new System.Drawing.Font("ＭＳ ゴシック", 9F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte) (128)));
			this.lblGaki63.Location = new System.Drawing.Point(1030, 23);
			this.lblGaki63.Name = "lblGaki63";
			this.lblGaki63.Size = new System.Drawing.Size(44, 20);
			this.lblGaki63.TabIndex = 2960;
			this.lblGaki63.Text = "３";
			this.lblGaki63.TextAlign = System.Drawing.ContentAlignment.MiddleCenter;
			//
			//Label4
			//
			this.Label4.BackColor = System.Drawing.Color.FromArgb(245, 240, 220);
			this.Label4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
			this.Label4.Font = new System.Drawing.Font("ＭＳ ゴシック", 9F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte) (128)));
			this.Label4.Location = new System.Drawing.Point(171, 23);
			this.Label4.Name = "Label4";
			this.Label4.Size = new System.Drawing.Size(129, 20);
			this.Label4.TabIndex = 2960;
			this.Label4.Text = "学期";
			this.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleCenter;
			//
			//lblKanten1
			//
			this.lblKanten1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
			this.lblKanten1.Font = new System.Drawing.Font("ＭＳ ゴシック", 9.75F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte) (128)));
			this.lblKanten1.Location = new System.Drawing.Point(171, 42);
			this.lblKanten1.Name = "lblKanten1";
			this.lblKanten1.Size = new System.Drawing.Size(103, 100);
			this.lblKanten1.TabIndex = 2962;
			this.lblKanten1.Text = "知識・知識";
			this.lblKanten1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter;
			//
			//lblGaki1
			//
			this.lblGaki1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
			this.lblGaki1.Font = new System.Drawing.Font("ＭＳ ゴシック", 9F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte) (128)));
			this.lblGaki1.Location = new System.Drawing.Point(273, 42);
			this.lblGaki1.Name = "lblGaki1";
			this.lblGaki1.Size = new System.Drawing.Size(27, 57);
			this.lblGaki1.TabIndex = 2960;
			this.lblGaki1.Text = "学期";
			this.lblGaki1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter;
			//
			//lblNenkan1
			//
			this.lblNenkan1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
			this.lblNenkan1.Font = new System.Drawing.Font("ＭＳ ゴシック", 9F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte) (128)));
			this.lblNenkan1.Location = new System.Drawing.Point(273, 98);
			this.lblNenkan1.Name = "lblNenkan1";
			this.lblNenkan1.Size = new System.Drawing.Size(27, 44);
			this.lblNenkan1.TabIndex = 2960;
			this.lblNenkan1.Text = "年間";
			this.lblNenkan1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter;
			//
			//lblGaki2
			//
			this.lblGaki2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
			this.lblGaki2.Font = new System.Drawing.Font("ＭＳ ゴシック", 9F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte) (128)));
			this.lblGaki2.Location = new System.Drawing.Point(273, 141);
			this.lblGaki2.Name = "lblGaki2";
			this.lblGaki2.Size = new System.Drawing.Size(27, 57);
			this.lblGaki2.TabIndex = 2960;
			this.lblGaki2.Text = "学期";
			this.lblGaki2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter;
			//
			//lblNenkan2
			//
			this.lblNenkan2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
			this.lblNenkan2.Font = new System.Drawing.Font("ＭＳ ゴシック", 9F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte) (128)));
			this.lblNenkan2.Location = new System.Drawing.Point(273, 197);
			this.lblNenkan2.Name = "lblNenkan2";
			this.lblNenkan2.Size = new System.Drawing.Size(27, 44);
			this.lblNenkan2.TabIndex = 2960;
			this.lblNenkan2.Text = "年間";
			this.lblNenkan2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter;
			//
			//lblKanten2
			//
			this.lblKanten2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
			this.lblKanten2.Font = new System.Drawing.Font("ＭＳ ゴシック", 9.75F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte) (128)));
			this.lblKanten2.Location = new System.Drawing.Point(171, 141);
			this.lblKanten2.Name = "lblKanten2";
			this.lblKanten2.Size = new System.Drawing.Size(103, 100);
			this.lblKanten2.TabIndex = 2962;
			this.lblKanten2.Text = "Label9";
			this.lblKanten2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter;
			//
			//lblGaki3
			//
			this.lblGaki3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
			this.lblGaki3.Font = new System.Drawing.Font("ＭＳ ゴシック", 9F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte) (128)));
			this.lblGaki3.Location = new System.Drawing.Point(273, 240);
			this.lblGaki3.Name = "lblGaki3";
			this.lblGaki3.Size = new System.Drawing.Size(27, 57);
			this.lblGaki3.TabIndex = 2960;
			this.lblGaki3.Text = "学期";
			this.lblGaki3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter;
			//
			//lblNenkan3
			//
			this.lblNenkan3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
			this.lblNenkan3.Font = new System.Drawing.Font("ＭＳ ゴシック", 9F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte) (128)));
			this.lblNenkan3.Location = new System.Drawing.Point(273, 296);
			this.lblNenkan3.Name = "lblNenkan3";
			this.lblNenkan3.Size = new System.Drawing.Size(27, 44);
			this.lblNenkan3.TabIndex = 2960;
			this.lblNenkan3.Text = "年間";
			this.lblNenkan3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter;
			//
			//lblKanten3
			//
			this.lblKanten3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
			this.lblKanten3.Font = new System.Drawing.Font("ＭＳ ゴシック", 9.75F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte) (128)));
			this.lblKanten3.Location = new System.Drawing.Point(171, 240);
			this.lblKanten3.Name = "lblKanten3";
			this.lblKanten3.Size = new System.Drawing.Size(103, 100);
			this.lblKanten3.TabIndex = 2962;
			this.lblKanten3.Text = "Label9";
			this.lblKanten3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter;
			//
			//lblGaki4
			//
			this.lblGaki4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
			this.lblGaki4.Font = new System.Drawing.Font("ＭＳ ゴシック", 9F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte) (128)));
			this.lblGaki4.Location = new System.Drawing.Point(273, 339);
			this.lblGaki4.Name = "lblGaki4";
			this.lblGaki4.Size = new System.Drawing.Size(27, 57);
			this.lblGaki4.TabIndex = 2960;
			this.lblGaki4.Text = "学期";
			this.lblGaki4.TextAlign = System.Drawing.ContentAlignment.MiddleCenter;
			//
			//lblNenkan4
			//
			this.lblNenkan4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
			this.lblNenkan4.Font = new System.Drawing.Font("ＭＳ ゴシック", 9F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte) (128)));
			this.lblNenkan4.Location = new System.Drawing.Point(273, 395);
			this.lblNenkan4.Name = "lblNenkan4";
			this.lblNenkan4.Size = new System.Drawing.Size(27, 44);
			this.lblNenkan4.TabIndex = 2960;
			this.lblNenkan4.Text = "年間";
			this.lblNenkan4.TextAlign = System.Drawing.ContentAlignment.MiddleCenter;
			//
			//lblKanten4
			//
			this.lblKanten4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
			this.lblKanten4.Font = new System.Drawing.Font("ＭＳ ゴシック", 9.75F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte) (128)));
			this.lblKanten4.Location = new System.Drawing.Point(171, 339);
			this.lblKanten4.Name = "lblKanten4";
			this.lblKanten4.Size = new System.Drawing.Size(103, 100);
			this.lblKanten4.TabIndex = 2962;
			this.lblKanten4.Text = "Label9";
			this.lblKanten4.TextAlign = System.Drawing.ContentAlignment.MiddleCenter;
			//
			//lblGaki5
			//
			this.lblGaki5.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
			this.lblGaki5.Font = new System.Drawing.Font("ＭＳ ゴシック", 9F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte) (128)));
			this.lblGaki5.Location = new System.Drawing.Point(273, 438);
			this.lblGaki5.Name = "lblGaki5";
			this.lblGaki5.Size = new System.Drawing.Size(27, 57);
			this.lblGaki5.TabIndex = 2960;
			this.lblGaki5.Text = "学期";
			this.lblGaki5.TextAlign = System.Drawing.ContentAlignment.MiddleCenter;
			//
			//lblNenkan5
			//
			this.lblNenkan5.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
			this.lblNenkan5.Font = new System.Drawing.Font("ＭＳ ゴシック", 9F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte) (128)));
			this.lblNenkan5.Location = new System.Drawing.Point(273, 494);
			this.lblNenkan5.Name = "lblNenkan5";
			this.lblNenkan5.Size = new System.Drawing.Size(27, 44);
			this.lblNenkan5.TabIndex = 2960;
			this.lblNenkan5.Text = "年間";
			this.lblNenkan5.TextAlign = System.Drawing.ContentAlignment.MiddleCenter;
			//
			//lblKanten5
			//
			this.lblKanten5.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
			this.lblKanten5.Font = new System.Drawing.Font("ＭＳ ゴシック", 9.75F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte) (128)));
			this.lblKanten5.Location = new System.Drawing.Point(171, 438);
			this.lblKanten5.Name = "lblKanten5";
			this.lblKanten5.Size = new System.Drawing.Size(103, 100);
			this.lblKanten5.TabIndex = 2962;
			this.lblKanten5.Text = "Label9";
			this.lblKanten5.TextAlign = System.Drawing.ContentAlignment.MiddleCenter;
			//
			//pnlGraph5
			//
			this.pnlGraph5.BackColor = System.Drawing.Color.White;
			this.pnlGraph5.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
			this.pnlGraph5.Font = new System.Drawing.Font("ＭＳ ゴシック", 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte) (128)));
			this.pnlGraph5.GraphWidth = 16;
			this.pnlGraph5.Location = new System.Drawing.Point(299, 438);
			this.pnlGraph5.Name = "pnlGraph5";
			this.pnlGraph5.Size = new System.Drawing.Size(775, 100);
			this.pnlGraph5.StartX = 22;
			this.pnlGraph5.TabIndex = 2961;
			//
			//pnlGraph4
			//
			this.pnlGraph4.BackColor = System.Drawing.Color.White;
			this.pnlGraph4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
			this.pnlGraph4.Font = new System.Drawing.Font("ＭＳ ゴシック", 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte) (128)));
			this.pnlGraph4.GraphWidth = 16;
			this.pnlGraph4.Location = new System.Drawing.Point(299, 339);
			this.pnlGraph4.Name = "pnlGraph4";
			this.pnlGraph4.Size = new System.Drawing.Size(775, 100);
			this.pnlGraph4.StartX = 22;
			this.pnlGraph4.TabIndex = 2961;
			//
			//pnlGraph3
			//
			this.pnlGraph3.BackColor = System.Drawing.Color.White;
			this.pnlGraph3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
			this.pnlGraph3.Font = new System.Drawing.Font("ＭＳ ゴシック", 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte) (128)));
			this.pnlGraph3.GraphWidth = 16;
			this.pnlGraph3.Location = new System.Drawing.Point(299, 240);
			this.pnlGraph3.Name = "pnlGraph3";
			this.pnlGraph3.Size = new System.Drawing.Size(775, 100);
			this.pnlGraph3.StartX = 22;
			this.pnlGraph3.TabIndex = 2961;
			//
			//pnlGraph2
			//
			this.pnlGraph2.BackColor = System.Drawing.Color.White;
			this.pnlGraph2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
			this.pnlGraph2.Font = new System.Drawing.Font("ＭＳ ゴシック", 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte) (128)));
			this.pnlGraph2.GraphWidth = 16;
			this.pnlGraph2.Location = new System.Drawing.Point(299, 141);
			this.pnlGraph2.Name = "pnlGraph2";
			this.pnlGraph2.Size = new System.Drawing.Size(775, 100);
			this.pnlGraph2.StartX = 22;
			this.pnlGraph2.TabIndex = 2961;
			//
			//pnlGraph1
			//
			this.pnlGraph1.BackColor = System.Drawing.Color.White;
			this.pnlGraph1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
			this.pnlGraph1.Font = new System.Drawing.Font("ＭＳ ゴシック", 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte) (128)));
			this.pnlGraph1.GraphWidth = 16;
			this.pnlGraph1.Location = new System.Drawing.Point(299, 42);
			this.pnlGraph1.Name = "pnlGraph1";
			this.pnlGraph1.Size = new System.Drawing.Size(775, 100);
			this.pnlGraph1.StartX = 22;
			this.pnlGraph1.TabIndex = 2961;
			//
			//F_SeisekiSuiiSheet
			//
			this.AutoScaleDimensions = new System.Drawing.SizeF(6.0F, 12.0F);
			this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
			this.ClientSize = new System.Drawing.Size(1140, 690);

			this.Location = new System.Drawing.Point(0, 0);

			this.MaximizeBox = false;
			this.MaximumSize = new System.Drawing.Size(1156, 728);
			this.Name = "F_SeisekiSuiiSheet";
			this.Tag = "";
			this.Title = "個人成績推移シート【教科別】";
			this.UseMaximumButton = false;
			this.体育表示 = false;
			this.全校学年コンボ使用 = true;
			this.全校管理 = true;
			this.全校組コンボ使用 = true;
			this.全面使用 = true;
			this.図工表示 = false;
			this.学期コンボ種類 = ComControl.ComHimaFormB.学期種類.通常;
			this.学級コンボ使用 = false;
			this.学級情報使用 = false;
			this.家庭表示 = false;
			this.戻るボタン = ComControl.ComHimaFormB.クローズ種類.メニューに戻る;
			this.生活表示 = false;
			this.音楽表示 = false;
			this.pnlFill.ResumeLayout(false);
			this.pnlFill.PerformLayout();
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
			this.ResumeLayout(false);
			
		}
		internal virtual ComControl.ComExcel XlsCreator1
		{
			[System.Diagnostics.DebuggerNonUserCode()]
			get
			{
				return withEventsField_XlsCreator1;
			}
			[System.Diagnostics.DebuggerNonUserCode(), System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
			set
			{
				withEventsField_XlsCreator1 = value;
			}
		}
		private ComControl.ComExcel withEventsField_XlsCreator1;
		internal virtual ComControl.ComListJido lstJido
		{
			[System.Diagnostics.DebuggerNonUserCode()]
			get
			{
				return withEventsField_lstJido;
			}
			[System.Diagnostics.DebuggerNonUserCode(), System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
			set
			{
				if (withEventsField_lstJido != null)
				{
					withEventsField_lstJido.SelectedIndexChanged -= lstJido_SelectedIndexChanged;
				}
				withEventsField_lstJido = value;
				if (withEventsField_lstJido != null)
				{
					withEventsField_lstJido.SelectedIndexChanged += lstJido_SelectedIndexChanged;
				}
			}
		}
		private ComControl.ComListJido withEventsField_lstJido;
		internal virtual System.Windows.Forms.Label Label437
		{
			[System.Diagnostics.DebuggerNonUserCode()]
			get
			{
				return withEventsField_Label437;
			}
			[System.Diagnostics.DebuggerNonUserCode(), System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
			set
			{
				withEventsField_Label437 = value;
			}
		}
		private System.Windows.Forms.Label withEventsField_Label437;
		internal virtual System.Windows.Forms.Label lblGaki13
		{
			[System.Diagnostics.DebuggerNonUserCode()]
			get
			{
				return withEventsField_lblGaki13;
			}
			[System.Diagnostics.DebuggerNonUserCode(), System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
			set
			{
				withEventsField_lblGaki13 = value;
			}
		}
		private System.Windows.Forms.Label withEventsField_lblGaki13;
		internal virtual System.Windows.Forms.Label lblGaki12
		{
			[System.Diagnostics.DebuggerNonUserCode()]
			get
			{
				return withEventsField_lblGaki12;
			}
			[System.Diagnostics.DebuggerNonUserCode(), System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
			set
			{
				withEventsField_lblGaki12 = value;
			}
		}
		private System.Windows.Forms.Label withEventsField_lblGaki12;
		internal virtual System.Windows.Forms.Label lblGaki11
		{
			[System.Diagnostics.DebuggerNonUserCode()]
			get
			{
				return withEventsField_lblGaki11;
			}
			[System.Diagnostics.DebuggerNonUserCode(), System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
			set
			{
				withEventsField_lblGaki11 = value;
			}
		}
		private System.Windows.Forms.Label withEventsField_lblGaki11;
		internal virtual System.Windows.Forms.Label lblNen1
		{
			[System.Diagnostics.DebuggerNonUserCode()]
			get
			{
				return withEventsField_lblNen1;
			}
			[System.Diagnostics.DebuggerNonUserCode(), System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
			set
			{
				withEventsField_lblNen1 = value;
			}
		}
		private System.Windows.Forms.Label withEventsField_lblNen1;
		internal virtual System.Windows.Forms.Label Label1
		{
			[System.Diagnostics.DebuggerNonUserCode()]
			get
			{
				return withEventsField_Label1;
			}
			[System.Diagnostics.DebuggerNonUserCode(), System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
			set
			{
				withEventsField_Label1 = value;
			}
		}
		private System.Windows.Forms.Label withEventsField_Label1;
		internal virtual GraphPanel pnlGraph1
		{
			[System.Diagnostics.DebuggerNonUserCode()]
			get
			{
				return withEventsField_pnlGraph1;
			}
			[System.Diagnostics.DebuggerNonUserCode(), System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
			set
			{
				withEventsField_pnlGraph1 = value;
			}
		}
		private GraphPanel withEventsField_pnlGraph1;
		internal virtual System.Windows.Forms.Label lblGaki63
		{
			[System.Diagnostics.DebuggerNonUserCode()]
			get
			{
				return withEventsField_lblGaki63;
			}
			[System.Diagnostics.DebuggerNonUserCode(), System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
			set
			{
				withEventsField_lblGaki63 = value;
			}
		}
		private System.Windows.Forms.Label withEventsField_lblGaki63;
		internal virtual System.Windows.Forms.Label lblGaki53
		{
			[System.Diagnostics.DebuggerNonUserCode()]
			get
			{
				return withEventsField_lblGaki53;
			}
			[System.Diagnostics.DebuggerNonUserCode(), System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
			set
			{
				withEventsField_lblGaki53 = value;
			}
		}
		private System.Windows.Forms.Label withEventsField_lblGaki53;
		internal virtual System.Windows.Forms.Label lblGaki43
		{
			[System.Diagnostics.DebuggerNonUserCode()]
			get
			{
				return withEventsField_lblGaki43;
			}
			[System.Diagnostics.DebuggerNonUserCode(), System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
			set
			{
				withEventsField_lblGaki43 = value;
			}
		}
		private System.Windows.Forms.Label withEventsField_lblGaki43;
		internal virtual System.Windows.Forms.Label lblGaki33
		{
			[System.Diagnostics.DebuggerNonUserCode()]
			get
			{
				return withEventsField_lblGaki33;
			}
			[System.Diagnostics.DebuggerNonUserCode(), System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
			set
			{
				withEventsField_lblGaki33 = value;
			}
		}
		private System.Windows.Forms.Label withEventsField_lblGaki33;
		internal virtual System.Windows.Forms.Label lblGaki23
		{
			[System.Diagnostics.DebuggerNonUserCode()]
			get
			{
				return withEventsField_lblGaki23;
			}
			[System.Diagnostics.DebuggerNonUserCode(), System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
			set
			{
				withEventsField_lblGaki23 = value;
			}
		}
		private System.Windows.Forms.Label withEventsField_lblGaki23;
		internal virtual System.Windows.Forms.Label lblGaki62
		{
			[System.Diagnostics.DebuggerNonUserCode()]
			get
			{
				return withEventsField_lblGaki62;
			}
			[System.Diagnostics.DebuggerNonUserCode(), System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
			set
			{
				withEventsField_lblGaki62 = value;
			}
		}
		private System.Windows.Forms.Label withEventsField_lblGaki62;
		internal virtual System.Windows.Forms.Label lblGaki52
		{
			[System.Diagnostics.DebuggerNonUserCode()]
			get
			{
				return withEventsField_lblGaki52;
			}
			[System.Diagnostics.DebuggerNonUserCode(), System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
			set
			{
				withEventsField_lblGaki52 = value;
			}
		}
		private System.Windows.Forms.Label withEventsField_lblGaki52;
		internal virtual System.Windows.Forms.Label lblGaki42
		{
			[System.Diagnostics.DebuggerNonUserCode()]
			get
			{
				return withEventsField_lblGaki42;
			}
			[System.Diagnostics.DebuggerNonUserCode(), System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
			set
			{
				withEventsField_lblGaki42 = value;
			}
		}
		private System.Windows.Forms.Label withEventsField_lblGaki42;
		internal virtual System.Windows.Forms.Label lblGaki32
		{
			[System.Diagnostics.DebuggerNonUserCode()]
			get
			{
				return withEventsField_lblGaki32;
			}
			[System.Diagnostics.DebuggerNonUserCode(), System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
			set
			{
				withEventsField_lblGaki32 = value;
			}
		}
		private System.Windows.Forms.Label withEventsField_lblGaki32;
		internal virtual System.Windows.Forms.Label lblGaki22
		{
			[System.Diagnostics.DebuggerNonUserCode()]
			get
			{
				return withEventsField_lblGaki22;
			}
			[System.Diagnostics.DebuggerNonUserCode(), System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
			set
			{
				withEventsField_lblGaki22 = value;
			}
		}
		private System.Windows.Forms.Label withEventsField_lblGaki22;
		internal virtual System.Windows.Forms.Label lblGaki61
		{
			[System.Diagnostics.DebuggerNonUserCode()]
			get
			{
				return withEventsField_lblGaki61;
			}
			[System.Diagnostics.DebuggerNonUserCode(), System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
			set
			{
				withEventsField_lblGaki61 = value;
			}
		}
		private System.Windows.Forms.Label withEventsField_lblGaki61;
		internal virtual System.Windows.Forms.Label lblGaki51
		{
			[System.Diagnostics.DebuggerNonUserCode()]
			get
			{
				return withEventsField_lblGaki51;
			}
			[System.Diagnostics.DebuggerNonUserCode(), System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
			set
			{
				withEventsField_lblGaki51 = value;
			}
		}
		private System.Windows.Forms.Label withEventsField_lblGaki51;
		internal virtual System.Windows.Forms.Label lblGaki41
		{
			[System.Diagnostics.DebuggerNonUserCode()]
			get
			{
				return withEventsField_lblGaki41;
			}
			[System.Diagnostics.DebuggerNonUserCode(), System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
			set
			{
				withEventsField_lblGaki41 = value;
			}
		}
		private System.Windows.Forms.Label withEventsField_lblGaki41;
		internal virtual System.Windows.Forms.Label lblGaki31
		{
			[System.Diagnostics.DebuggerNonUserCode()]
			get
			{
				return withEventsField_lblGaki31;
			}
			[System.Diagnostics.DebuggerNonUserCode(), System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
			set
			{
				withEventsField_lblGaki31 = value;
			}
		}
		private System.Windows.Forms.Label withEventsField_lblGaki31;
		internal virtual System.Windows.Forms.Label lblGaki21
		{
			[System.Diagnostics.DebuggerNonUserCode()]
			get
			{
				return withEventsField_lblGaki21;
			}
			[System.Diagnostics.DebuggerNonUserCode(), System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
			set
			{
				withEventsField_lblGaki21 = value;
			}
		}
		private System.Windows.Forms.Label withEventsField_lblGaki21;
		internal virtual System.Windows.Forms.Label lblNen6
		{
			[System.Diagnostics.DebuggerNonUserCode()]
			get
			{
				return withEventsField_lblNen6;
			}
			[System.Diagnostics.DebuggerNonUserCode(), System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
			set
			{
				withEventsField_lblNen6 = value;
			}
		}
		private System.Windows.Forms.Label withEventsField_lblNen6;
		internal virtual System.Windows.Forms.Label lblNen5
		{
			[System.Diagnostics.DebuggerNonUserCode()]
			get
			{
				return withEventsField_lblNen5;
			}
			[System.Diagnostics.DebuggerNonUserCode(), System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
			set
			{
				withEventsField_lblNen5 = value;
			}
		}
		private System.Windows.Forms.Label withEventsField_lblNen5;
		internal virtual System.Windows.Forms.Label lblNen4
		{
			[System.Diagnostics.DebuggerNonUserCode()]
			get
			{
				return withEventsField_lblNen4;
			}
			[System.Diagnostics.DebuggerNonUserCode(), System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
			set
			{
				withEventsField_lblNen4 = value;
			}
		}
		private System.Windows.Forms.Label withEventsField_lblNen4;
		internal virtual System.Windows.Forms.Label lblNen3
		{
			[System.Diagnostics.DebuggerNonUserCode()]
			get
			{
				return withEventsField_lblNen3;
			}
			[System.Diagnostics.DebuggerNonUserCode(), System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
			set
			{
				withEventsField_lblNen3 = value;
			}
		}
		private System.Windows.Forms.Label withEventsField_lblNen3;
		internal virtual System.Windows.Forms.Label lblNen2
		{
			[System.Diagnostics.DebuggerNonUserCode()]
			get
			{
				return withEventsField_lblNen2;
			}
			[System.Diagnostics.DebuggerNonUserCode(), System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
			set
			{
				withEventsField_lblNen2 = value;
			}
		}
		private System.Windows.Forms.Label withEventsField_lblNen2;
		internal virtual GraphPanel pnlGraph5
		{
			[System.Diagnostics.DebuggerNonUserCode()]
			get
			{
				return withEventsField_pnlGraph5;
			}
			[System.Diagnostics.DebuggerNonUserCode(), System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
			set
			{
				withEventsField_pnlGraph5 = value;
			}
		}
		private GraphPanel withEventsField_pnlGraph5;
		internal virtual GraphPanel pnlGraph4
		{
			[System.Diagnostics.DebuggerNonUserCode()]
			get
			{
				return withEventsField_pnlGraph4;
			}
			[System.Diagnostics.DebuggerNonUserCode(), System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
			set
			{
				withEventsField_pnlGraph4 = value;
			}
		}
		private GraphPanel withEventsField_pnlGraph4;
		internal virtual GraphPanel pnlGraph3
		{
			[System.Diagnostics.DebuggerNonUserCode()]
			get
			{
				return withEventsField_pnlGraph3;
			}
			[System.Diagnostics.DebuggerNonUserCode(), System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
			set
			{
				withEventsField_pnlGraph3 = value;
			}
		}
		private GraphPanel withEventsField_pnlGraph3;
		internal virtual GraphPanel pnlGraph2
		{
			[System.Diagnostics.DebuggerNonUserCode()]
			get
			{
				return withEventsField_pnlGraph2;
			}
			[System.Diagnostics.DebuggerNonUserCode(), System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
			set
			{
				withEventsField_pnlGraph2 = value;
			}
		}
		private GraphPanel withEventsField_pnlGraph2;
		internal virtual System.Windows.Forms.Label lblKanten5
		{
			[System.Diagnostics.DebuggerNonUserCode()]
			get
			{
				return withEventsField_lblKanten5;
			}
			[System.Diagnostics.DebuggerNonUserCode(), System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
			set
			{
				withEventsField_lblKanten5 = value;
			}
		}
		private System.Windows.Forms.Label withEventsField_lblKanten5;
		internal virtual System.Windows.Forms.Label lblKanten4
		{
			[System.Diagnostics.DebuggerNonUserCode()]
			get
			{
				return withEventsField_lblKanten4;
			}
			[System.Diagnostics.DebuggerNonUserCode(), System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
			set
			{
				withEventsField_lblKanten4 = value;
			}
		}
		private System.Windows.Forms.Label withEventsField_lblKanten4;
		internal virtual System.Windows.Forms.Label lblKanten3
		{
			[System.Diagnostics.DebuggerNonUserCode()]
			get
			{
				return withEventsField_lblKanten3;
			}
			[System.Diagnostics.DebuggerNonUserCode(), System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
			set
			{
				withEventsField_lblKanten3 = value;
			}
		}
		private System.Windows.Forms.Label withEventsField_lblKanten3;
		internal virtual System.Windows.Forms.Label lblKanten2
		{
			[System.Diagnostics.DebuggerNonUserCode()]
			get
			{
				return withEventsField_lblKanten2;
			}
			[System.Diagnostics.DebuggerNonUserCode(), System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
			set
			{
				withEventsField_lblKanten2 = value;
			}
		}
		private System.Windows.Forms.Label withEventsField_lblKanten2;
		internal virtual System.Windows.Forms.Label lblKanten1
		{
			[System.Diagnostics.DebuggerNonUserCode()]
			get
			{
				return withEventsField_lblKanten1;
			}
			[System.Diagnostics.DebuggerNonUserCode(), System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
			set
			{
				withEventsField_lblKanten1 = value;
			}
		}
		private System.Windows.Forms.Label withEventsField_lblKanten1;
		internal virtual System.Windows.Forms.Label lblNenkan5
		{
			[System.Diagnostics.DebuggerNonUserCode()]
			get
			{
				return withEventsField_lblNenkan5;
			}
			[System.Diagnostics.DebuggerNonUserCode(), System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
			set
			{
				withEventsField_lblNenkan5 = value;
			}
		}
		private System.Windows.Forms.Label withEventsField_lblNenkan5;
		internal virtual System.Windows.Forms.Label lblNenkan4
		{
			[System.Diagnostics.DebuggerNonUserCode()]
			get
			{
				return withEventsField_lblNenkan4;
			}
			[System.Diagnostics.DebuggerNonUserCode(), System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
			set
			{
				withEventsField_lblNenkan4 = value;
			}
		}
		private System.Windows.Forms.Label withEventsField_lblNenkan4;
		internal virtual System.Windows.Forms.Label lblNenkan3
		{
			[System.Diagnostics.DebuggerNonUserCode()]
			get
			{
				return withEventsField_lblNenkan3;
			}
			[System.Diagnostics.DebuggerNonUserCode(), System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
			set
			{
				withEventsField_lblNenkan3 = value;
			}
		}
		private System.Windows.Forms.Label withEventsField_lblNenkan3;
		internal virtual System.Windows.Forms.Label lblGaki5
		{
			[System.Diagnostics.DebuggerNonUserCode()]
			get
			{
				return withEventsField_lblGaki5;
			}
			[System.Diagnostics.DebuggerNonUserCode(), System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
			set
			{
				withEventsField_lblGaki5 = value;
			}
		}
		private System.Windows.Forms.Label withEventsField_lblGaki5;
		internal virtual System.Windows.Forms.Label lblGaki4
		{
			[System.Diagnostics.DebuggerNonUserCode()]
			get
			{
				return withEventsField_lblGaki4;
			}
			[System.Diagnostics.DebuggerNonUserCode(), System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
			set
			{
				withEventsField_lblGaki4 = value;
			}
		}
		private System.Windows.Forms.Label withEventsField_lblGaki4;
		internal virtual System.Windows.Forms.Label lblNenkan2
		{
			[System.Diagnostics.DebuggerNonUserCode()]
			get
			{
				return withEventsField_lblNenkan2;
			}
			[System.Diagnostics.DebuggerNonUserCode(), System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
			set
			{
				withEventsField_lblNenkan2 = value;
			}
		}
		private System.Windows.Forms.Label withEventsField_lblNenkan2;
		internal virtual System.Windows.Forms.Label lblGaki3
		{
			[System.Diagnostics.DebuggerNonUserCode()]
			get
			{
				return withEventsField_lblGaki3;
			}
			[System.Diagnostics.DebuggerNonUserCode(), System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
			set
			{
				withEventsField_lblGaki3 = value;
			}
		}
		private System.Windows.Forms.Label withEventsField_lblGaki3;
		internal virtual System.Windows.Forms.Label lblGaki2
		{
			[System.Diagnostics.DebuggerNonUserCode()]
			get
			{
				return withEventsField_lblGaki2;
			}
			[System.Diagnostics.DebuggerNonUserCode(), System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
			set
			{
				withEventsField_lblGaki2 = value;
			}
		}
		private System.Windows.Forms.Label withEventsField_lblGaki2;
		internal virtual System.Windows.Forms.Label lblNenkan1
		{
			[System.Diagnostics.DebuggerNonUserCode()]
			get
			{
				return withEventsField_lblNenkan1;
			}
			[System.Diagnostics.DebuggerNonUserCode(), System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
			set
			{
				withEventsField_lblNenkan1 = value;
			}
		}
		private System.Windows.Forms.Label withEventsField_lblNenkan1;
		internal virtual System.Windows.Forms.Label lblGaki1
		{
			[System.Diagnostics.DebuggerNonUserCode()]
			get
			{
				return withEventsField_lblGaki1;
			}
			[System.Diagnostics.DebuggerNonUserCode(), System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
			set
			{
				withEventsField_lblGaki1 = value;
			}
		}
		private System.Windows.Forms.Label withEventsField_lblGaki1;
		internal virtual System.Windows.Forms.Label Label4
		{
			[System.Diagnostics.DebuggerNonUserCode()]
			get
			{
				return withEventsField_Label4;
			}
			[System.Diagnostics.DebuggerNonUserCode(), System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
			set
			{
				withEventsField_Label4 = value;
			}
		}
		private System.Windows.Forms.Label withEventsField_Label4;
	}
}
