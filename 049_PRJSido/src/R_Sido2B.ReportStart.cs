/*
 * Sets the report's page margins and stamps both date labels with today's date when the report
 * starts. The Detail property wires Detail_Format to the detail section's Format event, so every
 * detail record ends its page.
 */
using System;

namespace PRJ_Sido
{
    /// <summary>
    /// R_Sido2B の概要の説明です。
    /// </summary>
    public partial class R_Sido2B : GrapeCity.ActiveReports.SectionReport
    {
		/// <summary>
		/// Report start handler; all setup happens in subInit.
		/// </summary>
		private void R_Sido2_ReportStart(object sender, EventArgs e)
		{
			try
			{
                subInit();
            }
            catch ( Exception ex )
            {
                throw ex;
			}
		}

		private void Detail_Format( object sender, EventArgs e )
		{
			// Forces a page break after each detail section, so each record prints on its own
			// page.
			Detail.NewPage = GrapeCity.ActiveReports.SectionReportModel.NewPage.After;
		}

		private void subInit()
		{
			try
			{
				GrapeCity.ActiveReports.Document.Section.Margins wMargin = this.PageSettings.Margins;
				wMargin.Top = 0.3F;
				wMargin.Left = 0.4F;
				wMargin.Right = 0.4F;
				wMargin.Bottom = 0.0F;

				// Uses the current culture's short date format; the second label copies the same
				// value.
				this.lblDate1.Value = DateTime.Now.ToShortDateString();
				this.lblDate2.Value = this.lblDate1.Value;
			}
            catch ( Exception ex )
            {
                throw ex;
			}
		}

		private GrapeCity.ActiveReports.SectionReportModel.PageHeader PageHeader
		{
			get
			{
				return _PageHeader;
			}
			set
			{
				_PageHeader = value;
			}
		}

		private GrapeCity.ActiveReports.SectionReportModel.Detail Detail
		{
			get
			{
				return _Detail;
			}
			set
			{
				// Detaches the old section first so that replacing or clearing Detail never leaves
				// Detail_Format attached twice or still bound to a discarded section.
				if ( _Detail != null )
				{
					_Detail.Format -= Detail_Format;
				}
				_Detail = value;
				if ( _Detail != null )
				{
					_Detail.Format += Detail_Format;
				}
			}
		}

		private GrapeCity.ActiveReports.SectionReportModel.PageFooter PageFooter
		{
			get
			{
				return _PageFooter;
			}
			set
			{
				_PageFooter = value;
			}
		}
    }
}
