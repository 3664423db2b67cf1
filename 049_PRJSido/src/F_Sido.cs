/*
 * Holds one part of a form class: control properties whose setters keep event handlers attached to
 * whichever control is currently assigned, plus the handlers those setters wire up. The
 * radio-button and list handlers return early while _LoadFlag is set, so assignments and checks
 * made during initialization do not trigger refreshes. A style choice stores the checked button in
 * _ActiveYousiki, then calls ControlYousiki and then ProcSearch. A page choice calls only
 * ControlPage, and a list choice stores its value in _JidoId before calling ProcSearch. The CSV
 * button opens a modal export dialog that receives C_TCN and C_CL.
 */
using System;
using System.Diagnostics;
using System.Windows.Forms;
using FarPoint.Win.Spread;
using System.Data.OleDb;
using FarPoint.Win.Spread.CellType;

namespace PRJ_Sido
{
    public partial class F_Sido : ComControl.ComHimaFormC
    {

		/// <summary>
		/// Plain properties like this one only store and return the backing field.
		/// DebuggerNonUserCode makes the debugger step over the accessors, and
		/// MethodImplOptions.Synchronized makes each setter call hold a lock on the form instance
		/// while it runs.
		/// </summary>
		internal virtual System.Windows.Forms.Label Label8 {
			[System.Diagnostics.DebuggerNonUserCode()]
			get { return this._Label8; }
			[System.Diagnostics.DebuggerNonUserCode()]
			[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
			set { this._Label8 = value; }
		}

		internal virtual System.Windows.Forms.Label Label9 {
			[System.Diagnostics.DebuggerNonUserCode()]
			get { return this._Label9; }
			[System.Diagnostics.DebuggerNonUserCode()]
			[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
			set { this._Label9 = value; }
		}

		internal virtual System.Windows.Forms.Label Label10 {
			[System.Diagnostics.DebuggerNonUserCode()]
			get { return this._Label10; }
			[System.Diagnostics.DebuggerNonUserCode()]
			[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
			set { this._Label10 = value; }
		}

		internal virtual System.Windows.Forms.Label Label14 {
			[System.Diagnostics.DebuggerNonUserCode()]
			get { return this._Label14; }
			[System.Diagnostics.DebuggerNonUserCode()]
			[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
			set { this._Label14 = value; }
		}

		internal virtual System.Windows.Forms.Label Label15 {
			[System.Diagnostics.DebuggerNonUserCode()]
			get { return this._Label15; }
			[System.Diagnostics.DebuggerNonUserCode()]
			[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
			set { this._Label15 = value; }
		}

		internal virtual System.Windows.Forms.Label Label7 {
			[System.Diagnostics.DebuggerNonUserCode()]
			get { return this._Label7; }
			[System.Diagnostics.DebuggerNonUserCode()]
			[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
			set { this._Label7 = value; }
		}

		/// <summary>
		/// The setter moves the SelectedIndexChanged subscription from the old list to the new one,
		/// so only the list currently assigned calls lstJido_SelectedIndexChanged on this form.
		/// </summary>
		internal virtual ComControl.ComListJido lstJido {
			[System.Diagnostics.DebuggerNonUserCode()]
			get { return this._lstJido; }
			[System.Diagnostics.DebuggerNonUserCode()]
			[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
			set {
				// The delegate is built before the field changes so the same method can be removed
				// from the old instance and added to the new one. Delegates for the same method
				// and target compare equal, which lets -= find the earlier subscription.
				ComControl.ComListJido.SelectedIndexChangedEventHandler value_SelectedIndexChanged = this.lstJido_SelectedIndexChanged;
				// This check covers the first assignment, when there is no old list to detach
				// from.
				if (this._lstJido != null) {
					this._lstJido.SelectedIndexChanged -= value_SelectedIndexChanged;
				}
				// The field is replaced between the detach and the attach, so a swapped-out list
				// stops calling into this form.
				this._lstJido = value;
				// When null is assigned, this check skips the attach, leaving the form with no
				// list wired and no handler attached anywhere.
				if (this._lstJido != null) {
					this._lstJido.SelectedIndexChanged += value_SelectedIndexChanged;
				}
			}
		}

		internal virtual ComControl.ComHimaSubPanel pnlPage {
			[System.Diagnostics.DebuggerNonUserCode()]
			get { return this._pnlPage; }
			[System.Diagnostics.DebuggerNonUserCode()]
			[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
			set { this._pnlPage = value; }
		}

		/// <summary>
		/// rdbPage1 and rdbPage2 share rdbPage_CheckedChanged. Its Checked guard makes the pair
		/// produce one ControlPage call per switch.
		/// </summary>
		internal virtual ComControl.ComRadioButton rdbPage2 {
			[System.Diagnostics.DebuggerNonUserCode()]
			get { return this._rdbPage2; }
			[System.Diagnostics.DebuggerNonUserCode()]
			[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
			set {
				EventHandler value_CheckedChanged = this.rdbPage_CheckedChanged;
				if (this._rdbPage2 != null) {
					this._rdbPage2.CheckedChanged -= value_CheckedChanged;
				}
				this._rdbPage2 = value;
				if (this._rdbPage2 != null) {
					this._rdbPage2.CheckedChanged += value_CheckedChanged;
				}
			}
		}

		internal virtual ComControl.ComRadioButton rdbPage1 {
			[System.Diagnostics.DebuggerNonUserCode()]
			get { return this._rdbPage1; }
			[System.Diagnostics.DebuggerNonUserCode()]
			[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
			set {
				EventHandler value_CheckedChanged = this.rdbPage_CheckedChanged;
				if (this._rdbPage1 != null) {
					this._rdbPage1.CheckedChanged -= value_CheckedChanged;
				}
				this._rdbPage1 = value;
				if (this._rdbPage1 != null) {
					this._rdbPage1.CheckedChanged += value_CheckedChanged;
				}
			}
		}

		internal virtual ComControl.ComHimaSubPanel pnlYousiki {
			[System.Diagnostics.DebuggerNonUserCode()]
			get { return this._pnlYousiki; }
			[System.Diagnostics.DebuggerNonUserCode()]
			[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
			set { this._pnlYousiki = value; }
		}

		/// <summary>
		/// All four style radio buttons, rdbYousiki1 to rdbYousiki4, feed the same handler through
		/// the same detach-then-attach pattern used for lstJido.
		/// </summary>
		internal virtual ComControl.ComRadioButton rdbYousiki3 {
			[System.Diagnostics.DebuggerNonUserCode()]
			get { return this._rdbYousiki3; }
			[System.Diagnostics.DebuggerNonUserCode()]
			[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
			set {
				EventHandler value_CheckedChanged = this.rdbYousiki_CheckedChanged;
				if (this._rdbYousiki3 != null) {
					this._rdbYousiki3.CheckedChanged -= value_CheckedChanged;
				}
				this._rdbYousiki3 = value;
				if (this._rdbYousiki3 != null) {
					this._rdbYousiki3.CheckedChanged += value_CheckedChanged;
				}
			}
		}

		internal virtual ComControl.ComRadioButton rdbYousiki2 {
			[System.Diagnostics.DebuggerNonUserCode()]
			get { return this._rdbYousiki2; }
			[System.Diagnostics.DebuggerNonUserCode()]
			[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
			set {
				EventHandler value_CheckedChanged = this.rdbYousiki_CheckedChanged;
				if (this._rdbYousiki2 != null) {
					this._rdbYousiki2.CheckedChanged -= value_CheckedChanged;
				}
				this._rdbYousiki2 = value;
				if (this._rdbYousiki2 != null) {
					this._rdbYousiki2.CheckedChanged += value_CheckedChanged;
				}
			}
		}

		internal virtual ComControl.ComRadioButton rdbYousiki1 {
			[System.Diagnostics.DebuggerNonUserCode()]
			get { return this._rdbYousiki1; }
			[System.Diagnostics.DebuggerNonUserCode()]
			[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
			set {
				EventHandler value_CheckedChanged = this.rdbYousiki_CheckedChanged;
				if (this._rdbYousiki1 != null) {
					this._rdbYousiki1.CheckedChanged -= value_CheckedChanged;
				}
				this._rdbYousiki1 = value;
				if (this._rdbYousiki1 != null) {
					this._rdbYousiki1.CheckedChanged += value_CheckedChanged;
				}
			}
		}

		internal virtual System.Windows.Forms.Panel Panel1 {
			[System.Diagnostics.DebuggerNonUserCode()]
			get { return this._Panel1; }
			[System.Diagnostics.DebuggerNonUserCode()]
			[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
			set { this._Panel1 = value; }
		}

		/// <summary>
		/// Unlike most of the other controls here, the viewer's setter wires no events and only
		/// replaces the field.
		/// </summary>
		internal virtual GrapeCity.ActiveReports.Viewer.Win.Viewer  rvwSido {
			[System.Diagnostics.DebuggerNonUserCode()]
			get { return this._rvwSido; }
			[System.Diagnostics.DebuggerNonUserCode()]
			[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
			set
			{
				this._rvwSido = value;
			}
		}

		/// <summary>
		/// btnEditSkn, btnEditTok, btnEditGai, btnEditSou, btnEditGak, btnKyoka and btnEditDtk all
		/// attach btnEdit_Click. That one method receives clicks from seven buttons and can tell
		/// them apart through its sender argument.
		/// </summary>
		internal virtual ComControl.ComHimaButton btnEditSkn {
			[System.Diagnostics.DebuggerNonUserCode()]
			get { return this._btnEditSkn; }
			[System.Diagnostics.DebuggerNonUserCode()]
			[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
			set {
				EventHandler value_Click = this.btnEdit_Click;
				if (this._btnEditSkn != null) {
					this._btnEditSkn.Click -= value_Click;
				}
				this._btnEditSkn = value;
				if (this._btnEditSkn != null) {
					this._btnEditSkn.Click += value_Click;
				}
			}
		}

		internal virtual ComControl.ComHimaButton btnEditTok {
			[System.Diagnostics.DebuggerNonUserCode()]
			get { return this._btnEditTok; }
			[System.Diagnostics.DebuggerNonUserCode()]
			[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
			set {
				EventHandler value_Click = this.btnEdit_Click;
				if (this._btnEditTok != null) {
					this._btnEditTok.Click -= value_Click;
				}
				this._btnEditTok = value;
				if (this._btnEditTok != null) {
					this._btnEditTok.Click += value_Click;
				}
			}
		}

		internal virtual ComControl.ComHimaButton btnEditGai {
			[System.Diagnostics.DebuggerNonUserCode()]
			get { return this._btnEditGai; }
			[System.Diagnostics.DebuggerNonUserCode()]
			[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
			set {
				EventHandler value_Click = this.btnEdit_Click;
				if (this._btnEditGai != null) {
					this._btnEditGai.Click -= value_Click;
				}
				this._btnEditGai = value;
				if (this._btnEditGai != null) {
					this._btnEditGai.Click += value_Click;
				}
			}
		}

		internal virtual ComControl.ComHimaButton btnEditSou {
			[System.Diagnostics.DebuggerNonUserCode()]
			get { return this._btnEditSou; }
			[System.Diagnostics.DebuggerNonUserCode()]
			[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
			set {
				EventHandler value_Click = this.btnEdit_Click;
				if (this._btnEditSou != null) {
					this._btnEditSou.Click -= value_Click;
				}
				this._btnEditSou = value;
				if (this._btnEditSou != null) {
					this._btnEditSou.Click += value_Click;
				}
			}
		}

		internal virtual ComControl.ComHimaButton btnEditGak {
			[System.Diagnostics.DebuggerNonUserCode()]
			get { return this._btnEditGak; }
			[System.Diagnostics.DebuggerNonUserCode()]
			[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
			set {
				EventHandler value_Click = this.btnEdit_Click;
				if (this._btnEditGak != null) {
					this._btnEditGak.Click -= value_Click;
				}
				this._btnEditGak = value;
				if (this._btnEditGak != null) {
					this._btnEditGak.Click += value_Click;
				}
			}
		}

		/// <summary>
		/// btnDataCreate and btnCsvExp each attach a handler of their own instead of the shared
		/// edit handler.
		/// </summary>
		internal virtual ComControl.ComHimaButton btnDataCreate {
			[System.Diagnostics.DebuggerNonUserCode()]
			get { return this._btnDataCreate; }
			[System.Diagnostics.DebuggerNonUserCode()]
			[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
			set {
				EventHandler value_Click = this.btnDataCreate_Click;
				if (this._btnDataCreate != null) {
					this._btnDataCreate.Click -= value_Click;
				}
				this._btnDataCreate = value;
				if (this._btnDataCreate != null) {
					this._btnDataCreate.Click += value_Click;
				}
			}
		}

		internal virtual ComControl.ComHimaButton btnCsvExp {
			[System.Diagnostics.DebuggerNonUserCode()]
			get { return this._btnCsvExp; }
			[System.Diagnostics.DebuggerNonUserCode()]
			[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
			set {
				EventHandler value_Click = this.btnCsvExp_Click;
				if (this._btnCsvExp != null) {
					this._btnCsvExp.Click -= value_Click;
				}
				this._btnCsvExp = value;
				if (this._btnCsvExp != null) {
					this._btnCsvExp.Click += value_Click;
				}
			}
		}

		internal virtual ComControl.ComRadioButton rdbYousiki4 {
			[System.Diagnostics.DebuggerNonUserCode()]
			get { return this._rdbYousiki4; }
			[System.Diagnostics.DebuggerNonUserCode()]
			[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
			set {
				EventHandler value_CheckedChanged = this.rdbYousiki_CheckedChanged;
				if (this._rdbYousiki4 != null) {
					this._rdbYousiki4.CheckedChanged -= value_CheckedChanged;
				}
				this._rdbYousiki4 = value;
				if (this._rdbYousiki4 != null) {
					this._rdbYousiki4.CheckedChanged += value_CheckedChanged;
				}
			}
		}

		internal virtual ComControl.ComHimaButton btnKyoka {
			[System.Diagnostics.DebuggerNonUserCode()]
			get { return this._btnKyoka; }
			[System.Diagnostics.DebuggerNonUserCode()]
			[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
			set {
				EventHandler value_Click = this.btnEdit_Click;
				if (this._btnKyoka != null) {
					this._btnKyoka.Click -= value_Click;
				}
				this._btnKyoka = value;
				if (this._btnKyoka != null) {
					this._btnKyoka.Click += value_Click;
				}
			}
		}

		internal virtual ComControl.ComHimaButton btnEditDtk {
			[System.Diagnostics.DebuggerNonUserCode()]
			get { return this._btnEditDtk; }
			[System.Diagnostics.DebuggerNonUserCode()]
			[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
			set {
				EventHandler value_Click = this.btnEdit_Click;
				if (this._btnEditDtk != null) {
					this._btnEditDtk.Click -= value_Click;
				}
				this._btnEditDtk = value;
				if (this._btnEditDtk != null) {
					this._btnEditDtk.Click += value_Click;
				}
			}
		}

		internal virtual ComControl.ComHimaButton btnExcelRWGai {
			[System.Diagnostics.DebuggerNonUserCode()]
			get { return this._btnExcelRWGai; }
			[System.Diagnostics.DebuggerNonUserCode()]
			[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
			set {
				// The lambda adapts Click's (sender, e) signature to btnExcelRW_Click, which takes
				// no arguments. The target method therefore cannot see which button or event
				// raised it.
				EventHandler value_Click = (s, e) => this.btnExcelRW_Click();
				if (this._btnExcelRWGai != null) {
					this._btnExcelRWGai.Click -= value_Click;
				}
				this._btnExcelRWGai = value;
				if (this._btnExcelRWGai != null) {
					this._btnExcelRWGai.Click += value_Click;
				}
			}
		}

        /// <summary>
        /// コンストラクタ
        /// </summary>
        public F_Sido()
        {
            // Each control assigned through the properties above gets its handlers at the moment
            // of assignment. Event wiring therefore depends on assignments going through the
            // properties rather than straight to the backing fields.
            InitializeComponent();
        }

        /// <summary>
        /// 画面ロード後再オーバーライド
        /// </summary>
        protected override void OnPostClassDataReload()
        {
            //初期化時のクラスコード変更は無視する
            if (_LoadFlag) return;

            //児童リストを再設定する
            SetListJido();
        }

        #region コントロールの制御処理

        //「様式」ラジオボタンの変更時処理
        private void rdbYousiki_CheckedChanged(object sender, System.EventArgs e)
        {

            // Switching radio buttons raises CheckedChanged on both the button losing the check
            // and the one gaining it. Returning for the unchecked sender makes the rest run once
            // per switch; for example, moving from button 1 to button 3 calls ProcSearch once, not
            // twice.
            if (!((ComControl.ComRadioButton)sender).Checked) return;

            //初期化時のクラスコード変更は無視する
            if (_LoadFlag) return;

            // blChk is always true, so each comparison below only asks whether that button is
            // checked.
            bool blChk = true;

            // The buttons are tested in order from 1 to 4, and the first checked one wins. If none
            // is checked, no branch runs and _ActiveYousiki keeps its earlier value.
            if (blChk == rdbYousiki1.Checked)
            {
                _ActiveYousiki = rdbYousiki1;
            }
            else if (blChk == rdbYousiki2.Checked)
            {
                _ActiveYousiki = rdbYousiki2;
            }
            else if (blChk == rdbYousiki3.Checked)
            {
                _ActiveYousiki = rdbYousiki3;
            }
            else if (blChk == rdbYousiki4.Checked)
            {
                _ActiveYousiki = rdbYousiki4;
            }

            //
            //様式状態を設定する
            //
            ControlYousiki();

            // The search runs only after _ActiveYousiki is updated and ControlYousiki has run, so
            // anything it reads from them reflects the new style. Here the second argument is
            // null, whereas the list handler passes an array of two empty strings.
            ProcSearch(画面表示理由.クラス選択, null);
        }

        //「ページ」ラジオボタンの変更時処理
        private void rdbPage_CheckedChanged(object sender, System.EventArgs e)
        {

            // This is the same guard as in the style handler: only the newly checked page button
            // goes on.
            if (!((ComControl.ComRadioButton)sender).Checked) return;

            //初期化時のクラスコード変更は無視する
            if (_LoadFlag) return;

            // A page change calls only ControlPage and starts no new ProcSearch, unlike a style or
            // list change.
            ControlPage();

        }

        //リストボックス変更時処理
        private void lstJido_SelectedIndexChanged(object sender, System.EventArgs e)
        {
            //初期化時のクラスコード変更は無視する
            if (_LoadFlag) return;



            //児童ID取得
            _JidoId = lstJido.SelectedValue;

            // _JidoId is assigned from the list just before this call, so the search uses the
            // newly selected value. Every index change outside loading leads to exactly one
            // ProcSearch from this handler.
            ProcSearch(画面表示理由.クラス選択, new object[]{
				"",
				""
			});

        }

        #endregion

        #region CSV出力機能

        // CSV出力
        private void btnCsvExp_Click(System.Object sender, System.EventArgs e)
        {

            // The using block disposes the dialog once ShowDialog returns, however the user closes
            // it.
            using (var frm = new F_CsvEdit_Exp())
            {
                // Both values must be set before ShowDialog, because that call blocks until the
                // dialog closes and nothing more is passed to it afterwards.
                frm.C_TCN = C_TCN;
                frm.C_CL = C_CL;
                // Passing this makes the form the dialog's owner, which keeps the dialog above the
                // form and blocks input to the form until the dialog closes.
                frm.ShowDialog(this);
            }
        }

        #endregion
    }
}
