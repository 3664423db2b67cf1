/*
 * Draws one viewpoint's trend graph as the panel's background picture. Callers write per-grade,
 * per-term rates through the indexer and yearly rates through set_Nenkan, then call CreateImage,
 * because storing a value alone does not redraw anything. The picture has an upper band, 57 pixels
 * high, of term bars, and a lower band where the yearly points are joined by a line. The width is
 * split into 18 equal columns, three per grade, and ScaleControl keeps the bar width and
 * first-column offset in step with form scaling.
 */
using System;
using System.Drawing;
using System.Windows.Forms;

namespace PRJ_SeisekiSuiiSheet
{
    /// <summary>
    /// 1観点分の推移グラフ（１年～６年 × 学期の棒グラフと、その下に年間の折れ線）。
    /// 列は学年ごとに3つ（学期1～3）、上の段が学期、下の段が年間。値は到達率（-1 は無し）。
    /// </summary>
    public class GraphPanel : Panel
    {
        private const int NEN_COUNT = 6;
        private const int GAKI_COUNT = 3;
        /// <summary>学期の段の高さ（画面の「学期」の欄と同じ）</summary>
        private const int GAKI_HEIGHT = 57;

        /// <summary>
        /// Indexes start at 1, and row 0 and term 0 are never drawn. Indexes outside 0–6 or 0–3
        /// throw.
        /// </summary>
        private readonly int[,] _Values = new int[NEN_COUNT + 1, GAKI_COUNT + 1];
        private readonly int[] _Nenkan = new int[NEN_COUNT + 1];

        public GraphPanel()
        {
            this.DoubleBuffered = true;
            this.BackgroundImageLayout = ImageLayout.None;
            Clear();
        }

        /// <summary>棒の幅</summary>
        public int GraphWidth { get; set; } = 16;

        /// <summary>最初の列の中心の x</summary>
        public int StartX { get; set; } = 22;

        /// <summary>学年（1～6）・学期（1～3）の到達率（-1 は無し）</summary>
        public int this[int row, int gaki]
        {
            get { return _Values[row, gaki]; }
            set { _Values[row, gaki] = value; }
        }

        /// <summary>学年（1～6）の年間の到達率を入れる（-1 は無し）</summary>
        public void set_Nenkan(int row, int value)
        {
            _Nenkan[row] = value;
        }

        /// <summary>値をすべて無し（-1）にする</summary>
        private void Clear()
        {
            for (int r = 0; r <= NEN_COUNT; r++)
            {
                _Nenkan[r] = -1;
                for (int g = 0; g <= GAKI_COUNT; g++)
                {
                    _Values[r, g] = -1;
                }
            }
        }

        /// <summary>画面の拡大・縮小に合わせて棒の幅と最初の列の位置も変える</summary>
        protected override void ScaleControl(SizeF factor, BoundsSpecified specified)
        {
            base.ScaleControl(factor, specified);
            // At factor 1.25, a width of 16 becomes 20, and StartX 22 becomes 28 because 27.5
            // rounds to the even number.
            GraphWidth = (int)Math.Round(GraphWidth * factor.Width);
            StartX = (int)Math.Round(StartX * factor.Width);
        }

        /// <summary>列（学年・学期）の中心の x</summary>
        private float ColumnX(int row, int gaki)
        {
            float colWidth = (float)this.ClientSize.Width / (NEN_COUNT * GAKI_COUNT);
            // A 360-pixel client width gives 20-pixel columns, so grade 2, term 3 is column 5 and
            // lands at StartX + 100.
            return StartX + ((row - 1) * GAKI_COUNT + (gaki - 1)) * colWidth;
        }

        /// <summary>
        /// 値からグラフの絵を作って背景にする（学期は棒、年間は学年の中央の列に点と折れ線）
        /// </summary>
        public void CreateImage()
        {
            int w = Math.Max(1, this.ClientSize.Width);
            // The height never drops below 67, so the term band and one text line fit; a shorter
            // panel shows only the top of the picture.
            int h = Math.Max(GAKI_HEIGHT + 10, this.ClientSize.Height);
            Bitmap bmp = new Bitmap(w, h);
            using (Graphics g = Graphics.FromImage(bmp))
            using (Font font = new Font(this.Font.FontFamily, 7.5f))
            using (Brush barBrush = new SolidBrush(Color.FromArgb(90, 140, 210)))
            using (Pen linePen = new Pen(Color.FromArgb(200, 60, 60), 2f))
            using (Pen gridPen = new Pen(Color.Gainsboro))
            using (StringFormat sf = new StringFormat { Alignment = StringAlignment.Center })
            {
                g.Clear(this.BackColor);
                float colWidth = (float)w / (NEN_COUNT * GAKI_COUNT);
                // Separators fall only between grades, at every third column. The outer edges get
                // none.
                for (int row = 1; row < NEN_COUNT; row++)
                {
                    float x = row * GAKI_COUNT * colWidth;
                    g.DrawLine(gridPen, x, 0, x, h);
                }
                g.DrawLine(Pens.Gray, 0, GAKI_HEIGHT, w, GAKI_HEIGHT);

                // 学期：棒（高さは文字の分を除いた段の高さに対する割合）
                float textH = font.GetHeight(g);
                // Bars scale to the band minus room for the number above them. With a 12-pixel
                // text line, barMax is 43, so a value of 50 rises 21.5 pixels from the band's
                // base. Values over 100 draw as 100.
                float barMax = GAKI_HEIGHT - textH - 2;
                for (int row = 1; row <= NEN_COUNT; row++)
                {
                    for (int gaki = 1; gaki <= GAKI_COUNT; gaki++)
                    {
                        int value = _Values[row, gaki];
                        if (value < 0) continue;
                        float x = ColumnX(row, gaki);
                        float barH = barMax * Math.Min(value, 100) / 100f;
                        g.FillRectangle(barBrush, x - GraphWidth / 2f, GAKI_HEIGHT - barH, GraphWidth, barH);
                        g.DrawString(value.ToString(), font, Brushes.Black, new RectangleF(x - colWidth / 2, GAKI_HEIGHT - barH - textH, colWidth, textH), sf);
                    }
                }

                // 年間：点と折れ線（無しの学年で線は切れる）
                float top = GAKI_HEIGHT + textH + 2;
                float bottom = h - 4;
                PointF? prev = null;
                for (int row = 1; row <= NEN_COUNT; row++)
                {
                    int value = _Nenkan[row];
                    if (value < 0)
                    {
                        prev = null;
                        continue;
                    }
                    // Points sit on each grade's middle column. A value of 0 maps to bottom, and
                    // 100 maps to one text line plus 2 pixels below the term band.
                    PointF p = new PointF(ColumnX(row, 2), bottom - (bottom - top) * Math.Min(value, 100) / 100f);
                    if (prev.HasValue) g.DrawLine(linePen, prev.Value, p);
                    g.FillEllipse(Brushes.Firebrick, p.X - 3, p.Y - 3, 6, 6);
                    g.DrawString(value.ToString(), font, Brushes.Black, new RectangleF(p.X + 4, p.Y - textH, colWidth * 1.5f, textH));
                    prev = p;
                }
            }
            // The new picture is assigned before the old one is disposed, so the panel never holds
            // a disposed image.
            Image old = this.BackgroundImage;
            this.BackgroundImage = bmp;
            if (old != null) old.Dispose();
        }
    }
}
