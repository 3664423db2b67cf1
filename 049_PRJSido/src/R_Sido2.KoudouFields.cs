/*
 * Declares private control fields for the R_Sido2 section report: 75 Label controls and 3 Line
 * controls, all typed from GrapeCity.ActiveReports.SectionReportModel. Because R_Sido2 is a
 * partial class, every other part of the class sees these fields as its own, so code there reads
 * and writes these same instances. Nothing here creates or assigns a control. By C# rules each
 * field stays null until some code assigns it, so using one before that throws a
 * NullReferenceException.
 */
using System.ComponentModel;
using System.Drawing.Drawing2D;

namespace PRJ_Sido
{
	public partial class R_Sido2 : GrapeCity.ActiveReports.SectionReport
	{

		#region ActiveReport Designer generated fields
		/// <summary>
		/// A Label shows fixed text in a report section. The field name is the only link between
		/// this declaration and any code in the class that uses it, so renaming or removing a field
		/// breaks every statement that refers to it.
		/// </summary>
		private GrapeCity.ActiveReports.SectionReportModel.Label Label454;
		private GrapeCity.ActiveReports.SectionReportModel.Label Label455;
		private GrapeCity.ActiveReports.SectionReportModel.Label Label456;
		private GrapeCity.ActiveReports.SectionReportModel.Label Label457;
		private GrapeCity.ActiveReports.SectionReportModel.Label Label458;
		private GrapeCity.ActiveReports.SectionReportModel.Label Label459;
		private GrapeCity.ActiveReports.SectionReportModel.Label Label453;
		private GrapeCity.ActiveReports.SectionReportModel.Label Label460;
		/// <summary>
		/// Line2 is the first of the three Line fields. A Line draws a straight stroke between two
		/// points rather than text, so code works with its coordinates instead of a Text value.
		/// </summary>
		private GrapeCity.ActiveReports.SectionReportModel.Line Line2;
		private GrapeCity.ActiveReports.SectionReportModel.Label Label507;
		private GrapeCity.ActiveReports.SectionReportModel.Label Label508;
		private GrapeCity.ActiveReports.SectionReportModel.Label Label509;
		private GrapeCity.ActiveReports.SectionReportModel.Label Label510;
		private GrapeCity.ActiveReports.SectionReportModel.Label Label511;
		private GrapeCity.ActiveReports.SectionReportModel.Label Label512;
		private GrapeCity.ActiveReports.SectionReportModel.Label Label513;
		private GrapeCity.ActiveReports.SectionReportModel.Label Label514;
		private GrapeCity.ActiveReports.SectionReportModel.Label Label515;
		private GrapeCity.ActiveReports.SectionReportModel.Label Label516;
		private GrapeCity.ActiveReports.SectionReportModel.Label Label517;
		private GrapeCity.ActiveReports.SectionReportModel.Label Label518;
		private GrapeCity.ActiveReports.SectionReportModel.Label Label519;
		private GrapeCity.ActiveReports.SectionReportModel.Label Label520;
		private GrapeCity.ActiveReports.SectionReportModel.Label Label521;
		private GrapeCity.ActiveReports.SectionReportModel.Label Label522;
		private GrapeCity.ActiveReports.SectionReportModel.Label Label523;
		private GrapeCity.ActiveReports.SectionReportModel.Label Label524;
		private GrapeCity.ActiveReports.SectionReportModel.Label Label525;
		private GrapeCity.ActiveReports.SectionReportModel.Label Label526;
		private GrapeCity.ActiveReports.SectionReportModel.Label Label527;
		private GrapeCity.ActiveReports.SectionReportModel.Label Label528;
		private GrapeCity.ActiveReports.SectionReportModel.Label Label529;
		private GrapeCity.ActiveReports.SectionReportModel.Label Label530;
		private GrapeCity.ActiveReports.SectionReportModel.Label Label531;
		private GrapeCity.ActiveReports.SectionReportModel.Label Label532;
		private GrapeCity.ActiveReports.SectionReportModel.Label Label533;
		private GrapeCity.ActiveReports.SectionReportModel.Label Label534;
		private GrapeCity.ActiveReports.SectionReportModel.Label Label535;
		/// <summary>
		/// The order of these declarations has no effect on where the controls appear in the
		/// report, because each control's placement comes from its own location settings, not from
		/// where its field is declared.
		/// </summary>
		private GrapeCity.ActiveReports.SectionReportModel.Label Label314;
		private GrapeCity.ActiveReports.SectionReportModel.Label Label398;
		private GrapeCity.ActiveReports.SectionReportModel.Label Label151;
		private GrapeCity.ActiveReports.SectionReportModel.Label Label259;
		private GrapeCity.ActiveReports.SectionReportModel.Label Label264;
		private GrapeCity.ActiveReports.SectionReportModel.Label Label265;
		private GrapeCity.ActiveReports.SectionReportModel.Label Label266;
		private GrapeCity.ActiveReports.SectionReportModel.Label Label267;
		private GrapeCity.ActiveReports.SectionReportModel.Label Label268;
		private GrapeCity.ActiveReports.SectionReportModel.Label Label269;
		private GrapeCity.ActiveReports.SectionReportModel.Label Label270;
		private GrapeCity.ActiveReports.SectionReportModel.Label Label271;
		private GrapeCity.ActiveReports.SectionReportModel.Label Label272;
		private GrapeCity.ActiveReports.SectionReportModel.Label Label273;
		/// <summary>
		/// There is no Label274 field, so the run of names from 264 to 293 skips that number. A new
		/// field with that name would not clash with any declaration here.
		/// </summary>
		private GrapeCity.ActiveReports.SectionReportModel.Label Label275;
		private GrapeCity.ActiveReports.SectionReportModel.Label Label276;
		private GrapeCity.ActiveReports.SectionReportModel.Label Label277;
		/// <summary>
		/// Line14 and Line15 are the other two Line fields. Like Line2 they are private, so only
		/// code in R_Sido2's own parts can reach them.
		/// </summary>
		private GrapeCity.ActiveReports.SectionReportModel.Line Line14;
		private GrapeCity.ActiveReports.SectionReportModel.Line Line15;
		private GrapeCity.ActiveReports.SectionReportModel.Label Label278;
		private GrapeCity.ActiveReports.SectionReportModel.Label Label279;
		private GrapeCity.ActiveReports.SectionReportModel.Label Label280;
		private GrapeCity.ActiveReports.SectionReportModel.Label Label281;
		private GrapeCity.ActiveReports.SectionReportModel.Label Label282;
		private GrapeCity.ActiveReports.SectionReportModel.Label Label283;
		private GrapeCity.ActiveReports.SectionReportModel.Label Label284;
		private GrapeCity.ActiveReports.SectionReportModel.Label Label285;
		private GrapeCity.ActiveReports.SectionReportModel.Label Label286;
		private GrapeCity.ActiveReports.SectionReportModel.Label Label287;
		private GrapeCity.ActiveReports.SectionReportModel.Label Label288;
		private GrapeCity.ActiveReports.SectionReportModel.Label Label289;
		private GrapeCity.ActiveReports.SectionReportModel.Label Label290;
		private GrapeCity.ActiveReports.SectionReportModel.Label Label291;
		private GrapeCity.ActiveReports.SectionReportModel.Label Label292;
		private GrapeCity.ActiveReports.SectionReportModel.Label Label293;
		private GrapeCity.ActiveReports.SectionReportModel.Label Label304;
		private GrapeCity.ActiveReports.SectionReportModel.Label Label305;
		private GrapeCity.ActiveReports.SectionReportModel.Label Label306;
		private GrapeCity.ActiveReports.SectionReportModel.Label Label307;
		private GrapeCity.ActiveReports.SectionReportModel.Label Label308;
		#endregion
	}
}
