using System.Drawing.Printing;
using GrapeCity.ActiveReports;
using GrapeCity.ActiveReports.Document.Section;
using GrapeCity.ActiveReports.SectionReportModel;
namespace PRJ_Sido
{
	/// <summary>
	/// R_Sido2B の概要の説明です。
	/// </summary>
	partial class R_Sido2B
	{
		private GrapeCity.ActiveReports.SectionReportModel.Label Label397;
		private GrapeCity.ActiveReports.SectionReportModel.Label Label399;
		private GrapeCity.ActiveReports.SectionReportModel.Label Label400;
		private GrapeCity.ActiveReports.SectionReportModel.Label Label401;
		private GrapeCity.ActiveReports.SectionReportModel.Label Label403;
		private GrapeCity.ActiveReports.SectionReportModel.Label Label405;
		private GrapeCity.ActiveReports.SectionReportModel.Label Label412;
		private GrapeCity.ActiveReports.SectionReportModel.Label Label536;
		private GrapeCity.ActiveReports.SectionReportModel.Label Label537;
		private GrapeCity.ActiveReports.SectionReportModel.Label Label538;
		private GrapeCity.ActiveReports.SectionReportModel.Label Label539;
		private GrapeCity.ActiveReports.SectionReportModel.Label Label540;
		private GrapeCity.ActiveReports.SectionReportModel.Label Label541;
		private GrapeCity.ActiveReports.SectionReportModel.Label Label542;
		private GrapeCity.ActiveReports.SectionReportModel.Label Label543;
		private GrapeCity.ActiveReports.SectionReportModel.Label Label544;
		private GrapeCity.ActiveReports.SectionReportModel.Label Label545;
		private GrapeCity.ActiveReports.SectionReportModel.Label Label546;
		private GrapeCity.ActiveReports.SectionReportModel.Label Label547;
		private GrapeCity.ActiveReports.SectionReportModel.Label Label548;
		private GrapeCity.ActiveReports.SectionReportModel.Label Label549;
		private GrapeCity.ActiveReports.SectionReportModel.Label Label550;
		private GrapeCity.ActiveReports.SectionReportModel.Label Label551;
		private GrapeCity.ActiveReports.SectionReportModel.Label Label552;
		private GrapeCity.ActiveReports.SectionReportModel.Label Label553;
		private GrapeCity.ActiveReports.SectionReportModel.Label Label554;
		private GrapeCity.ActiveReports.SectionReportModel.Label Label555;
		private GrapeCity.ActiveReports.SectionReportModel.Label Label556;
		private GrapeCity.ActiveReports.SectionReportModel.Label Label557;
		private GrapeCity.ActiveReports.SectionReportModel.Label Label558;
		private GrapeCity.ActiveReports.SectionReportModel.Label Label559;
		private GrapeCity.ActiveReports.SectionReportModel.Label Label560;
		private GrapeCity.ActiveReports.SectionReportModel.Label Label561;
		private GrapeCity.ActiveReports.SectionReportModel.Label Label562;
		private GrapeCity.ActiveReports.SectionReportModel.Label Label563;
		private GrapeCity.ActiveReports.SectionReportModel.Label Label564;
		private GrapeCity.ActiveReports.SectionReportModel.Label Label565;
		private GrapeCity.ActiveReports.SectionReportModel.Label Label566;
		private GrapeCity.ActiveReports.SectionReportModel.Label Label567;
		private GrapeCity.ActiveReports.SectionReportModel.Label Label568;
		private GrapeCity.ActiveReports.SectionReportModel.Label Label569;
		private GrapeCity.ActiveReports.SectionReportModel.Label Label570;
		private GrapeCity.ActiveReports.SectionReportModel.Label Label571;
		private GrapeCity.ActiveReports.SectionReportModel.Label Label572;
		private GrapeCity.ActiveReports.SectionReportModel.Label Label573;
		private GrapeCity.ActiveReports.SectionReportModel.Label Label574;
		private GrapeCity.ActiveReports.SectionReportModel.Label Label575;
		private GrapeCity.ActiveReports.SectionReportModel.Label Label576;
		private GrapeCity.ActiveReports.SectionReportModel.Label Label577;
		private GrapeCity.ActiveReports.SectionReportModel.Label Label578;
		private GrapeCity.ActiveReports.SectionReportModel.Label Label579;
		private GrapeCity.ActiveReports.SectionReportModel.Label Label580;
		private GrapeCity.ActiveReports.SectionReportModel.Label Label581;
		private GrapeCity.ActiveReports.SectionReportModel.Label Label582;
		private GrapeCity.ActiveReports.SectionReportModel.Label Label583;
		private GrapeCity.ActiveReports.SectionReportModel.Label Label584;
		private GrapeCity.ActiveReports.SectionReportModel.Label Label585;
		private GrapeCity.ActiveReports.SectionReportModel.Label Label586;
		private GrapeCity.ActiveReports.SectionReportModel.Label Label587;
		private GrapeCity.ActiveReports.SectionReportModel.Label Label350;
		private GrapeCity.ActiveReports.SectionReportModel.Label Label351;
		private GrapeCity.ActiveReports.SectionReportModel.Label Label407;
		private GrapeCity.ActiveReports.SectionReportModel.Label Label409;
		private GrapeCity.ActiveReports.SectionReportModel.Label Label588;
		private GrapeCity.ActiveReports.SectionReportModel.Label Label589;
		private GrapeCity.ActiveReports.SectionReportModel.Label Label590;
		private GrapeCity.ActiveReports.SectionReportModel.Label Label591;
		private GrapeCity.ActiveReports.SectionReportModel.Label Label592;
		private GrapeCity.ActiveReports.SectionReportModel.Label Label593;
		private GrapeCity.ActiveReports.SectionReportModel.Label Label594;
		private GrapeCity.ActiveReports.SectionReportModel.Label Label627;
		private GrapeCity.ActiveReports.SectionReportModel.Label Label625;
		private GrapeCity.ActiveReports.SectionReportModel.Label Label598;
		private GrapeCity.ActiveReports.SectionReportModel.Label Label615;
		private GrapeCity.ActiveReports.SectionReportModel.Label Label616;
		private GrapeCity.ActiveReports.SectionReportModel.Label Label618;
		private GrapeCity.ActiveReports.SectionReportModel.Label Label619;
		private GrapeCity.ActiveReports.SectionReportModel.Label Label621;
	}
}
