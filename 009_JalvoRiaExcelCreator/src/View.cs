/*
 * Lays out the sheet data held in ViewData as printed pages and renders a chosen page to a screen,
 * a printer or PDF pages through one shared Draw helper. MakeItem converts stored column widths,
 * row heights, paper size and margins into device pixels at the current DPI and splits each print
 * area into page rectangles. CalcRect and CalcRect2 then turn the cells of page nowPage into pixel
 * rectangles, and OnDraw paints fills, borders, text, shapes and canvas images, in that order.
 * OnPaint, OnPrint, SavePDF and SavePDF2 are the entry points: each sets the clip, zoom, page
 * counters and header/footer before it calls OnDraw. The fields nowPage, zoom, reCalc, isPrinting
 * and invalidArea and the Draw object are shared by all of these, so the Document setter and
 * SetDpi have to run before MakeItem, and reCalc must be true whenever cell positions need
 * recomputing.
 */
using System;
using System.Collections.Generic;
using System.IO;
using System.Runtime.InteropServices;
using System.Threading;
using System.Drawing;
using System.Drawing.Imaging;
using System.Drawing.Drawing2D;
using JalvoRia.PDF;
using JalvoRia.PDF.Objects;

namespace JalvoRia.ExcelCreator
{
    /// <summary>
    /// エクセルのビューを表すクラスです。
    /// </summary>
    public class View
    {
        /// <summary>
        /// ドキュメント。
        /// </summary>
        private Document document;

        /// <summary>
        /// 描画クラス。
        /// </summary>
        private Draw draw = new Draw();

        /// <summary>
        /// 現在のページ。
        /// </summary>
        private int nowPage;

        /// <summary>
        /// 現在のカレントページ。
        /// </summary>
        private int currentPage;

        /// <summary>
        /// 全ページ。
        /// </summary>
        private int allPage;

        /// <summary>
        /// ズーム倍率。
        /// </summary>
        private int zoom = 100;

        /// <summary>
        /// 現在のページ保存用。
        /// </summary>
        private int savePage;

        /// <summary>
        /// 現在のカレントページ保存用。
        /// </summary>
        private int saveCurrentPage;

        /// <summary>
        /// ズーム倍率の保存用。
        /// </summary>
        private int saveZoom = 100;

        /// <summary>
        /// ビューのオフセット。
        /// </summary>
        private Point drawOffset = new Point(0, 0);

        /// <summary>
        /// ビューのオフセット。
        /// </summary>
        private Point windowOrg = new Point(0, 0);

        /// <summary>
        /// ビューのオフセットの保存用。
        /// </summary>
        private Point saveWindowOrg = new Point(0, 0);

        /// <summary>
        /// 再計算の可否を表すブール値。
        /// </summary>
        private bool reCalc = true;

        /// <summary>
        /// ビューのサイズ。
        /// </summary>
        private Rectangle viewBounds = new Rectangle(0, 0, 32767, 32767);

        /// <summary>
        /// 画面取り込み範囲。
        /// </summary>
        private Rectangle invalidArea;

        /// <summary>
        /// 印刷を表すブール値。
        /// </summary>
        private bool isPrinting;

        /// <summary>
        /// 印刷するプリンタのDPI X。
        /// </summary>
        private int dpiX = 960;

        /// <summary>
        /// 印刷するプリンタのDPI Y。
        /// </summary>
        private int dpiY = 960;

        /// <summary>
        /// エラー。
        /// </summary>
        private ErrorNo errorNo = 0;

        /// <summary>
        /// EMFハンドル。
        /// </summary>
        private Henhmetafile metafile;

        /// <summary>
        /// 画面描画タイプ。
        /// </summary>
        private ImageType imageType;

        /// <summary>
        /// 規定のフォント名。
        /// </summary>
        private string defFontName;

        /// <summary>
        /// 規定のフォントポイント。
        /// </summary>
        private double defFontPoint;

        /// <summary>
        /// フォント1文字分の幅。
        /// </summary>
        private int charWidth;

        /// <summary>
        /// フォント1文字分の高さ。
        /// </summary>
        private int charHeight;

        /// <summary>
        /// 高さに対する描画用の倍率。
        /// </summary>
        private double heightRatio = 1.00;

        /// <summary>
        /// 規定の行の高さ。
        /// </summary>
        private double defaultRowHeight = 13.5;

        /// <summary>
        /// フォント高さに対する描画用の倍率。
        /// </summary>
        private double fontRatio = 1.00;

        /// <summary>
        /// 列または行のフィットを表すブール値。
        /// </summary>
        private bool overFit;

        /// <summary>
        /// レポートの枠を表示するかどうかを表すフラグ。
        /// </summary>
        private int showReportFrame;

        /// <summary>
        /// キヤンバスイメージリスト
        /// </summary>
        private List<CanvasImage> canvasImages;

        /// <summary>
        /// デバイスコンテキストを取得します。
        /// </summary>
        [DllImport("User32.dll")]
        private static extern IntPtr GetDC(IntPtr hWnd);

        /// <summary>
        /// デバイスコンテキストを解放します。
        /// </summary>
        [DllImport("User32.dll")]
        private static extern IntPtr ReleaseDC(IntPtr hWnd, IntPtr hDC);

        /// <summary>
        /// 拡張メタファイルを作成します。
        /// </summary>
        [DllImport("gdi32.dll")]
        private static extern IntPtr CreateEnhMetaFile(IntPtr hdc, string fileName, IntPtr rc, string description);

        /// <summary>
        /// 拡張メタファイルを閉じてハンドルを取得します。
        /// </summary>
        [DllImport("gdi32.dll")]
        private static extern IntPtr CloseEnhMetaFile(IntPtr hdc);

        /// <summary>
        /// 拡張メタファイルを削除します。
        /// </summary>
        [DllImport("gdi32.dll")]
        private static extern bool DeleteEnhMetaFile(IntPtr metafile);

        /// <summary>
        /// デバイスコンテキストにGDIオブジェクトを選択します。
        /// </summary>
        /// <param name="hdc"></param>
        /// <param name="hgdiobj"></param>
        /// <returns>以前に選択されていたオブジェクト</returns>
        [DllImport("Gdi32.dll", CharSet = CharSet.Auto)]
        private static extern IntPtr SelectObject(IntPtr hdc, IntPtr hgdiobj);
        /// <summary>
        /// Fills a TEXTMETRIC for whatever font is currently selected into hdc. The managed
        /// GetTextMetrics overload below selects the font before calling this and restores the
        /// previous selection afterwards.
        /// </summary>
        [DllImport("Gdi32.dll", CharSet = CharSet.Auto)]
        private static extern bool GetTextMetrics(IntPtr hdc, out TEXTMETRIC lptm);
        /// <summary>
        /// Frees a GDI object handle. Despite its parameter name, the only callers pass the HFONT
        /// made by Font.ToHfont, after that font has been deselected from the device context.
        /// </summary>
        [DllImport("Gdi32.dll", CharSet = CharSet.Auto)]
        private static extern bool DeleteObject(IntPtr hdc);

        /// <summary>
        /// 指定された文字列の幅(pixel)
        /// </summary>
        /// <param name="hdc"></param>
        /// <param name="lpString"></param>
        /// <param name="cbString"></param>
        /// <param name="lpSize"></param>
        /// <returns>文字列の長さの値</returns>
        [DllImport("gdi32.dll", CharSet = CharSet.Unicode)]
        private static extern bool GetTextExtentPoint32(IntPtr hdc, string lpString, int cbString, out Size lpSize);

        /// <summary>
        /// PDFファイルにビューが保存されたことを表します。
        /// </summary>
        /// <param name="sender">このイベントを発生させたオブジェクトです。</param>
        /// <param name="e">PDFに保存した時に発生するイベントデータです。</param>
        public event PDFPageSavedEventHandler PDFPageSaved;
        /// <summary>
        /// Raises PDFPageSaved after each page is written. SavePage reads e.Stop afterwards, so a
        /// handler can cancel the remaining pages by setting it.
        /// </summary>
        protected virtual void OnPDFPageSaved(PDFPageSavedEventArgs e)
        {
            // With no subscribers, nothing is raised and e.Stop keeps its initial value, so saving
            // runs to the end.
            if (this.PDFPageSaved != null)
            {
                this.PDFPageSaved(this, e);
            }
        }
        /// <summary>
        /// PDFページが保存された時に発生するイベントのデリゲートです。
        /// </summary>
        /// <param name="sender">このイベントを発生させたオブジェクトです。</param>
        /// <param name="e">PDFに保存した時に発生するイベントデータです。</param>
        public delegate void PDFPageSavedEventHandler(object sender, PDFPageSavedEventArgs e);


        /// <summary>
        /// ExcelDocumentの参照を取得/設定します。
        /// </summary>
        public Document Document
        {
            // Passes the document to the Draw helper as well, so both objects read from the same
            // document. The value must be non-null, because ExcelFileType is read from it
            // immediately. DrawShape later depends on that file type to choose how shape offsets
            // are scaled.
            set
            {
                document = value;
                draw.Document = value;
                draw.ExcelFileType = document.ExcelFileType;
            }
        }

        /// <summary>
        /// 領域を取得/設定します。
        /// </summary>
        public Rectangle ViewBounds
        {
            // The width and height become the size of the paint rectangle that OnPaint uses to
            // cull cells. The default 32767 square leaves nothing culled until a caller sets the
            // real view size.
            set
            {
                viewBounds = value;
            }
        }

        /// <summary>
        /// 表示するページを取得/設定します。
        /// </summary>
        public int ViewPage
        {
            // Sets the index into viewData.pageRect that every drawing routine shows. An index
            // past the last page is clamped there to the last page, and a negative index is
            // clamped to 0.
            set
            {
                nowPage = value;
            }
        }

        /// <summary>
        /// 両端揃えで列または行を幅に合わせる設定のフラグを取得/設定します。
        /// </summary>
        public bool OverFit
        {
            // When true, MakeItem does not break pages at the paper edge. It splits only at manual
            // page breaks, and afterwards shrinks the columns and rows of any strip that is wider
            // or taller than the printable area.
            set
            {
                overFit = value;
            }
        }

        /// <summary>
        /// レポートの枠を表示するかどうかを表すフラグを取得/設定します。
        /// </summary>
        public int ShowReportFrame
        {
            // The value is read as two switches: OnPaint hides the fills and borders when it is 2
            // or 3, and OnPrint hides them when it is 1 or 3. Text, shapes and canvas images are
            // drawn in every case.
            get
            {
                return showReportFrame;
            }
            set
            {
                showReportFrame = value;
            }
        }

        /// <summary>
        /// ズーム倍率とスケーリング倍率を設定します。
        /// </summary>
        /// <param name="viewZoom">ズーム倍率(%)</param>
        /// <param name="viewScale">スケーリング倍率(%)</param>
        public void SetZoom(int viewZoom, int viewScale)
        {
            // zoom holds only the view percentage and is applied later to rectangles that already
            // carry the sheet scale. Draw receives the combined values. For viewZoom 150 and
            // viewScale 80, PageZoom is 96*80/100 = 76.8 and Zoom is 150*80/100 = 120.
            zoom = viewZoom;
            draw.PageZoom = 96.0 * viewScale / 100.0;
            draw.Zoom = zoom * viewScale / 100;
        }

        /// <summary>
        /// 無効な印刷領域を取得/設定します。
        /// </summary>
        public Rectangle InvalidArea
        {
            // Holds the printer's unprintable border. X and Y are the left and top widths, Width
            // and Height the right and bottom. MakeItem raises the margins to at least these
            // values, and the print paths subtract X and Y to move page coordinates into
            // printable-area coordinates.
            set
            {
                invalidArea = value;
            }
        }

        /// <summary>
        /// 再計算の可否を表すブール値を取得/設定します。
        /// </summary>
        public bool ReCalc
        {
            // Setting this to true forces the next CalcRect to recompute cell positions and, for
            // centred pages, the centring offset.
            set
            {
                reCalc = value;
            }
        }

        /// <summary>
        /// 表示位置を取得/設定します。
        /// </summary>
        public Point Offset
        {
            // Base scroll position of the view. OnPaint adds the cx and cy passed to it to get the
            // drawing origin.
            set
            {
                drawOffset = value;
            }
        }

        /// <summary>
        /// 描画インターフェースを取得/設定します。
        /// </summary>
        public ViewGraphics ViewGraphics
        {
            // Replaces the drawing target used by the Draw helper. OnPaint, MetaDraw and SavePage
            // replace it again while they render.
            set
            {
                draw.ViewGraphics = value;
            }
        }

        /// <summary>
        /// 取得フォント1文字の幅を取得します。
        /// </summary>
        public int CharWidth
        {
            // Returns the character width held by the Draw helper, which SetDefaultFont set. It is
            // not the local charWidth field measured in MakeItem.
            get
            {
                return draw.CharWidth;
            }

        }

        /// <summary>
        /// キヤンバスイメージリストを取得/設定します。
        /// </summary>
        public List<CanvasImage> CanvasImages
        {
            set
            {
                // Clears the old list before the reference is replaced. If the caller still holds
                // that old list, it sees it empty afterwards.
                if (canvasImages != null)
                {
                    canvasImages.Clear();
                }
                canvasImages = value;
            }
        }

        /// <summary>
        /// 解像度を設定します。
        /// </summary>
        /// <param name="x">解像度</param>
        /// <param name="y">解像度</param>
        public void SetDpi(int x, int y)
        {
            // Draw and this view hold their own DPI copies, so both are updated together.
            draw.SetDpi(x, y);
            dpiX = x;
            dpiY = y;
            // Pixel metrics measured at the previous resolution no longer apply. The cached font
            // name, point size and character size that MakeItem compares against are therefore
            // reset together with the DPI.
            charWidth = 0;
            defFontName = "";
            defFontPoint = 0.0;
            charHeight = 0;
        }
        
        /// <summary>
        /// 規定のフォントを設定します。
        /// </summary>
        /// <param name="fontName">フォント名</param>
        /// <param name="fontPoint">フォントポイント</param>
        /// <param name="fontStyle">フォントスタイル</param>
        /// <param name="underLine">下線</param>
        /// <param name="width">フォント幅</param>
        public void SetDefaultFont(string fontName, double fontPoint, int fontStyle, int underLine, int width)
        {
            // Forwards to the Draw helper. MakeItem calls this for every sheet with the digit
            // width it measured, so Draw's CharWidth follows the last sheet laid out.
            draw.SetDefaultFont(fontName, fontPoint, fontStyle, underLine, width);
        }

        /// <summary>
        /// 印刷物を表します。
        /// </summary>
        /// <param name="g">描画インターフェース。</param>
        /// <param name="viewData">ビューデータ。</param>
        /// <param name="cx">X軸の表示オフセット。表示オフセット時のみ使用。</param>
        /// <param name="cy">Y軸の表示オフセット。表示オフセット時のみ使用。</param>
        /// <param name="current">カレントページ。</param>
        /// <param name="all">全ページ。</param>
        public void OnPaint(ViewGraphics g, ViewData viewData, int cx, int cy, int current, int all)
        {
            // Stores the page numbers for header and footer fields, which are expanded later in
            // DrawHeaderFooter.
            currentPage = current;
            allPage = all;

            // The drawing origin is the view scroll plus the extra offset passed in. It is kept in
            // windowOrg, which the PDF save paths save and restore.
            windowOrg.X = drawOffset.X + cx;
            windowOrg.Y = drawOffset.Y + cy;

            // Draw's previous offset is restored at the end, so the screen origin set here does
            // not carry over into later print or PDF rendering.
            Point drawOriginalOffset = draw.Offset;
            draw.Offset = new Point(windowOrg.X, windowOrg.Y);
            // All layout values are device pixels, so the page unit is forced to Pixel before
            // anything is drawn.
            g.Graphics.PageUnit = GraphicsUnit.Pixel;
            draw.ViewGraphics = g;

            // The paint rectangle is the visible viewport in page coordinates: it starts at the
            // negated origin and has the view's size. For drawOffset (100, 0) and cx 20 it starts
            // at x = -120. Every Draw* routine tests its elements against it and skips those that
            // lie outside.
            Rectangle rcPaint = new Rectangle(-(drawOffset.X + cx), -(drawOffset.Y + cy), viewBounds.Width, viewBounds.Height);

            DrawHeaderFooter(viewData, rcPaint, current, all);

            Rectangle clientRect = new Rectangle();
            // Builds the clip from the margins. The left and top edges are the zoomed margin minus
            // a zoomed 16-pixel allowance, both passed through Tools.Round5 with 100.
            // marginArea.Width and Height hold the right and bottom margins, so the right edge is
            // paperWidth minus the right margin, widened by the same allowance.
            clientRect.X = Tools.Round5(viewData.marginArea.X * zoom, 100) - Tools.Round5(16 * zoom, 100);
            clientRect.Y = Tools.Round5(viewData.marginArea.Y * zoom, 100) - Tools.Round5(16 * zoom, 100);
            clientRect.Width = Tools.Round5((viewData.paperWidth - viewData.marginArea.Width) * zoom, 100) + Tools.Round5(16 * zoom, 100);
            clientRect.Height = Tools.Round5((viewData.paperHeight - viewData.marginArea.Height) * zoom, 100) + Tools.Round5(16 * zoom, 100);

            // Up to this point Width and Height held the right and bottom edges. Subtracting X and
            // Y turns them into the size that Rectangle and Region expect.
            clientRect.Width = clientRect.Width - clientRect.X;
            clientRect.Height = clientRect.Height - clientRect.Y;
            Region region = new Region(clientRect);
            g.Graphics.SetClip(region, CombineMode.Replace);

            // The report frame (cell fills and borders) is drawn on screen unless showReportFrame
            // is 2 or 3.
            OnDraw(g, viewData, rcPaint, showReportFrame == 2 || showReportFrame == 3 ? false : true);
            g.Graphics.ResetClip();
            draw.Offset = drawOriginalOffset;
        }

        /// <summary>
        /// 印刷を表す時に使用します。
        /// </summary>
        /// <param name="g">描画インターフェース。</param>
        /// <param name="viewData">ビューデータ。</param>
        /// <param name="current">カレントページ。</param>
        /// <param name="all">全ページ。</param>
        public void OnPrint(ViewGraphics g, ViewData viewData, int current, int all)
        {
            currentPage = current;
            allPage = all;

            // isPrinting makes CalcRect shift the cell offsets and makes DrawHeaderFooter subtract
            // invalidArea. It also makes DrawShape and DrawCanvasImage skip drawing while reCalc
            // is still true. This CalcRect call computes positions before the header and footer
            // are drawn; OnDraw's own CalcRect call then finds reCalc false and does nothing.
            isPrinting = true;
            CalcRect(viewData, true);
            // On paper nothing is culled, so the paint rectangle covers the whole coordinate
            // range.
            Rectangle rcPaint = new Rectangle(0, 0, 32767, 32767);

            DrawHeaderFooter(viewData, rcPaint, current, all);

            // Computes the number of device pixels in one millimetre (dpi / 25.4, about 23.6 at
            // 600 dpi) through Tools.Round5. It is added to the clip size below, so the clip
            // reaches about a millimetre past the right and bottom margins.
            int round5_width = Tools.Round5(1.0 / (25.4 / dpiX), 1.0);
            int round5_height = Tools.Round5(1.0 / (25.4 / dpiY), 1.0);
            // Clip in printable-area coordinates. The origin is the left and top margin minus the
            // unprintable border, and the size is the paper size minus both margins plus the
            // millimetre allowance.
            Rectangle clientRect = new Rectangle(
                viewData.marginArea.X - invalidArea.X
                , viewData.marginArea.Y - invalidArea.Y
                , viewData.paperWidth - viewData.marginArea.X - viewData.marginArea.Width + round5_width
                , viewData.paperHeight - viewData.marginArea.Y - viewData.marginArea.Height + round5_height);

            Region region = new Region(clientRect);
            g.Graphics.SetClip(region, CombineMode.Replace);

            // On paper the frame is drawn unless showReportFrame is 1 or 3, the counterpart of the
            // screen rule in OnPaint.
            OnDraw(g, viewData, rcPaint, showReportFrame == 1 || showReportFrame == 3 ? false : true);
            g.Graphics.ResetClip();

            // The offsets were shifted for the printer, so reCalc is set again and the next screen
            // paint recomputes them from zero.
            isPrinting = false;
            reCalc = true;
        }

        /// <summary>
        /// メタファイル変換をおこないます
        /// </summary>
        /// <param name="viewData">ビューデータ。</param>
        public void CalcDraw(ViewData viewData)
        {
            // Runs the metafile measuring pass directly. It leaves the centring offset in
            // viewData.offset and ends with reCalc set to true.
            MetaDraw(viewData);
        }

        /// <summary>
        /// PDFドキュメントにビューを保存します。
        /// </summary>
        /// <param name="stream">保存するファイルのストリーム。</param>
        /// <param name="fileCount">保存するシートの数。</param>
        /// <returns>エラー。</returns>
        public ErrorNo SavePDF(Stream stream, int fileCount)
        {
            ErrorNo err = 0;
            // Page index, current page and drawing origin are saved here and restored once every
            // page has been written, so the on-screen view is unchanged by the export.
            savePage = nowPage;
            saveCurrentPage = currentPage;
            saveWindowOrg = windowOrg;

            // A device context for measuring is built from Hdc, and its Graphics is passed to each
            // page's ViewGraphics next to the PDF graphics.
            Hdc hdc = new Hdc("");
            Graphics g = Graphics.FromHdc(hdc.HDC);
            JalvoRia.PDF.Document pdfDocument = new JalvoRia.PDF.Document();
            Writer pdfWriter = new Writer(pdfDocument, stream);
            // Encryption is set up only when an owner or a user password is non-empty. In that
            // case the PDF version is set to 1.4, and MakeKey is called after the passwords,
            // encryption type and permissions have been assigned.
            if ((document.PdfOwnerPassword != null && document.PdfOwnerPassword.Length != 0)
                || (document.PdfUserPassword != null && document.PdfUserPassword.Length != 0))
            {
                pdfDocument.Encrypt = new EncryptObject();
                pdfDocument.Encrypt.OwnerPassword = document.PdfOwnerPassword;
                pdfDocument.Encrypt.UserPassword = document.PdfUserPassword;
                pdfDocument.Encrypt.PDFEncryptionType = document.PdfEncryptionType;
                pdfDocument.Encrypt.PDFPermit = document.PdfPermit;
                pdfDocument.Encrypt.MakeKey();
                pdfDocument.Version = "1.4";
            }
            pdfDocument.Info.Title = document.PdfTitle;
            pdfDocument.Info.Author = document.PdfAuthor;
            pdfDocument.Info.Subject = document.PdfSubject;
            pdfDocument.Info.Creator = document.PdfApplication;
            pdfDocument.Info.Producer = document.PdfProducer;
            // Font embedding is passed on only when the list has at least one entry; otherwise the
            // PDF library keeps its own default.
            if (document.PdfEmbedFonts != null && document.PdfEmbedFonts.Length != 0)
            {
                pdfDocument.Resources.EmbedFonts = document.PdfEmbedFonts;
            }
            pdfDocument.EUDCFiles = document.PdfEUDCFiles;
            int i;
            int max = 0;
            // Counts the pages that SavePage will actually write: those of visible sheets that
            // hold cell data or shapes. For two such sheets with 3 and 2 page rectangles and a
            // third hidden sheet, max is 5. This total is shown as the "of N" figure in headers,
            // footers and progress events.
            for (i = 0; i < fileCount; i++)
            {
                ViewData viewData = document.ViewData[i];
                if (viewData.dataCount != 0 || viewData.shapeCount != 0)
                {
                    if (viewData.isVisible)
                    {
                        max += viewData.pageRectCount;
                    }
                }
            }
            // now is the 1-based page number across the whole PDF. Each SavePage call advances it
            // and returns it, so numbering continues from one sheet to the next.
            int now = 1;
            bool stop = false;

            for (i = 0; i < fileCount; i++)
            {
                // Cancellation from a PDFPageSaved handler sets stop, and no further sheets are
                // written after that.
                now = SavePage(g, pdfDocument, i, now, max, pdfWriter, ref stop);
                if (stop)
                {
                    break;
                }
            }
            if (stop == false)
            {
                // When no sheet produced a page and nothing was cancelled, one blank page is added
                // so the written document still has a page.
                if (pdfDocument.Pages.Count == 0)
                {
                    SaveBlankPage(pdfDocument, pdfWriter);
                }
            }
            // PDFファイルを閉じる
            try
            {
                // Any exception while closing the writer is reported as E_EXIT_APPLICATION instead
                // of being thrown.
                pdfWriter.Close();
            }
            catch
            {
                err = ErrorNo.E_EXIT_APPLICATION;
            }
            // A user cancel replaces any close error as the returned code.
            if (stop)
            {
                err = ErrorNo.E_USER_CANCEL;
            }
            // Restores the view state saved above. zoom comes from saveZoom, which SavePage sets
            // to the zoom that was active when it started.
            nowPage = savePage;
            currentPage = saveCurrentPage;
            zoom = saveZoom;
            isPrinting = false;
            reCalc = true;
            windowOrg = saveWindowOrg;
            // The measuring Graphics is disposed before its device context is released, and the
            // PDF document last, after the writer has closed.
            g.Dispose();
            hdc.Release();
            pdfDocument.Dispose();
            return err;
        }

        /// <summary>
        /// PDFドキュメントに指定したシートのビューを保存します。
        /// </summary>
        /// <param name="stream">保存するファイルのストリーム。</param>
        /// <param name="fileCount">保存するシートの数。</param>
        /// <param name="page">保存するシート。</param>
        /// <returns>エラー。</returns>
        public ErrorNo SavePDF2(Stream stream, int fileCount, int page)
        {
            // Same flow as SavePDF, but every pass renders the single sheet given by page. No EUDC
            // files are assigned and no blank-page fallback is written.
            ErrorNo err = 0;
            savePage = nowPage;
            saveCurrentPage = currentPage;
            saveWindowOrg = windowOrg;

            Hdc hdc = new Hdc("");
            Graphics g = Graphics.FromHdc(hdc.HDC);
            JalvoRia.PDF.Document pdfDocument = new JalvoRia.PDF.Document();
            Writer pdfWriter = new Writer(pdfDocument, stream);
            if ((document.PdfOwnerPassword != null && document.PdfOwnerPassword.Length != 0)
                || (document.PdfUserPassword != null && document.PdfUserPassword.Length != 0))
            {
                pdfDocument.Encrypt = new EncryptObject();
                pdfDocument.Encrypt.OwnerPassword = document.PdfOwnerPassword;
                pdfDocument.Encrypt.UserPassword = document.PdfUserPassword;
                pdfDocument.Encrypt.PDFEncryptionType = document.PdfEncryptionType;
                pdfDocument.Encrypt.PDFPermit = document.PdfPermit;
                pdfDocument.Encrypt.MakeKey();
                pdfDocument.Version = "1.4";
            }
            pdfDocument.Info.Title = document.PdfTitle;
            pdfDocument.Info.Author = document.PdfAuthor;
            pdfDocument.Info.Subject = document.PdfSubject;
            pdfDocument.Info.Creator = document.PdfApplication;
            pdfDocument.Info.Producer = document.PdfProducer;
            if (document.PdfEmbedFonts != null && document.PdfEmbedFonts.Length != 0)
            {
                pdfDocument.Resources.EmbedFonts = document.PdfEmbedFonts;
            }
            int i;
            int max = 0;
            for (i = 0; i < fileCount; i++)
            {
                // Every iteration reads the same sheet. The first pass always adds its page count;
                // later passes add it when the sheet has data or shapes or is visible.
                ViewData viewData = document.ViewData[page];
                if (i == 0 || viewData.dataCount != 0 || viewData.shapeCount != 0 || viewData.isVisible)
                {
                    max += viewData.pageRectCount;
                }
            }
            int now = 1;
            bool stop = false;

            for (i = 0; i < fileCount; i++)
            {
                // Each of the fileCount passes writes the sheet again, and the running page number
                // continues across the passes.
                now = SavePage(g, pdfDocument, page, now, max, pdfWriter, ref stop);
                if (stop)
                {
                    break;
                }
            }
            // PDFファイルを閉じる

            try
            {
                pdfWriter.Close();
            }
            catch
            {
                err = ErrorNo.E_EXIT_APPLICATION;
            }
            if (stop)
            {
                err = ErrorNo.E_USER_CANCEL;
            }
            nowPage = savePage;
            currentPage = saveCurrentPage;
            zoom = saveZoom;
            isPrinting = false;
            reCalc = true;
            windowOrg = saveWindowOrg;
            g.Dispose();
            hdc.Release();
            pdfDocument.Dispose();
            return err;
        }

        /// <summary>
        /// ページの情報を生成します
        /// </summary>
        /// <param name="vd">ビュー情報</param>
        /// <param name="sheetNo">シート番号</param>
        /// <param name="pageArray">ページ情報配列</param>
        /// <returns>ビューの要素数</returns>
        public int MakeItem(ViewData vd, int sheetNo, ref List<PageData> pageArray)
        {
            int i;
            int j;

            // The font height for the sheet's default size is requested in tenths of a point. The
            // result is treated as a 300-dpi value and rescaled to dpiY; it is used only when
            // fontRatio is not exactly 1.
            int fontheight = ExTools.GetFontHeight((int)(vd.defFontPoint * 10));    //フォント高取得
            fontheight = fontheight * dpiY / 300;
            // Measuring fonts needs a device context, so it is done only when the sheet's default
            // font differs from the one measured last. SetDpi clears this cache.
            if (defFontName != vd.defFontName ||
                defFontPoint != vd.defFontPoint)
            {
                defaultRowHeight = GetDefaultRowHeight(vd.defFontName, vd.defFontPoint);
                // Fills charWidth and charHeight with the pixel size of the digit "9" at dpiY. The
                // returned ratio of the font's line height to its size decides which row-height
                // formula is used below.
                fontRatio = GetCharSize(
                    vd.defFontName, vd.defFontPoint, ref charWidth, ref charHeight);
                // heightRatio maps row heights given in points to pixels. It compares the measured
                // character height plus a DPI-dependent padding with the default row height
                // converted to pixels. At dpiY 600, with charHeight 100, fontRatio 1 and a 13.5 pt
                // default row, it is (100 + 10) / 112.5 ≈ 0.978.
                heightRatio = (charHeight +
                    fontRatio * (int)((0.014 * dpiY + 2))) / (defaultRowHeight * dpiY / 72);
                defFontName = vd.defFontName;
                defFontPoint = vd.defFontPoint;
            }
            SetDefaultFont(vd.defFontName, vd.defFontPoint, vd.defFontStyle, vd.defFontULine, charWidth);

            // paperInfo is in tenths of a millimetre, and 254 tenths make an inch, so multiplying
            // by dpi / 254 gives pixels. For 2100 × 2970 at 600 dpi this is 4960 × 7015 pixels.
            if (vd.orientation != 0)
            {
                vd.paperWidth = vd.paperInfo.Width * dpiX / 254;
                vd.paperHeight = vd.paperInfo.Height * dpiY / 254;
            }
            else
            {
                vd.paperWidth = vd.paperInfo.Width * dpiY / 254;
                vd.paperHeight = vd.paperInfo.Height * dpiX / 254;
            }

            // Orientation 0 swaps the two dimensions. Since the width was computed with dpiY
            // above, after the swap the paper height is converted with dpiY and the width with
            // dpiX, as for the other orientation.
            if (vd.orientation == 0)
            {//用紙のサイズを入れ替え
                int sw;
                sw = vd.paperWidth;
                vd.paperWidth = vd.paperHeight;
                vd.paperHeight = sw;
            }

            // Header and footer distances are in tenths of a millimetre and margins in
            // millimetres, hence the extra factor of 10. marginArea.Width and Height receive the
            // right and bottom margins, not a size. An 18 mm left margin at 600 dpi becomes
            // 18*10*600/254 = 425 pixels.
            vd.headerMargin = vd.headerOrg * dpiY / 254;    //ヘッダーのサイズ
            vd.footerMargin = vd.footerOrg * dpiY / 254;    //フッターのサイズ
            vd.marginArea.X = vd.marginOrg.X * 10 * dpiX / 254; //余白(左)
            vd.marginArea.Y = vd.marginOrg.Y * 10 * dpiY / 254; //余白(上)
            vd.marginArea.Width = vd.marginOrg.Width * 10 * dpiX / 254; //余白(右)
            vd.marginArea.Height = vd.marginOrg.Height * 10 * dpiY / 254;   //余白(下)

            // Each margin, and the header and footer distances, is raised to at least the matching
            // unprintable border, so content never lands where the printer cannot print.
            if (vd.marginArea.X < invalidArea.X)
            {
                vd.marginArea.X = invalidArea.X;
            }
            if (vd.marginArea.Y < invalidArea.Y)
            {
                vd.marginArea.Y = invalidArea.Y;
            }
            if (vd.marginArea.Width < invalidArea.Width)
            {
                vd.marginArea.Width = invalidArea.Width;
            }
            if (vd.marginArea.Height < invalidArea.Height)
            {
                vd.marginArea.Height = invalidArea.Height;
            }

            if (vd.headerMargin < invalidArea.Y)
            {
                vd.headerMargin = invalidArea.Y;
            }
            if (vd.footerMargin < invalidArea.Height)
            {
                vd.footerMargin = invalidArea.Height;
            }

            int width = vd.widthOrg.Length;
            int height = vd.heightOrg.Length;
            
            // The pixel arrays are rebuilt on every call, one entry per stored column width and
            // row height. CalcRect2 and the Draw* routines index them by column and row number.
            vd.cellWidth = new int[width];
            vd.cellHeight = new int[height];

            double lastHeight = 0.0;
            double tmpHeight = 0.0;
            double tmp;

            //セル幅の算出
            for (i = 0; i < width; i++)
            {
                // Each stored width is multiplied by the measured digit width, reduced through
                // Tools.Round5 with 256, and then scaled by the sheet's percentage scale using
                // integer division.
                vd.cellWidth[i] = Tools.Round5(vd.widthOrg[i] * charWidth, 256)
                    * vd.scale / 100;
            }
            //セル高さの算出
            for (i = 0; i < height; i++)
            {
                // heightOrg holds hundredths of a point. With fontRatio exactly 1, the height goes
                // through heightRatio and dpiY / 72. Otherwise it is taken as a share of the
                // 300-dpi-based font height, divided by 409.
                tmp = vd.heightOrg[i] / 100.0;
                int h = (fontRatio == 1)?(int)(tmp * heightRatio * dpiY / 72.0) :
                        (int)(fontheight * tmp / 409.0);
                tmpHeight = h;

                vd.cellHeight[i] = h * vd.scale / 100;

                // Integer scaling drops a fraction on each row. That fraction is collected in
                // lastHeight and added back once it reaches a whole pixel, so a long run of rows
                // does not shrink. For h = 10 at scale 85, the first row gets 8 and keeps 0.5, and
                // the second gets 8 + 1 = 9.
                if ((vd.scale != 100) && (vd.cellHeight[i] > 1))    //when zoomed
                {
                    tmpHeight *= vd.scale / 100.0;
                    lastHeight += (tmpHeight - vd.cellHeight[i]);
                    vd.cellHeight[i] += (int)(Math.Truncate(lastHeight));
                    lastHeight -= Math.Truncate(lastHeight);
                }
            }
            int count;
            // The last entry of each page-break list is left out of the break scans below.
            int vCount = vd.breakV.Count - 1;
            int hCount = vd.breakH.Count - 1;
            int hPageCount = 0;
            int vPageCount = 0;
            Rectangle[] printAreaArray = null;

            // Print areas are used only when the document asks for them and the sheet defines any.
            // They are normalized in place, so vd.printAreas holds the adjusted values afterwards.
            if ((document.PdfApplyPrintArea == true) && (vd.printAreas != null) && (vd.printAreas.Length > 0))
            {
                printAreaArray = vd.printAreas;

                //印刷範囲の集合をチェック前に（０、０、幅、高さ）の範囲に統一する
                for (count = 0; count < printAreaArray.Length; count++)
                {
                    // After normalization, X and Y are start indices and Width and Height are
                    // exclusive end indices, capped at the column and row counts. A negative start
                    // selects every column or row. A negative end means the single column or row
                    // at the start. For X = 2 and Width = 5 with 10 columns, Width becomes 6,
                    // covering columns 2 through 5.
                    if (printAreaArray[count].X < 0)
                    {
                        printAreaArray[count].X = 0;
                        printAreaArray[count].Width = width;
                    }
                    else
                    {
                        if (printAreaArray[count].Width < 0)
                        {
                            printAreaArray[count].Width = printAreaArray[count].X;
                        }

                        if (printAreaArray[count].Width < width)
                        {
                            printAreaArray[count].Width += 1;
                        }
                        else
                        {
                            printAreaArray[count].Width = width;
                        }
                    }
                    if (printAreaArray[count].Y < 0)
                    {
                        printAreaArray[count].Y = 0;
                        printAreaArray[count].Height = height;
                    }
                    else
                    {
                        if (printAreaArray[count].Height < 0)
                        {
                            printAreaArray[count].Height = printAreaArray[count].Y;
                        }

                        if (printAreaArray[count].Height < height)
                        {
                            printAreaArray[count].Height += 1;
                        }
                        else
                        {
                            printAreaArray[count].Height = height;
                        }
                    }
                }
            }
            else
            {
                // Without print areas, the whole sheet is one area.
                printAreaArray = new Rectangle[] { new Rectangle(0, 0, width, height) };
            }

            foreach (Rectangle printArea in printAreaArray)
            {
                // Areas that start outside the sheet are skipped. The one exception is the
                // all-zero area of a sheet with no columns and no rows, which still produces its
                // single empty page.
                if (printArea.X == 0 && width == 0 && printArea.Y == 0 && height == 0 || printArea.X < width && printArea.Y < height)
                {
                    List<int> hList = new List<int>();
                    List<int> vList = new List<int>();
                    int status;
                    int sum;
                    // hList collects the first column of each horizontal page strip, and status is
                    // the printable width. Summing widths: when the total exceeds it and OverFit
                    // is off, the strip ends before the current column, and i-- makes that column
                    // start the next strip. A single column wider than the page gets a strip of
                    // its own. With printable width 1000 and three columns of 400, hList ends as
                    // [0, 2, 3].
                    hList.Add(printArea.X);
                    sum = 0;
                    status = vd.paperWidth - vd.marginArea.X - vd.marginArea.Width;
                    for (i = printArea.X; i < printArea.Width; i++)
                    {
                        sum += vd.cellWidth[i];
                        if (sum > status && !overFit) 
                        {
                            //印刷領域の幅が用紙の幅を超えた時
                            if (i == hList[hList.Count - 1])
                            {
                                hList.Add(i + 1);
                                sum = 0;
                            }
                            else
                            {
                                hList.Add(i);
                                i--;
                                sum = 0;
                            }
                        }
                        else
                        {
                            // Looks for a manual vertical break directly after column i. A break
                            // there, or the last column of the area, closes the strip. If the
                            // strip adds no width (sum 0), the last boundary is moved instead of
                            // adding an empty strip.
                            for (j = 0; j < vCount && vd.breakV[j] != i + 1; j++)
                            {
                            }
                            if (j < vCount || printArea.Width == i + 1)
                            {
                                if (sum > 0)
                                {
                                    hList.Add(i + 1);
                                }
                                else
                                {
                                    hList[hList.Count - 1] = i + 1;
                                }
                                sum = 0;
                            }
                        }
                    }
                    // If no boundary was added, the current loop index closes the single strip, so
                    // at least one page range exists.
                    if (hList.Count == 1)
                    {
                        hList.Add(i);
                    }
                    // Same splitting for rows. It uses the printable height and the horizontal
                    // manual breaks in breakH.
                    status = vd.paperHeight - vd.marginArea.Y - vd.marginArea.Height;
                    sum = 0;
                    vList.Add(printArea.Y);
                    for (i = printArea.Y; i < printArea.Height; i++)
                    {
                        sum += vd.cellHeight[i];
                        if (sum > status && !overFit) 
                        {
                            //印刷領域の高さが用紙の高さを超えた時
                            if (i == vList[vList.Count - 1])
                            {
                                vList.Add(i + 1);
                                sum = 0;
                            }
                            else
                            {
                                vList.Add(i);
                                i--;
                                sum = 0;
                            }
                        }
                        else
                        {
                            for (j = 0; j < hCount && vd.breakH[j] != i + 1; j++)
                            {
                            }
                            if (j < hCount || printArea.Height == i + 1)
                            {
                                if (sum > 0)
                                {
                                    vList.Add(i + 1);
                                }
                                else
                                {
                                    vList[vList.Count - 1] = i + 1;
                                }
                                sum = 0;
                            }
                        }
                    }
                    if (vList.Count == 1)
                    {
                        vList.Add(i);
                    }
                    // Pages are numbered in sequence across all print areas of the sheet
                    // (hPageCount), and only numbers accepted by the FromTo built from vd.area
                    // become pages.
                    FromTo printArea2 = new FromTo(vd.area);
                    int hListCount = hList.Count;
                    int vListCount = vList.Count;
                    // With the default order, the outer loop walks column strips and the inner
                    // loop walks row strips, so pages run down and then across. order 1 swaps the
                    // roles, so pages run across and then down.
                    if (vd.order == 1)
                    {
                        hListCount = vList.Count;
                        vListCount = hList.Count;
                    }
                    for (i = 1; i < hListCount; i++)
                    {
                        for (j = 1; j < vListCount; j++)
                        {
                            hPageCount++;
                            if (printArea2.Check(hPageCount))
                            {
                                if (pageArray != null)
                                {
                                    PageData pd = new PageData();
                                    pd.sheetNo = sheetNo;
                                    // pageNo is the index the new page will take in vd.pageRect,
                                    // because pageRectCount is incremented only after the
                                    // rectangle is added.
                                    pd.pageNo = vd.pageRectCount;
                                    pageArray.Add(pd);
                                }
                                // vPageCount counts the pages added by this call and is returned.
                                // allPage is the view-wide running total.
                                vPageCount++;
                                allPage++;
                                if (vd.order == 1)
                                {
                                    // A page rectangle stores the first column, first row, last
                                    // column and last row (both last values inclusive) in X, Y,
                                    // Width and Height; it is not a pixel size. With hList [0, 2,
                                    // 3], the first strip spans columns 0 through 1.
                                    vd.pageRect.Add(
                                        new Rectangle(hList[j - 1], vList[i - 1], hList[j] - 1, vList[i] - 1));
                                }
                                else
                                {
                                    vd.pageRect.Add(
                                        new Rectangle(hList[i - 1], vList[j - 1], hList[i] - 1, vList[j] - 1));
                                }
                                vd.pageRectCount++;
                            }
                        }
                    }

                    //用紙に合わせる時のセル幅・高さの縮小
                    if (overFit)
                    {
                        // With OverFit on, strips were broken only at manual breaks, so any strip
                        // wider or taller than the printable area is scaled down proportionally
                        // here.
                        hListCount = hList.Count;
                        vListCount = vList.Count;
                        for (i = 1; i < hListCount; i++)
                        {
                            status = vd.paperWidth - vd.marginArea.X - vd.marginArea.Width;
                            sum = 0;
                            for (j = hList[i - 1]; j < hList[i]; j++)
                            {
                                sum += vd.cellWidth[j];
                            }
                            if (status < sum)
                            {
                                // The horizontal target is reduced by the number of columns on the
                                // sheet before scaling. For a target of 1000, a strip total of
                                // 1250 and 10 columns, each width w becomes w*990/1250.
                                status -= vd.cellWidth.Length;
                                for (j = hList[i - 1]; j < hList[i]; j++)
                                {
                                    vd.cellWidth[j] = vd.cellWidth[j] * status / sum;
                                }
                            }
                        }
                        for (i = 1; i < vListCount; i++)
                        {
                            status = vd.paperHeight - vd.marginArea.Y - vd.marginArea.Height;
                            sum = 0;
                            for (j = vList[i - 1]; j < vList[i]; j++)
                            {
                                sum += vd.cellHeight[j];
                            }
                            if (status < sum)
                            {
                                for (j = vList[i - 1]; j < vList[i]; j++)
                                {
                                    // Rows are scaled by the plain ratio of printable height to
                                    // the strip total, with no reduction.
                                    vd.cellHeight[j] = vd.cellHeight[j] * status / sum;
                                }
                            }
                        }
                    }
                }
            }
            // Marks the sheet as laid out. The return value is the number of pages this call
            // added.
            vd.isComplete = true;
            return vPageCount;
        }

        /// <summary>
        /// フォント1文字のサイズを取得をおこないます。
        /// </summary>
        /// <param name="fontName">フォント名。</param>
        /// <param name="fontPoint">フォントポイント。</param>
        /// <param name="cWidth">１文字の幅</param>
        /// <param name="cHeight">１文字の高さ</param>
        /// <returns>フォントレシオ。</returns>
        public double GetCharSize(string fontName, double fontPoint, ref int cWidth, ref int cHeight)
        {
            Hdc hdc = new Hdc("");
            Graphics g = Graphics.FromHdc(hdc.HDC);
            // The point size is converted to a pixel height at dpiY through Tools.Round5 with 72;
            // 11 pt at 600 dpi is about 91.7 pixels. The width of the digit "9" becomes the unit
            // that column widths in MakeItem are multiplied by.
            Font font = new Font(fontName, (float)(Tools.Round5((double)dpiY * (double)fontPoint, 72.0)),
                System.Drawing.FontStyle.Regular, GraphicsUnit.Pixel, 0);  //フォントの生成
            Size size = MeasureText(g, "9", font);
            cWidth = size.Width;
            cHeight = size.Height;
            // Font.Height is an integer line spacing and Size a float, so the ratio keeps its
            // fraction. MakeItem takes the simple row-height formula only when it is exactly 1.
            double ret = font.Height / font.Size;
            font.Dispose();
            g.Dispose();
            hdc.Dispose();
            return ret;
        }

        /// <summary>
        /// フォント1文字のサイズを取得をおこないます。
        /// </summary>
        /// <param name="fontName">フォント名。</param>
        /// <param name="fontPoint">フォントポイント。</param>
        /// <param name="dpiY">ＤＰＩ（解像）。</param>
        /// <param name="cWidth">フォント１文字の幅</param>
        /// <param name="cHeight">フォント１文字の高さ</param>
        /// <returns>フォントレシオ。</returns>
        public static double GetSectionCharSize(string fontName, double fontPoint, int dpiY, ref int cWidth, ref int cHeight)
        {
            // Static form of GetCharSize that takes the resolution as a parameter instead of
            // reading the view's dpiY; it measures the same way.
            Hdc hdc = new Hdc("");
            Graphics g = Graphics.FromHdc(hdc.HDC);
            Font font = new Font(fontName, (float)(Tools.Round5((double)dpiY * (double)fontPoint, 72.0)),
                System.Drawing.FontStyle.Regular, GraphicsUnit.Pixel, 0);//フォント生成
            Size size = MeasureText(g, "9", font);
            cWidth = size.Width;
            cHeight = size.Height;
            double ret = font.Height / font.Size;
            font.Dispose();
            g.Dispose();
            hdc.Dispose();
            return ret;
        }
        
        /// <summary>
        /// 規定の行の高さを取得します。
        /// </summary>
        /// <param name="fontName">フォント名。</param>
        /// <param name="fontPoint">フォントポイント。</param>
        /// <returns>規定の行の高さ。</returns>
        public static double GetDefaultRowHeight(string fontName, double fontPoint)
        {
            Font font;
            float fNt;
            int descentNo;
            int intExtNo;
            
            // Multiplying by 4/3 converts points to pixels at 96 dpi. The final factor of 0.75
            // converts the pixel total back to points.
            fNt = (float)(fontPoint * 4 / 3);

            font = new Font(fontName, fNt, System.Drawing.FontStyle.Regular,
                GraphicsUnit.Pixel, 0);
            Hdc hdc = new Hdc("");
            Graphics g = Graphics.FromHdc(hdc.HDC);
            TEXTMETRIC tm = GetTextMetrics(g, font);
            g.Dispose();
            hdc.Release();
            font.Dispose();
            // The descent used depends on the font's reported descent: it is used as is when above
            // 1, replaced by 3 when it is 1, and by 4 when it is 0 or below.
            if (tm.tmDescent > 1)
            {
                descentNo = tm.tmDescent;
            }
            else if (tm.tmDescent > 0)
            {
                descentNo = 3;
            }
            else
            {
                descentNo = 4;
            }
            // A correction of +1 is added when the external leading is zero, -1 when it is even,
            // and 0 when it is odd.
            if (tm.tmExternalLeading == 0)
            {
                intExtNo = 1;
            }
            else if (tm.tmExternalLeading % 2 == 0)
            {
                intExtNo = -1;
            }
            else
            {
                intExtNo = 0;
            }

            // For tmHeight 15, external leading 0, descent 3 and internal leading 2, the sum is 15
            // + 0 + |3 - 2| + 1 = 17 pixels, which gives 12.75 points.
            double height = (tm.tmHeight + tm.tmExternalLeading + Math.Abs(descentNo - tm.tmInternalLeading) + intExtNo);
            return (height * 0.75);
        }

        /// <summary>
        /// テキストサイズ情報を取得します。
        /// </summary>
        /// <param name="graphics">グラフィック。</param>
        /// <param name="font">フォント。</param>
        /// <returns>テキストサイズ情報。</returns>
        public static TEXTMETRIC GetTextMetrics(Graphics graphics, Font font)
        {
            // While the HDC is held, the Graphics object cannot be used. The finally block
            // releases it, and frees the font handle, even if a call throws.
            IntPtr HDC = graphics.GetHdc();
            TEXTMETRIC tm;
            IntPtr hfont = font.ToHfont();
            try
            {
                IntPtr oldHgdiobj = SelectObject(HDC, hfont);
                GetTextMetrics(HDC, out tm);
                // The old font is selected back before the HFONT is deleted, because GDI does not
                // free an object while it is still selected into a device context.
                SelectObject(HDC, oldHgdiobj);
            }
            finally
            {
                DeleteObject(hfont);
                graphics.ReleaseHdc(HDC);
            }
            return tm;
        }
        
        /// <summary>
        /// テキストのサイズを取得おこなう
        /// </summary>
        /// <param name="graphics">グラフィックス</param>
        /// <param name="text">テキスト</param>
        /// <param name="font">フォント</param>
        /// <returns>サイズ情報</returns>
        public static Size MeasureText(System.Drawing.Graphics graphics, string text, System.Drawing.Font font)
        {
            Size size = Size.Empty;
            // Works like GetTextMetrics. GetTextExtentPoint32 returns the pixel extent of the
            // whole string in the selected font, and the caller's Graphics is unusable until
            // ReleaseHdc.
            IntPtr hdc = graphics.GetHdc();
            IntPtr hfont = font.ToHfont();
            IntPtr hfontOld = SelectObject(hdc, hfont); //引数のデータを元にフォントの設定

            GetTextExtentPoint32(hdc, text, text.Length, out size);
            SelectObject(hdc, hfontOld);
            DeleteObject(hfont);
            graphics.ReleaseHdc(hdc);
            return size;
        }

        /// <summary>
        /// パターンビットマップを取得します。
        /// </summary>
        /// <param name="pattern">パターン。</param>
        /// <param name="foreColor">色(前景色)。</param>
        /// <param name="backColor">色(背景色)。</param>
        /// <returns>パターンビットマップ。</returns>
        public Bitmap GetPattern(short pattern, int foreColor, int backColor)
        {
            // Delegates to the Draw helper, which builds the bitmap for the fill pattern number
            // with the given foreground and background colours.
            return draw.GetPatternBitmap(pattern, foreColor, backColor);
        }

        /// <summary>
        /// 印刷物を表します。
        /// </summary>
        /// <param name="g">グラフィック。</param>
        /// <param name="viewData">ビューデータ。</param>
        /// <param name="rcPaint">印刷する領域。</param>
        /// <param name="isShowReportFrame">レポート枠を表示を表すブール値</param>
        private void OnDraw(ViewGraphics g, ViewData viewData, Rectangle rcPaint, bool isShowReportFrame)
        {
            // Cell positions must exist before anything is painted. A sheet without page
            // rectangles draws nothing apart from the header and footer drawn by the caller.
            CalcRect(viewData, true);
            if (viewData.pageRect.Count == 0)
            {
                return;
            }
            // The drawing order sets the stacking: fills and borders first, then text above them,
            // then shapes, then canvas images on top.
            if (isShowReportFrame == true)
            {
                DrawBaseColor(viewData, rcPaint);
                DrawPatternLine(viewData, rcPaint);
            }
            DrawText(viewData, rcPaint);
            DrawShape(g, viewData, rcPaint);
            DrawCanvasImage(g, viewData, rcPaint);
        }

        /// <summary>
        /// ビューページの各要素の座標を計算します。
        /// </summary>
        /// <param name="viewData">ビューデータ。</param>
        /// <param name="isDraw">ページビュー以外の場合はtrueを指定します。</param>
        private void CalcRect(ViewData viewData, bool isDraw)
        {
            // Without a valid document, or without page rectangles, positions are left as they are
            // and reCalc keeps its value.
            if (document == null || !document.IsValid)
            {
                return;
            }
            if (viewData.pageRect.Count == 0)
            {
                return;
            }

            if (reCalc)
            {
                if (isDraw)
                {
                    // Drawing paths start from a zero offset, so the centring and printer shifts
                    // below are applied to a fresh value rather than added on top of an earlier
                    // one.
                    viewData.offset.X = viewData.offset.Y = 0;
                }

                // For centred pages, cells are first placed at offset zero, and MetaDraw renders
                // that layout to measure its bounds and store the centring offset. The final
                // CalcRect2 below then uses that offset.
                if (viewData.center != 0)
                {
                    if (isDraw)
                    {
                        CalcRect2(viewData);
                        MetaDraw(viewData);
                    }
                }
                if (isPrinting)
                {
                    // In printing mode, the offset is moved left and up by the unprintable border,
                    // less a small DPI-dependent amount. At 600 dpi that amount is (60 + 9) / 8 =
                    // 8 pixels.
                    if (isDraw)
                    {
                        viewData.offset.X -= invalidArea.X - ((dpiX / 10 + 9) / 8);
                        viewData.offset.Y -= invalidArea.Y - ((dpiY / 10 + 9) / 8);
                    }
                }
                CalcRect2(viewData);

                // Cleared last, because MetaDraw sets reCalc back to true on its way out.
                reCalc = false;
            }
        }

        /// <summary>
        /// ビューページをメタファイルに描画して描画範囲を求め、
        /// 中央に配置するためのオフセットを算出します。
        /// </summary>
        /// <param name="viewData">ビューデータ。</param>
        private void MetaDraw(ViewData viewData)
        {
            // reCalc is false during the pass, so DrawShape, which skips work in printing mode
            // while reCalc is true, still records shapes. Zoom is forced to 100 so the measured
            // bounds are unzoomed page pixels.
            reCalc = false;
            int savezoom = zoom;
            zoom = 100;
            ViewGraphics saveViewGraphics = draw.ViewGraphics;
            // A screen Graphics is borrowed only as the reference device for the metafile and is
            // released at once. The recording goes into the MemoryStream.
            Graphics gg = Graphics.FromHwnd(IntPtr.Zero);
            IntPtr hdc = gg.GetHdc();
            MemoryStream stream = new MemoryStream();
            Metafile metafile = new Metafile(stream, hdc, EmfType.EmfPlusOnly);
            gg.ReleaseHdc(hdc);
            gg.Dispose();
            Graphics g = Graphics.FromImage(metafile);
            g.PageUnit = GraphicsUnit.Pixel;
            ViewGraphics viewGraphics = new ViewGraphics(g, 0);
            draw.ViewGraphics = viewGraphics;
            // Draw's NoDraw and MetaOut flags are on for this pass and are turned off again in the
            // restore block at the end.
            draw.NoDraw = true;
            draw.MetaOut = true;
            draw.PageZoom = 96.0 * viewData.scale / 100.0;
            draw.Zoom = zoom * viewData.scale / 100;
            // The paint rectangle covers the whole coordinate range, so nothing is culled and the
            // bounds include every element. Canvas images are not part of this measurement.
            Rectangle rcPaint = new Rectangle(0, 0, 32767, 32767);
            DrawBaseColor(viewData, rcPaint);
            DrawPatternLine(viewData, rcPaint);
            DrawText(viewData, rcPaint, true);
            DrawShape(viewGraphics, viewData, rcPaint);
            // Disposing the recording Graphics and the metafile completes the stream. Reloading it
            // from the start makes the header's Bounds, the area actually drawn, available.
            g.Dispose();
            metafile.Dispose();

            stream.Seek(0, SeekOrigin.Begin);
            metafile = new Metafile(stream);
            MetafileHeader header = metafile.GetMetafileHeader();

            // Bit 1 of center centres horizontally and bit 2 vertically. With paperWidth 4960 and
            // bounds from 425 to 3425, the offset is (4960 - 3000) / 2 - 425 = 555, so the
            // content's left edge moves to 980.
            if ((viewData.center & 1) != 0)
            {
                viewData.offset.X = (viewData.paperWidth - (header.Bounds.Right - header.Bounds.X)) / 2 - header.Bounds.X;
            }
            if ((viewData.center & 2) != 0)
            {
                viewData.offset.Y = (viewData.paperHeight - (header.Bounds.Bottom - header.Bounds.Y)) / 2 - header.Bounds.Y;
            }
            // Content wider or taller than the paper gives a negative offset. It is clamped to
            // zero, so such content stays at the margins.
            if (viewData.offset.X < 0)
            {
                viewData.offset.X = 0;
            }
            if (viewData.offset.Y < 0)
            {
                viewData.offset.Y = 0;
            }

            metafile.Dispose();
            // Restores zoom, Draw's scale settings and the drawing target that were active before
            // the pass, and sets reCalc so the final positions are computed.
            zoom = savezoom;
            draw.NoDraw = false;
            draw.PageZoom = 96.0 * viewData.scale / 100.0;
            draw.Zoom = zoom * viewData.scale / 100;
            draw.ViewGraphics = saveViewGraphics;
            draw.MetaOut = false;
            reCalc = true;
        }
        
        /// <summary>
        /// ビューページの各要素の座標を計算します。
        /// </summary>
        /// <param name="viewData">ビューデータ。</param>
        private void CalcRect2(ViewData viewData)
        {
            int i;
            int j;
            Rectangle rc;
            int WDT;
            int HGT;
            int count = viewData.dataCount;
            // Nothing is positioned until at least one page rectangle exists. Page rectangles are
            // added only by MakeItem. The code below relies on index 0 being valid once this check
            // passes.
            if (viewData.pageRect.Count == 0)
            {
                return;
            }
            // A page index past the end is clamped to the last page, and a negative index to 0.
            int nowPage2 = nowPage < viewData.pageRect.Count ? nowPage : viewData.pageRect.Count - 1;
            if (nowPage2 < 0)
            {
                nowPage2 = 0;
            }
            for (i = 0; i < count; i++)
            {
                CellData cellData = viewData.cellData[i];
                Rectangle pageRect = viewData.pageRect[nowPage2];
                // cellData.start holds the first column, last column, first row and last row (X,
                // Width, Y, Height, with the last values inclusive). This is an overlap test
                // against the page's column and row range, so merged cells that cross a page edge
                // are still positioned.
                if (cellData.start.Width >= pageRect.X &&
                    cellData.start.X <= pageRect.Width &&
                    cellData.start.Height >= pageRect.Y &&
                    cellData.start.Y <= pageRect.Height)
                {
                    bool flg = true;
                    // A cell whose columns all have zero width, or whose rows all have zero
                    // height, is hidden and keeps its previous end rectangle.
                    for (j = cellData.start.X; j <= cellData.start.Width && j < viewData.cellWidth.Length; j++)
                    {
                        if (viewData.cellWidth[j] != 0)
                        {
                            flg = false;
                            break;
                        }
                    }
                    if (flg != true)
                    {
                        flg = true;
                        for (j = cellData.start.Y; j <= cellData.start.Height && j < viewData.cellHeight.Length; j++)
                        {
                            if (viewData.cellHeight[j] != 0)
                            {
                                flg = false;
                                break;
                            }
                        }
                        if (flg != true)
                        {
                            // The left and top edges start at the margin plus the centring or
                            // printer offset. Widths of the columns between the page's first
                            // column and the cell's first column are added, or subtracted when the
                            // cell begins before the page. For a page starting at column 5 and a
                            // cell starting at column 3, the widths of columns 3 and 4 are
                            // subtracted.
                            WDT = viewData.marginArea.X + viewData.offset.X;
                            HGT = viewData.marginArea.Y + viewData.offset.Y;
                            for (j = cellData.start.X; j < pageRect.X && j < viewData.cellWidth.Length; j++)
                            {
                                WDT -= viewData.cellWidth[j];
                            }
                            for (j = pageRect.X; j < cellData.start.X && j < viewData.cellWidth.Length; j++)
                            {
                                WDT += viewData.cellWidth[j];
                            }
                            for (j = cellData.start.Y; j < pageRect.Y && j < viewData.cellHeight.Length; j++)
                            {
                                HGT -= viewData.cellHeight[j];
                            }
                            for (j = pageRect.Y; j < cellData.start.Y && j < viewData.cellHeight.Length; j++)
                            {
                                HGT += viewData.cellHeight[j];
                            }
                            // The end rectangle uses Width and Height as the right and bottom
                            // edges. Adding the spanned widths and heights to the start position
                            // turns them into those edges.
                            rc = new Rectangle(WDT, HGT, WDT, HGT);
                            for (j = cellData.start.X; j <= cellData.start.Width && j < viewData.cellWidth.Length; j++)
                            {
                                rc.Width += viewData.cellWidth[j];
                            }
                            for (j = cellData.start.Y; j <= cellData.start.Height && j < viewData.cellHeight.Length; j++)
                            {
                                rc.Height += viewData.cellHeight[j];
                            }
                            // The result is written back to the list entry. The Draw* routines
                            // read end from there.
                            cellData.end = rc;
                            viewData.cellData[i] = cellData;
                        }
                    }
                }
            }
        }
        
        /// <summary>
        /// ビューページの背景色を描画します。
        /// </summary>
        /// <param name="viewData">ビューデータ。</param>
        /// <param name="rcPaint">描画対象の領域。</param>
        private void DrawBaseColor(ViewData viewData, Rectangle rcPaint)
        {
            if (document == null || !document.IsValid)
            {
                return;
            }
            CellAttrInfo attrInfo = new CellAttrInfo();
            int n = 0;

            int nowPage2 = nowPage < viewData.pageRect.Count ? nowPage : viewData.pageRect.Count - 1;
            if (nowPage2 < 0)
            {
                nowPage2 = 0;
            }
            // Loops over every entry in cellData, not only the first dataCount entries that
            // CalcRect2 positions.
            foreach (CellData cellData in viewData.cellData)
            {
                Rectangle pageRect = viewData.pageRect[nowPage2];
                if (cellData.start.Width >= pageRect.X &&
                    cellData.start.X <= pageRect.Width &&
                    cellData.start.Height >= pageRect.Y &&
                    cellData.start.Y <= pageRect.Height)
                {
                    bool flg = true;
                    for (int s_num = cellData.start.X; s_num <= cellData.start.Width && s_num < viewData.cellWidth.Length; s_num++)
                    {
                        if (viewData.cellWidth[s_num] != 0)
                        {
                            flg = false;
                            break;
                        }
                    }
                    if (flg != true)
                    {
                        flg = true;
                        for (int heightNum = cellData.start.Y; heightNum <= cellData.start.Height && heightNum < viewData.cellHeight.Length; heightNum++)
                        {
                            if (viewData.cellHeight[heightNum] != 0)
                            {
                                flg = false;
                                break;
                            }
                        }
                        if (flg != true)
                        {
                            Rectangle rectangle = cellData.end;
                            // end holds left, top, right and bottom edges. Scaling each by zoom
                            // keeps them as edges, and the following rectangle converts them to a
                            // size for the intersection test.
                            rectangle = new Rectangle(rectangle.X * zoom / 100,
                                                        rectangle.Y * zoom / 100,
                                                        rectangle.Width * zoom / 100,
                                                        rectangle.Height * zoom / 100);
                            //サイズの調節
                            Rectangle rc = new Rectangle(rectangle.X,
                                                        rectangle.Y,
                                                        rectangle.Width - rectangle.X,
                                                        rectangle.Height - rectangle.Y);

                            if (rcPaint.IntersectsWith(rc))
                            {
                                // Each cell's record in the document stream starts with an index
                                // into viewData.attrInfo, and that index gives the fill pattern
                                // and colours.
                                document.Seek(cellData.pos, SeekOrigin.Begin);
                                document.Read(ref n);
                                attrInfo = viewData.attrInfo[n];
                                if (attrInfo.fls != 0)
                                {
                                    draw.PatternOut(rectangle, attrInfo.fls, attrInfo.icvFore, attrInfo.icvBack, true); 
                                }
                            }
                        }
                    }
                }
            }
        }

        /// <summary>
        /// ビューページのパターンと罫線を描画します。
        /// </summary>
        /// <param name="viewData">ビューデータ。</param>
        /// <param name="rcPaint">描画対象の領域。</param>
        private void DrawPatternLine(ViewData viewData, Rectangle rcPaint)
        {
            if (document == null || !document.IsValid)
            {
                return;
            }
            CellAttrInfo attrInfo = new CellAttrInfo();
            CellAttrInfo pasattrInfo = new CellAttrInfo();
            int cellCount;
            int n = 0;
            Rectangle rectangle;
            // flg records whether the previous cell in the loop was drawn. Only then do
            // pasattrInfo and cellData[cellCount - 1] describe a neighbour whose right border may
            // already cover this cell's left edge.
            bool flg = false;

            int nowPage2 = nowPage < viewData.pageRect.Count ? nowPage : viewData.pageRect.Count - 1;
            if (nowPage2 < 0)
            {
                nowPage2 = 0;
            }
            {
                int count = viewData.dataCount;
                //DataCountでセルの罫線を参照
                for (cellCount = 0; cellCount < count; cellCount++)
                {
                    CellData cellData = viewData.cellData[cellCount];
                    Rectangle pageRect = viewData.pageRect[nowPage2];
                    if (cellData.start.Width < pageRect.X ||
                        cellData.start.X > pageRect.Width ||
                        cellData.start.Height < pageRect.Y ||
                        cellData.start.Y > pageRect.Height)
                    {
                        // A cell outside the page resets the neighbour tracking, so the next cell
                        // always draws its own left border.
                        flg = false;
                    }
                    else
                    {
                        bool flg2 = true;
                        for (int col = cellData.start.X; col <= cellData.start.Width && col < viewData.cellWidth.Length; col++)
                        {
                            if (viewData.cellWidth[col] != 0)
                            {
                                flg2 = false;
                                break;
                            }
                        }
                        if (flg2 != true)
                        {
                            flg2 = true;
                            for (int row = cellData.start.Y; row <= cellData.start.Height && row < viewData.cellHeight.Length; row++)
                            {
                                if (viewData.cellHeight[row] != 0)
                                {
                                    flg2 = false;
                                    break;
                                }
                            }
                            if (flg2 != true)
                            {
                                rectangle = cellData.end;
                                rectangle = new Rectangle(rectangle.X * zoom / 100,
                                                            rectangle.Y * zoom / 100,
                                                            rectangle.Width * zoom / 100,
                                                            rectangle.Height * zoom / 100);
                                document.Seek(cellData.pos, SeekOrigin.Begin);
                                document.Read(ref n);
                                attrInfo = viewData.attrInfo[n];
                                // The cull rectangle's left and top edges are moved out by 15
                                // pixels, while its right and bottom edges stay at the cell's
                                // edges.
                                Rectangle rc = new Rectangle(rectangle.X - 15,
                                                            rectangle.Y - 15,
                                                            rectangle.Width - rectangle.X + 15,
                                                            rectangle.Height - rectangle.Y + 15);
                                if (rcPaint.IntersectsWith(rc))
                                {
                                    if (attrInfo.fls != 0)
                                    {
                                        draw.PatternOut(
                                            rectangle, attrInfo.fls, attrInfo.icvFore, attrInfo.icvBack, false);
                                    }
                                    if (attrInfo.dgTop != 0)
                                    {
                                        // Each border style number is shifted into the top byte of
                                        // the style argument, and the matching colour index is
                                        // passed separately. Top and bottom run along the cell's
                                        // top and bottom edges, between its left and right edges.
                                        draw.LineOut(rectangle.X, rectangle.Y,
                                            rectangle.Width, rectangle.Y,
                                            (byte)attrInfo.dgTop << 24, attrInfo.icvTop);
                                    }
                                    if (attrInfo.dgBottom != 0)
                                    {
                                        draw.LineOut(rectangle.X, rectangle.Height,
                                            rectangle.Width, rectangle.Height,
                                            (byte)attrInfo.dgBottom << 24, attrInfo.icvBottom);
                                    }
                                    if (attrInfo.dgLeft != 0)
                                    {
                                        // The left border is skipped when the previous drawn cell
                                        // covers exactly the same rows, ends in the column just to
                                        // the left, has a visible first column, and has a right
                                        // border with the same style number; its right border has
                                        // already drawn that shared edge. Colours are not
                                        // compared.
                                        bool flg3 = true;
                                        if (flg)
                                        {
                                            CellData pasCellData = viewData.cellData[cellCount - 1];
                                            if (cellData.start.Y == pasCellData.start.Y &&
                                                cellData.start.Height == pasCellData.start.Height &&
                                                cellData.start.X - 1 == pasCellData.start.Width &&
                                                viewData.cellWidth[pasCellData.start.X] != 0 &&
                                                pasattrInfo.dgRight == attrInfo.dgLeft)
                                            {
                                                flg3 = false;
                                            }
                                        }
                                        if (flg3 == true)
                                        {
                                            draw.LineOut(rectangle.X, rectangle.Y,
                                                rectangle.X, rectangle.Height,
                                                (byte)attrInfo.dgLeft << 24, attrInfo.icvLeft);
                                        }
                                    }
                                    if (attrInfo.dgRight != 0)
                                    {
                                        draw.LineOut(rectangle.Width, rectangle.Y,
                                            rectangle.Width, rectangle.Height,
                                            (byte)attrInfo.dgRight << 24, attrInfo.icvRight);
                                    }
                                    // Diagonal flag 1 draws from the top-left to the bottom-right
                                    // corner, 2 from the bottom-left to the top-right, and 3 draws
                                    // both, all with the diagonal style and colour.
                                    switch (attrInfo.grbitDiag)
                                    {
                                        case 1:
                                            draw.LineOut(rectangle.X, rectangle.Y,
                                            rectangle.Width, rectangle.Height,
                                            (byte)attrInfo.dgDiag << 24, attrInfo.icvDiag);
                                            break;
                                        case 2:
                                            draw.LineOut(rectangle.X, rectangle.Height,
                                            rectangle.Width, rectangle.Y,
                                            (byte)attrInfo.dgDiag << 24, attrInfo.icvDiag);
                                            break;
                                        case 3:
                                            draw.LineOut(rectangle.X, rectangle.Y,
                                            rectangle.Width, rectangle.Height,
                                            (byte)attrInfo.dgDiag << 24, attrInfo.icvDiag);
                                            draw.LineOut(rectangle.X, rectangle.Height,
                                            rectangle.Width, rectangle.Y,
                                            (byte)attrInfo.dgDiag << 24, attrInfo.icvDiag);
                                            break;
                                    }
                                    // Remembers this cell's attributes for the shared-edge test on
                                    // the next cell.
                                    pasattrInfo = attrInfo;
                                    flg = true;
                                }
                            }
                        }
                    }
                }
            }
        }
        
        /// <summary>
        /// ビューページの文字列を描画します。
        /// </summary>
        /// <param name="viewData">ビューデータ。</param>
        /// <param name="rcPaint">描画対象の領域。</param>
        private void DrawText(ViewData viewData, Rectangle rcPaint)
        {
            DrawText(viewData, rcPaint, false);
        }
        
        /// <summary>
        /// ビューページの文字列を描画します。
        /// </summary>
        /// <param name="viewData">ビューデータ。</param>
        /// <param name="rcPaint">描画対象の領域。</param>
        /// <param name="isMetaDraw">メタファイルへの描画かどうかを表すブール値</param>
        private void DrawText(ViewData viewData, Rectangle rcPaint, bool isMetaDraw)
        {
            if (document == null || !document.IsValid)
            {
                return;
            }
            CellAttrInfo attrInfo = new CellAttrInfo();
            int m = 0;
            int nextAttr = 0;
            int n = 0;
            int cellCount = 0;
            int l = 0;
            Rectangle margin = new Rectangle(0, 0, 0, 0);
            int charCount;
            int charCount2;
            // z combines the view zoom with the sheet scale and is used for insets on the zoomed
            // rectangle. rectangleView is inset with the scale alone.
            int z = zoom * viewData.scale / 100;

            int cellZWidth = 0;
            bool charWidthRead = false;

            int nowPage2 = nowPage < viewData.pageRect.Count ? nowPage : viewData.pageRect.Count - 1;
            if (nowPage2 < 0)
            {
                nowPage2 = 0;
            }
            int count = viewData.dataCount;
            cellCount = 0;
            for (cellCount = 0; cellCount < count; cellCount++)
            {
                CellData cellData = viewData.cellData[cellCount];
                Rectangle pageRect = viewData.pageRect[nowPage2];
                if (cellData.start.Width >= pageRect.X &&
                    cellData.start.X <= pageRect.Width &&
                    cellData.start.Height >= pageRect.Y &&
                    cellData.start.Y <= pageRect.Height)
                {
                    bool flg = true;
                    for (n = cellData.start.X; n <= cellData.start.Width && n < viewData.cellWidth.Length; n++)
                    {
                        if (viewData.cellWidth[n] != 0)
                        {
                            flg = false;
                            break;
                        }
                    }
                    if (flg != true)
                    {
                        flg = true;
                        for (n = cellData.start.Y; n <= cellData.start.Height && n < viewData.cellHeight.Length; n++)
                        {
                            if (viewData.cellHeight[n] != 0)
                            {
                                flg = false;
                                break;
                            }
                        }
                        if (flg != true)
                        {
                            // The record at cellData.pos holds the attribute index first and then
                            // a text flag. Text info is read only when the flag is non-zero, from
                            // the position where the flag read stopped.
                            document.Seek(cellData.pos, SeekOrigin.Begin);
                            document.Read(ref m);

                            document.Read(ref l);
                            if (l != 0)
                            {
                                charCount = document.GetTextInfoCount();
                                TextInfo[] textInfo = new TextInfo[charCount];
                                for (charCount2 = 0; charCount2 < charCount; charCount2++)
                                {
                                    textInfo[charCount2] = new TextInfo();
                                }
                                document.ReadTextInfo(textInfo);
                                attrInfo = viewData.attrInfo[m];
                                Rectangle rectangle = cellData.end;

                                // For alignment code 6 with non-empty text, the text rectangle
                                // extends right over the following cells in the same row. Those
                                // cells have to be adjacent, have no text, and carry code 6 too;
                                // the first that fails any test ends the extension.
                                if (attrInfo.alc == 6 && textInfo[0].text.Length != 0)
                                {
                                    int col = cellData.start.X + 1;
                                    CellAttrInfo attrInfo2 = new CellAttrInfo();
                                    for (n = cellCount + 1; n < viewData.dataCount; n++)
                                    {
                                        CellData cellData2 = viewData.cellData[n];
                                        if (cellData.start.Y != cellData2.start.Y
                                            || col != cellData2.start.X)
                                        {
                                            break;
                                        }
                                        document.Seek(cellData2.pos, SeekOrigin.Begin);
                                        document.Read(ref nextAttr);
                                        document.Read(ref l);
                                        if (l >= 1)
                                        {
                                            break;
                                        }
                                        attrInfo2 = viewData.attrInfo[nextAttr];
                                        if (attrInfo2.alc != 6)
                                        {
                                            break;
                                        }
                                        rectangle.Width += viewData.cellWidth[col];
                                        col++;
                                    }
                                }
                                // By default text may overflow from the page's left margin edge to
                                // a practically unlimited right edge, within the cell's rows. The
                                // checks below narrow this range.
                                margin.X = viewData.marginArea.X + viewData.offset.X;
                                margin.Width = margin.X + 1048576;
                                margin.Y = rectangle.Y;
                                margin.Height = rectangle.Height;
                                // Text orientation codes 1 to 3 override the rotation value: 1
                                // sets 255, 2 sets 90 and 3 sets 180.
                                switch (attrInfo.alcO)
                                {
                                    case 1:
                                        attrInfo.trot = 255;
                                        break;
                                    case 2:
                                        attrInfo.trot = 90;
                                        break;
                                    case 3:
                                        attrInfo.trot = 180;
                                        break;
                                }
                                // Alignment code 8 is drawn as code 7.
                                if (attrInfo.alc == 8)
                                {
                                    attrInfo.alc = 7;
                                }
                                int w;
                                // Only text with rotation 0 or 255 gets overflow limits. For other
                                // rotations both of these blocks are skipped.
                                if (attrInfo.trot != 255 && attrInfo.trot != 0)
                                {
                                }
                                else if (cellCount + 1 != viewData.dataCount && 
                                    cellData.start.Y == viewData.cellData[cellCount + 1].start.Y)
                                {
                                    // w starts one past the page's last column, meaning nothing
                                    // blocks the overflow. The scan looks for the first later cell
                                    // in the same row with text; pos + 4 skips the attribute index
                                    // and lands on the text flag. If that cell lies on this page,
                                    // the right limit becomes its left edge.
                                    w = pageRect.Width + 1;
                                    for (n = cellCount + 1; n < viewData.dataCount; n++)
                                    {
                                        CellData cellData2 = viewData.cellData[n];
                                        if (cellData.start.Y != cellData2.start.Y)
                                        {
                                            break;
                                        }
                                        document.Seek(cellData2.pos + 4, SeekOrigin.Begin);
                                        document.Read(ref l);
                                        if (l >= 1)
                                        {
                                            w = cellData2.start.X;
                                            break;
                                        }
                                    }
                                    if (w <= pageRect.Width)
                                    {
                                        margin.Width = viewData.marginArea.X + viewData.offset.X;
                                        for (n = pageRect.X; n < w; n++)
                                        {
                                            margin.Width += viewData.cellWidth[n];
                                        }
                                    }
                                }
                                if (attrInfo.trot != 255 && attrInfo.trot != 0)
                                {
                                }
                                else if (cellCount != 0 &&
                                    cellData.start.Y == viewData.cellData[cellCount - 1].start.Y)
                                {
                                    // Same scan to the left. The nearest earlier cell with text
                                    // sets the left limit to the right edge of its last column.
                                    // Without such a cell, l2 is one before the page's first
                                    // column, so the limit stays at the page's left edge.
                                    int l2 = pageRect.X - 1;
                                    for (n = cellCount - 1; n >= 0; n--)
                                    {
                                        CellData cellData2 = viewData.cellData[n];
                                        if (cellData.start.Y != cellData2.start.Y)
                                        {
                                            break;
                                        }
                                        document.Seek(cellData2.pos + 4, SeekOrigin.Begin);
                                        document.Read(ref l);
                                        if (l >= 1)
                                        {
                                            l2 = cellData2.start.Width;
                                            break;
                                        }
                                    }
                                    margin.X = viewData.marginArea.X + viewData.offset.X;
                                    for (n = pageRect.X; n <= l2; n++)
                                    {
                                        margin.X += viewData.cellWidth[n];
                                    }
                                }
                                // Merged cells, alignment codes 5 and 7, wrapped text, and
                                // vertical alignment codes 3 and 4 (the last three only when the
                                // alignment code is not 6) may not overflow at all. Their limits
                                // are the cell's own rectangle.
                                if (viewData.cellData[cellCount].start.X != viewData.cellData[cellCount].start.Width ||
                                    viewData.cellData[cellCount].start.Y != viewData.cellData[cellCount].start.Height ||
                                    attrInfo.alc == 5 ||
                                    attrInfo.alc == 7 ||
                                    (attrInfo.alc != 6 &&
                                    (attrInfo.alcV == 3 || attrInfo.alcV == 4 || attrInfo.fWrap != 0)))
                                {
                                    margin.X = viewData.cellData[cellCount].end.X;
                                    margin.Width = viewData.cellData[cellCount].end.Width;
                                    margin.Y = viewData.cellData[cellCount].end.Y;
                                    margin.Height = viewData.cellData[cellCount].end.Height;
                                }
                                // The right limit never passes the paper width minus the right
                                // margin.
                                int ww = viewData.paperWidth - viewData.marginArea.Width;
                                if (margin.Width > ww)
                                {
                                    margin.Width = ww;
                                }
                                // rectangleView keeps the unzoomed page-pixel rectangle, while
                                // rectangle and margin are scaled by zoom for the output device.
                                Rectangle rectangleView = rectangle;
                                rectangle = new Rectangle(rectangle.X * zoom / 100,
                                                            rectangle.Y * zoom / 100,
                                                            rectangle.Width * zoom / 100,
                                                            rectangle.Height * zoom / 100);
                                margin = new Rectangle(margin.X * zoom / 100,
                                                        margin.Y * zoom / 100,
                                                        margin.Width * zoom / 100,
                                                        margin.Height * zoom / 100);
                                // A limit beyond 32767 is replaced by an edge 32767 pixels to the
                                // right of the left limit.
                                if (margin.Width > 32767)
                                {
                                    margin.Width = margin.X + 32767;
                                }
                                // Draw's character width is read only once per call and reused for
                                // every cell.
                                if (charWidthRead != true)
                                {
                                    cellZWidth = draw.CharWidth;
                                    charWidthRead = true;
                                }
                                // Both rectangles are inset on each side. Horizontally the inset
                                // is derived from the character width through Tools.Round9 with 3,
                                // vertically from 3 * dpi through Tools.Round9 with 300. Since
                                // Width and Height are right and bottom edges, subtracting moves
                                // those edges inward.
                                rectangleView.X += Tools.Round9(cellZWidth * viewData.scale / 100, 3);
                                rectangleView.Width -= Tools.Round9(cellZWidth * viewData.scale / 100, 3);
                                rectangleView.Y += Tools.Round9(3 * dpiY * viewData.scale / 100, 300);
                                rectangleView.Height -= Tools.Round9(3 * dpiY * viewData.scale / 100, 300);
                                rectangle.X += Tools.Round9(cellZWidth * z / 100, 3);
                                rectangle.Width -= Tools.Round9(cellZWidth * z / 100, 3);
                                rectangle.Y += Tools.Round9(3 * dpiY * z / 100, 300);
                                rectangle.Height -= Tools.Round9(3 * dpiY * z / 100, 300);
                                Rectangle rcd = new Rectangle(margin.X, margin.Y,
                                                            margin.Width - margin.X, margin.Height - margin.Y);
                                // Rotated text is always passed to Draw. Unrotated text is drawn
                                // only when its allowed overflow area meets the paint rectangle.
                                if (attrInfo.trot != 0 || rcPaint.IntersectsWith(rcd))
                                {
                                    draw.TextOut(textInfo, charCount,
                                        rectangle, rectangleView, (int)attrInfo.trot, (int)attrInfo.alcV,
                                        (int)attrInfo.fWrap, (int)attrInfo.alc, (int)attrInfo.fShrinkToFit,
                                        (int)attrInfo.cIndent, margin, 0, false, isMetaDraw);
                                }                                 
                            }
                        }
                    }
                }
            }
        }
        
        /// <summary>
        /// ビューページの図形を描画します。
        /// </summary>
        /// <param name="g">描画対象のデバイスコンテキスト。</param>
        /// <param name="viewData">ビューデータ。</param>
        /// <param name="rcPaint">描画対象の領域。</param>
        private void DrawShape(ViewGraphics g, ViewData viewData, Rectangle rcPaint)
        {
            if (document == null || !document.IsValid)
            {
                return;
            }
            // During printing, shapes are skipped until CalcRect has computed positions and
            // cleared reCalc.
            if (isPrinting == true)
            {
                if (reCalc == true)
                {
                    return;
                }
            }
            int n;
            int i;
            Rectangle rcView = new Rectangle(0, 0, 0, 0);

            int cellSecondWidth;
            int cellSecondheight;
            ViewGraphics old = draw.ViewGraphics;
            int nowPage2 = nowPage < viewData.pageRect.Count ? nowPage : viewData.pageRect.Count - 1;
            if (nowPage2 < 0)
            {
                nowPage2 = 0;
            }
            for (n = 0; n < viewData.shapeCount; n++)
            {
                // Stops early if the shape list holds fewer entries than shapeCount says.
                if (viewData.shapeInfo.Count == n)
                {
                    break;
                }

                // A shape's anchor gives its start and end column in X and Width and its start and
                // end row in Y and Height, and the order may be reversed, hence the Min and Max in
                // the page test.
                Rectangle rc = viewData.shapeInfo[n].rect;      //図形情報の座標
                Rectangle pageRect = viewData.pageRect[nowPage2];
                if (Math.Max(rc.X, rc.Width) >= pageRect.X &&
                    Math.Min(rc.X, rc.Width) <= pageRect.Width &&
                    Math.Max(rc.Y, rc.Height) >= pageRect.Y &&
                    Math.Min(rc.Y, rc.Height) <= pageRect.Height)
                {
                    // Finds the pixel position of the anchor's first column and row the same way
                    // CalcRect2 does for cells: from the page's first column and row, adding or
                    // subtracting the widths and heights in between.
                    cellSecondWidth = viewData.marginArea.X + viewData.offset.X;
                    cellSecondheight = viewData.marginArea.Y + viewData.offset.Y;
                    for (i = rc.X; i < pageRect.X; i++)
                    {
                        cellSecondWidth -= viewData.cellWidth[i];
                    }
                    for (i = pageRect.X; i < rc.X; i++)
                    {
                        cellSecondWidth += viewData.cellWidth[i];
                    }
                    for (i = rc.Y; i < pageRect.Y; i++)
                    {
                        cellSecondheight -= viewData.cellHeight[i];
                    }
                    for (i = pageRect.Y; i < rc.Y; i++)
                    {
                        cellSecondheight += viewData.cellHeight[i];
                    }
                    Rectangle shapeRect = new Rectangle(cellSecondWidth, cellSecondheight, cellSecondWidth, cellSecondheight);
                    // Width and Height here are the right and bottom edges. They move right and
                    // down over the spanned columns and rows, or left and up when the anchor is
                    // reversed.
                    if (rc.X < rc.Width)
                    {
                        for (i = rc.X; i < rc.Width; i++)
                        {
                            shapeRect.Width += viewData.cellWidth[i];
                        }
                    }
                    else
                    {
                        for (i = rc.Width; i < rc.X; i++)
                        {
                            shapeRect.Width -= viewData.cellWidth[i];
                        }
                    }
                    if (rc.Y < rc.Height)
                    {
                        for (i = rc.Y; i < rc.Height; i++)
                        {
                            shapeRect.Height += viewData.cellHeight[i];
                        }
                    }
                    else
                    {
                        for (i = rc.Height; i < rc.Y; i++)
                        {
                            shapeRect.Height -= viewData.cellHeight[i];
                        }
                    }
                    Rectangle rectOrg = viewData.shapeInfo[n].rectRelative;
                    // In xls files, the in-cell offsets are fractions of the anchor cell: per 1024
                    // of its width and per 255 of its height.
                    if (document.ExcelFileType == ExcelFileType.Xls)
                    {
                        shapeRect.X += viewData.cellWidth[rc.X] * rectOrg.X / 1024;
                        shapeRect.Width += viewData.cellWidth[rc.Width] * rectOrg.Width / 1024;
                        shapeRect.Y += viewData.cellHeight[rc.Y] * rectOrg.Y / 255;
                        shapeRect.Height += viewData.cellHeight[rc.Height] * rectOrg.Height / 255;
                    }
                    else
                    {
                        // For other file types, horizontal offsets are rescaled by the ratio of
                        // half the default font's pixel size at dpiX to half of it at 96 dpi. At
                        // 11 pt and 600 dpi that is 46 / 8, so an offset of 16 becomes 92.
                        // Vertical offsets are converted from 96 dpi and multiplied by
                        // heightRatio.
                        int pwd = (int)(viewData.defFontPoint * 96.0 / 72.0 + 0.5);
                        int pwd2 = (int)(pwd / 2.0 + 0.5);
                        pwd = (int)(viewData.defFontPoint * dpiX / 72.0 + 0.5);
                        int pwd3 = (int)(pwd / 2.0 + 0.5);
                        Rectangle shapeRect2 = new Rectangle(
                            rectOrg.X > 0 ? rectOrg.X * pwd3 / pwd2 : 0,
                            rectOrg.Y > 0 ? (int)(rectOrg.Y * dpiX / 96 * heightRatio) : 0,
                            rectOrg.Width > 0 ? rectOrg.Width * pwd3 / pwd2 : 0,
                            rectOrg.Height > 0 ? (int)(rectOrg.Height * dpiX / 96 * heightRatio) : 0);
                        shapeRect.X += shapeRect2.X * viewData.scale / 100;
                        shapeRect.Width += shapeRect2.Width * viewData.scale / 100;
                        shapeRect.Y += shapeRect2.Y * viewData.scale / 100;
                        shapeRect.Height += shapeRect2.Height * viewData.scale / 100;
                    }
                    // rcView keeps the unzoomed rectangle that the shape text is laid out in,
                    // while shapeRect is scaled for output.
                    rcView = shapeRect;
                    shapeRect = new Rectangle(shapeRect.X * zoom / 100,
                                                shapeRect.Y * zoom / 100,
                                                shapeRect.Width * zoom / 100,
                                                shapeRect.Height * zoom / 100);
                    ShapeInfo shapeInfo = viewData.shapeInfo[n];
                    // Shapes of type 1 with a zero-width outline draw nothing and their text is
                    // skipped as well.
                    if (shapeInfo.shapeType != 1 ||
                        shapeInfo.shapeLine.width != 0)
                    {
                        {
                            // For an embedded OLE object, the shape is drawn first and its image
                            // on top. Graphics mode 0 takes the metafile directly. Other modes
                            // receive a bitmap converted to the target pixel size. The +1 turns
                            // the inclusive right and bottom edges into a size.
                            if (shapeInfo.shapeObject.oleImage != null)
                            {
                                draw.DrawShape(g, shapeRect, shapeInfo, false);
                                Rectangle rc2 = new Rectangle(shapeRect.X, shapeRect.Y,
                                    shapeRect.Width - shapeRect.X + 1, shapeRect.Height - shapeRect.Y + 1);
                                if (g.GraphicsMode == 0)
                                {
                                    g.DrawImage(shapeInfo.shapeObject.oleImage, typeof(Metafile), rc2);
                                }
                                else
                                {
                                    g.DrawImage(ViewGraphics.ResizeEmfToBmpBinary(shapeInfo.shapeObject.oleImage, rc2.Width, rc2.Height), typeof(Bitmap), rc2);
                                }
                            }
                            else if (shapeInfo.image != null)
                            {
                                Rectangle rc2 = new Rectangle(shapeRect.X, shapeRect.Y,
                                    shapeRect.Width - shapeRect.X + 1, shapeRect.Height - shapeRect.Y + 1);
                                g.DrawImage(shapeInfo.image, shapeInfo.imageType, rc2);
                            }
                            else
                            {
                                draw.DrawShape(g, shapeRect, shapeInfo, false);
                            }
                        }
                        // A text position of -1 means the shape has no text.
                        if (viewData.shapeInfo[n].shapeText.pos != -1)
                        {
                            ShapeText shapeText = viewData.shapeInfo[n].shapeText;
                            Rectangle rc2 = new Rectangle(rcView.X * zoom / 100,
                                                        rcView.Y * zoom / 100,
                                                        rcView.Width * zoom / 100,
                                                        rcView.Height * zoom / 100);
                            // Depending on the horizontal and vertical alignment, one side's
                            // margin is overridden with 5. Margins are in tenths of a millimetre,
                            // so 5 becomes 5 * 600 / 254 = 11 pixels at 600 dpi.
                            switch (shapeText.alcH)
                            {
                                case 1:
                                case 0:
                                    shapeText.margin.Width = 5;
                                    break;
                                case 3:
                                    shapeText.margin.X = 5;
                                    break;
                            }
                            switch (shapeText.alcV)
                            {
                                case 0:
                                    shapeText.margin.Height = 5;
                                    break;
                                case 2:
                                    shapeText.margin.Y = 5;
                                    break;
                            }
                            rcView.X = rcView.X + shapeText.margin.X * dpiX / 254;
                            rcView.Y = rcView.Y + shapeText.margin.Y * dpiY / 254;
                            rcView.Width = rcView.Width - shapeText.margin.Width * dpiX / 254;
                            rcView.Height = rcView.Height - shapeText.margin.Height * dpiY / 254;
                            shapeRect = new Rectangle(rcView.X * zoom / 100,
                                                        rcView.Y * zoom / 100,
                                                        rcView.Width * zoom / 100,
                                                        rcView.Height * zoom / 100);

                            document.Seek(shapeText.pos, SeekOrigin.Begin);
                            int charCount = document.GetTextInfoCount();
                            TextInfo[] textInfo = new TextInfo[charCount];
                            for (i = 0; i < charCount; i++)
                            {
                                textInfo[i] = new TextInfo();
                            }
                            document.ReadTextInfo(textInfo);
                            // Shape text is always drawn with wrapping on, clipped to the whole
                            // zoomed shape in rc2 and not to the inset rectangle.
                            draw.TextOut(textInfo, charCount,
                                rcView, shapeRect, shapeText.alcO97, shapeText.alcV,
                                1, shapeText.alcH, 0, 0, rc2, 0, false);
                        }
                    }
                }
            }
            // The saved drawing target is set back on Draw, as DrawCanvasImage does at its end.
            draw.ViewGraphics = old;
        }

        /// <summary>
        /// ビューページのキヤンバスイメージを描画します。
        /// </summary>
        /// <param name="g">描画対象のデバイスコンテキスト。</param>
        /// <param name="viewData">ビューデータ。</param>
        /// <param name="rcPaint">描画対象の領域。</param>
        private void DrawCanvasImage(ViewGraphics g, ViewData viewData, Rectangle rcPaint)
        {
            if (document == null || !document.IsValid)
            {
                return;
            }
            if (isPrinting == true)
            {
                if (reCalc == true)
                {
                    return;
                }
            }
            if (canvasImages == null || canvasImages.Count == 0)
            {
                return;
            }

            int i;
            Rectangle rcView;
            int cellFirstWidth;
            int cellFirstheight;
            ViewGraphics old = draw.ViewGraphics;

            int nowPage2 = nowPage < viewData.pageRect.Count ? nowPage : viewData.pageRect.Count - 1;
            if (nowPage2 < 0)
            {
                nowPage2 = 0;
            }
            foreach (CanvasImage ci in canvasImages)
            {
                // Only images registered for this sheet are drawn. Each is anchored to the single
                // cell ci.x, ci.y.
                if (viewData.sheetNo == ci.sheetNo)
                {
                    Rectangle rc = new Rectangle(ci.x, ci.y, ci.x, ci.y);
                    Rectangle pageRect = viewData.pageRect[nowPage2];
                    if (Math.Max(rc.X, rc.Width) >= pageRect.X &&
                        Math.Min(rc.X, rc.Width) <= pageRect.Width &&
                        Math.Max(rc.Y, rc.Height) >= pageRect.Y &&
                        Math.Min(rc.Y, rc.Height) <= pageRect.Height)
                    {
                        // Image offsets and sizes are given in 96-dpi pixels and converted to
                        // device pixels. A 96-pixel width becomes 600 pixels at 600 dpi. The
                        // anchor cell's position is found as for shapes.
                        cellFirstWidth = viewData.marginArea.X + viewData.offset.X + Tools.Round((int)(ci.offsetX * dpiX / 96.0));
                        cellFirstheight = viewData.marginArea.Y + viewData.offset.Y + Tools.Round((int)(ci.offsetY * dpiY / 96.0));
                        
                        for (i = rc.X; i < pageRect.X; i++)
                        {
                            cellFirstWidth -= viewData.cellWidth[i];
                        }
                        for (i = pageRect.X; i < rc.X; i++)
                        {
                            cellFirstWidth += viewData.cellWidth[i];
                        }
                        for (i = rc.Y; i < pageRect.Y; i++)
                        {
                            cellFirstheight -= viewData.cellHeight[i];
                        }
                        for (i = pageRect.Y; i < rc.Y; i++)
                        {
                            cellFirstheight += viewData.cellHeight[i];
                        }
                        rcView = new Rectangle(cellFirstWidth, cellFirstheight, (int)(ci.width * dpiX / 96.0), (int)(ci.height * dpiY / 96.0));                        
                        rc = new Rectangle(
                            rcView.X * zoom / 100,
                            rcView.Y * zoom / 100,
                            rcView.Width * zoom / 100,
                            rcView.Height * zoom / 100);
                        if (ci.imageBinary != null)
                        {
                            g.DrawImage(ci.imageBinary, ci.imageType, rc);
                        }
                    }
                }
            }
            draw.ViewGraphics = old;
        }

        /// <summary>
        /// ページビューのヘッダ・フッタを描画をおこないます。
        /// </summary>
        /// <param name="viewData">ビューデータ。</param>
        /// <param name="rcPaint">描画対象の領域。</param>
        /// <param name="current">カレントページ。</param>
        /// <param name="all">全ページ。</param>
        private void DrawHeaderFooter(ViewData viewData, Rectangle rcPaint, int current, int all)
        {
            Rectangle rc;
            Rectangle view;
            // Header and footer text starts 180 tenths of a millimetre (18 mm) from the left edge,
            // 425 pixels at 600 dpi. Width and Height of these rectangles are right and bottom
            // edges.
            int right = 180 * dpiX / 254;
            view = new Rectangle(right, viewData.headerMargin, viewData.paperWidth - right, viewData.paperHeight - viewData.marginArea.Y);
            rc = new Rectangle(
                right * zoom / 100,
                viewData.headerMargin * zoom / 100,
                viewData.paperWidth * zoom / 100 - right * zoom / 100,
                (viewData.paperHeight - viewData.marginArea.Y) * zoom / 100);
            // When printing, the zoomed rectangle is replaced by the unzoomed one and both are
            // moved by the unprintable border, into the same printable-area coordinates that
            // OnPrint uses.
            if (isPrinting)
            {
                view.X -= invalidArea.X;
                view.Y -= invalidArea.Y;
                view.Width -= invalidArea.X;
                view.Height -= invalidArea.Y;
                rc = view;
            }
            TextInfo[] textInfo;
            if (rcPaint.IntersectsWith(rc))
            {
                // The header is formatted three times, for sections 0, 1 and 2. Each section is
                // drawn with alignment argument 1, 2 or 3, and the current and total page numbers
                // and the sheet name are supplied for field substitution.
                textInfo = Format.FormatHeaderFooterString(viewData.headerString, 0, current, all, viewData.sheetName);
                if (textInfo != null)
                {
                    draw.TextOut(textInfo, (int)textInfo.Length, view, rc, 0, 0, 0, 1, 0, 0, rc, 0, true);
                    Array.Clear(textInfo, 0, textInfo.Length);
                }
                textInfo = Format.FormatHeaderFooterString(viewData.headerString, 1, current, all, viewData.sheetName);
                if (textInfo != null)
                {
                    draw.TextOut(textInfo, (int)textInfo.Length, view, rc, 0, 0, 0, 2, 0, 0, rc, 0, true);
                    Array.Clear(textInfo, 0, textInfo.Length);
                }
                textInfo = Format.FormatHeaderFooterString(viewData.headerString, 2, current, all, viewData.sheetName);
                if (textInfo != null)
                {
                    draw.TextOut(textInfo, (int)textInfo.Length, view, rc, 0, 0, 0, 3, 0, 0, rc, 0, true);
                    Array.Clear(textInfo, 0, textInfo.Length);
                }
            }

            // The footer area runs from the top margin down to the footer distance above the
            // paper's bottom edge. Its sections are drawn with vertical alignment argument 2.
            view = new Rectangle(
                right, viewData.marginArea.Y, viewData.paperWidth - right, viewData.paperHeight - viewData.footerMargin);
            rc = new Rectangle(
                right * zoom / 100,
                viewData.marginArea.Y * zoom / 100,
                viewData.paperWidth * zoom / 100 - right * zoom / 100,
                (viewData.paperHeight - viewData.footerMargin) * zoom / 100);
            if (isPrinting)
            {
                view.X -= invalidArea.X;
                view.Y -= invalidArea.Y;
                view.Width -= invalidArea.X;
                view.Height -= invalidArea.Y;
                rc = view;
            }
            if (rcPaint.IntersectsWith(rc))
            {
                textInfo = Format.FormatHeaderFooterString(viewData.footerString, 0, current, all, viewData.sheetName);
                if (textInfo != null)
                {
                    draw.TextOut(textInfo, (int)textInfo.Length, view, rc, 0, 2, 0, 1, 0, 0, rc, 0, true); 
                    Array.Clear(textInfo, 0, textInfo.Length);
                }
                textInfo = Format.FormatHeaderFooterString(viewData.footerString, 1, current, all, viewData.sheetName);
                if (textInfo != null)
                {
                    draw.TextOut(textInfo, (int)textInfo.Length, view, rc, 0, 2, 0, 2, 0, 0, rc, 0, true);
                    Array.Clear(textInfo, 0, textInfo.Length);
                }
                textInfo = Format.FormatHeaderFooterString(viewData.footerString, 2, current, all, viewData.sheetName);
                if (textInfo != null)
                {
                    draw.TextOut(textInfo, (int)textInfo.Length, view, rc, 0, 2, 0, 3, 0, 0, rc, 0, true);
                    Array.Clear(textInfo, 0, textInfo.Length);
                }
            }
        }

        /// <summary>
        /// 拡張メタファイルを作成します。
        /// </summary>
        /// <returns>デバイスコンテキスト</returns>
        private unsafe IntPtr CreateEnhMetafile()
        {
            Rectangle rc = new Rectangle(0, 0, 0, 0);
            // With a null reference device and a null file name, GDI records the enhanced metafile
            // in memory against the display.
            return CreateEnhMetaFile((IntPtr)0, null, (IntPtr)0, null);
        }

        /// <summary>
        /// 拡張メタファイルを閉じます。
        /// </summary>
        /// <param name="hDC">メタファイルを作成したデバイスコンテキスト。</param>
        /// <returns>メタファイル。</returns>
        private Metafile CloseEnhMetafile(IntPtr hDC)
        {
            // Any previously held handle is released first. Metafile is created with deleteEmf
            // false, so the Henhmetafile wrapper in the metafile field keeps ownership of the
            // handle.
            DeleteEnhMetafile();
            metafile = new Henhmetafile(CloseEnhMetaFile(hDC));
            return new Metafile(metafile.HENHMETAFILE, false);
        }
        /// <summary>
        /// 拡張メタファイルを削除します。
        /// </summary>
        private void DeleteEnhMetafile()
        {
            if (metafile != null)
            {
                metafile.Dispose();
            }
        }

        /// <summary>
        /// ページを保存します。
        /// </summary>
        /// <param name="graphics">グラフィック。</param>
        /// <param name="pdfDocument">PDFドキュメント。</param>
        /// <param name="page">ページ。</param>
        /// <param name="now">現在のページ。</param>
        /// <param name="max">全ページ。</param>
        /// <param name="pdfWriter">PDF書き込み。</param>
        /// <param name="stop">停止するかどうかを表すブール値。</param>
        /// <returns>現在のページ。</returns>
        private int SavePage(System.Drawing.Graphics graphics, JalvoRia.PDF.Document pdfDocument, int page, int now, int max, Writer pdfWriter, ref bool stop)
        {
            // The zoom active before the save is kept in saveZoom, which both this method and
            // SavePDF restore. PDF output is always drawn at 100 percent.
            saveZoom = zoom;
            zoom = 100;

            ViewData viewData = document.ViewData[page];
            draw.PageZoom = 96.0 * viewData.scale / 100.0;
            draw.Zoom = zoom * viewData.scale / 100;
            int sNowPage = nowPage;
            int sAllPage = allPage;
            // nowPage becomes this sheet's page index starting at 0, and allPage the total across
            // the PDF. Both are restored on return.
            nowPage = 0;
            allPage = max;
            for (int pcount = 0; pcount < viewData.pageRectCount; pcount++)
            {
                // Skipped pages still advance nowPage, so it stays aligned with viewData.pageRect.
                // They do not advance now, matching the way SavePDF counts max.
                if (viewData.dataCount == 0 && viewData.shapeCount == 0)
                {
                    nowPage++;
                    continue;
                }
                else if (viewData.isVisible == false)
                {
                    nowPage++;
                    continue;
                }
                PageObject pdfPage = pdfDocument.Pages.CreatePage();
                if (viewData.orientation == 0)
                {
                    // The PDF page size is in points: tenths of a millimetre times 72 / 254, so
                    // 2100 becomes about 595.3. Orientation 0 swaps the sides, as MakeItem does
                    // for the pixel sizes.
                    pdfPage.PaperSize = new SizeF(viewData.paperInfo.Height * 72F / 254F, viewData.paperInfo.Width * 72F / 254F);
                }
                else
                {
                    pdfPage.PaperSize = new SizeF(viewData.paperInfo.Width * 72F / 254F, viewData.paperInfo.Height * 72F / 254F);
                }
                JalvoRia.PDF.Drawing.Graphics pdfg = pdfPage.GetGraphics();
                pdfg.IsReplaceYenSign = document.PdfIsReplaceYenSign;
                pdfg.IsRegacyFontStyle = document.PdfIsRegacyFontStyle;
                pdfg.PageUnit = System.Drawing.GraphicsUnit.Pixel;
                // The PDF graphics use the view's horizontal DPI, and the pattern resolution comes
                // from the document.
                pdfg.Dpi = (short)dpiX;
                pdfg.PatternDpi = (short)document.PdfPatternQuality;
                ViewGraphics viewGraphics = new ViewGraphics(graphics, pdfg, pdfDocument, 1);
                viewGraphics.ImageType = document.PdfImageType;
                // The margin box, zoomed, is used as the culling area for the header, footer and
                // page content.
                Rectangle rcPage = new Rectangle(viewData.marginArea.X * zoom / 100, viewData.marginArea.Y * zoom / 100,
                    (viewData.paperWidth - viewData.marginArea.Width) * zoom / 100, (viewData.paperHeight - viewData.marginArea.Height) * zoom / 100);
                draw.ViewGraphics = viewGraphics;
                draw.SetDpi(dpiX, dpiY);
                DrawHeaderFooter(viewData, rcPage, now, max);
                OnDraw(viewGraphics, viewData, rcPage, true);
                viewGraphics = null;
                // OnDraw's CalcRect cleared reCalc. Setting it again makes the next page's cells
                // be positioned for that page.
                reCalc = true;
                PDFPageSavedEventArgs e = new PDFPageSavedEventArgs(now, max);
                OnPDFPageSaved(e);
                // On cancel the loop stops before counters advance, and the caller stops too
                // because stop is passed by reference.
                if (e.Stop)
                {
                    stop = true;
                    break;
                }
                nowPage++;
                now++;
                // Every 100 pages, the writer is flushed and a garbage collection is forced, to
                // limit memory use during long exports.
                if ((now % 100) == 0)
                {
                    pdfWriter.Flush();
                    GC.Collect();
                }
                Thread.Sleep(1);
            }
            nowPage = sNowPage;
            allPage = sAllPage;
            zoom = saveZoom;
            draw.PageZoom = 96.0 * viewData.scale / 100.0;
            draw.Zoom = zoom * viewData.scale / 100;
            return now;
        }

        /// <summary>
        /// 空白のページを保存します。
        /// </summary>
        /// <param name="pdfDocument">PDFドキュメント。</param>
        /// <param name="pdfWriter">PDF書き込み。</param>
        private void SaveBlankPage(JalvoRia.PDF.Document pdfDocument, Writer pdfWriter)
        {
            // The blank page takes its size from the first sheet's stored paper dimensions in
            // tenths of a millimetre, with the same orientation swap. Nothing is drawn on it.
            ViewData viewData = document.ViewData[0];
            PageObject pdfPage = pdfDocument.Pages.CreatePage();
            if (viewData.orientation == 0)
            {
                pdfPage.PaperSize = new SizeF(viewData.paperHeightOrg * 72F / 254F, viewData.paperWidthOrg * 72F / 254F);
            }
            else
            {
                pdfPage.PaperSize = new SizeF(viewData.paperWidthOrg * 72F / 254F, viewData.paperHeightOrg * 72F / 254F);
            }
        }
    }
}
