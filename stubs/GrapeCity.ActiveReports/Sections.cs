// Stand-in for the report sections of ActiveReports (GrapeCity.ActiveReports.SectionReportModel: Section,
// Detail, PageHeader, PageFooter, GroupHeader, GroupFooter, ReportHeader, ReportFooter, NewPage, and the
// section/control collections). A section raises Format just before it is printed, so report code can fill
// its controls, then its visible controls are drawn at their positions.
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Drawing;
using System.Linq;
using SDGraphics = System.Drawing.Graphics;

namespace GrapeCity.ActiveReports.SectionReportModel
{
    /// <summary>Page break around a section.</summary>
    public enum NewPage { None = 0, Before = 1, After = 2, BeforeAfter = 3 }

    /// <summary>The controls of a section; also found by name.</summary>
    public class ControlCollection : List<ARControl>
    {
        public ARControl this[string name] { get { return Find(c => c.Name == name); } }
    }

    /// <summary>Base of every section.</summary>
    public abstract class Section : Component
    {
        public string Name { get; set; }
        /// <summary>Height in inches.</summary>
        public float Height { get; set; }
        public bool Visible { get; set; } = true;
        public bool CanShrink { get; set; }
        public bool CanGrow { get; set; } = true;
        public Color BackColor { get; set; } = Color.Transparent;
        public ControlCollection Controls { get; } = new ControlCollection();

        /// <summary>Raised before the section is printed.</summary>
        public event EventHandler Format;

        internal void RaiseFormat() { Format?.Invoke(this, EventArgs.Empty); }

        // Growth of each SubReport (CanGrow) to its report's content and of each TextBox (CanGrow) to its text, and how far each control moves down (inches); set by Layout.
        private readonly Dictionary<ARControl, float> _grow = new Dictionary<ARControl, float>(), _shift = new Dictionary<ARControl, float>();

        /// <summary>
        /// Height the section prints at (inches): a SubReport with CanGrow grows to its report's content (a TextBox with CanGrow to its text) and moves the
        /// controls below it down by as much; with CanGrow the section grows with them, with CanShrink it shrinks to the bottom of its
        /// controls. Call after Format, before Render.
        /// </summary>
        internal float Layout()
        {
            _grow.Clear(); _shift.Clear();
            float bottom = Height, content = 0;
            foreach (ARControl c in Controls.FindAll(x => x.Visible).OrderBy(x => x.Top))
            {
                float by = 0;
                foreach (var g in _grow) if (g.Key.Top + g.Key.Height <= c.Top + 0.001f) by = Math.Max(by, _shift[g.Key] + g.Value);
                _shift[c] = by;
                var sr = c as SubReport;
                var tb = c as TextBox;
                float grow = sr != null && sr.CanGrow && sr.Report != null ? Math.Max(0, sr.Report.ContentHeight() - c.Height) : tb != null && tb.CanGrow ? Math.Max(0, tb.TextHeight() - c.Height) : 0;
                if (grow > 0) _grow[c] = grow;
                if (CanGrow && by + grow > 0) bottom = Math.Max(bottom, c.Top + by + c.Height + grow);
                content = Math.Max(content, c.Top + by + c.Height + grow);
            }
            return CanShrink ? Math.Min(bottom, content) : bottom;
        }

        /// <summary>Draws the section's visible controls with its top-left at origin (pixels).</summary>
        internal void Render(SDGraphics g, PointF origin, SectionReport report)
        {
            if (BackColor.A > 0)
                using (var b = new SolidBrush(BackColor)) g.FillRectangle(b, origin.X, origin.Y, report.PrintWidth * Document.Section.Page.Dpi, Height * Document.Section.Page.Dpi);
            foreach (ARControl c in Controls)
            {
                if (!c.Visible) continue;
                float by, grow;
                _shift.TryGetValue(c, out by); _grow.TryGetValue(c, out grow);
                c.Height += grow;
                try { c.Render(g, new PointF(origin.X, origin.Y + by * Document.Section.Page.Dpi), report); }
                finally { c.Height -= grow; }
            }
        }
    }

    public class Detail : Section { public NewPage NewPage { get; set; } }
    public class PageHeader : Section { }
    public class PageFooter : Section { }
    public class ReportHeader : Section { public NewPage NewPage { get; set; } }
    public class ReportFooter : Section { public NewPage NewPage { get; set; } }

    /// <summary>Group header; with DataField set, a new group starts when that column's value changes.</summary>
    public class GroupHeader : Section
    {
        public string DataField { get; set; }
        public NewPage NewPage { get; set; }
    }

    public class GroupFooter : Section { public NewPage NewPage { get; set; } }

    /// <summary>The sections of a report in their order.</summary>
    public class SectionCollection : List<Section>
    {
        public Section this[string name] { get { return Find(s => s.Name == name); } }
    }
}
