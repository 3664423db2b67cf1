/*
 * Declares the controls that the R_Sido2 section report can hold, all as private instance fields:
 * labels plus one line. Because the class is partial, these fields are shared state that any other
 * part of the class can set or read. None of them is assigned in this part. Under C# default
 * initialization each starts as null, so a field must be created before any code reads its
 * properties.
 */
namespace PRJ_Sido
{
	public partial class R_Sido2 : GrapeCity.ActiveReports.SectionReport
 	{
		/// <summary>
		/// The numbered labels are not declared in numeric order, and some numbers in the run are
		/// skipped, such as 598, 625 and 627. Code that walks a numeric range of these names cannot
		/// assume every number exists.
		/// </summary>
		GrapeCity.ActiveReports.SectionReportModel.Label Label615;
		GrapeCity.ActiveReports.SectionReportModel.Label Label616;
		GrapeCity.ActiveReports.SectionReportModel.Label Label618;
		GrapeCity.ActiveReports.SectionReportModel.Label Label619;
		GrapeCity.ActiveReports.SectionReportModel.Label Label621;
		GrapeCity.ActiveReports.SectionReportModel.Label Label622;
		GrapeCity.ActiveReports.SectionReportModel.Label Label624;
		GrapeCity.ActiveReports.SectionReportModel.Label Label626;
		GrapeCity.ActiveReports.SectionReportModel.Label Label597;
		GrapeCity.ActiveReports.SectionReportModel.Label Label596;
		/// <summary>
		/// This is the only field here whose type is Line rather than Label. It draws a line and
		/// has no Text property, so code that treats these fields alike as labels must handle it on
		/// its own.
		/// </summary>
		GrapeCity.ActiveReports.SectionReportModel.Line Line16;
		GrapeCity.ActiveReports.SectionReportModel.Label Label599;
		GrapeCity.ActiveReports.SectionReportModel.Label Label605;
		GrapeCity.ActiveReports.SectionReportModel.Label Label606;
		GrapeCity.ActiveReports.SectionReportModel.Label Label617;
		GrapeCity.ActiveReports.SectionReportModel.Label Label620;
		GrapeCity.ActiveReports.SectionReportModel.Label Label623;
		GrapeCity.ActiveReports.SectionReportModel.Label Label607;
		GrapeCity.ActiveReports.SectionReportModel.Label Label633;
		GrapeCity.ActiveReports.SectionReportModel.Label Label634;
		GrapeCity.ActiveReports.SectionReportModel.Label Label635;
		GrapeCity.ActiveReports.SectionReportModel.Label Label636;
		GrapeCity.ActiveReports.SectionReportModel.Label Label600;
		GrapeCity.ActiveReports.SectionReportModel.Label Label601;
		GrapeCity.ActiveReports.SectionReportModel.Label Label602;
		GrapeCity.ActiveReports.SectionReportModel.Label Label603;
		GrapeCity.ActiveReports.SectionReportModel.Label Label604;
		GrapeCity.ActiveReports.SectionReportModel.Label Label608;
		GrapeCity.ActiveReports.SectionReportModel.Label Label609;
		GrapeCity.ActiveReports.SectionReportModel.Label Label610;
		GrapeCity.ActiveReports.SectionReportModel.Label Label611;
		GrapeCity.ActiveReports.SectionReportModel.Label Label612;
		GrapeCity.ActiveReports.SectionReportModel.Label Label613;
		GrapeCity.ActiveReports.SectionReportModel.Label Label614;
		GrapeCity.ActiveReports.SectionReportModel.Label Label628;
		GrapeCity.ActiveReports.SectionReportModel.Label Label629;
		GrapeCity.ActiveReports.SectionReportModel.Label Label630;
		GrapeCity.ActiveReports.SectionReportModel.Label Label631;
		GrapeCity.ActiveReports.SectionReportModel.Label Label632;
		GrapeCity.ActiveReports.SectionReportModel.Label Label637;
		GrapeCity.ActiveReports.SectionReportModel.Label Label638;
		GrapeCity.ActiveReports.SectionReportModel.Label Label639;
		GrapeCity.ActiveReports.SectionReportModel.Label Label640;
		GrapeCity.ActiveReports.SectionReportModel.Label Label641;
		GrapeCity.ActiveReports.SectionReportModel.Label Label642;
		GrapeCity.ActiveReports.SectionReportModel.Label Label643;
		GrapeCity.ActiveReports.SectionReportModel.Label Label644;
		GrapeCity.ActiveReports.SectionReportModel.Label Label645;
		GrapeCity.ActiveReports.SectionReportModel.Label Label646;
		GrapeCity.ActiveReports.SectionReportModel.Label Label647;
		GrapeCity.ActiveReports.SectionReportModel.Label Label648;
		GrapeCity.ActiveReports.SectionReportModel.Label Label649;
		GrapeCity.ActiveReports.SectionReportModel.Label Label650;
		GrapeCity.ActiveReports.SectionReportModel.Label Label651;
		GrapeCity.ActiveReports.SectionReportModel.Label Label652;
		GrapeCity.ActiveReports.SectionReportModel.Label Label653;
		GrapeCity.ActiveReports.SectionReportModel.Label Label654;
		GrapeCity.ActiveReports.SectionReportModel.Label Label655;
		/// <summary>
		/// This field has the same name as its type's short name. In expression code inside this
		/// class, the bare name Label means this field. Written in a type position, the name still
		/// means the Label type, and the fully qualified types in these declarations keep them
		/// unambiguous.
		/// </summary>
		GrapeCity.ActiveReports.SectionReportModel.Label Label;
		/// <summary>
		/// This field and lblDate1 and lblDate2 break the numeric naming pattern. Search for them
		/// by these exact names when tracing where they are set.
		/// </summary>
		GrapeCity.ActiveReports.SectionReportModel.Label lblPage;
		GrapeCity.ActiveReports.SectionReportModel.Label Label656;
		GrapeCity.ActiveReports.SectionReportModel.Label lblDate1;
		GrapeCity.ActiveReports.SectionReportModel.Label Label657;
		GrapeCity.ActiveReports.SectionReportModel.Label Label658;
		GrapeCity.ActiveReports.SectionReportModel.Label Label659;
		GrapeCity.ActiveReports.SectionReportModel.Label lblDate2;
		GrapeCity.ActiveReports.SectionReportModel.Label Label660;
		GrapeCity.ActiveReports.SectionReportModel.Label Label661;
		GrapeCity.ActiveReports.SectionReportModel.Label Label662;
		GrapeCity.ActiveReports.SectionReportModel.Label Label663;
		GrapeCity.ActiveReports.SectionReportModel.Label Label664;
		GrapeCity.ActiveReports.SectionReportModel.Label Label665;
		GrapeCity.ActiveReports.SectionReportModel.Label Label666;
		GrapeCity.ActiveReports.SectionReportModel.Label Label667;
		GrapeCity.ActiveReports.SectionReportModel.Label Label668;
		GrapeCity.ActiveReports.SectionReportModel.Label Label669;
		GrapeCity.ActiveReports.SectionReportModel.Label Label670;
		/// <summary>
		/// Label671 is the highest number declared, and the class body ends after it with no
		/// constructor or method. Each field therefore keeps its null default until another part of
		/// the class assigns it.
		/// </summary>
		GrapeCity.ActiveReports.SectionReportModel.Label Label671;
	}
}
