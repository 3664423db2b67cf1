/*
 * Edits the per-subject remarks (所見) of one child at a time and saves them to the class's
 * JD_SIDO_TOKUGAKU records. A layout choice picks either one free-text box (rdbKeisiki1, field
 * Hyoka) or an eight-row grid (rdbKeisiki2, fields Hyoka1 to Hyoka8), and that choice is saved in
 * the print-default row keyed "SidoKyokaSyoken". SetJD_SIDO_TOKUGAKU copies the screen into the
 * in-memory record for _JidoId, ProcSearch copies the record back onto the screen, and ProcExecute
 * writes everything to the database in one transaction. The screen must be copied into memory
 * before _JidoId changes, and _LoadFlag stays set while the code fills controls so that the event
 * handlers do nothing.
 */
using ComClass;
using ComControl;
using ComDB;
using ComShare;
using ComSpread;
using ComSys;
using ComTeacher;
using Microsoft.VisualBasic;
using Microsoft.VisualBasic.CompilerServices;
using PRJ_Ayumi;
using PRJ_MimamoriNote;
using System;
using System.Collections.Generic;
using System.Drawing;
using System.Windows.Forms;

namespace PRJ_Sido
{
    public partial class F_KyokaSyoken : ComHimaFormC
    {
        /// <summary>
        /// Id of the child whose remarks are on screen; every read and write of JD_SIDO_TOKUGAKU is
        /// keyed by it, so it may only change after the screen has been copied into memory.
        /// </summary>
        private string _JidoId = string.Empty;

        /// <summary>
        /// Lets the caller choose the first child shown: ModuleInitialize calls SetListJido(true),
        /// which selects this id in the list.
        /// </summary>
        public string JidoId
        {
            get { return _JidoId; }
            set { _JidoId = value; }
        }

        Control _ActiveControl = null;
        private PRJ_MimamoriNote.F_Class _MimamoriNote = new PRJ_MimamoriNote.F_Class();
        private bool _MimamoriPasteFlg = false;

        public F_KyokaSyoken()
        {
            InitializeComponent();
        }

        private void txtSyoken_Enter(object sender, EventArgs e)
        {
            _ActiveControl = (Control)sender;
        }

        /// <summary>
        /// Saves before the subject changes; while loading it returns true without saving.
        /// ProcExecute throws on a database error rather than returning false.
        /// </summary>
        protected override bool OnPreSubjectChanged()
        {
            if (_LoadFlag) { return true; }
            return this.ProcExecute();
        }

        /// <summary>
        /// Saves all edits before the class data is reloaded, so in-memory changes are not
        /// discarded by the reload.
        /// </summary>
        protected override bool OnPreClassDataReload()
        {
            if (_LoadFlag) { return true; }
            return this.ProcExecute();
        }

        /// <summary>
        /// After a reload the list is refilled with InitFlg false, so the first child whose TenFlg
        /// is not 1 is selected rather than the previous id.
        /// </summary>
        protected override void OnPostClassDataReload()
        {
            if (_LoadFlag) { return; }
            this.SetListJido(false);
        }

        /// <summary>
        /// The order matters: the open child's edits are stored under the old _JidoId first, and
        /// only then is the id switched and the new child loaded. Swapping these lines would write
        /// the old child's text into the new child's record.
        /// </summary>
        private void lstJido_SelectedIndexChanged(object sender, EventArgs e)
        {
            if (this._LoadFlag) { return; }
            SetJD_SIDO_TOKUGAKU();
            this._JidoId = this.lstJido.SelectedValue;
            this.ProcSearch(画面表示理由.指定無し, null);
            lstJido.Focus();
        }

        private void btnPasteAyumi_Click(object sender, EventArgs e)
        {
            // Copies the on-screen text into memory first so it is kept, since the paste rewrites
            // records and ProcSearch then reloads the screen from them.
            this.SetJD_SIDO_TOKUGAKU();

            // Defaults to the selected child; the dialog's Jido value replaces it only when the
            // user confirms with OK.
            F_PasteOption.児童 Jidou = F_PasteOption.児童.選択中;
            using (F_PasteOption f_PasteOption = new F_PasteOption())
            {
                f_PasteOption.ExecMode = F_PasteOption.起動モード.通知表評価の貼り付け;
                f_PasteOption.Syoken = F_PasteOption.所見.特別支援;
                if (f_PasteOption.ShowDialog(this) == DialogResult.OK)
                {
                    this.AllClearUndoRedo();
                    Jidou = f_PasteOption.Jido;

                    // Collects each subject name found in the per-subject layout that has no grid
                    // row. It lives outside the child loop, so a name is listed once even when
                    // several children have text for it.
                    List<string> subjectNmList = new List<string>();

                    foreach (JD_BASE dr_JD_BASE in C_CL.L_JD_BASE.FindList(ComShare.GL.clsGlobal.G_ClassId))
                    {
                        // Either every child in the global class or only the one on screen
                        // (_JidoId) is rewritten.
                        if (Jidou == F_PasteOption.児童.全児童 || dr_JD_BASE.JidoId.CompareTo(this._JidoId) == 0)
                        {
                            JD_SIDO_TOKUGAKU drSTK = C_CL.L_JD_SIDO_TOKUGAKU.FindData(dr_JD_BASE.JidoId);
                            // The target depends on the current layout: single-box mode rewrites
                            // only Hyoka, grid mode rewrites only the grid fields, and the other
                            // fields keep their values.
                            if (rdbKeisiki1.Checked)
                            {
                                // Subject codes in the order their blocks appear in the combined
                                // text. Codes 11 to 17 get fixed names in the switch below, and
                                // any other code takes its name from SY_SUBJECT.
                                int[] subject = new int[] { 12, 1, 3, 6, 7, 9, 2, 4, 5, 8, 11, 13, 14, 15, 16, 17 };
                                string Syoken = string.Empty;
                                foreach (int subj in subject)
                                {
                                    string subjNm;
                                    switch (subj)
                                    {
                                        case 10:
                                            subjNm = "生活";
                                            break;
                                        case 11:
                                            subjNm = "外国語";
                                            break;
                                        case 12:
                                            subjNm = "生活単元学習";
                                            break;
                                        case 13:
                                            subjNm = "自立活動";
                                            break;
                                        case 14:
                                            subjNm = "日常生活";
                                            break;

                                        case 15:
                                            subjNm = "その他１";
                                            break;

                                        case 16:
                                            subjNm = "その他２";
                                            break;
                                        case 17:
                                            subjNm = "その他３";
                                            break;
                                        default:
                                            SY_SUBJECT dr_SY_SUBJECT = DBGlobal.G_SY.L_SY_SUBJECT.FindData(subj);
                                            subjNm = dr_SY_SUBJECT.SubjectNm;
                                            break;

                                    }

                                    string Syoken_tmp = string.Empty;
                                    // Walks each term (gaki) for the teacher's term setting and
                                    // joins the non-empty 評価 texts with one line break. A record
                                    // whose JidoId is empty is treated as missing and skipped.
                                    foreach (SY_GAKI dr_SY_GAKI in DBGlobal.G_SY.L_SY_GAKI.FindList(DBGlobal.G_TC.D_TC_INFO.Gakisei))
                                    {
                                        JD_AYUMI_TOKUGAKU drAYT = C_CL.L_JD_AYUMI_TOKUGAKU.FindData(dr_JD_BASE.JidoId, dr_SY_GAKI.Gaki, subj);
                                        if (!string.IsNullOrEmpty(drAYT.JidoId))
                                        {
                                            if (string.IsNullOrEmpty(drAYT.Hyoka)) continue;
                                            if (!string.IsNullOrEmpty(Syoken_tmp)) Syoken_tmp += "\r\n";
                                            Syoken_tmp += drAYT.Hyoka;
                                        }
                                    }
                                    // A subject with no text adds nothing. Blocks are separated by
                                    // a blank line and headed by the name in brackets, so code 12
                                    // with term texts A and B followed by code 1 with C gives
                                    // "(生活単元学習)\r\nA\r\nB\r\n\r\n(name of code 1)\r\nC".
                                    if (!string.IsNullOrEmpty(Syoken_tmp))
                                    {
                                        if (!string.IsNullOrEmpty(Syoken)) Syoken += "\r\n\r\n";
                                        Syoken += "(" + subjNm + ")\r\n" + Syoken_tmp;
                                    }

                                }
                                // Hyoka is replaced even when nothing was found, so a child
                                // without any 評価 ends up with an empty box.
                                drSTK.Hyoka = Syoken;
                            }
                            else
                            {
                                int[] subject;
                                // Subjects with their own grid row, each one's term texts joined
                                // by line breaks and stored in the field for its row; an empty
                                // result clears that field.
                                subject = new int[] { 12, 1, 3, 6, 7, 9, 13 };
                                foreach (int subj in subject)
                                {
                                    string Syoken_tmp = string.Empty;
                                    foreach (SY_GAKI dr_SY_GAKI in DBGlobal.G_SY.L_SY_GAKI.FindList(DBGlobal.G_TC.D_TC_INFO.Gakisei))
                                    {
                                        JD_AYUMI_TOKUGAKU drAYT = C_CL.L_JD_AYUMI_TOKUGAKU.FindData(dr_JD_BASE.JidoId, dr_SY_GAKI.Gaki, subj);
                                        if (!string.IsNullOrEmpty(drAYT.JidoId))
                                        {
                                            if (string.IsNullOrEmpty(drAYT.Hyoka)) continue;
                                            if (!string.IsNullOrEmpty(Syoken_tmp)) Syoken_tmp += "\r\n";
                                            Syoken_tmp += drAYT.Hyoka;
                                        }
                                    }
                                    switch (subj)
                                    {
                                        case 12:
                                            drSTK.Hyoka1 = Syoken_tmp;
                                            break;
                                        case 1:
                                            drSTK.Hyoka2 = Syoken_tmp;
                                            break;
                                        case 3:
                                            drSTK.Hyoka3 = Syoken_tmp;
                                            break;
                                        case 6:
                                            drSTK.Hyoka4 = Syoken_tmp;
                                            break;
                                        case 7:
                                            drSTK.Hyoka5 = Syoken_tmp;
                                            break;
                                        case 9:
                                            drSTK.Hyoka6 = Syoken_tmp;
                                            break;
                                        case 11:
                                            drSTK.Hyoka7 = Syoken_tmp;
                                            break;
                                        case 13:
                                            drSTK.Hyoka8 = Syoken_tmp;
                                            break;
                                    }
                                }

                                string subjNm = string.Empty;
                                // Subjects that have no grid row in this layout: their text is not
                                // copied, and the code only records the name so the user can be
                                // told.
                                subject = new int[] { 2, 4, 5, 8, 11, 14, 15, 16, 17 };
                                foreach (int subj in subject)
                                {
                                    foreach (SY_GAKI dr_SY_GAKI in DBGlobal.G_SY.L_SY_GAKI.FindList(DBGlobal.G_TC.D_TC_INFO.Gakisei))
                                    {
                                        JD_AYUMI_TOKUGAKU drAYT = C_CL.L_JD_AYUMI_TOKUGAKU.FindData(dr_JD_BASE.JidoId, dr_SY_GAKI.Gaki, subj);
                                        if (!string.IsNullOrEmpty(drAYT.JidoId))
                                        {
                                            if (string.IsNullOrEmpty(drAYT.Hyoka)) continue;

                                            switch (subj)
                                            {
                                                case 11:
                                                    subjNm = "外国語";
                                                    break;
                                                case 14:
                                                    subjNm = "日常生活";
                                                    break;
                                                case 15:
                                                    subjNm = "その他１";
                                                    break;
                                                case 16:
                                                    subjNm = "その他２";
                                                    break;
                                                case 17:
                                                    subjNm = "その他３";
                                                    break;
                                                default:
                                                    SY_SUBJECT dr_SY_SUBJECT = DBGlobal.G_SY.L_SY_SUBJECT.FindData(subj);
                                                    subjNm = dr_SY_SUBJECT.SubjectNm;
                                                    break;

                                            }
                                            // The break leaves the term loop after the first
                                            // non-empty text, because the name is needed only once
                                            // per subject.
                                            if (subjectNmList.Contains(subjNm)) break;
                                            subjectNmList.Add(subjNm);
                                            break;
                                        }

                                    }
                                }
                            }

                            // Set explicitly because the record came from FindData for this child
                            // and is written back with SetData under that id.
                            drSTK.JidoId = dr_JD_BASE.JidoId;
                            C_CL.L_JD_SIDO_TOKUGAKU.SetData(drSTK);
                        }
                    }
                    // Shows a message only when some subject had text that could not be pasted.
                    // The names are joined as "項目:" plus the names separated by "、", for example
                    // "項目:A、B".
                    if (subjectNmList.Count > 0)
                    {
                        string subjNm = string.Empty;
                        for (int cnt = 0; cnt <= subjectNmList.Count - 1; cnt++)
                        {
                            if (cnt == 0)
                                subjNm = "項目:";
                            else
                                subjNm += "、";
                            subjNm += subjectNmList[cnt];
                        }
                        ComShare.MS.clsMsg.ShowMessage(this, ComShare.MS.clsMsg.メッセージID.OpenCompBoxConst1, subjNm);
                    }
                    // Reloads the selected child so the pasted text appears; undo history was
                    // cleared before the rewrite.
                    ProcSearch(画面表示理由.指定無し, null);
                }
            }

        }

        private void btnAllInput_Click(object sender, EventArgs e)
        {
            // Saves first; the list screen opens only after the save succeeds, because it works on
            // the same C_TCN and C_CL data.
            if (ProcExecute())
            {
                this.AllClearUndoRedo();
                // This form is hidden while the list dialog runs modally and is shown again once
                // the reload below has finished.
                Hide();
                using (F_SyokenIchiran f_SyokenIchiran = new F_SyokenIchiran())
                {
                    f_SyokenIchiran.ExecMode = F_SyokenIchiran.起動モード.特別支援学級帳票;
                    f_SyokenIchiran.C_TCN = C_TCN;
                    f_SyokenIchiran.C_CL = C_CL;
                    f_SyokenIchiran.ShowDialog(this);
                }

                try
                {
                    // The flag keeps the list, class and radio handlers from saving or moving
                    // focus while the state is restored.
                    this._LoadFlag = true;


                    string wClassId = cmbClass.SelectedValue;
                    // Puts the class combo back on the global class id; the child list is rebuilt
                    // only if that changes the selection.
                    cmbClass.SelectedValue = ComShare.GL.clsGlobal.G_ClassId;
                    if (cmbClass.SelectedValue.CompareTo(wClassId) != 0)
                    {
                        SetListJido(false);
                    }

                    this._LoadFlag = true;

                    // Reads the layout choice again and applies it with _LoadFlag still set, so
                    // the radio handler switches the visible control without moving focus. Here
                    // only "1" selects the grid and any other value selects the single box.
                    ComTeacher.TC_PRINT_DEFAULT dr = ComDB.DBGlobal.G_TC.L_TC_PRINT_DEFAULT.FindData("SidoKyokaSyoken");
                    if (dr.S01 == "1")
                    {
                        rdbKeisiki2.Checked = true;

                    }
                    else
                    {
                        rdbKeisiki1.Checked = true;
                    }
                    // Cleared before ProcSearch, which sets and clears the flag itself; the
                    // finally clause still resets it if anything throws.
                    this._LoadFlag = false;

                    this.ProcSearch(画面表示理由.指定無し, null);
                }
                finally
                {
                    this._LoadFlag = false;
                }
                Show();
            }


        }

        /// <summary>
        /// Closing saves both the text and the layout choice; an error propagates from ProcExecute
        /// instead of returning false.
        /// </summary>
        protected override bool OnCloseButton()
        {
            return ProcExecute();
        }

        /// <summary>
        /// Only rdbKeisiki1 has a handler, so checking rdbKeisiki2 works through rdbKeisiki1
        /// becoming unchecked. Undo history is cleared because the control being edited changes.
        /// </summary>
        private void rdbKeisiki1_CheckedChanged()
        {
            this.AllClearUndoRedo();
            if (rdbKeisiki1.Checked)
            {
                FpSpreadKou.Visible = false;
                txtSyoken.Visible = true;
                if (!this._LoadFlag) txtSyoken.Focus();
            }
            else
            {
                FpSpreadKou.Visible = true;
                txtSyoken.Visible = false;
                if (!_LoadFlag)
                {
                    // Cell (1,1) is the first editable cell, the 評価 column of the first subject
                    // row, since row 0 holds the locked header.
                    FpSpreadKou_Sheet1.ActiveRowIndex = 1;
                    FpSpreadKou_Sheet1.ActiveColumnIndex = 1;
                    FpSpreadKou.Focus();
                }
            }
        }

        protected override void ModuleInitialize()
        {
            // Here only "0" selects the single box and any other value selects the grid. Setting
            // Checked runs the radio handler, which shows the matching control.
            TC_PRINT_DEFAULT dr = ComDB.DBGlobal.G_TC.L_TC_PRINT_DEFAULT.FindData("SidoKyokaSyoken");
            if (dr.S01 == "0")
            {
                rdbKeisiki1.Checked = true;
            }
            else
            {
                rdbKeisiki2.Checked = true;
            }

            SetListJido(true);
            // Row labels for grid rows 1 to 8, in the same order as Hyoka1 to Hyoka8 in ProcSearch
            // and SetJD_SIDO_TOKUGAKU.
            string[] subjname = new string[] { "生活", "国語", "算数", "音楽", "図画工作", "体育", "特別活動", "自立活動" };


            // Restyles the header row, row 0, across every column.
            for (int cnt = 0; cnt <= FpSpreadKou.ActiveSheet.ColumnCount - 1; cnt++)
            {

                FpSpreadKou.CustomCellSetText(0, cnt, FarPoint.Win.Spread.CellHorizontalAlignment.Center, FarPoint.Win.Spread.CellVerticalAlignment.Center, FarPoint.Win.TextOrientation.TextHorizontal, true, true, "ＭＳ ゴシック", 9.75F, FontStyle.Regular, ImeMode.Disable, true, false);
            }


            // One header row plus one row per label: 8 labels give 9 rows, indexed 0 to 8.
            FpSpreadKou.ActiveSheet.RowCount = subjname.Length + 1;

            for (int cnt = 0; cnt <= subjname.Length - 1; cnt++)
            {
                FpSpreadKou.CustomCellSetText(cnt + 1, 0, FarPoint.Win.Spread.CellHorizontalAlignment.Center, FarPoint.Win.Spread.CellVerticalAlignment.Center, FarPoint.Win.TextOrientation.TextHorizontal, true, true, "ＭＳ ゴシック", 9.75F, FontStyle.Regular, ImeMode.Disable, true, false);
                FpSpreadKou.ActiveSheet.Cells[cnt + 1, 0].BackColor = Color.FromArgb(245, 240, 220);
                FpSpreadKou.ActiveSheet.Cells[cnt + 1, 0].Value = subjname[cnt];

                // Column 1 holds the editable evaluation text; the caret is put at the end of the
                // existing text when editing starts.
                FpSpreadKou.CustomCellSetText(cnt + 1, 1, FarPoint.Win.Spread.CellHorizontalAlignment.Left, FarPoint.Win.Spread.CellVerticalAlignment.Top, FarPoint.Win.TextOrientation.TextHorizontal, true, true, "ＭＳ ゴシック", 9.75F, FontStyle.Regular, ImeMode.Hiragana, false, true);

                ((FarPoint.Win.Spread.CellType.TextCellType)FpSpreadKou.ActiveSheet.Cells[cnt + 1, 1].CellType).FocusPosition = FarPoint.Win.Spread.CellType.EditorFocusCursorPosition.End;

                // Rows are set to a height of 80 so that several lines of text fit in each row.
                FpSpreadKou.ActiveSheet.Rows[cnt + 1].Height = 80;

                FpSpreadKou.CustomCellSetLineOnly(cnt + 1, 0, Color.Black, 1, true, false, true, true);
                FpSpreadKou.CustomCellSetLineOnly(cnt + 1, 1, Color.Black, 1, false, false, true, true);
            }
        }

        /// <summary>
        /// Loads the current child's record into both layouts, so switching layouts later shows
        /// data that is already current. _LoadFlag is held so that handlers fired by the changes do
        /// nothing, and it is reset in finally even if a lookup throws.
        /// </summary>
        protected override void ProcSearch(画面表示理由 Reason, params object[] @params)
        {
            try
            {
                this._LoadFlag = true;

                // The JD_BASE row is fetched but not used further here.
                JD_BASE dr_JD_BASE = C_CL.L_JD_BASE.FindData(this._JidoId);

                JD_SIDO_TOKUGAKU drSTK = C_CL.L_JD_SIDO_TOKUGAKU.FindData(this._JidoId);
                txtSyoken.Text = drSTK.Hyoka;

                // Grid row n+1 shows field Hyokan+1 (row 1 shows Hyoka1 and so on), matching the
                // labels set in ModuleInitialize.
                FpSpreadKou_Sheet1.Cells[1, 1].Value = drSTK.Hyoka1;
                FpSpreadKou_Sheet1.Cells[2, 1].Value = drSTK.Hyoka2;
                FpSpreadKou_Sheet1.Cells[3, 1].Value = drSTK.Hyoka3;
                FpSpreadKou_Sheet1.Cells[4, 1].Value = drSTK.Hyoka4;
                FpSpreadKou_Sheet1.Cells[5, 1].Value = drSTK.Hyoka5;
                FpSpreadKou_Sheet1.Cells[6, 1].Value = drSTK.Hyoka6;
                FpSpreadKou_Sheet1.Cells[7, 1].Value = drSTK.Hyoka7;
                FpSpreadKou_Sheet1.Cells[8, 1].Value = drSTK.Hyoka8;


                if (rdbKeisiki1.Checked)
                {

                    this.txtSyoken.Focus();
                }
                else
                {
                    this.FpSpreadKou_Sheet1.ActiveRowIndex = 1;
                    this.FpSpreadKou_Sheet1.ActiveColumnIndex = 1;
                    this.FpSpreadKou.Focus();
                }
                // Clearing undo after the load stops the loaded values from being undone as if
                // they were user edits.
                this.AllClearUndoRedo();
            }
            finally
            {
                this._LoadFlag = false;
            }

        }

        /// <summary>
        /// Copies the screen into memory, then saves the layout choice and every changed remark in
        /// one transaction. It returns true on success; on any error it rolls back and rethrows,
        /// and it always disconnects.
        /// </summary>
        private bool ProcExecute()
        {
            SetJD_SIDO_TOKUGAKU();

            try
            {
                ComDB.DBGlobal.G_DB.Connect();
                ComDB.DBGlobal.G_DB.BeginTransaction();

                // The layout is stored as S01: "0" for the single box and "1" for the grid, under
                // the current teacher and the "SidoKyokaSyoken" key.
                TC_PRINT_DEFAULT drPRINT = ComDB.DBGlobal.G_TC.L_TC_PRINT_DEFAULT.FindData("SidoKyokaSyoken");
                drPRINT.TeacherId = ComShare.GL.clsGlobal.G_TeacherId;
                drPRINT.Title = "SidoKyokaSyoken";
                if (rdbKeisiki1.Checked)
                {
                    drPRINT.S01 = "0";
                }
                else
                {
                    drPRINT.S01 = "1";
                }

                ComDB.DBGlobal.G_TC.L_TC_PRINT_DEFAULT.SetData(drPRINT);
                drPRINT.updateM_PRINT_DEFAULT(ComDB.DBGlobal.G_DB);

                // Writes the whole in-memory JD_SIDO_TOKUGAKU list, including edits for other
                // children kept by earlier switches, not just the current child.
                C_CL.L_JD_SIDO_TOKUGAKU.updateD_SIDO_TOKUGAKU();

                ComDB.DBGlobal.G_DB.Commit();
                return true;
            }
            catch (Exception)
            {
                ComDB.DBGlobal.G_DB.RollBack();
                throw;
            }
            finally
            {
                ComDB.DBGlobal.G_DB.DisConnect(true);
            }
        }

        /// <summary>
        /// Refills the child list. With InitFlg true it reselects _JidoId (the value given through
        /// JidoId); with false it selects the first child whose TenFlg is not 1. _JidoId then
        /// follows the list's actual selection, and is left unchanged when the class has no
        /// children.
        /// </summary>
        private void SetListJido(bool InitFlg)
        {
            this.lstJido.SetListJido(this.C_CL.L_JD_BASE);
            if (this.C_CL.L_JD_BASE.LIST.Count > 0)
            {
                if (InitFlg == false)
                {
                    foreach (JD_BASE dr_JD_BASE in this.C_CL.L_JD_BASE.LIST)
                    {
                        if (dr_JD_BASE.TenFlg != 1)
                        {
                            this.lstJido.SelectedValue = dr_JD_BASE.JidoId;
                            break;
                        }
                    }
                }
                else
                {
                    this.lstJido.SelectedValue = this._JidoId;
                }
                this._JidoId = this.lstJido.SelectedValue;
            }
        }


        /// <summary>
        /// Copies both layouts into the record no matter which one is visible, so the record always
        /// matches the screen. Callers must run this before _JidoId changes, because the record is
        /// chosen by the current id.
        /// </summary>
        private void SetJD_SIDO_TOKUGAKU()
        {
            JD_SIDO_TOKUGAKU drSTK = C_CL.L_JD_SIDO_TOKUGAKU.FindData(_JidoId);
            drSTK.JidoId = this._JidoId;
            drSTK.Hyoka = txtSyoken.Text;
            // Uses the cells' Text, so an empty cell becomes a string rather than a null Value.
            drSTK.Hyoka1 = FpSpreadKou_Sheet1.Cells[1, 1].Text;
            drSTK.Hyoka2 = FpSpreadKou_Sheet1.Cells[2, 1].Text;
            drSTK.Hyoka3 = FpSpreadKou_Sheet1.Cells[3, 1].Text;
            drSTK.Hyoka4 = FpSpreadKou_Sheet1.Cells[4, 1].Text;
            drSTK.Hyoka5 = FpSpreadKou_Sheet1.Cells[5, 1].Text;
            drSTK.Hyoka6 = FpSpreadKou_Sheet1.Cells[6, 1].Text;
            drSTK.Hyoka7 = FpSpreadKou_Sheet1.Cells[7, 1].Text;
            drSTK.Hyoka8 = FpSpreadKou_Sheet1.Cells[8, 1].Text;

            C_CL.L_JD_SIDO_TOKUGAKU.SetData(drSTK);
        }

        private void rdbKeisiki1_CheckedChangedHandler(object sender, EventArgs e)
        {
            rdbKeisiki1_CheckedChanged();
        }
    }
}
