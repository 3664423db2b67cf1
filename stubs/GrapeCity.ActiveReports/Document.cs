// Stand-in for GrapeCity.ActiveReports.Document (SectionDocument) and GrapeCity.ActiveReports.Document.Section
// (Page, PagesCollection, Margins, PageOrientation, WrapMode, VerticalTextAlignment). A Page here is one
// page image (a Bitmap at 96 dpi) that SectionReport.Run draws the sections onto.
using System;
using System.Collections.Generic;
using System.Drawing;
using System.Drawing.Printing;

namespace GrapeCity.ActiveReports.Document
{
    /// <summary>The pages a report run produced.</summary>
    public class SectionDocument : IDisposable
    {
        public SectionDocument() { Pages = new Section.PagesCollection(); }
        public Section.PagesCollection Pages { get; }
        public string Name { get; set; }
        /// <summary>Printer settings used by Print (orientation).</summary>
        public Printer Printer { get; set; } = new Printer();

        /// <summary>Prints the pages through a PrintDocument (the print dialog is the viewer's).</summary>
        public void Print(PrinterSettings settings)
        {
            int index = settings != null && settings.PrintRange == PrintRange.SomePages ? Math.Max(0, settings.FromPage - 1) : 0;
            int last = settings != null && settings.PrintRange == PrintRange.SomePages ? Math.Min(Pages.Count, settings.ToPage) : Pages.Count;
            using (var pd = new PrintDocument())
            {
                if (settings != null) pd.PrinterSettings = settings;
                pd.DefaultPageSettings.Landscape = Printer.Landscape;
                pd.PrintPage += (s, e) =>
                {
                    if (index < last) e.Graphics.DrawImage(Pages[index].Image, e.PageBounds);
                    index++;
                    e.HasMorePages = index < last;
                };
                pd.Print();
            }
        }

        public void Dispose() { foreach (var p in Pages) p.Dispose(); }
    }

    /// <summary>The document's printer settings (stand-in: orientation only).</summary>
    public class Printer
    {
        public bool Landscape { get; set; }
    }
}

namespace GrapeCity.ActiveReports.Document.Section
{
    /// <summary>Page orientation.</summary>
    public enum PageOrientation { Default = 0, Portrait = 1, Landscape = 2 }

    /// <summary>How text wraps.</summary>
    public enum WrapMode { NoWrap = 0, WordWrap = 1, CharWrap = 2 }

    /// <summary>Vertical placement of text in its box.</summary>
    public enum VerticalTextAlignment { Top = 0, Middle = 1, Bottom = 2 }

    /// <summary>Page margins in inches.</summary>
    public class Margins
    {
        public float Top { get; set; } = 1f;
        public float Left { get; set; } = 1f;
        public float Right { get; set; } = 1f;
        public float Bottom { get; set; } = 1f;
    }

    /// <summary>One page: its size in inches and its image.</summary>
    public class Page : IDisposable
    {
        public const float Dpi = 96f;
        private Bitmap _image;

        public Page() { }

        /// <summary>Width of the page in inches.</summary>
        public float Width { get; set; } = 8.5f;
        /// <summary>Height of the page in inches.</summary>
        public float Height { get; set; } = 11f;
        public Font Font { get; set; } = DefaultFont;
        private static readonly Font DefaultFont = new Font(FontFamily.GenericSansSerif, 10f); // one for all pages (not one per page left to the finalizer)
        public WrapMode WrapMode { get; set; } = WrapMode.WordWrap;
        public Margins Margins { get; set; } = new Margins();

        /// <summary>The page image (white, Width×Height at 96 dpi) the report draws on.</summary>
        public Bitmap Image
        {
            get
            {
                if (_image == null)
                {
                    _image = new Bitmap(Math.Max(1, (int)Math.Round(Width * Dpi)), Math.Max(1, (int)Math.Round(Height * Dpi)));
                    _image.SetResolution(Dpi, Dpi);
                    using (var g = System.Drawing.Graphics.FromImage(_image)) g.Clear(Color.White);
                }
                return _image;
            }
        }

        /// <summary>Size in inches that the text takes in the page font when wrapped at the given width (inches).</summary>
        public SizeF MeasureParagraphHeight(string text, float width)
        {
            using (var bmp = new Bitmap(1, 1))
            using (var g = System.Drawing.Graphics.FromImage(bmp))
            using (var sf = new StringFormat())
            {
                g.PageUnit = GraphicsUnit.Inch;
                if (WrapMode == WrapMode.NoWrap) sf.FormatFlags |= StringFormatFlags.NoWrap;
                SizeF s = WrapMode == WrapMode.NoWrap ? g.MeasureString(text ?? "", Font, new PointF(0, 0), sf)
                                                      : g.MeasureString(text ?? "", Font, new SizeF(width, float.MaxValue), sf);
                return s;
            }
        }

        public void Dispose() { _image?.Dispose(); _image = null; }
    }

    /// <summary>The pages of a document.</summary>
    public class PagesCollection : List<Page>
    {
        public void AddRange(PagesCollection pages) { base.AddRange(new List<Page>(pages)); }
    }
}
