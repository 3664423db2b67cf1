/*
 * Gives the partial ActiveReports section report R_Sido3 private property access to its line and
 * label controls. Each property is a plain pass-through: the getter returns the field named like
 * the property with a leading underscore, and the setter overwrites that field with no check,
 * event or copy. Because both accessors touch only that one field, gets and sets can come in any
 * order and share no state with other properties. Whatever was last assigned is what every later
 * read inside the class sees.
 */
using System.Drawing.Printing;
using GrapeCity.ActiveReports.Controls;
using GrapeCity.ActiveReports.Rendering.Pdf;
using GrapeCity.ActiveReports.Rendering.Tools;
using GrapeCity.ActiveReports.Rendering.Xls;
using GrapeCity.ActiveReports.SectionReportModel;

namespace PRJ_Sido
{
	public partial class R_Sido3 : GrapeCity.ActiveReports.SectionReport
	{
		/// <summary>
		/// Line65 is the first of many Line accessors. Since it and its siblings are private, only
		/// code inside R_Sido3 can reach them, so renaming or removing one affects only this class.
		/// </summary>
		private GrapeCity.ActiveReports.SectionReportModel.Line Line65
		{
			// Returns the stored reference itself, so changing a property of the returned control,
			// such as its position, changes the control the report holds.
			get { return _Line65; }
			// Null is accepted and stored. After that the getter yields null, and any member
			// access through Line65 throws a NullReferenceException.
			set { _Line65 = value; }
		}
		/// <summary>
		/// Inside this class, in an expression, the bare name Label means this property, so
		/// Label.Text reads the stored label's text and not anything on the type.
		/// </summary>
		private GrapeCity.ActiveReports.SectionReportModel.Label Label
		{
			get { return _Label; }
			// Replacing the label here only swaps the reference this property returns. The object
			// stored before is not changed or disposed by this setter.
			set { _Label = value; }
		}
		/// <summary>
		/// Label, Label5 and lblDate1 are the only properties here whose type is Label; every other
		/// accessor in the class is a Line.
		/// </summary>
		private GrapeCity.ActiveReports.SectionReportModel.Label Label5
		{
			get { return _Label5; }
			set { _Label5 = value; }
		}
		private GrapeCity.ActiveReports.SectionReportModel.Label lblDate1
		{
			get { return _lblDate1; }
			set { _lblDate1 = value; }
		}
		private GrapeCity.ActiveReports.SectionReportModel.Line Line75
		{
			// Like the other getters, this does no lazy creation. Reading Line75 before anything
			// is assigned returns whatever the field holds, which is null for a reference field
			// never set.
			get { return _Line75; }
			set { _Line75 = value; }
		}
		private GrapeCity.ActiveReports.SectionReportModel.Line Line1
		{
			get { return _Line1; }
			// Accepts any Line instance, including one already stored through another property. In
			// that case both properties return the same object, and a change made through one
			// shows through the other.
			set { _Line1 = value; }
		}
		/// <summary>
		/// The numbers in these names are identifiers only. The order the properties are declared
		/// in has no effect on how any of them behave.
		/// </summary>
		private GrapeCity.ActiveReports.SectionReportModel.Line Line5
		{
			get { return _Line5; }
			set { _Line5 = value; }
		}
		private GrapeCity.ActiveReports.SectionReportModel.Line Line6
		{
			get { return _Line6; }
			set { _Line6 = value; }
		}
		private GrapeCity.ActiveReports.SectionReportModel.Line Line7
		{
			get { return _Line7; }
			set { _Line7 = value; }
		}
		private GrapeCity.ActiveReports.SectionReportModel.Line Line8
		{
			get { return _Line8; }
			set { _Line8 = value; }
		}
		private GrapeCity.ActiveReports.SectionReportModel.Line Line9
		{
			get { return _Line9; }
			set { _Line9 = value; }
		}
		private GrapeCity.ActiveReports.SectionReportModel.Line Line10
		{
			get { return _Line10; }
			set { _Line10 = value; }
		}
		private GrapeCity.ActiveReports.SectionReportModel.Line Line11
		{
			get { return _Line11; }
			set { _Line11 = value; }
		}
		private GrapeCity.ActiveReports.SectionReportModel.Line Line12
		{
			get { return _Line12; }
			set { _Line12 = value; }
		}
		private GrapeCity.ActiveReports.SectionReportModel.Line Line13
		{
			get { return _Line13; }
			set { _Line13 = value; }
		}
		private GrapeCity.ActiveReports.SectionReportModel.Line Line2
		{
			get { return _Line2; }
			set { _Line2 = value; }
		}
		private GrapeCity.ActiveReports.SectionReportModel.Line Line4
		{
			get { return _Line4; }
			set { _Line4 = value; }
		}
		private GrapeCity.ActiveReports.SectionReportModel.Line Line16
		{
			get { return _Line16; }
			set { _Line16 = value; }
		}
		private GrapeCity.ActiveReports.SectionReportModel.Line Line17
		{
			get { return _Line17; }
			set { _Line17 = value; }
		}
		private GrapeCity.ActiveReports.SectionReportModel.Line Line19
		{
			get { return _Line19; }
			set { _Line19 = value; }
		}
		private GrapeCity.ActiveReports.SectionReportModel.Line Line20
		{
			get { return _Line20; }
			set { _Line20 = value; }
		}
		private GrapeCity.ActiveReports.SectionReportModel.Line Line21
		{
			get { return _Line21; }
			set { _Line21 = value; }
		}
		private GrapeCity.ActiveReports.SectionReportModel.Line Line22
		{
			get { return _Line22; }
			set { _Line22 = value; }
		}
		private GrapeCity.ActiveReports.SectionReportModel.Line Line23
		{
			get { return _Line23; }
			set { _Line23 = value; }
		}
		private GrapeCity.ActiveReports.SectionReportModel.Line Line24
		{
			get { return _Line24; }
			set { _Line24 = value; }
		}
		private GrapeCity.ActiveReports.SectionReportModel.Line Line25
		{
			get { return _Line25; }
			set { _Line25 = value; }
		}
		private GrapeCity.ActiveReports.SectionReportModel.Line Line26
		{
			get { return _Line26; }
			set { _Line26 = value; }
		}
		private GrapeCity.ActiveReports.SectionReportModel.Line Line27
		{
			get { return _Line27; }
			set { _Line27 = value; }
		}
		private GrapeCity.ActiveReports.SectionReportModel.Line Line28
		{
			get { return _Line28; }
			set { _Line28 = value; }
		}
		private GrapeCity.ActiveReports.SectionReportModel.Line Line29
		{
			get { return _Line29; }
			set { _Line29 = value; }
		}
		private GrapeCity.ActiveReports.SectionReportModel.Line Line30
		{
			get { return _Line30; }
			set { _Line30 = value; }
		}
		private GrapeCity.ActiveReports.SectionReportModel.Line Line31
		{
			get { return _Line31; }
			set { _Line31 = value; }
		}
		private GrapeCity.ActiveReports.SectionReportModel.Line Line32
		{
			get { return _Line32; }
			set { _Line32 = value; }
		}
		private GrapeCity.ActiveReports.SectionReportModel.Line Line33
		{
			get { return _Line33; }
			set { _Line33 = value; }
		}
		private GrapeCity.ActiveReports.SectionReportModel.Line Line34
		{
			get { return _Line34; }
			set { _Line34 = value; }
		}
		private GrapeCity.ActiveReports.SectionReportModel.Line Line36
		{
			get { return _Line36; }
			set { _Line36 = value; }
		}
		private GrapeCity.ActiveReports.SectionReportModel.Line Line37
		{
			get { return _Line37; }
			set { _Line37 = value; }
		}
		private GrapeCity.ActiveReports.SectionReportModel.Line Line38
		{
			get { return _Line38; }
			set { _Line38 = value; }
		}
		private GrapeCity.ActiveReports.SectionReportModel.Line Line39
		{
			get { return _Line39; }
			set { _Line39 = value; }
		}
		private GrapeCity.ActiveReports.SectionReportModel.Line Line40
		{
			get { return _Line40; }
			set { _Line40 = value; }
		}
		private GrapeCity.ActiveReports.SectionReportModel.Line Line41
		{
			get { return _Line41; }
			set { _Line41 = value; }
		}
		private GrapeCity.ActiveReports.SectionReportModel.Line Line42
		{
			get { return _Line42; }
			set { _Line42 = value; }
		}
		private GrapeCity.ActiveReports.SectionReportModel.Line Line43
		{
			get { return _Line43; }
			set { _Line43 = value; }
		}
		private GrapeCity.ActiveReports.SectionReportModel.Line Line44
		{
			get { return _Line44; }
			set { _Line44 = value; }
		}
		private GrapeCity.ActiveReports.SectionReportModel.Line Line45
		{
			get { return _Line45; }
			set { _Line45 = value; }
		}
		private GrapeCity.ActiveReports.SectionReportModel.Line Line46
		{
			get { return _Line46; }
			set { _Line46 = value; }
		}
		private GrapeCity.ActiveReports.SectionReportModel.Line Line47
		{
			get { return _Line47; }
			set { _Line47 = value; }
		}
		private GrapeCity.ActiveReports.SectionReportModel.Line Line48
		{
			get { return _Line48; }
			set { _Line48 = value; }
		}
		/// <summary>
		/// Like every setter here, this one has no synchronization. Reads and writes from several
		/// threads at once get no ordering guarantee from this code.
		/// </summary>
		private GrapeCity.ActiveReports.SectionReportModel.Line Line50
		{
			get { return _Line50; }
			set { _Line50 = value; }
		}
		private GrapeCity.ActiveReports.SectionReportModel.Line Line51
		{
			get { return _Line51; }
			set { _Line51 = value; }
		}
		private GrapeCity.ActiveReports.SectionReportModel.Line Line52
		{
			get { return _Line52; }
			set { _Line52 = value; }
		}
		private GrapeCity.ActiveReports.SectionReportModel.Line Line53
		{
			get { return _Line53; }
			set { _Line53 = value; }
		}
		private GrapeCity.ActiveReports.SectionReportModel.Line Line54
		{
			get { return _Line54; }
			set { _Line54 = value; }
		}
		private GrapeCity.ActiveReports.SectionReportModel.Line Line58
		{
			get { return _Line58; }
			set { _Line58 = value; }
		}
		/// <summary>
		/// Line3 comes after Line58 in declaration order, but lookup is by name, so its position
		/// among the properties changes nothing.
		/// </summary>
		private GrapeCity.ActiveReports.SectionReportModel.Line Line3
		{
			get { return _Line3; }
			set { _Line3 = value; }
		}
		private GrapeCity.ActiveReports.SectionReportModel.Line Line59
		{
			get { return _Line59; }
			set { _Line59 = value; }
		}
		private GrapeCity.ActiveReports.SectionReportModel.Line Line60
		{
			get { return _Line60; }
			set { _Line60 = value; }
		}
		private GrapeCity.ActiveReports.SectionReportModel.Line Line61
		{
			get { return _Line61; }
			set { _Line61 = value; }
		}
		private GrapeCity.ActiveReports.SectionReportModel.Line Line56
		{
			get { return _Line56; }
			set { _Line56 = value; }
		}
		private GrapeCity.ActiveReports.SectionReportModel.Line Line57
		{
			get { return _Line57; }
			set { _Line57 = value; }
		}
		private GrapeCity.ActiveReports.SectionReportModel.Line Line63
		{
			get { return _Line63; }
			set { _Line63 = value; }
		}
		private GrapeCity.ActiveReports.SectionReportModel.Line Line64
		{
			get { return _Line64; }
			set { _Line64 = value; }
		}
		private GrapeCity.ActiveReports.SectionReportModel.Line Line66
		{
			get { return _Line66; }
			set { _Line66 = value; }
		}
		private GrapeCity.ActiveReports.SectionReportModel.Line Line67
		{
			get { return _Line67; }
			set { _Line67 = value; }
		}
		private GrapeCity.ActiveReports.SectionReportModel.Line Line68
		{
			get { return _Line68; }
			set { _Line68 = value; }
		}
		private GrapeCity.ActiveReports.SectionReportModel.Line Line69
		{
			get { return _Line69; }
			set { _Line69 = value; }
		}
		private GrapeCity.ActiveReports.SectionReportModel.Line Line71
		{
			get { return _Line71; }
			set { _Line71 = value; }
		}
		private GrapeCity.ActiveReports.SectionReportModel.Line Line72
		{
			get { return _Line72; }
			set { _Line72 = value; }
		}
		private GrapeCity.ActiveReports.SectionReportModel.Line Line73
		{
			get { return _Line73; }
			set { _Line73 = value; }
		}
		private GrapeCity.ActiveReports.SectionReportModel.Line Line74
		{
			get { return _Line74; }
			set { _Line74 = value; }
		}
		private GrapeCity.ActiveReports.SectionReportModel.Line Line76
		{
			get { return _Line76; }
			set { _Line76 = value; }
		}
		private GrapeCity.ActiveReports.SectionReportModel.Line Line78
		{
			get { return _Line78; }
			set { _Line78 = value; }
		}
		private GrapeCity.ActiveReports.SectionReportModel.Line Line79
		{
			get { return _Line79; }
			set { _Line79 = value; }
		}
		private GrapeCity.ActiveReports.SectionReportModel.Line Line80
		{
			get { return _Line80; }
			set { _Line80 = value; }
		}
		private GrapeCity.ActiveReports.SectionReportModel.Line Line81
		{
			get { return _Line81; }
			set { _Line81 = value; }
		}
		private GrapeCity.ActiveReports.SectionReportModel.Line Line82
		{
			get { return _Line82; }
			set { _Line82 = value; }
		}
		private GrapeCity.ActiveReports.SectionReportModel.Line Line83
		{
			get { return _Line83; }
			set { _Line83 = value; }
		}
		private GrapeCity.ActiveReports.SectionReportModel.Line Line84
		{
			// The getter returns the same reference on every call until the setter runs again.
			// Repeated reads do not create or copy a control.
			get { return _Line84; }
			// This setter is the last in the class and follows the same rule as the rest: the new
			// value replaces the old one outright, with nothing kept of the previous reference.
			set { _Line84 = value; }
		}
	}
}
