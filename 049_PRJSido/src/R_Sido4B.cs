/*
 * Defines an ActiveReports section report whose constructor hooks a report-start handler, then
 * builds the designer layout.
 */
using System;
using GrapeCity.ActiveReports;
using GrapeCity.ActiveReports.Document.Section;

namespace PRJ_Sido
{
	/// <summary>
	/// R_Sido4B の概要の説明です。
	/// </summary>
	public partial class R_Sido4B : GrapeCity.ActiveReports.SectionReport
	{
		public R_Sido4B()
		{
            // ReportStart fires only when the report runs, so subscribing before
            // InitializeComponent still catches it.
            this.ReportStart += new EventHandler(R_Sido2_ReportStart);
			//
			// デザイナ サポートに必要です。
			//
			InitializeComponent();
        }
    }
}
