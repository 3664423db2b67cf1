/*
 * Shows a dialog that picks which pupils and pages to print or export, restores the choices saved
 * last time, checks them on OK and saves them back. The caller sets PrintMode, ExecMode, JidoId,
 * C_CL and TC_PRINT_DEFAULT before the form loads. Form_Load runs ProcInit, which hides and
 * shrinks panels by mode, narrows the attendance-number bounds to pupils of the current class
 * whose TenFlg is not 1, and restores earlier values. OnOkButton runs ProcExecute, which validates
 * through checkInputExecute, writes the choices back through SetTC_PRINT_DEFAULT and, in 抄本 mode,
 * stores the school fields and updates them in the database inside a transaction.
 */
using System;
using System.Windows.Forms;
using Microsoft.VisualBasic;
using Microsoft.VisualBasic.CompilerServices;

namespace PRJ_Sido
{
    public partial class F_Where
    {

        // 印刷モード
        public enum 印刷モード
        {
            /// <summary>
            /// Among these values, the code here compares _PrintMode only against 抄本. That mode
            /// keeps pnlFnc3 with the school fields and hides the page panel; every other value
            /// hides pnlFnc3 instead.
            /// </summary>
            様式１,
            様式２,
            抄本,
            様式４,
        }

        // 起動モード
        public enum 起動モード
        {
            /// <summary>
            /// The mode picks the icon and titles, and Excel also hides the page panel.
            /// </summary>
            印刷,
            Excel
        }


        #region メンバー
        // 起動モード
        private 起動モード _ExecMode;

        // 印刷モード
        private 印刷モード _PrintMode;

        // 児童ID
        private string _JidoId;

        // Form_Loadフラグ
        private bool _LoadFlg;
        #endregion

        public F_Where() : base()
        {
            Load += Form_Load;

            // C_CL and TC_PRINT_DEFAULT start empty here and must be assigned by the caller before
            // Load, because ProcInit reads both without a null check.
            C_CL = default;
            TC_PRINT_DEFAULT = default;
            TC_PRINT_DEFAULT_NAME = string.Empty;

            _ExecMode = 起動モード.印刷;
            _PrintMode = 印刷モード.様式１;
            _JidoId = string.Empty;
            _LoadFlg = false;


            //この呼び出しはデザイナーで必要です。
            InitializeComponent();

        }

        #region イベント
        /// <summary>
        /// Form_Load時
        /// </summary>
        private void Form_Load(object sender, EventArgs e)
        {
            try
            {
                // The finally block resets the flag even when ProcInit throws.
                _LoadFlg = true;

                ProcInit();
            }
            finally
            {
                _LoadFlg = false;
            }
        }

        /// <summary>
        /// Validating時
        /// </summary>
        private void ComNumber_Validating(object sender, System.ComponentModel.CancelEventArgs e)
        {
            // One handler serves both number boxes by matching the sender's Name; a sender
            // matching neither leaves e.Cancel false. Setting e.Cancel keeps focus in the box
            // until a valid number is entered.
            ComControl.ComNumber txtObj = (ComControl.ComNumber)sender;

            switch (txtObj.Name ?? "")
            {
                case var @case when @case == txtMeiboNo1.Name:
                    {
                        // 出席番号
                        if (!checkMeiboNo(txtMeiboNo1))
                        {
                            e.Cancel = true;
                            return;
                        }

                        break;
                    }

                case var case1 when case1 == txtMeiboNo2.Name:
                    {
                        // 出席番号
                        if (!checkMeiboNo(txtMeiboNo2))
                        {
                            e.Cancel = true;
                            return;
                        }

                        break;
                    }
            }
        }

        /// <summary>
        /// Both radio buttons share this handler, so it also runs for the button being unchecked;
        /// ControlUse only copies rdbJido2.Checked, so repeated calls give the same result.
        /// </summary>
        private void rdbJido_CheckedChanged(object sender, System.EventArgs e)
        {
            // 使用可能か判定
            ControlUse();
        }
        #endregion

        /// <summary>
        /// [OK]ボタンクリック時の処理
        /// </summary>
        /// <returns></returns>
        /// <remarks></remarks>
        protected override bool OnOkButton()
        {
            // Returns false when any input check fails; in 抄本 mode a database failure escapes as
            // an exception rather than as false.
            return ProcExecute();
        }

        /// <summary>
        /// 出席番号チェック
        /// </summary>
        private bool checkMeiboNo(ComControl.ComNumber txtObj)
        {
            // 空白チェック
            if (string.IsNullOrEmpty(txtObj.Text))
            {
                // メッセージ:ボックス未入力
                ComShare.MS.clsMsg.ShowMessage(this, ComShare.MS.clsMsg.メッセージID.ボックス未入力, "出席番号");
                // An empty box fails first, so the integer conversion below never sees empty text.
                return false;
            }

            // 児童マスタに存在するかチェック
            if (Conversions.ToInteger(txtObj.Text) < txtObj.MinValue || txtObj.MaxValue < Conversions.ToInteger(txtObj.Text))
            {
                // メッセージ:～を正しく入力してください。
                ComShare.MS.clsMsg.ShowMessage(this, ComShare.MS.clsMsg.メッセージID.入力エラー, "出席番号");
                // The bounds are the MinValue and MaxValue that ProcInit narrowed, so this checks
                // range only, not that a pupil has this number: with active numbers 3, 7 and 28,
                // the value 15 passes and 30 fails.
                return false;
            }

            return true;
        }

        /// <summary>
        /// 出席番号の範囲をチェックする
        /// </summary>
        private bool checkMeiboNoHani()
        {
            // 出席番号From-Toチェック
            if (!string.IsNullOrEmpty(txtMeiboNo1.Text))
            {
                if (!string.IsNullOrEmpty(txtMeiboNo2.Text))
                {
                    // Runs only when both boxes have text; equal numbers pass and a reversed pair
                    // fails, e.g. 10 to 5.
                    if (Conversions.ToInteger(txtMeiboNo2.Text) < Conversions.ToInteger(txtMeiboNo1.Text))
                    {
                        // メッセージ:～を正しく入力してください。
                        ComShare.MS.clsMsg.ShowMessage(this, ComShare.MS.clsMsg.メッセージID.入力エラー, "出席番号");
                        return false;
                    }
                }
            }

            return true;
        }

        /// <summary>
        /// 入力チェック（[OK]）
        /// </summary>
        /// <remarks></remarks>
        private bool checkInputExecute()
        {
            // 出席番号の単体チェック
            if (txtMeiboNo1.Enabled)
            {
                // Both boxes are enabled only while rdbJido2 is checked, so in single-pupil mode
                // the number checks are skipped.
                if (!checkMeiboNo(txtMeiboNo1))
                {
                    txtMeiboNo1.Focus();
                    return false;
                }
            }

            if (txtMeiboNo2.Enabled)
            {
                if (!checkMeiboNo(txtMeiboNo2))
                {
                    txtMeiboNo2.Focus();
                    return false;
                }
            }

            // 出席番号の範囲チェック
            if (txtMeiboNo1.Enabled && txtMeiboNo2.Enabled)
            {
                if (!checkMeiboNoHani())
                {
                    txtMeiboNo1.Focus();
                    return false;
                }
            }

            // 印刷対象の児童が存在するか
            bool bytRet = false;
            // Searches for at least one pupil in the current class who fits the chosen scope and
            // whose TenFlg is not 1, stopping at the first hit. Inside the switch, continue moves
            // to the next pupil while break only leaves the switch. If neither radio button is
            // checked, no filter applies.
            foreach (ComClass.JD_BASE JD_BASE in C_CL.L_JD_BASE.FindList(ComShare.GL.clsGlobal.G_ClassId))
            {
                switch (true)
                {
                    case true when rdbJido1.Checked == true:
                        {
                            if (JD_BASE.JidoId != _JidoId)
                            {
                                continue;
                            }

                            break;
                        }

                    case true when rdbJido2.Checked == true:
                        {
                            // Both ends are inclusive: range 5 to 10 accepts numbers 5 and 10.
                            if (JD_BASE.MeiboNo < Conversions.ToInteger(txtMeiboNo1.Text) || Conversions.ToInteger(txtMeiboNo2.Text) < JD_BASE.MeiboNo)
                            {
                                continue;
                            }

                            break;
                        }
                }

                // 異動中は非表示
                if (JD_BASE.TenFlg != 1)
                {
                    bytRet = true;
                    break;
                }
            }

            // For example, a range 5 to 6 whose only pupils both have TenFlg 1 ends here.
            if (!bytRet)
            {
                ComShare.MS.clsMsg.ShowMessage(this, ComShare.MS.clsMsg.メッセージID.存在なし, "在籍中の児童");
                txtMeiboNo1.Focus();
                return false;
            }

            // ページがチェックされているか
            if (!chkPage1.Checked && !chkPage2.Checked)
            {
                // This runs in every mode, including when ProcInit has hidden pnlFnc2, in which
                // case the checkbox states restored from S04 and S05 decide the result.
                ComShare.MS.clsMsg.ShowMessage(this, ComShare.MS.clsMsg.メッセージID.未選択, "ページ");
                chkPage1.Focus();
                return false;
            }

            return true;
        }

        /// <summary>
        /// 初期化
        /// </summary>
        /// <remarks></remarks>
        private void ProcInit()
        {
            // 画面レイアウトを調整
            if (_PrintMode == 印刷モード.抄本)
            {
                // 抄本印刷
                pnlFnc2.Visible = false;
            }
            else
            {
                // Outside 抄本 the school panel is hidden and the form shrinks; in 抄本 pnlFnc3
                // replaces pnlFnc2 at the same top, so no resize is needed.
                pnlFnc3.Visible = false;

                int intDelH;
                if (_ExecMode == 起動モード.Excel)
                {
                    // Excel出力設定
                    pnlFnc2.Visible = false;
                    // Excel removes the whole page panel area: with the designer layout, 395 minus
                    // 187 gives 208 pixels.
                    intDelH = pnlBottom.Top - pnlFnc2.Top;
                }
                else
                {
                    // For printing, pnlFnc2 occupies the slot sized for pnlFnc3, so the surplus is
                    // removed: 202 minus 69 gives 133 pixels with the designer sizes.
                    intDelH = pnlFnc3.Height - pnlFnc2.Height;
                }
                // The bottom panel and the form move by the same amount so the buttons stay at the
                // bottom edge.
                pnlBottom.Top -= intDelH;
                Height -= intDelH;
            }

            // 印刷名
            switch (_ExecMode)
            {
                case 起動モード.印刷:
                    {
                        // 赤
                        IconImage = "アイコン_印刷";
                        TitleString = "印刷の設定";
                        pnlFnc1.Title = "印刷範囲の指定";
                        pnlFnc3.Title = "印刷項目の設定";
                        break;
                    }

                case 起動モード.Excel:
                    {
                        // 緑
                        IconImage = "アイコン_Excel出力";
                        TitleString = "出力の設定";
                        pnlFnc1.Title = "出力範囲の指定";
                        pnlFnc3.Title = "出力項目の設定";
                        break;
                    }
            }

            int intMin;
            int intMax;
            // -1 means no active pupil has been seen yet. For active numbers 4, 2 and 9 the loop
            // ends with intMin 2 and intMax 9.
            intMin = -1;
            intMax = -1;
            foreach (ComClass.JD_BASE JD_BASE in C_CL.L_JD_BASE.FindList(ComShare.GL.clsGlobal.G_ClassId))
            {
                if (JD_BASE.TenFlg != 1)
                {
                    if (intMin == -1 || JD_BASE.MeiboNo < intMin)
                    {
                        intMin = JD_BASE.MeiboNo;
                    }
                }

                if (JD_BASE.TenFlg != 1)
                {
                    // intMin was already set in this same iteration for an active pupil, so the
                    // comparison with intMax decides the result; since intMax starts at -1, the
                    // first active pupil sets it.
                    if (intMin == -1 || intMax < JD_BASE.MeiboNo)
                    {
                        intMax = JD_BASE.MeiboNo;
                    }
                }
            }

            // With no active pupils, both boxes keep the designer bounds of 1 to 45.
            if (intMin != -1)
            {
                txtMeiboNo1.MinValue = intMin;
                txtMeiboNo2.MinValue = intMin;
            }

            if (intMax != -1)
            {
                txtMeiboNo1.MaxValue = intMax;
                txtMeiboNo2.MaxValue = intMax;
            }

            // 前回入力値のセット
            switch (TC_PRINT_DEFAULT.S01)
            {
                // Only "1" and "2" pick a radio button; any other stored value leaves the designer
                // default, rdbJido1, checked.
                case "1":
                    {
                        rdbJido1.Checked = true;
                        break;
                    }

                case "2":
                    {
                        rdbJido2.Checked = true;
                        break;
                    }
            }

            // A stored number is restored only if it lies within the active range; otherwise the
            // designer value stays, 1 for the first box and 30 for the second.
            if (!string.IsNullOrEmpty(TC_PRINT_DEFAULT.S02) && intMin <= Conversions.ToInteger(TC_PRINT_DEFAULT.S02) && Conversions.ToInteger(TC_PRINT_DEFAULT.S02) <= intMax)
            {
                txtMeiboNo1.Value = TC_PRINT_DEFAULT.S02;
            }

            if (!string.IsNullOrEmpty(TC_PRINT_DEFAULT.S03) && intMin <= Conversions.ToInteger(TC_PRINT_DEFAULT.S03) && Conversions.ToInteger(TC_PRINT_DEFAULT.S03) <= intMax)
            {
                txtMeiboNo2.Value = TC_PRINT_DEFAULT.S03;
            }

            // Only an exact "1" checks a box; a null stored value is compared as empty text and
            // leaves the box unchecked.
            chkPage1.Checked = (TC_PRINT_DEFAULT.S04 ?? "") == ("1" ?? "");
            chkPage2.Checked = (TC_PRINT_DEFAULT.S05 ?? "") == ("1" ?? "");

            // 抄本印刷の場合
            if (_PrintMode == 印刷モード.抄本)
            {
                // 卒業年月日
                if (!string.IsNullOrEmpty(ComDB.DBGlobal.G_TC.D_TC_INFO.SotsugyoDate))
                {
                    // The date is stored as yyyyMMdd, the form ProcExecute writes. It is split by
                    // byte position into the first four characters, characters five and six, and
                    // the last two, then joined with slashes for the date box.
                    dtSotsugyo.Text = ComShare.clsUtil.LeftB(ComDB.DBGlobal.G_TC.D_TC_INFO.SotsugyoDate, 4) + "/" + ComShare.clsUtil.MidB(ComDB.DBGlobal.G_TC.D_TC_INFO.SotsugyoDate, 5, 2) + "/" + ComShare.clsUtil.RightB(ComDB.DBGlobal.G_TC.D_TC_INFO.SotsugyoDate, 2);
                }

                // 学校名
                txtGako.Text = ComDB.DBGlobal.G_TC.D_TC_INFO.Gako;

                // 所在地
                txtGakoAdr.Text = ComDB.DBGlobal.G_TC.D_TC_INFO.GakoAdr;

                // 出力年月日
                if (!string.IsNullOrEmpty(ComDB.DBGlobal.G_TC.D_TC_INFO.ShohonDate))
                {
                    dtShohon.Text = ComShare.clsUtil.LeftB(ComDB.DBGlobal.G_TC.D_TC_INFO.ShohonDate, 4) + "/" + ComShare.clsUtil.MidB(ComDB.DBGlobal.G_TC.D_TC_INFO.ShohonDate, 5, 2) + "/" + ComShare.clsUtil.RightB(ComDB.DBGlobal.G_TC.D_TC_INFO.ShohonDate, 2);
                }

                // 校長氏名
                txtKocho.Text = ComDB.DBGlobal.G_TC.D_TC_INFO.KochoNm;
            }

            // 使用可能か判定
            ControlUse();

            // 前回どちらのオプションボタンが選ばれたかによって、次回から初期フォーカスのコントロールを変更
            // Focus goes to the radio button restored from the previous run. This must come after
            // ControlUse, because that call enables the number boxes.
            switch (true)
            {
                case true when rdbJido1.Checked == true:
                    {
                        rdbJido1.Focus();
                        break;
                    }

                case true when rdbJido2.Checked == true:
                    {
                        rdbJido2.Focus();
                        break;
                    }
            }
        }

        /// <summary>
        /// 印刷を実行
        /// </summary>
        /// <returns>True:処理 False:中止</returns>
        /// <remarks></remarks>
        private bool ProcExecute()
        {
            // 入力チェック
            if (!checkInputExecute())
            {
                // On failure nothing is saved, neither the preferences nor the school fields.
                return false;
            }

            // The preferences are saved before the database update, so they remain in G_TC even if
            // that update throws.
            SetTC_PRINT_DEFAULT();

            // 抄本印刷の場合
            if (_PrintMode == 印刷モード.抄本)
            {
                // 卒業年月日
                ComDB.DBGlobal.G_TC.D_TC_INFO.SotsugyoDate = dtSotsugyo.Value == null ? "" : dtSotsugyo.Value.ToString("yyyyMMdd");
                // 学校名
                ComDB.DBGlobal.G_TC.D_TC_INFO.Gako = txtGako.Text;
                // 所在地
                ComDB.DBGlobal.G_TC.D_TC_INFO.GakoAdr = txtGakoAdr.Text;
                // 出力年月日
                ComDB.DBGlobal.G_TC.D_TC_INFO.ShohonDate = dtShohon.Value == null ? "" : dtShohon.Value.ToString("yyyyMMdd");
                // 校長氏名
                ComDB.DBGlobal.G_TC.D_TC_INFO.KochoNm = txtKocho.Text;

                // The shared G_TC fields are overwritten in memory before the write, so after a
                // rollback they still hold the dialog's values. The finally block disconnects
                // whether the update succeeded or threw.
                try
                {
                    ComDB.DBGlobal.G_DB.Connect();

                    try
                    {
                        ComDB.DBGlobal.G_DB.BeginTransaction();

                        ComDB.DBGlobal.G_TC.D_TC_INFO.updateM_SENSEI(ComDB.DBGlobal.G_DB);

                        ComDB.DBGlobal.G_DB.Commit();
                    }

                    catch (Exception)
                    {
                        ComDB.DBGlobal.G_DB.RollBack();
                        // A bare throw keeps the original stack trace after the rollback.
                        throw ;
                    }
                }

                finally
                {
                    ComDB.DBGlobal.G_DB.DisConnect(true);
                }
            }

            return true;
        }

        /// <summary>
        /// 使用可能か判定
        /// </summary>
        /// <remarks></remarks>
        private void ControlUse()
        {
            // Both boxes follow rdbJido2 alone, so single-pupil mode disables the range entry.
            txtMeiboNo1.Enabled = rdbJido2.Checked;
            txtMeiboNo2.Enabled = rdbJido2.Checked;
        }

        /// <summary>
        /// 簡易設定の情報をセット
        /// </summary>
        /// <remarks></remarks>
        private void SetTC_PRINT_DEFAULT()
        {
            {
                // Fields are set directly on the object held in TC_PRINT_DEFAULT, and that same
                // object is then passed to SetData.
                // 教師ID
                TC_PRINT_DEFAULT.TeacherId = ComShare.GL.clsGlobal.G_TeacherId;

                // メニュー名
                TC_PRINT_DEFAULT.Title = TC_PRINT_DEFAULT_NAME;
                // 出席番号登録情報をセット
                switch (true)
                {
                    // If neither button is checked, S01 keeps whatever value the object already
                    // held.
                    case true when rdbJido1.Checked == true:
                        {
                            TC_PRINT_DEFAULT.S01 = "1";
                            break;
                        }

                    case true when rdbJido2.Checked == true:
                        {
                            TC_PRINT_DEFAULT.S01 = "2";
                            break;
                        }
                }

                // The box text is saved even while the boxes are disabled, so the last range
                // survives a switch to single-pupil mode.
                TC_PRINT_DEFAULT.S02 = txtMeiboNo1.Text;
                TC_PRINT_DEFAULT.S03 = txtMeiboNo2.Text;

                if (chkPage1.Checked)
                {
                    TC_PRINT_DEFAULT.S04 = "1";
                }
                else
                {
                    TC_PRINT_DEFAULT.S04 = "0";
                }

                if (chkPage2.Checked)
                {
                    TC_PRINT_DEFAULT.S05 = "1";
                }
                else
                {
                    TC_PRINT_DEFAULT.S05 = "0";
                }
            }

            // 教師情報を保持する
            ComDB.DBGlobal.G_TC.L_TC_PRINT_DEFAULT.SetData(TC_PRINT_DEFAULT);
        }
        /// <summary>
        /// These write-only properties must be set before the form loads, because ProcInit reads
        /// the stored modes during Load.
        /// </summary>
        public 印刷モード PrintMode
        {
            set
            {
                _PrintMode = value;
            }
        }

        public 起動モード ExecMode
        {
            set
            {
                _ExecMode = value;
            }
        }

        /// <summary>
        /// In single-pupil mode checkInputExecute compares this value with each pupil's JidoId to
        /// find the pupil to print.
        /// </summary>
        public string JidoId
        {
            set
            {
                _JidoId = value;
            }
        }
    }

}
