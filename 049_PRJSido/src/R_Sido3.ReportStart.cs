/*
 * Sets up the R_Sido3 section report when it starts, and controls paging for its detail rows. The
 * report-start handler hands all setup to subInit, which sets the page margins and writes today's
 * date into lblDate1. Any exception from that setup is recorded through the Visual Basic runtime
 * and thrown again. The detail formatting handler marks the detail section so that a page break
 * follows it, and the many private properties are accessors over the control fields, with setters
 * synchronized on the report instance.
 */
using System;
using System.Runtime.CompilerServices;
using Microsoft.VisualBasic;
using Microsoft.VisualBasic.CompilerServices;
using GrapeCity.ActiveReports;
using GrapeCity.ActiveReports.Document.Section;
using GrapeCity.ActiveReports.SectionReportModel;

namespace PRJ_Sido
{
	public partial class R_Sido3 : SectionReport
	{
		#region "ActiveReport Designer generated code"
		/// <summary>
		/// Each control property reads and writes a backing field of the same name with a leading
		/// underscore. The getter returns the field as is. The setter is marked Synchronized, so it
		/// takes the lock on this report instance for the assignment, and concurrent setters of any
		/// of these properties wait on one another. The DebuggerNonUserCode attributes let the
		/// debugger step over these accessors.
		/// </summary>
		private Label Label146 { [System.Diagnostics.DebuggerNonUserCode]get { return _Label146; } [System.Diagnostics.DebuggerNonUserCode][MethodImpl(MethodImplOptions.Synchronized)]set { _Label146 = value; } }
		private Label Label148 { [System.Diagnostics.DebuggerNonUserCode]get { return _Label148; } [System.Diagnostics.DebuggerNonUserCode][MethodImpl(MethodImplOptions.Synchronized)]set { _Label148 = value; } }
		private Label Label149 { [System.Diagnostics.DebuggerNonUserCode]get { return _Label149; } [System.Diagnostics.DebuggerNonUserCode][MethodImpl(MethodImplOptions.Synchronized)]set { _Label149 = value; } }
		private Label Label144 { [System.Diagnostics.DebuggerNonUserCode]get { return _Label144; } [System.Diagnostics.DebuggerNonUserCode][MethodImpl(MethodImplOptions.Synchronized)]set { _Label144 = value; } }
		private Label Label143 { [System.Diagnostics.DebuggerNonUserCode]get { return _Label143; } [System.Diagnostics.DebuggerNonUserCode][MethodImpl(MethodImplOptions.Synchronized)]set { _Label143 = value; } }
		private Label Label145 { [System.Diagnostics.DebuggerNonUserCode]get { return _Label145; } [System.Diagnostics.DebuggerNonUserCode][MethodImpl(MethodImplOptions.Synchronized)]set { _Label145 = value; } }
		private Label Label141 { [System.Diagnostics.DebuggerNonUserCode]get { return _Label141; } [System.Diagnostics.DebuggerNonUserCode][MethodImpl(MethodImplOptions.Synchronized)]set { _Label141 = value; } }
		private Label Label140 { [System.Diagnostics.DebuggerNonUserCode]get { return _Label140; } [System.Diagnostics.DebuggerNonUserCode][MethodImpl(MethodImplOptions.Synchronized)]set { _Label140 = value; } }
		private Label Label139 { [System.Diagnostics.DebuggerNonUserCode]get { return _Label139; } [System.Diagnostics.DebuggerNonUserCode][MethodImpl(MethodImplOptions.Synchronized)]set { _Label139 = value; } }
		private Label Label138 { [System.Diagnostics.DebuggerNonUserCode]get { return _Label138; } [System.Diagnostics.DebuggerNonUserCode][MethodImpl(MethodImplOptions.Synchronized)]set { _Label138 = value; } }
		private Label Label136 { [System.Diagnostics.DebuggerNonUserCode]get { return _Label136; } [System.Diagnostics.DebuggerNonUserCode][MethodImpl(MethodImplOptions.Synchronized)]set { _Label136 = value; } }
		private Label Label135 { [System.Diagnostics.DebuggerNonUserCode]get { return _Label135; } [System.Diagnostics.DebuggerNonUserCode][MethodImpl(MethodImplOptions.Synchronized)]set { _Label135 = value; } }
		private Label Label134 { [System.Diagnostics.DebuggerNonUserCode]get { return _Label134; } [System.Diagnostics.DebuggerNonUserCode][MethodImpl(MethodImplOptions.Synchronized)]set { _Label134 = value; } }
		private Label Label133 { [System.Diagnostics.DebuggerNonUserCode]get { return _Label133; } [System.Diagnostics.DebuggerNonUserCode][MethodImpl(MethodImplOptions.Synchronized)]set { _Label133 = value; } }
		private Label Label131 { [System.Diagnostics.DebuggerNonUserCode]get { return _Label131; } [System.Diagnostics.DebuggerNonUserCode][MethodImpl(MethodImplOptions.Synchronized)]set { _Label131 = value; } }
		private Label Label130 { [System.Diagnostics.DebuggerNonUserCode]get { return _Label130; } [System.Diagnostics.DebuggerNonUserCode][MethodImpl(MethodImplOptions.Synchronized)]set { _Label130 = value; } }
		private Label Label129 { [System.Diagnostics.DebuggerNonUserCode]get { return _Label129; } [System.Diagnostics.DebuggerNonUserCode][MethodImpl(MethodImplOptions.Synchronized)]set { _Label129 = value; } }
		private Label Label128 { [System.Diagnostics.DebuggerNonUserCode]get { return _Label128; } [System.Diagnostics.DebuggerNonUserCode][MethodImpl(MethodImplOptions.Synchronized)]set { _Label128 = value; } }
		private Label Label126 { [System.Diagnostics.DebuggerNonUserCode]get { return _Label126; } [System.Diagnostics.DebuggerNonUserCode][MethodImpl(MethodImplOptions.Synchronized)]set { _Label126 = value; } }
		private Label Label125 { [System.Diagnostics.DebuggerNonUserCode]get { return _Label125; } [System.Diagnostics.DebuggerNonUserCode][MethodImpl(MethodImplOptions.Synchronized)]set { _Label125 = value; } }
		private Label Label124 { [System.Diagnostics.DebuggerNonUserCode]get { return _Label124; } [System.Diagnostics.DebuggerNonUserCode][MethodImpl(MethodImplOptions.Synchronized)]set { _Label124 = value; } }
		private Label Label123 { [System.Diagnostics.DebuggerNonUserCode]get { return _Label123; } [System.Diagnostics.DebuggerNonUserCode][MethodImpl(MethodImplOptions.Synchronized)]set { _Label123 = value; } }
		private Label Label115 { [System.Diagnostics.DebuggerNonUserCode]get { return _Label115; } [System.Diagnostics.DebuggerNonUserCode][MethodImpl(MethodImplOptions.Synchronized)]set { _Label115 = value; } }
		private Label Label121 { [System.Diagnostics.DebuggerNonUserCode]get { return _Label121; } [System.Diagnostics.DebuggerNonUserCode][MethodImpl(MethodImplOptions.Synchronized)]set { _Label121 = value; } }
		private Label Label120 { [System.Diagnostics.DebuggerNonUserCode]get { return _Label120; } [System.Diagnostics.DebuggerNonUserCode][MethodImpl(MethodImplOptions.Synchronized)]set { _Label120 = value; } }
		private Label Label119 { [System.Diagnostics.DebuggerNonUserCode]get { return _Label119; } [System.Diagnostics.DebuggerNonUserCode][MethodImpl(MethodImplOptions.Synchronized)]set { _Label119 = value; } }
		private Label Label114 { [System.Diagnostics.DebuggerNonUserCode]get { return _Label114; } [System.Diagnostics.DebuggerNonUserCode][MethodImpl(MethodImplOptions.Synchronized)]set { _Label114 = value; } }
		private Label Label113 { [System.Diagnostics.DebuggerNonUserCode]get { return _Label113; } [System.Diagnostics.DebuggerNonUserCode][MethodImpl(MethodImplOptions.Synchronized)]set { _Label113 = value; } }
		private Label Label112 { [System.Diagnostics.DebuggerNonUserCode]get { return _Label112; } [System.Diagnostics.DebuggerNonUserCode][MethodImpl(MethodImplOptions.Synchronized)]set { _Label112 = value; } }
		private Label Label111 { [System.Diagnostics.DebuggerNonUserCode]get { return _Label111; } [System.Diagnostics.DebuggerNonUserCode][MethodImpl(MethodImplOptions.Synchronized)]set { _Label111 = value; } }
		private Label Label110 { [System.Diagnostics.DebuggerNonUserCode]get { return _Label110; } [System.Diagnostics.DebuggerNonUserCode][MethodImpl(MethodImplOptions.Synchronized)]set { _Label110 = value; } }
		private Label Label109 { [System.Diagnostics.DebuggerNonUserCode]get { return _Label109; } [System.Diagnostics.DebuggerNonUserCode][MethodImpl(MethodImplOptions.Synchronized)]set { _Label109 = value; } }
		private Label Label162 { [System.Diagnostics.DebuggerNonUserCode]get { return _Label162; } [System.Diagnostics.DebuggerNonUserCode][MethodImpl(MethodImplOptions.Synchronized)]set { _Label162 = value; } }
		/// <summary>
		/// Line controls use the same accessor pattern as the labels; only the property type
		/// differs, so the same locking applies to them.
		/// </summary>
		private Line Line55 { [System.Diagnostics.DebuggerNonUserCode]get { return _Line55; } [System.Diagnostics.DebuggerNonUserCode][MethodImpl(MethodImplOptions.Synchronized)]set { _Line55 = value; } }
		private Line Line62 { [System.Diagnostics.DebuggerNonUserCode]get { return _Line62; } [System.Diagnostics.DebuggerNonUserCode][MethodImpl(MethodImplOptions.Synchronized)]set { _Line62 = value; } }
		private Label Label193 { [System.Diagnostics.DebuggerNonUserCode]get { return _Label193; } [System.Diagnostics.DebuggerNonUserCode][MethodImpl(MethodImplOptions.Synchronized)]set { _Label193 = value; } }
		private Label Label197 { [System.Diagnostics.DebuggerNonUserCode]get { return _Label197; } [System.Diagnostics.DebuggerNonUserCode][MethodImpl(MethodImplOptions.Synchronized)]set { _Label197 = value; } }
		private Line Line104 { [System.Diagnostics.DebuggerNonUserCode]get { return _Line104; } [System.Diagnostics.DebuggerNonUserCode][MethodImpl(MethodImplOptions.Synchronized)]set { _Line104 = value; } }
		private Label Label198 { [System.Diagnostics.DebuggerNonUserCode]get { return _Label198; } [System.Diagnostics.DebuggerNonUserCode][MethodImpl(MethodImplOptions.Synchronized)]set { _Label198 = value; } }
		private Label Label199 { [System.Diagnostics.DebuggerNonUserCode]get { return _Label199; } [System.Diagnostics.DebuggerNonUserCode][MethodImpl(MethodImplOptions.Synchronized)]set { _Label199 = value; } }
		/// <summary>
		/// TextBox15 and TextBox14 follow the same accessor pattern, typed as TextBox; their
		/// setters share the single per-instance lock with every label and line property.
		/// </summary>
		private TextBox TextBox15 { [System.Diagnostics.DebuggerNonUserCode]get { return _TextBox15; } [System.Diagnostics.DebuggerNonUserCode][MethodImpl(MethodImplOptions.Synchronized)]set { _TextBox15 = value; } }
		private TextBox TextBox14 { [System.Diagnostics.DebuggerNonUserCode]get { return _TextBox14; } [System.Diagnostics.DebuggerNonUserCode][MethodImpl(MethodImplOptions.Synchronized)]set { _TextBox14 = value; } }
		private Label Label200 { [System.Diagnostics.DebuggerNonUserCode]get { return _Label200; } [System.Diagnostics.DebuggerNonUserCode][MethodImpl(MethodImplOptions.Synchronized)]set { _Label200 = value; } }
		private Label Label201 { [System.Diagnostics.DebuggerNonUserCode]get { return _Label201; } [System.Diagnostics.DebuggerNonUserCode][MethodImpl(MethodImplOptions.Synchronized)]set { _Label201 = value; } }
		private Label Label202 { [System.Diagnostics.DebuggerNonUserCode]get { return _Label202; } [System.Diagnostics.DebuggerNonUserCode][MethodImpl(MethodImplOptions.Synchronized)]set { _Label202 = value; } }
		private Label Label203 { [System.Diagnostics.DebuggerNonUserCode]get { return _Label203; } [System.Diagnostics.DebuggerNonUserCode][MethodImpl(MethodImplOptions.Synchronized)]set { _Label203 = value; } }
		private Label Label204 { [System.Diagnostics.DebuggerNonUserCode]get { return _Label204; } [System.Diagnostics.DebuggerNonUserCode][MethodImpl(MethodImplOptions.Synchronized)]set { _Label204 = value; } }
		/// <summary>
		/// The lower-numbered labels from Label3 onward keep the identical pattern; the order in
		/// which these properties are declared has no effect at run time.
		/// </summary>
		private Label Label3 { [System.Diagnostics.DebuggerNonUserCode]get { return _Label3; } [System.Diagnostics.DebuggerNonUserCode][MethodImpl(MethodImplOptions.Synchronized)]set { _Label3 = value; } }
		private Label Label25 { [System.Diagnostics.DebuggerNonUserCode]get { return _Label25; } [System.Diagnostics.DebuggerNonUserCode][MethodImpl(MethodImplOptions.Synchronized)]set { _Label25 = value; } }
		private Label Label29 { [System.Diagnostics.DebuggerNonUserCode]get { return _Label29; } [System.Diagnostics.DebuggerNonUserCode][MethodImpl(MethodImplOptions.Synchronized)]set { _Label29 = value; } }
		private Label Label10 { [System.Diagnostics.DebuggerNonUserCode]get { return _Label10; } [System.Diagnostics.DebuggerNonUserCode][MethodImpl(MethodImplOptions.Synchronized)]set { _Label10 = value; } }
		private Label Label17 { [System.Diagnostics.DebuggerNonUserCode]get { return _Label17; } [System.Diagnostics.DebuggerNonUserCode][MethodImpl(MethodImplOptions.Synchronized)]set { _Label17 = value; } }
		private Label Label9 { [System.Diagnostics.DebuggerNonUserCode]get { return _Label9; } [System.Diagnostics.DebuggerNonUserCode][MethodImpl(MethodImplOptions.Synchronized)]set { _Label9 = value; } }
		private Label Label4 { [System.Diagnostics.DebuggerNonUserCode]get { return _Label4; } [System.Diagnostics.DebuggerNonUserCode][MethodImpl(MethodImplOptions.Synchronized)]set { _Label4 = value; } }
		private Label Label21 { [System.Diagnostics.DebuggerNonUserCode]get { return _Label21; } [System.Diagnostics.DebuggerNonUserCode][MethodImpl(MethodImplOptions.Synchronized)]set { _Label21 = value; } }
		private Label Label33 { [System.Diagnostics.DebuggerNonUserCode]get { return _Label33; } [System.Diagnostics.DebuggerNonUserCode][MethodImpl(MethodImplOptions.Synchronized)]set { _Label33 = value; } }
		private Label Label37 { [System.Diagnostics.DebuggerNonUserCode]get { return _Label37; } [System.Diagnostics.DebuggerNonUserCode][MethodImpl(MethodImplOptions.Synchronized)]set { _Label37 = value; } }
		/// <summary>
		/// Line14 is the last accessor; like the others, it only wraps its underscore field and
		/// adds no behaviour of its own.
		/// </summary>
		private Line Line14 { [System.Diagnostics.DebuggerNonUserCode]get { return _Line14; } [System.Diagnostics.DebuggerNonUserCode][MethodImpl(MethodImplOptions.Synchronized)]set { _Line14 = value; } }
		/// <summary>
		/// Report-start handler: it delegates all setup to subInit, so margins and the date label
		/// are settled before any section is formatted. Its own job is only to pass failures back
		/// out.
		/// </summary>
		private void R_Sido3_ReportStart(object sender, EventArgs e)
		{
            // The try wraps a single call, so the catch below sees only exceptions raised inside
            // subInit, including ones already handled and rethrown there.
            try
            {
                // A failure inside subInit, even one after the margins were already changed, ends
                // up in the catch below rather than letting the report run on.
                subInit();
            }
            catch (System.Exception exc)
            {
                // SetProjectError stores the exception in the Visual Basic runtime's error state,
                // the same state that Err reads, before the exception leaves this method.
                ProjectData.SetProjectError(exc);
                Exception ex = exc;
                // Rethrowing the same exception object gives the caller the original type and
                // message; the empty finally block adds no cleanup.
                throw ex;
            }
            finally
            {
            }
        }

		/// <summary>
		/// Applies fixed page margins and stamps the print date. It takes no parameters and reads
		/// only the current clock and culture, so calling it again would simply reapply the same
		/// margins and a fresh date.
		/// </summary>
		private void subInit()
		{

            try
            {
                // Mar holds the object returned by PageSettings.Margins, and the four assignments
                // below are made through it.
                Margins Mar = this.PageSettings.Margins;
                // Values are in the report's measurement units: top 0.3, left and right 0.4 each.
                // For a page 8.5 wide, 8.5 minus 0.4 minus 0.4 leaves 7.7 across for the sections.
                Mar.Top = 0.3f;		//上
                Mar.Left = 0.4f;	//左
                Mar.Right = 0.4f;	//右
                // A zero bottom margin leaves no reserved space below the last section printed on
                // a page.
                Mar.Bottom = 0f;	//下

                // Setting the local to null only drops this method's reference; it does not undo
                // or reset the margin values assigned above.
                Mar = null;
                // ToShortDateString formats with the current thread culture, so the printed date
                // pattern follows the machine's regional settings. The date is taken once, at
                // report start, not on each page, so a long run that crosses midnight still shows
                // the starting day.
                this.lblDate1.Value = DateTime.Now.ToShortDateString();  //システム日付

            }
            catch (System.Exception exc)
            {
                // Same handling as in the start handler: record the exception in the Visual Basic
                // error state, then throw the same object again. Because the start handler records
                // it a second time, that state ends up holding this exception after both catch
                // blocks run.
                ProjectData.SetProjectError(exc);
                Exception ex = exc;
                throw ex;
            }
            finally { }
        }
        /// <summary>
        /// Detail formatting handler: it assigns the same constant every time it runs, so repeating
        /// it for each record leaves the setting on for the whole report.
        /// </summary>
        private void Detail_Format(object sender, EventArgs e)
		{
			// NewPage.After places a page break after the detail section, so each detail instance
			// ends its page and the next one starts on a fresh page. Three rows give three pages
			// of detail, and with no rows this setting produces no break.
			Detail.NewPage = NewPage.After;
		}
		#endregion
	}
}
