using Microsoft.VisualBasic;
using Microsoft.VisualBasic.CompilerServices;
using System.ComponentModel;
using System.Diagnostics;
using System.Drawing;
using System.Runtime.CompilerServices;
using System.Windows.Forms;

namespace PRJ_Sido
{
    [global::Microsoft.VisualBasic.CompilerServices.DesignerGenerated()]
    public partial class F_SetteiHozon : ComControl.ComHimaSubFormA
    {

        //フォームは、コンポーネント一覧に対してDispose を呼び出して、後始末を実行します。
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

        //Windows フォーム デザイナで必要です。
        private System.ComponentModel.IContainer components;

        //メモ : 以下のプロシージャは Windows フォーム デザイナで必要です。
        //Windows フォーム デザイナを使用して変更できます。  
        //コード エディタは使用しないでください。
        [DebuggerStepThrough()]
        private void InitializeComponent()
        {
            System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(F_SetteiHozon));
            this.rdbWrite = new ComControl.ComRadioButton();
            this.rdbRead = new ComControl.ComRadioButton();
            this.pnlBottom.SuspendLayout();
            this.SuspendLayout();
            // 
            // pnlBottom
            // 
            this.pnlBottom.Location = new System.Drawing.Point(4, 120);
            this.pnlBottom.Size = new System.Drawing.Size(450, 63);
            this.pnlBottom.TabIndex = 3;
            // 
            // btnOK
            // 
            this.btnOK.Location = new System.Drawing.Point(92, 16);
            // 
            // btnClose
            // 
            this.btnClose.Location = new System.Drawing.Point(245, 16);
            // 
            // rdbWrite
            // 
            this.rdbWrite.AutoSize = true;
            this.rdbWrite.Checked = true;
            this.rdbWrite.Font = new System.Drawing.Font("ＭＳ ゴシック", 11.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.rdbWrite.Location = new System.Drawing.Point(24, 49);
            this.rdbWrite.Name = "rdbWrite";
            this.rdbWrite.Size = new System.Drawing.Size(161, 19);
            this.rdbWrite.TabIndex = 0;
            this.rdbWrite.TabStop = true;
            this.rdbWrite.Text = "CSV編集の書き出し";
            this.rdbWrite.UseVisualStyleBackColor = false;
            // 
            // rdbRead
            // 
            this.rdbRead.AutoSize = true;
            this.rdbRead.Font = new System.Drawing.Font("ＭＳ ゴシック", 11.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.rdbRead.Location = new System.Drawing.Point(24, 85);
            this.rdbRead.Name = "rdbRead";
            this.rdbRead.Size = new System.Drawing.Size(161, 19);
            this.rdbRead.TabIndex = 1;
            this.rdbRead.Text = "CSV編集の読み込み";
            this.rdbRead.UseVisualStyleBackColor = false;
            // 
            // F_SetteiHozon
            // 
            this.AutoScaleDimensions = new System.Drawing.SizeF(7F, 13F);
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
            this.ClientSize = new System.Drawing.Size(458, 187);
            this.ControlBox = false;
            this.Controls.Add(this.rdbRead);
            this.Controls.Add(this.rdbWrite);
            this.Icon = ((System.Drawing.Icon)(resources.GetObject("$this.Icon")));
            this.Name = "F_SetteiHozon";
            this.Text = "CSV編集の書出・読込";
            this.TitleBackColor = ComControl.ComHimaSubForm.タイトルカラー.Orange;
            this.TitleString = "CSV編集の書出・読込";
            this.Controls.SetChildIndex(this.rdbWrite, 0);
            this.Controls.SetChildIndex(this.rdbRead, 0);
            this.Controls.SetChildIndex(this.pnlBottom, 0);
            this.pnlBottom.ResumeLayout(false);
            this.ResumeLayout(false);
            this.PerformLayout();

        }
        internal virtual ComControl.ComRadioButton rdbWrite
        {
            [DebuggerNonUserCode()]
            get
            {
                return _rdbWrite;
            }
            [DebuggerNonUserCode()]
            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _rdbWrite = value;
            }
        }
        private ComControl.ComRadioButton _rdbWrite;

        internal virtual ComControl.ComRadioButton rdbRead
        {
            [DebuggerNonUserCode()]
            get
            {
                return _rdbRead;
            }
            [DebuggerNonUserCode()]
            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _rdbRead = value;
            }
        }
        private ComControl.ComRadioButton _rdbRead;
    }

}
