/*
 * Shows a dialog where the user picks paste options: which pupils (the current one or all), which
 * terms (1, 2, 3, and 9 for the yearly box), and, for 総合所見, which kind of remark. Before the form
 * loads, the caller must set ExecMode and Syoken, because Form_Load runs ProcInit, which reads
 * both. ProcInit fills the combo box, labels and pre-checks the term boxes from the term table for
 * the current term system, and then sets titles and visibility per mode. On OK, ProcExecute
 * validates the input, fills Jido and Gaki, and may replace Syoken with the combo choice. The
 * caller then reads these three properties.
 */
using Microsoft.VisualBasic.CompilerServices;
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Data;
using System.Diagnostics;
using System.Drawing;
using System.Windows.Forms;
using System.Runtime.CompilerServices;
using ComDB;
using ComShare;

using ComShare.MS;
using ComShare.CS;

namespace PRJ_Sido
{
	[DesignerGenerated()]
	public class F_PasteOption : ComControl.ComHimaSubFormA
	{

		// フォームは dispose をオーバーライドしてコンポーネント一覧をクリーンアップします。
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

		private System.ComponentModel.IContainer components;
		[DebuggerNonUserCode()]
		public F_PasteOption() : base()
		{
			// The Load handler is attached here but runs only when the form loads, so ExecMode and
			// Syoken set after construction are seen by ProcInit.
			Load += new System.EventHandler(Form_Load);
			InitializeComponent();
		}
                             // メモ : 以下のプロシージャは Windows フォーム デザイナで必要です。
                             // Windows フォーム デザイナを使って変更できます。  
                             // コード エディタは使わないでください。
		internal ComControl.ComHimaSubPanel pnlFnc;
		internal System.Windows.Forms.Panel pnlFnc1;
		internal ComControl.ComRadioButton rdbJido2;
		internal ComControl.ComRadioButton rdbJido1;
		internal System.Windows.Forms.Panel pnlFnc2;
		internal ComControl.ComCheckBox chkGaki3;
		internal ComControl.ComCheckBox chkGaki2;
		internal ComControl.ComCheckBox chkGaki1;
		internal ComControl.ComClassicComboBox _cmbSyoken;

		/// <summary>
		/// This wrapper and the other Synchronized ones lock on the form instance for each get and
		/// set; the designer code writes the underscore fields directly.
		/// </summary>
		internal ComControl.ComClassicComboBox cmbSyoken
		{
			[MethodImpl(MethodImplOptions.Synchronized)]
			[DebuggerNonUserCode()]
			get
			{
				return _cmbSyoken;
			}
			[MethodImpl(MethodImplOptions.Synchronized)]
			[DebuggerNonUserCode()]
			set
			{
				_cmbSyoken = value;
			}
		}

		internal ComControl.ComCheckBox _chkGaki9;

		internal ComControl.ComCheckBox chkGaki9
		{
			[MethodImpl(MethodImplOptions.Synchronized)]
			[DebuggerNonUserCode()]
			get
			{
				return _chkGaki9;
			}
			[MethodImpl(MethodImplOptions.Synchronized)]
			[DebuggerNonUserCode()]
			set
			{
				_chkGaki9 = value;
			}
		}
		internal System.Windows.Forms.Label _lblNenkan;

		internal System.Windows.Forms.Label lblNenkan
		{
			[MethodImpl(MethodImplOptions.Synchronized)]
			[DebuggerNonUserCode()]
			get
			{
				return _lblNenkan;
			}
			[MethodImpl(MethodImplOptions.Synchronized)]
			[DebuggerNonUserCode()]
			set
			{
				_lblNenkan = value;
			}
		}
		[DebuggerStepThrough()]
		private void InitializeComponent()
		{
			var resources = new System.ComponentModel.ComponentResourceManager(typeof(F_PasteOption));
			this.pnlFnc = new ComControl.ComHimaSubPanel();
			this._lblNenkan = new System.Windows.Forms.Label();
			this._cmbSyoken = new ComControl.ComClassicComboBox();
			this.pnlFnc2 = new System.Windows.Forms.Panel();
			this.chkGaki3 = new ComControl.ComCheckBox();
			this.chkGaki2 = new ComControl.ComCheckBox();
			this.chkGaki1 = new ComControl.ComCheckBox();
			this._chkGaki9 = new ComControl.ComCheckBox();
			this.pnlFnc1 = new System.Windows.Forms.Panel();
			this.rdbJido2 = new ComControl.ComRadioButton();
			this.rdbJido1 = new ComControl.ComRadioButton();
			this.pnlBottom.SuspendLayout();
			this.pnlFnc.SuspendLayout();
			this.pnlFnc2.SuspendLayout();
			this.pnlFnc1.SuspendLayout();
			this.SuspendLayout();
			//
                            //pnlBottom
                            //
			this.pnlBottom.Location = new System.Drawing.Point(4, 228);
			this.pnlBottom.Size = new System.Drawing.Size(500, 63);
			this.pnlBottom.TabIndex = 1;
			//
                            //btnOK
                            //
			this.btnOK.Location = new System.Drawing.Point(113, 16);
			//
                            //btnClose
                            //
			this.btnClose.Location = new System.Drawing.Point(267, 16);
			//
                            //pnlFnc
                            //
			this.pnlFnc.ArrangeValue = 10;
			this.pnlFnc.BackColor = System.Drawing.Color.FromArgb(245, 240, 230);
			this.pnlFnc.Controls.Add(this._lblNenkan);
			this.pnlFnc.Controls.Add(this._cmbSyoken);
			this.pnlFnc.Controls.Add(this.pnlFnc2);
			this.pnlFnc.Controls.Add(this.pnlFnc1);
			this.pnlFnc.Font = new System.Drawing.Font("メイリオ", 11F, System.Drawing.FontStyle.Bold);
			this.pnlFnc.Location = new System.Drawing.Point(4, 39);
			this.pnlFnc.Name = "pnlFnc";
			this.pnlFnc.Padding = new System.Windows.Forms.Padding(10);
			this.pnlFnc.Size = new System.Drawing.Size(500, 183);
			this.pnlFnc.TabIndex = 0;
			this.pnlFnc.TitleColor = ComControl.ComHimaSubPanel.タイトルカラー.Yellow;
			//
                            //lblNenkan
                            //
			this._lblNenkan.AutoSize = true;
			this._lblNenkan.Font = new System.Drawing.Font("ＭＳ ゴシック", 10F);
			this._lblNenkan.Location = new System.Drawing.Point(28, 136);
			this._lblNenkan.Name = "lblNenkan";
			this._lblNenkan.Size = new System.Drawing.Size(441, 14);
			this._lblNenkan.TabIndex = 2018;
			this._lblNenkan.Text = "※「年間」では，全学期の評価を年間の欄にまとめて貼り付けます。";
			this._lblNenkan.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
			this._lblNenkan.Visible = false;
			//
                            //cmbSyoken
                            //
			this._cmbSyoken.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList;
			this._cmbSyoken.DropDownWidth = 120;
			this._cmbSyoken.FirstBrank = false;
			this._cmbSyoken.Font = new System.Drawing.Font("ＭＳ ゴシック", 11.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, Convert.ToByte(128));
			this._cmbSyoken.IntegralHeight = false;
			this._cmbSyoken.ItemHeight = 15;
			this._cmbSyoken.Location = new System.Drawing.Point(31, 159);
			this._cmbSyoken.Margin = new System.Windows.Forms.Padding(5, 4, 5, 4);
			this._cmbSyoken.MoveType = ComControl.ComClassicComboBox.遷移タイプ.手動;
			this._cmbSyoken.Name = "cmbSyoken";
			this._cmbSyoken.Size = new System.Drawing.Size(153, 23);
			this._cmbSyoken.TabIndex = 2;
			this._cmbSyoken.Value = "";
			//
                            //pnlFnc2
                            //
			this.pnlFnc2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
			this.pnlFnc2.Controls.Add(this.chkGaki3);
			this.pnlFnc2.Controls.Add(this.chkGaki2);
			this.pnlFnc2.Controls.Add(this.chkGaki1);
			this.pnlFnc2.Controls.Add(this._chkGaki9);
			this.pnlFnc2.Location = new System.Drawing.Point(31, 86);
			this.pnlFnc2.Name = "pnlFnc2";
			this.pnlFnc2.Size = new System.Drawing.Size(437, 41);
			this.pnlFnc2.TabIndex = 1;
			//
                            //chkGaki3
                            //
			this.chkGaki3.AutoSize = true;
			this.chkGaki3.Font = new System.Drawing.Font("ＭＳ ゴシック", 11.25F);
			this.chkGaki3.Location = new System.Drawing.Point(311, 10);
			this.chkGaki3.MoveType = ComControl.ComCheckBox.遷移タイプ.手動;
			this.chkGaki3.Name = "chkGaki3";
			this.chkGaki3.Size = new System.Drawing.Size(15, 14);
			this.chkGaki3.TabIndex = 2;
			this.chkGaki3.UseVisualStyleBackColor = true;
			//
                            //chkGaki2
                            //
			this.chkGaki2.AutoSize = true;
			this.chkGaki2.Font = new System.Drawing.Font("ＭＳ ゴシック", 11.25F);
			this.chkGaki2.Location = new System.Drawing.Point(173, 10);
			this.chkGaki2.MoveType = ComControl.ComCheckBox.遷移タイプ.手動;
			this.chkGaki2.Name = "chkGaki2";
			this.chkGaki2.Size = new System.Drawing.Size(15, 14);
			this.chkGaki2.TabIndex = 1;
			this.chkGaki2.UseVisualStyleBackColor = true;
			//
                            //chkGaki1
                            //
			this.chkGaki1.AutoSize = true;
			this.chkGaki1.Font = new System.Drawing.Font("ＭＳ ゴシック", 11.25F);
			this.chkGaki1.Location = new System.Drawing.Point(35, 10);
			this.chkGaki1.MoveType = ComControl.ComCheckBox.遷移タイプ.手動;
			this.chkGaki1.Name = "chkGaki1";
			this.chkGaki1.Size = new System.Drawing.Size(15, 14);
			this.chkGaki1.TabIndex = 0;
			this.chkGaki1.UseVisualStyleBackColor = true;
			//
                            //chkGaki9
                            //
			this._chkGaki9.AutoSize = true;
			this._chkGaki9.Font = new System.Drawing.Font("ＭＳ ゴシック", 11.25F);
			this._chkGaki9.Location = new System.Drawing.Point(311, 10);
			this._chkGaki9.MoveType = ComControl.ComCheckBox.遷移タイプ.手動;
			this._chkGaki9.Name = "chkGaki9";
			this._chkGaki9.Size = new System.Drawing.Size(74, 19);
			this._chkGaki9.TabIndex = 3;
			this._chkGaki9.Text = "年　間";
			this._chkGaki9.UseVisualStyleBackColor = true;
			this._chkGaki9.Visible = false;
			//
                            //pnlFnc1
                            //
			this.pnlFnc1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
			this.pnlFnc1.Controls.Add(this.rdbJido2);
			this.pnlFnc1.Controls.Add(this.rdbJido1);
			this.pnlFnc1.Location = new System.Drawing.Point(31, 39);
			this.pnlFnc1.Name = "pnlFnc1";
			this.pnlFnc1.Size = new System.Drawing.Size(437, 41);
			this.pnlFnc1.TabIndex = 0;
			//
                            //rdbJido2
                            //
			this.rdbJido2.AutoSize = true;
			this.rdbJido2.CausesValidation = false;
			this.rdbJido2.Font = new System.Drawing.Font("ＭＳ ゴシック", 11.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, Convert.ToByte(128));
			this.rdbJido2.Location = new System.Drawing.Point(236, 10);
			this.rdbJido2.Name = "rdbJido2";
			this.rdbJido2.Size = new System.Drawing.Size(73, 19);
			this.rdbJido2.TabIndex = 1;
			this.rdbJido2.Text = "全児童";
			this.rdbJido2.UseVisualStyleBackColor = true;
			//
                            //rdbJido1
                            //
			this.rdbJido1.AutoSize = true;
			this.rdbJido1.CausesValidation = false;
			this.rdbJido1.Checked = true;
			this.rdbJido1.Font = new System.Drawing.Font("ＭＳ ゴシック", 11.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, Convert.ToByte(128));
			this.rdbJido1.Location = new System.Drawing.Point(35, 10);
			this.rdbJido1.Name = "rdbJido1";
			this.rdbJido1.Size = new System.Drawing.Size(153, 19);
			this.rdbJido1.TabIndex = 0;
			this.rdbJido1.TabStop = true;
			this.rdbJido1.Text = "現在表示中の児童";
			this.rdbJido1.UseVisualStyleBackColor = true;
			//
                            //F_PasteOption
                            //
			this.AutoScaleDimensions = new System.Drawing.SizeF(7F, 13F);
			this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
			this.BackColor = System.Drawing.Color.FromArgb(245, 240, 230);
			this.ClientSize = new System.Drawing.Size(508, 295);
			this.ControlBox = false;
			this.Controls.Add(this.pnlFnc);
			this.Icon = (System.Drawing.Icon)resources.GetObject("$this.Icon");
			this.Name = "F_PasteOption";
			this.Text = "児童情報の貼り付け";
			this.TitleBackColor = ComControl.ComHimaSubForm.タイトルカラー.Yellow;
			this.TitleString = "児童情報の貼り付け";
			this.Controls.SetChildIndex(this.pnlFnc, 0);
			this.Controls.SetChildIndex(this.pnlBottom, 0);
			this.pnlBottom.ResumeLayout(false);
			this.pnlFnc.ResumeLayout(false);
			this.pnlFnc.PerformLayout();
			this.pnlFnc2.ResumeLayout(false);
			this.pnlFnc2.PerformLayout();
			this.pnlFnc1.ResumeLayout(false);
			this.pnlFnc1.PerformLayout();
			this.ResumeLayout(false);

		}

		/// <summary>
		/// If ExecMode is never set, this keeps the first enum member, 児童情報の貼り付け.
		/// </summary>
		private F_PasteOption.起動モード _ExecMode;
		private F_PasteOption.児童 _Jido;
		/// <summary>
		/// ProcExecute appends to this list and nothing in the form removes entries; the list is
		/// created once per form instance.
		/// </summary>
		private List<int> _Gaki = new List<int>();
		/// <summary>
		/// This is an input that selects the layout; after OK it may be overwritten with the remark
		/// kind chosen in the combo box.
		/// </summary>
		private F_PasteOption.所見 _Syoken;
		public F_PasteOption.起動モード ExecMode
		{
			set
			{
				_ExecMode = value;
			}
		}

		public F_PasteOption.児童 Jido
		{
			get
			{
				return _Jido;
			}
		}

		public List<int> Gaki
		{
			get
			{
				return _Gaki;
			}
		}

		public F_PasteOption.所見 Syoken
		{
			get
			{
				return _Syoken;
			}
			set
			{
				_Syoken = value;
			}
		}

		public enum 児童
		{
			選択中,
			全児童
		}

		/// <summary>
		/// The first three members match combo values "1", "2" and "3", which ProcExecute maps back
		/// to them.
		/// </summary>
		public enum 所見
		{
			総合所見,
			活動のようす,
			学習所見,
			特別支援,
			道徳
		}

		public enum 起動モード
		{
			児童情報の貼り付け,
			通知表評価の貼り付け,
			校務連携,
			校務連携年間,
			通知表評価の貼り付け一覧表,
			総合所見,
			児童情報の貼り付け一覧表,
			出欠備考の貼り付け,
			出欠備考の貼り付け一覧表,
			出欠月備考の貼り付け,
			出欠月備考の貼り付け一覧表,
			出欠簿備考の貼り付け,
			出欠簿備考の貼り付け一覧表
		}

		/// <summary>
		/// This is true only while ProcInit runs; the finally block resets it even if ProcInit
		/// throws.
		/// </summary>
		private bool _LoadFlg;
		private void Form_Load(System.Object sender, System.EventArgs e)
		{
			try
			{
				_LoadFlg = true;
				ProcInit();
			}
			finally
			{
				_LoadFlg = false;
			}
		}

		protected override bool OnOkButton()
		{
			return ProcExecute();
		}

		private bool checkInputExecute()
		{
			// Validation passes in 校務連携 mode or if any term box is checked, including boxes on a
			// hidden pnlFnc2, which ProcInit may have pre-checked.
			if (!(_ExecMode == F_PasteOption.起動モード.校務連携 | chkGaki1.Checked | chkGaki2.Checked | chkGaki3.Checked | chkGaki9.Checked))
			{
				ComShare.MS.clsMsg.ShowMessage(this, clsMsg.メッセージID.線なし6に入力して下さい, "学期");
				return false;
			}
			return true;
		}

		private void ProcInit()
		{
			// The combo box is filled first so that it already has index 0 selected when
			// ProcExecute reads it, even in modes that hide it.
			CreateComboBox();
			cmbSyoken.Visible = true;
			if (_Syoken == F_PasteOption.所見.特別支援)
			{
				cmbSyoken.Visible = false;
			}
			rdbJido1.Checked = true;
			// Only term numbers 1 to 3 relabel a box; other records are ignored, and unmatched
			// boxes keep their empty designer text.
			foreach (ComSys.SY_GAKI gaki in DBGlobal.G_SY.L_SY_GAKI.FindList(DBGlobal.G_TC.D_TC_INFO.Gakisei))
			{
				switch (gaki.Gaki)
				{
					case (byte)1:
						chkGaki1.Text = gaki.NmGaki;
						break;
					case (byte)2:
						chkGaki2.Text = gaki.NmGaki;
						break;
					case (byte)3:
						chkGaki3.Text = gaki.NmGaki;
						break;
				}
			}
			// For a three-term system all three boxes are checked. For either two-term variant,
			// box 3 is unchecked and hidden, so it never adds 3 to Gaki. Any other value leaves
			// every box unchecked.
			int gakisei = DBGlobal.G_TC.D_TC_INFO.Gakisei;
			if (gakisei == Conversions.ToInteger(InputCharTypeExtend.ToID(clsCst.学期制.三学期制)))
			{
				chkGaki1.Checked = true;
				chkGaki2.Checked = true;
				chkGaki3.Checked = true;
				chkGaki3.Visible = true;
			}
			else if (gakisei == Conversions.ToInteger(InputCharTypeExtend.ToID(clsCst.学期制.二学期制)) || gakisei == Conversions.ToInteger(InputCharTypeExtend.ToID(clsCst.学期制.二学期制２)))
			{
				chkGaki1.Checked = true;
				chkGaki2.Checked = true;
				chkGaki3.Checked = false;
				chkGaki3.Visible = false;
			}
			// Most modes hide pnlFnc2, but the term boxes inside it keep their pre-checked state
			// and still feed Gaki and the validation.
			switch (_ExecMode)
			{
				case F_PasteOption.起動モード.児童情報の貼り付け:
				case F_PasteOption.起動モード.児童情報の貼り付け一覧表:
					TitleString = "児童情報の貼り付け";
					pnlFnc.Title = "児童情報の貼り付け";
					if (_ExecMode == F_PasteOption.起動モード.児童情報の貼り付け)
					{
						pnlFnc2.Visible = true;
					}
					else if (_ExecMode == F_PasteOption.起動モード.児童情報の貼り付け一覧表)
					{
						pnlFnc2.Visible = false;
					}
					cmbSyoken.Visible = false;
					break;
				case F_PasteOption.起動モード.通知表評価の貼り付け:
					TitleString = "通知表評価の貼り付け";
					pnlFnc.Title = "通知表評価の貼り付け";
					// The yearly box is placed at the same spot as chkGaki3 (x 311), which is why
					// the boxes are re-spaced at the end.
					chkGaki9.Checked = true;
					chkGaki9.Visible = true;
					switch (Syoken)
					{
						case F_PasteOption.所見.総合所見:
							pnlFnc2.Visible = true;
							lblNenkan.Visible = true;
							cmbSyoken.Visible = true;
							break;
						case F_PasteOption.所見.道徳:
							pnlFnc2.Visible = true;
							lblNenkan.Visible = true;
							cmbSyoken.Visible = false;
							break;
						// These remark kinds keep the earlier state: pnlFnc2 visible from the
						// designer, the combo box visible, and the yearly note label hidden.
						case F_PasteOption.所見.活動のようす:
						case F_PasteOption.所見.学習所見:
							break;
						case F_PasteOption.所見.特別支援:
							pnlFnc2.Visible = false;
							cmbSyoken.Visible = false;
							break;
					}
					break;
				case F_PasteOption.起動モード.通知表評価の貼り付け一覧表:
					TitleString = "通知表評価の貼り付け";
					pnlFnc.Title = "通知表評価の貼り付け";
					rdbJido1.Text = "現在選択中の児童";
					pnlFnc2.Visible = false;
					switch (Syoken)
					{
						case F_PasteOption.所見.総合所見:
							cmbSyoken.Visible = true;
							break;
						default:
							cmbSyoken.Visible = false;
							break;
					}
					break;
				case F_PasteOption.起動モード.校務連携:
					TitleString = "通知表評価の貼り付け";
					pnlFnc.Title = "通知表評価の貼り付け";
					pnlFnc2.Visible = false;
					cmbSyoken.Visible = false;
					rdbJido1.Text = "現在選択中の児童";
					break;
				case F_PasteOption.起動モード.校務連携年間:
				case F_PasteOption.起動モード.総合所見:
					gakisei = DBGlobal.G_TC.D_TC_INFO.Gakisei;
					if (gakisei == Conversions.ToInteger(InputCharTypeExtend.ToID(clsCst.学期制.三学期制)))
					{
						TitleString = "１～３学期の評価の貼り付け";
						pnlFnc.Title = "１～３学期の評価の貼り付け";
					}
					else if (gakisei == Conversions.ToInteger(InputCharTypeExtend.ToID(clsCst.学期制.二学期制)))
					{
						TitleString = "１～２学期の評価の貼り付け";
						pnlFnc.Title = "１～２学期の評価の貼り付け";
					}
					else if (gakisei == Conversions.ToInteger(InputCharTypeExtend.ToID(clsCst.学期制.二学期制２)))
					{
						TitleString = "前～後期の評価の貼り付け";
						pnlFnc.Title = "前～後期の評価の貼り付け";
					}
					pnlFnc2.Visible = false;
					cmbSyoken.Visible = false;
					rdbJido1.Text = "現在選択中の児童";
					break;
				case F_PasteOption.起動モード.出欠備考の貼り付け:
				case F_PasteOption.起動モード.出欠備考の貼り付け一覧表:
					gakisei = DBGlobal.G_TC.D_TC_INFO.Gakisei;
					if (gakisei == Conversions.ToInteger(InputCharTypeExtend.ToID(clsCst.学期制.三学期制)))
					{
						TitleString = "１～３学期の備考の貼り付け";
						pnlFnc.Title = "１～３学期の備考の貼り付け";
					}
					else if (gakisei == Conversions.ToInteger(InputCharTypeExtend.ToID(clsCst.学期制.二学期制)))
					{
						TitleString = "１～２学期の備考の貼り付け";
						pnlFnc.Title = "１～２学期の備考の貼り付け";
					}
					else if (gakisei == Conversions.ToInteger(InputCharTypeExtend.ToID(clsCst.学期制.二学期制２)))
					{
						TitleString = "前～後期の備考の貼り付け";
						pnlFnc.Title = "前～後期の備考の貼り付け";
					}
					pnlFnc2.Visible = false;
					cmbSyoken.Visible = false;
					if (_ExecMode == F_PasteOption.起動モード.出欠備考の貼り付け一覧表)
					{
						rdbJido1.Text = "現在選択中の児童";
					}
					break;
				case F_PasteOption.起動モード.出欠月備考の貼り付け:
				case F_PasteOption.起動モード.出欠月備考の貼り付け一覧表:
					TitleString = "出席簿の備考の貼り付け";
					pnlFnc.Title = "出席簿の備考の貼り付け";
					pnlFnc2.Visible = false;
					cmbSyoken.Visible = false;
					if (_ExecMode == F_PasteOption.起動モード.出欠月備考の貼り付け一覧表)
					{
						rdbJido1.Text = "現在選択中の児童";
					}
					break;
				case F_PasteOption.起動モード.出欠簿備考の貼り付け:
				case F_PasteOption.起動モード.出欠簿備考の貼り付け一覧表:
					TitleString = "出席簿の備考の貼り付け";
					pnlFnc.Title = "出席簿の備考の貼り付け";
					pnlFnc2.Visible = false;
					cmbSyoken.Visible = false;
					if (_ExecMode == F_PasteOption.起動モード.出欠簿備考の貼り付け一覧表)
					{
						rdbJido1.Text = "現在選択中の児童";
					}
					break;
			}
			// When both overlapping boxes are visible, boxes 2 and 3 are spread evenly between box
			// 1 and the yearly box. With the designer positions, width = 311 − 35 = 276, so box 2
			// moves to 35 + 92 = 127 and box 3 to 35 + 184 = 219.
			if (chkGaki3.Visible && chkGaki9.Visible)
			{
				int width = chkGaki9.Left - chkGaki1.Left;
				chkGaki2.Left = chkGaki1.Left + width / 3;
				chkGaki3.Left = chkGaki1.Left + width * 2 / 3;
			}
		}

		private bool ProcExecute()
		{
			if (!checkInputExecute())
			{
				return false;
			}
			// If neither radio button is checked, _Jido keeps its previous value, which starts as
			// 選択中.
			if (true == rdbJido1.Checked)
			{
				_Jido = F_PasteOption.児童.選択中;
			}
			else if (true == rdbJido2.Checked)
			{
				_Jido = F_PasteOption.児童.全児童;
			}
			// Numbers are added in the fixed order 1, 2, 3, 9, whatever order the boxes were
			// clicked in.
			if (chkGaki1.Checked)
			{
				_Gaki.Add(1);
			}
			if (chkGaki2.Checked)
			{
				_Gaki.Add(2);
			}
			if (chkGaki3.Checked)
			{
				_Gaki.Add(3);
			}
			if (chkGaki9.Checked)
			{
				_Gaki.Add(9);
			}
			// This runs whenever the caller passed 総合所見, even in modes where the combo box is
			// hidden. In that case index 0 gives "1", so Syoken stays 総合所見. The comparison is a
			// binary string match, and a value matching none of the three leaves Syoken unchanged.
			if (Syoken == F_PasteOption.所見.総合所見)
			{
				object syokenValue = cmbSyoken.SelectedValue;
				if (Operators.ConditionalCompareObjectEqual(syokenValue, "1", false))
				{
					_Syoken = F_PasteOption.所見.総合所見;
				}
				else if (Operators.ConditionalCompareObjectEqual(syokenValue, "2", false))
				{
					_Syoken = F_PasteOption.所見.活動のようす;
				}
				else if (Operators.ConditionalCompareObjectEqual(syokenValue, "3", false))
				{
					_Syoken = F_PasteOption.所見.学習所見;
				}
			}
			return true;
		}

		private void CreateComboBox()
		{
			SetSubjectSyoken(cmbSyoken);
		}

		/// <summary>
		/// The table rows define the values "1" to "3" that ProcExecute matches. Selecting index 0
		/// makes 総合所見 the default choice.
		/// </summary>
		private void SetSubjectSyoken(ComControl.ComClassicComboBox cmbObj)
		{
			DataTable dt = new DataTable();
			dt.Columns.Add("Syoken", Type.GetType("System.String"));
			dt.Columns.Add("SyokenNm", Type.GetType("System.String"));
			DataRow rowV = null;
			rowV = dt.NewRow();
			rowV["Syoken"] = "1";
			rowV["SyokenNm"] = "総合所見";
			dt.Rows.Add(rowV);
			rowV = dt.NewRow();
			rowV["Syoken"] = "2";
			rowV["SyokenNm"] = "活動のようす";
			dt.Rows.Add(rowV);
			rowV = dt.NewRow();
			rowV["Syoken"] = "3";
			rowV["SyokenNm"] = "学習所見";
			dt.Rows.Add(rowV);
			cmbObj.CreateList(dt);
			cmbObj.ValueMember = "Syoken";
			cmbObj.DisplayMember = "SyokenNm";
			cmbObj.SelectedIndex = 0;
		}
	}
}
