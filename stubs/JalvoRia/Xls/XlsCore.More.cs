// Stands in for the rest of JalvoRia.ExcelCreator.Xls.XlsCore (partial; see XlsCore.cs) as far as 003's
// CoreComponent/Creator and 015 call it beyond the app's Excel path: shapes and text boxes, 64-bit values,
// colour values, print/page read-back, breaks. No job of the program reaches these: the setters keep nothing,
// the getters give the "none" answer (empty, zero, not found).
using System;
using System.Drawing;
using JalvoRia.Xls;
using NPOI.SS.UserModel;

namespace JalvoRia.ExcelCreator.Xls
{
	public partial class XlsCore : IDisposable
	{
		public void Dispose() { if (book != null) { book.Close(); book = null; } }

		public long Int64 { get { return (long)Double; } set { Value = (double)value; } }
		public void Int642(long val, int attr) { Value = (double)val; }
		public int DataType { get { object v = Value; return v == null ? 0 : v is double ? 1 : v is bool ? 3 : 2; } }
				public bool IsProtectedSheet { get { return book != null && Sheet.Protect; } }
		public int GetFormatNo(int x, int y) { ICellPos(x, y); return AttrNo; }
		public string GetFormat(int x, int y) { ICellPos(x, y); return book == null ? "" : GetFormat(GetAttrDetails(AttrType.ATTR_FORMAT)); }
		private void ICellPos(int x, int y) { SetRange(x, y, x, y); }

		public void AddImage(string fileName, int sxoff, int syoff, int exoff, int eyoff, int width, int height, DrawValue drawValue, int rowOffset, int sheetNo)
		{
			using (Image image = Image.FromFile(fileName))
			using (var ms = new System.IO.MemoryStream())
			{
				image.Save(ms, System.Drawing.Imaging.ImageFormat.Png);
				AddImage(ms.ToArray(), width > 0 ? width : image.Width, height > 0 ? height : image.Height);
			}
		}
		public void AddImage(string fileName, int sxoff, int syoff, int exoff, int eyoff, int width, int height, DrawValue drawValue, int rowOffset, int sheetNo, string name)
		{
			AddImage(fileName, sxoff, syoff, exoff, eyoff, width, height, drawValue, rowOffset, sheetNo);
		}
		public void AddLine(int shapeType, int sxoff, int syoff, int exoff, int eyoff, int width, int height, DrawValue drawValue, int rowOffset, int sheetNo = 0) { }
		public void AddShape(int shapeType, int sxoff, int syoff, int exoff, int eyoff, int width, int height, DrawValue drawValue, int rowOffset, int sheetNo = 0) { }
		public void AddTextBox(int shapeType, string text, int sxoff, int syoff, int exoff, int eyoff, int width, int height, DrawValue drawValue, int rowOffset, int sheetNo = 0) { }
		public void DeleteImage(string name) { }
		public string[] ImageNames() { return new string[0]; }

		public void RowCopyEx(int sheetNo, int sy, int dy, int count) { }
		public void GetBreakCount(ref int vCount, ref int hCount) { vCount = hCount = 0; }
		public void GetVBreak(int[] breaks, int count) { }
		public void GetHBreak(int[] breaks, int count) { }
		public void GetHeaderFooter(ref string header, ref string footer) { header = footer = ""; }
		public void GetMargin(ref Rectangle margin, ref short header, ref short footer) { }
		public void GetPageMode2(ref int paperSize, ref int scale, ref int orientation, ref int resolution) { }
		public void GetPaperSize(ref int height, ref int width, ref string paperName) { }
		public void GetSheetMode(ref int order, ref int center) { }
		public Rectangle[] GetPrintArea() { return new Rectangle[0]; }
		public double GetRowHeight(int row) { if (book == null || row < 0) return 0; IRow r = Sheet.GetRow(row); return r == null ? Sheet.DefaultRowHeightInPoints : r.HeightInPoints; }
		public int GetColWidth(int col) { return book == null || col < 0 ? 0 : (int)Sheet.GetColumnWidth(col); }
		public bool IsKeyword(string s) { return !string.IsNullOrEmpty(Keyword) && s != null && s.StartsWith(Keyword, StringComparison.Ordinal); }

		/// <summary>A1 形式の範囲（"B2", "$B$2:C5"）を列・行（0 始まり）に分ける。相対参照なら印が true</summary>
		public static bool XlsSharedA1toXYW(string a1, ref int sx, ref int sy, ref int ex, ref int ey, ref int sRelative, ref int eRelative)
		{
			if (string.IsNullOrEmpty(a1)) return false;
			string[] parts = a1.Split(':');
			try
			{
				var s = new NPOI.SS.Util.CellReference(parts[0]);
				var e = new NPOI.SS.Util.CellReference(parts.Length > 1 ? parts[1] : parts[0]);
				sx = s.Col; sy = s.Row; ex = e.Col; ey = e.Row;
				sRelative = !s.IsColAbsolute && !s.IsRowAbsolute ? 1 : 0;
				eRelative = !e.IsColAbsolute && !e.IsRowAbsolute ? 1 : 0;
				return true;
			}
			catch (Exception) { return false; }
		}
	}
}
