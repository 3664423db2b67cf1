/*
 * Declares private auto-properties that hold the Label and Line controls of a section-based
 * ActiveReports report, as one part of the partial class R_Sido2B. This part holds no logic and
 * assigns none of them, so each property stays null until code elsewhere in R_Sido2B sets it.
 * Because they are private, any part of R_Sido2B can read or replace them, but code outside the
 * class cannot reach them.
 */
using GrapeCity.ActiveReports;
using GrapeCity.ActiveReports.Document.Section;
using GrapeCity.ActiveReports.SectionReportModel;
namespace PRJ_Sido
{
	public partial class R_Sido2B : GrapeCity.ActiveReports.SectionReport
	{
		/// <summary>
		/// Each type is written with its full namespace, so it resolves to SectionReportModel.Label
		/// no matter what the using directives above bring into scope. Reading a member such as
		/// Text on a property that has not been assigned throws NullReferenceException.
		/// </summary>
		private GrapeCity.ActiveReports.SectionReportModel.Label Label97 { get; set; }
		private GrapeCity.ActiveReports.SectionReportModel.Label Label98 { get; set; }
		private GrapeCity.ActiveReports.SectionReportModel.Label Label99 { get; set; }
		private GrapeCity.ActiveReports.SectionReportModel.Label Label100 { get; set; }
		/// <summary>
		/// The number suffixes do not follow declaration order: Label111 comes before Label109
		/// here. Find a control by its name, not by its position in this list. Moving these lines
		/// changes nothing, because auto-property order has no effect at run time.
		/// </summary>
		private GrapeCity.ActiveReports.SectionReportModel.Label Label111 { get; set; }
		private GrapeCity.ActiveReports.SectionReportModel.Label Label109 { get; set; }
		private GrapeCity.ActiveReports.SectionReportModel.Label Label101 { get; set; }
		private GrapeCity.ActiveReports.SectionReportModel.Label Label102 { get; set; }
		private GrapeCity.ActiveReports.SectionReportModel.Label Label103 { get; set; }
		private GrapeCity.ActiveReports.SectionReportModel.Label Label104 { get; set; }
		private GrapeCity.ActiveReports.SectionReportModel.Label Label105 { get; set; }
		private GrapeCity.ActiveReports.SectionReportModel.Label Label106 { get; set; }
		private GrapeCity.ActiveReports.SectionReportModel.Label Label107 { get; set; }
		private GrapeCity.ActiveReports.SectionReportModel.Label Label108 { get; set; }
		private GrapeCity.ActiveReports.SectionReportModel.Label Label110 { get; set; }
		private GrapeCity.ActiveReports.SectionReportModel.Label Label112 { get; set; }
		/// <summary>
		/// Label6 sits among much higher numbers, so a suffix says nothing about where the control
		/// is placed or which group it belongs to.
		/// </summary>
		private GrapeCity.ActiveReports.SectionReportModel.Label Label6 { get; set; }
		/// <summary>
		/// Line3 and Line4 use the SectionReportModel Line type, not Label. They hold a drawn line
		/// shape with no text, so code that treats every control in this list as a Label fails on
		/// these properties.
		/// </summary>
		private GrapeCity.ActiveReports.SectionReportModel.Line Line3 { get; set; }
		private GrapeCity.ActiveReports.SectionReportModel.Line Line4 { get; set; }
		private GrapeCity.ActiveReports.SectionReportModel.Label Label49 { get; set; }
		private GrapeCity.ActiveReports.SectionReportModel.Label Label14 { get; set; }
		private GrapeCity.ActiveReports.SectionReportModel.Label Label175 { get; set; }
		private GrapeCity.ActiveReports.SectionReportModel.Label Label16 { get; set; }
		private GrapeCity.ActiveReports.SectionReportModel.Label Label211 { get; set; }
		private GrapeCity.ActiveReports.SectionReportModel.Label Label212 { get; set; }
		private GrapeCity.ActiveReports.SectionReportModel.Label Label213 { get; set; }
		private GrapeCity.ActiveReports.SectionReportModel.Label Label214 { get; set; }
		private GrapeCity.ActiveReports.SectionReportModel.Label Label8 { get; set; }
		private GrapeCity.ActiveReports.SectionReportModel.Label Label13 { get; set; }
		private GrapeCity.ActiveReports.SectionReportModel.Label Label15 { get; set; }
		private GrapeCity.ActiveReports.SectionReportModel.Label Label17 { get; set; }
		private GrapeCity.ActiveReports.SectionReportModel.Label Label18 { get; set; }
		private GrapeCity.ActiveReports.SectionReportModel.Label Label19 { get; set; }
		private GrapeCity.ActiveReports.SectionReportModel.Label Label20 { get; set; }
		private GrapeCity.ActiveReports.SectionReportModel.Label Label21 { get; set; }
		/// <summary>
		/// The numbering jumps here (21 to 34, then 39, 43, 47), so a missing number does not mean
		/// a property was dropped. Check that a name exists here before using it in another part of
		/// the class.
		/// </summary>
		private GrapeCity.ActiveReports.SectionReportModel.Label Label34 { get; set; }
		private GrapeCity.ActiveReports.SectionReportModel.Label Label39 { get; set; }
		private GrapeCity.ActiveReports.SectionReportModel.Label Label43 { get; set; }
		private GrapeCity.ActiveReports.SectionReportModel.Label Label47 { get; set; }
		private GrapeCity.ActiveReports.SectionReportModel.Label Label52 { get; set; }
		private GrapeCity.ActiveReports.SectionReportModel.Label Label57 { get; set; }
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
		private GrapeCity.ActiveReports.SectionReportModel.Label Label72 { get; set; }
		private GrapeCity.ActiveReports.SectionReportModel.Label Label73 { get; set; }
		private GrapeCity.ActiveReports.SectionReportModel.Label Label74 { get; set; }
		/// <summary>
		/// Line5 and Line6 are a second pair of Line controls among the labels. Like Line3 and
		/// Line4, they have no text to set.
		/// </summary>
		private GrapeCity.ActiveReports.SectionReportModel.Line Line5 { get; set; }
		private GrapeCity.ActiveReports.SectionReportModel.Line Line6 { get; set; }
		private GrapeCity.ActiveReports.SectionReportModel.Label Label75 { get; set; }
		private GrapeCity.ActiveReports.SectionReportModel.Label Label76 { get; set; }
		private GrapeCity.ActiveReports.SectionReportModel.Label Label77 { get; set; }
		private GrapeCity.ActiveReports.SectionReportModel.Label Label78 { get; set; }
		private GrapeCity.ActiveReports.SectionReportModel.Label Label79 { get; set; }
		private GrapeCity.ActiveReports.SectionReportModel.Label Label80 { get; set; }
		private GrapeCity.ActiveReports.SectionReportModel.Label Label81 { get; set; }
		private GrapeCity.ActiveReports.SectionReportModel.Label Label82 { get; set; }
		private GrapeCity.ActiveReports.SectionReportModel.Label Label83 { get; set; }
		private GrapeCity.ActiveReports.SectionReportModel.Label Label84 { get; set; }
		private GrapeCity.ActiveReports.SectionReportModel.Label Label85 { get; set; }
		private GrapeCity.ActiveReports.SectionReportModel.Label Label86 { get; set; }
		private GrapeCity.ActiveReports.SectionReportModel.Label Label87 { get; set; }
		private GrapeCity.ActiveReports.SectionReportModel.Label Label88 { get; set; }
		private GrapeCity.ActiveReports.SectionReportModel.Label Label89 { get; set; }
		private GrapeCity.ActiveReports.SectionReportModel.Label Label90 { get; set; }
		/// <summary>
		/// Label113 to Label117 continue the numbering after Label112, which is declared much
		/// earlier in the list. A new control can take the next free number, but it must not reuse
		/// a name, because a duplicate property name in any part of this partial class does not
		/// compile.
		/// </summary>
		private GrapeCity.ActiveReports.SectionReportModel.Label Label113 { get; set; }
		private GrapeCity.ActiveReports.SectionReportModel.Label Label114 { get; set; }
		private GrapeCity.ActiveReports.SectionReportModel.Label Label115 { get; set; }
		private GrapeCity.ActiveReports.SectionReportModel.Label Label116 { get; set; }
		/// <summary>
		/// Label117 is the last property in this part. Any new control added here follows the same
		/// pattern: a private get/set auto-property whose value is null until something assigns it.
		/// </summary>
		private GrapeCity.ActiveReports.SectionReportModel.Label Label117 { get; set; }
	}
}
