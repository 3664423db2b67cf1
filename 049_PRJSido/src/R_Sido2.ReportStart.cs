using System;
using System.Drawing.Drawing2D;
using System.Drawing.Printing;
using System.Runtime.CompilerServices;
using GrapeCity.ActiveReports;
using GrapeCity.ActiveReports.Document.Section;
using GrapeCity.ActiveReports.SectionReportModel;

namespace PRJ_Sido
{
    /// <summary>
    /// R_Sido2 の概要の説明です。
    /// </summary>
    public partial class R_Sido2 : GrapeCity.ActiveReports.SectionReport
    {
        private void R_Sido2_ReportStart(object sender, System.EventArgs e)
        {
            try
            {
                this.subInit();
            }
            catch
            {
                throw;
            }
        }

        private void Detail_Format(object sender, EventArgs e)
        {
            Detail.NewPage = NewPage.After;
        }

        private void subInit()
        {
            /* 印刷する領域の左右余白を設定 */
            var margin = this.PageSettings.Margins;
            margin.Top = 0.3F;
            margin.Left = 0.4F;
            margin.Right = 0.4F;
            margin.Bottom = 0.0F;

            /* バインド */
            lblDate1.Value = System.DateTime.Now.ToShortDateString();
            lblDate2.Value = lblDate1.Value;
        }

        #region ActiveReport 生成コード

        private GrapeCity.ActiveReports.SectionReportModel.Label Label378
        {
            [System.Diagnostics.DebuggerNonUserCode()]
            get
            {
                return _Label378;
            }
            [System.Diagnostics.DebuggerNonUserCode()]
            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _Label378 = value;
            }
        }

        private GrapeCity.ActiveReports.SectionReportModel.Label Label379
        {
            [System.Diagnostics.DebuggerNonUserCode()]
            get
            {
                return _Label379;
            }
            [System.Diagnostics.DebuggerNonUserCode()]
            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _Label379 = value;
            }
        }

        private GrapeCity.ActiveReports.SectionReportModel.Label Label380
        {
            [System.Diagnostics.DebuggerNonUserCode()]
            get
            {
                return _Label380;
            }
            [System.Diagnostics.DebuggerNonUserCode()]
            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _Label380 = value;
            }
        }

        private GrapeCity.ActiveReports.SectionReportModel.Label Label595
        {
            [System.Diagnostics.DebuggerNonUserCode()]
            get
            {
                return _Label595;
            }
            [System.Diagnostics.DebuggerNonUserCode()]
            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _Label595 = value;
            }
        }

        private PageHeader PageHeader
        {
            [System.Diagnostics.DebuggerNonUserCode()]
            get
            {
                return _PageHeader;
            }
            [System.Diagnostics.DebuggerNonUserCode()]
            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _PageHeader = value;
            }
        }

        private Detail Detail
        {
            [System.Diagnostics.DebuggerNonUserCode()]
            get
            {
                return _Detail;
            }
            [System.Diagnostics.DebuggerNonUserCode()]
            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                if (_Detail != null)
                {
                    _Detail.Format -= Detail_Format;
                }

                _Detail = value;
                if (_Detail != null)
                {
                    _Detail.Format += Detail_Format;
                }
            }
        }

        private PageFooter PageFooter
        {
            [System.Diagnostics.DebuggerNonUserCode()]
            get
            {
                return _PageFooter;
            }
            [System.Diagnostics.DebuggerNonUserCode()]
            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _PageFooter = value;
            }
        }
        #endregion
    }
}
