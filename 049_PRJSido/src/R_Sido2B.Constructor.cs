namespace PRJ_Sido
{
	/// <summary>
	/// R_Sido2B の概要の説明です。
	/// </summary>
	public partial class R_Sido2B : GrapeCity.ActiveReports.SectionReport
	{
		public R_Sido2B()
		{
			//
			// デザイナ サポートに必要です。
			//
			this.ReportStart += new System.EventHandler(this.R_Sido2_ReportStart);
			InitializeComponent();
		}
	}
}
