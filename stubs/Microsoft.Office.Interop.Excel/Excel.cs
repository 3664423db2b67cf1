// Stands in for the Microsoft.Office.Interop.Excel types the program uses beyond 016's interface files
// (Application, Workbooks, Workbook, Worksheet, Range, Borders/Border, Characters, Font, Validation,
// ChartObjects/ChartObject, Chart and the collections behind 016's chart interfaces, the Xl* enums).
// Excel is a host program that is not here: this is a plain stand-in. Where the code opens, changes and
// saves a workbook it hands on to NPOI, so the file really changes (values, character colours, borders,
// validation lists, row AutoFit, ShrinkToFit, Locked, row deletion, sheet protection without password). Window
// and chart calls and Unprotect are accepted without effect.
using System;
using System.Collections;
using System.Collections.Generic;
using System.IO;
using System.Reflection;
using System.Runtime.CompilerServices;
using System.Runtime.InteropServices;
using NPOI.SS.UserModel;
using NPOI.SS.Util;
using NpoiBorder = NPOI.SS.UserModel.BorderStyle;

namespace Microsoft.Office.Interop.Excel
{
	public enum XlBordersIndex
	{
		xlDiagonalDown = 5, xlDiagonalUp = 6, xlEdgeLeft = 7, xlEdgeTop = 8, xlEdgeBottom = 9, xlEdgeRight = 10,
		xlInsideVertical = 11, xlInsideHorizontal = 12,
	}
	public enum XlLineStyle
	{
		xlContinuous = 1, xlDash = -4115, xlDashDot = 4, xlDashDotDot = 5, xlDot = -4118, xlDouble = -4119,
		xlSlantDashDot = 13, xlLineStyleNone = -4142,
	}
	public enum XlBorderWeight { xlHairline = 1, xlThin = 2, xlMedium = -4138, xlThick = 4 }
	public enum XlDVType
	{
		xlValidateInputOnly = 0, xlValidateWholeNumber = 1, xlValidateDecimal = 2, xlValidateList = 3,
		xlValidateDate = 4, xlValidateTime = 5, xlValidateTextLength = 6, xlValidateCustom = 7,
	}
	public enum XlDVAlertStyle { xlValidAlertStop = 1, xlValidAlertWarning = 2, xlValidAlertInformation = 3 }
	public enum XlFormatConditionOperator
	{
		xlBetween = 1, xlNotBetween = 2, xlEqual = 3, xlNotEqual = 4, xlGreater = 5, xlLess = 6,
		xlGreaterEqual = 7, xlLessEqual = 8,
	}

	/// <summary>Excel（CLSID 00024500-…）の代わり。Workbooks.Open でファイルを NPOI で開く。</summary>
	[ProgId("Excel.Application")]
	[Guid("00024500-0000-0000-C000-000000000046")]
	[ComVisible(true)]
	public class Application
	{
		public Application() { Workbooks = new Workbooks(); }
		public Workbooks Workbooks { get; private set; }
		public bool Visible { get; set; }
		public bool DisplayAlerts { get; set; }
		public bool ScreenUpdating { get; set; }
		/// <summary>開いたままのブックを保存せずに閉じる。</summary>
		public void Quit() { Workbooks.CloseAll(); }
	}

	public class Workbooks : IEnumerable
	{
		private readonly List<Workbook> books = new List<Workbook>();
		/// <summary>
		/// Every optional argument is ignored here, Password and ReadOnly included. Excel uses them
		/// to open an encrypted workbook with Password and to open a book read-only with ReadOnly.
		/// </summary>
		public Workbook Open(string Filename, [Optional] object UpdateLinks, [Optional] object ReadOnly, [Optional] object Format,
			[Optional] object Password, [Optional] object WriteResPassword, [Optional] object IgnoreReadOnlyRecommended)
		{
			var wb = new Workbook(Filename);
			books.Add(wb);
			return wb;
		}
		public int Count { get { return books.Count; } }
		internal void CloseAll() { books.Clear(); }
		public IEnumerator GetEnumerator() { return books.GetEnumerator(); }
	}

	public class Workbook
	{
		internal readonly IWorkbook Book;
		internal readonly Dictionary<string, Validation> Validations = new Dictionary<string, Validation>();
		private readonly string path;

		internal Workbook(string fileName)
		{
			path = fileName;
			Book = WorkbookFactory.Create(new MemoryStream(File.ReadAllBytes(fileName)));
			Worksheets = new SheetsCollection(this);
		}
		public Sheets Worksheets { get; private set; }
		public Sheets Sheets { get { return Worksheets; } }
		public string FullName { get { return path; } }

		/// <summary>入力規則を反映してファイルへ書き戻す。</summary>
		public void Save()
		{
			foreach (Validation v in Validations.Values) v.Apply();
			Validations.Clear();
			using (var fs = new FileStream(path, FileMode.Create, FileAccess.Write)) Book.Write(fs, true);
		}
		/// <summary>
		/// Filename and RouteWorkbook are ignored, and the book stays in Workbooks. Excel saves
		/// under Filename when it is given and removes a closed workbook from the collection.
		/// </summary>
		public void Close([Optional] object SaveChanges, [Optional] object Filename, [Optional] object RouteWorkbook)
		{
			if (SaveChanges is bool && (bool)SaveChanges) Save();
		}
	}

	internal class SheetsCollection : Sheets
	{
		private readonly Workbook owner;
		private readonly Dictionary<int, Worksheet> cache = new Dictionary<int, Worksheet>();
		internal SheetsCollection(Workbook wb) { owner = wb; }

		/// <summary>1 始まりの番号またはシート名</summary>
		public object get_Item(object Index)
		{
			int i = Index is string ? owner.Book.GetSheetIndex((string)Index) : Convert.ToInt32(Index) - 1;
			if (i < 0 || i >= owner.Book.NumberOfSheets) throw new COMException("Invalid index.");
			Worksheet ws;
			if (!cache.TryGetValue(i, out ws)) cache[i] = ws = new Worksheet(owner, owner.Book.GetSheetAt(i));
			return ws;
		}
		[IndexerName("_Default")]
		public object this[object Index] { get { return get_Item(Index); } }
		public int Count { get { return owner.Book.NumberOfSheets; } }
		public IEnumerator GetEnumerator()
		{
			for (int i = 1; i <= Count; i++) yield return get_Item(i);
		}
	}

	public class Worksheet : _Worksheet
	{
		internal readonly Workbook Owner;
		internal readonly ISheet Sheet;
		internal Worksheet(Workbook owner, ISheet sheet) { Owner = owner; Sheet = sheet; }

		public string Name { get { return Sheet.SheetName; } }
		public void Activate() { Owner.Book.SetActiveSheet(Owner.Book.GetSheetIndex(Sheet)); }
		/// <summary>
		/// Does nothing here, whereas Excel removes the sheet's protection.
		/// </summary>
		public void Unprotect([Optional] object Password) { }
		/// <summary>シートの保護（.xlsx のみ。Contents 既定 True でセルも、DrawingObjects・Scenarios で図形・シナリオも保護。パスワードは付けない）</summary>
		public void Protect([Optional] object Password, [Optional] object DrawingObjects, [Optional] object Contents,
			[Optional] object Scenarios, [Optional] object UserInterfaceOnly)
		{
			// Password and UserInterfaceOnly are ignored. A sheet that is not an XSSF (.xlsx)
			// sheet is left unprotected, whereas Excel applies the password and protects either
			// format.
			var x = Sheet as NPOI.XSSF.UserModel.XSSFSheet;
			if (x == null) return;
			if (!(Contents is bool) || (bool)Contents) x.EnableLocking();
			if (DrawingObjects is bool) x.LockObjects((bool)DrawingObjects);
			if (Scenarios is bool) x.LockScenarios((bool)Scenarios);
		}
		/// <summary>引数なしなら ChartObjects、名前・番号ならその ChartObject（グラフは変更しない）。</summary>
		public object ChartObjects([Optional] object Index)
		{
			var all = new ChartObjects(this);
			if (Index == null || Index is Missing) return all;
			return all.Item(Index);
		}
		/// <summary>シート全体（Cells(r, c) で 1 始まりのセル）</summary>
		public Range Cells { get { return new Range(this, 0, 0, 1048575, 16383); } }
		/// <summary>
		/// Rows is the whole-sheet range, so Rows[3] is the single cell A3 and its Delete only
		/// blanks that cell. In Excel, Rows[3] is row 3 and Delete removes the row.
		/// </summary>
		public Range Rows { get { return Cells; } }
		/// <summary>"A1" / "A1:B2" / "3:10" / 名前、または 2 つの Range の間</summary>
		public Range Range(object Cell1, [Optional] object Cell2)
		{
			Range a = Cell1 as Range ?? Parse(Convert.ToString(Cell1));
			if (Cell2 == null || Cell2 is Missing) return a;
			Range b = Cell2 as Range ?? Parse(Convert.ToString(Cell2));
			return new Range(this, Math.Min(a.R1, b.R1), Math.Min(a.C1, b.C1), Math.Max(a.R2, b.R2), Math.Max(a.C2, b.C2));
		}
		public Range this[object Cell1] { get { return Range(Cell1); } }

		private Range Parse(string address)
		{
			string s = address.Replace("$", "").ToUpperInvariant();
			string[] p = s.Split(':');
			if (p.Length == 2 && IsDigits(p[0]) && IsDigits(p[1]))
				return new Range(this, int.Parse(p[0]) - 1, 0, int.Parse(p[1]) - 1, 16383, true);
			IName name = Owner.Book.GetName(address);
			if (name != null) s = name.RefersToFormula.Substring(name.RefersToFormula.LastIndexOf('!') + 1).Replace("$", "");
			CellRangeAddress r = CellRangeAddress.ValueOf(s);
			return new Range(this, r.FirstRow, r.FirstColumn, r.LastRow, r.LastColumn);
		}
		private static bool IsDigits(string s) { if (s.Length == 0) return false; foreach (char c in s) if (!char.IsDigit(c)) return false; return true; }
	}

	/// <summary>セル範囲（0 始まり）。値・書式の変更はその場で NPOI のブックに入る。</summary>
	public class Range : IEnumerable
	{
		internal readonly Worksheet Ws;
		internal readonly int R1, C1, R2, C2;
		private readonly bool wholeRows;
		internal Range(Worksheet ws, int r1, int c1, int r2, int c2, bool rows = false) { Ws = ws; R1 = r1; C1 = c1; R2 = r2; C2 = c2; wholeRows = rows; }

		private ISheet Sheet { get { return Ws.Sheet; } }
		private IWorkbook Book { get { return Ws.Owner.Book; } }

		/// <summary>範囲の左上を (1,1) とするセル</summary>
		[IndexerName("_Default")]
		public Range this[object RowIndex, [Optional] object ColumnIndex]
		{
			get
			{
				int r = R1 + Convert.ToInt32(RowIndex) - 1;
				// With one index the offset runs down column C1 only. Excel's Range.Item with one
				// index counts across the range's columns first, then down.
				int c = C1 + ((ColumnIndex == null || ColumnIndex is Missing) ? 0 : Convert.ToInt32(ColumnIndex) - 1);
				return new Range(Ws, r, c, r, c);
			}
		}
		public Range Item(object RowIndex, [Optional] object ColumnIndex) { return this[RowIndex, ColumnIndex]; }
		public Range Rows { get { return this; } }
		public Range Cells { get { return this; } }
		public int Row { get { return R1 + 1; } }
		public int Column { get { return C1 + 1; } }

		/// <summary>
		/// Only the top-left cell is read, and a date-formatted cell gives its double serial. Excel
		/// returns a 2-D array for a multi-cell range and a DateTime from Value.
		/// </summary>
		public object Value
		{
			get
			{
				ICell cell = GetCell(R1, C1, false);
				if (cell == null) return null;
				switch (cell.CellType == CellType.Formula ? cell.CachedFormulaResultType : cell.CellType)
				{
					case CellType.Numeric: return cell.NumericCellValue;
					case CellType.String: return cell.StringCellValue;
					case CellType.Boolean: return cell.BooleanCellValue;
					default: return null;
				}
			}
			set
			{
				ForEach(cell =>
				{
					if (value == null) cell.SetBlank();
					else if (value is string) cell.SetCellValue((string)value);
					else if (value is bool) cell.SetCellValue((bool)value);
					else cell.SetCellValue(Convert.ToDouble(value));
				});
			}
		}
		public object Value2 { get { return Value; } set { Value = value; } }

		public Borders Borders { get { return new Borders(this); } }
		public Characters Characters([Optional] object Start, [Optional] object Length)
		{
			int s = (Start == null || Start is Missing) ? 1 : Convert.ToInt32(Start);
			int l = (Length == null || Length is Missing) ? -1 : Convert.ToInt32(Length);
			return new Characters(this, s, l);
		}
		public Font Font { get { return new Characters(this, 1, -1).Font; } }
		public bool ShrinkToFit
		{
			get { ICell c = GetCell(R1, C1, false); return c != null && c.CellStyle.ShrinkToFit; }
			set { ModifyStyle(st => st.ShrinkToFit = value); }
		}
		public bool WrapText
		{
			get { ICell c = GetCell(R1, C1, false); return c != null && c.CellStyle.WrapText; }
			set { ModifyStyle(st => st.WrapText = value); }
		}
		public bool Locked
		{
			get { ICell c = GetCell(R1, C1, false); return c == null || c.CellStyle.IsLocked; }
			set { ModifyStyle(st => st.IsLocked = value); }
		}
		/// <summary>範囲の入力規則（同じ範囲なら同じもの。ブックの保存時に書き込まれる）</summary>
		public Validation Validation
		{
			get
			{
				string key = Sheet.SheetName + "!" + R1 + "," + C1 + ":" + R2 + "," + C2;
				Validation v;
				if (!Ws.Owner.Validations.TryGetValue(key, out v)) Ws.Owner.Validations[key] = v = new Validation(this);
				return v;
			}
		}

		/// <summary>行の高さを文字の行数に合わせる（折り返しは列幅から見積もる）。</summary>
		public object AutoFit()
		{
			// Excel measures the rendered text; this is only an estimate. It counts string cells
			// only, at about 11 points per 256 width units per character (full-width counts two),
			// and 1.35 times the font height per line, never below the default height. Example:
			// width 2560 with an 11-point font gives 10 characters per line, so 25 wrapped
			// characters make 3 lines, or 44.55 points.
			for (int r = R1; r <= Math.Min(R2, Sheet.LastRowNum); r++)
			{
				IRow row = Sheet.GetRow(r);
				if (row == null) continue;
				double height = Sheet.DefaultRowHeightInPoints;
				foreach (ICell cell in row)
				{
					if (cell.CellType != CellType.String) continue;
					IFont f = cell.CellStyle.GetFont(Book);
					double colChars = Math.Max(1, Sheet.GetColumnWidth(cell.ColumnIndex) / 256.0 * 11.0 / Math.Max(1, f.FontHeightInPoints));
					int lines = 0;
					foreach (string part in cell.StringCellValue.Replace("\r", "").Split('\n'))
					{
						int w = 0;
						foreach (char ch in part) w += ch < 0x100 ? 1 : 2;
						lines += cell.CellStyle.WrapText ? Math.Max(1, (int)Math.Ceiling(w / colChars)) : 1;
					}
					height = Math.Max(height, lines * f.FontHeightInPoints * 1.35);
				}
				row.HeightInPoints = (float)height;
			}
			return true;
		}

		/// <summary>行全体の範囲は行を削除して詰める。それ以外はセルを空にする。</summary>
		public object Delete([Optional] object Shift)
		{
			// Shift is ignored. Outside whole-row ranges the cells are only blanked, whereas Excel
			// removes them and shifts the neighbouring cells up or left.
			if (wholeRows)
			{
				int count = R2 - R1 + 1;
				for (int i = Sheet.NumMergedRegions - 1; i >= 0; i--)
				{
					CellRangeAddress m = Sheet.GetMergedRegion(i);
					if (m.FirstRow >= R1 && m.LastRow <= R2) Sheet.RemoveMergedRegion(i);
				}
				for (int r = R1; r <= R2; r++) { IRow row = Sheet.GetRow(r); if (row != null) Sheet.RemoveRow(row); }
				if (Sheet.LastRowNum > R2) Sheet.ShiftRows(R2 + 1, Sheet.LastRowNum, -count, true, false);
			}
			else ForEach(cell => cell.SetBlank());
			return true;
		}
		public object Select([Optional] object Replace) { Sheet.ActiveCell = new CellAddress(R1, C1); return true; }
		public object Activate() { return Select(); }
		public IEnumerator GetEnumerator()
		{
			for (int r = R1; r <= R2; r++) for (int c = C1; c <= C2; c++) yield return new Range(Ws, r, c, r, c);
		}

		internal ICell GetCell(int r, int c, bool create)
		{
			IRow row = Sheet.GetRow(r) ?? (create ? Sheet.CreateRow(r) : null);
			if (row == null) return null;
			return row.GetCell(c) ?? (create ? row.CreateCell(c) : null);
		}
		private void ForEach(Action<ICell> action)
		{
			for (int r = R1; r <= R2; r++) for (int c = C1; c <= C2; c++) action(GetCell(r, c, true));
		}
		internal void ModifyStyle(Action<ICellStyle> modify) { ModifyStyle(modify, R1, C1, R2, C2); }
		internal void ModifyStyle(Action<ICellStyle> modify, int r1, int c1, int r2, int c2)
		{
			for (int r = r1; r <= r2; r++)
				for (int c = c1; c <= c2; c++)
				{
					ICell cell = GetCell(r, c, true);
					ICellStyle st = Book.CreateCellStyle();
					st.CloneStyleFrom(cell.CellStyle);
					modify(st);
					cell.CellStyle = st;
				}
		}
	}

	public class Borders
	{
		private readonly Range range;
		internal Borders(Range r) { range = r; }
		[IndexerName("_Default")]
		public Border this[XlBordersIndex Index] { get { return new Border(range, Index); } }
		public Border Item(XlBordersIndex Index) { return this[Index]; }
	}

	/// <summary>範囲の一辺の罫線。ColorIndex・LineStyle・Weight を設定するとその辺のセルの罫線が変わる。</summary>
	public class Border
	{
		private readonly Range range;
		private readonly XlBordersIndex index;
		internal Border(Range r, XlBordersIndex i) { range = r; index = i; }

		public object ColorIndex
		{
			get { return Current().Color - 7; }
			set { int ci = Convert.ToInt32(value); Set(null, null, (short)(ci > 0 && ci <= 56 ? ci + 7 : 64)); }
		}
		public object LineStyle
		{
			get { return (int)ToExcel(Current().Style).Key; }
			set { Set((XlLineStyle)Convert.ToInt32(value), null, null); }
		}
		public object Weight
		{
			get { return (int)ToExcel(Current().Style).Value; }
			set { Set(null, (XlBorderWeight)Convert.ToInt32(value), null); }
		}

		private struct Side { public NpoiBorder Style; public short Color; }

		private Side Current()
		{
			int r = index == XlBordersIndex.xlEdgeBottom ? range.R2 : range.R1;
			int c = index == XlBordersIndex.xlEdgeRight ? range.C2 : range.C1;
			ICell cell = range.GetCell(r, c, false);
			var s = new Side { Style = NpoiBorder.None, Color = 64 };
			if (cell == null) return s;
			Read(cell.CellStyle, ref s);
			return s;
		}
		private void Read(ICellStyle st, ref Side s)
		{
			switch (index)
			{
				case XlBordersIndex.xlEdgeTop: case XlBordersIndex.xlInsideHorizontal: s.Style = st.BorderTop; s.Color = st.TopBorderColor; break;
				case XlBordersIndex.xlEdgeBottom: s.Style = st.BorderBottom; s.Color = st.BottomBorderColor; break;
				case XlBordersIndex.xlEdgeLeft: case XlBordersIndex.xlInsideVertical: s.Style = st.BorderLeft; s.Color = st.LeftBorderColor; break;
				case XlBordersIndex.xlEdgeRight: s.Style = st.BorderRight; s.Color = st.RightBorderColor; break;
				default: s.Style = st.BorderDiagonalLineStyle; s.Color = st.BorderDiagonalColor; break;
			}
		}

		private void Set(XlLineStyle? ls, XlBorderWeight? w, short? color)
		{
			int r1 = range.R1, c1 = range.C1, r2 = range.R2, c2 = range.C2;
			switch (index)
			{
				case XlBordersIndex.xlEdgeTop: r2 = r1; break;
				case XlBordersIndex.xlEdgeBottom: r1 = r2; break;
				case XlBordersIndex.xlEdgeLeft: c2 = c1; break;
				case XlBordersIndex.xlEdgeRight: c1 = c2; break;
				case XlBordersIndex.xlInsideHorizontal: r1++; break;
				case XlBordersIndex.xlInsideVertical: c1++; break;
			}
			if (r1 > r2 || c1 > c2) return;
			range.ModifyStyle(st =>
			{
				var s = new Side();
				Read(st, ref s);
				var ex = ToExcel(s.Style);
				NpoiBorder style = ToNpoi(ls ?? ex.Key, w ?? ex.Value);
				// 線のない辺に色・太さだけ付けると Excel と同じく実線になる
				if (s.Style == NpoiBorder.None && ls == null) style = ToNpoi(XlLineStyle.xlContinuous, w ?? XlBorderWeight.xlThin);
				short col = color ?? s.Color;
				switch (index)
				{
					case XlBordersIndex.xlEdgeTop: case XlBordersIndex.xlInsideHorizontal: st.BorderTop = style; st.TopBorderColor = col; break;
					case XlBordersIndex.xlEdgeBottom: st.BorderBottom = style; st.BottomBorderColor = col; break;
					case XlBordersIndex.xlEdgeLeft: case XlBordersIndex.xlInsideVertical: st.BorderLeft = style; st.LeftBorderColor = col; break;
					case XlBordersIndex.xlEdgeRight: st.BorderRight = style; st.RightBorderColor = col; break;
					default:
						st.BorderDiagonalLineStyle = style; st.BorderDiagonalColor = col;
						st.BorderDiagonal = index == XlBordersIndex.xlDiagonalDown ? BorderDiagonal.Backward : BorderDiagonal.Forward;
						break;
				}
			}, r1, c1, r2, c2);
		}

		private static NpoiBorder ToNpoi(XlLineStyle ls, XlBorderWeight w)
		{
			bool medium = w == XlBorderWeight.xlMedium || w == XlBorderWeight.xlThick;
			switch (ls)
			{
				case XlLineStyle.xlLineStyleNone: return NpoiBorder.None;
				case XlLineStyle.xlDash: return medium ? NpoiBorder.MediumDashed : NpoiBorder.Dashed;
				case XlLineStyle.xlDot: return NpoiBorder.Dotted;
				case XlLineStyle.xlDashDot: return medium ? NpoiBorder.MediumDashDot : NpoiBorder.DashDot;
				case XlLineStyle.xlDashDotDot: return medium ? NpoiBorder.MediumDashDotDot : NpoiBorder.DashDotDot;
				case XlLineStyle.xlSlantDashDot: return NpoiBorder.SlantedDashDot;
				case XlLineStyle.xlDouble: return NpoiBorder.Double;
				default:
					switch (w)
					{
						case XlBorderWeight.xlHairline: return NpoiBorder.Hair;
						case XlBorderWeight.xlMedium: return NpoiBorder.Medium;
						case XlBorderWeight.xlThick: return NpoiBorder.Thick;
						default: return NpoiBorder.Thin;
					}
			}
		}
		private static KeyValuePair<XlLineStyle, XlBorderWeight> ToExcel(NpoiBorder b)
		{
			XlLineStyle ls = XlLineStyle.xlContinuous; XlBorderWeight w = XlBorderWeight.xlThin;
			switch (b)
			{
				case NpoiBorder.None: ls = XlLineStyle.xlLineStyleNone; break;
				case NpoiBorder.Hair: w = XlBorderWeight.xlHairline; break;
				case NpoiBorder.Medium: w = XlBorderWeight.xlMedium; break;
				case NpoiBorder.Thick: w = XlBorderWeight.xlThick; break;
				case NpoiBorder.Dashed: ls = XlLineStyle.xlDash; break;
				case NpoiBorder.MediumDashed: ls = XlLineStyle.xlDash; w = XlBorderWeight.xlMedium; break;
				case NpoiBorder.Dotted: ls = XlLineStyle.xlDot; break;
				case NpoiBorder.DashDot: ls = XlLineStyle.xlDashDot; break;
				case NpoiBorder.MediumDashDot: ls = XlLineStyle.xlDashDot; w = XlBorderWeight.xlMedium; break;
				case NpoiBorder.DashDotDot: ls = XlLineStyle.xlDashDotDot; break;
				case NpoiBorder.MediumDashDotDot: ls = XlLineStyle.xlDashDotDot; w = XlBorderWeight.xlMedium; break;
				case NpoiBorder.SlantedDashDot: ls = XlLineStyle.xlSlantDashDot; break;
				case NpoiBorder.Double: ls = XlLineStyle.xlDouble; break;
			}
			return new KeyValuePair<XlLineStyle, XlBorderWeight>(ls, w);
		}
	}

	/// <summary>セルの文字列の一部（Start は 1 始まり）</summary>
	public class Characters
	{
		internal readonly Range Range;
		internal readonly int Start, Length;
		internal Characters(Range r, int start, int length) { Range = r; Start = start; Length = length; }
		public Font Font { get { return new Font(this); } }
		public string Text
		{
			get
			{
				string s = Convert.ToString(Range.Value) ?? "";
				int from = Math.Min(s.Length, Math.Max(0, Start - 1));
				return Length < 0 ? s.Substring(from) : s.Substring(from, Math.Min(Length, s.Length - from));
			}
		}
	}

	/// <summary>文字の書式。ColorIndex などを設定するとその文字だけに別のフォントが付く。</summary>
	public class Font
	{
		private readonly Characters chars;
		internal Font(Characters c) { chars = c; }

		public object ColorIndex { set { int ci = Convert.ToInt32(value); short c = (short)(ci > 0 && ci <= 56 ? ci + 7 : 0x7FFF); Apply(f => f.Color = c); } }
		public object Bold { set { bool b = Convert.ToBoolean(value); Apply(f => f.IsBold = b); } }
		public object Size { set { double p = Convert.ToDouble(value); Apply(f => f.FontHeightInPoints = p); } }

		/// <summary>
		/// Only string cells change, through a rich-text run rather than the cell style, so number
		/// and empty cells keep their font. Excel formats any cell.
		/// </summary>
		private void Apply(Action<IFont> modify)
		{
			Range r = chars.Range;
			IWorkbook book = r.Ws.Owner.Book;
			for (int row = r.R1; row <= r.R2; row++)
				for (int col = r.C1; col <= r.C2; col++)
				{
					ICell cell = r.GetCell(row, col, false);
					if (cell == null || cell.CellType != CellType.String) continue;
					IRichTextString rts = cell.RichStringCellValue;
					int len = rts.Length;
					int from = Math.Max(0, chars.Start - 1);
					int to = chars.Length < 0 ? len : Math.Min(len, from + chars.Length);
					if (from >= to) continue;
					IFont baseFont = cell.CellStyle.GetFont(book);
					IFont f = book.CreateFont();
					f.FontName = baseFont.FontName; f.FontHeight = baseFont.FontHeight; f.Color = baseFont.Color;
					f.IsBold = baseFont.IsBold; f.IsItalic = baseFont.IsItalic; f.Underline = baseFont.Underline;
					f.Charset = baseFont.Charset;
					modify(f);
					rts.ApplyFont(from, to, f);
					cell.SetCellValue(rts);
				}
		}
	}

	/// <summary>入力規則。Add の後に ErrorMessage などを設定でき、ブックの保存時にシートへ書き込まれる。</summary>
	public class Validation
	{
		private readonly Range range;
		private bool added;
		private XlDVType type;
		private XlDVAlertStyle alert;
		private XlFormatConditionOperator op;
		private string formula1, formula2;
		internal Validation(Range r) { range = r; ShowError = true; }

		public string ErrorMessage { get; set; }
		public string ErrorTitle { get; set; }
		public string InputMessage { get; set; }
		public string InputTitle { get; set; }
		public bool ShowError { get; set; }
		public bool ShowInput { get; set; }
		public bool IgnoreBlank { get; set; }

		public void Add(XlDVType Type, [Optional] object AlertStyle, [Optional] object Operator, [Optional] object Formula1, [Optional] object Formula2)
		{
			added = true;
			type = Type;
			alert = (AlertStyle == null || AlertStyle is Missing) ? XlDVAlertStyle.xlValidAlertStop : (XlDVAlertStyle)Convert.ToInt32(AlertStyle);
			op = (Operator == null || Operator is Missing) ? XlFormatConditionOperator.xlBetween : (XlFormatConditionOperator)Convert.ToInt32(Operator);
			formula1 = (Formula1 == null || Formula1 is Missing) ? null : Convert.ToString(Formula1);
			formula2 = (Formula2 == null || Formula2 is Missing) ? null : Convert.ToString(Formula2);
			IgnoreBlank = true;
		}
		/// <summary>
		/// Only drops this object's pending rule, and a rule already in the sheet stays. Excel
		/// removes the range's validation.
		/// </summary>
		public void Delete() { added = false; }

		internal void Apply()
		{
			if (!added) return;
			ISheet sheet = range.Ws.Sheet;
			IDataValidationHelper helper = sheet.GetDataValidationHelper();
			string f1 = formula1 == null ? null : formula1.TrimStart('=');
			string f2 = formula2 == null ? null : formula2.TrimStart('=');
			int nop = (int)op - 1; // OperatorType: BETWEEN=0 … LESS_OR_EQUAL=7
			IDataValidationConstraint c;
			// Date, time and input-only types become a custom constraint from Formula1 without the
			// operator, unlike Excel's date and time comparisons.
			switch (type)
			{
				case XlDVType.xlValidateList:
					c = formula1 != null && formula1.StartsWith("=") ? helper.CreateFormulaListConstraint(f1) : helper.CreateExplicitListConstraint(f1.Split(','));
					break;
				case XlDVType.xlValidateTextLength: c = helper.CreateTextLengthConstraint(nop, f1, f2); break;
				case XlDVType.xlValidateWholeNumber: c = helper.CreateNumericConstraint(ValidationType.INTEGER, nop, f1, f2); break;
				case XlDVType.xlValidateDecimal: c = helper.CreateNumericConstraint(ValidationType.DECIMAL, nop, f1, f2); break;
				default: c = helper.CreateCustomConstraint(f1); break;
			}
			IDataValidation dv = helper.CreateValidation(c, new CellRangeAddressList(range.R1, range.R2, range.C1, range.C2));
			dv.ErrorStyle = alert == XlDVAlertStyle.xlValidAlertStop ? 0 : (alert == XlDVAlertStyle.xlValidAlertWarning ? 1 : 2);
			dv.ShowErrorBox = ShowError;
			dv.EmptyCellAllowed = IgnoreBlank;
			if (ErrorTitle != null || ErrorMessage != null) dv.CreateErrorBox(ErrorTitle ?? "", ErrorMessage ?? "");
			if (InputTitle != null || InputMessage != null) { dv.CreatePromptBox(InputTitle ?? "", InputMessage ?? ""); dv.ShowPromptBox = ShowInput; }
			sheet.AddValidationData(dv);
		}
	}

	/// <summary>シート上のグラフ（名前・番号で取り出せるが、変更は何もしない）</summary>
	public class ChartObjects : IEnumerable
	{
		private readonly Worksheet ws;
		internal ChartObjects(Worksheet w) { ws = w; }
		public int Count
		{
			get
			{
				var d = ws.Sheet.DrawingPatriarch as NPOI.XSSF.UserModel.XSSFDrawing;
				// Only charts of an XSSF drawing are counted, so a .xls sheet reports 0 where
				// Excel counts its charts.
				return d == null ? 0 : d.GetCharts().Count;
			}
		}
		/// <summary>
		/// Any index gives a new object carrying the index as its name, even past Count or for an
		/// unknown name, whereas Excel raises an error.
		/// </summary>
		public ChartObjectImpl Item(object Index) { return new ChartObjectImpl(Convert.ToString(Index)); }
		public IEnumerator GetEnumerator() { for (int i = 1; i <= Count; i++) yield return Item(i); }
	}

	public class ChartObjectImpl : ChartObject
	{
		internal ChartObjectImpl(string name) { Name = name; Chart = new Chart(); }
		public string Name { get; private set; }
		public object Activate() { return true; }
		public Chart Chart { get; private set; }
		public object Delete() { return true; }
	}

	public class Chart : _Chart
	{
		public object SeriesCollection([Optional] object Index)
		{
			var all = new SeriesCollectionImpl();
			if (Index == null || Index is Missing) return all;
			return all.Item(Index);
		}
	}

	internal class SeriesCollectionImpl : SeriesCollection
	{
		public Series Item(object Index) { return new SeriesImpl(); }
		public Series _Default(object Index) { return Item(Index); }
		public int Count { get { return 0; } }
		public IEnumerator GetEnumerator() { yield break; }
	}

	internal class SeriesImpl : Series
	{
		public object Points([Optional] object Index)
		{
			var all = new PointsImpl();
			if (Index == null || Index is Missing) return all;
			return all.Item(Convert.ToInt32(Index));
		}
	}

	internal class PointsImpl : Points
	{
		public int Count { get { return 0; } }
		/// <summary>
		/// Each call gives a new point, so a DataLabel Text or position set on it is lost and never
		/// reaches the workbook. Excel changes the chart instead.
		/// </summary>
		public Point Item(int Index) { return new PointImpl(); }
		public Point _Default(int Index) { return Item(Index); }
		public IEnumerator GetEnumerator() { yield break; }
	}

	internal class PointImpl : Point
	{
		private readonly DataLabelImpl label = new DataLabelImpl();
		public DataLabel DataLabel { get { return label; } }
	}

	internal class DataLabelImpl : DataLabel
	{
		public string Text { get; set; }
		public double Top { get; set; }
		public double Left { get; set; }
	}

	/// <summary>053 が位置を変える DataLabel.Left（016 の DataLabel に足す部分）</summary>
	public partial interface DataLabel
	{
		double Left { get; set; }
	}
}

namespace Microsoft.Office.Interop.Excel
{
	/// <summary>
	/// 016's interface files carry [TypeIdentifier] (they were embedded NoPIA copies). This attribute of the
	/// same name in their own namespace takes that name over, so the interfaces become ordinary types of this
	/// stand-in assembly that other projects can reference.
	/// </summary>
	[AttributeUsage(AttributeTargets.Interface | AttributeTargets.Class | AttributeTargets.Struct | AttributeTargets.Enum | AttributeTargets.Delegate)]
	internal sealed class TypeIdentifierAttribute : Attribute { }
}

/// <summary>Sheets.Item(i) の形の呼び出し用（どの名前空間からも見えるよう既定の名前空間に置く）</summary>
public static class ExcelSheetsExtensions
{
	public static object Item(this Microsoft.Office.Interop.Excel.Sheets sheets, object Index) { return sheets.get_Item(Index); }
}
