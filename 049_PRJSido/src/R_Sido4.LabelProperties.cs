/*
 * Declares, in one part of the partial class R_Sido4, a block of private auto-implemented
 * properties, each holding a GrapeCity ActiveReports section-report Label control. The block has
 * no logic, no initializers and no events, so each property simply stores a reference. Because the
 * properties are private, only members of R_Sido4, in any of its partial declarations, can read or
 * replace them. The names carry no meaning that the code here enforces.
 */
namespace PRJ_Sido
{
	public partial class R_Sido4
	{
		/// <summary>
		/// Each property has both a getter and a setter, so any R_Sido4 member can swap in a
		/// different Label instance; code that copied the reference earlier keeps pointing at the
		/// old control.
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
		/// Inside R_Sido4, an unqualified Label used as an expression refers to this property, so
		/// reaching the Label type itself may need its namespace-qualified name, as these
		/// declarations already use.
		/// </summary>
		private GrapeCity.ActiveReports.SectionReportModel.Label Label { get; set; }
		/// <summary>
		/// Like its neighbours, lblPage is only a reference slot; its text, font and position are
		/// not set in this block.
		/// </summary>
		private GrapeCity.ActiveReports.SectionReportModel.Label lblPage { get; set; }
		private GrapeCity.ActiveReports.SectionReportModel.Label Label656 { get; set; }
		/// <summary>
		/// lblDate1 and lblDate2 are independent properties with the same type; nothing here links
		/// their values or requires them to be set together.
		/// </summary>
		private GrapeCity.ActiveReports.SectionReportModel.Label lblDate1 { get; set; }
		private GrapeCity.ActiveReports.SectionReportModel.Label Label657 { get; set; }
		private GrapeCity.ActiveReports.SectionReportModel.Label Label658 { get; set; }
		private GrapeCity.ActiveReports.SectionReportModel.Label Label659 { get; set; }
		private GrapeCity.ActiveReports.SectionReportModel.Label lblDate2 { get; set; }
		/// <summary>
		/// None of these properties has an initializer, so on a new R_Sido4 each one is null until
		/// assigned, and reading a member such as Text through it before then throws a
		/// NullReferenceException.
		/// </summary>
		private GrapeCity.ActiveReports.SectionReportModel.Label Label11 { get; set; }
		private GrapeCity.ActiveReports.SectionReportModel.Label Label19 { get; set; }
		private GrapeCity.ActiveReports.SectionReportModel.Label Label6 { get; set; }
		private GrapeCity.ActiveReports.SectionReportModel.Label Label18 { get; set; }
		private GrapeCity.ActiveReports.SectionReportModel.Label Label20 { get; set; }
		private GrapeCity.ActiveReports.SectionReportModel.Label Label21 { get; set; }
		private GrapeCity.ActiveReports.SectionReportModel.Label Label31 { get; set; }
		private GrapeCity.ActiveReports.SectionReportModel.Label Label34 { get; set; }
		private GrapeCity.ActiveReports.SectionReportModel.Label Label39 { get; set; }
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
		/// Label54 is declared before Label53; the order of these declarations does not change how
		/// the properties are read, set or initialized, so the block can be reordered or sorted
		/// safely.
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
		/// <summary>
		/// The final property follows the same pattern, with private access and no initializer, so
		/// it also stays null until assigned.
		/// </summary>
		private GrapeCity.ActiveReports.SectionReportModel.Label Label71 { get; set; }
	}
}
