/*
 * ActiveReports section report whose headings are filled through write-only setters before it
 * runs. Each term-name setter writes the same text to a front label and a back label. The
 * term-system setter shows the third-term labels only when its value is 0. When the report starts,
 * subInit sets the page margins and puts today's date on both date labels, and each detail section
 * then forces a page break after itself.
 */
using System;

namespace PRJ_Sido
{
    /// <summary>
    /// 指導要録 様式1（外国語活動の欄あり）の帳票。F_Sido.GetPrintData1 の 1 行（児童）ごとに表・裏の 2 ページ。
    /// </summary>
    public partial class R_SidoB : GrapeCity.ActiveReports.SectionReport
    {
        private GrapeCity.ActiveReports.SectionReportModel.PageHeader _PageHeader;
        private GrapeCity.ActiveReports.SectionReportModel.Detail _Detail;
        private GrapeCity.ActiveReports.SectionReportModel.PageFooter _PageFooter;

        public R_SidoB()
        {
            // The ReportStart handler is attached before InitializeComponent runs, so subInit runs
            // on every report run no matter how the designer sets up the sections.
            this.ReportStart += new EventHandler(this.R_Sido_ReportStart);
            InitializeComponent();
        }

        /// <summary>1学期の名称（表・裏の列見出し）</summary>
        public string SetGakki1 { set { this.lblGakki1.Text = value; this.lblGakki1B.Text = value; } }

        /// <summary>2学期の名称（表・裏の列見出し）</summary>
        public string SetGakki2 { set { this.lblGakki2.Text = value; this.lblGakki2B.Text = value; } }

        /// <summary>3学期の名称（表・裏の列見出し）</summary>
        public string SetGakki3 { set { this.lblGakki3.Text = value; this.lblGakki3B.Text = value; } }

        /// <summary>学期制（0 = ３学期制。２学期制（1・2）は3学期の列見出しを出さない）</summary>
        public int SetGakisei { set { this.lblGakki3.Visible = value == 0; this.lblGakki3B.Visible = value == 0; } }

        private void R_Sido_ReportStart(object sender, EventArgs e)
        {
            subInit();
        }

        private void Detail_Format(object sender, EventArgs e)
        {
            // ** 児童ごとに改ページ
            Detail.NewPage = GrapeCity.ActiveReports.SectionReportModel.NewPage.After;
        }

        /// <summary>
        /// Margins are in inches, as ActiveReports section reports use. The bottom margin of 0
        /// gives the page its full height.
        /// </summary>
        private void subInit()
        {
            GrapeCity.ActiveReports.Document.Section.Margins wMargin = this.PageSettings.Margins;
            wMargin.Top = 0.3F;
            wMargin.Left = 0.4F;
            wMargin.Right = 0.4F;
            wMargin.Bottom = 0.0F;

            // The date is read once in the current culture's short format, and lblDate2 copies
            // that value. Both pages therefore show the same string even if midnight passes
            // between two reads.
            this.lblDate1.Value = DateTime.Now.ToShortDateString();
            this.lblDate2.Value = this.lblDate1.Value;
        }

        private GrapeCity.ActiveReports.SectionReportModel.PageHeader PageHeader
        {
            get { return _PageHeader; }
            set { _PageHeader = value; }
        }

        private GrapeCity.ActiveReports.SectionReportModel.Detail Detail
        {
            get { return _Detail; }
            set
            {
                // The Format handler moves from the old Detail to the new one, so Detail_Format
                // stays attached exactly once to whichever section is assigned.
                if (_Detail != null) _Detail.Format -= Detail_Format;
                _Detail = value;
                if (_Detail != null) _Detail.Format += Detail_Format;
            }
        }

        private GrapeCity.ActiveReports.SectionReportModel.PageFooter PageFooter
        {
            get { return _PageFooter; }
            set { _PageFooter = value; }
        }
    }
}
