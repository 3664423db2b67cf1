/*
 * Declares a set of private auto-implemented properties for the section report class R_Sido4B,
 * which derives from SectionReport. Each property holds one ActiveReports Label control. The
 * properties have no logic of their own: each is a plain get/set slot. Its value stays null until
 * a Label is assigned, so any code that reads one must run after that assignment.
 */
using GrapeCity.ActiveReports;
using GrapeCity.ActiveReports.SectionReportModel;

namespace PRJ_Sido
{
	/// <summary>
	/// R_Sido4B の概要の説明です。
	/// </summary>
	public partial class R_Sido4B : GrapeCity.ActiveReports.SectionReport
	{
		/// <summary>
		/// Being private, each property here is reachable only from code inside R_Sido4B. Each
		/// stores its own Label reference independently, so setting one never affects another.
		/// </summary>
		private GrapeCity.ActiveReports.SectionReportModel.Label Label602 { get; set; }
		private GrapeCity.ActiveReports.SectionReportModel.Label Label603 { get; set; }
		private GrapeCity.ActiveReports.SectionReportModel.Label Label604 { get; set; }
		private GrapeCity.ActiveReports.SectionReportModel.Label Label608 { get; set; }
		private GrapeCity.ActiveReports.SectionReportModel.Label Label609 { get; set; }
		private GrapeCity.ActiveReports.SectionReportModel.Label Label610 { get; set; }
		private GrapeCity.ActiveReports.SectionReportModel.Label Label611 { get; set; }
		private GrapeCity.ActiveReports.SectionReportModel.Label Label612 { get; set; }
		private GrapeCity.ActiveReports.SectionReportModel.Label Label613 { get; set; }
		private GrapeCity.ActiveReports.SectionReportModel.Label Label614 { get; set; }
		private GrapeCity.ActiveReports.SectionReportModel.Label Label628 { get; set; }
		private GrapeCity.ActiveReports.SectionReportModel.Label Label629 { get; set; }
		private GrapeCity.ActiveReports.SectionReportModel.Label Label630 { get; set; }
		private GrapeCity.ActiveReports.SectionReportModel.Label Label631 { get; set; }
		private GrapeCity.ActiveReports.SectionReportModel.Label Label632 { get; set; }
		private GrapeCity.ActiveReports.SectionReportModel.Label Label637 { get; set; }
		private GrapeCity.ActiveReports.SectionReportModel.Label Label638 { get; set; }
		private GrapeCity.ActiveReports.SectionReportModel.Label Label639 { get; set; }
		private GrapeCity.ActiveReports.SectionReportModel.Label Label640 { get; set; }
		private GrapeCity.ActiveReports.SectionReportModel.Label Label641 { get; set; }
		private GrapeCity.ActiveReports.SectionReportModel.Label Label642 { get; set; }
		private GrapeCity.ActiveReports.SectionReportModel.Label Label643 { get; set; }
		private GrapeCity.ActiveReports.SectionReportModel.Label Label644 { get; set; }
		private GrapeCity.ActiveReports.SectionReportModel.Label Label645 { get; set; }
		private GrapeCity.ActiveReports.SectionReportModel.Label Label646 { get; set; }
		private GrapeCity.ActiveReports.SectionReportModel.Label Label647 { get; set; }
		private GrapeCity.ActiveReports.SectionReportModel.Label Label648 { get; set; }
		private GrapeCity.ActiveReports.SectionReportModel.Label Label649 { get; set; }
		private GrapeCity.ActiveReports.SectionReportModel.Label Label650 { get; set; }
		private GrapeCity.ActiveReports.SectionReportModel.Label Label651 { get; set; }
		private GrapeCity.ActiveReports.SectionReportModel.Label Label652 { get; set; }
		private GrapeCity.ActiveReports.SectionReportModel.Label Label653 { get; set; }
		private GrapeCity.ActiveReports.SectionReportModel.Label Label654 { get; set; }
		private GrapeCity.ActiveReports.SectionReportModel.Label Label655 { get; set; }
		/// <summary>
		/// This property has the same name as its type, Label. Inside the class, a plain Label in
		/// an expression means this property. In a member access, C# still lets Label resolve to
		/// the type when needed. Type positions in this class therefore stay readable, and the
		/// declarations here spell the type out in full anyway.
		/// </summary>
		private GrapeCity.ActiveReports.SectionReportModel.Label Label { get; set; }
		/// <summary>
		/// Although named differently from the numbered labels, lblPage is the same Label type and
		/// follows the same rule: it reads as null until assigned.
		/// </summary>
		private GrapeCity.ActiveReports.SectionReportModel.Label lblPage { get; set; }
		private GrapeCity.ActiveReports.SectionReportModel.Label Label656 { get; set; }
		/// <summary>
		/// lblDate1 and lblDate2 further down are two separate slots. Assigning a control to one
		/// leaves the other unchanged.
		/// </summary>
		private GrapeCity.ActiveReports.SectionReportModel.Label lblDate1 { get; set; }
		private GrapeCity.ActiveReports.SectionReportModel.Label Label657 { get; set; }
		private GrapeCity.ActiveReports.SectionReportModel.Label Label658 { get; set; }
		private GrapeCity.ActiveReports.SectionReportModel.Label Label659 { get; set; }
		private GrapeCity.ActiveReports.SectionReportModel.Label lblDate2 { get; set; }
		private GrapeCity.ActiveReports.SectionReportModel.Label Label11 { get; set; }
		private GrapeCity.ActiveReports.SectionReportModel.Label Label19 { get; set; }
		private GrapeCity.ActiveReports.SectionReportModel.Label Label6 { get; set; }
		private GrapeCity.ActiveReports.SectionReportModel.Label Label18 { get; set; }
		private GrapeCity.ActiveReports.SectionReportModel.Label Label20 { get; set; }
		private GrapeCity.ActiveReports.SectionReportModel.Label Label21 { get; set; }
		private GrapeCity.ActiveReports.SectionReportModel.Label Label31 { get; set; }
		private GrapeCity.ActiveReports.SectionReportModel.Label Label34 { get; set; }
		private GrapeCity.ActiveReports.SectionReportModel.Label Label43 { get; set; }
		private GrapeCity.ActiveReports.SectionReportModel.Label Label44 { get; set; }
		private GrapeCity.ActiveReports.SectionReportModel.Label Label45 { get; set; }
		private GrapeCity.ActiveReports.SectionReportModel.Label Label47 { get; set; }
		private GrapeCity.ActiveReports.SectionReportModel.Label Label48 { get; set; }
		private GrapeCity.ActiveReports.SectionReportModel.Label Label49 { get; set; }
		private GrapeCity.ActiveReports.SectionReportModel.Label Label50 { get; set; }
		private GrapeCity.ActiveReports.SectionReportModel.Label Label51 { get; set; }
		private GrapeCity.ActiveReports.SectionReportModel.Label Label52 { get; set; }
		/// <summary>
		/// Declaration order, such as Label54 coming before Label53, and gaps in the numbering have
		/// no effect on behaviour. Properties are reached by name, so renaming one means updating
		/// every use of that name.
		/// </summary>
		private GrapeCity.ActiveReports.SectionReportModel.Label Label54 { get; set; }
		private GrapeCity.ActiveReports.SectionReportModel.Label Label53 { get; set; }
		private GrapeCity.ActiveReports.SectionReportModel.Label Label55 { get; set; }
		private GrapeCity.ActiveReports.SectionReportModel.Label Label57 { get; set; }
		private GrapeCity.ActiveReports.SectionReportModel.Label Label58 { get; set; }
		private GrapeCity.ActiveReports.SectionReportModel.Label Label59 { get; set; }
		private GrapeCity.ActiveReports.SectionReportModel.Label Label60 { get; set; }
		private GrapeCity.ActiveReports.SectionReportModel.Label Label61 { get; set; }
		private GrapeCity.ActiveReports.SectionReportModel.Label Label62 { get; set; }
		private GrapeCity.ActiveReports.SectionReportModel.Label Label63 { get; set; }
		private GrapeCity.ActiveReports.SectionReportModel.Label Label64 { get; set; }
		private GrapeCity.ActiveReports.SectionReportModel.Label Label65 { get; set; }
		private GrapeCity.ActiveReports.SectionReportModel.Label Label66 { get; set; }
		private GrapeCity.ActiveReports.SectionReportModel.Label Label67 { get; set; }
		private GrapeCity.ActiveReports.SectionReportModel.Label Label68 { get; set; }
		private GrapeCity.ActiveReports.SectionReportModel.Label Label69 { get; set; }
		private GrapeCity.ActiveReports.SectionReportModel.Label Label70 { get; set; }
		private GrapeCity.ActiveReports.SectionReportModel.Label Label71 { get; set; }
		/// <summary>
		/// Like every property above, both its getter and setter are private. Code inside the class
		/// can replace the stored Label at any time, and later reads then see the new reference.
		/// </summary>
		private GrapeCity.ActiveReports.SectionReportModel.Label Label72 { get; set; }
	}
}
