// Stand-in for GrapeCity.ActiveReports.SectionReport and PageSettings. Plain, no layout engine: Run raises
// ReportStart, walks the DataSource rows (DataTable, DataView, IListSource or IEnumerable; no source = one
// detail), raising each section's Format in print order (page header, group header(s), detail per row, group
// footer(s), page footer, report header/footer) so the report code fills its controls, fills bound controls
// (DataField) from the row, draws each printed section's controls onto page images (Document.Pages) at their
// positions, breaking pages when the next section does not fit or NewPage asks (a section taller than the page
// continues on the next page), then raises ReportEnd. Pages outlive the report (a viewer may still show them).
using System;
using System.Collections;
using System.Collections.Generic;
using System.ComponentModel;
using System.Data;
using System.Drawing;
using System.Drawing.Printing;
using GrapeCity.ActiveReports.Document;
using GrapeCity.ActiveReports.Document.Section;
using GrapeCity.ActiveReports.SectionReportModel;
using SDGraphics = System.Drawing.Graphics;

namespace GrapeCity.ActiveReports
{
    /// <summary>Paper size, orientation and margins (inches).</summary>
    public class PageSettings
    {
        public Document.Section.Margins Margins { get; set; } = new Document.Section.Margins();
        public PageOrientation Orientation { get; set; }
        public bool DefaultPaperSize { get; set; } = true;
        public float PaperWidth { get; set; } = 8.5f;
        public float PaperHeight { get; set; } = 11f;
        private PaperKind _paperKind = PaperKind.Letter;
        /// <summary>Setting A4 sets its size (8.27 x 11.69 in, turned at print time for landscape) as ActiveReports does.</summary>
        public PaperKind PaperKind
        {
            get { return _paperKind; }
            set { _paperKind = value; if (value == PaperKind.A4) { PaperWidth = 8.267717f; PaperHeight = 11.69291f; } }
        }
    }

    /// <summary>A banded report.</summary>
    public class SectionReport : Component, ISupportInitialize
    {
        private Page _page;
        private SDGraphics _g;
        private float _y;          // pixels from the page top where the next section goes
        private float _bottom;     // pixels from the page top where the page footer starts
        private int _pageNumber;

        public SectionReport() { Document = new SectionDocument(); }

        public PageSettings PageSettings { get; } = new PageSettings();
        /// <summary>Width of the printed area in inches.</summary>
        public float PrintWidth { get; set; } = 6.5f;
        public SectionCollection Sections { get; } = new SectionCollection();
        public object DataSource { get; set; }
        public string DataMember { get; set; }
        public SectionDocument Document { get; private set; }
        public StyleSheet StyleSheet { get; } = new StyleSheet();
        public bool MasterReport { get; set; }
        public string Name { get; set; }

        /// <summary>The row being printed (null outside Run or without a data source).</summary>
        public object CurrentRow { get; private set; }

        public event EventHandler ReportStart;
        public event EventHandler ReportEnd;

        public void Run() { Run(false); }

        /// <summary>Runs the report: events per section and row, pages into Document.Pages.</summary>
        public void Run(bool syncDocument)
        {
            Document = new SectionDocument { Printer = Document.Printer };
            _pageNumber = 0;
            ReportStart?.Invoke(this, EventArgs.Empty);
            try
            {
                Walk(sec => PrintSection(sec));
                EndPage();
            }
            finally
            {
                _g?.Dispose(); _g = null; _page = null;
            }
            ReportEnd?.Invoke(this, EventArgs.Empty);
        }

        /// <summary>Calls print for every section occurrence in print order over the data rows.</summary>
        private void Walk(Action<Section> print)
        {
            // Group headers in section order are outer→inner; group footers in section order are inner→outer.
            var headers = Sections.FindAll(s => s is GroupHeader);
            var footers = Sections.FindAll(s => s is GroupFooter);
            var rows = Rows();
            foreach (var s in Sections.FindAll(s => s is ReportHeader)) print(s);
            var keys = new object[headers.Count];
            for (int r = 0; r < rows.Count; r++)
            {
                CurrentRow = rows[r];
                int level = r == 0 ? 0 : -1;   // outermost group level that starts with this row
                for (int i = 0; i < headers.Count && level < 0; i++)
                    if (!Equals(FieldOf(CurrentRow, ((GroupHeader)headers[i]).DataField), keys[i])) level = i;
                if (level >= 0)
                {
                    if (r > 0)
                        for (int f = 0; f < footers.Count && f < headers.Count - level; f++) print(footers[f]);
                    for (int k = level; k < headers.Count; k++)
                    {
                        keys[k] = FieldOf(CurrentRow, ((GroupHeader)headers[k]).DataField);
                        print(headers[k]);
                    }
                }
                foreach (var s in Sections.FindAll(s => s is Detail)) print(s);
            }
            foreach (var s in footers) print(s);
            foreach (var s in Sections.FindAll(s => s is ReportFooter)) print(s);
            CurrentRow = null;
        }

        private List<object> Rows()
        {
            var list = new List<object>();
            object src = DataSource;
            if (src is IListSource ls && !(src is DataTable)) src = ls.GetList();
            if (src is DataSet ds) src = string.IsNullOrEmpty(DataMember) ? ds.Tables[0] : ds.Tables[DataMember];
            if (src is DataTable dt) { foreach (DataRow row in dt.Rows) if (row.RowState != DataRowState.Deleted) list.Add(row); }
            else if (src is IEnumerable e && !(src is string)) { foreach (object o in e) list.Add(o); }
            else list.Add(src);   // no data source: the detail prints once
            return list;
        }

        private static object FieldOf(object row, string field)
        {
            if (row == null || string.IsNullOrEmpty(field)) return null;
            if (row is DataRow dr) return dr.Table.Columns.Contains(field) ? dr[field] : null;
            if (row is DataRowView drv) return drv.Row.Table.Columns.Contains(field) ? drv[field] : null;
            var p = TypeDescriptor.GetProperties(row)[field];
            return p?.GetValue(row);
        }

        /// <summary>Bound controls take their column of the current row.</summary>
        private void Bind(Section s)
        {
            foreach (ARControl c in s.Controls)
            {
                if (string.IsNullOrEmpty(c.DataField) || !(c is Label l)) continue;
                object v = FieldOf(CurrentRow, c.DataField);
                if (v == null || v is DBNull) { l.Text = ""; continue; }
                var tb = c as SectionReportModel.TextBox;
                l.Text = tb != null && !string.IsNullOrEmpty(tb.OutputFormat) && v is IFormattable f ? f.ToString(tb.OutputFormat, null) : Convert.ToString(v);
            }
        }

        private void PrintSection(Section s)
        {
            if (_page == null) StartPage();
            Bind(s);
            s.RaiseFormat();
            if (!s.Visible) return;
            NewPage np = s is Detail d ? d.NewPage : s is GroupHeader gh ? gh.NewPage : s is GroupFooter gf ? gf.NewPage : NewPage.None;
            float h = s.Layout() * Page.Dpi;
            if ((np == NewPage.Before || np == NewPage.BeforeAfter) && _y > TopOfBody() || _y + h > _bottom && _y > TopOfBody())
            {
                EndPage();
                StartPage();
            }
            // A section taller than the space left continues on the next page(s), cut at the page bottom.
            for (float done = 0; ; )
            {
                float room = _bottom - _y;
                var state = _g.Save();
                if (h - done > room) _g.SetClip(new RectangleF(0, _y, _page.Image.Width, room));
                s.Render(_g, new PointF(PageSettings.Margins.Left * Page.Dpi, _y - done), this);
                _g.Restore(state);
                if (h - done <= room + 1f || room <= 1f) { _y += h - done; break; }
                done += room;
                EndPage();
                StartPage();
            }
            if (np == NewPage.After || np == NewPage.BeforeAfter) EndPage();
        }

        private float _topOfBody;
        private float TopOfBody() { return _topOfBody; }

        private void StartPage()
        {
            bool landscape = PageSettings.Orientation == PageOrientation.Landscape;
            float w = PageSettings.PaperWidth, h = PageSettings.PaperHeight;
            if (landscape && h > w || PageSettings.Orientation == PageOrientation.Portrait && w > h) { float t = w; w = h; h = t; }
            _page = new Page { Width = w, Height = h, Margins = PageSettings.Margins };
            _pageNumber++;
            Document.Pages.Add(_page);
            _g = SDGraphics.FromImage(_page.Image);
            _g.TextRenderingHint = System.Drawing.Text.TextRenderingHint.AntiAliasGridFit;
            _y = PageSettings.Margins.Top * Page.Dpi;
            var footer = Sections.Find(x => x is PageFooter);
            _bottom = (h - PageSettings.Margins.Bottom - (footer != null && footer.Visible ? footer.Height : 0)) * Page.Dpi;
            foreach (var header in Sections.FindAll(x => x is PageHeader))
            {
                Bind(header);
                header.RaiseFormat();
                if (!header.Visible) continue;
                header.Render(_g, new PointF(PageSettings.Margins.Left * Page.Dpi, _y), this);
                _y += header.Height * Page.Dpi;
            }
            _topOfBody = _y;
        }

        private void EndPage()
        {
            if (_page == null) return;
            foreach (var footer in Sections.FindAll(x => x is PageFooter))
            {
                footer.RaiseFormat();
                if (footer.Visible) footer.Render(_g, new PointF(PageSettings.Margins.Left * Page.Dpi, _bottom), this);
            }
            _g.Dispose(); _g = null; _page = null;
        }

        /// <summary>Prints this report as a subreport: runs it and stacks its sections from origin (no pages).</summary>
        internal void RenderInto(SDGraphics g, PointF origin)
        {
            ReportStart?.Invoke(this, EventArgs.Empty);
            float y = origin.Y;
            Walk(s =>
            {
                Bind(s);
                s.RaiseFormat();
                if (!s.Visible) return;
                float h = s.Layout();
                s.Render(g, new PointF(origin.X, y), this);
                y += h * Page.Dpi;
            });
            ReportEnd?.Invoke(this, EventArgs.Empty);
        }

        /// <summary>Height in inches this report takes when printed as a subreport (its printed sections over its rows).</summary>
        internal float ContentHeight()
        {
            float h = 0;
            Walk(s => { Bind(s); s.RaiseFormat(); if (s.Visible) h += s.Layout(); });
            return h;
        }

        public void BeginInit() { }
        public void EndInit() { }

        protected override void Dispose(bool disposing)
        {
            // The pages stay usable after the report is disposed (a viewer may still show them).
            base.Dispose(disposing);
        }
    }
}
