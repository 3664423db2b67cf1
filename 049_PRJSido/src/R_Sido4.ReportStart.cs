/*
 * Sets up a printed section report by setting the page margins, stamping today's date into two
 * labels, and making every detail section break to a new page after it prints. The label and
 * section properties wrap backing fields. The Detail setter also moves the Format handler from the
 * old section to the new one, so Detail_Format runs only for the section currently assigned.
 */
using System;

using GrapeCity.ActiveReports;
using GrapeCity.ActiveReports.Document.Section;
using GrapeCity.ActiveReports.SectionReportModel;

using Microsoft.VisualBasic;
using Microsoft.VisualBasic.CompilerServices;

namespace PRJ_Sido
{
	public partial class R_Sido4 : SectionReport
	{
		private GrapeCity.ActiveReports.SectionReportModel.Label Label72
		{
			get { return _Label72; }
			set { _Label72 = value; }
		}

		private GrapeCity.ActiveReports.SectionReportModel.Label Label73
		{
			get { return _Label73; }
			set { _Label73 = value; }
		}

		private GrapeCity.ActiveReports.SectionReportModel.Label Label74
		{
			get { return _Label74; }
			set { _Label74 = value; }
		}

		private GrapeCity.ActiveReports.SectionReportModel.Label Label75
		{
			get { return _Label75; }
			set { _Label75 = value; }
		}

		private GrapeCity.ActiveReports.SectionReportModel.Label Label76
		{
			get { return _Label76; }
			set { _Label76 = value; }
		}

		private GrapeCity.ActiveReports.SectionReportModel.Label Label77
		{
			get { return _Label77; }
			set { _Label77 = value; }
		}

		private GrapeCity.ActiveReports.SectionReportModel.Label Label78
		{
			get { return _Label78; }
			set { _Label78 = value; }
		}

		private GrapeCity.ActiveReports.SectionReportModel.Label Label595
		{
			get { return _Label595; }
			set { _Label595 = value; }
		}

		private void R_Sido2_ReportStart(System.Object sender, System.EventArgs e)
		{
			try {
				// Calls subInit; any exception is thrown again to the caller rather than handled
				// here.
				subInit();
			}
			catch (Exception ex) {
				throw ex;
			}
		}

		private void Detail_Format(System.Object sender, System.EventArgs e)
		{
			// With NewPage set to After, each detail record ends its page, so three records print
			// on three pages.
			Detail.NewPage = GrapeCity.ActiveReports.SectionReportModel.NewPage.After;
		}

		private void subInit()
		{
			try {
				//ページ余白の調整
				PageSettings.Margins.Top = 0.3f;
				PageSettings.Margins.Left = 0.4f;
				PageSettings.Margins.Right = 0.4f;
				PageSettings.Margins.Bottom = 0f;

				// ToShortDateString follows the current culture's short date pattern; the second
				// label copies the first so both show identical text.
				this.lblDate1.Value = System.DateTime.Now.ToShortDateString();
				this.lblDate2.Value = this.lblDate1.Value;

			}
			catch (Exception ex) {
				throw ex;
			}
		}

		private GrapeCity.ActiveReports.SectionReportModel.PageHeader PageHeader
		{
			get { return _PageHeader; }
			set { _PageHeader = value; }
		}

		private GrapeCity.ActiveReports.SectionReportModel.Detail Detail
		{
			get { return _Detail; }
			set {
				// A new delegate for the same method and instance compares equal, so removing it
				// detaches the handler attached earlier.
				EventHandler handler = new EventHandler(Detail_Format);
				if (_Detail != null) {
					_Detail.Format -= handler;
				}
				_Detail = value;
				if (_Detail != null) {
					_Detail.Format += handler;
				}
			}
		}

		private GrapeCity.ActiveReports.SectionReportModel.PageFooter PageFooter
		{
			get { return _PageFooter; }
			set { _PageFooter = value; }
		}
	}
}
