/*
 * Defines an ActiveReports section report whose constructor attaches a report-start handler and
 * then runs the designer initialization.
 */
using GrapeCity.ActiveReports;

namespace PRJ_Sido
{
    /// <summary>
    /// R_Sido の概要の説明です。
    /// </summary>
    public partial class R_Sido2 : GrapeCity.ActiveReports.SectionReport
    {
        public R_Sido2()
        {
            // The handler is called when the report begins generating.
            this.ReportStart += R_Sido2_ReportStart;

            //
            // 必要なデザイナ サポート コードの呼び出しです。
            //
            InitializeComponent();
        }

    }
}
