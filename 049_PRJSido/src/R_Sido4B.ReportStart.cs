/*
 * Sets up a GrapeCity ActiveReports section report at run time. When the report starts, its
 * handler calls subInit, which sets the page margins and writes today's date into two labels. Each
 * time the detail section is formatted, it is set to break to a new page after itself. Each report
 * control and section is reached through a private property whose getter returns a backing field
 * and whose setter stores into it under a lock on the report instance. The Detail setter also
 * moves the Detail_Format subscription from the old section to the new one, so page breaking
 * follows whichever section is currently assigned.
 */
using System;
using System.Windows.Forms;
using GrapeCity.ActiveReports;
using GrapeCity.ActiveReports.Document.Section;
using GrapeCity.ActiveReports.SectionReportModel;
using GrapeCity.ActiveReports.Toc;
using Microsoft.VisualBasic;

namespace PRJ_Sido
{
	public partial class R_Sido4B : GrapeCity.ActiveReports.SectionReport
	{
		/// <summary>
		/// Wraps the _Label73 field. The getter hands back whatever was last assigned, which is
		/// null until the report's control setup assigns it. Every label property below follows
		/// this same get and set shape and adds no logic, so a control's look and position are
		/// decided where it is created and added to a section, not here.
		/// </summary>
		private GrapeCity.ActiveReports.SectionReportModel.Label Label73
		{
			// DebuggerNonUserCode makes the debugger step over this accessor and treat it as
			// non-user code, so stepping through report code does not stop inside these one-line
			// wrappers.
			[System.Diagnostics.DebuggerNonUserCode()]
			get { return _Label73; }
			// MethodImplOptions.Synchronized locks the report instance for the length of the
			// setter, so two threads assigning controls at once are serialized. The getter takes
			// no lock, so a read racing a write can see either the old or the new label.
			[System.Diagnostics.DebuggerNonUserCode()]
			[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
			set { _Label73 = value; }
		}

		private GrapeCity.ActiveReports.SectionReportModel.Label Label74
		{
			[System.Diagnostics.DebuggerNonUserCode()]
			get { return _Label74; }
			[System.Diagnostics.DebuggerNonUserCode()]
			[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
			set { _Label74 = value; }
		}

		private GrapeCity.ActiveReports.SectionReportModel.Label Label75
		{
			[System.Diagnostics.DebuggerNonUserCode()]
			get { return _Label75; }
			[System.Diagnostics.DebuggerNonUserCode()]
			[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
			set { _Label75 = value; }
		}

		private GrapeCity.ActiveReports.SectionReportModel.Label Label76
		{
			[System.Diagnostics.DebuggerNonUserCode()]
			get { return _Label76; }
			[System.Diagnostics.DebuggerNonUserCode()]
			[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
			set { _Label76 = value; }
		}

		private GrapeCity.ActiveReports.SectionReportModel.Label Label77
		{
			[System.Diagnostics.DebuggerNonUserCode()]
			get { return _Label77; }
			[System.Diagnostics.DebuggerNonUserCode()]
			[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
			set { _Label77 = value; }
		}

		private GrapeCity.ActiveReports.SectionReportModel.Label Label78
		{
			[System.Diagnostics.DebuggerNonUserCode()]
			get { return _Label78; }
			[System.Diagnostics.DebuggerNonUserCode()]
			[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
			set { _Label78 = value; }
		}

		/// <summary>
		/// Label106 and Label107 are declared between Label78 and Label79. The order in which
		/// properties are declared has no effect at run time, so moving these blocks changes
		/// nothing in the printed output.
		/// </summary>
		private GrapeCity.ActiveReports.SectionReportModel.Label Label106
		{
			[System.Diagnostics.DebuggerNonUserCode()]
			get { return _Label106; }
			[System.Diagnostics.DebuggerNonUserCode()]
			[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
			set { _Label106 = value; }
		}

		private GrapeCity.ActiveReports.SectionReportModel.Label Label107
		{
			[System.Diagnostics.DebuggerNonUserCode()]
			get { return _Label107; }
			[System.Diagnostics.DebuggerNonUserCode()]
			[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
			set { _Label107 = value; }
		}

		private GrapeCity.ActiveReports.SectionReportModel.Label Label79
		{
			[System.Diagnostics.DebuggerNonUserCode()]
			get { return _Label79; }
			[System.Diagnostics.DebuggerNonUserCode()]
			[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
			set { _Label79 = value; }
		}

		private GrapeCity.ActiveReports.SectionReportModel.Label Label80
		{
			[System.Diagnostics.DebuggerNonUserCode()]
			get { return _Label80; }
			[System.Diagnostics.DebuggerNonUserCode()]
			[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
			set { _Label80 = value; }
		}

		private GrapeCity.ActiveReports.SectionReportModel.Label Label81
		{
			[System.Diagnostics.DebuggerNonUserCode()]
			get { return _Label81; }
			[System.Diagnostics.DebuggerNonUserCode()]
			[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
			set { _Label81 = value; }
		}

		private GrapeCity.ActiveReports.SectionReportModel.Label Label82
		{
			[System.Diagnostics.DebuggerNonUserCode()]
			get { return _Label82; }
			[System.Diagnostics.DebuggerNonUserCode()]
			[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
			set { _Label82 = value; }
		}

		private GrapeCity.ActiveReports.SectionReportModel.Label Label83
		{
			[System.Diagnostics.DebuggerNonUserCode()]
			get { return _Label83; }
			[System.Diagnostics.DebuggerNonUserCode()]
			[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
			set { _Label83 = value; }
		}

		private GrapeCity.ActiveReports.SectionReportModel.Label Label84
		{
			[System.Diagnostics.DebuggerNonUserCode()]
			get { return _Label84; }
			[System.Diagnostics.DebuggerNonUserCode()]
			[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
			set { _Label84 = value; }
		}

		private GrapeCity.ActiveReports.SectionReportModel.Label Label85
		{
			[System.Diagnostics.DebuggerNonUserCode()]
			get { return _Label85; }
			[System.Diagnostics.DebuggerNonUserCode()]
			[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
			set { _Label85 = value; }
		}

		private GrapeCity.ActiveReports.SectionReportModel.Label Label86
		{
			[System.Diagnostics.DebuggerNonUserCode()]
			get { return _Label86; }
			[System.Diagnostics.DebuggerNonUserCode()]
			[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
			set { _Label86 = value; }
		}

		private GrapeCity.ActiveReports.SectionReportModel.Label Label87
		{
			[System.Diagnostics.DebuggerNonUserCode()]
			get { return _Label87; }
			[System.Diagnostics.DebuggerNonUserCode()]
			[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
			set { _Label87 = value; }
		}

		private GrapeCity.ActiveReports.SectionReportModel.Label Label88
		{
			[System.Diagnostics.DebuggerNonUserCode()]
			get { return _Label88; }
			[System.Diagnostics.DebuggerNonUserCode()]
			[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
			set { _Label88 = value; }
		}

		private GrapeCity.ActiveReports.SectionReportModel.Label Label89
		{
			[System.Diagnostics.DebuggerNonUserCode()]
			get { return _Label89; }
			[System.Diagnostics.DebuggerNonUserCode()]
			[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
			set { _Label89 = value; }
		}

		private GrapeCity.ActiveReports.SectionReportModel.Label Label90
		{
			[System.Diagnostics.DebuggerNonUserCode()]
			get { return _Label90; }
			[System.Diagnostics.DebuggerNonUserCode()]
			[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
			set { _Label90 = value; }
		}

		private GrapeCity.ActiveReports.SectionReportModel.Label Label91
		{
			[System.Diagnostics.DebuggerNonUserCode()]
			get { return _Label91; }
			[System.Diagnostics.DebuggerNonUserCode()]
			[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
			set { _Label91 = value; }
		}

		private GrapeCity.ActiveReports.SectionReportModel.Label Label92
		{
			[System.Diagnostics.DebuggerNonUserCode()]
			get { return _Label92; }
			[System.Diagnostics.DebuggerNonUserCode()]
			[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
			set { _Label92 = value; }
		}

		private GrapeCity.ActiveReports.SectionReportModel.Label Label93
		{
			[System.Diagnostics.DebuggerNonUserCode()]
			get { return _Label93; }
			[System.Diagnostics.DebuggerNonUserCode()]
			[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
			set { _Label93 = value; }
		}

		private GrapeCity.ActiveReports.SectionReportModel.Label Label94
		{
			[System.Diagnostics.DebuggerNonUserCode()]
			get { return _Label94; }
			[System.Diagnostics.DebuggerNonUserCode()]
			[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
			set { _Label94 = value; }
		}

		private GrapeCity.ActiveReports.SectionReportModel.Label Label95
		{
			[System.Diagnostics.DebuggerNonUserCode()]
			get { return _Label95; }
			[System.Diagnostics.DebuggerNonUserCode()]
			[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
			set { _Label95 = value; }
		}

		private GrapeCity.ActiveReports.SectionReportModel.Label Label96
		{
			[System.Diagnostics.DebuggerNonUserCode()]
			get { return _Label96; }
			[System.Diagnostics.DebuggerNonUserCode()]
			[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
			set { _Label96 = value; }
		}

		private GrapeCity.ActiveReports.SectionReportModel.Label Label97
		{
			[System.Diagnostics.DebuggerNonUserCode()]
			get { return _Label97; }
			[System.Diagnostics.DebuggerNonUserCode()]
			[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
			set { _Label97 = value; }
		}

		private GrapeCity.ActiveReports.SectionReportModel.Label Label98
		{
			[System.Diagnostics.DebuggerNonUserCode()]
			get { return _Label98; }
			[System.Diagnostics.DebuggerNonUserCode()]
			[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
			set { _Label98 = value; }
		}

		private GrapeCity.ActiveReports.SectionReportModel.Label Label99
		{
			[System.Diagnostics.DebuggerNonUserCode()]
			get { return _Label99; }
			[System.Diagnostics.DebuggerNonUserCode()]
			[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
			set { _Label99 = value; }
		}

		private GrapeCity.ActiveReports.SectionReportModel.Label Label100
		{
			[System.Diagnostics.DebuggerNonUserCode()]
			get { return _Label100; }
			[System.Diagnostics.DebuggerNonUserCode()]
			[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
			set { _Label100 = value; }
		}

		private GrapeCity.ActiveReports.SectionReportModel.Label Label101
		{
			[System.Diagnostics.DebuggerNonUserCode()]
			get { return _Label101; }
			[System.Diagnostics.DebuggerNonUserCode()]
			[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
			set { _Label101 = value; }
		}

		private GrapeCity.ActiveReports.SectionReportModel.Label Label102
		{
			[System.Diagnostics.DebuggerNonUserCode()]
			get { return _Label102; }
			[System.Diagnostics.DebuggerNonUserCode()]
			[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
			set { _Label102 = value; }
		}

		private GrapeCity.ActiveReports.SectionReportModel.Label Label103
		{
			[System.Diagnostics.DebuggerNonUserCode()]
			get { return _Label103; }
			[System.Diagnostics.DebuggerNonUserCode()]
			[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
			set { _Label103 = value; }
		}

		private GrapeCity.ActiveReports.SectionReportModel.Label Label104
		{
			[System.Diagnostics.DebuggerNonUserCode()]
			get { return _Label104; }
			[System.Diagnostics.DebuggerNonUserCode()]
			[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
			set { _Label104 = value; }
		}

		private GrapeCity.ActiveReports.SectionReportModel.Label Label105
		{
			[System.Diagnostics.DebuggerNonUserCode()]
			get { return _Label105; }
			[System.Diagnostics.DebuggerNonUserCode()]
			[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
			set { _Label105 = value; }
		}

		/// <summary>
		/// Label108 through Label121 continue the same plain wrapper pattern. Adding another label
		/// means declaring its backing field and copying one of these blocks with the new name.
		/// </summary>
		private GrapeCity.ActiveReports.SectionReportModel.Label Label108
		{
			[System.Diagnostics.DebuggerNonUserCode()]
			get { return _Label108; }
			[System.Diagnostics.DebuggerNonUserCode()]
			[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
			set { _Label108 = value; }
		}

		private GrapeCity.ActiveReports.SectionReportModel.Label Label109
		{
			[System.Diagnostics.DebuggerNonUserCode()]
			get { return _Label109; }
			[System.Diagnostics.DebuggerNonUserCode()]
			[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
			set { _Label109 = value; }
		}

		private GrapeCity.ActiveReports.SectionReportModel.Label Label110
		{
			[System.Diagnostics.DebuggerNonUserCode()]
			get { return _Label110; }
			[System.Diagnostics.DebuggerNonUserCode()]
			[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
			set { _Label110 = value; }
		}

		private GrapeCity.ActiveReports.SectionReportModel.Label Label111
		{
			[System.Diagnostics.DebuggerNonUserCode()]
			get { return _Label111; }
			[System.Diagnostics.DebuggerNonUserCode()]
			[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
			set { _Label111 = value; }
		}

		private GrapeCity.ActiveReports.SectionReportModel.Label Label112
		{
			[System.Diagnostics.DebuggerNonUserCode()]
			get { return _Label112; }
			[System.Diagnostics.DebuggerNonUserCode()]
			[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
			set { _Label112 = value; }
		}

		private GrapeCity.ActiveReports.SectionReportModel.Label Label113
		{
			[System.Diagnostics.DebuggerNonUserCode()]
			get { return _Label113; }
			[System.Diagnostics.DebuggerNonUserCode()]
			[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
			set { _Label113 = value; }
		}

		private GrapeCity.ActiveReports.SectionReportModel.Label Label114
		{
			[System.Diagnostics.DebuggerNonUserCode()]
			get { return _Label114; }
			[System.Diagnostics.DebuggerNonUserCode()]
			[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
			set { _Label114 = value; }
		}

		private GrapeCity.ActiveReports.SectionReportModel.Label Label115
		{
			[System.Diagnostics.DebuggerNonUserCode()]
			get { return _Label115; }
			[System.Diagnostics.DebuggerNonUserCode()]
			[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
			set { _Label115 = value; }
		}

		private GrapeCity.ActiveReports.SectionReportModel.Label Label116
		{
			[System.Diagnostics.DebuggerNonUserCode()]
			get { return _Label116; }
			[System.Diagnostics.DebuggerNonUserCode()]
			[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
			set { _Label116 = value; }
		}

		private GrapeCity.ActiveReports.SectionReportModel.Label Label117
		{
			[System.Diagnostics.DebuggerNonUserCode()]
			get { return _Label117; }
			[System.Diagnostics.DebuggerNonUserCode()]
			[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
			set { _Label117 = value; }
		}

		private GrapeCity.ActiveReports.SectionReportModel.Label Label118
		{
			[System.Diagnostics.DebuggerNonUserCode()]
			get { return _Label118; }
			[System.Diagnostics.DebuggerNonUserCode()]
			[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
			set { _Label118 = value; }
		}

		private GrapeCity.ActiveReports.SectionReportModel.Label Label119
		{
			[System.Diagnostics.DebuggerNonUserCode()]
			get { return _Label119; }
			[System.Diagnostics.DebuggerNonUserCode()]
			[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
			set { _Label119 = value; }
		}

		private GrapeCity.ActiveReports.SectionReportModel.Label Label120
		{
			[System.Diagnostics.DebuggerNonUserCode()]
			get { return _Label120; }
			[System.Diagnostics.DebuggerNonUserCode()]
			[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
			set { _Label120 = value; }
		}

		private GrapeCity.ActiveReports.SectionReportModel.Label Label121
		{
			[System.Diagnostics.DebuggerNonUserCode()]
			get { return _Label121; }
			[System.Diagnostics.DebuggerNonUserCode()]
			[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
			set { _Label121 = value; }
		}

		/// <summary>
		/// Label595 is the last label wrapper and follows the same pattern as Label73, with a
		/// synchronized setter and no extra logic.
		/// </summary>
		private GrapeCity.ActiveReports.SectionReportModel.Label Label595
		{
			[System.Diagnostics.DebuggerNonUserCode()]
			get { return _Label595; }
			[System.Diagnostics.DebuggerNonUserCode()]
			[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
			set { _Label595 = value; }
		}
		
		/// <summary>
		/// Handles the report's start event, which fires once per run before any section is
		/// formatted. It delegates all setup to subInit, so margins and date labels are in place
		/// before the first page is laid out.
		/// </summary>
		private void R_Sido2_ReportStart(object sender, System.EventArgs e)
		{
			// The try only wraps subInit, and subInit already records and rethrows its own errors,
			// so an exception from there passes through this block as well.
			try {
				subInit();
			} catch (Exception exc) {
				// SetProjectError loads the exception into the Visual Basic runtime's Err state,
				// so any code that reads Err afterwards sees this failure.
				Microsoft.VisualBasic.CompilerServices.ProjectData.SetProjectError(exc);
				Exception ex = exc;
				// The exception is rethrown after being recorded, so the report engine still
				// receives it and the run stops instead of printing with partial setup.
				throw ex;
			}
		}
		
		/// <summary>
		/// Runs each time the detail section is formatted, which is once per detail record. It sets
		/// the break on every call, so the setting holds even if other code changes it between
		/// records.
		/// </summary>
		private void Detail_Format(object sender, System.EventArgs e)
		{
			// NewPage.After starts a fresh page once this detail has printed, so each record gets
			// its own page. For three records this gives three pages, each with its own page
			// header and footer.
			Detail.NewPage = NewPage.After;
		}
		
		/// <summary>
		/// Applies page setup and stamps the print date. It only assigns values and reads the
		/// clock, so calling it again simply overwrites the same settings.
		/// </summary>
		private void subInit()
		{
			// The margins are set at report start, before layout, so every page uses them.
			// ActiveReports section margins are in inches: 0.3 at the top and 0.4 on each side,
			// and a bottom margin of zero lets content and the page footer reach the sheet's lower
			// edge.
			try {
				//------------------------------
				// ページ印刷設定
				//------------------------------
				//上余白
				PageSettings.Margins.Top = 0.3f;
				//左余白
				PageSettings.Margins.Left = 0.4f;
				//右余白
				PageSettings.Margins.Right = 0.4f;
				//下余白
				PageSettings.Margins.Bottom = 0;
				
				// ToShortDateString formats the current local date using the current thread
				// culture, so the text follows the machine's regional settings rather than a fixed
				// pattern.
				lblDate1.Value = System.DateTime.Now.ToShortDateString();
				// lblDate2 copies lblDate1's value instead of reading the clock again, so both
				// labels always show the same date, even if midnight passes between the two
				// assignments.
				lblDate2.Value = lblDate1.Value;
			} catch (Exception exc) {
				// Same recording as in the start handler: the error is placed in the Visual Basic
				// runtime's Err state before being thrown on.
				Microsoft.VisualBasic.CompilerServices.ProjectData.SetProjectError(exc);
				Exception ex = exc;
				// Rethrowing here passes a failed margin or date assignment up to the start
				// handler, which records it again and lets it reach the report engine.
				throw ex;
			}
		}
		
		/// <summary>
		/// Wraps the page header section field. No event is attached here, so replacing the header
		/// changes nothing beyond which section object is stored.
		/// </summary>
		private GrapeCity.ActiveReports.SectionReportModel.PageHeader PageHeader
		{
			[System.Diagnostics.DebuggerNonUserCode()]
			get { return _PageHeader; }
			[System.Diagnostics.DebuggerNonUserCode()]
			[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
			set { _PageHeader = value; }
		}
		
		/// <summary>
		/// Wraps the detail section and keeps the Format handler attached to it. This is the only
		/// section property whose setter does more than store the value.
		/// </summary>
		private GrapeCity.ActiveReports.SectionReportModel.Detail Detail
		{
			[System.Diagnostics.DebuggerNonUserCode()]
			get { return _Detail; }
			[System.Diagnostics.DebuggerNonUserCode()]
			[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
			set {
				// Removing a delegate matches on target and method, so a fresh delegate built from
				// Detail_Format on each call still detaches the one attached earlier.
				System.EventHandler d = Detail_Format;
				// The old section is detached first so it stops calling Detail_Format after being
				// replaced. Without this step, reassigning Detail would leave the old section
				// still forcing page breaks. The null check covers the first assignment, when
				// there is no old section yet.
				if (_Detail != null) {
					_Detail.Format -= d;
				}
				// The field is stored between the detach and the attach, so the handler is always
				// linked to the section the getter returns.
				_Detail = value;
				// Attaching only when the new value is non-null lets Detail be cleared to null
				// without an exception. After clearing, no section runs Detail_Format.
				if (_Detail != null) {
					_Detail.Format += d;
				}
			}
		}
		
		/// <summary>
		/// Wraps the page footer section field. Like PageHeader, it has no attached events, and the
		/// zero bottom margin set in subInit lets this footer sit at the very bottom of the page.
		/// </summary>
		private GrapeCity.ActiveReports.SectionReportModel.PageFooter PageFooter
		{
			[System.Diagnostics.DebuggerNonUserCode()]
			get { return _PageFooter; }
			[System.Diagnostics.DebuggerNonUserCode()]
			[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
			set { _PageFooter = value; }
		}
	}
}
