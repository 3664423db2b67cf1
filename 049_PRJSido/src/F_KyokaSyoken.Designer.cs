using System;
using System.ComponentModel;
using System.Diagnostics;
using System.Drawing;
using System.Runtime.CompilerServices;
using Microsoft.VisualBasic;
using Microsoft.VisualBasic.CompilerServices;
using System.Windows.Forms;

namespace PRJ_Sido
{
    [global::Microsoft.VisualBasic.CompilerServices.DesignerGenerated()]
    public partial class F_KyokaSyoken : ComControl.ComHimaFormC
    {
        private System.ComponentModel.IContainer components;
        private System.Windows.Forms.Label _Label8;
        private System.Windows.Forms.Label _Label9;
        private System.Windows.Forms.Label _Label10;
        private System.Windows.Forms.Label _Label14;
        private System.Windows.Forms.Label _Label15;
        private System.Windows.Forms.Label _Label7;
        private ComControl.ComListJido _lstJido;
        private ComControl.ComHimaButton _btnAllInput;
        private ComControl.ComHimaButton _btnPasteAyumi;
        private ComControl.ComEdit _txtSyoken;
        private System.Windows.Forms.Label _lblGaki9;
        private ComControl.ComHimaSubPanel _pnlKeisiki;
        private ComControl.ComRadioButton _rdbKeisiki2;
        private ComControl.ComRadioButton _rdbKeisiki1;
        private ComSpread.ComSpread _FpSpreadKou;
        private FarPoint.Win.Spread.SheetView _FpSpreadKou_Sheet1;

        internal virtual System.Windows.Forms.Label Label8
        {
            [DebuggerNonUserCode()]
            get
            {
                return _Label8;
            }

            [MethodImpl(MethodImplOptions.Synchronized), DebuggerNonUserCode()]
            set
            {
                _Label8 = value;
            }
        }

        internal virtual System.Windows.Forms.Label Label9
        {
            [DebuggerNonUserCode()]
            get
            {
                return _Label9;
            }

            [MethodImpl(MethodImplOptions.Synchronized), DebuggerNonUserCode()]
            set
            {
                _Label9 = value;
            }
        }

        internal virtual System.Windows.Forms.Label Label10
        {
            [DebuggerNonUserCode()]
            get
            {
                return _Label10;
            }

            [MethodImpl(MethodImplOptions.Synchronized), DebuggerNonUserCode()]
            set
            {
                _Label10 = value;
            }
        }

        internal virtual System.Windows.Forms.Label Label14
        {
            [DebuggerNonUserCode()]
            get
            {
                return _Label14;
            }

            [MethodImpl(MethodImplOptions.Synchronized), DebuggerNonUserCode()]
            set
            {
                _Label14 = value;
            }
        }
        internal virtual System.Windows.Forms.Label Label15
        {
            [DebuggerNonUserCode()]
            get
            {
                return _Label15;
            }

            [MethodImpl(MethodImplOptions.Synchronized), DebuggerNonUserCode()]
            set
            {
                _Label15 = value;
            }
        }
        internal virtual System.Windows.Forms.Label Label7
        {
            [DebuggerNonUserCode()]
            get
            {
                return _Label7;
            }

            [MethodImpl(MethodImplOptions.Synchronized), DebuggerNonUserCode()]
            set
            {
                _Label7 = value;
            }
        }
        internal virtual ComControl.ComListJido lstJido
        {
            [DebuggerNonUserCode()]
            get
            {
                return _lstJido;
            }

            [MethodImpl(MethodImplOptions.Synchronized), DebuggerNonUserCode()]
            set
            {
                ComControl.ComListJido.SelectedIndexChangedEventHandler handler = lstJido_SelectedIndexChanged;
                if (_lstJido != null)
                {
                    _lstJido.SelectedIndexChanged -= handler;
                }

                _lstJido = value;
                if (_lstJido != null)
                {
                    _lstJido.SelectedIndexChanged += handler;
                }
            }
        }

        internal virtual ComControl.ComHimaButton btnAllInput
        {
            [DebuggerNonUserCode()]
            get
            {
                return _btnAllInput;
            }

            [MethodImpl(MethodImplOptions.Synchronized), DebuggerNonUserCode()]
            set
            {
                System.EventHandler handler = btnAllInput_Click;
                if (_btnAllInput != null)
                {
                    _btnAllInput.Click -= handler;
                }

                _btnAllInput = value;
                if (_btnAllInput != null)
                {
                    _btnAllInput.Click += handler;
                }
            }
        }

        internal virtual ComControl.ComHimaButton btnPasteAyumi
        {
            [DebuggerNonUserCode()]
            get
            {
                return _btnPasteAyumi;
            }

            [MethodImpl(MethodImplOptions.Synchronized), DebuggerNonUserCode()]
            set
            {
                System.EventHandler handler = btnPasteAyumi_Click;
                if (_btnPasteAyumi != null)
                {
                    _btnPasteAyumi.Click -= handler;
                }

                _btnPasteAyumi = value;
                if (_btnPasteAyumi != null)
                {
                    _btnPasteAyumi.Click += handler;
                }
            }
        }
        internal virtual ComControl.ComEdit txtSyoken
        {
            [DebuggerNonUserCode()]
            get
            {
                return _txtSyoken;
            }

            [MethodImpl(MethodImplOptions.Synchronized), DebuggerNonUserCode()]
            set
            {
                System.EventHandler handler = txtSyoken_Enter;
                if (_txtSyoken != null)
                {
                    _txtSyoken.Enter -= handler;
                }

                _txtSyoken = value;
                if (_txtSyoken != null)
                {
                    _txtSyoken.Enter += handler;
                }
            }
        }
        internal virtual System.Windows.Forms.Label lblGaki9
        {
            [DebuggerNonUserCode()]
            get
            {
                return _lblGaki9;
            }

            [MethodImpl(MethodImplOptions.Synchronized), DebuggerNonUserCode()]
            set
            {
                _lblGaki9 = value;
            }
        }
        internal virtual ComControl.ComHimaSubPanel pnlKeisiki
        {
            [DebuggerNonUserCode()]
            get
            {
                return _pnlKeisiki;
            }

            [MethodImpl(MethodImplOptions.Synchronized), DebuggerNonUserCode()]
            set
            {
                _pnlKeisiki = value;
            }
        }
        internal virtual ComControl.ComRadioButton rdbKeisiki2
        {
            [DebuggerNonUserCode()]
            get
            {
                return _rdbKeisiki2;
            }

            [MethodImpl(MethodImplOptions.Synchronized), DebuggerNonUserCode()]
            set
            {
                _rdbKeisiki2 = value;
            }
        }

        internal virtual ComControl.ComRadioButton rdbKeisiki1
        {
            [DebuggerNonUserCode()]
            get
            {
                return _rdbKeisiki1;
            }

            [MethodImpl(MethodImplOptions.Synchronized), DebuggerNonUserCode()]
            set
            {
                System.EventHandler handler = rdbKeisiki1_CheckedChangedHandler;
                if (_rdbKeisiki1 != null)
                {
                    _rdbKeisiki1.CheckedChanged -= handler;
                }

                _rdbKeisiki1 = value;
                if (_rdbKeisiki1 != null)
                {
                    _rdbKeisiki1.CheckedChanged += handler;
                }
            }
        }

        internal virtual ComSpread.ComSpread FpSpreadKou
        {
            [DebuggerNonUserCode()]
            get
            {
                return _FpSpreadKou;
            }

            [MethodImpl(MethodImplOptions.Synchronized), DebuggerNonUserCode()]
            set
            {
                _FpSpreadKou = value;
            }
        }
        internal virtual FarPoint.Win.Spread.SheetView FpSpreadKou_Sheet1
        {
            [DebuggerNonUserCode()]
            get
            {
                return _FpSpreadKou_Sheet1;
            }

            [MethodImpl(MethodImplOptions.Synchronized), DebuggerNonUserCode()]
            set
            {
                _FpSpreadKou_Sheet1 = value;
            }
        }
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

        [DebuggerStepThrough()]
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
            this.btnPasteAyumi = new ComControl.ComHimaButton();
            this.btnAllInput = new ComControl.ComHimaButton();
            this.txtSyoken = new ComControl.ComEdit();
            this.lblGaki9 = new System.Windows.Forms.Label();
            this.pnlKeisiki = new ComControl.ComHimaSubPanel();
            this.rdbKeisiki2 = new ComControl.ComRadioButton();
            this.rdbKeisiki1 = new ComControl.ComRadioButton();
            this.FpSpreadKou = new ComSpread.ComSpread();
            this.FpSpreadKou_Sheet1 = new FarPoint.Win.Spread.SheetView();
            FarPoint.Win.Spread.DefaultScrollBarRenderer ScrollBarRenderer1 = new FarPoint.Win.Spread.DefaultScrollBarRenderer();
            FarPoint.Win.LineBorder H姓ColumnFooterDefaultBorder = new FarPoint.Win.LineBorder(System.Drawing.Color.Black);
            FarPoint.Win.LineBorder E組No_ColumnFooterDefaultBorder = new FarPoint.Win.LineBorder(System.Drawing.Color.Black);
            FarPoint.Win.Spread.DefaultScrollBarRenderer ScrollBarRenderer2 = new FarPoint.Win.Spread.DefaultScrollBarRenderer();
            FarPoint.Win.Spread.InputMap SpreadActions1 = new FarPoint.Win.Spread.InputMap();
            FarPoint.Win.Spread.InputMap SpreadActions2 = new FarPoint.Win.Spread.InputMap();
            FarPoint.Win.Spread.Keystroke keystroke;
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
            ((System.ComponentModel.ISupportInitialize)this.txtSyoken).BeginInit();
            this.pnlKeisiki.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)this.FpSpreadKou).BeginInit();
            ((System.ComponentModel.ISupportInitialize)this.FpSpreadKou_Sheet1).BeginInit();
            this.SuspendLayout();
            // 
            // pnlRight
            // 
            this.pnlRight.ArrangeValue = 10;
            this.pnlRight.Controls.Add(this.pnlKeisiki);
            this.pnlRight.Controls.Add(this.btnAllInput);
            this.pnlRight.Controls.Add(this.btnPasteAyumi);
            // 
            // btnCancel
            // 
            this.btnCancel.ImageName = "登録して戻る";
            this.btnCancel.Location = new System.Drawing.Point(850, 12);
            this.btnCancel.Size = new System.Drawing.Size(139, 33);
            // 
            // pnlFill
            // 
            this.pnlFill.Controls.Add(this.FpSpreadKou);
            this.pnlFill.Controls.Add(this.txtSyoken);
            this.pnlFill.Controls.Add(this.lblGaki9);
            this.pnlFill.Controls.Add(this.lstJido);
            // 
            // cmbSubject
            // 
            this.cmbSubject.Location = new System.Drawing.Point(32, 7);
            // 
            // btnExcel
            // 
            this.btnExcel.Location = new System.Drawing.Point(744, 7);
            // 
            // pnlUndoRedo
            // 
            this.pnlUndoRedo.Location = new System.Drawing.Point(932, 65);
            // 
            // Label7
            // 
            this.Label7.Font = new System.Drawing.Font("ＭＳ ゴシック", 12F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, Convert.ToByte(128));
            this.Label7.Location = new System.Drawing.Point(10, 0);
            this.Label7.Name = "Label7";
            this.Label7.Size = new System.Drawing.Size(472, 23);
            this.Label7.TabIndex = 1463;
            this.Label7.Text = "児童を選択して、総合的な学習の評価を入力してください。";
            this.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            // 
            // Label8
            // 
            this.Label8.AutoSize = true;
            this.Label8.Location = new System.Drawing.Point(811, 7);
            this.Label8.Name = "Label8";
            this.Label8.Size = new System.Drawing.Size(93, 12);
            this.Label8.TabIndex = 1516;
            this.Label8.Text = "にリンクしています。";
            this.Label8.TextAlign = System.Drawing.ContentAlignment.BottomLeft;
            // 
            // Label9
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
            // Label10
            // 
            this.Label10.AutoSize = true;
            this.Label10.Location = new System.Drawing.Point(663, 7);
            this.Label10.Name = "Label10";
            this.Label10.Size = new System.Drawing.Size(103, 12);
            this.Label10.TabIndex = 1517;
            this.Label10.Text = "で貼り付けできます。";
            this.Label10.TextAlign = System.Drawing.ContentAlignment.BottomLeft;
            // 
            // Label14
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
            // Label15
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
            // lstJido
            // 
            this.lstJido.Location = new System.Drawing.Point(2, 2);
            this.lstJido.Margin = new System.Windows.Forms.Padding(10);
            this.lstJido.Name = "lstJido";
            this.lstJido.SelectedIndex = -1;
            this.lstJido.SelectedValue = "";
            this.lstJido.Size = new System.Drawing.Size(160, 552);
            this.lstJido.TabIndex = 0;
            // 
            // btnPasteAyumi
            // 
            this.btnPasteAyumi.BackColor = System.Drawing.Color.Transparent;
            this.btnPasteAyumi.ImageName = "通知表評価の貼り付け";
            this.btnPasteAyumi.Location = new System.Drawing.Point(14, 3);
            this.btnPasteAyumi.Name = "btnPasteAyumi";
            this.btnPasteAyumi.Size = new System.Drawing.Size(185, 33);
            this.btnPasteAyumi.TabIndex = 4;
            // 
            // btnAllInput
            // 
            this.btnAllInput.BackColor = System.Drawing.Color.Transparent;
            this.btnAllInput.ImageName = "B_一覧表入力";
            this.btnAllInput.Location = new System.Drawing.Point(14, 532);
            this.btnAllInput.Name = "btnAllInput";
            this.btnAllInput.Size = new System.Drawing.Size(185, 33);
            this.btnAllInput.TabIndex = 6;
            // 
            // txtSyoken
            // 
            this.txtSyoken.ActiveBackColor = System.Drawing.Color.FromArgb(255, 255, 128);
            this.txtSyoken.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
            this.txtSyoken.Font = new System.Drawing.Font("ＭＳ ゴシック", 10F);
            this.txtSyoken.ImeMode = System.Windows.Forms.ImeMode.Hiragana;
            this.txtSyoken.Location = new System.Drawing.Point(162, 35);
            this.txtSyoken.Multiline = true;
            this.txtSyoken.Name = "txtSyoken";
            this.txtSyoken.NoChangeBackColor = false;
            this.txtSyoken.ScrollBarControl = true;
            this.txtSyoken.ScrollBars = System.Windows.Forms.ScrollBars.Vertical;
            this.txtSyoken.Size = new System.Drawing.Size(711, 519);
            this.txtSyoken.TabIndex = 4;
            this.txtSyoken.TagSave = false;
            this.txtSyoken.TextHAlign = GrapeCity.Win.Input.Interop.AlignHorizontal.Left;
            this.txtSyoken.TextVAlign = GrapeCity.Win.Input.Interop.AlignVertical.Top;
            // 
            // lblGaki9
            // 
            this.lblGaki9.BackColor = System.Drawing.Color.FromArgb(230, 225, 205);
            this.lblGaki9.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
            this.lblGaki9.Font = new System.Drawing.Font("ＭＳ ゴシック", 11.25F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, Convert.ToByte(128));
            this.lblGaki9.ForeColor = System.Drawing.        Color.FromArgb(110, 90, 75);
            this.lblGaki9.Location = new System.Drawing.Point(162, 2);
            this.lblGaki9.Name = "lblGaki9";
            this.lblGaki9.Size = new System.Drawing.Size(711, 34);
            this.lblGaki9.TabIndex = 2631;
            this.lblGaki9.Text = "教科別所見";
            this.lblGaki9.TextAlign = System.Drawing.ContentAlignment.MiddleCenter;
            // 
            // pnlKeisiki
            // 
            this.pnlKeisiki.ArrangeValue = 2;
            this.pnlKeisiki.BackColor = System.Drawing.Color.White;
            this.pnlKeisiki.Controls.Add(this.rdbKeisiki2);
            this.pnlKeisiki.Controls.Add(this.rdbKeisiki1);
            this.pnlKeisiki.Font = new System.Drawing.Font("メイリオ", 11F, System.Drawing.FontStyle.Bold);
            this.pnlKeisiki.Location = new System.Drawing.Point(0, 46);
            this.pnlKeisiki.Name = "pnlKeisiki";
            this.pnlKeisiki.Padding = new System.Windows.Forms.Padding(10);
            this.pnlKeisiki.Size = new System.Drawing.Size(212, 65);
            this.pnlKeisiki.TabIndex = 7;
            this.pnlKeisiki.Title = "形式の切替";
            // 
            // rdbKeisiki2
            // 
            this.rdbKeisiki2.AutoSize = true;
            this.rdbKeisiki2.Font = new System.Drawing.Font("ＭＳ ゴシック", 11.25F);
            this.rdbKeisiki2.Location = new System.Drawing.Point(107, 34);
            this.rdbKeisiki2.Name = "rdbKeisiki2";
            this.rdbKeisiki2.Size = new System.Drawing.Size(89, 19);
            this.rdbKeisiki2.TabIndex = 0;
            this.rdbKeisiki2.TabStop = true;
            this.rdbKeisiki2.Text = "教科ごと";
            this.rdbKeisiki2.UseVisualStyleBackColor = true;
            // 
            // rdbKeisiki1
            // 
            this.rdbKeisiki1.AutoSize = true;
            this.rdbKeisiki1.Font = new System.Drawing.Font("ＭＳ ゴシック", 11.25F);
            this.rdbKeisiki1.Location = new System.Drawing.Point(24, 34);
            this.rdbKeisiki1.Name = "rdbKeisiki1";
            this.rdbKeisiki1.Size = new System.Drawing.Size(57, 19);
            this.rdbKeisiki1.TabIndex = 0;
            this.rdbKeisiki1.TabStop = true;
            this.rdbKeisiki1.Text = "１枠";
            this.rdbKeisiki1.UseVisualStyleBackColor = true;
            // 
            // FpSpreadKou
            // 
            this.FpSpreadKou.AccessibleDescription = "FpSpreadKou, Sheet1, Row 0, Column 0, 教科";
            this.FpSpreadKou.AllowUserToTouchZoom = false;
            this.FpSpreadKou.AllowUserZoom = false;
            this.FpSpreadKou.Anchor = System.Windows.Forms.AnchorStyles.Left | System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Bottom;
            this.FpSpreadKou.BackColor = System.Drawing.Color.LightYellow;
            this.FpSpreadKou.BorderCollapse = FarPoint.Win.Spread.BorderCollapse.Collapse;
            this.FpSpreadKou.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
            this.FpSpreadKou.CellModified = false;
            this.FpSpreadKou.ClipboardPasteFlg = true;
            this.FpSpreadKou.ColumnsFromExcel = 1;
            this.FpSpreadKou.ColumnSplitBoxPolicy = FarPoint.Win.Spread.SplitBoxPolicy.Never;
            this.FpSpreadKou.EditCell = null;
            this.FpSpreadKou.EditModePermanent = true;
            this.FpSpreadKou.EditModeReplace = true;
            this.FpSpreadKou.EnterMove = true;
            this.FpSpreadKou.ExcelPaste = false;
            this.FpSpreadKou.FirstExecActionH = ComSpread.ComSpread.先頭セルアクション.NOP;
            this.FpSpreadKou.FirstExecActionV = ComSpread.ComSpread.先頭セルアクション.NOP;
            this.FpSpreadKou.FocusRenderer = new FarPoint.Win.Spread.SolidFocusIndicatorRenderer(System.Drawing.Color.FromArgb(255, 128, 128), 1);
            this.FpSpreadKou.Font = new System.Drawing.Font("ＭＳ ゴシック", 9F);
            this.FpSpreadKou.HorizontalScrollBar.Buttons = new FarPoint.Win.Spread.FpScrollBarButtonCollection("BackwardLineButton,ThumbTrack,ForwardLineButton");
            this.FpSpreadKou.HorizontalScrollBar.Name = "";
            this.FpSpreadKou.HorizontalScrollBar.Renderer = ScrollBarRenderer1;
            this.FpSpreadKou.HorizontalScrollBar.TabIndex = 0;
            this.FpSpreadKou.HorizontalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.Always;
            this.FpSpreadKou.ImeMode = System.Windows.Forms.ImeMode.Hiragana;
            this.FpSpreadKou.LastExecActionH = ComSpread.ComSpread.最終セルアクション.NOP;
            this.FpSpreadKou.LastExecActionV = ComSpread.ComSpread.最終セルアクション.NOP;
            this.FpSpreadKou.Location = new System.Drawing.Point(162, 2);
            this.FpSpreadKou.MoveCellAction = ComSpread.ComSpread.カーソル方向.NOP;
            this.FpSpreadKou.Name = "FpSpreadKou";
            this.FpSpreadKou.PairSpread = null;
            this.FpSpreadKou.PanningMode = FarPoint.Win.Spread.SpreadPanningMode.Both;
            this.FpSpreadKou.PasteFromExcel = true;
            this.FpSpreadKou.PasteNextSpread = null;
            this.FpSpreadKou.RetainSelectionBlock = false;
            this.FpSpreadKou.RowSplitBoxPolicy = FarPoint.Win.Spread.SplitBoxPolicy.Never;
            this.FpSpreadKou.ScrollBarControl = true;
            this.FpSpreadKou.ScrollBarTrackPolicy = FarPoint.Win.Spread.ScrollBarTrackPolicy.Both;
            this.FpSpreadKou.SetContextMenu = true;
            this.FpSpreadKou.Sheets.AddRange(new FarPoint.Win.Spread.SheetView[] {
            this.FpSpreadKou_Sheet1});
            this.FpSpreadKou.ShiftTabKeyAction = ComSpread.ComSpread.移動方向.上方向;
            this.FpSpreadKou.ShowGrippersInEditingStatus = false;
            this.FpSpreadKou.Size = new System.Drawing.Size(711, 552);
            this.FpSpreadKou.SubjectWordWrapEndRow = null;
            this.FpSpreadKou.SubjectWordWrapPairMoveRow = -1;
            this.FpSpreadKou.SubjectWordWrapStaRow = null;
            this.FpSpreadKou.TabIndex = 2632;
            this.FpSpreadKou.TabKeyAction = ComSpread.ComSpread.移動方向.右方向;
            this.FpSpreadKou.TangenWordWrapEndColumn = null;
            this.FpSpreadKou.TangenWordWrapStaColumn = null;
            this.FpSpreadKou.VerticalScrollBar.Buttons =  new FarPoint.Win.Spread.FpScrollBarButtonCollection("BackwardLineButton,ThumbTrack,ForwardLineButton");
            this.FpSpreadKou.VerticalScrollBar.Name = "";
            this.FpSpreadKou.VerticalScrollBar.Renderer = ScrollBarRenderer2;
            this.FpSpreadKou.VerticalScrollBar.TabIndex = 9;
            keystroke = new FarPoint.Win.Spread.Keystroke(System.Windows.Forms.Keys.C, System.Windows.Forms.Keys.Control);
            SpreadActions1.Put(keystroke, global::FarPoint.Win.Spread.SpreadActions.ClipboardCopyAsStringSkipHidden);
            this.FpSpreadKou.SetInputMap(FarPoint.Win.Spread.InputMapMode.WhenFocused, FarPoint.Win.Spread.OperationMode.Normal, SpreadActions1);
            keystroke = new FarPoint.Win.Spread.Keystroke(System.Windows.Forms.Keys.Return, System.Windows.Forms.Keys.None);
            SpreadActions2.Put(keystroke, "CustomSimpleActionNextEnter");
            keystroke = new FarPoint.Win.Spread.Keystroke(System.Windows.Forms.Keys.Down, System.Windows.Forms.Keys.None);
            SpreadActions2.Put(keystroke, "CustomSimpleActionNextDown");
            keystroke = new FarPoint.Win.Spread.Keystroke(System.Windows.Forms.Keys.Up, System.Windows.Forms.Keys.None);
            SpreadActions2.Put(keystroke, "CustomSimpleActionNextUp");
            keystroke = new FarPoint.Win.Spread.Keystroke(System.Windows.Forms.Keys.Tab, System.Windows.Forms.Keys.None);
            SpreadActions2.Put(keystroke, "CustomSimpleActionNextTab");
            keystroke = new FarPoint.Win.Spread.Keystroke(System.Windows.Forms.Keys.Tab, System.Windows.Forms.Keys.Shift);
            SpreadActions2.Put(keystroke, "CustomSimpleActionNextShiftTab");
            this.FpSpreadKou.SetInputMap(FarPoint.Win.Spread.InputMapMode.WhenAncestorOfFocused, FarPoint.Win.Spread.OperationMode.Normal, SpreadActions2);
            this.FpSpreadKou.SetViewportLeftColumn(0, 0, 2);
            this.FpSpreadKou.SetViewportTopRow(0, 0, 1);
            this.FpSpreadKou.SetActiveViewport(0, -1, -1);
            // 
            // FpSpreadKou_Sheet1
            // 
            this.FpSpreadKou_Sheet1.Reset();
            this.FpSpreadKou_Sheet1.SheetName = "Sheet1";
            // Formulas 及び UserFilter の情報を保持するには、他のシートに対し Reset を呼び出す必要があります。
            this.FpSpreadKou_Sheet1.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.R1C1;
            this.FpSpreadKou_Sheet1.ColumnCount = 2;
            this.FpSpreadKou_Sheet1.ColumnFooter.RowCount = 0;
            this.FpSpreadKou_Sheet1.RowCount = 1;
            this.FpSpreadKou_Sheet1.Cells.Get(0, 0).BackColor = System.Drawing.Color.FromArgb(230, 225, 205);
            this.FpSpreadKou_Sheet1.Cells.Get(0, 0).Border = H姓ColumnFooterDefaultBorder;
            this.FpSpreadKou_Sheet1.Cells.Get(0, 0).Font = new System.Drawing.Font("ＭＳ ゴシック", 10F, System.Drawing.FontStyle.Bold);
            this.FpSpreadKou_Sheet1.Cells.Get(0, 0).ForeColor = System.Drawing.Color.FromArgb(110, 90, 75);
            this.FpSpreadKou_Sheet1.Cells.Get(0, 0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center;
            this.FpSpreadKou_Sheet1.Cells.Get(0, 0).ImeMode = System.Windows.Forms.ImeMode.Hiragana;
            this.FpSpreadKou_Sheet1.Cells.Get(0, 0).Locked = true;
            this.FpSpreadKou_Sheet1.Cells.Get(0, 0).TabStop = false;
            this.FpSpreadKou_Sheet1.Cells.Get(0, 0).Value = "教科";
            this.FpSpreadKou_Sheet1.Cells.Get(0, 0).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center;
            this.FpSpreadKou_Sheet1.Cells.Get(0, 1).BackColor = System.Drawing.Color.FromArgb(230, 225, 205);
            this.FpSpreadKou_Sheet1.Cells.Get(0, 1).Border = E組No_ColumnFooterDefaultBorder;
            this.FpSpreadKou_Sheet1.Cells.Get(0, 1).Font = new System.Drawing.Font("ＭＳ ゴシック", 10F, System.Drawing.FontStyle.Bold);
            this.FpSpreadKou_Sheet1.Cells.Get(0, 1).ForeColor = System.Drawing.Color.FromArgb(110, 90, 75);
            this.FpSpreadKou_Sheet1.Cells.Get(0, 1).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center;
            this.FpSpreadKou_Sheet1.Cells.Get(0, 1).ImeMode = System.Windows.Forms.ImeMode.Hiragana;
            this.FpSpreadKou_Sheet1.Cells.Get(0, 1).Locked = true;
            this.FpSpreadKou_Sheet1.Cells.Get(0, 1).TabStop = false;
            this.FpSpreadKou_Sheet1.Cells.Get(0, 1).Value = "評価";
            this.FpSpreadKou_Sheet1.Cells.Get(0, 1).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center;
            this.FpSpreadKou_Sheet1.ColumnFooter.RowCount = 0;
            this.FpSpreadKou_Sheet1.ColumnHeader.Visible = false;
            this.FpSpreadKou_Sheet1.Columns.Get(0).Width = 100F;
            this.FpSpreadKou_Sheet1.Columns.Get(1).Width = 588F;
            this.FpSpreadKou_Sheet1.FrozenColumnCount = 2;
            this.FpSpreadKou_Sheet1.FrozenRowCount = 1;
            this.FpSpreadKou_Sheet1.RowHeader.Columns.Default.Resizable = false;
            this.FpSpreadKou_Sheet1.RowHeader.Visible = false;
            this.FpSpreadKou_Sheet1.Rows.Get(0).Height = 34F;
            this.FpSpreadKou_Sheet1.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.A1;
            // 
            // F_KyokaSyoken
            // 
            this.AutoScaleDimensions = new System.Drawing.SizeF(6F, 12F);
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
            this.ClientSize = new System.Drawing.Size(1140, 690);
            this.EXCELボタン = false;
            this.IconImage = ComControl.ComHimaForm.タイトルアイコン.電卓電算;
            this.IsSubDialog = true;
            this.MaximizeBox = false;
            this.MaximumSize = new System.Drawing.Size(1156, 728);
            this.Name = "F_KyokaSyoken";
            this.Tag = "";
            this.Title = "教科別所見の編集";
            this.UNDOREDO使用 = true;
            this.UNDOREDO児童リスト = this.lstJido;
            this.UseMaximumButton = false;
            this.キャンセルボタン = true;
            this.キャンセルボタン種類 = ComControl.ComHimaFormB.キャンセル種類.終了;
            this.全校年度コンボ使用 = false;
            this.印刷ボタン = ComControl.ComHimaFormB.印刷種類.なし;
            this.学期コンボ種類 = ComControl.ComHimaFormB.学期種類.通常;
            this.教科コンボ使用 = false;
            this.教科フレーム = ComControl.ComHimaFormB.教科フレーム種類.児童一覧_右にスペース;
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
            ((System.ComponentModel.ISupportInitialize)this.txtSyoken).EndInit();
            this.pnlKeisiki.ResumeLayout(false);
            this.pnlKeisiki.PerformLayout();
            ((System.ComponentModel.ISupportInitialize)this.FpSpreadKou).EndInit();
            ((System.ComponentModel.ISupportInitialize)this.FpSpreadKou_Sheet1).EndInit();
            this.ResumeLayout(false);
        }
    }
}
