/*
 * Edits one pupil's comment text for Gaki slots 1, 2, 3 and 9 in one of two modes, where ExecMode
 * picks whether the JD_INFO field used is Syoken or DotokuSyoken. ProcSearch copies the stored
 * records for _JidoId into txtSyoken1/2/3/9. SetJD_INFO copies the boxes back into the same
 * records, and ProcExecute saves them in a database transaction. The paste buttons collect text
 * from other records, append it with PasteJidoInfo, store it through SetData and then reload the
 * boxes with ProcSearch. The form's state is the selected pupil (_JidoId), the last entered box
 * (_ActiveControl/_ActiveGaki) and _LoadFlag, which makes lstJido_SelectedIndexChanged and the
 * class-reload hooks return early while the form itself is changing the selection. The
 * sample-sentence, moral-record and note windows are wired through property setters that move
 * their event subscriptions whenever the field is replaced.
 */
using System;
using System.Collections.Generic;
using System.Drawing;
using System.Windows.Forms;
using Microsoft.VisualBasic;
using Microsoft.VisualBasic.CompilerServices;
using ComClass;
using ComControl;
using ComDialog;
using ComDB;
using ComSys;
using ComShare;
using ComShare.CS;
using ComShare.GL;

namespace PRJ_Sido
{
	public partial class F_Syoken
	{
		/// <summary>
		/// _MimamoriNote is created before InitializeComponent, and its setter attaches the
		/// PasteMimamoriNote handler to the new instance.
		/// </summary>
		public F_Syoken()
		{
            _MimamoriNote = new PRJ_MimamoriNote.F_Class();

            //この呼び出しはデザイナーで必要です。
            InitializeComponent();

		}

		// 編集画面を起動時の処理を決めるための列挙型
		public enum 起動モード : int
		{
			/// <summary>
			/// ExecMode selects which JD_INFO field the four boxes read and write: Syoken for 0 and
			/// DotokuSyoken for 1.
			/// </summary>
			総合所見 = 0,
			道徳 = 1
		}

		// 文例集
		private ComJidoBunrei __JidoBunrei = null;
		/// <summary>
		/// The setter detaches PasteBunreiText and FormClosed from the old window before attaching
		/// them to the new one, so assigning null leaves no handler behind.
		/// </summary>
		private ComJidoBunrei _JidoBunrei {
            get { return __JidoBunrei; }
            set {
                ComJidoBunrei.PasteBunreiTextEventHandler __JidoBunrei_PasteBunreiText = JidoBunrei_PasteBunreiText;
                FormClosedEventHandler __JidoBunrei_Closed = JidoBunrei_Closed;
                if (__JidoBunrei != null) {
                    __JidoBunrei.PasteBunreiText -= __JidoBunrei_PasteBunreiText;
                    __JidoBunrei.FormClosed -= __JidoBunrei_Closed;
                }

                __JidoBunrei = value;
                if (__JidoBunrei != null) {
                    __JidoBunrei.PasteBunreiText += __JidoBunrei_PasteBunreiText;
                    __JidoBunrei.FormClosed += __JidoBunrei_Closed;
                }
            }
        }

		// 道徳の成長の記録
		private PRJ_DotokuInput.F_DotokuAyumi __DotokuAyumi = null;
		/// <summary>
		/// The setter works the same way as _JidoBunrei's, routing SelectedChangedJido to the
		/// object-to-string adapter and FormClosed to DotokuAyumi_Closed.
		/// </summary>
		private PRJ_DotokuInput.F_DotokuAyumi _DotokuAyumi {
            get { return __DotokuAyumi; }
            set {
                PRJ_DotokuInput.F_DotokuAyumi.SelectedChangedJidoEventHandler __DotokuAyumi_SelectedChangedJido = DotokuAyumi_SelectedChangedJidoValue;
                FormClosedEventHandler __DotokuAyumi_Closed = DotokuAyumi_Closed;
                if (__DotokuAyumi != null) {
                    __DotokuAyumi.SelectedChangedJido -= __DotokuAyumi_SelectedChangedJido;
                    __DotokuAyumi.FormClosed -= __DotokuAyumi_Closed;
                }

                __DotokuAyumi = value;
                if (__DotokuAyumi != null) {
                    __DotokuAyumi.SelectedChangedJido += __DotokuAyumi_SelectedChangedJido;
                    __DotokuAyumi.FormClosed += __DotokuAyumi_Closed;
                }
            }
        }

		// 選択中児童ID
		public string JidoId {
			get { return _JidoId; }
			set { _JidoId = value; }
		}
		/// <summary>
		/// This id is the key for every FindData call on this form; it is empty until SetListJido
		/// or a list selection fills it.
		/// </summary>
		private string _JidoId = string.Empty;
		private 起動モード _ExecMode = 起動モード.総合所見;
		/// <summary>
		/// The property is write-only; ModuleInitialize, ProcSearch, SetJD_INFO and the button
		/// handlers all branch on the value stored here.
		/// </summary>
		public 起動モード ExecMode {
			set { _ExecMode = value; }
		}

		// 編集中のテキストボックスから選択状態を管理
		private Control _ActiveControl = null;
		/// <summary>
		/// txtSyoken_Enter sets this value to 1, 2, 3 or 9, and SetFocus uses it to put the cursor
		/// back in the same box after dialogs and reloads.
		/// </summary>
		private int _ActiveGaki = 1;

		// みまもりノート取り込み画面
		private PRJ_MimamoriNote.F_Class __MimamoriNote = null;
		/// <summary>
		/// Only PasteMimamoriNote is wired here; btnPasteNote_Click disposes the instance itself
		/// rather than reacting to a close event.
		/// </summary>
		private PRJ_MimamoriNote.F_Class _MimamoriNote {
            get { return __MimamoriNote; }
            set {
                PRJ_MimamoriNote.F_Class.PasteMimamoriNoteEventHandler __MimamoriNote_PasteMimamoriNote = MimamoriNote_PasteMimamoriNote;
                if (__MimamoriNote != null) {
                    __MimamoriNote.PasteMimamoriNote -= __MimamoriNote_PasteMimamoriNote;
                }

                __MimamoriNote = value;
                if (__MimamoriNote != null) {
                    __MimamoriNote.PasteMimamoriNote += __MimamoriNote_PasteMimamoriNote;
                }
            }
        }
		/// <summary>
		/// btnPasteNote_Click clears this flag before the note dialog opens, and the paste callback
		/// sets it; the boxes are reloaded only when it is true afterwards.
		/// </summary>
		private bool _MimamoriPasteFlg = false;

        /// <summary>
        /// フォームが閉じる時の処理
        /// </summary>
        /// <param name="e"></param>
        protected override void OnFormClosing(FormClosingEventArgs e)
        {
            // The modeless child windows are closed before the base closing logic runs; their
            // FormClosed handlers dispose them and null the fields.
            if (_JidoBunrei != null)
            {
                _JidoBunrei.Close();
            }

            if (_DotokuAyumi != null)
            {
                _DotokuAyumi.Close();
                _DotokuAyumi = null;
            }

            base.OnFormClosing(e);
        }

        /// <summary>
        /// みまもりノートから情報を受け取る
        /// </summary>
        /// <param name="Contents"></param>
		private void MimamoriNote_PasteMimamoriNote(ComClass.JD_MIMAMORI Contents)
		{
			// A null payload is ignored. Otherwise the slot number comes from the active box's
			// name, e.g. "txtSyoken9" with "txtSyoken" removed gives "9", which becomes 9.
			if ((Contents != null)) {
				// 入力した文字を評価に入れる
				int iGaki = Conversions.ToInteger(_ActiveControl.Name.Replace("txtSyoken", ""));
                JD_INFO objJdInfo = C_CL.L_JD_INFO.FindData(iGaki, Contents.JidoId);
				// The keys are set explicitly so that SetData receives a keyed record even when
				// FindData returned one with an empty JidoId.
				objJdInfo.JidoId = Contents.JidoId;
				objJdInfo.Gaki = iGaki;
				switch (_ExecMode) {
					case 起動モード.総合所見:
						objJdInfo.Syoken = PasteJidoInfo(
							objJdInfo.Syoken,
							Contents.Comment
						);
						break;
					case 起動モード.道徳:
						objJdInfo.DotokuSyoken = PasteJidoInfo(
							objJdInfo.DotokuSyoken,
							Contents.Comment
						);
						break;
				}
                // The record is stored for whichever pupil the note refers to; the visible box is
                // updated only when that pupil is the one currently shown.
                C_CL.L_JD_INFO.SetData(objJdInfo);

				// 選択中児童であれば画面の情報も設定する
				if (Operators.CompareString(_JidoId, Contents.JidoId, false) == 0) {
					ComEdit txtEdit = (ComEdit)_ActiveControl;
					switch (_ExecMode) {
						case 起動モード.総合所見:
							txtEdit.SetValue(objJdInfo.Syoken);
							break;
						case 起動モード.道徳:
							txtEdit.SetValue(objJdInfo.DotokuSyoken);
							break;
					}
				}

				// 貼り付けフラグを更新する
				_MimamoriPasteFlg = true;
			}
		}

		/// <summary>
		/// Any sender other than boxes 1 to 3 is treated as slot 9, which matches the four boxes
		/// wired to this handler in the designer.
		/// </summary>
		private void txtSyoken_Enter(object sender, System.EventArgs e)
		{
			_ActiveControl = (Control)sender;
			if ((sender == txtSyoken1)) {
				_ActiveGaki = 1;
			} else if ((sender == txtSyoken2)) {
				_ActiveGaki = 2;
            } else if ((sender == txtSyoken3)) {
                _ActiveGaki = 3;
            }
            else
            {
                _ActiveGaki = 9;
            }
            setMeyasu((ComEdit)sender);
		}

		private void txtSyoken_TextChanged(object sender, System.EventArgs e)
		{
            // The character counter is recomputed on every edit of any of the four boxes.
            setMeyasu((ComEdit)sender);
        }

		#region コントロールメソッド

		/// <summary>
		/// 教科クラスの変更前処理
		/// </summary>
		protected override bool OnPreClassDataReload()
		{
			// 更新中ならリターン
			if (_LoadFlag)
				return true;

			// 処理の終了
			return ProcExecute();
		}

		/// <summary>
		/// 教科クラスの変更後処理
		/// </summary>
		/// <remarks>教科クラスに変更が可能な場合のみ呼出されます</remarks>
		protected override void OnPostClassDataReload()
		{
			// 更新中ならリターン
			if (_LoadFlag)
				return;

			// The moral-record window is told about the class change before the pupil list is
			// rebuilt, so it can follow along.
			if ((_DotokuAyumi != null)) {
				// 選択中教科クラスを入力画面に通知
				_DotokuAyumi.ChangedClass();
			}

			// While this flag is set, lstJido_SelectedIndexChanged returns at once, so rebuilding
			// the list neither saves the boxes into a pupil record nor reloads them.
			_LoadFlag = true;

			// 児童リストの情報を更新
			SetListJido(false);

			// 選択中児童IDをセットする
			_JidoId = lstJido.SelectedValue;

			if ((_DotokuAyumi != null)) {
				// 選択中児童を入力画面に通知
				_DotokuAyumi.ChangedJido(_JidoId);
			}

			// The flag is cleared only after _JidoId and the moral-record window have both been
			// brought up to date.
			_LoadFlag = false;
		}

		/// <summary>
		/// 検索処理
		/// </summary>
		/// <remarks>個々で処理しない場合はOverrideしない</remarks>
		protected override void ProcSearch(ComControl.ComHimaFormB.画面表示理由 Reason, params object[] @params)
		{
			// The finally block clears _LoadFlag even when a lookup throws, so list-selection
			// handling does not stay disabled.
			try {
				_LoadFlag = true;

				// The loop runs 1 to 9, but the condition keeps only 1, 2, 3 and 9. For example,
				// Gyo=5 gives 4>5 false and 5>8 false, so slot 5 is skipped. The non-short-circuit
				// | on two bools gives the same result as ||.
				int Gyo;
				// 基本情報を取得する
                JD_BASE objJdBase = C_CL.L_JD_BASE.FindData(_JidoId);

				// 行を判定する
				for (Gyo = 1; Gyo <= 9; Gyo++) {
					// ４～８学期は使用しない
					if ((4 > Gyo | Gyo > 8)) {
						// 情報を取得する
                        JD_INFO objJdInfo = C_CL.L_JD_INFO.FindData(Gyo, _JidoId);

						// 画面に表示する
						switch (_ExecMode) {
							case 起動モード.総合所見:
								// Controls.Find searches nested children, so it reaches the boxes
								// inside pnlFill; [0] requires a box named "txtSyoken"+slot to
								// exist.
								this.Controls.Find("txtSyoken" + Gyo.ToString(), true)[0].Text = objJdInfo.Syoken;
								break;
							case 起動モード.道徳:
								this.Controls.Find("txtSyoken" + Gyo.ToString(), true)[0].Text = objJdInfo.DotokuSyoken;
								break;
						}
					}
				}

				// Focus goes back to the box that was last entered, not always to the first one.
				SetFocus();
			} finally {
				_LoadFlag = false;
			}
		}

		/// <summary>
		/// 実行処理
		/// </summary>
		/// <remarks>個々で処理しない場合はOverrideしない</remarks>
		private bool ProcExecute()
		{
			// The on-screen text is copied into the store before the database work, so the save
			// includes unsaved edits.
			SetJD_INFO();

			try {
                DBGlobal.G_DB.Connect();
                try {
                    // All JD_INFO changes are written in one transaction, so either every change
                    // reaches the database or none does.
                    DBGlobal.G_DB.BeginTransaction();
                    // 更新処理を行う
                    C_CL.L_JD_INFO.updateD_JIDO_INFO();

                    //処理の終了
                    DBGlobal.G_DB.Commit();

                    //処理成功
                    return true;
                } catch (Exception) {
                    // After a rollback the exception is rethrown, so callers never receive false;
                    // true means the commit succeeded.
                    DBGlobal.G_DB.RollBack();
                    throw;
                }
            } finally {
                // The disconnect runs on every path, including after a commit or a rethrown error.
                DBGlobal.G_DB.DisConnect(true);
            }
		}

		#endregion

        #region フォーム共通のメソッド

        /// <summary>
        /// 児童選択時の処理
        /// </summary>
        /// <param name="sender"></param>
        /// <param name="e"></param>
        private void lstJido_SelectedIndexChanged(object sender, EventArgs e)
        {
            //児童変更前に表示中の所見データを更新しておく
            if (_LoadFlag)
                return;

            //基本情報を更新
            SetJD_INFO();
            //'選択中児童IDをセットする
            _JidoId = lstJido.SelectedValue;
            // Order matters here. SetJD_INFO runs while _JidoId still holds the previous pupil, so
            // the boxes are saved to that pupil before the id changes and ProcSearch loads the new
            // one. Swapping these steps would copy the old text into the new pupil.
            ProcSearch(ComHimaFormB.画面表示理由.その他更新);

            if ((_DotokuAyumi != null))
            {
                _DotokuAyumi.ChangedJido(_JidoId);
            }
            // The counter is refreshed for the box the user was last in, now that ProcSearch has
            // replaced its text.
            if (_ActiveControl != null)
            {
                this.setMeyasu((ComEdit)_ActiveControl);
            }
        }

        /// <summary>
        /// 児童情報の貼り付けボタン押下時の処理
        /// </summary>
        /// <param name="sender"></param>
        /// <param name="e"></param>
        private void btnPasteJido_Click(object sender, EventArgs e)
        {
            //文例集を開いていれば入力を閉じる
            if (_JidoBunrei != null) _JidoBunrei.Close();

            // 情報を更新
            SetJD_INFO();

            // If the dialog is closed without OK, these defaults stand and nothing is pasted.
            DialogResult dlgRes = DialogResult.Cancel;

            List<Int32> PasteGaki = new List<Int32>();

            F_PasteOption.児童 PastJido = F_PasteOption.児童.選択中;
            // The Jido and Gaki choices are read inside the using block, before the dialog is
            // disposed.
            using (F_PasteOption frm = new F_PasteOption())
            {
                frm.ExecMode = F_PasteOption.起動モード.児童情報の貼り付け;
                dlgRes = frm.ShowDialog(this);
                PastJido = frm.Jido;
                PasteGaki = frm.Gaki;
            }

            // OKなら実行
            if ((dlgRes == DialogResult.OK))
            {
                // UndoRedoを初期化
                this.AllClearUndoRedo();

                // 児童情報を更新する
                foreach (JD_BASE objJdBase in C_CL.L_JD_BASE.FindList(clsGlobal.G_ClassId))
                {
                    // 選択中以外が選択されていたら処理しない
                    if ((PastJido != F_PasteOption.児童.全児童 && Operators.CompareString(objJdBase.JidoId, _JidoId, false) != 0))
                    {
                        // Unless every pupil was chosen, only the currently selected pupil is
                        // processed. The undo history is cleared above, before this bulk change of
                        // stored records.
                        continue;
                    }

                    // 学期分ループする
                    for (int iGaki = 1; iGaki <= 3; iGaki++)
                    {
                        // 選択された学期以外は処理しない
                        if (!(PasteGaki.Contains(iGaki)))
                            continue;
                        // 情報を取得する
                        JD_INFO objJdInfo = C_CL.L_JD_INFO.FindData(iGaki, objJdBase.JidoId);

                        // データがなければ取込不可
                        if (string.IsNullOrEmpty(objJdInfo.JidoId))
                            continue;

                        objJdInfo.JidoId = objJdBase.JidoId;
                        objJdInfo.Gaki = iGaki;
                        // Study and Life are appended to Syoken regardless of mode;
                        // ModuleInitialize hides this button in the 道徳 mode. The loop covers slots
                        // 1 to 3 only, so slot 9 is never filled by this button.
                        objJdInfo.Syoken = PasteJidoInfo(objJdInfo.Syoken, objJdInfo.Study, objJdInfo.Life);
                        C_CL.L_JD_INFO.SetData(objJdInfo);
                    }
                }

                // 検索処理
                ProcSearch(ComHimaFormB.画面表示理由.その他更新);
            }

            // Focus is restored whether the dialog was confirmed or cancelled.
            SetFocus();
        }

        /// <summary>
        /// 通知表評価の貼り付けボタン押下時の処理
        /// </summary>
        /// <param name="sender"></param>
        /// <param name="e"></param>
        private void btnPasteAyumi_Click(object sender, EventArgs e)
        {
            //文例集を開いていれば入力を閉じる
            if (_JidoBunrei != null) _JidoBunrei.Close();

            //情報を更新
            SetJD_INFO();

            DialogResult dlgRes = DialogResult.Cancel;

            List<Int32> PasteGaki = new List<Int32>();

            F_PasteOption.児童 PastJido = F_PasteOption.児童.選択中;
            F_PasteOption.所見 PasteSyoken = F_PasteOption.所見.総合所見;
            using (F_PasteOption frm = new F_PasteOption())
            {
                // The dialog is preset to the kind matching the current mode, but the choice it
                // returns in frm.Syoken is what drives the paste.
                frm.ExecMode = F_PasteOption.起動モード.通知表評価の貼り付け;
                // 総合所見なら総合所見、それ以外は道徳に固定
                switch (_ExecMode)
                {
                    case 起動モード.総合所見:
                        frm.Syoken = F_PasteOption.所見.総合所見;
                        break;
                    case 起動モード.道徳:
                        frm.Syoken = F_PasteOption.所見.道徳;
                        break;
                }
                dlgRes = frm.ShowDialog(this);
                PastJido = frm.Jido;
                PasteGaki = frm.Gaki;
                PasteSyoken = frm.Syoken;
            }

            // OKなら実行
            if ((dlgRes == DialogResult.OK))
            {
                // UndoRedoを初期化
                this.AllClearUndoRedo();

                // 児童情報を更新する
                foreach (JD_BASE objJdBase in C_CL.L_JD_BASE.FindList(clsGlobal.G_ClassId))
                {
                    // 選択中以外が選択されていたら処理しない
                    if ((PastJido != F_PasteOption.児童.全児童 && Operators.CompareString(objJdBase.JidoId, _JidoId, false) != 0))
                        continue;

                    // 学期分ループする
                    for (int iGaki = 1; iGaki <= 3; iGaki++)
                    {
                        // 選択された学期以外は処理しない
                        if (!(PasteGaki.Contains(iGaki)))
                            continue;
                        // 処理選択時
                        switch (PasteSyoken)
                        {
                            // The source is JD_AYUMI_JIDO.Syoken. The emptiness check is on that
                            // source record, and continue inside the switch moves on to the next
                            // slot of the for loop.
                            case F_PasteOption.所見.総合所見:
                                //総合所見情報を評価に入れる
                                JD_AYUMI_JIDO objJdAyumiJido1 = C_CL.L_JD_AYUMI_JIDO.FindData(objJdBase.JidoId, iGaki);
                                // データがなければ取込不可
                                if (string.IsNullOrEmpty(objJdAyumiJido1.JidoId))
                                    continue;

                                //情報を取得する
                                JD_INFO objJdInfo1 = C_CL.L_JD_INFO.FindData(iGaki, objJdBase.JidoId);
                                objJdInfo1.JidoId = objJdBase.JidoId;
                                objJdInfo1.Gaki = iGaki;
                                objJdInfo1.Syoken = PasteJidoInfo(objJdInfo1.Syoken, objJdAyumiJido1.Syoken);
                                C_CL.L_JD_INFO.SetData(objJdInfo1);
                                break;

                            // The source is TSyoken of the same JD_INFO record, so a single lookup
                            // serves as both source and target.
                            case F_PasteOption.所見.活動のようす:
                                //通知表評価の「活動のようす」を評価に入れる
                                JD_INFO objJdInfo2 = C_CL.L_JD_INFO.FindData(iGaki, objJdBase.JidoId);

                                // データがなければ取込不可
                                if (string.IsNullOrEmpty(objJdInfo2.JidoId))
                                    continue;

                                objJdInfo2.JidoId = objJdBase.JidoId;
                                objJdInfo2.Gaki = iGaki;
                                objJdInfo2.Syoken = PasteJidoInfo(objJdInfo2.Syoken, objJdInfo2.TSyoken);

                                C_CL.L_JD_INFO.SetData(objJdInfo2);
                                break;

                            // The source is GSyoken from JD_AYUMI_JIDO, appended into Syoken.
                            case F_PasteOption.所見.学習所見:
                                //通知表評価の「学習所見」を評価に入れる
                                JD_AYUMI_JIDO objJdAyumiJido2 = C_CL.L_JD_AYUMI_JIDO.FindData(objJdBase.JidoId, iGaki);
                                // データがなければ取込不可
                                if (string.IsNullOrEmpty(objJdAyumiJido2.JidoId))
                                    continue;

                                //情報を取得する
                                JD_INFO objJdInfo3 = C_CL.L_JD_INFO.FindData(iGaki, objJdBase.JidoId);
                                objJdInfo3.JidoId = objJdBase.JidoId;
                                objJdInfo3.Gaki = iGaki;
                                objJdInfo3.Syoken = PasteJidoInfo(objJdInfo3.Syoken, objJdAyumiJido2.GSyoken);
                                C_CL.L_JD_INFO.SetData(objJdInfo3);
                                break;

                            // This is the only case that writes DotokuSyoken, taken from the
                            // DotokuSyoken field of JD_AYUMI_JIDO.
                            case F_PasteOption.所見.道徳:
                                //通知表評価の「道徳」を評価に入れる
                                JD_AYUMI_JIDO objJdAyumiJido3 = C_CL.L_JD_AYUMI_JIDO.FindData(objJdBase.JidoId, iGaki);
                                // データがなければ取込不可
                                if (string.IsNullOrEmpty(objJdAyumiJido3.JidoId))
                                    continue;

                                //情報を取得する
                                JD_INFO objJdInfo4 = C_CL.L_JD_INFO.FindData(iGaki, objJdBase.JidoId);
                                objJdInfo4.JidoId = objJdBase.JidoId;
                                objJdInfo4.Gaki = iGaki;
                                objJdInfo4.DotokuSyoken = PasteJidoInfo(objJdInfo4.DotokuSyoken, objJdAyumiJido3.DotokuSyoken);
                                C_CL.L_JD_INFO.SetData(objJdInfo4);
                                break;
                        }
                    }

                    // 年間が選択されていれば各学期の評価をまとめて年間に入れる
                    if (PasteGaki.Contains(9))
                    {
                        // ３学期制なら３学期の評価も入れる
                        bool bSanGaki = DBGlobal.G_TC.D_TC_INFO.Gakisei == Conversions.ToDouble(InputCharTypeExtend.ToID(clsCst.学期制._３学期制));
                        // Slot 3 is read only when Gakisei equals the ID of 3-term mode
                        // (bSanGaki). Missing records leave empty strings, and PasteJidoInfo drops
                        // those. For example, existing "" with slots "A", "", "C" gives "A\r\nC".
                        string strValue1 = string.Empty;
                        string strValue2 = string.Empty;
                        string strValue3 = string.Empty;
                        JD_INFO objJdNenkan;

                        switch (PasteSyoken)
                        {
                            case F_PasteOption.所見.総合所見:
                                {
                                    JD_AYUMI_JIDO objJdAyumi = C_CL.L_JD_AYUMI_JIDO.FindData(objJdBase.JidoId, 1);
                                    if (!string.IsNullOrEmpty(objJdAyumi.JidoId))
                                        strValue1 = objJdAyumi.Syoken;
                                    objJdAyumi = C_CL.L_JD_AYUMI_JIDO.FindData(objJdBase.JidoId, 2);
                                    if (!string.IsNullOrEmpty(objJdAyumi.JidoId))
                                        strValue2 = objJdAyumi.Syoken;
                                    if (bSanGaki)
                                    {
                                        objJdAyumi = C_CL.L_JD_AYUMI_JIDO.FindData(objJdBase.JidoId, 3);
                                        if (!string.IsNullOrEmpty(objJdAyumi.JidoId))
                                            strValue3 = objJdAyumi.Syoken;
                                    }

                                    // The combined text is appended to the record for slot 9
                                    // rather than replacing it.
                                    objJdNenkan = C_CL.L_JD_INFO.FindData(9, objJdBase.JidoId);
                                    objJdNenkan.JidoId = objJdBase.JidoId;
                                    objJdNenkan.Gaki = 9;
                                    objJdNenkan.Syoken = PasteJidoInfo(objJdNenkan.Syoken, strValue1, strValue2, strValue3);
                                    C_CL.L_JD_INFO.SetData(objJdNenkan);
                                    break;
                                }

                            case F_PasteOption.所見.活動のようす:
                                {
                                    // In this case the per-slot values come from JD_INFO's TSyoken
                                    // instead of from JD_AYUMI_JIDO.
                                    JD_INFO objJdGaki = C_CL.L_JD_INFO.FindData(1, objJdBase.JidoId);
                                    if (!string.IsNullOrEmpty(objJdGaki.JidoId))
                                        strValue1 = objJdGaki.TSyoken;
                                    objJdGaki = C_CL.L_JD_INFO.FindData(2, objJdBase.JidoId);
                                    if (!string.IsNullOrEmpty(objJdGaki.JidoId))
                                        strValue2 = objJdGaki.TSyoken;
                                    if (bSanGaki)
                                    {
                                        objJdGaki = C_CL.L_JD_INFO.FindData(3, objJdBase.JidoId);
                                        if (!string.IsNullOrEmpty(objJdGaki.JidoId))
                                            strValue3 = objJdGaki.TSyoken;
                                    }

                                    objJdNenkan = C_CL.L_JD_INFO.FindData(9, objJdBase.JidoId);
                                    objJdNenkan.JidoId = objJdBase.JidoId;
                                    objJdNenkan.Gaki = 9;
                                    objJdNenkan.Syoken = PasteJidoInfo(objJdNenkan.Syoken, strValue1, strValue2, strValue3);
                                    C_CL.L_JD_INFO.SetData(objJdNenkan);
                                    break;
                                }

                            case F_PasteOption.所見.学習所見:
                                {
                                    // This case has the same three-slot collection, using GSyoken.
                                    JD_AYUMI_JIDO objJdAyumi = C_CL.L_JD_AYUMI_JIDO.FindData(objJdBase.JidoId, 1);
                                    if (!string.IsNullOrEmpty(objJdAyumi.JidoId))
                                        strValue1 = objJdAyumi.GSyoken;
                                    objJdAyumi = C_CL.L_JD_AYUMI_JIDO.FindData(objJdBase.JidoId, 2);
                                    if (!string.IsNullOrEmpty(objJdAyumi.JidoId))
                                        strValue2 = objJdAyumi.GSyoken;
                                    if (bSanGaki)
                                    {
                                        objJdAyumi = C_CL.L_JD_AYUMI_JIDO.FindData(objJdBase.JidoId, 3);
                                        if (!string.IsNullOrEmpty(objJdAyumi.JidoId))
                                            strValue3 = objJdAyumi.GSyoken;
                                    }

                                    objJdNenkan = C_CL.L_JD_INFO.FindData(9, objJdBase.JidoId);
                                    objJdNenkan.JidoId = objJdBase.JidoId;
                                    objJdNenkan.Gaki = 9;
                                    objJdNenkan.Syoken = PasteJidoInfo(objJdNenkan.Syoken, strValue1, strValue2, strValue3);
                                    C_CL.L_JD_INFO.SetData(objJdNenkan);
                                    break;
                                }

                            case F_PasteOption.所見.道徳:
                                {
                                    // This case collects DotokuSyoken and, unlike the other cases,
                                    // writes it into the slot 9 DotokuSyoken field.
                                    JD_AYUMI_JIDO objJdAyumi = C_CL.L_JD_AYUMI_JIDO.FindData(objJdBase.JidoId, 1);
                                    if (!string.IsNullOrEmpty(objJdAyumi.JidoId))
                                        strValue1 = objJdAyumi.DotokuSyoken;
                                    objJdAyumi = C_CL.L_JD_AYUMI_JIDO.FindData(objJdBase.JidoId, 2);
                                    if (!string.IsNullOrEmpty(objJdAyumi.JidoId))
                                        strValue2 = objJdAyumi.DotokuSyoken;
                                    if (bSanGaki)
                                    {
                                        objJdAyumi = C_CL.L_JD_AYUMI_JIDO.FindData(objJdBase.JidoId, 3);
                                        if (!string.IsNullOrEmpty(objJdAyumi.JidoId))
                                            strValue3 = objJdAyumi.DotokuSyoken;
                                    }

                                    objJdNenkan = C_CL.L_JD_INFO.FindData(9, objJdBase.JidoId);
                                    objJdNenkan.JidoId = objJdBase.JidoId;
                                    objJdNenkan.Gaki = 9;
                                    objJdNenkan.DotokuSyoken = PasteJidoInfo(objJdNenkan.DotokuSyoken, strValue1, strValue2, strValue3);
                                    C_CL.L_JD_INFO.SetData(objJdNenkan);
                                    break;
                                }
                        }
                    }
                }

                //検索処理
                ProcSearch(ComHimaFormB.画面表示理由.その他更新);
            }
            // Focus is restored whether or not anything was pasted.
            SetFocus();
        }

        /// <summary>
        /// みまもりノートの貼り付けボタン押下時の処理
        /// </summary>
        /// <param name="sender"></param>
        /// <param name="e"></param>
        private void btnPasteNote_Click(object sender, EventArgs e)
        {
            //入力中のｺﾝﾄﾛｰﾙが取得できない場合は処理しない
            if (_ActiveControl != null)
            {
                //所見の入力欄以外なら処理しない
                if (!(LikeOperator.LikeString(_ActiveControl.Name, "txtSyoken*", CompareMethod.Binary)))
                    return;

                //コントロールを変換する
                ComControl.ComEdit objTxtEdit = (ComControl.ComEdit)_ActiveControl;

                //文例集を開いていれば入力を閉じる
                if (_JidoBunrei != null)
                    _JidoBunrei.Close();

                //情報を更新
                SetJD_INFO();


                // The flag is reset before the modal dialog, during which
                // MimamoriNote_PasteMimamoriNote may run and write into the box held in
                // _ActiveControl.
                try
                {
                    //貼り付けデータ初期化
                    _MimamoriPasteFlg = false;

                    // A new instance is needed here because the finally block below disposes the
                    // window and nulls the field after each use.
                    if ((_MimamoriNote == null))
                    {
                        _MimamoriNote = new PRJ_MimamoriNote.F_Class();
                    }

                    //親画面のDB、担任クラス情報を直接、子画面へ授受する。
                    _MimamoriNote.P_DB = DBGlobal.G_DB;
                    // The child window gets the parent's database object and TC info directly
                    // instead of opening its own.
                    _MimamoriNote.P_TC_INFO = DBGlobal.G_TC.D_TC_INFO;

                    //総合所見登録を表示
                    _MimamoriNote.起動モード = PRJ_MimamoriNote.F_Class.起動モード種類.総合所見;

                    //選択中クラス情報を子画面へ授受する。
                    _MimamoriNote.P_ClassId = clsGlobal.G_ClassId;

                    //選択中児童IDを子画面へ授受する。
                    _MimamoriNote.P_JidoId = this._JidoId;

                    //総合所見登録を表示
                    _MimamoriNote.ShowDialog(this);
                }
                finally
                {
                    // Assigning null through the setter also detaches the PasteMimamoriNote
                    // handler from the disposed window.
                    if ((_MimamoriNote != null))
                    {
                        _MimamoriNote.Dispose();
                        _MimamoriNote = null;
                    }
                }

                //みまもりノートから貼り付けされていれば更新する
                if ((_MimamoriPasteFlg))
                {
                    // The reload pulls the pasted text, now stored in JD_INFO, back into all four
                    // boxes.
                    ProcSearch(ComHimaFormB.画面表示理由.その他更新);
                }

                //フォーカスを戻す
                objTxtEdit.Focus();
            }
        }

        /// <summary>
        /// 文例集へ登録ボタン押下時の処理
        /// </summary>
        /// <param name="sender"></param>
        /// <param name="e"></param>
        private void btnBunreiExec_Click(object sender, EventArgs e)
        {
            // Both sample-sentence registration buttons share this handler, and it does nothing
            // unless a comment box has been entered at least once.
            if (_ActiveControl != null)
            {
                //所見の入力欄以外なら処理しない
                if (!(LikeOperator.LikeString(_ActiveControl.Name, "txtSyoken*", CompareMethod.Binary)))
                    return;

                ComControl.ComEdit objTxtEdit = (ComControl.ComEdit)_ActiveControl;

                string strPasteText = string.Empty;
                // The button's Name selects the text: the whole box or only its current selection.
                switch (((Control)((ComHimaButton)sender)).Name)
                {
                    case "btnBunreiAll":
                        strPasteText = objTxtEdit.Text;
                        break;

                    case "btnBunreiSel":
                        strPasteText = objTxtEdit.SelectedText;
                        break;
                }

                // With nothing to register, the handler only restores focus and opens no dialog.
                if (string.IsNullOrEmpty(strPasteText))
                {
                    SetFocus();
                    return;
                }

                //文例集を開いていれば入力を閉じる
                if (_JidoBunrei != null)
                    _JidoBunrei.Close();

                // Both values stay -1 unless a mode matches. Otherwise the ID string of the 文例区分
                // constant is split, with its first two characters as the subject code and the
                // next two as the kind.
                int iSubjectCd = -1;
                int iBunreiKbn = -1;
                switch (_ExecMode)
                {
                    case 起動モード.総合所見:
                        iSubjectCd = Conversions.ToInteger(InputCharTypeExtend.ToID(clsCst.文例区分.空欄_全教科使用).Substring(0, 2));
                        iBunreiKbn = Conversions.ToInteger(InputCharTypeExtend.ToID(clsCst.文例区分.空欄_全教科使用).Substring(2, 2));
                        break;
                    case 起動モード.道徳:
                        iSubjectCd = Conversions.ToInteger(InputCharTypeExtend.ToID(clsCst.文例区分.道徳_全教科使用).Substring(0, 2));
                        iBunreiKbn = Conversions.ToInteger(InputCharTypeExtend.ToID(clsCst.文例区分.道徳_全教科使用).Substring(2, 2));
                        break;
                }

                //文例集追加画面の表示
                using (ComDialog.ComBunreiAdd objBunreiAdd = new ComDialog.ComBunreiAdd())
                {
                    // The registration dialog is modal and is disposed as soon as it returns.
                    objBunreiAdd.AddNewBunrei(this, iSubjectCd, iBunreiKbn, strPasteText);
                }

                //フォーカスを戻す
                objTxtEdit.Focus();
            }
        }

        /// <summary>
        /// 文例集を開くボタン押下時の処理
        /// </summary>
        /// <param name="sender"></param>
        /// <param name="e"></param>
        private void btnBunrei_Click(object sender, EventArgs e)
        {
            if (_ActiveControl != null)
            {
                //所見の入力欄以外なら処理しない
                if (!(LikeOperator.LikeString(_ActiveControl.Name, "txtSyoken*", CompareMethod.Binary)))
                    return;

                // The codes come from the same ID split used by btnBunreiExec_Click, with -1 left
                // when no mode matches.
                int iSubjectCd = -1;
                int iBunreiKbn = -1;
                switch (_ExecMode)
                {
                    case 起動モード.総合所見:
                        iSubjectCd = Conversions.ToInteger(InputCharTypeExtend.ToID(clsCst.文例区分.空欄_全教科使用).Substring(0, 2));
                        iBunreiKbn = Conversions.ToInteger(InputCharTypeExtend.ToID(clsCst.文例区分.空欄_全教科使用).Substring(2, 2));
                        break;
                    case 起動モード.道徳:
                        iSubjectCd = Conversions.ToInteger(InputCharTypeExtend.ToID(clsCst.文例区分.道徳_全教科使用).Substring(0, 2));
                        iBunreiKbn = Conversions.ToInteger(InputCharTypeExtend.ToID(clsCst.文例区分.道徳_全教科使用).Substring(2, 2));
                        break;
                }

                // 文例集が開いていない場合は開く
                if (_JidoBunrei == null)
                {
                    // Only one sample-sentence window exists at a time; if one is already open,
                    // this click only restores focus.
                    _JidoBunrei = new ComDialog.ComJidoBunrei();
                    // 閉じるボタンの位置をスクリーン座標に変換
                    Point PosFormClose = btnClose.PointToScreen(btnClose.Location);
                    _JidoBunrei.StartPosition = FormStartPosition.Manual;
                    _JidoBunrei.Left = Screen.PrimaryScreen.WorkingArea.Width - _JidoBunrei.Width;
                    _JidoBunrei.Top = PosFormClose.Y + btnClose.Height + 10;

                    // Text pasted from this window reaches JidoBunrei_PasteBunreiText, which
                    // appends it to the active box.
                    _JidoBunrei.PasteEvent = true;
                    _JidoBunrei.C_TCN = this.C_TCN;
                    _JidoBunrei.SubjectCd = iSubjectCd;
                    _JidoBunrei.BunreiKbn = iBunreiKbn;

                    // The window is modeless with this form as owner, so editing continues while
                    // it is open.
                    _JidoBunrei.Show(this);
                }

                SetFocus();
            }
        }

        /// <summary>
        /// 一覧表入力ボタン押下時の処理
        /// </summary>
        /// <param name="sender"></param>
        /// <param name="e"></param>
        private void btnAllInput_Click(object sender, EventArgs e)
        {
            //文例集を開いていれば入力を閉じる
            if (_JidoBunrei != null)
                _JidoBunrei.Close();

            // The moral-record window is closed and its field nulled before this form hides.
            if (_DotokuAyumi != null)
            {
                _DotokuAyumi.Close();
                _DotokuAyumi = null;
            }

            //処理の終了
            if (ProcExecute())
            {
                // This step is reached only after a successful save, because ProcExecute either
                // returns true or throws.
                this.Hide();
                using (PRJ_Ayumi.F_SyokenIchiran frm = new PRJ_Ayumi.F_SyokenIchiran())
                {
                    // 起動モードを変更
                    switch (_ExecMode)
                    {
                        case 起動モード.総合所見:
                            frm.ExecMode = PRJ_Ayumi.F_SyokenIchiran.起動モード.入力_総合評価;
                            break;
                        case 起動モード.道徳:
                            frm.ExecMode = PRJ_Ayumi.F_SyokenIchiran.起動モード.入力_道徳;
                            break;
                    }
                    // The list screen gets this form's C_TCN and C_CL, so edits made there are
                    // visible here afterwards.
                    frm.C_TCN = this.C_TCN;
                    frm.C_CL = this.C_CL;

                    frm.ShowDialog(this);
                }
                // UndoRedoを初期化
                this.AllClearUndoRedo();

                try
                {
                    // The flag stops the class combo reset and the list rebuild from triggering a
                    // save or reload through the list handler.
                    _LoadFlag = true;

                    string strClassId = cmbClass.SelectedValue;
                    // The combo is reset to the global class id, and the pupil list is rebuilt
                    // only if that changed the selected class.
                    cmbClass.SelectedValue = clsGlobal.G_ClassId;

                    // 選択教科クラスが変更されていたら児童リストを更新する
                    if (Operators.CompareString(cmbClass.SelectedValue, strClassId, false) != 0)
                    {
                        SetListJido(false);
                    }

                    // The boxes are reloaded because the list screen may have changed the stored
                    // text.
                    ProcSearch(ComHimaFormB.画面表示理由.その他更新);
                }
                finally
                {
                    _LoadFlag = false;
                }

                this.Show();
                SetFocus();
            }
        }

        /// <summary>
        /// 成長の記録【道徳】ボタン押下時の処理
        /// </summary>
        /// <param name="sender"></param>
        /// <param name="e"></param>
        private void btnDotokuAyumi_Click(object sender, EventArgs e)
        {
            //文例集を開いていれば入力を閉じる
            if (_JidoBunrei != null)
            {
                // The sample-sentence window is closed before the moral-record window is opened or
                // restored.
                _JidoBunrei.Close();
                _JidoBunrei = null;
            }

            // Only one moral-record window is kept; a second click restores it from minimised
            // instead of opening another.
            if (_DotokuAyumi != null)
            {
                // 最小化されていたら元に戻す
                if (_DotokuAyumi.WindowState == FormWindowState.Minimized)
                {
                    _DotokuAyumi.WindowState = FormWindowState.Normal;
                }
            }
            else
            {
                // 存在していなければ表示する
                _DotokuAyumi = new PRJ_DotokuInput.F_DotokuAyumi();

                // 選択された児童IDを設定
                _DotokuAyumi.P_JidoId = _JidoId;

                // The window opens for the currently selected pupil and stays modeless with this
                // form as owner.
                _DotokuAyumi.Show(this);
            }
        }

        /// <summary>
        /// 成長の記録【道徳】画面を閉じた時の処理
        /// </summary>
        /// <param name="sender"></param>
        /// <param name="e"></param>
        private void DotokuAyumi_Closed(object sender, System.EventArgs e)
        {
            // The window is disposed and then nulled through the setter, which also detaches both
            // of its handlers.
            this._DotokuAyumi.Dispose();
            _DotokuAyumi = null;
        }

        /// <summary>
        /// 成長の記録【道徳】で児童の変更を受け取る
        /// </summary>
        /// <param name="prmJidoId"></param>
        private void DotokuAyumi_SelectedChangedJido(string prmJidoId)
        {
            // The pupil list is moved to the pupil chosen in the moral-record window.
            lstJido.SelectedValue = prmJidoId;
        }

        /// <summary>
        /// This adapter converts the object-typed event argument to a string for the typed handler.
        /// </summary>
        private void DotokuAyumi_SelectedChangedJidoValue(object prmJidoId)
        {
            DotokuAyumi_SelectedChangedJido(Conversions.ToString(prmJidoId));
        }

        /// <summary>
        /// フォーム閉じる時処理
        /// </summary>
        /// <remarks></remarks>
        protected override bool OnCloseButton()
        {
            //基本の終了処理
            return ProcExecute();
        }

        /// <summary>
        /// フォーム始まる時処理
        /// </summary>
        /// <remarks></remarks>
        protected override void ModuleInitialize()
        {
            //児童リストの初期化
            this.SetListJido(true);

            //学期名を表示する
            foreach (SY_GAKI objGaki in DBGlobal.G_SY.L_SY_GAKI.FindList(DBGlobal.G_TC.D_TC_INFO.Gakisei))
            {
                // Each label is found as "lblGaki"+Gaki, so the Gaki values returned for this
                // Gakisei must match existing labels 1, 2, 3 or 9.
                this.Controls.Find("lblGaki" + Conversions.ToString(objGaki.Gaki), true)[0].Text = objGaki.NmGaki;
            }

            //３学期制の場合のみ３学期を入力可能にする
            int iGakisei = DBGlobal.G_TC.D_TC_INFO.Gakisei;
            // Box 3 is enabled for 3-term mode and disabled for the two 2-part modes; any other
            // Gakisei value leaves the designer setting unchanged.
            if (iGakisei == Conversions.ToInteger(InputCharTypeExtend.ToID(clsCst.学期制._３学期制)))
            {
                txtSyoken3.Enabled = true;
            }
            else if (iGakisei == Conversions.ToInteger(InputCharTypeExtend.ToID(clsCst.学期制.前後期制)) || iGakisei == Conversions.ToInteger(InputCharTypeExtend.ToID(clsCst.学期制._２学期制)))
            {
                txtSyoken3.Enabled = false;
            }

            // 起動モードによって表示・非表示を切り替える処理
            switch (_ExecMode)
            {
                // Each mode sets the title, the button tops and tab order, and the visibility of
                // the pupil-info and moral-record buttons.
                case 起動モード.総合所見:
                    this.Title = "総合所見の編集";
                    // The final placement is done by the ArrangeTopToBottom call below, which
                    // receives the buttons in a fixed order with a spacing of 10.
                    btnBunrei.Top = 86;
                    btnBunrei.TabIndex = 2;
                    btnPasteJido.Visible = true;
                    btnPasteAyumi.Top = 172;
                    btnPasteAyumi.TabIndex = 4;
                    btnPasteNote.Top = 215;
                    btnPasteNote.TabIndex = 5;
                    btnDotokuAyumi.Visible = false;
                    break;

                case 起動モード.道徳:
                    this.Title = "道徳の編集";
                    btnBunrei.Top = 215;
                    btnBunrei.TabIndex = 5;
                    btnPasteJido.Visible = false;
                    btnPasteAyumi.Top = 129;
                    btnPasteAyumi.TabIndex = 3;
                    btnPasteNote.Top = 172;
                    btnPasteNote.TabIndex = 4;
                    btnDotokuAyumi.Visible = true;
                    break;
            }

            //メニューボタンを配置
            pnlRight.ArrangeTopToBottom(10, new Control[] { btnBunreiAll, btnBunreiSel, pnlFontControlMeya, btnBunrei, btnDotokuAyumi, btnPasteJido, btnPasteAyumi, btnPasteNote });
        }

        #endregion
        #region フォーム固有のメソッド

        //フォーム固有処理
        private void setMeyasuClear()
        {
            // The counter text is reset to zero characters.
            lblMeyasu.Text = "0文字";
        }

        private void setMeyasu(ComEdit t)
        {
            // CRLF pairs are removed before counting, so "ab\r\ncd" shows "4文字"; a lone CR or LF
            // would still be counted.
            lblMeyasu.Text = (t.Text.Replace("\r\n", "").Length).ToString() + "文字";
        }

        /// <summary>
        /// 児童リストを作成する
        /// </summary>
        /// <param name="InitFlg">初期化処理ならTrue</param>
        /// <remarks></remarks>
        private void SetListJido(bool InitFlg)
        {
            //選択した児童リストを作成する
            lstJido.SetListJido(C_CL.L_JD_BASE);

            // 児童がいれば選択する
            if ((C_CL.L_JD_BASE.LIST.Count > 0))
            {
                // 初期化処理以外は先頭の児童を選択する
                if ((! InitFlg))
                {
                    // For a rebuild, the first pupil whose TenFlg is not 1 is selected; if every
                    // pupil has TenFlg 1, the selection is left unchanged.
                    foreach (JD_BASE objJd in C_CL.L_JD_BASE.LIST)
                    {
                        // TenFlgが1の児童はとばす
                        if ((objJd.TenFlg != 1))
                        {
                            lstJido.SelectedValue = objJd.JidoId;
                            break;
                        }
                    }
                }
                else
                {
                    // At start-up, the id assigned through JidoId before the form opened is
                    // selected, and _JidoId is then read back from the list.
                    lstJido.SelectedValue = _JidoId;
                }
                //選択中児童IDをセットする
                _JidoId = lstJido.SelectedValue;
            }
        }

        /// <summary>
        /// 児童所見のデータを所見クラスへ反映させる
        /// </summary>
        /// <remarks></remarks>
        private string PasteJidoInfo(string AyumiValue, string JidoValue1, string JidoValue2 = "", string JidoValue3 = "")
        {
            // Each non-empty piece is appended, with CRLF only when something is already there.
            // For example, ("X","A") gives "X\r\nA" and ("","A","","C") gives "A\r\nC".
            string work = AyumiValue;

            // 所見情報に追記する
            if ((!string.IsNullOrEmpty(JidoValue1)))
            {
                if ((!string.IsNullOrEmpty(work)))
                {
                    work += "\r\n";
                }
                work += JidoValue1;
            }

            if ((!string.IsNullOrEmpty(JidoValue2)))
            {
                if ((!string.IsNullOrEmpty(work)))
                {
                    work += "\r\n";
                }
                work += JidoValue2;
            }

            if ((!string.IsNullOrEmpty(JidoValue3)))
            {
                if ((!string.IsNullOrEmpty(work)))
                {
                    work += "\r\n";
                }
                work += JidoValue3;
            }

            return work;
        }

        private void SetFocus()
        {
            // Slot values other than 1, 2, 3 or 9 fall back to the first box.
            switch (_ActiveGaki)
            {
                case 1:
                    txtSyoken1.Focus();
                    break;
                case 2:
                    txtSyoken2.Focus();
                    break;
                case 3:
                    txtSyoken3.Focus();
                    break;
                case 9:
                    txtSyoken9.Focus();
                    break;
                default:
                    txtSyoken1.Focus();
                    break;
            }
        }

        private void SetJD_INFO()
        {
            // The slots used are 1, 2, 3 and 9, filtered the same way as in ProcSearch.
            int iGaki = 1;
            for (iGaki = 1; iGaki <= 9; iGaki++)
            {
                // ４～８学期は使用しないので飛ばす
                if ((4 > iGaki | iGaki > 8))
                {
                    // 情報を取得する
                    JD_INFO objJdInfo = C_CL.L_JD_INFO.FindData(iGaki, _JidoId);
                    // The keys are set for every slot, so a record that FindData returned empty
                    // still becomes a keyed record for _JidoId.
                    objJdInfo.JidoId = _JidoId;
                    objJdInfo.Gaki = iGaki;

                    // 画面の内容を取得する
                    switch (_ExecMode)
                    {
                        case 起動モード.総合所見:
                            // Only the current mode's field is overwritten; the other field keeps
                            // the value loaded from the store.
                            objJdInfo.Syoken = this.Controls.Find("txtSyoken" + iGaki.ToString(), true)[0].Text;
                            break;
                        case 起動モード.道徳:
                            objJdInfo.DotokuSyoken = this.Controls.Find("txtSyoken" + iGaki.ToString(), true)[0].Text;
                            break;
                    }
                    // Only the store is updated here; ProcExecute is what writes it to the
                    // database.
                    C_CL.L_JD_INFO.SetData(objJdInfo);
                }
            }
        }

        private void JidoBunrei_PasteBunreiText(string strPasteText)
        {
            // The pasted text is always appended to the end of the last entered box, not inserted
            // at the caret.
            ComControl.ComEdit objTxtEdit = (ComControl.ComEdit)_ActiveControl;
            objTxtEdit.SetValue(objTxtEdit.Text + strPasteText);
        }

        private void JidoBunrei_Closed(object sender, System.EventArgs e)
        {
            // The window is disposed and then nulled through the setter, so its PasteBunreiText
            // and FormClosed handlers are detached.
            this._JidoBunrei.Dispose();
            _JidoBunrei = null;
        }

        #endregion
    }
}
