/*
 * Runs a class phone-tree screen. Pupils listed in lstJido are placed into 66 numbered slot labels
 * by double-click or drag and drop, and can then be swapped between slots or sent back to the
 * list. ModuleInitializeEx fills the slots from each pupil's stored Renrakumo number and takes
 * those pupils out of the list. ProcExecute writes slot numbers, school, teacher and remark text
 * to the database in one transaction when the form closes or the class is reloaded. Drag state is
 * held in fields shared by the list and slot handlers, and printing and Excel output read the
 * slots in number order using the report kind remembered in printResult.
 */
using ComClass;
using ComDB;
using Microsoft.VisualBasic;
using Microsoft.VisualBasic.CompilerServices;
using System;
using System.Collections;
using System.Data;
using System.Drawing;
using System.Runtime.CompilerServices;
using System.Windows.Forms;

namespace PRJ_Tel
{
    [DesignerGenerated()]
    public partial class F_TEL : ComControl.ComHimaFormC
    {
        public F_TEL()
        {
            // The handler is attached before InitializeComponent; it only fires once the form is
            // shown, so the text boxes exist by then.
            Shown += F_Sougou_Shown;
            InitializeComponent();
        }

        private void F_Sougou_Shown(object sender, EventArgs e)
        {
            // Puts the caret on the first editable field once the form is visible, since focusing
            // earlier does not stick.
            txtSchoolName.Focus();
        }

        /// <summary>
        /// Passed to ComShare.clsUtil.ExcelSaveFileDialog as the template name, while EXL_SAVE_FILE
        /// only supplies the suggested output name's suffix.
        /// </summary>
        private readonly string EXL_TMP_FILE = "電話連絡網.xlsx";
        private string EXL_SAVE_FILE = "電話連絡網.xlsx";

        // Excelのセル位置 行, 列
        private readonly int EU_Row_Title = 1;
        // タイトル
        private readonly int EU_Col_Title = 8;
        // 出力日
        private readonly int EU_Row_Date = 1;
        /// <summary>
        /// Rows and columns are 1-based and go through ExlR1C1ToA1; for example row 1, column 18
        /// becomes the cell holding the output date.
        /// </summary>
        private readonly int EU_Col_Data = 18;
        // 学校名,電話番号
        private readonly int EU_Row_Gako = 19;
        /// <summary>
        /// EU_Row_Gako is not used directly as a row: MakeExcelFile writes the school name at
        /// EU_Row_Gako + 5 = 24 and the phone at + 8 = 27.
        /// </summary>
        private readonly int EU_Col_Gako = 1;
        // 児童名1,2
        private readonly int EU_Row_1St_Jido = 32;
        // 担任名,電話番号
        private readonly int EU_Row_Teacher = 45;
        // 児童名3
        private readonly int EU_Row_2St_Jido = 6;
        /// <summary>
        /// Column for slots 02 to 06; their rows are computed in MakeExcelFile as 7 + 17 * (slot -
        /// 2).
        /// </summary>
        private readonly int EU_Col_2St_Jido = 5;
        /// <summary>
        /// The 17-row step in MakeExcelFile's slot 02 to 06 loop is written as a literal rather
        /// than taken from this field.
        /// </summary>
        private readonly int EU_Row_Add_2St = 13;
        // 児童名4
        private readonly int EU_Row_3St_Jido = 3;
        /// <summary>
        /// First column of the six-wide block of slots 07 to 66; each next slot in a block moves
        /// EU_Col_Add_3St = 2 columns right.
        /// </summary>
        private readonly int EU_Col_3St_Jido = 8;
        /// <summary>
        /// Odd and even groups advance by different row counts: starting from row 3 the groups land
        /// on rows 3, 11, 20, 28, 37, 45, 54, 62, 71 and 79.
        /// </summary>
        private readonly int EU_Row_Add_3St_Od = 9;
        /// <summary>
        /// Added for even-numbered groups (2, 4, ...), while EU_Row_Add_3St_Od is added for odd
        /// groups after the first.
        /// </summary>
        private readonly int EU_Row_Add_3St_Ev = 8;
        /// <summary>
        /// Spacing between neighbouring slots in a block: slots 07 to 12 land in columns 8, 10, 12,
        /// 14, 16 and 18.
        /// </summary>
        private readonly int EU_Col_Add_3St = 2;
        // 備考
        private readonly int EU_Row_Biko = 86;
        /// <summary>
        /// The remark text goes into the single cell at row 86, column 8.
        /// </summary>
        private readonly int EU_Col_Biko = 8;

        /// <summary>
        /// Declared but never read or written by the code shown.
        /// </summary>
        private bool mblnLoading;

        /// <summary>
        /// Saves the current assignments before the base form reloads class data; the bool result
        /// is ProcExecute's, which is true after a commit.
        /// </summary>
        protected override bool OnPreClassDataReload()
        {
            // Any database failure leaves ProcExecute by rethrowing after its rollback, so a
            // reload only goes ahead on a successful save.
            return ProcExecute();
        }

        /// <summary>
        /// Re-runs initialisation with InitFlg false so the slot event handlers attached on first
        /// load are not attached a second time.
        /// </summary>
        protected override void OnPostClassDataReload()
        {
            ModuleInitializeEx(false);
        }


        /// <summary>
        /// Lets the list accept a drop only when the dragged data is a string, which both drag
        /// sources supply via DoDragDrop(Text).
        /// </summary>
        private void lstJido_DragEnter(object sender, DragEventArgs e)
        {
            try
            {
                // コントロールにデータが渡されたときのイベント
                if (e.Data.GetDataPresent(typeof(string)))
                {
                    // Copy is the only effect offered by both DoDragDrop calls, so any other
                    // effect would refuse the drop.
                    e.Effect = DragDropEffects.Copy;
                }
            }
            catch (Exception ex)
            {
                // Errors go to clsTel.subSystemError with this form as owner instead of escaping
                // the event handler.
                clsTel.subSystemError(ex, this);
            }
        }

        /// <summary>
        /// Point.Empty means no drag is armed; MouseDown arms it, the first MouseMove starts the
        /// drag and clears it, and MouseUp clears it.
        /// </summary>
        private Point mMouseDownPoint = Point.Empty;

        private void lstJido_MouseUp(object sender, MouseEventArgs e)
        {
            // Clearing on release stops a later mouse move, with no button held, from starting a
            // drag.
            mMouseDownPoint = Point.Empty;
        }

        /// <summary>
        /// 一覧でボタンを押した位置を覚える(次の MouseMove でドラッグを始める)
        /// </summary>
        private void lstJido_MouseDown(object sender, MouseEventArgs e)
        {
            // Only the left button arms a drag, so right-clicks never start one.
            if (e.Button == MouseButtons.Left)
                mMouseDownPoint = new Point(e.X, e.Y);
        }

        /// <summary>
        /// 枠から一覧へドロップされた児童を一覧へ戻す(btnUndoSel_Click と同じ)
        /// </summary>
        private void lstJido_DragDrop(object sender, DragEventArgs e)
        {
            try
            {
                // Takes the source slot and clears both source fields first, so the next drag
                // starts from a clean state even if an early return follows.
                var lbl = mlblSeitoDragControl;
                mlblSeitoDragControl = null;
                mlstSeitoDragControl = null;
                // 一覧から一覧へのドロップと空の枠は何もしない
                if (lbl is null || string.IsNullOrEmpty(lbl.Text))
                    return;
                // A slot can show text while ItemTxt is empty; in that case nothing is added back
                // to the list, but the slot is still cleared below.
                if (!string.IsNullOrEmpty(lbl.ItemTxt))
                    lstJido.lstAddRow(lbl.ItemVal, lbl.ItemTxt);
                // Emptying ItemVal matters because ProcExecute and the outputs treat a slot by its
                // Text and look the pupil up by ItemVal.
                lbl.ItemVal = "";
                lbl.ItemTxt = "";
                lbl.Text = "";
                // White removes the yellow highlight that marks the last filled slot.
                lbl.BackColor = Color.White;
            }
            catch (Exception ex)
            {
                clsTel.subSystemError(ex, this);
            }
        }

        /// <summary>
        /// Starts a drag from the list on the first move after a left press; the list's text is the
        /// payload, and the real data is taken later by index.
        /// </summary>
        private void lstJido_MouseMove(object sender, MouseEventArgs e)
        {
            if (!mMouseDownPoint.IsEmpty)
            {
                // Recording the list as the source tells lblSeitoName_DragDrop to place the
                // selected pupil instead of swapping two slots.
                mlstSeitoDragControl = lstJido;
                // Cleared before DoDragDrop because that call blocks until the drop ends;
                // otherwise later move events could start a second drag.
                mMouseDownPoint = Point.Empty;
                // The drop side ignores the string and uses lstJido.SelectedIndex2, so the pupil
                // placed is the list's current selection.
                lstJido.DoDragDrop(lstJido.Text, DragDropEffects.Copy);
            }
        }

        // ドラッグコントロール
        private clsTel.Label mlblSeitoDragControl;
        // 選択コントロール
        private clsTel.Label mlblSeitoSelectControl;
        /// <summary>
        /// Set only while a drag from the list is in progress; lstJido_DragDrop and
        /// lblSeitoName_DragDrop reset it to null.
        /// </summary>
        private ComControl.ComListJido mlstSeitoDragControl;
        // 削除受講生 キー項目
        private Hashtable mhashRemoveSeitoItem;

        // 並び順
        private ArrayList mlstSeitoItems;
        // ダブルクリック
        private void lblSeitoName_MouseDoubleClick(object sender, MouseEventArgs e)
        {

            // Fills the clicked slot with the list's selected pupil; any pupil already in the slot
            // goes back into the list, so the slot is replaced, not stacked.
            clsTel.Label tmpControl;
            // Plain holder for the slot's previous ItemVal and ItemTxt; it is never added to the
            // form.
            clsTel.Label tmp;
            try
            {
                // BeginUpdate comes first so the remove and add below repaint once; the finally
                // block calls EndUpdate on every path, the early returns included.
                lstJido.lstJido.BeginUpdate();

                // リストが空の場合
                if (lstJido.Items.Count == 0)
                {
                    // With nothing left to place, the slot is left as it is.
                    return;
                }

                // lblSeitoName_DragDrop calls this handler with a synthetic left-button event, so
                // list drops pass this check.
                if (e.Button != MouseButtons.Left)
                {
                    return;
                }

                // sender is always one of the 66 slot labels, because subAddhandler only
                // subscribes those.
                tmpControl = (clsTel.Label)sender;
                tmp = new clsTel.Label();
                // 入れ替え用に退避
                if (!Equals(tmpControl.Text, ""))
                {
                    // Only a slot with visible text counts as occupied, so its pupil is saved for
                    // return to the list.
                    tmp.ItemVal = tmpControl.ItemVal;
                    // ItemTxt keeps the list's row text, a roll number padded to two characters,
                    // two spaces and the name, so it can be re-added as it was.
                    tmp.ItemTxt = tmpControl.ItemTxt;
                }

                // リストにコントロールを設定
                tmpControl.ItemVal = lstJido.GetJidoId(lstJido.SelectedIndex2);
                // GetJidoId and GetJidoNm are read before lstRemoveAt, which would shift
                // SelectedIndex2 to another row.
                tmpControl.ItemTxt = lstJido.GetJidoNm(lstJido.SelectedIndex2);
                // The slot shows the list's visible item text, while ItemTxt keeps the list row
                // text for putting the pupil back.
                tmpControl.Text = lstJido.SelectedItemText;

                // Removing the pupil from the list keeps each pupil either in the list or in one
                // slot, never in both.
                lstJido.lstRemoveAt(lstJido.SelectedIndex2);

                // リストに退避した項目を追加する
                if (!string.IsNullOrEmpty(tmp.ItemTxt))
                {
                    // The displaced pupil goes back to the list only when one was saved above; an
                    // empty slot adds nothing.
                    lstJido.lstAddRow(tmp.ItemVal, tmp.ItemTxt);
                }

                // Remembered so btnUndoSel can send this pupil back and the drop handler can move
                // the highlight.
                mlblSeitoSelectControl = tmpControl;
            }

            catch (Exception ex)
            {
                clsTel.subSystemError(ex, this);
            }
            finally
            {
                // EndUpdate matches the BeginUpdate call above; skipping it would leave the list
                // frozen without repaints.
                lstJido.lstJido.EndUpdate();
            }

        }

        /// <summary>
        /// Slots accept only string payloads, which both drag sources supply.
        /// </summary>
        private void lblSeitoName_DragEnter(object sender, DragEventArgs e)
        {
            try
            {
                // コントロールにデータが渡されたときのイベント
                if (e.Data.GetDataPresent(typeof(string)))
                {
                    e.Effect = DragDropEffects.Copy;
                }
            }
            catch (Exception ex)
            {
                clsTel.subSystemError(ex, this);
            }
        }

        /// <summary>
        /// Handles a drop onto a slot: from another slot the two contents are swapped; from the
        /// list the selected pupil is placed.
        /// </summary>
        private void lblSeitoName_DragDrop(object sender, DragEventArgs e)
        {
            try
            {
                // The non-short-circuit & evaluates both tests; with neither source recorded, for
                // example text dragged in from outside, the drop is ignored.
                if (mlblSeitoDragControl is null & mlstSeitoDragControl is null)
                    return;
                // コントロールにデータが渡されたときのイベント
                if (mlblSeitoDragControl != null)
                {
                    // Dropping a slot onto itself swaps it with itself, so its content stays the
                    // same but it becomes the highlighted selection.
                    var control = (clsTel.Label)sender;
                    // 入れ替え用に退避

                    var tmp = new clsTel.Label();
                    // A temporary label holds all three target values, so the swap works even when
                    // the target slot is empty.
                    tmp.ItemVal = control.ItemVal;
                    tmp.ItemTxt = control.ItemTxt;
                    tmp.Text = control.Text;

                    // リストにコントロールを設定
                    control.ItemVal = mlblSeitoDragControl.ItemVal;
                    control.ItemTxt = mlblSeitoDragControl.ItemTxt;
                    control.Text = mlblSeitoDragControl.Text;

                    // The source takes the target's old values; moving a pupil onto an empty slot
                    // therefore leaves the source empty.
                    mlblSeitoDragControl.ItemVal = tmp.ItemVal;
                    mlblSeitoDragControl.ItemTxt = tmp.ItemTxt;
                    mlblSeitoDragControl.Text = tmp.Text;

                    // The highlight moves to the slot just filled, and the source is cleared of
                    // it.
                    mlblSeitoDragControl.BackColor = Color.White;
                    // Uses the same yellow the text boxes use as ActiveBackColor to mark the
                    // current slot.
                    control.BackColor = Color.FromArgb(255, 255, 128);

                    // The drop target becomes the current slot, so btnUndoSel acts on where the
                    // pupil now is.
                    mlblSeitoSelectControl = control;
                    mlblSeitoDragControl = null;
                }
                else
                {
                    // Clears the previous highlight before the double-click handler picks a new
                    // current slot.
                    if (mlblSeitoSelectControl != null)
                        mlblSeitoSelectControl.BackColor = Color.White;
                    // Reuses the double-click placement; the coordinates do not matter, as only
                    // the button is checked.
                    lblSeitoName_MouseDoubleClick(RuntimeHelpers.GetObjectValue(sender), new MouseEventArgs(MouseButtons.Left, 0, 0, 0, 0));
                    // The double-click handler has just set mlblSeitoSelectControl to the target
                    // slot, which is highlighted here.
                    mlblSeitoSelectControl.BackColor = Color.FromArgb(255, 255, 128);
                    // Clearing the list source ends this drag, so a later drop without a new drag
                    // is ignored.
                    mlstSeitoDragControl = null;
                }
            }
            catch (Exception ex)
            {
                clsTel.subSystemError(ex, this);
            }
        }

        /// <summary>
        /// Starts a drag from a slot; the slot itself is recorded as the source, and its text is
        /// only the payload.
        /// </summary>
        private void lblSeitoName_MouseMove(object sender, MouseEventArgs e)
        {
            if (!mMouseDownPoint.IsEmpty)
            {
                // Slots dragged while empty are still tracked; a drop then swaps emptiness into
                // the target.
                var control = (clsTel.Label)sender;
                mlblSeitoDragControl = control;
                // Cleared before the blocking DoDragDrop call so move events during the drag
                // cannot start another one.
                mMouseDownPoint = Point.Empty;
                control.DoDragDrop(control.Text, DragDropEffects.Copy);
            }
        }

        /// <summary>
        /// 枠でボタンを押した位置を覚える(次の MouseMove でドラッグを始める)
        /// </summary>
        private void lblSeitoName_MouseDown(object sender, MouseEventArgs e)
        {
            // Shares mMouseDownPoint with the list, so whichever control got the last left press
            // decides the next drag's source.
            if (e.Button == MouseButtons.Left)
                mMouseDownPoint = new Point(e.X, e.Y);
        }

        private void lblSeitoName_MouseUp(object sender, MouseEventArgs e)
        {
            try
            {
                // Releasing the button without moving leaves only a click, which does not start a
                // drag.
                mMouseDownPoint = Point.Empty;
            }
            catch (Exception ex)
            {
                clsTel.subSystemError(ex, this);
            }
        }

        /// <summary>
        /// Returns the pupil in the current slot to the list; does nothing when no slot has been
        /// filled or selected since load.
        /// </summary>
        private void btnUndoSel_Click(object sender, EventArgs e)
        {

            clsTel.Label tmp;

            // mlblSeitoSelectControl is only set by a double-click or a drop, so right after load
            // this button has no effect.
            if (mlblSeitoSelectControl is null)
                return;

            tmp = new clsTel.Label();
            // 入れ替え用に退避
            if (!Equals(mlblSeitoSelectControl.Text, ""))
            {
                // An empty slot has no text and contributes nothing to the list.
                tmp.ItemVal = mlblSeitoSelectControl.ItemVal;
                tmp.ItemTxt = mlblSeitoSelectControl.ItemTxt;
            }

            // リストに退避した項目を追加する
            if (!string.IsNullOrEmpty(tmp.ItemTxt))
            {
                lstJido.lstAddRow(tmp.ItemVal, tmp.ItemTxt);
            }
            // The slot is emptied as lstJido_DragDrop does, so print and Excel find no pupil in it.
            mlblSeitoSelectControl.ItemVal = "";
            mlblSeitoSelectControl.ItemTxt = "";
            mlblSeitoSelectControl.Text = "";
        }

        /// <summary>
        /// Returns every pupil to the list after the user confirms message 6001; a No answer
        /// changes nothing.
        /// </summary>
        private void btnUndoAll_Click(object sender, EventArgs e)
        {
            if (ComShare.MS.clsMsg.ShowMessage(this, ComShare.MS.clsMsg.メッセージID._6001) == DialogResult.No)
                return;
            // Clears all 66 slots first, then rebuilds the whole list from C_CL.L_JD_BASE, so
            // pupils come back in the base order.
            subClearSeito();
            // The list is refilled from the base data rather than by moving slots one at a time,
            // so the result does not depend on which slots were filled.
            lstJido.SetListJido(C_CL.L_JD_BASE);
        }

        /// <summary>
        /// The base form's print button leads to ProcPrint; no data is saved first.
        /// </summary>
        protected override void OnPrintButton()
        {
            ProcPrint();
        }

        /// <summary>
        /// The base form's Excel button leads to ProcExcel.
        /// </summary>
        protected override void OnExcelButton()
        {
            ProcExcel();
        }

        /// <summary>
        /// Closing saves through ProcExecute; a database error rethrows after the rollback.
        /// </summary>
        protected override bool OnCloseButton()
        {
            return ProcExecute();
        }

        /// <summary>
        /// The first load passes true, so subAddhandler attaches the slot handlers exactly once.
        /// </summary>
        protected override void ModuleInitialize()
        {
            // OnPostClassDataReload passes false for later reloads.
            ModuleInitializeEx(true);
        }

        /// <summary>
        /// Order matters: slots are cleared and the list filled with every pupil, stored slot
        /// numbers are applied, and only then are the assigned pupils removed.
        /// </summary>
        private void ModuleInitializeEx(bool InitFlg)
        {

            // Used for each slot found by name in the loop below.
            clsTel.Label lbl = null;
            try
            {
                // Wraps the list refill and removals so the list repaints once, released in
                // finally.
                lstJido.lstJido.BeginUpdate();
                // Looks up this form's saved print settings by its Name; S01 holds the last chosen
                // report kind.
                var info = DBGlobal.G_TC.L_TC_PRINT_DEFAULT.FindData(Name);
                subClearSeito();
                lstJido.SetListJido(C_CL.L_JD_BASE);
                if (InitFlg)
                    subAddhandler();

                // An empty S01 keeps printResult unchanged, which is the enum's default value on a
                // first load.
                if (!string.IsNullOrEmpty(info.S01))
                {
                    printResult = (F_WHERE.SelectRpt)Conversions.ToInteger(info.S01);
                }

                // School name and phone are read through C_CL.TC, while the teacher fields below
                // come from DBGlobal.G_TC.
                txtSchoolName.Text = C_CL.TC.D_TC_INFO.Gako;
                txtSchoolTel.Text = C_CL.TC.D_TC_INFO.GakoTel;

                // An empty Tannin field falls back to TeacherNm, so the box is filled even before
                // a homeroom name has been saved.
                if (string.IsNullOrEmpty(DBGlobal.G_TC.D_TC_INFO.Tannin))
                {
                    txtTeacherName.Text = DBGlobal.G_TC.D_TC_INFO.TeacherNm;
                }
                else
                {
                    txtTeacherName.Text = DBGlobal.G_TC.D_TC_INFO.Tannin;
                }

                txtTeacherTel.Text = DBGlobal.G_TC.D_TC_INFO.TanninTel;

                // Renrakumo is the slot number 1 to 66; 0 means not placed. For example 7 becomes
                // "lblSeitoName07".
                foreach (var SD in C_CL.L_JD_BASE.LIST)
                {
                    if (SD.Renrakumo > 0)
                    {
                        // Find searches nested panels because of the true argument; [0] assumes
                        // the name exists, so numbers above 66 would throw.
                        lbl = (clsTel.Label)Controls.Find("lblSeitoName" + SD.Renrakumo.ToString().PadLeft(2, '0'), true)[0];
                        lbl.ItemVal = SD.JidoId;
                        // Rebuilds the list row text: roll number 5, with name N, gives " 5" + two
                        // spaces + N, matching what the list would hand back.
                        lbl.ItemTxt = SD.MeiboNo.ToString().PadLeft(2, ' ') + Strings.Space(2) + SD.Name;
                        lbl.Text = SD.Name;
                    }
                }
                // A second pass removes the assigned pupils by ID, so removals do not depend on
                // list positions.
                foreach (var SD in C_CL.L_JD_BASE.LIST)
                {
                    if (SD.Renrakumo > 0)
                    {
                        lstJido.lstRemoveAtId(SD.JidoId);
                    }
                }

                // The remark box is filled from the current class record, which ProcExecute writes
                // back.
                txtBiko.Text = C_CL.D_CL_INFO.Biko;
                txtSchoolName.Focus();
            }
            finally
            {
                lstJido.lstJido.EndUpdate();
            }
        }

        /// <summary>
        /// Empties all 66 slots and resets mhashRemoveSeitoItem; it does not touch the list or the
        /// highlight colours.
        /// </summary>
        private void subClearSeito()
        {
            int i;
            clsTel.Label lbl;
            try
            {
                {
                    // The padding gives two digits, "lblSeitoName01" to "lblSeitoName66", matching
                    // the designer names.
                    for (i = 1; i <= JIDO_LABEL_COUNT; i++)
                    {
                        lbl = (clsTel.Label)Controls.Find("lblSeitoName" + i.ToString().PadLeft(2, '0'), true)[0];
                        lbl.ItemVal = "";
                        lbl.ItemTxt = "";
                        lbl.Text = "";
                        lbl = null;
                    }
                }
                // Replaced with a new empty table on each clear; nothing else shown reads or fills
                // it.
                mhashRemoveSeitoItem = new Hashtable();
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// Must match the number of slot labels; every slot loop (clear, print, save, handler
        /// wiring) runs from 1 to this value.
        /// </summary>
        private int JIDO_LABEL_COUNT = 66;

        /// <summary>
        /// 入力チェック
        /// </summary>
        private bool fncCheckEntryData()
        {
            // LenB counts bytes, so 300 is 150 full-width characters, the same limit the message
            // names.
            if (ComShare.clsUtil.LenB(txtBiko.Text) > 300)
            {
                ComShare.MS.clsMsg.ShowMessage(this, ComShare.MS.clsMsg.メッセージID._23, "全角１５０以下");
                txtBiko.Focus();
                return false;
            }

            return true;
        }

        private F_WHERE.SelectRpt printResult;

        /// <summary>
        /// 印刷
        /// </summary>
        private void ProcPrint()
        {
            // The wait cursor is set before the check and again after the dialog, because the
            // dialog changes the cursor.
            Cursor.Current = Cursors.WaitCursor;

            // Invalid remark text stops printing before the selection dialog is shown.
            if (!fncCheckEntryData())
                return;

            var frm = new F_WHERE();
            {
                // Starts the dialog on the last choice, and stores the user's new choice only when
                // they confirm.
                frm.SelectRptKbn = printResult;
                if (frm.ShowDialog() == DialogResult.Cancel)
                {
                    return;
                }

                printResult = frm.SelectRptKbn;
            }

            Cursor.Current = Cursors.WaitCursor;
            var RptKbn = frm.SelectRptKbn;
            // The report kind's integer value picks the phone text and the report layout in
            // subPrintTel.
            subPrintTel((int)RptKbn);
        }

        /// <summary>
        /// Builds one data row holding all slots, so a report shows the whole tree from a single
        /// record.
        /// </summary>
        private void subPrintTel(int intFlg)
        {
            var dt = new DataTable();
            // NewRow is called before the columns are added; it still takes values for them below
            // and is added after the loop.
            DataRow dr = dt.NewRow();
            clsTel.Label lbl = null;
            string strTel = "";
            dt.Columns.Add("ClassName", Type.GetType("System.String"));
            dt.Columns.Add("SchoolName", Type.GetType("System.String"));
            dt.Columns.Add("SchoolTel", Type.GetType("System.String"));
            dt.Columns.Add("TeacherName", Type.GetType("System.String"));
            dt.Columns.Add("TeacherTel", Type.GetType("System.String"));
            // Adds a name and a phone column per slot, SeitoName1 to SeitoName66 and SeitoTel1 to
            // SeitoTel66, in the order the report reads them.
            for (int i = 1; i <= JIDO_LABEL_COUNT; i++)
            {
                dt.Columns.Add("SeitoName" + i, Type.GetType("System.String"));
                dt.Columns.Add("SeitoTel" + i, Type.GetType("System.String"));
            }
            dt.Columns.Add("Biko", Type.GetType("System.String"));
            dr["ClassName"] = string.Format("{0} 年 {1} 組", C_CL.D_CL_INFO.Nen.ToString(), C_CL.D_CL_INFO.Kumi);
            dr["SchoolName"] = txtSchoolName.Text;
            dr["SchoolTel"] = txtSchoolTel.Text;
            dr["TeacherName"] = txtTeacherName.Text;
            dr["TeacherTel"] = txtTeacherTel.Text;
            for (int i = 1; i <= JIDO_LABEL_COUNT; i++)
            {
                lbl = (clsTel.Label)Controls.Find("lblSeitoName" + i.ToString().PadLeft(2, '0'), true)[0];

                // Kind 1 uses Tel and kind 2 uses Telkin1; any other kind prints both separated by
                // CRLF, or whichever one is present, or nothing.
                if (intFlg == 1)
                {
                    strTel = C_CL.L_JD_BASE.FindData(lbl.ItemVal).Tel;
                }
                else if (intFlg == 2)
                {
                    strTel = C_CL.L_JD_BASE.FindData(lbl.ItemVal).Telkin1;
                }
                else if (!string.IsNullOrEmpty(C_CL.L_JD_BASE.FindData(lbl.ItemVal).Tel) & !string.IsNullOrEmpty(C_CL.L_JD_BASE.FindData(lbl.ItemVal).Telkin1))
                {
                    strTel = C_CL.L_JD_BASE.FindData(lbl.ItemVal).Tel + "\r\n" + C_CL.L_JD_BASE.FindData(lbl.ItemVal).Telkin1;
                }
                else if (!string.IsNullOrEmpty(C_CL.L_JD_BASE.FindData(lbl.ItemVal).Tel))
                {
                    strTel = C_CL.L_JD_BASE.FindData(lbl.ItemVal).Tel;
                }
                else if (!string.IsNullOrEmpty(C_CL.L_JD_BASE.FindData(lbl.ItemVal).Telkin1))
                {
                    strTel = C_CL.L_JD_BASE.FindData(lbl.ItemVal).Telkin1;
                }
                else
                {
                    strTel = string.Empty;
                }
                // Column names use the plain number, so slot 7 fills SeitoName7, while the label
                // is lblSeitoName07.
                dr["SeitoName" + i] = lbl.Text;
                dr["SeitoTel" + i] = strTel;
            }
            dr["Biko"] = txtBiko.Text;
            dt.Rows.Add(dr);

            // Only kind 3 uses the R_2Tel layout; every other kind, including 1 and 2, uses R_Tel.
            if (intFlg != 3)
            {
                var rpt = new R_Tel();
                rpt.DataSource = dt;
                // Both layouts print in landscape, then open in a modal viewer titled with the
                // form's Title and SubTitle.
                rpt.Document.Printer.Landscape = true;

                using (var frmViewer = new ComReport.ComViewer())
                {
                    frmViewer.Title = Title + SubTitle;
                    frmViewer.Report = rpt;
                    frmViewer.ShowDialog();
                }
                // The report is disposed after the viewer closes, since ShowDialog blocks until
                // then.
                rpt.Dispose();
            }
            else
            {
                var rpt2 = new R_2Tel();
                rpt2.DataSource = dt;
                rpt2.Document.Printer.Landscape = true;

                using (var frmViewer = new ComReport.ComViewer())
                {
                    frmViewer.Title = Title + SubTitle;
                    frmViewer.Report = rpt2;
                    frmViewer.ShowDialog();
                }
                rpt2.Dispose();
            }
        }

        /// <summary>
        /// Excelファイル作成
        /// </summary>
        private void ProcExcel()
        {
            var frm = new F_WHERE();
            frm.SelectRptKbn = printResult;
            // PrintMode false tells F_WHERE it is choosing for Excel output, yet the chosen kind
            // is still stored in printResult.
            frm.PrintMode = false;

            if (frm.ShowDialog() == DialogResult.Cancel)
            {
                return;
            }

            var RptKbn = frm.SelectRptKbn;

            printResult = frm.SelectRptKbn;

            // The suggested file name is year, class and file, for example "3年2組_電話連絡網.xlsx" for
            // year 3, class 2.
            string strExcelDate = C_CL.D_CL_INFO.Nen + "年" + C_CL.D_CL_INFO.Kumi + "組" + "_";
            string strExcelName;
            string strExcelPath = strExcelDate + EXL_SAVE_FILE;
            // An empty return means the user cancelled, and no file is written.
            strExcelName = ComShare.clsUtil.ExcelSaveFileDialog(this, EXL_TMP_FILE, strExcelPath);

            if (!string.IsNullOrEmpty(strExcelName))
            {
                MakeExcelFile(strExcelName, (int)RptKbn);
                // Message 16 is shown only after MakeExcelFile returns without an exception.
                ComShare.MS.clsMsg.ShowMessage(this, ComShare.MS.clsMsg.メッセージID._16);
            }
        }

        /// <summary>
        /// Fills the book opened from strExcelName cell by cell, following the fixed layout; slots
        /// are written as slot 01, slots 02 to 06, then ten groups of six.
        /// </summary>
        private void MakeExcelFile(string strExcelName, int intFlg)
        {
            clsTel.Label lbl = null;
            int intR, intC, i;
            string strClass;
            string strTel;
            int j;
            int k;
            int intNo;

            // Reuses the designer's ComExcel component; it is opened here and closed with
            // CloseBook(true) at the end.
            var xls = XlsCreator1;
            xls.OpenBook(strExcelName, string.Empty);

            // Also used as the sheet name and the title cell, for example "3 年 2 組".
            strClass = string.Format("{0} 年 {1} 組", C_CL.D_CL_INFO.Nen.ToString(), C_CL.D_CL_INFO.Kumi);

            xls.SheetName = strClass;

            // タイトル
            xls.Cell(ComShare.clsUtil.ExlR1C1ToA1(EU_Row_Title, EU_Col_Title)).Value = strClass;

            // 出力日
            xls.Cell(ComShare.clsUtil.ExlR1C1ToA1(EU_Row_Date, EU_Col_Data)).Value = "出力日:" + DateAndTime.Now.ToString("yyyy/MM/dd");
            // Right-aligns the date cell only; no other cell's format is changed.
            xls.Cell(ComShare.clsUtil.ExlR1C1ToA1(EU_Row_Date, EU_Col_Data)).Attr.HorizontalAlignment = JalvoRia.ExcelCreator.HorizontalAlignment.Right;

            // 学校名,電話番号
            xls.Cell(ComShare.clsUtil.ExlR1C1ToA1(EU_Row_Gako + 5, EU_Col_Gako)).Value = txtSchoolName.Text;
            // The school phone sits three rows below the school name, at row 27, column 1.
            xls.Cell(ComShare.clsUtil.ExlR1C1ToA1(EU_Row_Gako + 5 + 3, EU_Col_Gako)).Value = txtSchoolTel.Text;

            // 担任名,電話番号
            xls.Cell(ComShare.clsUtil.ExlR1C1ToA1(EU_Row_Teacher + 13, EU_Col_Gako)).Value = txtTeacherName.Text;
            // Teacher rows are 58 and 61, both in column 1.
            xls.Cell(ComShare.clsUtil.ExlR1C1ToA1(EU_Row_Teacher + 16, EU_Col_Gako)).Value = txtTeacherTel.Text;

            // 児童名01,電話番号01
            strTel = "";
            // The phone choice matches subPrintTel: kind 1 uses Tel, kind 2 uses Telkin1, and any
            // other kind combines whichever are present.
            if (intFlg == 1)
            {
                strTel = C_CL.L_JD_BASE.FindData(lblSeitoName01.ItemVal).Tel;
            }
            else if (intFlg == 2)
            {
                strTel = C_CL.L_JD_BASE.FindData(lblSeitoName01.ItemVal).Telkin1;
            }
            else if (!string.IsNullOrEmpty(C_CL.L_JD_BASE.FindData(lblSeitoName01.ItemVal).Tel) & !string.IsNullOrEmpty(C_CL.L_JD_BASE.FindData(lblSeitoName01.ItemVal).Telkin1))
            {
                strTel = C_CL.L_JD_BASE.FindData(lblSeitoName01.ItemVal).Tel + "\r\n" + C_CL.L_JD_BASE.FindData(lblSeitoName01.ItemVal).Telkin1;
            }
            else if (!string.IsNullOrEmpty(C_CL.L_JD_BASE.FindData(lblSeitoName01.ItemVal).Tel))
            {
                strTel = C_CL.L_JD_BASE.FindData(lblSeitoName01.ItemVal).Tel;
            }
            else if (!string.IsNullOrEmpty(C_CL.L_JD_BASE.FindData(lblSeitoName01.ItemVal).Telkin1))
            {
                strTel = C_CL.L_JD_BASE.FindData(lblSeitoName01.ItemVal).Telkin1;
            }
            else
            {
                strTel = string.Empty;
            }

            // Slot 01 has fixed cells: name at row 41, phone at row 43, column 1.
            xls.Cell(ComShare.clsUtil.ExlR1C1ToA1(41, EU_Col_Gako)).Value = lblSeitoName01.Text;
            xls.Cell(ComShare.clsUtil.ExlR1C1ToA1(43, EU_Col_Gako)).Value = strTel;

            // 児童名02-06,電話番号02-06
            intR = 0;
            intC = 0;
            i = 2;
            do
            {
                lbl = (clsTel.Label)Controls.Find("lblSeitoName" + i.ToString().PadLeft(2, '0'), true)[0];

                j = i - 2;
                // For slot i from 2 to 6, j = i - 2 gives name rows 7, 24, 41, 58 and 75 in column
                // 5.
                intR = 7 + 17 * j;
                intC = EU_Col_2St_Jido;

                if (intFlg == 1)
                {
                    strTel = C_CL.L_JD_BASE.FindData(lbl.ItemVal).Tel;
                }
                else if (intFlg == 2)
                {
                    strTel = C_CL.L_JD_BASE.FindData(lbl.ItemVal).Telkin1;
                }
                else if (!string.IsNullOrEmpty(C_CL.L_JD_BASE.FindData(lbl.ItemVal).Tel) & !string.IsNullOrEmpty(C_CL.L_JD_BASE.FindData(lbl.ItemVal).Telkin1))
                {
                    strTel = C_CL.L_JD_BASE.FindData(lbl.ItemVal).Tel + "\r\n" + C_CL.L_JD_BASE.FindData(lbl.ItemVal).Telkin1;
                }
                else if (!string.IsNullOrEmpty(C_CL.L_JD_BASE.FindData(lbl.ItemVal).Tel))
                {
                    strTel = C_CL.L_JD_BASE.FindData(lbl.ItemVal).Tel;
                }
                else if (!string.IsNullOrEmpty(C_CL.L_JD_BASE.FindData(lbl.ItemVal).Telkin1))
                {
                    strTel = C_CL.L_JD_BASE.FindData(lbl.ItemVal).Telkin1;
                }
                else
                {
                    strTel = string.Empty;
                }
                xls.Cell(ComShare.clsUtil.ExlR1C1ToA1(intR, intC)).Value = lbl.Text;
                // In every block the phone is written two rows below the pupil's name.
                xls.Cell(ComShare.clsUtil.ExlR1C1ToA1(intR + 2, intC)).Value = strTel;
                i = i + 1;
            }
            while (i <= 6);

            // 児童名07-66,電話番号07-66
            k = 1;
            i = 1;
            do
            {
                // Group 1 starts at row 3, and every later group adds 8 or 9 rows by parity,
                // ending on row 79 for group 10.
                if (i == 1)
                {
                    intR = 3;
                }
                else if (i % 2 == 0)
                {
                    intR = intR + EU_Row_Add_3St_Ev;
                }
                else
                {
                    intR = intR + EU_Row_Add_3St_Od;
                }
                k = k + 6;
                for (intNo = k; intNo <= k + 5; intNo++)
                {
                    lbl = (clsTel.Label)Controls.Find("lblSeitoName" + intNo.ToString().PadLeft(2, '0'), true)[0];
                    j = intNo - k;
                    // j runs from 0 to 5, giving columns 8, 10, 12, 14, 16 and 18; slot 66 lands
                    // at row 79, column 18.
                    intC = EU_Col_3St_Jido + j * 2;

                    if (intFlg == 1)
                    {
                        strTel = C_CL.L_JD_BASE.FindData(lbl.ItemVal).Tel;
                    }
                    else if (intFlg == 2)
                    {
                        strTel = C_CL.L_JD_BASE.FindData(lbl.ItemVal).Telkin1;
                    }
                    else if (!string.IsNullOrEmpty(C_CL.L_JD_BASE.FindData(lbl.ItemVal).Tel) & !string.IsNullOrEmpty(C_CL.L_JD_BASE.FindData(lbl.ItemVal).Telkin1))
                    {
                        strTel = C_CL.L_JD_BASE.FindData(lbl.ItemVal).Tel + "\r\n" + C_CL.L_JD_BASE.FindData(lbl.ItemVal).Telkin1;
                    }
                    else if (!string.IsNullOrEmpty(C_CL.L_JD_BASE.FindData(lbl.ItemVal).Tel))
                    {
                        strTel = C_CL.L_JD_BASE.FindData(lbl.ItemVal).Tel;
                    }
                    else if (!string.IsNullOrEmpty(C_CL.L_JD_BASE.FindData(lbl.ItemVal).Telkin1))
                    {
                        strTel = C_CL.L_JD_BASE.FindData(lbl.ItemVal).Telkin1;
                    }
                    else
                    {
                        strTel = string.Empty;
                    }
                    xls.Cell(ComShare.clsUtil.ExlR1C1ToA1(intR, intC)).Value = lbl.Text;
                    xls.Cell(ComShare.clsUtil.ExlR1C1ToA1(intR + 2, intC)).Value = strTel;
                }
                i = i + 1;
            }
            while (i <= 10);

            // 備考
            xls.Cell(ComShare.clsUtil.ExlR1C1ToA1(EU_Row_Biko, EU_Col_Biko)).Value = txtBiko.Text;

            // CloseBook(true) closes the book after every cell is written; an exception before it
            // leaves the book open.
            xls.CloseBook(true);

            xls = null;
        }
        /// <summary>
        /// Saves in one transaction: print setting, teacher and school fields, class remark, then
        /// each pupil's slot number. Commit returns true, and any error rolls back and rethrows, so
        /// false never comes back.
        /// </summary>
        private bool ProcExecute()
        {
            bool funcRet = default;

            try
            {
                // DBとの接続
                DBGlobal.G_DB.Connect();

                try
                {
                    // トランザクションを開始する
                    DBGlobal.G_DB.BeginTransaction();

                    // printResult is stored first so the next load restores the last chosen report
                    // kind.
                    var pd = SetTC_PRINT_DEFAULT();
                    DBGlobal.G_TC.L_TC_PRINT_DEFAULT.SetData(pd);
                    DBGlobal.G_TC.L_TC_PRINT_DEFAULT.updateM_PRINT_DEFAULT();

                    DBGlobal.G_TC.D_TC_INFO.Tannin = txtTeacherName.Text;
                    DBGlobal.G_TC.D_TC_INFO.TanninTel = txtTeacherTel.Text;
                    DBGlobal.G_TC.D_TC_INFO.Gako = txtSchoolName.Text;
                    DBGlobal.G_TC.D_TC_INFO.GakoTel = txtSchoolTel.Text;
                    // The four text boxes are copied into the shared teacher record before it is
                    // written, so later readers in this session see the new values too.
                    DBGlobal.G_TC.D_TC_INFO.updateM_SENSEI(DBGlobal.G_DB);

                    {
                        // The class record is found by the global current class ID, not by the
                        // C_CL.D_CL_INFO object that ModuleInitializeEx read the remark from.
                        var classInfo = C_CL.L_CL_INFO.FindData(ComShare.GL.clsGlobal.G_ClassId);
                        classInfo.Biko = txtBiko.Text;
                        C_CL.L_CL_INFO.SetData(classInfo);
                        C_CL.L_CL_INFO.updateM_CLASS(DBGlobal.G_TC.D_TC_INFO);
                    }

                    clsTel.Label lbl = null;

                    // 割当てる児童情報を更新
                    for (int i = 1; i <= JIDO_LABEL_COUNT; i++)
                    {
                        lbl = (clsTel.Label)Controls.Find("lblSeitoName" + i.ToString().PadLeft(2, '0'), true)[0];

                        // A slot counts as filled only by its visible text, and its pupil is found
                        // by ItemVal; the slot number becomes that pupil's Renrakumo.
                        if (!Equals(lbl.Text, ""))
                        {
                            var tour_detail = C_CL.L_JD_BASE.FindData(lbl.ItemVal);
                            tour_detail.Renrakumo = i;
                            C_CL.L_JD_BASE.SetData(tour_detail);
                        }
                    }

                    // 割り当てられていない児童の情報を更新
                    for (int i = 0; i <= lstJido.Items.Count - 1; i++)
                    {
                        var tour_detail = C_CL.L_JD_BASE.FindData(lstJido.GetJidoId(i));
                        tour_detail.Renrakumo = 0;
                        C_CL.L_JD_BASE.SetData(tour_detail);
                    }

                    // 児童情報を登録
                    C_CL.L_JD_BASE.updateD_JIDO(DBGlobal.G_TC.D_TC_INFO);

                    // トランザクションをコミットする
                    DBGlobal.G_DB.Commit();
                    // Set only after the commit; the catch rethrows, so an exception skips this
                    // line.
                    funcRet = true;
                }
                catch (Exception)
                {
                    // エラー発生時トランザクションをロールバックする
                    DBGlobal.G_DB.RollBack();
                    throw;
                }
            }
            finally
            {
                // DBとの接続を解除
                DBGlobal.G_DB.DisConnect(true);
            }

            return funcRet;
        }

        private ComTeacher.TC_PRINT_DEFAULT SetTC_PRINT_DEFAULT()
        {
            // Works on the record found by this form's Name, the same lookup ModuleInitializeEx
            // uses, and returns it for SetData.
            var info = DBGlobal.G_TC.L_TC_PRINT_DEFAULT.FindData(Name);
            {
                info.TeacherId = ComShare.GL.clsGlobal.G_TeacherId;
                info.Title = Name;
                // The enum is stored as an integer string, which ModuleInitializeEx turns back
                // with Conversions.ToInteger.
                info.S01 = Conversions.ToString((int)printResult);
            }
            return info;
        }

        /// <summary>
        /// Wires drag, drop and double-click handlers on all 66 slots; called only when InitFlg is
        /// true, so each slot gets one subscription.
        /// </summary>
        private void subAddhandler()
        {
            clsTel.Label lbl = null;
            int i;

            try
            {
                lstJido.MouseDown += lstJido_MouseDown;
                lstJido.MouseMove += lstJido_MouseMove;
                lstJido.MouseUp += lstJido_MouseUp;
                for (i = 1; i <= JIDO_LABEL_COUNT; i++)
                {
                    // Finding labels by name keeps the wiring tied to the designer names
                    // lblSeitoName01 to lblSeitoName66.
                    lbl = (clsTel.Label)Controls.Find("lblSeitoName" + i.ToString().PadLeft(2, '0'), true)[0];
                    lbl.DragEnter += lblSeitoName_DragEnter;
                    lbl.DragDrop += lblSeitoName_DragDrop;
                    lbl.MouseDown += lblSeitoName_MouseDown;
                    lbl.MouseUp += lblSeitoName_MouseUp;
                    lbl.MouseMove += lblSeitoName_MouseMove;
                    lbl.MouseDoubleClick += lblSeitoName_MouseDoubleClick;
                }
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }
    }
}
