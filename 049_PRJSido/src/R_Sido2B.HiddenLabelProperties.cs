/*
 * Gives the R_Sido2B section report private, named access to its layout controls: each property
 * wraps one backing field holding a Label, or, for Line16, a Line. Reading a property returns the
 * field's current reference with no lock and no other work. Writing a property stores the new
 * reference while holding a lock on the report instance, because the setter is marked
 * Synchronized. The properties share no state beyond the report object used as the lock, and none
 * calls another, so no call order is required. No accessor validates, converts or raises any
 * notification.
 */
using System.Windows.Forms;

namespace PRJ_Sido
{
	/// <summary>
	/// R_Sido2B の概要の説明です。
	/// </summary>
	public partial class R_Sido2B : GrapeCity.ActiveReports.SectionReport
	{

		#region ActiveReport デザイナにより生成されたコード

		/// <summary>
		/// Every property in this region follows the same shape: a getter that returns its
		/// underscore-prefixed field and a synchronized setter that overwrites it. Keep that shape
		/// when adding or renaming one, and rename the field in both accessors together.
		/// </summary>
		private GrapeCity.ActiveReports.SectionReportModel.Label Label622 {
			// DebuggerNonUserCode marks the getter as non-user code, so with Just My Code enabled
			// the debugger steps over it rather than stopping inside.
			[System.Diagnostics.DebuggerNonUserCode()]
			get {
				// The getter takes no lock. Reading a reference field is atomic in .NET, so a read
				// during a concurrent set sees either the old control or the new one, never a torn
				// value.
				return _Label622;
			}			[System.Diagnostics.DebuggerNonUserCode()]
			[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
			set {
				// Synchronized on an instance setter makes the runtime lock this report object for
				// the duration of the assignment. Setters of different properties on the same
				// report therefore wait for each other.
				_Label622 = value;
			}
		}

		/// <summary>
		/// The setter does no null check. Assigning null stores null, and later code that reads
		/// Label624 and uses a member of it would throw NullReferenceException.
		/// </summary>
		private GrapeCity.ActiveReports.SectionReportModel.Label Label624 {
			[System.Diagnostics.DebuggerNonUserCode()]
			get {
				// Label is a class, so this returns the stored control itself, not a copy.
				// Changing a property on the returned object changes the control held by the
				// report.
				return _Label624;
			}			[System.Diagnostics.DebuggerNonUserCode()]
			[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
			set {
				// The lock taken here is the report instance itself. Any other code that runs lock
				// on the same R_Sido2B object also blocks this setter until it releases the lock.
				_Label624 = value;
			}
		}

		/// <summary>
		/// Being private, Label626 can be reached only from members of R_Sido2B, including its
		/// other partial parts, and not from callers outside the report class.
		/// </summary>
		private GrapeCity.ActiveReports.SectionReportModel.Label Label626 {
			[System.Diagnostics.DebuggerNonUserCode()]
			get {
				// Until something assigns the backing field, this returns its default value. For a
				// reference-typed field that is null.
				return _Label626;
			}			[System.Diagnostics.DebuggerNonUserCode()]
			[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
			set {
				// The assignment replaces the reference only. The control previously held is not
				// touched, and nothing else in the report learns of the change.
				_Label626 = value;
			}
		}

		/// <summary>
		/// Each property touches only its own field. Setting Label597 leaves Label596 and every
		/// other control reference unchanged.
		/// </summary>
		private GrapeCity.ActiveReports.SectionReportModel.Label Label597 {
			[System.Diagnostics.DebuggerNonUserCode()]
			get {
				return _Label597;
			}			[System.Diagnostics.DebuggerNonUserCode()]
			[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
			set {
				// Worked case: thread A sets Label597 while thread B sets Label596 on the same
				// report. B waits until A's assignment ends because both setters lock the same
				// object. On two separate R_Sido2B instances, neither thread waits.
				_Label597 = value;
			}
		}

		/// <summary>
		/// Declaration order here is not numeric (622, 624, 626, 597, 596 …). Reordering these
		/// declarations changes no behaviour, since no property depends on another.
		/// </summary>
		private GrapeCity.ActiveReports.SectionReportModel.Label Label596 {
			[System.Diagnostics.DebuggerNonUserCode()]
			get {
				return _Label596;
			}			[System.Diagnostics.DebuggerNonUserCode()]
			[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
			set {
				// The monitor used by Synchronized is reentrant. A thread that already holds a
				// lock on this report can call the setter without deadlocking itself.
				_Label596 = value;
			}
		}

		/// <summary>
		/// Line16 is the only property in this block typed Line rather than Label. Code that walks
		/// these controls as labels must treat it separately.
		/// </summary>
		private GrapeCity.ActiveReports.SectionReportModel.Line Line16 {
			[System.Diagnostics.DebuggerNonUserCode()]
			get {
				// The getter returns the stored Line reference directly, with the same no-lock,
				// no-copy behaviour as the Label properties.
				return _Line16;
			}			[System.Diagnostics.DebuggerNonUserCode()]
			[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
			set {
				// The value must be a Line. Assigning a Label here is rejected at compile time,
				// because the property type is fixed to the Line class.
				_Line16 = value;
			}
		}

		/// <summary>
		/// Reading and then writing through this property is not atomic as a pair. The lock covers
		/// only the single assignment, so a check-then-set sequence from two threads can
		/// interleave.
		/// </summary>
		private GrapeCity.ActiveReports.SectionReportModel.Label Label599 {
			[System.Diagnostics.DebuggerNonUserCode()]
			get {
				return _Label599;
			}			[System.Diagnostics.DebuggerNonUserCode()]
			[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
			set {
				// Writing the same reference that is already stored still takes the lock and
				// reassigns. There is no equality short-cut and no side effect either way.
				_Label599 = value;
			}
		}

		/// <summary>
		/// Like the other accessors, this getter carries DebuggerNonUserCode, so stepping into an
		/// expression that reads Label605 in the debugger passes over it.
		/// </summary>
		private GrapeCity.ActiveReports.SectionReportModel.Label Label605 {
			[System.Diagnostics.DebuggerNonUserCode()]
			get {
				return _Label605;
			}			[System.Diagnostics.DebuggerNonUserCode()]
			[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
			set {
				// The setter also carries DebuggerNonUserCode, on the attribute line above. The
				// debugger steps over the assignment as well as the read.
				_Label605 = value;
			}
		}

		/// <summary>
		/// Label606 has no logic of its own. Any formatting or text for this control has to be
		/// applied to the returned object, not handled by the property.
		/// </summary>
		private GrapeCity.ActiveReports.SectionReportModel.Label Label606 {
			[System.Diagnostics.DebuggerNonUserCode()]
			get {
				return _Label606;
			}			[System.Diagnostics.DebuggerNonUserCode()]
			[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
			set {
				// The lock is per report instance, not global. Two reports built from this class
				// can have their setters run at the same time without contention.
				_Label606 = value;
			}
		}

		/// <summary>
		/// Because the getter is unsynchronized, a thread reading Label617 does not wait for a
		/// setter running on another thread. It simply gets whichever reference is current.
		/// </summary>
		private GrapeCity.ActiveReports.SectionReportModel.Label Label617 {
			[System.Diagnostics.DebuggerNonUserCode()]
			get {
				return _Label617;
			}			[System.Diagnostics.DebuggerNonUserCode()]
			[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
			set {
				_Label617 = value;
			}
		}

		/// <summary>
		/// The property is never read-only. Any member of the class can replace Label620 at any
		/// time, so code holding an earlier reference may keep using a control that is no longer
		/// stored here.
		/// </summary>
		private GrapeCity.ActiveReports.SectionReportModel.Label Label620 {
			[System.Diagnostics.DebuggerNonUserCode()]
			get {
				return _Label620;
			}			[System.Diagnostics.DebuggerNonUserCode()]
			[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
			set {
				_Label620 = value;
			}
		}

		/// <summary>
		/// Null flows through unchanged. If the field holds null, Label623 returns null with no
		/// exception at the point of the read.
		/// </summary>
		private GrapeCity.ActiveReports.SectionReportModel.Label Label623 {
			[System.Diagnostics.DebuggerNonUserCode()]
			get {
				return _Label623;
			}			[System.Diagnostics.DebuggerNonUserCode()]
			[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
			set {
				_Label623 = value;
			}
		}

		/// <summary>
		/// The setter holds the lock only for one field write, so contention between threads
		/// setting different controls on one report is brief.
		/// </summary>
		private GrapeCity.ActiveReports.SectionReportModel.Label Label607 {
			[System.Diagnostics.DebuggerNonUserCode()]
			get {
				return _Label607;
			}			[System.Diagnostics.DebuggerNonUserCode()]
			[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
			set {
				_Label607 = value;
			}
		}

		/// <summary>
		/// Label633 through Label636 are declared consecutively and follow the identical pattern,
		/// each tied only to its own field.
		/// </summary>
		private GrapeCity.ActiveReports.SectionReportModel.Label Label633 {
			[System.Diagnostics.DebuggerNonUserCode()]
			get {
				return _Label633;
			}			[System.Diagnostics.DebuggerNonUserCode()]
			[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
			set {
				// The value replaces _Label633 outright. There is no merge with the previous
				// control's settings.
				_Label633 = value;
			}
		}

		private GrapeCity.ActiveReports.SectionReportModel.Label Label634 {
			[System.Diagnostics.DebuggerNonUserCode()]
			get {
				return _Label634;
			}			[System.Diagnostics.DebuggerNonUserCode()]
			[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
			set {
				_Label634 = value;
			}
		}

		/// <summary>
		/// The property exposes the field under the same name minus the underscore. A search for
		/// either name finds the one control.
		/// </summary>
		private GrapeCity.ActiveReports.SectionReportModel.Label Label635 {
			[System.Diagnostics.DebuggerNonUserCode()]
			get {
				return _Label635;
			}			[System.Diagnostics.DebuggerNonUserCode()]
			[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
			set {
				_Label635 = value;
			}
		}

		/// <summary>
		/// Label636 adds no caching or lazy creation. The field is the only storage, and the getter
		/// never creates a control when it is null.
		/// </summary>
		private GrapeCity.ActiveReports.SectionReportModel.Label Label636 {
			[System.Diagnostics.DebuggerNonUserCode()]
			get {
				return _Label636;
			}			[System.Diagnostics.DebuggerNonUserCode()]
			[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
			set {
				_Label636 = value;
			}
		}

		/// <summary>
		/// Label600 to Label604 form another consecutive run with the same accessors. Editing one
		/// does not require editing the others.
		/// </summary>
		private GrapeCity.ActiveReports.SectionReportModel.Label Label600 {
			[System.Diagnostics.DebuggerNonUserCode()]
			get {
				return _Label600;
			}			[System.Diagnostics.DebuggerNonUserCode()]
			[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
			set {
				_Label600 = value;
			}
		}

		/// <summary>
		/// A reader gets the object reference, so two reads with no setter in between return the
		/// same instance.
		/// </summary>
		private GrapeCity.ActiveReports.SectionReportModel.Label Label601 {
			[System.Diagnostics.DebuggerNonUserCode()]
			get {
				return _Label601;
			}			[System.Diagnostics.DebuggerNonUserCode()]
			[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
			set {
				_Label601 = value;
			}
		}

		/// <summary>
		/// Replacing Label602 does not detach the old control from wherever it was placed. The
		/// property only changes which object this field names.
		/// </summary>
		private GrapeCity.ActiveReports.SectionReportModel.Label Label602 {
			[System.Diagnostics.DebuggerNonUserCode()]
			get {
				return _Label602;
			}			[System.Diagnostics.DebuggerNonUserCode()]
			[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
			set {
				_Label602 = value;
			}
		}

		/// <summary>
		/// Like every setter here, this one locks the report. Calling it from inside code that
		/// already locks a different object can create lock-ordering waits between the two.
		/// </summary>
		private GrapeCity.ActiveReports.SectionReportModel.Label Label603 {
			[System.Diagnostics.DebuggerNonUserCode()]
			get {
				return _Label603;
			}			[System.Diagnostics.DebuggerNonUserCode()]
			[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
			set {
				_Label603 = value;
			}
		}

		/// <summary>
		/// Label604 has no event or callback on change. Code reacting to a new control must be
		/// invoked explicitly after assignment.
		/// </summary>
		private GrapeCity.ActiveReports.SectionReportModel.Label Label604 {
			[System.Diagnostics.DebuggerNonUserCode()]
			get {
				return _Label604;
			}			[System.Diagnostics.DebuggerNonUserCode()]
			[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
			set {
				_Label604 = value;
			}
		}

		/// <summary>
		/// The Label608 to Label614 run repeats the pattern. Each property reads and writes only
		/// its matching underscore field.
		/// </summary>
		private GrapeCity.ActiveReports.SectionReportModel.Label Label608 {
			[System.Diagnostics.DebuggerNonUserCode()]
			get {
				return _Label608;
			}			[System.Diagnostics.DebuggerNonUserCode()]
			[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
			set {
				_Label608 = value;
			}
		}

		/// <summary>
		/// The getter's return type is the fully qualified SectionReportModel.Label, so callers
		/// receive the ActiveReports label type, not the Windows Forms one.
		/// </summary>
		private GrapeCity.ActiveReports.SectionReportModel.Label Label609 {
			[System.Diagnostics.DebuggerNonUserCode()]
			get {
				return _Label609;
			}			[System.Diagnostics.DebuggerNonUserCode()]
			[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
			set {
				_Label609 = value;
			}
		}

		/// <summary>
		/// Concurrent reads of Label610 never block each other or a writer, since only the setter
		/// takes the lock.
		/// </summary>
		private GrapeCity.ActiveReports.SectionReportModel.Label Label610 {
			[System.Diagnostics.DebuggerNonUserCode()]
			get {
				return _Label610;
			}			[System.Diagnostics.DebuggerNonUserCode()]
			[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
			set {
				_Label610 = value;
			}
		}

		/// <summary>
		/// Setting Label611 to a control that is also stored in another property makes both names
		/// refer to the same object. A change through one is visible through the other.
		/// </summary>
		private GrapeCity.ActiveReports.SectionReportModel.Label Label611 {
			[System.Diagnostics.DebuggerNonUserCode()]
			get {
				return _Label611;
			}			[System.Diagnostics.DebuggerNonUserCode()]
			[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
			set {
				_Label611 = value;
			}
		}

		/// <summary>
		/// Label612 applies no range or format rule to the control. Whatever object is assigned is
		/// stored as is.
		/// </summary>
		private GrapeCity.ActiveReports.SectionReportModel.Label Label612 {
			[System.Diagnostics.DebuggerNonUserCode()]
			get {
				return _Label612;
			}			[System.Diagnostics.DebuggerNonUserCode()]
			[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
			set {
				_Label612 = value;
			}
		}

		/// <summary>
		/// The synchronized setter and unsynchronized getter together give mutual exclusion between
		/// writers only, not between a writer and a reader.
		/// </summary>
		private GrapeCity.ActiveReports.SectionReportModel.Label Label613 {
			[System.Diagnostics.DebuggerNonUserCode()]
			get {
				return _Label613;
			}			[System.Diagnostics.DebuggerNonUserCode()]
			[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
			set {
				_Label613 = value;
			}
		}

		/// <summary>
		/// Label614's accessors are the same as Label613's. The only difference is the field each
		/// one touches.
		/// </summary>
		private GrapeCity.ActiveReports.SectionReportModel.Label Label614 {
			[System.Diagnostics.DebuggerNonUserCode()]
			get {
				return _Label614;
			}			[System.Diagnostics.DebuggerNonUserCode()]
			[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
			set {
				_Label614 = value;
			}
		}

		/// <summary>
		/// Label628 to Label632 are grouped here. As with the others, the number in the name
		/// carries no ordering meaning for the code.
		/// </summary>
		private GrapeCity.ActiveReports.SectionReportModel.Label Label628 {
			[System.Diagnostics.DebuggerNonUserCode()]
			get {
				return _Label628;
			}			[System.Diagnostics.DebuggerNonUserCode()]
			[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
			set {
				_Label628 = value;
			}
		}

		/// <summary>
		/// Reading Label629 before any assignment yields null, and using a member of that result
		/// throws at the call site rather than here.
		/// </summary>
		private GrapeCity.ActiveReports.SectionReportModel.Label Label629 {
			[System.Diagnostics.DebuggerNonUserCode()]
			get {
				return _Label629;
			}			[System.Diagnostics.DebuggerNonUserCode()]
			[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
			set {
				_Label629 = value;
			}
		}

		/// <summary>
		/// Private visibility means renaming Label630 affects only code inside R_Sido2B. Outside
		/// callers cannot depend on it.
		/// </summary>
		private GrapeCity.ActiveReports.SectionReportModel.Label Label630 {
			[System.Diagnostics.DebuggerNonUserCode()]
			get {
				return _Label630;
			}			[System.Diagnostics.DebuggerNonUserCode()]
			[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
			set {
				_Label630 = value;
			}
		}

		/// <summary>
		/// No cleanup runs on replacement. Assigning a new control to Label631 does not dispose the
		/// old one.
		/// </summary>
		private GrapeCity.ActiveReports.SectionReportModel.Label Label631 {
			[System.Diagnostics.DebuggerNonUserCode()]
			get {
				return _Label631;
			}			[System.Diagnostics.DebuggerNonUserCode()]
			[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
			set {
				_Label631 = value;
			}
		}

		/// <summary>
		/// Label632 behaves like every other property in this region: a plain reference read and a
		/// locked reference write.
		/// </summary>
		private GrapeCity.ActiveReports.SectionReportModel.Label Label632 {
			[System.Diagnostics.DebuggerNonUserCode()]
			get {
				return _Label632;
			}			[System.Diagnostics.DebuggerNonUserCode()]
			[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
			set {
				_Label632 = value;
			}
		}

		/// <summary>
		/// Label637 through Label655 form the longest consecutive run of identical accessors, each
		/// bound to its own underscore field.
		/// </summary>
		private GrapeCity.ActiveReports.SectionReportModel.Label Label637 {
			[System.Diagnostics.DebuggerNonUserCode()]
			get {
				return _Label637;
			}			[System.Diagnostics.DebuggerNonUserCode()]
			[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
			set {
				_Label637 = value;
			}
		}

		/// <summary>
		/// Two threads setting Label638 on the same report each take the lock in turn. The value
		/// left stored is the one written last.
		/// </summary>
		private GrapeCity.ActiveReports.SectionReportModel.Label Label638 {
			[System.Diagnostics.DebuggerNonUserCode()]
			get {
				return _Label638;
			}			[System.Diagnostics.DebuggerNonUserCode()]
			[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
			set {
				_Label638 = value;
			}
		}

		/// <summary>
		/// The getter runs in constant time with no allocation. It only loads the field.
		/// </summary>
		private GrapeCity.ActiveReports.SectionReportModel.Label Label639 {
			[System.Diagnostics.DebuggerNonUserCode()]
			get {
				return _Label639;
			}			[System.Diagnostics.DebuggerNonUserCode()]
			[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
			set {
				_Label639 = value;
			}
		}

		/// <summary>
		/// Label640 can be set from any member of the class. The lock in the setter does not limit
		/// who may call it, only when.
		/// </summary>
		private GrapeCity.ActiveReports.SectionReportModel.Label Label640 {
			[System.Diagnostics.DebuggerNonUserCode()]
			get {
				return _Label640;
			}			[System.Diagnostics.DebuggerNonUserCode()]
			[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
			set {
				_Label640 = value;
			}
		}

		/// <summary>
		/// The lock is taken on entry to the setter and released on exit, even if the assignment
		/// were to throw, since the runtime manages the monitor for Synchronized methods.
		/// </summary>
		private GrapeCity.ActiveReports.SectionReportModel.Label Label641 {
			[System.Diagnostics.DebuggerNonUserCode()]
			get {
				return _Label641;
			}			[System.Diagnostics.DebuggerNonUserCode()]
			[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
			set {
				_Label641 = value;
			}
		}

		/// <summary>
		/// Label642's value is independent of Label641 and Label643. No accessor here reads a
		/// neighbouring field.
		/// </summary>
		private GrapeCity.ActiveReports.SectionReportModel.Label Label642 {
			[System.Diagnostics.DebuggerNonUserCode()]
			get {
				return _Label642;
			}			[System.Diagnostics.DebuggerNonUserCode()]
			[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
			set {
				_Label642 = value;
			}
		}

		/// <summary>
		/// The property returns the same type it accepts, so a value read from Label643 can be
		/// assigned back unchanged.
		/// </summary>
		private GrapeCity.ActiveReports.SectionReportModel.Label Label643 {
			[System.Diagnostics.DebuggerNonUserCode()]
			get {
				return _Label643;
			}			[System.Diagnostics.DebuggerNonUserCode()]
			[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
			set {
				_Label643 = value;
			}
		}

		/// <summary>
		/// Label644 offers no default control. If nothing assigns it, every read returns null.
		/// </summary>
		private GrapeCity.ActiveReports.SectionReportModel.Label Label644 {
			[System.Diagnostics.DebuggerNonUserCode()]
			get {
				return _Label644;
			}			[System.Diagnostics.DebuggerNonUserCode()]
			[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
			set {
				_Label644 = value;
			}
		}

		/// <summary>
		/// Because the setter locks the instance, code that holds a lock on the report for a long
		/// time delays every write through these properties, Label645 included.
		/// </summary>
		private GrapeCity.ActiveReports.SectionReportModel.Label Label645 {
			[System.Diagnostics.DebuggerNonUserCode()]
			get {
				return _Label645;
			}			[System.Diagnostics.DebuggerNonUserCode()]
			[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
			set {
				_Label645 = value;
			}
		}

		/// <summary>
		/// Label646 is one of several properties sharing a lock. Contention grows with the number
		/// of threads writing controls on one report.
		/// </summary>
		private GrapeCity.ActiveReports.SectionReportModel.Label Label646 {
			[System.Diagnostics.DebuggerNonUserCode()]
			get {
				return _Label646;
			}			[System.Diagnostics.DebuggerNonUserCode()]
			[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
			set {
				_Label646 = value;
			}
		}

		/// <summary>
		/// Reads through Label647 need no lock. Code that only inspects controls cannot be blocked
		/// by these accessors.
		/// </summary>
		private GrapeCity.ActiveReports.SectionReportModel.Label Label647 {
			[System.Diagnostics.DebuggerNonUserCode()]
			get {
				return _Label647;
			}			[System.Diagnostics.DebuggerNonUserCode()]
			[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
			set {
				_Label647 = value;
			}
		}

		/// <summary>
		/// The setter overwrites regardless of the old value. Assigning null to Label648 clears the
		/// reference held by the field.
		/// </summary>
		private GrapeCity.ActiveReports.SectionReportModel.Label Label648 {
			[System.Diagnostics.DebuggerNonUserCode()]
			get {
				return _Label648;
			}			[System.Diagnostics.DebuggerNonUserCode()]
			[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
			set {
				_Label648 = value;
			}
		}

		/// <summary>
		/// Label649 follows the same debugger attributes on both accessors, so neither stops in the
		/// debugger under Just My Code.
		/// </summary>
		private GrapeCity.ActiveReports.SectionReportModel.Label Label649 {
			[System.Diagnostics.DebuggerNonUserCode()]
			get {
				return _Label649;
			}			[System.Diagnostics.DebuggerNonUserCode()]
			[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
			set {
				_Label649 = value;
			}
		}

		/// <summary>
		/// Label650 through Label655 end this run. Adding a control after them means adding a
		/// matching field and property in the same form.
		/// </summary>
		private GrapeCity.ActiveReports.SectionReportModel.Label Label650 {
			[System.Diagnostics.DebuggerNonUserCode()]
			get {
				return _Label650;
			}			[System.Diagnostics.DebuggerNonUserCode()]
			[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
			set {
				_Label650 = value;
			}
		}

		/// <summary>
		/// The Label651 property and its field must stay the same type, since the getter returns
		/// the field directly and the setter assigns value to it.
		/// </summary>
		private GrapeCity.ActiveReports.SectionReportModel.Label Label651 {
			[System.Diagnostics.DebuggerNonUserCode()]
			get {
				return _Label651;
			}			[System.Diagnostics.DebuggerNonUserCode()]
			[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
			set {
				_Label651 = value;
			}
		}

		/// <summary>
		/// Label652 does no conversion: what the setter stores is exactly what the getter later
		/// returns.
		/// </summary>
		private GrapeCity.ActiveReports.SectionReportModel.Label Label652 {
			[System.Diagnostics.DebuggerNonUserCode()]
			get {
				return _Label652;
			}			[System.Diagnostics.DebuggerNonUserCode()]
			[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
			set {
				_Label652 = value;
			}
		}

		/// <summary>
		/// Locking the report for Label653's write also blocks any concurrent setter of lblPage,
		/// lblDate1 or another property on that instance.
		/// </summary>
		private GrapeCity.ActiveReports.SectionReportModel.Label Label653 {
			[System.Diagnostics.DebuggerNonUserCode()]
			get {
				return _Label653;
			}			[System.Diagnostics.DebuggerNonUserCode()]
			[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
			set {
				_Label653 = value;
			}
		}

		/// <summary>
		/// Label654 keeps no history. After a set, the previous reference is no longer reachable
		/// through this property.
		/// </summary>
		private GrapeCity.ActiveReports.SectionReportModel.Label Label654 {
			[System.Diagnostics.DebuggerNonUserCode()]
			get {
				return _Label654;
			}			[System.Diagnostics.DebuggerNonUserCode()]
			[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
			set {
				_Label654 = value;
			}
		}

		/// <summary>
		/// Label655's getter and setter can be called in any order. No initialisation call is
		/// required before either.
		/// </summary>
		private GrapeCity.ActiveReports.SectionReportModel.Label Label655 {
			[System.Diagnostics.DebuggerNonUserCode()]
			get {
				return _Label655;
			}			[System.Diagnostics.DebuggerNonUserCode()]
			[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
			set {
				_Label655 = value;
			}
		}

		/// <summary>
		/// This property is named Label, the same as its type's simple name. The declaration spells
		/// the type in full, so the two are not confused here.
		/// </summary>
		private GrapeCity.ActiveReports.SectionReportModel.Label Label {
			[System.Diagnostics.DebuggerNonUserCode()]
			get {
				// The getter returns _Label, the field whose name matches this property.
				return _Label;
			}			[System.Diagnostics.DebuggerNonUserCode()]
			[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
			set {
				_Label = value;
			}
		}

		/// <summary>
		/// lblPage uses an lbl prefix instead of the LabelNNN form, but its accessors are identical
		/// to the others and hold a Label.
		/// </summary>
		private GrapeCity.ActiveReports.SectionReportModel.Label lblPage {
			[System.Diagnostics.DebuggerNonUserCode()]
			get {
				return _lblPage;
			}			[System.Diagnostics.DebuggerNonUserCode()]
			[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
			set {
				// As with every setter here, assigning lblPage takes the report-wide lock for the
				// single write.
				_lblPage = value;
			}
		}

		private GrapeCity.ActiveReports.SectionReportModel.Label Label656 {
			[System.Diagnostics.DebuggerNonUserCode()]
			get {
				return _Label656;
			}			[System.Diagnostics.DebuggerNonUserCode()]
			[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
			set {
				_Label656 = value;
			}
		}

		/// <summary>
		/// lblDate1 and lblDate2 are separate properties with separate fields. Setting one has no
		/// effect on the other.
		/// </summary>
		private GrapeCity.ActiveReports.SectionReportModel.Label lblDate1 {
			[System.Diagnostics.DebuggerNonUserCode()]
			get {
				return _lblDate1;
			}			[System.Diagnostics.DebuggerNonUserCode()]
			[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
			set {
				_lblDate1 = value;
			}
		}

		/// <summary>
		/// Label657 to Label659 sit between lblDate1 and lblDate2 in declaration order. That
		/// position has no effect on behaviour.
		/// </summary>
		private GrapeCity.ActiveReports.SectionReportModel.Label Label657 {
			[System.Diagnostics.DebuggerNonUserCode()]
			get {
				return _Label657;
			}			[System.Diagnostics.DebuggerNonUserCode()]
			[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
			set {
				_Label657 = value;
			}
		}

		private GrapeCity.ActiveReports.SectionReportModel.Label Label658 {
			[System.Diagnostics.DebuggerNonUserCode()]
			get {
				return _Label658;
			}			[System.Diagnostics.DebuggerNonUserCode()]
			[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
			set {
				_Label658 = value;
			}
		}

		private GrapeCity.ActiveReports.SectionReportModel.Label Label659 {
			[System.Diagnostics.DebuggerNonUserCode()]
			get {
				return _Label659;
			}			[System.Diagnostics.DebuggerNonUserCode()]
			[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
			set {
				_Label659 = value;
			}
		}

		/// <summary>
		/// lblDate2 returns its own field. A value read through lblDate1 is a different reference
		/// unless both were assigned the same object.
		/// </summary>
		private GrapeCity.ActiveReports.SectionReportModel.Label lblDate2 {
			[System.Diagnostics.DebuggerNonUserCode()]
			get {
				return _lblDate2;
			}			[System.Diagnostics.DebuggerNonUserCode()]
			[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
			set {
				_lblDate2 = value;
			}
		}

		/// <summary>
		/// Label660 through Label673 form the last numbered run. Each is a private, independently
		/// stored control reference.
		/// </summary>
		private GrapeCity.ActiveReports.SectionReportModel.Label Label660 {
			[System.Diagnostics.DebuggerNonUserCode()]
			get {
				return _Label660;
			}			[System.Diagnostics.DebuggerNonUserCode()]
			[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
			set {
				_Label660 = value;
			}
		}

		/// <summary>
		/// Null assigned to Label661 is stored as null. The setter rejects no input.
		/// </summary>
		private GrapeCity.ActiveReports.SectionReportModel.Label Label661 {
			[System.Diagnostics.DebuggerNonUserCode()]
			get {
				return _Label661;
			}			[System.Diagnostics.DebuggerNonUserCode()]
			[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
			set {
				_Label661 = value;
			}
		}

		private GrapeCity.ActiveReports.SectionReportModel.Label Label662 {
			[System.Diagnostics.DebuggerNonUserCode()]
			get {
				return _Label662;
			}			[System.Diagnostics.DebuggerNonUserCode()]
			[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
			set {
				_Label662 = value;
			}
		}

		/// <summary>
		/// The getter for Label663 can run at the same moment as a setter on another thread, since
		/// only writes are serialised.
		/// </summary>
		private GrapeCity.ActiveReports.SectionReportModel.Label Label663 {
			[System.Diagnostics.DebuggerNonUserCode()]
			get {
				return _Label663;
			}			[System.Diagnostics.DebuggerNonUserCode()]
			[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
			set {
				_Label663 = value;
			}
		}

		private GrapeCity.ActiveReports.SectionReportModel.Label Label664 {
			[System.Diagnostics.DebuggerNonUserCode()]
			get {
				return _Label664;
			}			[System.Diagnostics.DebuggerNonUserCode()]
			[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
			set {
				_Label664 = value;
			}
		}

		/// <summary>
		/// Label665 adds no behaviour of its own. Any logic tied to this control lives in the code
		/// that reads or assigns it.
		/// </summary>
		private GrapeCity.ActiveReports.SectionReportModel.Label Label665 {
			[System.Diagnostics.DebuggerNonUserCode()]
			get {
				return _Label665;
			}			[System.Diagnostics.DebuggerNonUserCode()]
			[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
			set {
				_Label665 = value;
			}
		}

		private GrapeCity.ActiveReports.SectionReportModel.Label Label666 {
			[System.Diagnostics.DebuggerNonUserCode()]
			get {
				return _Label666;
			}			[System.Diagnostics.DebuggerNonUserCode()]
			[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
			set {
				_Label666 = value;
			}
		}

		/// <summary>
		/// Because these properties are private, tools outside the class cannot reach Label667
		/// without reflection.
		/// </summary>
		private GrapeCity.ActiveReports.SectionReportModel.Label Label667 {
			[System.Diagnostics.DebuggerNonUserCode()]
			get {
				return _Label667;
			}			[System.Diagnostics.DebuggerNonUserCode()]
			[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
			set {
				_Label667 = value;
			}
		}

		private GrapeCity.ActiveReports.SectionReportModel.Label Label668 {
			[System.Diagnostics.DebuggerNonUserCode()]
			get {
				return _Label668;
			}			[System.Diagnostics.DebuggerNonUserCode()]
			[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
			set {
				_Label668 = value;
			}
		}

		/// <summary>
		/// Repeated reads of Label669 with no write in between return the identical object, which
		/// makes reference comparisons reliable.
		/// </summary>
		private GrapeCity.ActiveReports.SectionReportModel.Label Label669 {
			[System.Diagnostics.DebuggerNonUserCode()]
			get {
				return _Label669;
			}			[System.Diagnostics.DebuggerNonUserCode()]
			[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
			set {
				_Label669 = value;
			}
		}

		private GrapeCity.ActiveReports.SectionReportModel.Label Label670 {
			[System.Diagnostics.DebuggerNonUserCode()]
			get {
				return _Label670;
			}			[System.Diagnostics.DebuggerNonUserCode()]
			[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
			set {
				_Label670 = value;
			}
		}

		/// <summary>
		/// Label671's setter serialises with every other setter on the same report, not just with
		/// other writes to Label671.
		/// </summary>
		private GrapeCity.ActiveReports.SectionReportModel.Label Label671 {
			[System.Diagnostics.DebuggerNonUserCode()]
			get {
				return _Label671;
			}			[System.Diagnostics.DebuggerNonUserCode()]
			[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
			set {
				_Label671 = value;
			}
		}

		private GrapeCity.ActiveReports.SectionReportModel.Label Label672 {
			[System.Diagnostics.DebuggerNonUserCode()]
			get {
				return _Label672;
			}			[System.Diagnostics.DebuggerNonUserCode()]
			[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
			set {
				_Label672 = value;
			}
		}

		/// <summary>
		/// Label673 closes the numbered run. The three properties after it use smaller numbers but
		/// the same accessor shape.
		/// </summary>
		private GrapeCity.ActiveReports.SectionReportModel.Label Label673 {
			[System.Diagnostics.DebuggerNonUserCode()]
			get {
				return _Label673;
			}			[System.Diagnostics.DebuggerNonUserCode()]
			[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
			set {
				_Label673 = value;
			}
		}

		/// <summary>
		/// Label60, Label44 and Label58 sit after the higher-numbered labels. Their numbering
		/// implies no grouping in the code.
		/// </summary>
		private GrapeCity.ActiveReports.SectionReportModel.Label Label60 {
			[System.Diagnostics.DebuggerNonUserCode()]
			get {
				return _Label60;
			}			[System.Diagnostics.DebuggerNonUserCode()]
			[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
			set {
				_Label60 = value;
			}
		}

		/// <summary>
		/// Label44 returns and stores its field exactly like the others, with the lock only on the
		/// write.
		/// </summary>
		private GrapeCity.ActiveReports.SectionReportModel.Label Label44 {
			[System.Diagnostics.DebuggerNonUserCode()]
			get {
				return _Label44;
			}			[System.Diagnostics.DebuggerNonUserCode()]
			[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
			set {
				_Label44 = value;
			}
		}

		/// <summary>
		/// Label58 is the last property in the region. Its accessors follow the same unlocked-read,
		/// locked-write rule as every property above.
		/// </summary>
		private GrapeCity.ActiveReports.SectionReportModel.Label Label58 {
			[System.Diagnostics.DebuggerNonUserCode()]
			get {
				return _Label58;
			}			[System.Diagnostics.DebuggerNonUserCode()]
			[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
			set {
				_Label58 = value;
			}
		}
        #endregion
    }
}
