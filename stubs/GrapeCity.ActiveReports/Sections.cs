// Stand-in for the report sections of ActiveReports (GrapeCity.ActiveReports.SectionReportModel: Section,
// Detail, PageHeader, PageFooter, GroupHeader, GroupFooter, ReportHeader, ReportFooter, NewPage, and the
// section/control collections). A section raises Format just before it is printed, so report code can fill
// its controls, then its visible controls are drawn at their positions.
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Drawing;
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

        /// <summary>Draws the section's visible controls with its top-left at origin (pixels).</summary>
        internal void Render(SDGraphics g, PointF origin, SectionReport report)
        {
            if (BackColor.A > 0)
                using (var b = new SolidBrush(BackColor)) g.FillRectangle(b, origin.X, origin.Y, report.PrintWidth * Document.Section.Page.Dpi, Height * Document.Section.Page.Dpi);
            foreach (ARControl c in Controls) if (c.Visible) c.Render(g, origin, report);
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
