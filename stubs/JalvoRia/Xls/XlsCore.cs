// Stands in for JalvoRia.ExcelCreator.Xls.XlsCore, the component's missing workbook engine that every
// XlsCreator/Cell/CellAttr member calls. This replacement works on the real file through NPOI (.xlsx and
// .xls): open (from a template), cell values, styles (font, colour, alignment, borders, fill, format, wrap,
// lock), merges, row heights, column widths, sheet add/copy/delete/rename, row/column copy/insert/delete,
// cell copy/paste, images, save. Members no job reaches (names, PDF/HTML, page settings, …) are accepted
// and do nothing.
using System;
using System.Collections.Generic;
using System.Drawing;
using System.IO;
using System.Text.RegularExpressions;
using JalvoRia.Xls;
using NPOI.OpenXml4Net.OPC;
using NPOI.HSSF.UserModel;
using NPOI.SS.UserModel;
using NPOI.SS.Util;
using NPOI.XSSF.UserModel;
using NpoiBorder = NPOI.SS.UserModel.BorderStyle;

namespace JalvoRia.ExcelCreator.Xls
{
	public partial class XlsCore
	{
		private IWorkbook book;
		private string openFileName = "";
		private Stream outStream;
		private int sheetNo;
		// 現在の対象範囲（0 始まり）
		private int sx, sy, ex, ey;
		// セルのコピー元（Copy/Paste）と行・列のコピー元
		private ISheet clipSheet;
		private int csx, csy, cex, cey;
		private int clipRow = -1, clipCol = -1;
		private readonly Dictionary<string, ICellStyle> styleCache = new Dictionary<string, ICellStyle>();
		private readonly Dictionary<string, IFont> fontCache = new Dictionary<string, IFont>();

		public XlsCore(int key) { }

		public ErrorNo ErrorNo { get; private set; }

		#region ブック
		public string OpenFileName { get { return openFileName; } }
		public bool IsStream { get { return false; } }
		public string TemporaryPath { get; set; }
		public StreamMode StreamMode { get; set; }
		public uint WaitTimeout { get; set; }
		public VarInsertMode VarInsertMode { get; set; }
		public string Keyword { get; set; }
		public string DefaultFontName { get; set; }
		public double DefaultFontPoint { get; set; }

		/// <summary>テンプレート（空なら出力ファイル自身）を読み込み、閉じるときに fileName へ保存する。</summary>
		public int OpenBook(string fileName, string templateName)
		{
			ErrorNo = ErrorNo.NoError;
			if (book != null) { ErrorNo = ErrorNo.DupOpen; return -1; }
			string src = string.IsNullOrEmpty(templateName) ? fileName : templateName;
			try
			{
				byte[] bytes = File.ReadAllBytes(src);
				book = WorkbookFactory.Create(new MemoryStream(bytes));
			}
			catch (Exception)
			{
				book = null;
				ErrorNo = ErrorNo.CannotOpen;
				return -1;
			}
			openFileName = fileName;
			Reset();
			return 0;
		}
		public int OpenBook(string fileName, string templateName, string password) { return OpenBook(fileName, templateName); }
		public int OpenBook(Stream stream, string templateName)
		{
			int h = OpenBook("", templateName);
			outStream = stream;
			return h;
		}
		public int OpenBook(Stream stream, string templateName, string password) { return OpenBook(stream, templateName); }

		/// <summary>新しいブックを作る（拡張子 .xls なら BIFF、他は xlsx）。</summary>
		public int CreateBook(string fileName, int sheetCount, xlsVersion version)
		{
			ErrorNo = ErrorNo.NoError;
			if (book != null) { ErrorNo = ErrorNo.DupOpen; return -1; }
			book = IsXls(fileName) ? (IWorkbook)new HSSFWorkbook() : new XSSFWorkbook();
			for (int i = 0; i < Math.Max(1, sheetCount); i++) book.CreateSheet("Sheet" + (i + 1));
			openFileName = fileName;
			Reset();
			return 0;
		}
		public int CreateBook(Stream stream, int sheetCount, xlsVersion version)
		{
			int h = CreateBook("", sheetCount, version);
			outStream = stream;
			return h;
		}
		public int ReadBook(string fileName) { return OpenBook(fileName, ""); }

		public int OpenBookEmbed(string fileName, byte[] bytes) { return Unsupported(); }
		public int OpenBookEmbed(string fileName, Stream source) { return Unsupported(); }
		public int OpenBookEmbed(Stream stream, byte[] bytes) { return Unsupported(); }
		public int OpenBookEmbed(Stream stream, Stream source) { return Unsupported(); }
		public int OpenBookEmbed(string fileName, byte[] bytes, string password) { return Unsupported(); }
		public int OpenBookEmbed(string fileName, Stream source, string password) { return Unsupported(); }
		public int OpenBookEmbed(Stream stream, byte[] bytes, string password) { return Unsupported(); }
		public int OpenBookEmbed(Stream stream, Stream source, string password) { return Unsupported(); }
		public int CreateBookEx(string fileName, int sheetCount, xlsVersion version, out object bookInfo) { bookInfo = null; return Unsupported(); }
		public int CreateBookEx(Stream stream, int sheetCount, xlsVersion version, out object bookInfo) { bookInfo = null; return Unsupported(); }
		public int ReadBookEx(string fileName, out object bookInfo) { bookInfo = null; Unsupported(); return (int)ErrorNo; }
		public int OpenBookEx(string fileName, string templateName, out object bookInfo) { bookInfo = null; return Unsupported(); }
		public int OpenBookEx(string fileName, string templateName, string password, out object bookInfo) { bookInfo = null; return Unsupported(); }
		public int OpenBookEx(Stream stream, string templateName, out object bookInfo) { bookInfo = null; return Unsupported(); }
		public int OpenBookEx(Stream stream, string templateName, string password, out object bookInfo) { bookInfo = null; return Unsupported(); }
		public int OpenBookEmbedEx(string fileName, byte[] bytes, out object bookInfo) { bookInfo = null; return Unsupported(); }
		public int OpenBookEmbedEx(string fileName, Stream source, out object bookInfo) { bookInfo = null; return Unsupported(); }
		public int OpenBookEmbedEx(Stream stream, byte[] bytes, out object bookInfo) { bookInfo = null; return Unsupported(); }
		public int OpenBookEmbedEx(Stream stream, Stream source, out object bookInfo) { bookInfo = null; return Unsupported(); }
		public int OpenBookEmbedEx(string fileName, byte[] bytes, string password, out object bookInfo) { bookInfo = null; return Unsupported(); }
		public int OpenBookEmbedEx(string fileName, Stream source, string password, out object bookInfo) { bookInfo = null; return Unsupported(); }
		public int OpenBookEmbedEx(Stream stream, byte[] bytes, string password, out object bookInfo) { bookInfo = null; return Unsupported(); }
		public int OpenBookEmbedEx(Stream stream, Stream source, string password, out object bookInfo) { bookInfo = null; return Unsupported(); }
		public void CloseBookEx(bool closeMode, object bookInfo) { Unsupported(); }
		public void SelectBook(object bookInfo) { }

		/// <summary>closeMode が true なら保存してから閉じる。</summary>
		public void CloseBook(bool closeMode)
		{
			ErrorNo = ErrorNo.NoError;
			if (book == null) { ErrorNo = ErrorNo.NotOpen; return; }
			try
			{
				if (closeMode)
				{
					if (outStream != null)
					{
						var ms = new MemoryStream();
						book.Write(ms, true);
						ms.WriteTo(outStream);
					}
					else
					{
						using (var fs = new FileStream(openFileName, FileMode.Create, FileAccess.Write))
							book.Write(fs, false);
					}
				}
			}
			catch (Exception)
			{
				ErrorNo = ErrorNo.Write;
			}
			finally
			{
				book.Close();
				book = null;
				outStream = null;
				clipSheet = null;
			}
		}
		#endregion

		#region シート
		public int SheetNo
		{
			get { return sheetNo; }
			set
			{
				ErrorNo = ErrorNo.NoError;
				if (!CheckOpen()) return;
				if (value < 0 || value >= book.NumberOfSheets) { ErrorNo = ErrorNo.SheetNo; return; }
				sheetNo = value;
				SetRange(0, 0, 0, 0);
			}
		}
		public string RefSheet { set { } }
		public string SheetName
		{
			get { return book == null ? "" : book.GetSheetName(sheetNo); }
			set { ErrorNo = ErrorNo.NoError; if (CheckOpen()) book.SetSheetName(sheetNo, value); }
		}
		public string SheetName2(int no)
		{
			return (book == null || no < 0 || no >= book.NumberOfSheets) ? "" : book.GetSheetName(no);
		}
		public int SheetNo2(string name) { return book == null ? -1 : book.GetSheetIndex(name); }
		public int SheetCount { get { return book == null ? 0 : book.NumberOfSheets; } }
		public int ActiveSheet
		{
			get { return book == null ? 0 : book.ActiveSheetIndex; }
			set
			{
				ErrorNo = ErrorNo.NoError;
				if (!CheckOpen()) return;
				if (value < 0 || value >= book.NumberOfSheets) { ErrorNo = ErrorNo.SheetNo; return; }
				for (int i = 0; i < book.NumberOfSheets; i++) book.GetSheetAt(i).IsSelected = (i == value);
				book.SetActiveSheet(value);
				book.FirstVisibleTab = 0;
			}
		}
		public bool TabSelected { set { if (book != null) Sheet.IsSelected = value; } }
		public bool IsVisibleSheet { get { return book == null || !book.IsSheetHidden(sheetNo); } }

		public void AddSheet(int count) { AddSheet(count, -1); }
		public void AddSheet(int count, int insertPosition)
		{
			ErrorNo = ErrorNo.NoError;
			if (!CheckOpen()) return;
			for (int i = 0; i < count; i++)
			{
				string name = NewSheetName();
				book.CreateSheet(name);
				if (insertPosition >= 0) book.SetSheetOrder(name, Math.Min(insertPosition + i, book.NumberOfSheets - 1));
			}
		}

		/// <summary>sheetNo から count 枚を削除する。</summary>
		public void DeleteSheet(int no, int count)
		{
			ErrorNo = ErrorNo.NoError;
			if (!CheckOpen()) return;
			if (no < 0 || count < 1 || no + count > book.NumberOfSheets || count >= book.NumberOfSheets) { ErrorNo = ErrorNo.SheetNo; return; }
			for (int i = 0; i < count; i++) book.RemoveSheetAt(no);
			if (book.ActiveSheetIndex >= book.NumberOfSheets) book.SetActiveSheet(0);
			if (sheetNo >= book.NumberOfSheets) sheetNo = book.NumberOfSheets - 1;
			clipSheet = null;
		}

		/// <summary>no のシートを insertPosition の位置に名前 name で複製する。</summary>
		public void CopySheet(int no, int insertPosition, string name)
		{
			ErrorNo = ErrorNo.NoError;
			if (!CheckOpen()) return;
			if (no < 0 || no >= book.NumberOfSheets) { ErrorNo = ErrorNo.SheetNo; return; }
			if (string.IsNullOrEmpty(name)) name = NewSheetName();
			if (book.GetSheetIndex(name) >= 0) { ErrorNo = ErrorNo.Param; return; }
			ISheet copy = book.CloneSheet(no);
			int idx = book.GetSheetIndex(copy);
			book.SetSheetName(idx, name);
			if (copy is XSSFSheet && book.GetSheetAt(no).DrawingPatriarch is XSSFDrawing srcDg) CopyCharts(srcDg.GetPackagePart(), ((XSSFDrawing)copy.DrawingPatriarch).GetPackagePart(), book.GetSheetName(no), name);
			copy.IsSelected = false;
			if (insertPosition >= 0 && insertPosition < idx) book.SetSheetOrder(name, insertPosition);
		}

		/// <summary>NPOI の複製シートは元のシートのグラフ部品を共有し、系列は元のシートを指したままになる。Excel がグラフ付きのシートを
		/// 複製するときと同じく、グラフごとに部品を作り、元のシート名の参照を新しいシート名にする（xlsx）。</summary>
		private static void CopyCharts(PackagePart src, PackagePart dst, string srcName, string name)
		{
			foreach (PackageRelationship rel in dst.GetRelationshipsByType(XSSFRelation.CHART.Relation))
			{
				PackagePart chart = src.GetRelatedPart(src.GetRelationship(rel.Id));
				string xml = new StreamReader(chart.GetInputStream()).ReadToEnd();
				xml = Regex.Replace(xml, "(?<=[>(,])(" + Regex.Escape(srcName) + "|'" + Regex.Escape(srcName.Replace("'", "''")) + "')!", ("'" + name.Replace("'", "''") + "'!").Replace("$", "$$"));
				int n = 1;
				while (dst.Package.ContainPart(PackagingUriHelper.CreatePartName(XSSFRelation.CHART.GetFileName(n)))) n++;
				PackagePart part = dst.Package.CreatePart(PackagingUriHelper.CreatePartName(XSSFRelation.CHART.GetFileName(n)), XSSFRelation.CHART.ContentType);
				using (var w = new StreamWriter(part.GetOutputStream(), new System.Text.UTF8Encoding(false))) w.Write(xml);
				foreach (PackageRelationship r in chart.Relationships) part.AddRelationship(r.TargetUri, r.TargetMode.Value, r.RelationshipType, r.Id);
				dst.RemoveRelationship(rel.Id);
				dst.AddRelationship(part.PartName, TargetMode.Internal, rel.RelationshipType, rel.Id);
			}
		}
		#endregion

		#region 位置
		public XlsCore Cell(string c) { return Cell(c, 0, 0); }
		public XlsCore Cell(string c, int cx, int cy)
		{
			ErrorNo = ErrorNo.NoError;
			int[] r = ParseRange(c);
			if (r == null) { ErrorNo = ErrorNo.Locate; return this; }
			SetRange(r[0] + cx, r[1] + cy, r[2] + cx, r[3] + cy);
			return this;
		}
		public XlsCore Pos(int x, int y) { ErrorNo = ErrorNo.NoError; SetRange(x, y, x, y); return this; }
		public XlsCore Pos(int x1, int y1, int x2, int y2) { ErrorNo = ErrorNo.NoError; SetRange(x1, y1, x2 < 0 ? x1 : x2, y2 < 0 ? y1 : y2); return this; }
		public void GetCurrentPos(ref int col, ref int row) { col = sx; row = sy; }
		public void Activate()
		{
			if (book == null) return;
			Sheet.ActiveCell = new CellAddress(sy, sx);
		}
		public void SetDataSource(object dataSource) { }
		#endregion

		#region 値
		public object Value
		{
			get
			{
				ICell cell = GetCell(sx, sy, false);
				if (cell == null) return null;
				CellType t = cell.CellType == CellType.Formula ? cell.CachedFormulaResultType : cell.CellType;
				switch (t)
				{
					case CellType.Numeric: return cell.NumericCellValue;
					case CellType.String: return cell.StringCellValue;
					case CellType.Boolean: return cell.BooleanCellValue;
					default: return null;
				}
			}
			set
			{
				ErrorNo = ErrorNo.NoError;
				if (!CheckOpen()) return;
				ForEachCell(cell => SetCellValue(cell, value));
			}
		}
		public void Value2(object value, int attr) { Value = value; }
		public string Str { get { object v = Value; return v == null ? "" : Convert.ToString(v); } set { Value = value; } }
		public int Long { get { object v = Value; return v is double ? (int)(double)v : 0; } set { Value = value; } }
		public double Double { get { object v = Value; return v is double ? (double)v : 0; } set { Value = value; } }
		public void Str2(string val, int attr) { Value = val; }
		public void Long2(int val, int attr) { Value = val; }
		public void Double2(double val, int attr) { Value = val; }
		public string Formula
		{
			get { ICell cell = GetCell(sx, sy, false); return (cell != null && cell.CellType == CellType.Formula) ? "=" + cell.CellFormula : ""; }
		}
		public void Func2(string function, object answer)
		{
			ErrorNo = ErrorNo.NoError;
			if (!CheckOpen()) return;
			try { ForEachCell(cell => cell.SetCellFormula(function.TrimStart('='))); }
			catch (Exception) { ErrorNo = ErrorNo.Function; }
		}
		public bool Break { set { if (book != null && value) Sheet.SetRowBreak(sy); } }
		public int AttrNo { get { ICell cell = GetCell(sx, sy, false); return cell == null ? 0 : cell.CellStyle.Index; } }

		public void Clear() { Clear(CellClearMode.All); }
		public void Clear(CellClearMode mode)
		{
			ErrorNo = ErrorNo.NoError;
			if (!CheckOpen()) return;
			for (int y = sy; y <= ey; y++)
			{
				IRow row = Sheet.GetRow(y);
				if (row == null) continue;
				for (int x = sx; x <= ex; x++)
				{
					ICell cell = row.GetCell(x);
					if (cell == null) continue;
					if (mode == CellClearMode.Attr) cell.CellStyle = book.GetCellStyleAt(0);
					else if (mode == CellClearMode.Value) cell.SetBlank();
					else row.RemoveCell(cell);
				}
			}
		}

		/// <summary>現在の範囲（cell が空でなければその範囲）をコピー元として覚える。</summary>
		public void Copy(string c)
		{
			ErrorNo = ErrorNo.NoError;
			if (!CheckOpen()) return;
			int[] r = string.IsNullOrEmpty(c) ? new[] { sx, sy, ex, ey } : ParseRange(c);
			if (r == null) { ErrorNo = ErrorNo.Locate; return; }
			clipSheet = Sheet; csx = r[0]; csy = r[1]; cex = r[2]; cey = r[3];
		}
		/// <summary>コピー元の値・書式・結合を現在位置を左上として貼り付ける。</summary>
		public void Paste()
		{
			ErrorNo = ErrorNo.NoError;
			if (!CheckOpen()) return;
			if (clipSheet == null) { ErrorNo = ErrorNo.Paste; return; }
			int dx = sx - csx, dy = sy - csy;
			for (int y = csy; y <= cey; y++)
			{
				IRow src = clipSheet.GetRow(y);
				if (src == null) continue;
				IRow dst = GetRow(y + dy);
				if (src.Height != clipSheet.DefaultRowHeight) dst.Height = src.Height;
				for (int x = csx; x <= cex; x++) CopyCell(src.GetCell(x), dst, x + dx);
			}
			for (int i = 0; i < clipSheet.NumMergedRegions; i++)
			{
				CellRangeAddress m = clipSheet.GetMergedRegion(i);
				if (m.FirstRow >= csy && m.LastRow <= cey && m.FirstColumn >= csx && m.LastColumn <= cex)
					Merge(m.FirstColumn + dx, m.FirstRow + dy, m.LastColumn + dx, m.LastRow + dy);
			}
		}
		#endregion

		#region 書式
		public string Format
		{
			get { ICell c = GetCell(sx, sy, false); return c == null ? "" : c.CellStyle.GetDataFormatString(); }
			set
			{
				short f = book == null ? (short)0 : book.CreateDataFormat().GetFormat(value);
				ApplyStyle("fmt" + f, s => s.DataFormat = f);
			}
		}
		public string FontName { set { ApplyFont("name" + value, f => f.FontName = value); } }
		public double FontPoint { set { ApplyFont("pt" + value, f => f.FontHeightInPoints = value); } }
		public xlColor FontColor { set { short c = Color(value, IndexedColors.Automatic.Index); ApplyFont("col" + c, f => f.Color = c); } }
		public FontStyle FontStyle
		{
			set
			{
				bool b = (value & FontStyle.Bold) != 0, i = (value & FontStyle.Italic) != 0;
				ApplyFont("st" + (int)value, f => { f.IsBold = b; f.IsItalic = i; });
			}
		}
		public FontULine FontULine { set { ApplyFont("ul" + (int)value, f => f.Underline = (FontUnderlineType)(int)value); } }
		public Pattern Pattern { set { ApplyStyle("pat" + (int)value, s => s.FillPattern = (FillPattern)(int)value); } }
		public xlColor BackColor
		{
			get { ICell cell = GetCell(sx, sy, false); return (cell == null || cell.CellStyle.FillPattern == FillPattern.NoFill) ? xlColor.None : (xlColor)cell.CellStyle.FillForegroundColor; }
			set
			{
				if (value == xlColor.None) { ApplyStyle("bg-", s => s.FillPattern = FillPattern.NoFill); return; }
				short c = Color(value, IndexedColors.Automatic.Index);
				ApplyStyle("bg" + c, s =>
				{
					if (s.FillPattern == FillPattern.NoFill || s.FillPattern == FillPattern.SolidForeground) { s.FillForegroundColor = c; s.FillPattern = FillPattern.SolidForeground; }
					else s.FillBackgroundColor = c;
				});
			}
		}
		public xlColor ForeColor { set { short c = Color(value, IndexedColors.Automatic.Index); ApplyStyle("fg" + c, s => s.FillForegroundColor = c); } }
		public HorizontalAlignment HorizontalAlignment { set { ApplyStyle("ha" + (int)value, s => s.Alignment = (NPOI.SS.UserModel.HorizontalAlignment)(int)value); } }
		public VerticalAlignment VerticalAlignment { set { ApplyStyle("va" + (int)value, s => s.VerticalAlignment = (NPOI.SS.UserModel.VerticalAlignment)(int)value); } }
		public Orientation Orientation { set { ApplyStyle("or" + (int)value, s => s.Rotation = (short)value); } }
		public bool WrapText { set { ApplyStyle("wr" + value, s => s.WrapText = value); } }
		public bool ShrinkToFit { set { ApplyStyle("sh" + value, s => s.ShrinkToFit = value); } }
		public bool Locked
		{
			get { ICell cell = GetCell(sx, sy, false); return cell == null || cell.CellStyle.IsLocked; }
			set { ApplyStyle("lk" + value, s => s.IsLocked = value); }
		}
		/// <summary>true で現在の範囲を結合、false で範囲にかかる結合を解除する。</summary>
		public bool MergeCells
		{
			set
			{
				ErrorNo = ErrorNo.NoError;
				if (!CheckOpen()) return;
				if (value) Merge(sx, sy, ex, ey);
				else Unmerge(sx, sy, ex, ey);
			}
		}

		// 罫線: 値は BorderStyle（線種 × 256）と xlColor の和
		public BorderStyle LineTop { set { Edge(value, 't', sx, sy, ex, sy); } }
		public BorderStyle LineBottom { set { Edge(value, 'b', sx, ey, ex, ey); } }
		public BorderStyle LineLeft { set { Edge(value, 'l', sx, sy, sx, ey); } }
		public BorderStyle LineRight { set { Edge(value, 'r', ex, sy, ex, ey); } }
		public BorderStyle LineLeftUp { set { Edge(value, 'd', sx, sy, ex, ey); } }
		public BorderStyle LineRightUp { set { Edge(value, 'u', sx, sy, ex, ey); } }

		/// <summary>箱型罫線。Box/Frame は外枠、LineBox・LineLtc は外枠と内側の格子、Ltc は内側の格子、その他は一辺。</summary>
		public void Box(BorderStyle value, BoxType type)
		{
			int x1 = sx, y1 = sy, x2 = ex, y2 = ey;
			bool frame = false, inner = false;
			switch (type)
			{
				case BoxType.Box: frame = true; break;
				case BoxType.LineBox: case BoxType.LineLtc: frame = true; inner = true; break;
				case BoxType.Ltc: inner = true; break;
				case BoxType.Over: case BoxType.LineOver: LineTop = value; return;
				case BoxType.Under: case BoxType.LineUnder: LineBottom = value; return;
				case BoxType.Left: case BoxType.LineLeft: LineLeft = value; return;
				case BoxType.Right: case BoxType.LineRight: LineRight = value; return;
			}
			if (inner)
			{
				for (int x = x1; x < x2; x++) Edge(value, 'r', x, y1, x, y2);
				for (int y = y1; y < y2; y++) Edge(value, 'b', x1, y, x2, y);
			}
			if (frame)
			{
				LineTop = value; LineBottom = value; LineLeft = value; LineRight = value;
			}
			SetRange(x1, y1, x2, y2);
		}

		public string GetFormat(int formatIndex) { return book == null ? "" : book.CreateDataFormat().GetFormat((short)formatIndex); }
		/// <summary>Pos(...) の後に呼ばれ、現在のセルの書式の一項目（表示形式なら書式番号）を返す。</summary>
		public int GetAttrDetails(AttrType type)
		{
			ICell cell = GetCell(sx, sy, false);
			return cell == null ? 0 : cell.CellStyle.DataFormat;
		}
		public bool IsDspZeros { get { return book == null || Sheet.DisplayZeros; } }
		/// <summary>値を書式どおりの文字列にする（NPOI の DataFormatter による）。</summary>
		public string FormatCellData(int kind, string str, double value, string format, int formatIndex, bool flag, ref int color, ref bool isRed)
		{
			if (kind == 1) return str;
			return new DataFormatter().FormatRawCellContents(value, formatIndex, format);
		}
		#endregion

		#region 行・列
		public double RowHeight
		{
			get { if (book == null) return 0; IRow row = Sheet.GetRow(sy); return row == null ? Sheet.DefaultRowHeightInPoints : row.HeightInPoints; }
			set
			{
				ErrorNo = ErrorNo.NoError;
				if (!CheckOpen()) return;
				for (int y = sy; y <= ey; y++) GetRow(y).HeightInPoints = (float)value;
			}
		}
		/// <summary>列幅（文字数）</summary>
		public double ColWidth
		{
			get { return book == null ? 0 : Sheet.GetColumnWidth(sx) / 256.0; }
			set
			{
				ErrorNo = ErrorNo.NoError;
				if (!CheckOpen()) return;
				for (int x = sx; x <= ex; x++) Sheet.SetColumnWidth(x, Math.Round(value * 256));
			}
		}

		/// <summary>sy から count 行を削除し、下の行を詰める。</summary>
		public void RowDelete(int y, int count)
		{
			ErrorNo = ErrorNo.NoError;
			if (!CheckOpen()) return;
			ISheet sh = Sheet;
			for (int i = sh.NumMergedRegions - 1; i >= 0; i--)
			{
				CellRangeAddress m = sh.GetMergedRegion(i);
				if (m.FirstRow >= y && m.LastRow < y + count) sh.RemoveMergedRegion(i);
			}
			for (int r = y; r < y + count; r++) { IRow row = sh.GetRow(r); if (row != null) sh.RemoveRow(row); }
			if (sh.LastRowNum >= y + count) sh.ShiftRows(y + count, sh.LastRowNum, -count, true, false);
		}
		public void RowClear(int y, int count)
		{
			ErrorNo = ErrorNo.NoError;
			if (!CheckOpen()) return;
			for (int r = y; r < y + count; r++) { IRow row = Sheet.GetRow(r); if (row != null) Sheet.RemoveRow(row); }
		}
		/// <summary>y の位置に count 行を挿入する。</summary>
		public void RowInsert(int y, int count)
		{
			ErrorNo = ErrorNo.NoError;
			if (!CheckOpen()) return;
			if (Sheet.LastRowNum >= y) Sheet.ShiftRows(y, Sheet.LastRowNum, count, true, false);
		}
		/// <summary>y 行を dy 行へコピーする（dy が -1 なら後の RowPaste のために覚える）。</summary>
		public void RowCopy(int y, int dy)
		{
			ErrorNo = ErrorNo.NoError;
			if (!CheckOpen()) return;
			if (dy < 0) { clipRow = y; clipSheet = Sheet; return; }
			CopyRow(Sheet, y, dy);
		}
		public void RowPaste(int dy)
		{
			ErrorNo = ErrorNo.NoError;
			if (!CheckOpen()) return;
			if (clipRow < 0 || clipSheet == null) { ErrorNo = ErrorNo.Paste; return; }
			CopyRow(clipSheet, clipRow, dy);
		}

		/// <summary>x から count 列を削除し、右の列を左へ詰める。</summary>
		public void ColumnDelete(int x, int count)
		{
			ErrorNo = ErrorNo.NoError;
			if (!CheckOpen()) return;
			ShiftColumns(x + count, -count);
		}
		public void ColumnClear(int x, int count)
		{
			ErrorNo = ErrorNo.NoError;
			if (!CheckOpen()) return;
			for (int r = Sheet.FirstRowNum; r <= Sheet.LastRowNum; r++)
			{
				IRow row = Sheet.GetRow(r);
				if (row == null) continue;
				for (int c = x; c < x + count; c++) { ICell cell = row.GetCell(c); if (cell != null) row.RemoveCell(cell); }
			}
		}
		public void ColumnInsert(int x, int count)
		{
			ErrorNo = ErrorNo.NoError;
			if (!CheckOpen()) return;
			ShiftColumns(x, count);
		}
		public void ColumnCopy(int x, int dx)
		{
			ErrorNo = ErrorNo.NoError;
			if (!CheckOpen()) return;
			if (dx < 0) { clipCol = x; clipSheet = Sheet; return; }
			CopyColumn(Sheet, x, dx);
		}
		public void ColumnPaste(int dx)
		{
			ErrorNo = ErrorNo.NoError;
			if (!CheckOpen()) return;
			if (clipCol < 0 || clipSheet == null) { ErrorNo = ErrorNo.Paste; return; }
			CopyColumn(clipSheet, clipCol, dx);
		}
		#endregion

		#region 画像
		/// <summary>画像を現在の範囲（単一セルならその位置に元の大きさ）で貼り付ける。</summary>
		public void AddImage(byte[] png, int width, int height)
		{
			ErrorNo = ErrorNo.NoError;
			if (!CheckOpen()) return;
			int idx = book.AddPicture(png, PictureType.PNG);
			ISheet sh = Sheet;
			IDrawing drawing = sh.DrawingPatriarch ?? sh.CreateDrawingPatriarch();
			IClientAnchor anchor = book.GetCreationHelper().CreateClientAnchor();
			anchor.Col1 = sx; anchor.Row1 = sy;
			bool single = sx == ex && sy == ey;
			anchor.Col2 = single ? sx + 1 : ex + 1; anchor.Row2 = single ? sy + 1 : ey + 1;
			anchor.AnchorType = AnchorType.MoveAndResize;
			IPicture pic = drawing.CreatePicture(anchor, idx);
			if (single) pic.Resize();
		}
		#endregion

		#region 何もしない（どのジョブも使わない機能）
		public bool ModeGrid { set { if (book != null) Sheet.DisplayGridlines = value; } }
		public int Zoom { set { if (book != null) Sheet.SetZoom(value); } }
		public void SetPrintCenter(int value) { }
		public void SetSheetMode(bool a, bool b, bool c, bool d, int e, int order) { }
		public void SetMargin2(int left, int right, int top, int bottom, int header, int footer) { }
		public void Header(string left, string center, string right) { }
		public void Footer(string left, string center, string right) { }
		public void SetPageMode2(int orientation, int scale, int paper, int x) { }
		public void SetPaperSize(double height, double width, string name, string x) { }
		public void PrintArea(int x1, int y1, int x2, int y2)
		{
			ErrorNo = ErrorNo.NoError;
			if (CheckOpen()) book.SetPrintArea(sheetNo, x1, x2, y1, y2);
		}
		public void PrintTitle(int y1, int y2, int x1, int x2) { }
		public int SharedStringCount { get { return 0; } }
		public string GetSharedString(int index) { return ""; }
		public int GetDataValidationCount() { return 0; }
		public DataValidation GetDataValidation(int index) { return null; }
		public int GetConditionalFormattingCount() { return 0; }
		public ConditionalFormatting GetConditionalFormatting(int index) { return null; }
		public int GetHyperlinkCount() { return 0; }
		public Hyperlink GetHyperlink(int index) { return null; }
		public bool VarCheck(string name) { return false; }
		public Point VarNamePos(string name, int index) { ErrorNo = ErrorNo.NotVariable; return new Point(-1, -1); }
		public Point NamePos(string name)
		{
			ErrorNo = ErrorNo.NoError;
			int[] r = NameRange(name);
			if (r == null) { ErrorNo = ErrorNo.Locate; return new Point(-1, -1); }
			return new Point(r[0], r[1]);
		}
		public Rectangle[] NameRangePos(string name)
		{
			int[] r = NameRange(name);
			return r == null ? null : new[] { new Rectangle(r[0], r[1], r[2], r[3]) };
		}
		public string[] RangeNames()
		{
			if (book == null) return null;
			var list = new List<string>();
			foreach (IName n in book.GetAllNames()) list.Add(n.NameName);
			return list.ToArray();
		}
		public void ModifyRange(string name, Rectangle oldPos, Rectangle newPos) { }
		public void DeleteRange(string name, Rectangle oldPos) { }
		public void AppendRange(string name, Rectangle pos) { }
		public void DeleteName(string name, int index) { }
		public int GetMergeCellCount() { return book == null ? 0 : Sheet.NumMergedRegions; }
		public Rectangle[] GetMergeCellScope()
		{
			var list = new List<Rectangle>();
			for (int i = 0; i < GetMergeCellCount(); i++)
			{
				CellRangeAddress m = Sheet.GetMergedRegion(i);
				list.Add(new Rectangle(m.FirstColumn, m.FirstRow, m.LastColumn, m.LastRow));
			}
			return list.ToArray();
		}
		public CellPosition[] GetVarNames() { return new CellPosition[0]; }
		public Point MaxData(MaxEndPoint mode)
		{
			if (book == null) return new Point(-1, -1);
			int maxCol = -1;
			for (int r = Sheet.FirstRowNum; r <= Sheet.LastRowNum; r++)
			{
				IRow row = Sheet.GetRow(r);
				if (row != null && row.LastCellNum > 0) maxCol = Math.Max(maxCol, row.LastCellNum - 1);
			}
			return new Point(maxCol, Sheet.LastRowNum);
		}
		public Point MaxArea(MaxEndPoint mode) { return MaxData(mode); }
		#endregion

		#region 内部処理
		private ISheet Sheet { get { return book.GetSheetAt(sheetNo); } }

		private int Unsupported() { ErrorNo = ErrorNo.Action; return -1; }

		private bool CheckOpen()
		{
			if (book != null) return true;
			ErrorNo = ErrorNo.NotOpen;
			return false;
		}

		private void Reset()
		{
			sheetNo = 0;
			SetRange(0, 0, 0, 0);
			styleCache.Clear();
			fontCache.Clear();
			clipSheet = null; clipRow = -1; clipCol = -1;
		}

		private void SetRange(int x1, int y1, int x2, int y2)
		{
			sx = Math.Min(x1, x2); ex = Math.Max(x1, x2);
			sy = Math.Min(y1, y2); ey = Math.Max(y1, y2);
		}

		private static bool IsXls(string fileName)
		{
			return string.Equals(Path.GetExtension(fileName ?? ""), ".xls", StringComparison.OrdinalIgnoreCase);
		}

		private string NewSheetName()
		{
			int n = book.NumberOfSheets + 1;
			while (book.GetSheetIndex("Sheet" + n) >= 0) n++;
			return "Sheet" + n;
		}

		/// <summary>列番号・行番号（0 始まり）を A1 形式にする。</summary>
		internal static string ToA1(int col, int row)
		{
			return CellReference.ConvertNumToColString(col) + (row + 1);
		}

		/// <summary>"A1" / "A1:C3" / 名前 を {sx, sy, ex, ey} にする。</summary>
		private int[] ParseRange(string c)
		{
			if (string.IsNullOrEmpty(c)) return null;
			try
			{
				string[] parts = c.Replace("$", "").Split(':');
				// 行番号だけ ("12") は行全体、行が先の形 ("1DA") は "DA1" と読む（034 の呼び出し）
				if (parts.Length == 1 && System.Text.RegularExpressions.Regex.IsMatch(parts[0], "^[0-9]+$"))
					return new[] { 0, int.Parse(parts[0]) - 1, 16383, int.Parse(parts[0]) - 1 };
				var m = System.Text.RegularExpressions.Regex.Match(parts[0], "^([0-9]+)([A-Za-z]{1,3})$");
				if (parts.Length == 1 && m.Success) parts[0] = m.Groups[2].Value + m.Groups[1].Value;
				if (parts.Length <= 2 && System.Text.RegularExpressions.Regex.IsMatch(parts[0], "^[A-Za-z]{1,3}[0-9]+$"))
				{
					var a = new CellReference(parts[0].ToUpperInvariant());
					var b = parts.Length == 2 ? new CellReference(parts[1].ToUpperInvariant()) : a;
					if (a.Row < 0 || a.Col < 0 || b.Row < 0 || b.Col < 0) return null;
					return new[] { (int)a.Col, a.Row, (int)b.Col, b.Row };
				}
			}
			catch (Exception) { return null; }
			return NameRange(c);
		}

		private int[] NameRange(string name)
		{
			if (book == null) return null;
			IName n = book.GetName(name);
			if (n == null || string.IsNullOrEmpty(n.RefersToFormula)) return null;
			try
			{
				string f = n.RefersToFormula;
				int bang = f.LastIndexOf('!');
				if (bang >= 0) f = f.Substring(bang + 1);
				CellRangeAddress r = CellRangeAddress.ValueOf(f.Replace("$", ""));
				return new[] { r.FirstColumn, r.FirstRow, r.LastColumn, r.LastRow };
			}
			catch (Exception) { return null; }
		}

		private IRow GetRow(int y)
		{
			return Sheet.GetRow(y) ?? Sheet.CreateRow(y);
		}

		private ICell GetCell(int x, int y, bool create)
		{
			if (book == null) return null;
			IRow row = create ? GetRow(y) : Sheet.GetRow(y);
			if (row == null) return null;
			ICell cell = row.GetCell(x);
			if (cell == null && create)
			{
				cell = row.CreateCell(x);
				// 新しいセルは行または列の書式を引き継ぐ
				if (row.RowStyle != null) cell.CellStyle = row.RowStyle;
				else { ICellStyle cs = Sheet.GetColumnStyle(x); if (cs != null) cell.CellStyle = cs; }
			}
			return cell;
		}

		private void ForEachCell(Action<ICell> action)
		{
			for (int y = sy; y <= ey; y++)
				for (int x = sx; x <= ex; x++)
					action(GetCell(x, y, true));
		}

		/// <summary>書き込んだ値がセルの元の内容（インライン文字列・数式）に替わる。' で始まる文字列は ' を除いた文字列として書く。</summary>
		private static void SetCellValue(ICell cell, object value)
		{
			cell.SetBlank();
			if (value == null || value is DBNull) return;
			if (value is string) { string s = (string)value; if (s.StartsWith("'", StringComparison.Ordinal)) s = s.Substring(1); if (s.Length > 0) cell.SetCellValue(s); return; }
			if (value is bool) { cell.SetCellValue((bool)value); return; }
			if (value is DateTime) { cell.SetCellValue(((DateTime)value).ToOADate()); return; }
			if (value is IConvertible && !(value is char))
			{
				try { cell.SetCellValue(Convert.ToDouble(value)); return; }
				catch (Exception) { }
			}
			cell.SetCellValue(value.ToString());
		}

		private static short Color(xlColor c, short automatic)
		{
			int v = (int)c;
			return (v <= 0 || v >= 64) ? automatic : (short)v;
		}

		/// <summary>範囲の各セルの書式を、元の書式に modify を加えたものに替える（同じ組合せは使い回す）。</summary>
		private void ApplyStyle(string key, Action<ICellStyle> modify)
		{
			ErrorNo = ErrorNo.NoError;
			if (!CheckOpen()) return;
			ApplyStyle(key, modify, sx, sy, ex, ey);
		}

		private void ApplyStyle(string key, Action<ICellStyle> modify, int x1, int y1, int x2, int y2)
		{
			for (int y = y1; y <= y2; y++)
				for (int x = x1; x <= x2; x++)
				{
					ICell cell = GetCell(x, y, true);
					ICellStyle orig = cell.CellStyle;
					string k = orig.Index + "|" + key;
					ICellStyle st;
					if (!styleCache.TryGetValue(k, out st))
					{
						st = book.CreateCellStyle();
						st.CloneStyleFrom(orig);
						modify(st);
						styleCache[k] = st;
						// 結果の書式にも同じ変更をしても変わらない
						styleCache[st.Index + "|" + key] = st;
					}
					cell.CellStyle = st;
				}
		}

		private void ApplyFont(string key, Action<IFont> modify)
		{
			ErrorNo = ErrorNo.NoError;
			if (!CheckOpen()) return;
			ApplyStyle("font" + key, s =>
			{
				IFont orig = s.GetFont(book);
				string k = orig.Index + "|" + key;
				IFont f;
				if (!fontCache.TryGetValue(k, out f))
				{
					f = book.CreateFont();
					f.FontName = orig.FontName;
					f.FontHeight = orig.FontHeight;
					f.Color = orig.Color;
					f.IsBold = orig.IsBold;
					f.IsItalic = orig.IsItalic;
					f.Underline = orig.Underline;
					f.IsStrikeout = orig.IsStrikeout;
					f.TypeOffset = orig.TypeOffset;
					f.Charset = orig.Charset;
					modify(f);
					fontCache[k] = f;
				}
				s.SetFont(f);
			});
		}

		/// <summary>罫線を一辺（t/b/l/r）または斜線（d 左上から、u 右上へ）に付ける。</summary>
		private void Edge(BorderStyle value, char side, int x1, int y1, int x2, int y2)
		{
			ErrorNo = ErrorNo.NoError;
			if (!CheckOpen()) return;
			int v = (int)value;
			var style = (NpoiBorder)((v >> 8) & 0xFF);
			short color = Color((xlColor)(v & 0xFF), IndexedColors.Black.Index);
			ApplyStyle("ln" + side + (int)style + "/" + color, s =>
			{
				switch (side)
				{
					case 't': s.BorderTop = style; s.TopBorderColor = color; break;
					case 'b': s.BorderBottom = style; s.BottomBorderColor = color; break;
					case 'l': s.BorderLeft = style; s.LeftBorderColor = color; break;
					case 'r': s.BorderRight = style; s.RightBorderColor = color; break;
					default:
						s.BorderDiagonalLineStyle = style; s.BorderDiagonalColor = color;
						BorderDiagonal d = s.BorderDiagonal;
						bool down = side == 'd' || d == BorderDiagonal.Backward || d == BorderDiagonal.Both;
						bool up = side == 'u' || d == BorderDiagonal.Forward || d == BorderDiagonal.Both;
						s.BorderDiagonal = style == NpoiBorder.None ? BorderDiagonal.None : (down && up ? BorderDiagonal.Both : (down ? BorderDiagonal.Backward : BorderDiagonal.Forward));
						break;
				}
			}, x1, y1, x2, y2);
		}

		private void Merge(int x1, int y1, int x2, int y2)
		{
			if (x1 == x2 && y1 == y2) return;
			Unmerge(x1, y1, x2, y2);
			Sheet.AddMergedRegion(new CellRangeAddress(y1, y2, x1, x2));
		}

		private void Unmerge(int x1, int y1, int x2, int y2)
		{
			ISheet sh = Sheet;
			for (int i = sh.NumMergedRegions - 1; i >= 0; i--)
			{
				CellRangeAddress m = sh.GetMergedRegion(i);
				if (m.FirstRow <= y2 && m.LastRow >= y1 && m.FirstColumn <= x2 && m.LastColumn >= x1) sh.RemoveMergedRegion(i);
			}
		}

		private void CopyCell(ICell src, IRow dstRow, int x)
		{
			ICell old = dstRow.GetCell(x);
			if (src == null) { if (old != null) dstRow.RemoveCell(old); return; }
			ICell dst = old ?? dstRow.CreateCell(x);
			// 元のセルの内容（インライン文字列など）を残さない
			if (dst != src) dst.SetBlank();
			ICellStyle st = src.CellStyle;
			if (st.Index >= 0 && src.Sheet.Workbook == dstRow.Sheet.Workbook) dst.CellStyle = st;
			switch (src.CellType)
			{
				case CellType.Numeric: dst.SetCellValue(src.NumericCellValue); break;
				case CellType.String: dst.SetCellValue(src.RichStringCellValue); break;
				case CellType.Boolean: dst.SetCellValue(src.BooleanCellValue); break;
				case CellType.Formula: dst.SetCellFormula(src.CellFormula); break;
				default: dst.SetBlank(); break;
			}
		}

		/// <summary>行 y（src シート）を dy 行へ値・書式・高さ・結合ごと上書きコピーする。</summary>
		private void CopyRow(ISheet srcSheet, int y, int dy)
		{
			ISheet sh = Sheet;
			IRow src = srcSheet.GetRow(y);
			IRow dst = GetRow(dy);
			if (src == null) { sh.RemoveRow(dst); return; }
			dst.Height = src.Height;
			if (src.RowStyle != null) dst.RowStyle = src.RowStyle;
			int last = Math.Max(src.LastCellNum, dst.LastCellNum);
			for (int x = 0; x < last; x++) CopyCell(src.GetCell(x), dst, x);
			Unmerge(0, dy, 16383, dy);
			var add = new List<CellRangeAddress>();
			for (int i = 0; i < srcSheet.NumMergedRegions; i++)
			{
				CellRangeAddress m = srcSheet.GetMergedRegion(i);
				if (m.FirstRow == y && m.LastRow == y) add.Add(new CellRangeAddress(dy, dy, m.FirstColumn, m.LastColumn));
			}
			foreach (var m in add) sh.AddMergedRegion(m);
		}

		private void CopyColumn(ISheet srcSheet, int x, int dx)
		{
			ISheet sh = Sheet;
			for (int r = srcSheet.FirstRowNum; r <= srcSheet.LastRowNum; r++)
			{
				IRow row = srcSheet.GetRow(r);
				ICell c = row == null ? null : row.GetCell(x);
				if (c == null && sh.GetRow(r) == null) continue;
				CopyCell(c, GetRow(r), dx);
			}
			sh.SetColumnWidth(dx, srcSheet.GetColumnWidth(x));
		}

		/// <summary>from 列から右を n 列ずらす（n が負なら左へ詰め、はみ出した列は消える）。</summary>
		private void ShiftColumns(int from, int n)
		{
			ISheet sh = Sheet;
			int maxCol = 0;
			for (int r = sh.FirstRowNum; r <= sh.LastRowNum; r++) { IRow row = sh.GetRow(r); if (row != null) maxCol = Math.Max(maxCol, row.LastCellNum); }
			for (int i = sh.NumMergedRegions - 1; i >= 0; i--)
			{
				CellRangeAddress m = sh.GetMergedRegion(i);
				if (m.LastColumn >= Math.Min(from, from + n)) sh.RemoveMergedRegion(i);
			}
			var widths = new Dictionary<int, double>();
			for (int c = 0; c <= maxCol; c++) widths[c] = sh.GetColumnWidth(c);
			for (int r = sh.FirstRowNum; r <= sh.LastRowNum; r++)
			{
				IRow row = sh.GetRow(r);
				if (row == null) continue;
				if (n < 0)
				{
					for (int c = from + n; c < maxCol; c++) CopyCell(c - n < maxCol ? row.GetCell(c - n) : null, row, c);
				}
				else
				{
					for (int c = maxCol - 1; c >= from; c--) CopyCell(row.GetCell(c), row, c + n);
					for (int c = from; c < from + n; c++) CopyCell(null, row, c);
				}
			}
			if (n < 0) { for (int c = from + n; c <= maxCol; c++) if (widths.ContainsKey(c - n)) sh.SetColumnWidth(c, widths[c - n]); }
			else { for (int c = maxCol; c >= from; c--) sh.SetColumnWidth(c + n, widths[c]); }
		}
		#endregion
	}
}

namespace JalvoRia.Xls
{
	/// <summary>Stands in for the engine's attribute selector (JalvoRia.Xls.AttrType) used by Cell.FormattedString.</summary>
	public enum AttrType { ATTR_FORMAT = 0, ATTR_FONT, ATTR_ALIGN, ATTR_BORDER, ATTR_PATTERN, XF }
}
