// Stands in for the drawing side of the JalvoRia.ExcelCreator view/PDF engine that 009's View and Gradation
// and 005's Document call and no folder holds: Draw (the cell/line/text/shape renderer), ViewGraphics (the
// target: screen, printer, metafile or PDF page), the PDF Writer, the work stream of Document, the device
// context helpers (Hdc, Henhmetafile, TEXTMETRIC), the page-range (FromTo), header/footer format (Format),
// paper/font tables (ExTools) and the formula evaluator (ExecuteFormula). Plain stand-ins: the renderer keeps
// its settings and draws nothing, the formula evaluator gives no value.
using System;
using System.Collections.Generic;
using System.Drawing;
using System.IO;
using System.Runtime.InteropServices;

namespace JalvoRia.ExcelCreator
{
	/// <summary>セル・罫線・文字列・図形の描画（描かないスタンドイン）</summary>
	public class Draw
	{
		public ViewGraphics ViewGraphics { get; set; }
		public Document Document { get; set; }
		public ExcelFileType ExcelFileType { get; set; }
		public bool NoDraw { get; set; }
		public bool MetaOut { get; set; }
		public double PageZoom { get; set; }
		public int Zoom { get; set; }
		public Point Offset { get; set; }
		public int CharWidth { get; set; }
		public void SetDpi(int x, int y) { }
		public void SetDefaultFont(string fontName, double fontPoint, int fontStyle, int underLine, int width) { }
		public Bitmap GetPatternBitmap(short pattern, int foreColor, int backColor) { return new Bitmap(8, 8); }
		public void PatternOut(Rectangle rc, int pattern, int foreColor, int backColor, bool fill) { }
		public void LineOut(int x1, int y1, int x2, int y2, int style, int color) { }
		public void TextOut(TextInfo[] textInfo, int count, Rectangle rc, Rectangle view, int trot, int alcV, int wrap, int alc, int shrink, int indent, Rectangle margin, int offset, bool headerFooter) { }
		public void TextOut(TextInfo[] textInfo, int count, Rectangle rc, Rectangle view, int trot, int alcV, int wrap, int alc, int shrink, int indent, Rectangle margin, int offset, bool headerFooter, bool isMetaDraw) { }
		public void DrawShape(ViewGraphics g, Rectangle rc, ShapeInfo shapeInfo, bool isMetaDraw) { }
		public void DrawGradation2(Rectangle rc, Point[] pt, int direction, int startPer, int endPer, Color startColor, Color endColor) { }
	}

	/// <summary>描画先（画面・印刷・メタファイル・PDF ページ）</summary>
	public class ViewGraphics
	{
		public ViewGraphics(Graphics g, int mode) { Graphics = g; GraphicsMode = mode; }
		public ViewGraphics(Graphics g, JalvoRia.PDF.Drawing.Graphics pdfGraphics, JalvoRia.PDF.Document pdfDocument, int mode) { Graphics = g; GraphicsMode = mode; }
		public Graphics Graphics { get; private set; }
		public int GraphicsMode { get; private set; }
		public ImageType ImageType { get; set; }
		public void DrawImage(object image, Type imageType, Rectangle rc) { }
		public static byte[] ResizeEmfToBmpBinary(byte[] emf, int width, int height) { return emf; }
	}

	/// <summary>PDF の書き出し（書かないスタンドイン）</summary>
	public class Writer
	{
		public Writer(JalvoRia.PDF.Document document, Stream stream) { }
		public void Flush() { }
		public void Close() { }
	}

	/// <summary>PDF の 1 ページを保存したときの通知（Stop で中止）</summary>
	public class PDFPageSavedEventArgs : EventArgs
	{
		public PDFPageSavedEventArgs(int now, int max) { Now = now; Max = max; }
		public int Now { get; private set; }
		public int Max { get; private set; }
		public bool Stop { get; set; }
	}

	/// <summary>Document の作業用ストリーム（数値と TextInfo 配列を順に書いて読む）</summary>
	public class WorkStream
	{
		private readonly Stream stream;
		private readonly BinaryWriter writer;
		private readonly BinaryReader reader;
		private readonly List<TextInfo[]> texts = new List<TextInfo[]>();

		public WorkStream() : this(new MemoryStream()) { }
		public WorkStream(string fileName, FileMode mode, FileAccess access) : this(new FileStream(fileName, mode, access)) { }
		private WorkStream(Stream s) { stream = s; writer = new BinaryWriter(s); reader = new BinaryReader(s); }

		public long Seek(long offset, SeekOrigin origin) { return stream.Seek(offset, origin); }
		public void Write(int data) { writer.Write(data); }
		public void Write(long data) { writer.Write(data); }
		public void Read(ref int data) { data = reader.ReadInt32(); }
		public void Read(ref long data) { data = reader.ReadInt64(); }
		// TextInfo 配列は番号（int）をストリームに書き、配列は手元に持つ
		public void WriteTextInfo(TextInfo[] textInfo) { writer.Write(texts.Count); writer.Write(textInfo.Length); texts.Add(textInfo); }
		public int GetTextInfoCount() { long p = stream.Position; reader.ReadInt32(); int n = reader.ReadInt32(); stream.Position = p; return n; }
		public void ReadTextInfo(TextInfo[] textInfo) { int i = reader.ReadInt32(); reader.ReadInt32(); Array.Copy(texts[i], textInfo, Math.Min(textInfo.Length, texts[i].Length)); }
		public void Close() { stream.Close(); }
	}

	/// <summary>画面のデバイスコンテキスト（ここではメモリ上のビットマップ）</summary>
	public class Hdc : IDisposable
	{
		private readonly Bitmap bitmap = new Bitmap(1, 1);
		private readonly Graphics graphics;
		public Hdc(string device) { graphics = Graphics.FromImage(bitmap); HDC = graphics.GetHdc(); }
		public IntPtr HDC { get; private set; }
		public void Release() { if (HDC != IntPtr.Zero) { graphics.ReleaseHdc(HDC); HDC = IntPtr.Zero; } }
		public void Dispose() { Release(); graphics.Dispose(); bitmap.Dispose(); }
	}

	/// <summary>拡張メタファイルのハンドル</summary>
	public class Henhmetafile : IDisposable
	{
		public Henhmetafile(IntPtr handle) { HENHMETAFILE = handle; }
		public IntPtr HENHMETAFILE { get; private set; }
		public void Dispose() { HENHMETAFILE = IntPtr.Zero; }
	}

	/// <summary>GetTextMetrics の結果</summary>
	[StructLayout(LayoutKind.Sequential, CharSet = CharSet.Unicode)]
	public struct TEXTMETRIC
	{
		public int tmHeight, tmAscent, tmDescent, tmInternalLeading, tmExternalLeading, tmAveCharWidth, tmMaxCharWidth, tmWeight, tmOverhang, tmDigitizedAspectX, tmDigitizedAspectY;
		public char tmFirstChar, tmLastChar, tmDefaultChar, tmBreakChar;
		public byte tmItalic, tmUnderlined, tmStruckOut, tmPitchAndFamily, tmCharSet;
	}

	/// <summary>印刷範囲のページ指定（"1-3,5" の形）</summary>
	public class FromTo
	{
		private readonly List<int[]> ranges = new List<int[]>();
		public FromTo(string area)
		{
			foreach (string part in (area ?? "").Split(','))
			{
				string[] ft = part.Split('-');
				int f, t;
				if (!int.TryParse(ft[0].Trim(), out f)) continue;
				if (ft.Length < 2 || !int.TryParse(ft[1].Trim(), out t)) t = f;
				ranges.Add(new[] { f, t });
			}
		}
		/// <summary>ページ番号（1 始まり）が範囲に入るか</summary>
		public bool Check(int page) { foreach (int[] r in ranges) if (r[0] <= page && page <= r[1]) return true; return false; }
	}

	/// <summary>ヘッダー・フッターの書式文字列の展開（文字列を出さないスタンドイン）</summary>
	internal static class Format
	{
		public static TextInfo[] FormatHeaderFooterString(string format, int section, int current, int all, string sheetName) { return null; }
	}

	/// <summary>用紙・フォントの表</summary>
	internal static class ExTools
	{
		/// <summary>用紙の大きさ（0.1mm）。表にない用紙は A4</summary>
		public static Size GetPaperSize(int paperKind)
		{
			switch (paperKind)
			{
				case 8: return new Size(2970, 4200);
				case 9: return new Size(2100, 2970);
				case 11: return new Size(1480, 2100);
				case 12: return new Size(2570, 3640);
				case 13: return new Size(1820, 2570);
				default: return new Size(2100, 2970);
			}
		}
		/// <summary>フォントの高さ（300dpi、ポイント × 10 から）</summary>
		public static int GetFontHeight(int point10) { return point10 * 300 / 720; }
	}

	/// <summary>数式の計算（値を出さないスタンドイン）</summary>
	public class ExecuteFormula
	{
		public delegate bool CellValue(string sheetName, int column, int row, out object value);
		public enum Errors { None = 0, InvalidCellFatalError = 1 }
		public bool ValidateMode { get; set; }
		public int ErrorNo { get; private set; }
		public void SetCellValue(CellValue cellValue) { }
		public void SetOffset(int x, int y) { }
		public void SetReferenceCell(int x, int y) { }
		public object Parse(string formula) { ErrorNo = (int)Errors.InvalidCellFatalError; return null; }
	}
}
