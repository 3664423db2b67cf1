/*
 * Exposes the report's layout controls (text labels and drawn lines of the ActiveReports section
 * report R_Sido2B) as private properties, each wrapping a backing field of the same name with a
 * leading underscore. Each property has a getter that returns the field as it stands and a setter
 * that stores the new reference while holding the lock on the report instance. No property
 * creates, positions or styles a control. Whatever assigns these properties decides what they hold
 * and when, and until then each getter returns the field's default value, null. Only code inside
 * R_Sido2B can reach them because they are private.
 */
using GrapeCity.ActiveReports;
using GrapeCity.ActiveReports.Document.Section;
using GrapeCity.ActiveReports.SectionReportModel;

namespace PRJ_Sido
{
    /// <summary>
    /// R_Sido2B.
    /// </summary>
    public partial class R_Sido2B : GrapeCity.ActiveReports.SectionReport
    {
        /// <summary>
        /// Label188 is the first of the label accessors. Every Label and Line property below
        /// follows the same shape, so a change to this pattern (a different attribute, a lock on
        /// reads, validation) has to be made in each property to keep them consistent.
        /// </summary>
        private GrapeCity.ActiveReports.SectionReportModel.Label Label188
        {
            // DebuggerNonUserCode makes the debugger treat this getter as non-user code, so
            // stepping through a caller does not stop inside it.
            [System.Diagnostics.DebuggerNonUserCode()]
            get
            {
                // Reads the field without taking a lock, so a read can run while another thread is
                // inside a setter. Callers get either the old or the new reference, because
                // reference reads are atomic in .NET.
                return this._Label188;
            }
            // The setter also carries DebuggerNonUserCode, so the debugger steps over assignments
            // as well as reads.
            [System.Diagnostics.DebuggerNonUserCode()]
            [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                // Stores the reference exactly as given, with no null check. Assigning null leaves
                // later getter calls returning null, and code that dereferences the property would
                // then throw NullReferenceException.
                this._Label188 = value;
            }
        }
        /// <summary>
        /// Label189 repeats the accessor pattern of Label188 over its own field. The two properties
        /// share no state apart from the instance lock taken by their setters.
        /// </summary>
        private GrapeCity.ActiveReports.SectionReportModel.Label Label189
        {
            [System.Diagnostics.DebuggerNonUserCode()]
            get
            {
                return this._Label189;
            }
            [System.Diagnostics.DebuggerNonUserCode()]
            [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                this._Label189 = value;
            }
        }
        /// <summary>
        /// The property type is GrapeCity.ActiveReports.SectionReportModel.Label, so the backing
        /// field must be declared with that same type or a type assignable to it in both
        /// directions, or the getter and setter will not compile.
        /// </summary>
        private GrapeCity.ActiveReports.SectionReportModel.Label Label190
        {
            [System.Diagnostics.DebuggerNonUserCode()]
            get
            {
                return this._Label190;
            }
            [System.Diagnostics.DebuggerNonUserCode()]
            [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                this._Label190 = value;
            }
        }
        private GrapeCity.ActiveReports.SectionReportModel.Label Label191
        {
            [System.Diagnostics.DebuggerNonUserCode()]
            get
            {
                return this._Label191;
            }
            [System.Diagnostics.DebuggerNonUserCode()]
            [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                this._Label191 = value;
            }
        }
        private GrapeCity.ActiveReports.SectionReportModel.Label Label192
        {
            [System.Diagnostics.DebuggerNonUserCode()]
            get
            {
                return this._Label192;
            }
            [System.Diagnostics.DebuggerNonUserCode()]
            [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                this._Label192 = value;
            }
        }
        private GrapeCity.ActiveReports.SectionReportModel.Label Label193
        {
            [System.Diagnostics.DebuggerNonUserCode()]
            get
            {
                return this._Label193;
            }
            [System.Diagnostics.DebuggerNonUserCode()]
            [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                this._Label193 = value;
            }
        }
        /// <summary>
        /// Each getter returns the stored reference, not a copy, so changes made through Label194
        /// (text, location, visibility) act on the same control object that the field holds.
        /// </summary>
        private GrapeCity.ActiveReports.SectionReportModel.Label Label194
        {
            [System.Diagnostics.DebuggerNonUserCode()]
            get
            {
                return this._Label194;
            }
            [System.Diagnostics.DebuggerNonUserCode()]
            [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                this._Label194 = value;
            }
        }
        private GrapeCity.ActiveReports.SectionReportModel.Label Label195
        {
            [System.Diagnostics.DebuggerNonUserCode()]
            get
            {
                return this._Label195;
            }
            [System.Diagnostics.DebuggerNonUserCode()]
            [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                this._Label195 = value;
            }
        }
        private GrapeCity.ActiveReports.SectionReportModel.Label Label196
        {
            [System.Diagnostics.DebuggerNonUserCode()]
            get
            {
                return this._Label196;
            }
            [System.Diagnostics.DebuggerNonUserCode()]
            [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                this._Label196 = value;
            }
        }
        private GrapeCity.ActiveReports.SectionReportModel.Label Label197
        {
            [System.Diagnostics.DebuggerNonUserCode()]
            get
            {
                return this._Label197;
            }
            [System.Diagnostics.DebuggerNonUserCode()]
            [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                this._Label197 = value;
            }
        }
        private GrapeCity.ActiveReports.SectionReportModel.Label Label198
        {
            [System.Diagnostics.DebuggerNonUserCode()]
            get
            {
                return this._Label198;
            }
            [System.Diagnostics.DebuggerNonUserCode()]
            [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                this._Label198 = value;
            }
        }
        private GrapeCity.ActiveReports.SectionReportModel.Label Label199
        {
            [System.Diagnostics.DebuggerNonUserCode()]
            get
            {
                return this._Label199;
            }
            [System.Diagnostics.DebuggerNonUserCode()]
            [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                this._Label199 = value;
            }
        }
        /// <summary>
        /// Property names follow the number in the control name, and the order of declaration here
        /// decides nothing about layout or print order. Where each label appears comes from the
        /// control's own settings, not from this list.
        /// </summary>
        private GrapeCity.ActiveReports.SectionReportModel.Label Label200
        {
            [System.Diagnostics.DebuggerNonUserCode()]
            get
            {
                return this._Label200;
            }
            [System.Diagnostics.DebuggerNonUserCode()]
            [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                this._Label200 = value;
            }
        }
        private GrapeCity.ActiveReports.SectionReportModel.Label Label201
        {
            [System.Diagnostics.DebuggerNonUserCode()]
            get
            {
                return this._Label201;
            }
            [System.Diagnostics.DebuggerNonUserCode()]
            [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                this._Label201 = value;
            }
        }
        private GrapeCity.ActiveReports.SectionReportModel.Label Label202
        {
            [System.Diagnostics.DebuggerNonUserCode()]
            get
            {
                return this._Label202;
            }
            [System.Diagnostics.DebuggerNonUserCode()]
            [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                this._Label202 = value;
            }
        }
        private GrapeCity.ActiveReports.SectionReportModel.Label Label203
        {
            [System.Diagnostics.DebuggerNonUserCode()]
            get
            {
                return this._Label203;
            }
            [System.Diagnostics.DebuggerNonUserCode()]
            [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                this._Label203 = value;
            }
        }
        private GrapeCity.ActiveReports.SectionReportModel.Label Label204
        {
            [System.Diagnostics.DebuggerNonUserCode()]
            get
            {
                return this._Label204;
            }
            [System.Diagnostics.DebuggerNonUserCode()]
            [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                this._Label204 = value;
            }
        }
        private GrapeCity.ActiveReports.SectionReportModel.Label Label205
        {
            [System.Diagnostics.DebuggerNonUserCode()]
            get
            {
                return this._Label205;
            }
            [System.Diagnostics.DebuggerNonUserCode()]
            [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                this._Label205 = value;
            }
        }
        private GrapeCity.ActiveReports.SectionReportModel.Label Label206
        {
            [System.Diagnostics.DebuggerNonUserCode()]
            get
            {
                return this._Label206;
            }
            [System.Diagnostics.DebuggerNonUserCode()]
            [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                this._Label206 = value;
            }
        }
        private GrapeCity.ActiveReports.SectionReportModel.Label Label207
        {
            [System.Diagnostics.DebuggerNonUserCode()]
            get
            {
                return this._Label207;
            }
            [System.Diagnostics.DebuggerNonUserCode()]
            [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                this._Label207 = value;
            }
        }
        private GrapeCity.ActiveReports.SectionReportModel.Label Label208
        {
            [System.Diagnostics.DebuggerNonUserCode()]
            get
            {
                return this._Label208;
            }
            [System.Diagnostics.DebuggerNonUserCode()]
            [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                this._Label208 = value;
            }
        }
        private GrapeCity.ActiveReports.SectionReportModel.Label Label209
        {
            [System.Diagnostics.DebuggerNonUserCode()]
            get
            {
                return this._Label209;
            }
            [System.Diagnostics.DebuggerNonUserCode()]
            [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                this._Label209 = value;
            }
        }
        /// <summary>
        /// Line21 switches to the SectionReportModel.Line control type and keeps the same getter
        /// and setter shape. A Label cannot be assigned to it, and neither can any other type not
        /// derived from Line.
        /// </summary>
        private GrapeCity.ActiveReports.SectionReportModel.Line Line21
        {
            [System.Diagnostics.DebuggerNonUserCode()]
            get
            {
                return this._Line21;
            }
            [System.Diagnostics.DebuggerNonUserCode()]
            [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                this._Line21 = value;
            }
        }
        /// <summary>
        /// Line22 is the second line accessor in this run, placed between Label209 and Label210 in
        /// declaration order.
        /// </summary>
        private GrapeCity.ActiveReports.SectionReportModel.Line Line22
        {
            [System.Diagnostics.DebuggerNonUserCode()]
            get
            {
                return this._Line22;
            }
            [System.Diagnostics.DebuggerNonUserCode()]
            [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                this._Line22 = value;
            }
        }
        /// <summary>
        /// After Label210 the next property is Label215. The numbering has gaps, so code that
        /// builds these names from a counter or loops over a numeric range would hit names that
        /// have no property here.
        /// </summary>
        private GrapeCity.ActiveReports.SectionReportModel.Label Label210
        {
            [System.Diagnostics.DebuggerNonUserCode()]
            get
            {
                return this._Label210;
            }
            [System.Diagnostics.DebuggerNonUserCode()]
            [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                this._Label210 = value;
            }
        }
        /// <summary>
        /// Label215 resumes the label accessors. Its setter takes the same instance lock as the
        /// line setters above, so assigning a line and a label from two threads still runs the two
        /// assignments one after the other.
        /// </summary>
        private GrapeCity.ActiveReports.SectionReportModel.Label Label215
        {
            [System.Diagnostics.DebuggerNonUserCode()]
            get
            {
                return this._Label215;
            }
            [System.Diagnostics.DebuggerNonUserCode()]
            [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                this._Label215 = value;
            }
        }
        private GrapeCity.ActiveReports.SectionReportModel.Label Label216
        {
            [System.Diagnostics.DebuggerNonUserCode()]
            get
            {
                return this._Label216;
            }
            [System.Diagnostics.DebuggerNonUserCode()]
            [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                this._Label216 = value;
            }
        }
        private GrapeCity.ActiveReports.SectionReportModel.Label Label217
        {
            [System.Diagnostics.DebuggerNonUserCode()]
            get
            {
                return this._Label217;
            }
            [System.Diagnostics.DebuggerNonUserCode()]
            [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                this._Label217 = value;
            }
        }
        private GrapeCity.ActiveReports.SectionReportModel.Label Label218
        {
            [System.Diagnostics.DebuggerNonUserCode()]
            get
            {
                return this._Label218;
            }
            [System.Diagnostics.DebuggerNonUserCode()]
            [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                this._Label218 = value;
            }
        }
        private GrapeCity.ActiveReports.SectionReportModel.Label Label219
        {
            [System.Diagnostics.DebuggerNonUserCode()]
            get
            {
                return this._Label219;
            }
            [System.Diagnostics.DebuggerNonUserCode()]
            [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                this._Label219 = value;
            }
        }
        private GrapeCity.ActiveReports.SectionReportModel.Label Label220
        {
            [System.Diagnostics.DebuggerNonUserCode()]
            get
            {
                return this._Label220;
            }
            [System.Diagnostics.DebuggerNonUserCode()]
            [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                this._Label220 = value;
            }
        }
        private GrapeCity.ActiveReports.SectionReportModel.Label Label221
        {
            [System.Diagnostics.DebuggerNonUserCode()]
            get
            {
                return this._Label221;
            }
            [System.Diagnostics.DebuggerNonUserCode()]
            [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                this._Label221 = value;
            }
        }
        private GrapeCity.ActiveReports.SectionReportModel.Label Label222
        {
            [System.Diagnostics.DebuggerNonUserCode()]
            get
            {
                return this._Label222;
            }
            [System.Diagnostics.DebuggerNonUserCode()]
            [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                this._Label222 = value;
            }
        }
        private GrapeCity.ActiveReports.SectionReportModel.Label Label223
        {
            [System.Diagnostics.DebuggerNonUserCode()]
            get
            {
                return this._Label223;
            }
            [System.Diagnostics.DebuggerNonUserCode()]
            [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                this._Label223 = value;
            }
        }
        /// <summary>
        /// Both accessors of Label224 work on one field. Replacing the control through the setter
        /// does not detach or dispose the control that was there before. The old object simply
        /// stops being reachable through this property.
        /// </summary>
        private GrapeCity.ActiveReports.SectionReportModel.Label Label224
        {
            [System.Diagnostics.DebuggerNonUserCode()]
            get
            {
                return this._Label224;
            }
            [System.Diagnostics.DebuggerNonUserCode()]
            [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                this._Label224 = value;
            }
        }
        private GrapeCity.ActiveReports.SectionReportModel.Label Label225
        {
            [System.Diagnostics.DebuggerNonUserCode()]
            get
            {
                return this._Label225;
            }
            [System.Diagnostics.DebuggerNonUserCode()]
            [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                this._Label225 = value;
            }
        }
        private GrapeCity.ActiveReports.SectionReportModel.Label Label226
        {
            [System.Diagnostics.DebuggerNonUserCode()]
            get
            {
                return this._Label226;
            }
            [System.Diagnostics.DebuggerNonUserCode()]
            [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                this._Label226 = value;
            }
        }
        private GrapeCity.ActiveReports.SectionReportModel.Label Label227
        {
            [System.Diagnostics.DebuggerNonUserCode()]
            get
            {
                return this._Label227;
            }
            [System.Diagnostics.DebuggerNonUserCode()]
            [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                this._Label227 = value;
            }
        }
        private GrapeCity.ActiveReports.SectionReportModel.Label Label228
        {
            [System.Diagnostics.DebuggerNonUserCode()]
            get
            {
                return this._Label228;
            }
            [System.Diagnostics.DebuggerNonUserCode()]
            [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                this._Label228 = value;
            }
        }
        private GrapeCity.ActiveReports.SectionReportModel.Label Label229
        {
            [System.Diagnostics.DebuggerNonUserCode()]
            get
            {
                return this._Label229;
            }
            [System.Diagnostics.DebuggerNonUserCode()]
            [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                this._Label229 = value;
            }
        }
        private GrapeCity.ActiveReports.SectionReportModel.Label Label230
        {
            [System.Diagnostics.DebuggerNonUserCode()]
            get
            {
                return this._Label230;
            }
            [System.Diagnostics.DebuggerNonUserCode()]
            [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                this._Label230 = value;
            }
        }
        private GrapeCity.ActiveReports.SectionReportModel.Label Label231
        {
            [System.Diagnostics.DebuggerNonUserCode()]
            get
            {
                return this._Label231;
            }
            [System.Diagnostics.DebuggerNonUserCode()]
            [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                this._Label231 = value;
            }
        }
        /// <summary>
        /// Because every setter takes the instance lock, a long run of assignments to these
        /// properties while another thread holds lock(this) on the report will block until that
        /// lock is released.
        /// </summary>
        private GrapeCity.ActiveReports.SectionReportModel.Label Label232
        {
            [System.Diagnostics.DebuggerNonUserCode()]
            get
            {
                return this._Label232;
            }
            [System.Diagnostics.DebuggerNonUserCode()]
            [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                this._Label232 = value;
            }
        }
        private GrapeCity.ActiveReports.SectionReportModel.Label Label233
        {
            [System.Diagnostics.DebuggerNonUserCode()]
            get
            {
                return this._Label233;
            }
            [System.Diagnostics.DebuggerNonUserCode()]
            [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                this._Label233 = value;
            }
        }
        private GrapeCity.ActiveReports.SectionReportModel.Label Label234
        {
            [System.Diagnostics.DebuggerNonUserCode()]
            get
            {
                return this._Label234;
            }
            [System.Diagnostics.DebuggerNonUserCode()]
            [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                this._Label234 = value;
            }
        }
        private GrapeCity.ActiveReports.SectionReportModel.Label Label235
        {
            [System.Diagnostics.DebuggerNonUserCode()]
            get
            {
                return this._Label235;
            }
            [System.Diagnostics.DebuggerNonUserCode()]
            [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                this._Label235 = value;
            }
        }
        private GrapeCity.ActiveReports.SectionReportModel.Label Label236
        {
            [System.Diagnostics.DebuggerNonUserCode()]
            get
            {
                return this._Label236;
            }
            [System.Diagnostics.DebuggerNonUserCode()]
            [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                this._Label236 = value;
            }
        }
        private GrapeCity.ActiveReports.SectionReportModel.Label Label237
        {
            [System.Diagnostics.DebuggerNonUserCode()]
            get
            {
                return this._Label237;
            }
            [System.Diagnostics.DebuggerNonUserCode()]
            [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                this._Label237 = value;
            }
        }
        private GrapeCity.ActiveReports.SectionReportModel.Label Label238
        {
            [System.Diagnostics.DebuggerNonUserCode()]
            get
            {
                return this._Label238;
            }
            [System.Diagnostics.DebuggerNonUserCode()]
            [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                this._Label238 = value;
            }
        }
        private GrapeCity.ActiveReports.SectionReportModel.Label Label239
        {
            [System.Diagnostics.DebuggerNonUserCode()]
            get
            {
                return this._Label239;
            }
            [System.Diagnostics.DebuggerNonUserCode()]
            [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                this._Label239 = value;
            }
        }
        private GrapeCity.ActiveReports.SectionReportModel.Label Label240
        {
            [System.Diagnostics.DebuggerNonUserCode()]
            get
            {
                return this._Label240;
            }
            [System.Diagnostics.DebuggerNonUserCode()]
            [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                this._Label240 = value;
            }
        }
        private GrapeCity.ActiveReports.SectionReportModel.Label Label241
        {
            [System.Diagnostics.DebuggerNonUserCode()]
            get
            {
                return this._Label241;
            }
            [System.Diagnostics.DebuggerNonUserCode()]
            [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                this._Label241 = value;
            }
        }
        /// <summary>
        /// Line23 starts a second pair of line accessors, typed SectionReportModel.Line like Line21
        /// and Line22.
        /// </summary>
        private GrapeCity.ActiveReports.SectionReportModel.Line Line23
        {
            [System.Diagnostics.DebuggerNonUserCode()]
            get
            {
                return this._Line23;
            }
            [System.Diagnostics.DebuggerNonUserCode()]
            [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                this._Line23 = value;
            }
        }
        /// <summary>
        /// Line24 ends that pair. From here to the end of the file every property is a Label again.
        /// </summary>
        private GrapeCity.ActiveReports.SectionReportModel.Line Line24
        {
            [System.Diagnostics.DebuggerNonUserCode()]
            get
            {
                return this._Line24;
            }
            [System.Diagnostics.DebuggerNonUserCode()]
            [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                this._Line24 = value;
            }
        }
        /// <summary>
        /// Label242 resumes the labels after the two lines. Its numbering continues from Label241,
        /// which comes just before Line23.
        /// </summary>
        private GrapeCity.ActiveReports.SectionReportModel.Label Label242
        {
            [System.Diagnostics.DebuggerNonUserCode()]
            get
            {
                return this._Label242;
            }
            [System.Diagnostics.DebuggerNonUserCode()]
            [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                this._Label242 = value;
            }
        }
        private GrapeCity.ActiveReports.SectionReportModel.Label Label243
        {
            [System.Diagnostics.DebuggerNonUserCode()]
            get
            {
                return this._Label243;
            }
            [System.Diagnostics.DebuggerNonUserCode()]
            [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                this._Label243 = value;
            }
        }
        private GrapeCity.ActiveReports.SectionReportModel.Label Label244
        {
            [System.Diagnostics.DebuggerNonUserCode()]
            get
            {
                return this._Label244;
            }
            [System.Diagnostics.DebuggerNonUserCode()]
            [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                this._Label244 = value;
            }
        }
        private GrapeCity.ActiveReports.SectionReportModel.Label Label245
        {
            [System.Diagnostics.DebuggerNonUserCode()]
            get
            {
                return this._Label245;
            }
            [System.Diagnostics.DebuggerNonUserCode()]
            [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                this._Label245 = value;
            }
        }
        private GrapeCity.ActiveReports.SectionReportModel.Label Label246
        {
            [System.Diagnostics.DebuggerNonUserCode()]
            get
            {
                return this._Label246;
            }
            [System.Diagnostics.DebuggerNonUserCode()]
            [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                this._Label246 = value;
            }
        }
        private GrapeCity.ActiveReports.SectionReportModel.Label Label247
        {
            [System.Diagnostics.DebuggerNonUserCode()]
            get
            {
                return this._Label247;
            }
            [System.Diagnostics.DebuggerNonUserCode()]
            [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                this._Label247 = value;
            }
        }
        private GrapeCity.ActiveReports.SectionReportModel.Label Label248
        {
            [System.Diagnostics.DebuggerNonUserCode()]
            get
            {
                return this._Label248;
            }
            [System.Diagnostics.DebuggerNonUserCode()]
            [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                this._Label248 = value;
            }
        }
        private GrapeCity.ActiveReports.SectionReportModel.Label Label249
        {
            [System.Diagnostics.DebuggerNonUserCode()]
            get
            {
                return this._Label249;
            }
            [System.Diagnostics.DebuggerNonUserCode()]
            [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                this._Label249 = value;
            }
        }
        private GrapeCity.ActiveReports.SectionReportModel.Label Label250
        {
            [System.Diagnostics.DebuggerNonUserCode()]
            get
            {
                return this._Label250;
            }
            [System.Diagnostics.DebuggerNonUserCode()]
            [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                this._Label250 = value;
            }
        }
        private GrapeCity.ActiveReports.SectionReportModel.Label Label251
        {
            [System.Diagnostics.DebuggerNonUserCode()]
            get
            {
                return this._Label251;
            }
            [System.Diagnostics.DebuggerNonUserCode()]
            [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                this._Label251 = value;
            }
        }
        private GrapeCity.ActiveReports.SectionReportModel.Label Label252
        {
            [System.Diagnostics.DebuggerNonUserCode()]
            get
            {
                return this._Label252;
            }
            [System.Diagnostics.DebuggerNonUserCode()]
            [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                this._Label252 = value;
            }
        }
        private GrapeCity.ActiveReports.SectionReportModel.Label Label253
        {
            [System.Diagnostics.DebuggerNonUserCode()]
            get
            {
                return this._Label253;
            }
            [System.Diagnostics.DebuggerNonUserCode()]
            [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                this._Label253 = value;
            }
        }
        private GrapeCity.ActiveReports.SectionReportModel.Label Label254
        {
            [System.Diagnostics.DebuggerNonUserCode()]
            get
            {
                return this._Label254;
            }
            [System.Diagnostics.DebuggerNonUserCode()]
            [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                this._Label254 = value;
            }
        }
        private GrapeCity.ActiveReports.SectionReportModel.Label Label255
        {
            [System.Diagnostics.DebuggerNonUserCode()]
            get
            {
                return this._Label255;
            }
            [System.Diagnostics.DebuggerNonUserCode()]
            [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                this._Label255 = value;
            }
        }
        private GrapeCity.ActiveReports.SectionReportModel.Label Label256
        {
            [System.Diagnostics.DebuggerNonUserCode()]
            get
            {
                return this._Label256;
            }
            [System.Diagnostics.DebuggerNonUserCode()]
            [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                this._Label256 = value;
            }
        }
        private GrapeCity.ActiveReports.SectionReportModel.Label Label257
        {
            [System.Diagnostics.DebuggerNonUserCode()]
            get
            {
                return this._Label257;
            }
            [System.Diagnostics.DebuggerNonUserCode()]
            [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                this._Label257 = value;
            }
        }
        private GrapeCity.ActiveReports.SectionReportModel.Label Label258
        {
            [System.Diagnostics.DebuggerNonUserCode()]
            get
            {
                return this._Label258;
            }
            [System.Diagnostics.DebuggerNonUserCode()]
            [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                this._Label258 = value;
            }
        }
        /// <summary>
        /// Label258 is followed by Label260, with no Label259 in this list, another gap to keep in
        /// mind before deriving names from numbers.
        /// </summary>
        private GrapeCity.ActiveReports.SectionReportModel.Label Label260
        {
            [System.Diagnostics.DebuggerNonUserCode()]
            get
            {
                return this._Label260;
            }
            [System.Diagnostics.DebuggerNonUserCode()]
            [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                this._Label260 = value;
            }
        }
        private GrapeCity.ActiveReports.SectionReportModel.Label Label261
        {
            [System.Diagnostics.DebuggerNonUserCode()]
            get
            {
                return this._Label261;
            }
            [System.Diagnostics.DebuggerNonUserCode()]
            [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                this._Label261 = value;
            }
        }
        private GrapeCity.ActiveReports.SectionReportModel.Label Label262
        {
            [System.Diagnostics.DebuggerNonUserCode()]
            get
            {
                return this._Label262;
            }
            [System.Diagnostics.DebuggerNonUserCode()]
            [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                this._Label262 = value;
            }
        }
        private GrapeCity.ActiveReports.SectionReportModel.Label Label263
        {
            [System.Diagnostics.DebuggerNonUserCode()]
            get
            {
                return this._Label263;
            }
            [System.Diagnostics.DebuggerNonUserCode()]
            [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                this._Label263 = value;
            }
        }
        /// <summary>
        /// After Label263 the sequence jumps to Label274 and then to Label294. Count the
        /// declarations here, not the difference between the numbers, to know how many controls
        /// these accessors cover.
        /// </summary>
        private GrapeCity.ActiveReports.SectionReportModel.Label Label274
        {
            [System.Diagnostics.DebuggerNonUserCode()]
            get
            {
                return this._Label274;
            }
            [System.Diagnostics.DebuggerNonUserCode()]
            [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                this._Label274 = value;
            }
        }
        /// <summary>
        /// Label294 uses the same Synchronized setter and unlocked getter as every label above it.
        /// </summary>
        private GrapeCity.ActiveReports.SectionReportModel.Label Label294
        {
            [System.Diagnostics.DebuggerNonUserCode()]
            get
            {
                return this._Label294;
            }
            [System.Diagnostics.DebuggerNonUserCode()]
            [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                this._Label294 = value;
            }
        }
        /// <summary>
        /// Label295 is the last accessor declared here and has no special handling compared with
        /// the earlier ones.
        /// </summary>
        private GrapeCity.ActiveReports.SectionReportModel.Label Label295
        {
            [System.Diagnostics.DebuggerNonUserCode()]
            get
            {
                return this._Label295;
            }
            [System.Diagnostics.DebuggerNonUserCode()]
            [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                // As with every setter in this class, this assignment finishes before the instance
                // lock is released, so a thread waiting on lock(this) sees the new reference once
                // it gets the lock.
                this._Label295 = value;
            }
        }
    }
}
