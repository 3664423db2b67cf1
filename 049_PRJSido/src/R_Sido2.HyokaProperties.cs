/*
 * Declares private auto-properties on the report class, each holding one ActiveReports label or
 * line control from the section report model. Nothing in this code creates or assigns them. Each
 * property keeps the default value for a reference type, null, until other code in R_Sido2 sets
 * it. So reading one before that point gives null, not a control. Because every accessor is
 * private, only code in R_Sido2's own partial declarations can read or replace these controls.
 * Since those declarations form a single class, that code can sit in any of its files.
 */
using System.Runtime.CompilerServices;
using GrapeCity.ActiveReports;
using GrapeCity.ActiveReports.Document.Section;
using GrapeCity.ActiveReports.SectionReportModel;

namespace PRJ_Sido
{
	/// <summary>
	/// 帳票印刷クラス
	/// </summary>
	public partial class R_Sido2 : SectionReport
	{
		/// <summary>
		/// Each property gets a backing field from the compiler, so renaming or removing Label113
		/// or any of its neighbours only needs the uses inside R_Sido2 updated. The compiler flags
		/// every remaining reference in the other partial files.
		/// </summary>
		private GrapeCity.ActiveReports.SectionReportModel.Label Label113 { get; set; }

		private GrapeCity.ActiveReports.SectionReportModel.Label Label114 { get; set; }

		private GrapeCity.ActiveReports.SectionReportModel.Label Label115 { get; set; }

		private GrapeCity.ActiveReports.SectionReportModel.Label Label116 { get; set; }

		private GrapeCity.ActiveReports.SectionReportModel.Label Label117 { get; set; }

		private GrapeCity.ActiveReports.SectionReportModel.Label Label118 { get; set; }

		private GrapeCity.ActiveReports.SectionReportModel.Label Label119 { get; set; }

		private GrapeCity.ActiveReports.SectionReportModel.Label Label120 { get; set; }

		private GrapeCity.ActiveReports.SectionReportModel.Label Label121 { get; set; }

		private GrapeCity.ActiveReports.SectionReportModel.Label Label122 { get; set; }

		/// <summary>
		/// The fully qualified type name ties each property to the ActiveReports Label, even if
		/// another namespace imported into this class also defines a type named Label.
		/// </summary>
		private GrapeCity.ActiveReports.SectionReportModel.Label Label123 { get; set; }

		/// <summary>
		/// Line7 and Line8 hold line controls, not labels, inside the run of label properties. An
		/// assignment elsewhere in the class must supply a SectionReportModel.Line instance, or it
		/// will not compile.
		/// </summary>
		private GrapeCity.ActiveReports.SectionReportModel.Line Line7 { get; set; }

		private GrapeCity.ActiveReports.SectionReportModel.Line Line8 { get; set; }

		private GrapeCity.ActiveReports.SectionReportModel.Label Label124 { get; set; }

		private GrapeCity.ActiveReports.SectionReportModel.Label Label125 { get; set; }

		private GrapeCity.ActiveReports.SectionReportModel.Label Label126 { get; set; }

		private GrapeCity.ActiveReports.SectionReportModel.Label Label127 { get; set; }

		private GrapeCity.ActiveReports.SectionReportModel.Label Label128 { get; set; }

		private GrapeCity.ActiveReports.SectionReportModel.Label Label129 { get; set; }

		private GrapeCity.ActiveReports.SectionReportModel.Label Label130 { get; set; }

		private GrapeCity.ActiveReports.SectionReportModel.Label Label131 { get; set; }

		private GrapeCity.ActiveReports.SectionReportModel.Label Label132 { get; set; }

		private GrapeCity.ActiveReports.SectionReportModel.Label Label133 { get; set; }

		private GrapeCity.ActiveReports.SectionReportModel.Label Label134 { get; set; }

		private GrapeCity.ActiveReports.SectionReportModel.Label Label135 { get; set; }

		private GrapeCity.ActiveReports.SectionReportModel.Label Label136 { get; set; }

		private GrapeCity.ActiveReports.SectionReportModel.Label Label137 { get; set; }

		private GrapeCity.ActiveReports.SectionReportModel.Label Label138 { get; set; }

		private GrapeCity.ActiveReports.SectionReportModel.Label Label139 { get; set; }

		private GrapeCity.ActiveReports.SectionReportModel.Label Label140 { get; set; }

		private GrapeCity.ActiveReports.SectionReportModel.Label Label141 { get; set; }

		private GrapeCity.ActiveReports.SectionReportModel.Label Label142 { get; set; }

		private GrapeCity.ActiveReports.SectionReportModel.Label Label143 { get; set; }

		private GrapeCity.ActiveReports.SectionReportModel.Label Label144 { get; set; }

		private GrapeCity.ActiveReports.SectionReportModel.Label Label145 { get; set; }

		private GrapeCity.ActiveReports.SectionReportModel.Label Label146 { get; set; }

		private GrapeCity.ActiveReports.SectionReportModel.Label Label147 { get; set; }

		private GrapeCity.ActiveReports.SectionReportModel.Label Label148 { get; set; }

		private GrapeCity.ActiveReports.SectionReportModel.Label Label149 { get; set; }

		/// <summary>
		/// A name with a higher number is not guaranteed to come later in the report. Nothing here
		/// sets order or position; each property only stores whichever control is assigned to it.
		/// </summary>
		private GrapeCity.ActiveReports.SectionReportModel.Label Label150 { get; set; }

		private GrapeCity.ActiveReports.SectionReportModel.Label Label152 { get; set; }

		private GrapeCity.ActiveReports.SectionReportModel.Label Label153 { get; set; }

		/// <summary>
		/// Line9 and Line10 are another pair of line-control properties. Like the others, each
		/// holds null until it is assigned.
		/// </summary>
		private GrapeCity.ActiveReports.SectionReportModel.Line Line9 { get; set; }

		private GrapeCity.ActiveReports.SectionReportModel.Line Line10 { get; set; }

		private GrapeCity.ActiveReports.SectionReportModel.Label Label154 { get; set; }

		private GrapeCity.ActiveReports.SectionReportModel.Label Label155 { get; set; }

		private GrapeCity.ActiveReports.SectionReportModel.Label Label156 { get; set; }

		private GrapeCity.ActiveReports.SectionReportModel.Label Label157 { get; set; }

		private GrapeCity.ActiveReports.SectionReportModel.Label Label158 { get; set; }

		private GrapeCity.ActiveReports.SectionReportModel.Label Label159 { get; set; }

		private GrapeCity.ActiveReports.SectionReportModel.Label Label160 { get; set; }

		private GrapeCity.ActiveReports.SectionReportModel.Label Label161 { get; set; }

		private GrapeCity.ActiveReports.SectionReportModel.Label Label162 { get; set; }

		private GrapeCity.ActiveReports.SectionReportModel.Label Label163 { get; set; }

		private GrapeCity.ActiveReports.SectionReportModel.Label Label164 { get; set; }

		private GrapeCity.ActiveReports.SectionReportModel.Label Label165 { get; set; }

		private GrapeCity.ActiveReports.SectionReportModel.Label Label166 { get; set; }

		private GrapeCity.ActiveReports.SectionReportModel.Label Label167 { get; set; }

		private GrapeCity.ActiveReports.SectionReportModel.Label Label168 { get; set; }

		private GrapeCity.ActiveReports.SectionReportModel.Label Label169 { get; set; }

		private GrapeCity.ActiveReports.SectionReportModel.Label Label170 { get; set; }

		private GrapeCity.ActiveReports.SectionReportModel.Label Label171 { get; set; }

		private GrapeCity.ActiveReports.SectionReportModel.Label Label172 { get; set; }

		private GrapeCity.ActiveReports.SectionReportModel.Label Label173 { get; set; }

		/// <summary>
		/// Changing one of these properties to a different control type also changes which members
		/// the rest of the class can call on it.
		/// </summary>
		private GrapeCity.ActiveReports.SectionReportModel.Label Label174 { get; set; }

		private GrapeCity.ActiveReports.SectionReportModel.Label Label176 { get; set; }

		private GrapeCity.ActiveReports.SectionReportModel.Label Label177 { get; set; }

		private GrapeCity.ActiveReports.SectionReportModel.Label Label178 { get; set; }

		private GrapeCity.ActiveReports.SectionReportModel.Label Label179 { get; set; }

		private GrapeCity.ActiveReports.SectionReportModel.Label Label180 { get; set; }

		private GrapeCity.ActiveReports.SectionReportModel.Label Label181 { get; set; }

		/// <summary>
		/// Line11 and Line12, like the other line properties, take only SectionReportModel.Line
		/// values.
		/// </summary>
		private GrapeCity.ActiveReports.SectionReportModel.Line Line11 { get; set; }

		private GrapeCity.ActiveReports.SectionReportModel.Line Line12 { get; set; }

		/// <summary>
		/// Label182 is the last label property declared here. The declarations after it are all
		/// line controls.
		/// </summary>
		private GrapeCity.ActiveReports.SectionReportModel.Label Label182 { get; set; }

		private GrapeCity.ActiveReports.SectionReportModel.Line Line13 { get; set; }

		private GrapeCity.ActiveReports.SectionReportModel.Line Line17 { get; set; }

		private GrapeCity.ActiveReports.SectionReportModel.Line Line18 { get; set; }

		/// <summary>
		/// Line20 ends the set of properties. Adding a control to the class here means declaring
		/// another private property of the matching SectionReportModel type inside this partial
		/// class.
		/// </summary>
		private GrapeCity.ActiveReports.SectionReportModel.Line Line20 { get; set; }
	}
}
