/*
 * Exposes a set of GrapeCity ActiveReports section-report controls (text labels, drawn lines and
 * one group footer section) as private properties of the report class. Each property only reads or
 * writes a backing field whose name is the property name with a leading underscore, with no checks
 * or side effects. Reads are plain field loads. Writes run as synchronized methods, so they lock
 * the report instance while storing the value. Until something assigns a property, its getter
 * returns null, so anything that reads these controls must run after they have been set.
 */
namespace PRJ_SeisekiSuiiSheet
{
    /// <summary>
    /// R_SeisekiSuiiSheet の概要の説明です。
    /// </summary>
    partial class R_SeisekiSuiiSheet
    {
        /// <summary>
        /// Being private, this and every wrapper below can be reached only from code inside this
        /// class, including its other partial files; renaming one means updating every reference
        /// there as well.
        /// </summary>
        private GrapeCity.ActiveReports.SectionReportModel.Label lblTokuten4_3
        {
          // DebuggerNonUserCode marks the accessor as non-user code, so a debugger with Just My
          // Code enabled steps over it instead of stopping inside the one-line body.
          [System.Diagnostics.DebuggerNonUserCode()]
          get
          {
            // No lazy creation happens here: the getter returns the field as it stands, which may
            // be null.
            return _lblTokuten4_3;
          }
          // MethodImplOptions.Synchronized on an instance setter takes a lock on this report
          // object for the duration of the call, so two threads assigning controls on the same
          // report run one after another, and they also wait on any other code that locks the same
          // instance.
          [System.Diagnostics.DebuggerNonUserCode(), System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
          set
          {
            // Assigning null is accepted and simply clears the field; the getter then returns
            // null.
            _lblTokuten4_3 = value;
          }
        }
        /// <summary>
        /// The Line wrappers follow the Label pattern but hold a Line, so only a Line instance can
        /// be assigned through them.
        /// </summary>
        private GrapeCity.ActiveReports.SectionReportModel.Line Line4_7
        {
          [System.Diagnostics.DebuggerNonUserCode()]
          get
          {
            return _Line4_7;
          }
          [System.Diagnostics.DebuggerNonUserCode(), System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
          set
          {
            _Line4_7 = value;
          }
        }
        /// <summary>
        /// The lock applies only to the setter; a read on another thread can run during a write,
        /// and it may see either the old or the new reference.
        /// </summary>
        private GrapeCity.ActiveReports.SectionReportModel.Label lblTokuten4_7
        {
          [System.Diagnostics.DebuggerNonUserCode()]
          get
          {
            return _lblTokuten4_7;
          }
          [System.Diagnostics.DebuggerNonUserCode(), System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
          set
          {
            _lblTokuten4_7 = value;
          }
        }
        /// <summary>
        /// The lblValue and lblTokuten wrappers with the same suffix are separate fields, so
        /// changing one never affects the other.
        /// </summary>
        private GrapeCity.ActiveReports.SectionReportModel.Label lblValue4_7
        {
          [System.Diagnostics.DebuggerNonUserCode()]
          get
          {
            return _lblValue4_7;
          }
          [System.Diagnostics.DebuggerNonUserCode(), System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
          set
          {
            _lblValue4_7 = value;
          }
        }
        /// <summary>
        /// Line4_11 stores its own reference, so replacing it leaves the labels with the same
        /// suffix untouched.
        /// </summary>
        private GrapeCity.ActiveReports.SectionReportModel.Line Line4_11
        {
          [System.Diagnostics.DebuggerNonUserCode()]
          get
          {
            return _Line4_11;
          }
          [System.Diagnostics.DebuggerNonUserCode(), System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
          set
          {
            _Line4_11 = value;
          }
        }
        private GrapeCity.ActiveReports.SectionReportModel.Label lblValue4_11
        {
          [System.Diagnostics.DebuggerNonUserCode()]
          get
          {
            return _lblValue4_11;
          }
          [System.Diagnostics.DebuggerNonUserCode(), System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
          set
          {
            _lblValue4_11 = value;
          }
        }
        private GrapeCity.ActiveReports.SectionReportModel.Label lblTokuten4_11
        {
          [System.Diagnostics.DebuggerNonUserCode()]
          get
          {
            return _lblTokuten4_11;
          }
          [System.Diagnostics.DebuggerNonUserCode(), System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
          set
          {
            _lblTokuten4_11 = value;
          }
        }
        /// <summary>
        /// Because each setter is a separate synchronized call, assigning several controls is not
        /// atomic as a group; another thread can observe a state where only some of them have been
        /// replaced.
        /// </summary>
        private GrapeCity.ActiveReports.SectionReportModel.Line Line4_15
        {
          [System.Diagnostics.DebuggerNonUserCode()]
          get
          {
            return _Line4_15;
          }
          [System.Diagnostics.DebuggerNonUserCode(), System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
          set
          {
            _Line4_15 = value;
          }
        }
        private GrapeCity.ActiveReports.SectionReportModel.Label lblValue4_15
        {
          [System.Diagnostics.DebuggerNonUserCode()]
          get
          {
            return _lblValue4_15;
          }
          [System.Diagnostics.DebuggerNonUserCode(), System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
          set
          {
            _lblValue4_15 = value;
          }
        }
        private GrapeCity.ActiveReports.SectionReportModel.Label lblTokuten4_15
        {
          [System.Diagnostics.DebuggerNonUserCode()]
          get
          {
            return _lblTokuten4_15;
          }
          [System.Diagnostics.DebuggerNonUserCode(), System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
          set
          {
            _lblTokuten4_15 = value;
          }
        }
        /// <summary>
        /// Line4_19 and Line4_23 are declared next to each other, but each is still an independent
        /// field behind its own accessors.
        /// </summary>
        private GrapeCity.ActiveReports.SectionReportModel.Line Line4_19
        {
          [System.Diagnostics.DebuggerNonUserCode()]
          get
          {
            return _Line4_19;
          }
          [System.Diagnostics.DebuggerNonUserCode(), System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
          set
          {
            _Line4_19 = value;
          }
        }
        private GrapeCity.ActiveReports.SectionReportModel.Line Line4_23
        {
          [System.Diagnostics.DebuggerNonUserCode()]
          get
          {
            return _Line4_23;
          }
          [System.Diagnostics.DebuggerNonUserCode(), System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
          set
          {
            _Line4_23 = value;
          }
        }
        /// <summary>
        /// Same read/write pattern as above; no formatting or value conversion happens in these
        /// accessors.
        /// </summary>
        private GrapeCity.ActiveReports.SectionReportModel.Label lblValue4_19
        {
          [System.Diagnostics.DebuggerNonUserCode()]
          get
          {
            return _lblValue4_19;
          }
          [System.Diagnostics.DebuggerNonUserCode(), System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
          set
          {
            _lblValue4_19 = value;
          }
        }
        private GrapeCity.ActiveReports.SectionReportModel.Label lblTokuten4_19
        {
          [System.Diagnostics.DebuggerNonUserCode()]
          get
          {
            return _lblTokuten4_19;
          }
          [System.Diagnostics.DebuggerNonUserCode(), System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
          set
          {
            _lblTokuten4_19 = value;
          }
        }
        /// <summary>
        /// Any text shown by this label is set on the Label object itself; this property only swaps
        /// which Label object the field refers to.
        /// </summary>
        private GrapeCity.ActiveReports.SectionReportModel.Label lblValue4_23
        {
          [System.Diagnostics.DebuggerNonUserCode()]
          get
          {
            return _lblValue4_23;
          }
          [System.Diagnostics.DebuggerNonUserCode(), System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
          set
          {
            _lblValue4_23 = value;
          }
        }
        /// <summary>
        /// GroupFooter1 holds a group footer section rather than a single control, but it is
        /// wrapped the same way: plain get, synchronized set.
        /// </summary>
        private GrapeCity.ActiveReports.SectionReportModel.GroupFooter GroupFooter1
        {
          [System.Diagnostics.DebuggerNonUserCode()]
          get
          {
            // Returns the section reference exactly as stored; it is null until assigned.
            return _GroupFooter1;
          }
          [System.Diagnostics.DebuggerNonUserCode(), System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
          set
          {
            // Replacing the reference here only updates the field; it does not change which
            // section object the report layout itself already contains.
            _GroupFooter1 = value;
          }
        }
    }
}
