/*
 * A partial part of an ActiveReports section report class: the constructor attaches a handler to
 * the report's ReportStart event and then calls InitializeComponent, and the designer region wraps
 * each layout control (one group header plus labels, lines and shapes) in a private property over
 * a backing field. Code in other parts of the partial class reaches the controls only by these
 * property names, since every property is private. Getters hand back the field as it stands, and
 * setters lock on the report instance while they store the new reference. Several controls come in
 * series whose numeric suffixes match across labels, lines and shapes, so code can pair them by
 * suffix.
 */
using System;
using System.Runtime.CompilerServices;
using GrapeCity.ActiveReports.SectionReportModel;
using Microsoft.VisualBasic;
namespace PRJ_SeisekiSuiiSheet
{
	/// <summary>
	/// R_SeisekiSuiiSheet の概要の説明です。
	/// </summary>
	public partial class R_SeisekiSuiiSheet : GrapeCity.ActiveReports.SectionReport
	{
		/// <summary>
		/// The handler is attached to this instance, not shared across reports, so each new
		/// R_SeisekiSuiiSheet gets its own subscription. ReportStart is raised when the report
		/// begins processing, not while the object is being built, so attaching the handler before
		/// InitializeComponent does not make it fire early. Both steps must finish before the
		/// report is run, or the handler will miss the run.
		/// </summary>
		public R_SeisekiSuiiSheet()
		{
			//
			// Windows フォーム デザイナ サポートに必要です。
			//
			this.ReportStart += new System.EventHandler(this.R_SeisekiSuiiSheet_ReportStart);
			// Until this call has stored controls in the backing fields, every property below
			// returns whatever those fields already held. Code that reads the controls, such as
			// the ReportStart handler, is safe to touch them only after construction has finished.
			InitializeComponent();
		}

		#region ActiveReports デザイナで生成されたコード

        /// <summary>
        /// GroupHeader1 is the only section-type member in this region, and every other property
        /// here is a control rather than a section. Because the property is private, a new part of
        /// the partial class can reach the header through it, but code outside the class cannot.
        /// </summary>
        private GrapeCity.ActiveReports.SectionReportModel.GroupHeader GroupHeader1
        {
            // DebuggerNonUserCode marks the accessor as non-user code, so with Just My Code turned
            // on the debugger steps over it instead of into it. To break inside a getter or setter
            // while debugging, that option has to be turned off.
            [System.Diagnostics.DebuggerNonUserCode()]
            get
            {
                // The getter does no null check and creates nothing on demand. A read before the
                // field is set therefore yields null, and calling a member on that result throws
                // NullReferenceException.
                return this._GroupHeader1;
            }
            // MethodImplOptions.Synchronized on an instance accessor locks on the report object
            // itself for the whole call. Every setter in this region therefore shares one lock,
            // and so does any lock(this) elsewhere in the class. Getters carry no such attribute,
            // so a read never waits on a setter that is running.
            [MethodImpl(MethodImplOptions.Synchronized), System.Diagnostics.DebuggerNonUserCode()]
            set
            {
                // The setter only replaces the field's reference and does no checking, so null is
                // stored as given. Assigning a different control here changes which object the
                // property returns, but it does not add that control to any section or remove the
                // old one. The printed layout keeps whatever controls the sections themselves
                // hold.
                this._GroupHeader1 = value;
            }
        }

        /// <summary>
        /// lblTitle, lblDate, lblName and lblSubject are separate Label controls, and the property
        /// only hands out the control. What prints comes from the control's own settings, such as
        /// its Text, at the time its section is formatted.
        /// </summary>
        private GrapeCity.ActiveReports.SectionReportModel.Label lblTitle
        {
            [System.Diagnostics.DebuggerNonUserCode()]
            get
            {
                return this._lblTitle;
            }
            // The instance lock is held only for this single field store, so contention between
            // setters stays short even if several threads assign controls at once.
            [MethodImpl(MethodImplOptions.Synchronized), System.Diagnostics.DebuggerNonUserCode()]
            set
            {
                this._lblTitle = value;
            }
        }

        private GrapeCity.ActiveReports.SectionReportModel.Label lblDate
        {
            [System.Diagnostics.DebuggerNonUserCode()]
            get
            {
                return this._lblDate;
            }
            [MethodImpl(MethodImplOptions.Synchronized), System.Diagnostics.DebuggerNonUserCode()]
            set
            {
                this._lblDate = value;
            }
        }

        private GrapeCity.ActiveReports.SectionReportModel.Label lblName
        {
            [System.Diagnostics.DebuggerNonUserCode()]
            get
            {
                return this._lblName;
            }
            [MethodImpl(MethodImplOptions.Synchronized), System.Diagnostics.DebuggerNonUserCode()]
            set
            {
                this._lblName = value;
            }
        }

        private GrapeCity.ActiveReports.SectionReportModel.Label lblSubject
        {
            [System.Diagnostics.DebuggerNonUserCode()]
            get
            {
                return this._lblSubject;
            }
            [MethodImpl(MethodImplOptions.Synchronized), System.Diagnostics.DebuggerNonUserCode()]
            set
            {
                this._lblSubject = value;
            }
        }

        /// <summary>
        /// Label9, Label8, Label5 and Label4 are declared in this order, so their numbers follow
        /// neither declaration order nor any sequence the code relies on. Callers must use these
        /// exact names, and renaming one means changing its backing field and every use in the
        /// other parts of the class.
        /// </summary>
        private GrapeCity.ActiveReports.SectionReportModel.Label Label9
        {
            [System.Diagnostics.DebuggerNonUserCode()]
            get
            {
                return this._Label9;
            }
            [MethodImpl(MethodImplOptions.Synchronized), System.Diagnostics.DebuggerNonUserCode()]
            set
            {
                this._Label9 = value;
            }
        }

        private GrapeCity.ActiveReports.SectionReportModel.Label Label8
        {
            [System.Diagnostics.DebuggerNonUserCode()]
            get
            {
                return this._Label8;
            }
            [MethodImpl(MethodImplOptions.Synchronized), System.Diagnostics.DebuggerNonUserCode()]
            set
            {
                this._Label8 = value;
            }
        }

        private GrapeCity.ActiveReports.SectionReportModel.Label Label5
        {
            [System.Diagnostics.DebuggerNonUserCode()]
            get
            {
                return this._Label5;
            }
            [MethodImpl(MethodImplOptions.Synchronized), System.Diagnostics.DebuggerNonUserCode()]
            set
            {
                this._Label5 = value;
            }
        }

        private GrapeCity.ActiveReports.SectionReportModel.Label Label4
        {
            [System.Diagnostics.DebuggerNonUserCode()]
            get
            {
                return this._Label4;
            }
            [MethodImpl(MethodImplOptions.Synchronized), System.Diagnostics.DebuggerNonUserCode()]
            set
            {
                this._Label4 = value;
            }
        }

        /// <summary>
        /// Line39 through Line56 are Line controls, whose drawn rule runs between their start and
        /// end points. Changing those points or the visibility through these properties affects
        /// only this report instance, because each report object owns its own fields.
        /// </summary>
        private GrapeCity.ActiveReports.SectionReportModel.Line Line39
        {
            [System.Diagnostics.DebuggerNonUserCode()]
            get
            {
                return this._Line39;
            }
            [MethodImpl(MethodImplOptions.Synchronized), System.Diagnostics.DebuggerNonUserCode()]
            set
            {
                this._Line39 = value;
            }
        }

        private GrapeCity.ActiveReports.SectionReportModel.Line Line41
        {
            [System.Diagnostics.DebuggerNonUserCode()]
            get
            {
                return this._Line41;
            }
            [MethodImpl(MethodImplOptions.Synchronized), System.Diagnostics.DebuggerNonUserCode()]
            set
            {
                this._Line41 = value;
            }
        }

        private GrapeCity.ActiveReports.SectionReportModel.Line Line45
        {
            [System.Diagnostics.DebuggerNonUserCode()]
            get
            {
                return this._Line45;
            }
            [MethodImpl(MethodImplOptions.Synchronized), System.Diagnostics.DebuggerNonUserCode()]
            set
            {
                this._Line45 = value;
            }
        }

        private GrapeCity.ActiveReports.SectionReportModel.Line Line46
        {
            [System.Diagnostics.DebuggerNonUserCode()]
            get
            {
                return this._Line46;
            }
            [MethodImpl(MethodImplOptions.Synchronized), System.Diagnostics.DebuggerNonUserCode()]
            set
            {
                this._Line46 = value;
            }
        }

        private GrapeCity.ActiveReports.SectionReportModel.Line Line47
        {
            [System.Diagnostics.DebuggerNonUserCode()]
            get
            {
                return this._Line47;
            }
            [MethodImpl(MethodImplOptions.Synchronized), System.Diagnostics.DebuggerNonUserCode()]
            set
            {
                this._Line47 = value;
            }
        }

        private GrapeCity.ActiveReports.SectionReportModel.Line Line48
        {
            [System.Diagnostics.DebuggerNonUserCode()]
            get
            {
                return this._Line48;
            }
            [MethodImpl(MethodImplOptions.Synchronized), System.Diagnostics.DebuggerNonUserCode()]
            set
            {
                this._Line48 = value;
            }
        }

        private GrapeCity.ActiveReports.SectionReportModel.Line Line40
        {
            [System.Diagnostics.DebuggerNonUserCode()]
            get
            {
                return this._Line40;
            }
            [MethodImpl(MethodImplOptions.Synchronized), System.Diagnostics.DebuggerNonUserCode()]
            set
            {
                this._Line40 = value;
            }
        }

        private GrapeCity.ActiveReports.SectionReportModel.Line Line49
        {
            [System.Diagnostics.DebuggerNonUserCode()]
            get
            {
                return this._Line49;
            }
            [MethodImpl(MethodImplOptions.Synchronized), System.Diagnostics.DebuggerNonUserCode()]
            set
            {
                this._Line49 = value;
            }
        }

        private GrapeCity.ActiveReports.SectionReportModel.Line Line50
        {
            [System.Diagnostics.DebuggerNonUserCode()]
            get
            {
                return this._Line50;
            }
            [MethodImpl(MethodImplOptions.Synchronized), System.Diagnostics.DebuggerNonUserCode()]
            set
            {
                this._Line50 = value;
            }
        }

        private GrapeCity.ActiveReports.SectionReportModel.Line Line51
        {
            [System.Diagnostics.DebuggerNonUserCode()]
            get
            {
                return this._Line51;
            }
            [MethodImpl(MethodImplOptions.Synchronized), System.Diagnostics.DebuggerNonUserCode()]
            set
            {
                this._Line51 = value;
            }
        }

        private GrapeCity.ActiveReports.SectionReportModel.Line Line52
        {
            [System.Diagnostics.DebuggerNonUserCode()]
            get
            {
                return this._Line52;
            }
            [MethodImpl(MethodImplOptions.Synchronized), System.Diagnostics.DebuggerNonUserCode()]
            set
            {
                this._Line52 = value;
            }
        }

        private GrapeCity.ActiveReports.SectionReportModel.Line Line55
        {
            [System.Diagnostics.DebuggerNonUserCode()]
            get
            {
                return this._Line55;
            }
            [MethodImpl(MethodImplOptions.Synchronized), System.Diagnostics.DebuggerNonUserCode()]
            set
            {
                this._Line55 = value;
            }
        }

        private GrapeCity.ActiveReports.SectionReportModel.Line Line56
        {
            [System.Diagnostics.DebuggerNonUserCode()]
            get
            {
                return this._Line56;
            }
            [MethodImpl(MethodImplOptions.Synchronized), System.Diagnostics.DebuggerNonUserCode()]
            set
            {
                this._Line56 = value;
            }
        }

        /// <summary>
        /// Line0_7 shares its suffix with lblValue0_7 and lblTokuten0_7, so code that walks one
        /// series by suffix can reach the matching rule with the same number.
        /// </summary>
        private GrapeCity.ActiveReports.SectionReportModel.Line Line0_7
        {
            [System.Diagnostics.DebuggerNonUserCode()]
            get
            {
                return this._Line0_7;
            }
            [MethodImpl(MethodImplOptions.Synchronized), System.Diagnostics.DebuggerNonUserCode()]
            set
            {
                this._Line0_7 = value;
            }
        }

        /// <summary>
        /// Line42 is declared apart from the Line39 to Line56 run above. Declaration order here
        /// says nothing about where a rule sits on the page or in which order anything touches it.
        /// </summary>
        private GrapeCity.ActiveReports.SectionReportModel.Line Line42
        {
            [System.Diagnostics.DebuggerNonUserCode()]
            get
            {
                return this._Line42;
            }
            [MethodImpl(MethodImplOptions.Synchronized), System.Diagnostics.DebuggerNonUserCode()]
            set
            {
                this._Line42 = value;
            }
        }

        /// <summary>
        /// lblGKanten4 stands alone and is not part of any numbered series in this region, so it
        /// has to be addressed by its full name.
        /// </summary>
        private GrapeCity.ActiveReports.SectionReportModel.Label lblGKanten4
        {
            [System.Diagnostics.DebuggerNonUserCode()]
            get
            {
                return this._lblGKanten4;
            }
            [MethodImpl(MethodImplOptions.Synchronized), System.Diagnostics.DebuggerNonUserCode()]
            set
            {
                this._lblGKanten4 = value;
            }
        }

        private GrapeCity.ActiveReports.SectionReportModel.Line Line58
        {
            [System.Diagnostics.DebuggerNonUserCode()]
            get
            {
                return this._Line58;
            }
            [MethodImpl(MethodImplOptions.Synchronized), System.Diagnostics.DebuggerNonUserCode()]
            set
            {
                this._Line58 = value;
            }
        }

        /// <summary>
        /// lblValue0_ and lblTokuten0_ labels come in pairs with suffixes 3, 7, 11, 15, 19 and 23,
        /// a step of four. A loop that reaches them by index needs n = 3 + 4k for k from 0 to 5, so
        /// k = 2 gives n = 11 and selects lblValue0_11 and lblTokuten0_11. Stepping by one would
        /// ask for names such as lblValue0_4 that no property here declares.
        /// </summary>
        private GrapeCity.ActiveReports.SectionReportModel.Label lblValue0_3
        {
            [System.Diagnostics.DebuggerNonUserCode()]
            get
            {
                return this._lblValue0_3;
            }
            [MethodImpl(MethodImplOptions.Synchronized), System.Diagnostics.DebuggerNonUserCode()]
            set
            {
                this._lblValue0_3 = value;
            }
        }

        private GrapeCity.ActiveReports.SectionReportModel.Label lblTokuten0_3
        {
            [System.Diagnostics.DebuggerNonUserCode()]
            get
            {
                return this._lblTokuten0_3;
            }
            [MethodImpl(MethodImplOptions.Synchronized), System.Diagnostics.DebuggerNonUserCode()]
            set
            {
                this._lblTokuten0_3 = value;
            }
        }

        /// <summary>
        /// Line5 is an ungrouped rule, distinct from the numbered Line0_ and _B series, so changes
        /// to it affect no other control.
        /// </summary>
        private GrapeCity.ActiveReports.SectionReportModel.Line Line5
        {
            [System.Diagnostics.DebuggerNonUserCode()]
            get
            {
                return this._Line5;
            }
            [MethodImpl(MethodImplOptions.Synchronized), System.Diagnostics.DebuggerNonUserCode()]
            set
            {
                this._Line5 = value;
            }
        }

        /// <summary>
        /// Line1_B, Line2_B, Line3_B and Line4_B form a series numbered 1 to 4 by the digit before
        /// _B. That digit is separate from the numbers in Line2, Line7 or Line8.
        /// </summary>
        private GrapeCity.ActiveReports.SectionReportModel.Line Line1_B
        {
            [System.Diagnostics.DebuggerNonUserCode()]
            get
            {
                return this._Line1_B;
            }
            [MethodImpl(MethodImplOptions.Synchronized), System.Diagnostics.DebuggerNonUserCode()]
            set
            {
                this._Line1_B = value;
            }
        }

        /// <summary>
        /// In the 0_ series, the order of declaration swaps between value-first and score-first
        /// from pair to pair. Matching must go by suffix, never by position in this list.
        /// </summary>
        private GrapeCity.ActiveReports.SectionReportModel.Label lblTokuten0_7
        {
            [System.Diagnostics.DebuggerNonUserCode()]
            get
            {
                return this._lblTokuten0_7;
            }
            [MethodImpl(MethodImplOptions.Synchronized), System.Diagnostics.DebuggerNonUserCode()]
            set
            {
                this._lblTokuten0_7 = value;
            }
        }

        private GrapeCity.ActiveReports.SectionReportModel.Label lblValue0_7
        {
            [System.Diagnostics.DebuggerNonUserCode()]
            get
            {
                return this._lblValue0_7;
            }
            [MethodImpl(MethodImplOptions.Synchronized), System.Diagnostics.DebuggerNonUserCode()]
            set
            {
                this._lblValue0_7 = value;
            }
        }

        /// <summary>
        /// For n = 11, both lblValue0_11 and lblTokuten0_11 exist, matching the step-of-four rule
        /// worked through above.
        /// </summary>
        private GrapeCity.ActiveReports.SectionReportModel.Label lblValue0_11
        {
            [System.Diagnostics.DebuggerNonUserCode()]
            get
            {
                return this._lblValue0_11;
            }
            [MethodImpl(MethodImplOptions.Synchronized), System.Diagnostics.DebuggerNonUserCode()]
            set
            {
                this._lblValue0_11 = value;
            }
        }

        private GrapeCity.ActiveReports.SectionReportModel.Label lblTokuten0_11
        {
            [System.Diagnostics.DebuggerNonUserCode()]
            get
            {
                return this._lblTokuten0_11;
            }
            [MethodImpl(MethodImplOptions.Synchronized), System.Diagnostics.DebuggerNonUserCode()]
            set
            {
                this._lblTokuten0_11 = value;
            }
        }

        private GrapeCity.ActiveReports.SectionReportModel.Label lblValue0_15
        {
            [System.Diagnostics.DebuggerNonUserCode()]
            get
            {
                return this._lblValue0_15;
            }
            [MethodImpl(MethodImplOptions.Synchronized), System.Diagnostics.DebuggerNonUserCode()]
            set
            {
                this._lblValue0_15 = value;
            }
        }

        private GrapeCity.ActiveReports.SectionReportModel.Label lblTokuten0_15
        {
            [System.Diagnostics.DebuggerNonUserCode()]
            get
            {
                return this._lblTokuten0_15;
            }
            [MethodImpl(MethodImplOptions.Synchronized), System.Diagnostics.DebuggerNonUserCode()]
            set
            {
                this._lblTokuten0_15 = value;
            }
        }

        /// <summary>
        /// The last two pairs, 19 and 23, also keep the step of four: 15 + 4 = 19 and 19 + 4 = 23.
        /// </summary>
        private GrapeCity.ActiveReports.SectionReportModel.Label lblTokuten0_19
        {
            [System.Diagnostics.DebuggerNonUserCode()]
            get
            {
                return this._lblTokuten0_19;
            }
            [MethodImpl(MethodImplOptions.Synchronized), System.Diagnostics.DebuggerNonUserCode()]
            set
            {
                this._lblTokuten0_19 = value;
            }
        }

        private GrapeCity.ActiveReports.SectionReportModel.Label lblValue0_19
        {
            [System.Diagnostics.DebuggerNonUserCode()]
            get
            {
                return this._lblValue0_19;
            }
            [MethodImpl(MethodImplOptions.Synchronized), System.Diagnostics.DebuggerNonUserCode()]
            set
            {
                this._lblValue0_19 = value;
            }
        }

        private GrapeCity.ActiveReports.SectionReportModel.Label lblTokuten0_23
        {
            [System.Diagnostics.DebuggerNonUserCode()]
            get
            {
                return this._lblTokuten0_23;
            }
            [MethodImpl(MethodImplOptions.Synchronized), System.Diagnostics.DebuggerNonUserCode()]
            set
            {
                this._lblTokuten0_23 = value;
            }
        }

        private GrapeCity.ActiveReports.SectionReportModel.Label lblValue0_23
        {
            [System.Diagnostics.DebuggerNonUserCode()]
            get
            {
                return this._lblValue0_23;
            }
            [MethodImpl(MethodImplOptions.Synchronized), System.Diagnostics.DebuggerNonUserCode()]
            set
            {
                this._lblValue0_23 = value;
            }
        }

        /// <summary>
        /// Line0_11, Line0_15, Line0_19 and Line0_23 continue Line0_7 with the same step of four.
        /// Rules therefore exist for suffixes 7 to 23, which is five of the six label suffixes,
        /// since no Line0_3 property is declared.
        /// </summary>
        private GrapeCity.ActiveReports.SectionReportModel.Line Line0_11
        {
            [System.Diagnostics.DebuggerNonUserCode()]
            get
            {
                return this._Line0_11;
            }
            [MethodImpl(MethodImplOptions.Synchronized), System.Diagnostics.DebuggerNonUserCode()]
            set
            {
                this._Line0_11 = value;
            }
        }

        private GrapeCity.ActiveReports.SectionReportModel.Line Line0_15
        {
            [System.Diagnostics.DebuggerNonUserCode()]
            get
            {
                return this._Line0_15;
            }
            [MethodImpl(MethodImplOptions.Synchronized), System.Diagnostics.DebuggerNonUserCode()]
            set
            {
                this._Line0_15 = value;
            }
        }

        private GrapeCity.ActiveReports.SectionReportModel.Line Line0_19
        {
            [System.Diagnostics.DebuggerNonUserCode()]
            get
            {
                return this._Line0_19;
            }
            [MethodImpl(MethodImplOptions.Synchronized), System.Diagnostics.DebuggerNonUserCode()]
            set
            {
                this._Line0_19 = value;
            }
        }

        private GrapeCity.ActiveReports.SectionReportModel.Line Line0_23
        {
            [System.Diagnostics.DebuggerNonUserCode()]
            get
            {
                return this._Line0_23;
            }
            [MethodImpl(MethodImplOptions.Synchronized), System.Diagnostics.DebuggerNonUserCode()]
            set
            {
                this._Line0_23 = value;
            }
        }

        /// <summary>
        /// Line16 is a single rule that belongs to none of the suffix series.
        /// </summary>
        private GrapeCity.ActiveReports.SectionReportModel.Line Line16
        {
            [System.Diagnostics.DebuggerNonUserCode()]
            get
            {
                return this._Line16;
            }
            [MethodImpl(MethodImplOptions.Synchronized), System.Diagnostics.DebuggerNonUserCode()]
            set
            {
                this._Line16 = value;
            }
        }

        /// <summary>
        /// Label10, Label11, Label2 and Label3 are plain numbered labels like Label4 to Label9.
        /// Their numbers are identifiers only, not indexes into any series used by the code here.
        /// </summary>
        private GrapeCity.ActiveReports.SectionReportModel.Label Label10
        {
            [System.Diagnostics.DebuggerNonUserCode()]
            get
            {
                return this._Label10;
            }
            [MethodImpl(MethodImplOptions.Synchronized), System.Diagnostics.DebuggerNonUserCode()]
            set
            {
                this._Label10 = value;
            }
        }

        private GrapeCity.ActiveReports.SectionReportModel.Label Label11
        {
            [System.Diagnostics.DebuggerNonUserCode()]
            get
            {
                return this._Label11;
            }
            [MethodImpl(MethodImplOptions.Synchronized), System.Diagnostics.DebuggerNonUserCode()]
            set
            {
                this._Label11 = value;
            }
        }

        private GrapeCity.ActiveReports.SectionReportModel.Label Label2
        {
            [System.Diagnostics.DebuggerNonUserCode()]
            get
            {
                return this._Label2;
            }
            [MethodImpl(MethodImplOptions.Synchronized), System.Diagnostics.DebuggerNonUserCode()]
            set
            {
                this._Label2 = value;
            }
        }

        private GrapeCity.ActiveReports.SectionReportModel.Label Label3
        {
            [System.Diagnostics.DebuggerNonUserCode()]
            get
            {
                return this._Label3;
            }
            [MethodImpl(MethodImplOptions.Synchronized), System.Diagnostics.DebuggerNonUserCode()]
            set
            {
                this._Label3 = value;
            }
        }

        /// <summary>
        /// Line7, Line8 and Line2 are different members from Line0_7 and Line2_B. Mixing up two of
        /// these names still compiles but reaches the wrong rule, so check every edit against the
        /// exact name.
        /// </summary>
        private GrapeCity.ActiveReports.SectionReportModel.Line Line7
        {
            [System.Diagnostics.DebuggerNonUserCode()]
            get
            {
                return this._Line7;
            }
            [MethodImpl(MethodImplOptions.Synchronized), System.Diagnostics.DebuggerNonUserCode()]
            set
            {
                this._Line7 = value;
            }
        }

        private GrapeCity.ActiveReports.SectionReportModel.Line Line8
        {
            [System.Diagnostics.DebuggerNonUserCode()]
            get
            {
                return this._Line8;
            }
            [MethodImpl(MethodImplOptions.Synchronized), System.Diagnostics.DebuggerNonUserCode()]
            set
            {
                this._Line8 = value;
            }
        }

        private GrapeCity.ActiveReports.SectionReportModel.Line Line2
        {
            [System.Diagnostics.DebuggerNonUserCode()]
            get
            {
                return this._Line2;
            }
            [MethodImpl(MethodImplOptions.Synchronized), System.Diagnostics.DebuggerNonUserCode()]
            set
            {
                this._Line2 = value;
            }
        }

        private GrapeCity.ActiveReports.SectionReportModel.Line Line2_B
        {
            [System.Diagnostics.DebuggerNonUserCode()]
            get
            {
                return this._Line2_B;
            }
            [MethodImpl(MethodImplOptions.Synchronized), System.Diagnostics.DebuggerNonUserCode()]
            set
            {
                this._Line2_B = value;
            }
        }

        /// <summary>
        /// Line3_B sits between Line2_B and the labels that follow, and its place in the list has
        /// no effect on behavior.
        /// </summary>
        private GrapeCity.ActiveReports.SectionReportModel.Line Line3_B
        {
            [System.Diagnostics.DebuggerNonUserCode()]
            get
            {
                return this._Line3_B;
            }
            [MethodImpl(MethodImplOptions.Synchronized), System.Diagnostics.DebuggerNonUserCode()]
            set
            {
                this._Line3_B = value;
            }
        }

        /// <summary>
        /// lblKantenGaki5 and lblKantenNen5 share the trailing 5 with each other, and only with
        /// each other among the labels here.
        /// </summary>
        private GrapeCity.ActiveReports.SectionReportModel.Label lblKantenGaki5
        {
            [System.Diagnostics.DebuggerNonUserCode()]
            get
            {
                return this._lblKantenGaki5;
            }
            [MethodImpl(MethodImplOptions.Synchronized), System.Diagnostics.DebuggerNonUserCode()]
            set
            {
                this._lblKantenGaki5 = value;
            }
        }

        private GrapeCity.ActiveReports.SectionReportModel.Label lblKantenNen5
        {
            [System.Diagnostics.DebuggerNonUserCode()]
            get
            {
                return this._lblKantenNen5;
            }
            [MethodImpl(MethodImplOptions.Synchronized), System.Diagnostics.DebuggerNonUserCode()]
            set
            {
                this._lblKantenNen5 = value;
            }
        }

        private GrapeCity.ActiveReports.SectionReportModel.Line Line4_B
        {
            [System.Diagnostics.DebuggerNonUserCode()]
            get
            {
                return this._Line4_B;
            }
            [MethodImpl(MethodImplOptions.Synchronized), System.Diagnostics.DebuggerNonUserCode()]
            set
            {
                this._Line4_B = value;
            }
        }

        /// <summary>
        /// shpGraph4_ members are Shape controls, whose style and size are set on the control
        /// itself. They are declared out of suffix order (2, 0, 1, 4, 6, 5, 9, 8), so any pairing
        /// with the lblTokuten4_ labels has to go by the number after 4_.
        /// </summary>
        private GrapeCity.ActiveReports.SectionReportModel.Shape shpGraph4_2
        {
            [System.Diagnostics.DebuggerNonUserCode()]
            get
            {
                return this._shpGraph4_2;
            }
            [MethodImpl(MethodImplOptions.Synchronized), System.Diagnostics.DebuggerNonUserCode()]
            set
            {
                this._shpGraph4_2 = value;
            }
        }

        private GrapeCity.ActiveReports.SectionReportModel.Shape shpGraph4_0
        {
            [System.Diagnostics.DebuggerNonUserCode()]
            get
            {
                return this._shpGraph4_0;
            }
            [MethodImpl(MethodImplOptions.Synchronized), System.Diagnostics.DebuggerNonUserCode()]
            set
            {
                this._shpGraph4_0 = value;
            }
        }

        /// <summary>
        /// lblTokuten4_0 shares suffix 0 with shpGraph4_0. The same pairing holds for suffixes 0,
        /// 1, 2, 4, 5, 6, 8 and 9, which gives eight label and shape pairs.
        /// </summary>
        private GrapeCity.ActiveReports.SectionReportModel.Label lblTokuten4_0
        {
            [System.Diagnostics.DebuggerNonUserCode()]
            get
            {
                return this._lblTokuten4_0;
            }
            [MethodImpl(MethodImplOptions.Synchronized), System.Diagnostics.DebuggerNonUserCode()]
            set
            {
                this._lblTokuten4_0 = value;
            }
        }

        private GrapeCity.ActiveReports.SectionReportModel.Shape shpGraph4_1
        {
            [System.Diagnostics.DebuggerNonUserCode()]
            get
            {
                return this._shpGraph4_1;
            }
            [MethodImpl(MethodImplOptions.Synchronized), System.Diagnostics.DebuggerNonUserCode()]
            set
            {
                this._shpGraph4_1 = value;
            }
        }

        private GrapeCity.ActiveReports.SectionReportModel.Label lblTokuten4_1
        {
            [System.Diagnostics.DebuggerNonUserCode()]
            get
            {
                return this._lblTokuten4_1;
            }
            [MethodImpl(MethodImplOptions.Synchronized), System.Diagnostics.DebuggerNonUserCode()]
            set
            {
                this._lblTokuten4_1 = value;
            }
        }

        private GrapeCity.ActiveReports.SectionReportModel.Label lblTokuten4_2
        {
            [System.Diagnostics.DebuggerNonUserCode()]
            get
            {
                return this._lblTokuten4_2;
            }
            [MethodImpl(MethodImplOptions.Synchronized), System.Diagnostics.DebuggerNonUserCode()]
            set
            {
                this._lblTokuten4_2 = value;
            }
        }

        /// <summary>
        /// The 4_ suffixes used are 0, 1, 2, 4, 5, 6, 8 and 9, so a loop from 0 to 9 would also ask
        /// for 4_3 and 4_7, which no property here declares.
        /// </summary>
        private GrapeCity.ActiveReports.SectionReportModel.Shape shpGraph4_4
        {
            [System.Diagnostics.DebuggerNonUserCode()]
            get
            {
                return this._shpGraph4_4;
            }
            [MethodImpl(MethodImplOptions.Synchronized), System.Diagnostics.DebuggerNonUserCode()]
            set
            {
                this._shpGraph4_4 = value;
            }
        }

        private GrapeCity.ActiveReports.SectionReportModel.Label lblTokuten4_4
        {
            [System.Diagnostics.DebuggerNonUserCode()]
            get
            {
                return this._lblTokuten4_4;
            }
            [MethodImpl(MethodImplOptions.Synchronized), System.Diagnostics.DebuggerNonUserCode()]
            set
            {
                this._lblTokuten4_4 = value;
            }
        }

        private GrapeCity.ActiveReports.SectionReportModel.Label lblTokuten4_5
        {
            [System.Diagnostics.DebuggerNonUserCode()]
            get
            {
                return this._lblTokuten4_5;
            }
            [MethodImpl(MethodImplOptions.Synchronized), System.Diagnostics.DebuggerNonUserCode()]
            set
            {
                this._lblTokuten4_5 = value;
            }
        }

        private GrapeCity.ActiveReports.SectionReportModel.Label lblTokuten4_6
        {
            [System.Diagnostics.DebuggerNonUserCode()]
            get
            {
                return this._lblTokuten4_6;
            }
            [MethodImpl(MethodImplOptions.Synchronized), System.Diagnostics.DebuggerNonUserCode()]
            set
            {
                this._lblTokuten4_6 = value;
            }
        }

        /// <summary>
        /// shpGraph4_6 pairs with lblTokuten4_6 by suffix, even though shpGraph4_5 is declared
        /// after it.
        /// </summary>
        private GrapeCity.ActiveReports.SectionReportModel.Shape shpGraph4_6
        {
            [System.Diagnostics.DebuggerNonUserCode()]
            get
            {
                return this._shpGraph4_6;
            }
            [MethodImpl(MethodImplOptions.Synchronized), System.Diagnostics.DebuggerNonUserCode()]
            set
            {
                this._shpGraph4_6 = value;
            }
        }

        private GrapeCity.ActiveReports.SectionReportModel.Shape shpGraph4_5
        {
            [System.Diagnostics.DebuggerNonUserCode()]
            get
            {
                return this._shpGraph4_5;
            }
            [MethodImpl(MethodImplOptions.Synchronized), System.Diagnostics.DebuggerNonUserCode()]
            set
            {
                this._shpGraph4_5 = value;
            }
        }

        /// <summary>
        /// shpGraph4_9 and shpGraph4_8 close the shape series, and the highest shape suffix is 9.
        /// </summary>
        private GrapeCity.ActiveReports.SectionReportModel.Shape shpGraph4_9
        {
            [System.Diagnostics.DebuggerNonUserCode()]
            get
            {
                return this._shpGraph4_9;
            }
            [MethodImpl(MethodImplOptions.Synchronized), System.Diagnostics.DebuggerNonUserCode()]
            set
            {
                this._shpGraph4_9 = value;
            }
        }

        private GrapeCity.ActiveReports.SectionReportModel.Shape shpGraph4_8
        {
            [System.Diagnostics.DebuggerNonUserCode()]
            get
            {
                return this._shpGraph4_8;
            }
            [MethodImpl(MethodImplOptions.Synchronized), System.Diagnostics.DebuggerNonUserCode()]
            set
            {
                this._shpGraph4_8 = value;
            }
        }

        /// <summary>
        /// lblTokuten4_8 and lblTokuten4_9 pair with shpGraph4_8 and shpGraph4_9 above.
        /// </summary>
        private GrapeCity.ActiveReports.SectionReportModel.Label lblTokuten4_8
        {
            [System.Diagnostics.DebuggerNonUserCode()]
            get
            {
                return this._lblTokuten4_8;
            }
            [MethodImpl(MethodImplOptions.Synchronized), System.Diagnostics.DebuggerNonUserCode()]
            set
            {
                this._lblTokuten4_8 = value;
            }
        }

        private GrapeCity.ActiveReports.SectionReportModel.Label lblTokuten4_9
        {
            [System.Diagnostics.DebuggerNonUserCode()]
            get
            {
                return this._lblTokuten4_9;
            }
            [MethodImpl(MethodImplOptions.Synchronized), System.Diagnostics.DebuggerNonUserCode()]
            set
            {
                this._lblTokuten4_9 = value;
            }
        }

        /// <summary>
        /// Of the lblTokuten4_ labels, lblTokuten4_10 is the only one with no shpGraph4_ property
        /// of the same suffix. Code that pairs labels with shapes by number must treat index 10 as
        /// a label-only case.
        /// </summary>
        private GrapeCity.ActiveReports.SectionReportModel.Label lblTokuten4_10
        {
            [System.Diagnostics.DebuggerNonUserCode()]
            get
            {
                return this._lblTokuten4_10;
            }
            // Like every other setter here, this one takes the instance lock and only stores the
            // reference, so it neither attaches nor detaches the label from its section.
            [MethodImpl(MethodImplOptions.Synchronized), System.Diagnostics.DebuggerNonUserCode()]
            set
            {
                this._lblTokuten4_10 = value;
            }
        }
	#endregion
}
}
