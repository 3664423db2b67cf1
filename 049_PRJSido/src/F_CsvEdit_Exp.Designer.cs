using System;
using System.ComponentModel;
using System.Diagnostics;
using System.Drawing;
using System.Windows.Forms;
using System.Runtime.CompilerServices;
using Microsoft.VisualBasic;
using Microsoft.VisualBasic.CompilerServices;

namespace PRJ_Sido {
    [DesignerGenerated()]
    public partial class F_CsvEdit_Exp : global::ComControl.ComHimaSubFormA {
        
        private IContainer components;
        
        private global::ComControl.ComHimaSubPanel _pnlFnc;
        
        private global::ComControl.ComButton _btnExp;
        
        private global::ComControl.ComButton _btnEdit;
        
        private System.Windows.Forms.Label _lblExp;
        
        private System.Windows.Forms.Label _lblEdit;

        [DebuggerNonUserCode()]
        protected override void Dispose(bool disposing) {
            try {
                if ((disposing && (components != null))) {
                    components.Dispose();
                }
            }
            finally {
                base.Dispose(disposing);
            }
        }
        
        [DebuggerStepThrough()]
        private void InitializeComponent() {
            System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(F_CsvEdit_Exp));
            this.pnlFnc = new global::ComControl.ComHimaSubPanel();
            this.lblExp = new System.Windows.Forms.Label();
            this.lblEdit = new System.Windows.Forms.Label();
            this.btnEdit = new global::ComControl.ComButton();
            this.btnExp = new global::ComControl.ComButton();
            this.pnlBottom.SuspendLayout();
            this.pnlFnc.SuspendLayout();
            this.SuspendLayout();
            // 
            // pnlBottom
            // 
            this.pnlBottom.Location = new System.Drawing.Point(4, 210);
            this.pnlBottom.Size = new System.Drawing.Size(410, 63);
            this.pnlBottom.TabIndex = 1;
            // 
            // btnOK
            // 
            this.btnOK.Location = new System.Drawing.Point(34, 16);
            // 
            // btnClose
            // 
            this.btnClose.ImageName = "ポップアップ閉じる";
            this.btnClose.Location = new System.Drawing.Point(223, 16);
            this.btnClose.Size = new System.Drawing.Size(91, 33);
            // 
            // pnlFnc
            // 
            this.pnlFnc.ArrangeValue = ((short)(10));
            this.pnlFnc.BackColor = System.Drawing.Color.FromArgb(((int)(((byte)(245)))), ((int)(((byte)(240)))), ((int)(((byte)(230)))));
            this.pnlFnc.Controls.Add(this.btnExp);
            this.pnlFnc.Controls.Add(this.btnEdit);
            this.pnlFnc.Controls.Add(this.lblExp);
            this.pnlFnc.Controls.Add(this.lblEdit);
            this.pnlFnc.Font = new System.Drawing.Font("メイリオ", 11F, System.Drawing.FontStyle.Bold);
            this.pnlFnc.Location = new System.Drawing.Point(4, 39);
            this.pnlFnc.Name = "pnlFnc";
            this.pnlFnc.Padding = new System.Windows.Forms.Padding(10);
            this.pnlFnc.Size = new System.Drawing.Size(410, 172);
            this.pnlFnc.TabIndex = 0;
            this.pnlFnc.Title = "指導要録のデータを編集してCSVで書き出します。";
            this.pnlFnc.TitleColor = ComControl.ComHimaSubPanel.タイトルカラー.水色;
            // 
            // lblExp
            // 
            this.lblExp.AutoSize = true;
            this.lblExp.Font = new System.Drawing.Font("ＭＳ ゴシック", 9.75F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.lblExp.Location = new System.Drawing.Point(168, 128);
            this.lblExp.Name = "lblExp";
            this.lblExp.Size = new System.Drawing.Size(196, 13);
            this.lblExp.TabIndex = 5;
            this.lblExp.Text = "編集したCSVを書き出します。";
            // 
            // lblEdit
            // 
            this.lblEdit.AutoSize = true;
            this.lblEdit.Font = new System.Drawing.Font("ＭＳ ゴシック", 9.75F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.lblEdit.Location = new System.Drawing.Point(168, 67);
            this.lblEdit.Name = "lblEdit";
            this.lblEdit.Size = new System.Drawing.Size(210, 13);
            this.lblEdit.TabIndex = 4;
            this.lblEdit.Text = "CSVの項目名の編集ができます。";
            // 
            // btnEdit
            // 
            this.btnEdit.BackColor = System.Drawing.SystemColors.ButtonFace;
            this.btnEdit.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(((int)(((byte)(220)))), ((int)(((byte)(220)))), ((int)(((byte)(220)))));
            this.btnEdit.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(((int)(((byte)(255)))), ((int)(((byte)(255)))), ((int)(((byte)(255)))));
            this.btnEdit.FlatStyle = System.Windows.Forms.FlatStyle.Flat;
            this.btnEdit.Font = new System.Drawing.Font("ＭＳ ゴシック", 9.75F, System.Drawing.FontStyle.Bold);
            this.btnEdit.ForeColor = System.Drawing.Color.Black;
            this.btnEdit.Location = new System.Drawing.Point(42, 55);
            this.btnEdit.Name = "btnEdit";
            this.btnEdit.Size = new System.Drawing.Size(120, 36);
            this.btnEdit.TabIndex = 0;
            this.btnEdit.Text = "編集";
            this.btnEdit.UseVisualStyleBackColor = false;
            // 
            // btnExp
            // 
            this.btnExp.BackColor = System.Drawing.SystemColors.ButtonFace;
            this.btnExp.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(((int)(((byte)(220)))), ((int)(((byte)(220)))), ((int)(((byte)(220)))));
            this.btnExp.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(((int)(((byte)(255)))), ((int)(((byte)(255)))), ((int)(((byte)(255)))));
            this.btnExp.FlatStyle = System.Windows.Forms.FlatStyle.Flat;
            this.btnExp.Font = new System.Drawing.Font("ＭＳ ゴシック", 9.75F, System.Drawing.FontStyle.Bold);
            this.btnExp.ForeColor = System.Drawing.Color.Black;
            this.btnExp.Location = new System.Drawing.Point(42, 116);
            this.btnExp.Name = "btnExp";
            this.btnExp.Size = new System.Drawing.Size(120, 36);
            this.btnExp.TabIndex = 1;
            this.btnExp.Text = "書き出し";
            this.btnExp.UseVisualStyleBackColor = false;
            // 
            // F_CsvEdit_Exp
            // 
            this.AutoScaleDimensions = new System.Drawing.SizeF(7F, 13F);
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
            this.BackColor = System.Drawing.Color.FromArgb(((int)(((byte)(245)))), ((int)(((byte)(240)))), ((int)(((byte)(230)))));
            this.ClientSize = new System.Drawing.Size(419, 278);
            this.ControlBox = false;
            this.Controls.Add(this.pnlFnc);
            this.Icon = ((System.Drawing.Icon)(resources.GetObject("$this.Icon")));
            this.Name = "F_CsvEdit_Exp";
            this.Text = "CSV編集・書き出し";
            this.TitleBackColor = ComControl.ComHimaSubForm.タイトルカラー.水色;
            this.TitleString = "CSV編集・書き出し";
            this.ボタン = ComControl.ComHimaSubFormA.ボタン種類.OKと取消;
            this.Controls.SetChildIndex(this.pnlFnc, 0);
            this.Controls.SetChildIndex(this.pnlBottom, 0);
            this.pnlBottom.ResumeLayout(false);
            this.pnlFnc.ResumeLayout(false);
            this.pnlFnc.PerformLayout();
            this.ResumeLayout(false);
        }
        
        internal virtual global::ComControl.ComHimaSubPanel pnlFnc {
            [DebuggerNonUserCode()]
            get {
                return this._pnlFnc;
            }
            [MethodImpl(MethodImplOptions.Synchronized)]
            [DebuggerNonUserCode()]
            set {
                this._pnlFnc = value;
            }
        }
        
        internal virtual global::ComControl.ComButton btnExp {
            [DebuggerNonUserCode()]
            get {
                return this._btnExp;
            }
            [MethodImpl(MethodImplOptions.Synchronized)]
            [DebuggerNonUserCode()]
            set {
                EventHandler handler = new EventHandler(this.btnExp_Click);
                if ((this._btnExp != null)) {
                    this._btnExp.Click -= handler;
                }
                this._btnExp = value;
                if ((this._btnExp != null)) {
                    this._btnExp.Click += handler;
                }
            }
        }
        
        internal virtual global::ComControl.ComButton btnEdit {
            [DebuggerNonUserCode()]
            get {
                return this._btnEdit;
            }
            [MethodImpl(MethodImplOptions.Synchronized)]
            [DebuggerNonUserCode()]
            set {
                EventHandler handler = new EventHandler(this.btnEdit_Click);
                if ((this._btnEdit != null)) {
                    this._btnEdit.Click -= handler;
                }
                this._btnEdit = value;
                if ((this._btnEdit != null)) {
                    this._btnEdit.Click += handler;
                }
            }
        }
        
        internal virtual System.Windows.Forms.Label lblExp {
            [DebuggerNonUserCode()]
            get {
                return this._lblExp;
            }
            [MethodImpl(MethodImplOptions.Synchronized)]
            [DebuggerNonUserCode()]
            set {
                this._lblExp = value;
            }
        }
        
        internal virtual System.Windows.Forms.Label lblEdit {
            [DebuggerNonUserCode()]
            get {
                return this._lblEdit;
            }
            [MethodImpl(MethodImplOptions.Synchronized)]
            [DebuggerNonUserCode()]
            set {
                this._lblEdit = value;
            }
        }
    }
}
