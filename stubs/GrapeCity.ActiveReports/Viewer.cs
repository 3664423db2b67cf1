// Stand-in for the ActiveReports Windows viewer (GrapeCity.ActiveReports.Viewer.Win.Viewer) and the
// GrapeCity.Viewer.Common.Model enums it takes. Plain: a toolbar (print, zoom out/in, zoom list, previous/next
// page, page number; the other slots of the viewer's 40-item toolbar are separators so code that edits the
// toolbar by index finds its items) over a scrollable view of one page image of the Document at the chosen
// zoom. Print shows the print dialog and prints the document's pages.
using System;
using System.Drawing;
using System.Windows.Forms;
using GrapeCity.ActiveReports.Document;
using SDGraphics = System.Drawing.Graphics;

namespace GrapeCity.Viewer.Common.Model
{
    /// <summary>How pages are laid out in the viewer.</summary>
    public enum ViewType { SinglePage = 0, Continuous = 1, MultiPage = 2 }

    /// <summary>Whether the touch-mode button shows.</summary>
    public enum TouchModeButtonVisibility { Auto = 0, Visible = 1, Hidden = 2 }
}

namespace GrapeCity.ActiveReports.Viewer.Win
{
    /// <summary>The viewer's toolbar.</summary>
    public class Toolbar
    {
        internal Toolbar(ToolStrip strip) { ToolStrip = strip; }
        public ToolStrip ToolStrip { get; }
    }

    /// <summary>A side panel (settings kept).</summary>
    public class SidebarPanel
    {
        public ContextMenu ContextMenu { get; set; }
        public int Width { get; set; } = 200;
    }

    /// <summary>The viewer's sidebar (settings kept; not shown).</summary>
    public class Sidebar
    {
        public int Width { get; set; } = 200;
        public bool Visible { get; set; }
        public SidebarPanel ParametersPanel { get; } = new SidebarPanel();
        public SidebarPanel SearchPanel { get; } = new SidebarPanel();
        public SidebarPanel ThumbnailsPanel { get; } = new SidebarPanel();
        public SidebarPanel TocPanel { get; } = new SidebarPanel();
    }

    /// <summary>The page view's zoom: a factor (1 = 100%), -1 whole page, -2 page width.</summary>
    public class ReportViewer
    {
        private readonly Viewer _owner;
        private float _zoom = 1f;
        internal ReportViewer(Viewer owner) { _owner = owner; }
        public float Zoom { get { return _zoom; } set { _zoom = value; _owner.RefreshView(); } }
    }

    /// <summary>Report viewer control.</summary>
    public class Viewer : UserControl
    {
        private static readonly string[] ZoomTexts = { "400%", "300%", "200%", "150%", "125%", "100%", "75%", "50%", "ページ全体", "ページ幅" };
        private static readonly float[] ZoomValues = { 4f, 3f, 2f, 1.5f, 1.25f, 1f, 0.75f, 0.5f, -1f, -2f };

        private readonly ToolStrip _strip = new ToolStrip();
        private readonly Panel _scroll = new Panel();
        private readonly PageView _view;
        private readonly ToolStripComboBox _zoomBox = new ToolStripComboBox();
        private readonly ToolStripLabel _pageLabel = new ToolStripLabel();
        private SectionDocument _document = new SectionDocument();   // never null, as the viewer starts with an empty document
        private int _currentPage;

        public Viewer()
        {
            _view = new PageView(this);
            for (int i = 0; i < 40; i++)
            {
                ToolStripItem item;
                switch (i)
                {
                    case 2: item = new ToolStripButton("印刷", null, (s, e) => Print()); break;
                    case 8: item = new ToolStripButton("縮小", null, (s, e) => StepZoom(1)); break;
                    case 9: item = new ToolStripButton("拡大", null, (s, e) => StepZoom(-1)); break;
                    case 10: item = _zoomBox; break;
                    case 20: item = new ToolStripButton("◀", null, (s, e) => CurrentPage--) { ToolTipText = "前のページ" }; break;
                    case 21: item = _pageLabel; break;
                    case 22: item = new ToolStripButton("▶", null, (s, e) => CurrentPage++) { ToolTipText = "次のページ" }; break;
                    default: item = new ToolStripSeparator(); break;
                }
                _strip.Items.Add(item);
            }
            _strip.Font = new Font(_strip.Font.FontFamily, 9f);   // Windows' toolbar (menu) font is 9pt; Mono's 11pt pushed the page count under ComViewer's 閉じる
            _zoomBox.DropDownStyle = ComboBoxStyle.DropDown;
            _zoomBox.AutoSize = false;
            _zoomBox.Width = System.Linq.Enumerable.Max(ZoomTexts, t => TextRenderer.MeasureText(t, _zoomBox.Font).Width) + SystemInformation.VerticalScrollBarWidth + 4;   // 「ページ全体」が切れない幅
            _zoomBox.Items.AddRange(ZoomTexts);
            _zoomBox.SelectedIndexChanged += (s, e) => { if (_zoomBox.SelectedIndex >= 0) ReportViewer.Zoom = ZoomValues[_zoomBox.SelectedIndex]; };
            Toolbar = new Toolbar(_strip);
            ReportViewer = new ReportViewer(this);
            _scroll.Dock = DockStyle.Fill;
            _scroll.AutoScroll = true;
            _scroll.BackColor = SystemColors.AppWorkspace;
            _scroll.Controls.Add(_view);
            _scroll.Resize += (s, e) => RefreshView();
            Controls.Add(_scroll);
            _strip.Dock = DockStyle.Top;
            Controls.Add(_strip);
        }

        public Toolbar Toolbar { get; }
        public Sidebar Sidebar { get; } = new Sidebar();
        public ReportViewer ReportViewer { get; }
        public GrapeCity.Viewer.Common.Model.ViewType ViewType { get; set; }
        public GrapeCity.Viewer.Common.Model.TouchModeButtonVisibility TouchModeButtonVisibility { get; set; }
        public bool AllowSplitter { get; set; }
        public bool GalleyMode { get; set; }
        public int MultiplePageCols { get; set; } = 1;
        public int MultiplePageRows { get; set; } = 1;
        public int PreviewPages { get; set; }

        /// <summary>The document shown.</summary>
        public SectionDocument Document
        {
            get { return _document; }
            set { _document = value; _currentPage = 0; RefreshView(); }
        }

        /// <summary>Shows the given document.</summary>
        public void LoadDocument(SectionDocument document) { Document = document; }

        /// <summary>Index of the page shown (0-based).</summary>
        public int CurrentPage
        {
            get { return _currentPage; }
            set
            {
                int count = _document == null ? 0 : _document.Pages.Count;
                _currentPage = Math.Max(0, Math.Min(value, count - 1));
                RefreshView();
            }
        }

        /// <summary>Shows the print dialog and prints the document's pages.</summary>
        public void Print()
        {
            if (_document == null || _document.Pages.Count == 0) return;
            using (var dlg = new PrintDialog())
            {
                dlg.AllowSomePages = true;
                dlg.UseEXDialog = true;
                dlg.PrinterSettings.MinimumPage = 1;
                dlg.PrinterSettings.MaximumPage = _document.Pages.Count;
                dlg.PrinterSettings.FromPage = 1;
                dlg.PrinterSettings.ToPage = _document.Pages.Count;
                if (dlg.ShowDialog(this) == DialogResult.OK) _document.Print(dlg.PrinterSettings);
            }
        }

        private void StepZoom(int step)
        {
            int i = Array.IndexOf(ZoomValues, ReportViewer.Zoom);
            if (i < 0 || i > 7) i = 5;
            _zoomBox.SelectedIndex = Math.Max(0, Math.Min(7, i + step));
        }

        internal Document.Section.Page ShownPage
        {
            get { return _document != null && _currentPage < _document.Pages.Count ? _document.Pages[_currentPage] : null; }
        }

        /// <summary>Scale of page pixels to screen pixels for the current zoom.</summary>
        internal float Scale()
        {
            var page = ShownPage;
            float z = ReportViewer?.Zoom ?? 1f;
            if (page == null || z > 0) return z > 0 ? z : 1f;
            float sw = Math.Max(1, _scroll.ClientSize.Width - 20) / (float)page.Image.Width;
            float sh = Math.Max(1, _scroll.ClientSize.Height - 20) / (float)page.Image.Height;
            return z == -1f ? Math.Min(sw, sh) : sw;
        }

        internal void RefreshView()
        {
            if (_view == null) return;
            int count = _document == null ? 0 : _document.Pages.Count;
            _pageLabel.Text = count == 0 ? "0 / 0" : string.Format("{0} / {1}", _currentPage + 1, count);
            var page = ShownPage;
            float s = Scale();
            _view.Size = page == null ? new Size(0, 0) : new Size((int)(page.Image.Width * s), (int)(page.Image.Height * s));
            _view.Location = new Point(Math.Max(10, (_scroll.ClientSize.Width - _view.Width) / 2) + _scroll.AutoScrollPosition.X, 10 + _scroll.AutoScrollPosition.Y);
            _view.Invalidate();
        }

        /// <summary>Paints the page image scaled into itself.</summary>
        private class PageView : Control
        {
            private readonly Viewer _owner;
            public PageView(Viewer owner) { _owner = owner; DoubleBuffered = true; BackColor = Color.White; }

            protected override void OnPaint(PaintEventArgs e)
            {
                var page = _owner.ShownPage;
                if (page == null) return;
                e.Graphics.InterpolationMode = System.Drawing.Drawing2D.InterpolationMode.HighQualityBicubic;
                e.Graphics.DrawImage(page.Image, new Rectangle(0, 0, Width, Height));
                e.Graphics.DrawRectangle(Pens.Gray, 0, 0, Width - 1, Height - 1);
            }
        }
    }
}
