/*
 * Tests the XlsCreator workbook writer against templates built on the fly with NPOI. The tests
 * then read each saved output back with NPOI to check values, styles, merges, borders, row heights
 * and pictures. Every test instance creates its own temp folder in the constructor and removes it
 * in Dispose, so template and output names never collide between tests. The same class also checks
 * that edits made through the Excel interop types reach the saved file, that the design cell info
 * keeps its font settings when cloned, and the markup of the HTML table builder.
 */
using System;
using System.Drawing;
using System.IO;
using JalvoRia.ExcelCreator;
using JalvoRia.ExcelCreator.Xls;
using NPOI.SS.UserModel;
using NPOI.SS.Util;
using NPOI.HSSF.UserModel;
using NPOI.XSSF.UserModel;
using Xunit;
using XlBorderStyle = JalvoRia.ExcelCreator.BorderStyle;
using Excel = Microsoft.Office.Interop.Excel;

namespace CsTests
{
	public class ExcelTests : IDisposable
	{
		/// <summary>
		/// The GUID in "N" form is 32 hex digits with no dashes, so each test instance, and each
		/// rerun, gets a folder of its own.
		/// </summary>
		private readonly string dir = Path.Combine(Path.GetTempPath(), "ExcelTests_" + Guid.NewGuid().ToString("N"));

		public ExcelTests() { Directory.CreateDirectory(dir); }
		/// <summary>
		/// The delete is recursive. An IOException, such as one from a file still held open, is
		/// swallowed so that cleanup cannot fail a test whose assertions passed.
		/// </summary>
		public void Dispose() { try { Directory.Delete(dir, true); } catch (IOException) { } }

		/// <summary>A template with one sheet "雛形": a title in A1 and pupil rows 2–3.</summary>
		private string MakeTemplate(string ext)
		{
			// ".xls" selects the binary HSSF format and any other extension selects XSSF. Both are
			// used through IWorkbook, so the rest of the helper is the same for either format.
			IWorkbook wb = ext == ".xls" ? (IWorkbook)new HSSFWorkbook() : new XSSFWorkbook();
			ISheet sh = wb.CreateSheet("雛形");
			sh.CreateRow(0).CreateCell(0).SetCellValue("成績一覧");
			sh.CreateRow(1).CreateCell(0).SetCellValue("行2");
			// Row 2 gets a non-default height of 30 pt so that the row tests can see the height
			// travel with the row.
			sh.GetRow(1).HeightInPoints = 30;
			sh.CreateRow(2).CreateCell(0).SetCellValue("行3");
			string path = Path.Combine(dir, "template" + ext);
			using (var fs = File.Create(path)) wb.Write(fs, false);
			return path;
		}

		private static IWorkbook Read(string path)
		{
			// The bytes are read into memory, which releases the file handle at once so Dispose
			// can delete the folder. WorkbookFactory picks HSSF or XSSF from the content, not from
			// the extension.
			return WorkbookFactory.Create(new MemoryStream(File.ReadAllBytes(path)));
		}

		[Theory]
		[InlineData(".xlsx")]
		[InlineData(".xls")]
		public void XlsCreatorWritesTemplateCopyAndSaves(string ext)
		{
			string template = MakeTemplate(ext), output = Path.Combine(dir, "out" + ext);
			using (var xls = new XlsCreator())
			{
				xls.OpenBook(output, template);
				Assert.Equal(ErrorNo.NoError, xls.ErrorNo);
				// The template sheet is index 0. With one sheet, SheetCount is 1, so the copy is
				// appended after it, and SheetNo2 then finds the copy's index by name. The title
				// in A1 must come along with the copy, as the read-back of row 0 checks.
				xls.CopySheet(0, xls.SheetCount, "1山田");
				xls.SheetNo = xls.SheetNo2("1山田");
				xls.Cell("B2").Value = "山田太郎";
				xls.Cell("C2").Value = 85;
				xls.Cell("B3:D3").Attr.MergeCells = true;
				xls.Cell("B3").Attr.HorizontalAlignment = JalvoRia.ExcelCreator.HorizontalAlignment.Center;
				// Frame draws only the outer edge of B5:D6. Corner B5 therefore gets top and left
				// borders but no right border, and C6 gets a bottom border because it lies on the
				// bottom edge.
				xls.Cell("B5:D6").Attr.Box(BoxType.Frame, XlBorderStyle.Thin, xlColor.Black);
				xls.Cell("B2:D2").Attr.LineBottom(XlBorderStyle.medium_dashed, xlColor.Red);
				xls.Cell("A2").RowHeight = 40;
				xls.Pos(0, 8, 3, 15);
				using (var bmp = new Bitmap(20, 10)) new Drawing(xls).AddImage(bmp);
				// Removing the template sheet leaves only the copy. That is why the read-back
				// expects exactly one sheet and treats index 0 as the copy.
				xls.DeleteSheet(xls.SheetNo2("雛形"), 1);
				xls.ActiveSheet = 0;
				// ErrorNo is checked again after closing so that a failed save fails the test.
				xls.CloseBook(true);
				Assert.Equal(ErrorNo.NoError, xls.ErrorNo);
			}

			IWorkbook wb = Read(output);
			Assert.Equal(1, wb.NumberOfSheets);
			ISheet sh = wb.GetSheetAt(0);
			Assert.Equal("1山田", sh.SheetName);
			Assert.Equal("成績一覧", sh.GetRow(0).GetCell(0).StringCellValue);
			Assert.Equal("山田太郎", sh.GetRow(1).GetCell(1).StringCellValue);
			Assert.Equal(85.0, sh.GetRow(1).GetCell(2).NumericCellValue);
			Assert.Equal(40f, sh.GetRow(1).HeightInPoints);
			// Index 0 is enough because exactly one merge is made.
			Assert.Equal("B3:D3", sh.GetMergedRegion(0).FormatAsString());
			Assert.Equal(NPOI.SS.UserModel.HorizontalAlignment.Center, sh.GetRow(2).GetCell(1).CellStyle.Alignment);
			// NPOI indices are 0-based: corner is B5 (row 4, column 1) and inner is C6 (row 5,
			// column 2).
			ICellStyle corner = sh.GetRow(4).GetCell(1).CellStyle, inner = sh.GetRow(5).GetCell(2).CellStyle;
			Assert.Equal(NPOI.SS.UserModel.BorderStyle.Thin, corner.BorderTop);
			Assert.Equal(NPOI.SS.UserModel.BorderStyle.Thin, corner.BorderLeft);
			Assert.Equal(NPOI.SS.UserModel.BorderStyle.None, corner.BorderRight);
			Assert.Equal(NPOI.SS.UserModel.BorderStyle.Thin, inner.BorderBottom);
			ICellStyle line = sh.GetRow(1).GetCell(3).CellStyle;
			Assert.Equal(NPOI.SS.UserModel.BorderStyle.MediumDashed, line.BorderBottom);
			Assert.Equal(IndexedColors.Red.Index, line.BottomBorderColor);
			Assert.Single(wb.GetAllPictures());
		}

		[Fact]
		public void RowCopyAndDeleteMoveRowsWithHeight()
		{
			string template = MakeTemplate(".xlsx"), output = Path.Combine(dir, "rows.xlsx");
			using (var xls = new XlsCreator())
			{
				xls.OpenBook(output, template);
				// Indices are 0-based. After the copy, row index 5 holds the copy of "行2".
				// Deleting index 0 shifts every row up by one, so the template rows land at 0 and
				// 1 and the copy lands at 4, still 30 pt high.
				xls.RowCopy(1, 5);      // 行2 → 6 行目
				xls.RowDelete(0, 1);    // 1 行目を消して詰める
				xls.CloseBook(true);
			}
			ISheet sh = Read(output).GetSheetAt(0);
			Assert.Equal("行2", sh.GetRow(0).GetCell(0).StringCellValue);
			Assert.Equal("行3", sh.GetRow(1).GetCell(0).StringCellValue);
			Assert.Equal("行2", sh.GetRow(4).GetCell(0).StringCellValue);
			Assert.Equal(30f, sh.GetRow(4).HeightInPoints);
		}

		/// <summary>A template whose row 1 holds inline strings (as our templates do): A1 "出力日：", B1 "", C1 "メモ".</summary>
		private string MakeInlineTemplate()
		{
			// Each cell's XML element is set to type inlineStr with its text in the <is> element.
			// SetCellValue on an XSSF cell would store the text in the shared-strings table
			// instead.
			var wb = new XSSFWorkbook();
			var row = (XSSFRow)wb.CreateSheet("雛形").CreateRow(0);
			string[] texts = { "出力日：", "", "メモ" };
			for (int i = 0; i < texts.Length; i++)
			{
				row.CreateCell(i);
				// c[i] matches cell i only because the cells are created in order with no gaps.
				var ct = row.GetCTRow().c[i];
				ct.t = NPOI.OpenXmlFormats.Spreadsheet.ST_CellType.inlineStr;
				ct.@is = new NPOI.OpenXmlFormats.Spreadsheet.CT_Rst { t = texts[i] };
			}
			string path = Path.Combine(dir, "inline.xlsx");
			using (var fs = File.Create(path)) wb.Write(fs, false);
			return path;
		}

		[Fact]
		public void WrittenValueReplacesInlineString()
		{
			string output = Path.Combine(dir, "value.xlsx");
			using (var xls = new XlsCreator())
			{
				xls.OpenBook(output, MakeInlineTemplate());
				// The new value must replace the inline text, not sit beside it; the read-back
				// expects only the new string.
				xls.Cell("A1").Value = "出力日：2026/12/15";
				xls.CloseBook(true);
			}
			Assert.Equal("出力日：2026/12/15", Read(output).GetSheetAt(0).GetRow(0).GetCell(0).StringCellValue);
		}

		[Fact]
		public void ApostropheMarksTextAndIsNotWritten()
		{
			string output = Path.Combine(dir, "mark.xlsx");
			using (var xls = new XlsCreator())
			{
				xls.OpenBook(output, MakeTemplate(".xlsx"));
				// A leading apostrophe marks the value as text. The stored cell is expected to be
				// a string cell with the apostrophe dropped.
				xls.Cell("B1").Value = "'Hello! あいさつ";
				xls.CloseBook(true);
			}
			ICell cell = Read(output).GetSheetAt(0).GetRow(0).GetCell(1);
			Assert.Equal(CellType.String, cell.CellType);
			Assert.Equal("Hello! あいさつ", cell.StringCellValue);
		}

		[Fact]
		public void ColumnDeleteCarriesValueOverInlineString()
		{
			string output = Path.Combine(dir, "coldel.xlsx");
			using (var xls = new XlsCreator())
			{
				xls.OpenBook(output, MakeInlineTemplate());
				// Deleting column B (the empty inline string) shifts C's inline "メモ" into B, so
				// its text has to survive the move.
				xls.ColumnDelete(1, 1);
				xls.CloseBook(true);
			}
			Assert.Equal("メモ", Read(output).GetSheetAt(0).GetRow(0).GetCell(1).StringCellValue);
		}

		[Fact]
		public void MissingTemplateAndDuplicateSheetNameAreErrors()
		{
			using (var xls = new XlsCreator())
			{
				// The template path does not exist, so OpenBook reports CannotOpen, and the later
				// CloseBook(true) must not create the output file.
				xls.OpenBook(Path.Combine(dir, "x.xlsx"), Path.Combine(dir, "none.xlsx"));
				Assert.Equal(ErrorNo.CannotOpen, xls.ErrorNo);
				xls.CloseBook(true);
				Assert.False(File.Exists(Path.Combine(dir, "x.xlsx")));

				xls.OpenBook(Path.Combine(dir, "y.xlsx"), MakeTemplate(".xlsx"));
				// A new sheet at index 1 is given the existing template sheet's name. The
				// duplicate is rejected with ErrorNo.Param, and CloseBook(false) then closes
				// without saving.
				xls.AddSheet(1);
				xls.SheetNo = 1;
				xls.SheetName = "雛形";
				Assert.Equal(ErrorNo.Param, xls.ErrorNo);
				xls.CloseBook(false);
			}
		}

		[Fact]
		public void InteropStandInChangesSavedBook()
		{
			string path = MakeTemplate(".xlsx");
			var app = new Excel.Application();
			// With alerts off, Save and Close run without confirmation prompts.
			app.DisplayAlerts = false;
			Excel.Workbook book = app.Workbooks.Open(path);
			var ws = (Excel.Worksheet)book.Worksheets.get_Item(1);
			Excel.Range r = ws.Range("A1");
			// Characters(2, 1) is 1-based and selects the second character. The read-back uses
			// 0-based GetFontAtIndex(1) for that character and checks that the first character
			// (index 0) did not get the same colour; the null check covers a first character with
			// no font run.
			r.Characters(2, 1).Font.ColorIndex = 3;
			r.ShrinkToFit = false;
			Excel.Range cells = ws.Cells;
			// The top edge of A2:B2 gets a dash style and then a medium weight. Together these are
			// expected to read back as MediumDashed on B2.
			ws.Range(cells[2, 1], cells[2, 2]).Borders[Excel.XlBordersIndex.xlEdgeTop].LineStyle = Excel.XlLineStyle.xlDash;
			ws.Range(cells[2, 1], cells[2, 2]).Borders[Excel.XlBordersIndex.xlEdgeTop].Weight = Excel.XlBorderWeight.xlMedium;
			// A list validation on B3 whose formula "A,B,C" must come back as three explicit list
			// values.
			ws.Range("B3").Validation.Add(Excel.XlDVType.xlValidateList, Excel.XlDVAlertStyle.xlValidAlertStop, Excel.XlFormatConditionOperator.xlEqual, "A,B,C");
			ws.Range("B3").Validation.ErrorTitle = "ひまわり先生";
			book.Save();
			book.Close();
			app.Quit();

			var sh = (XSSFSheet)Read(path).GetSheetAt(0);
			var text = (XSSFRichTextString)sh.GetRow(0).GetCell(0).RichStringCellValue;
			Assert.Equal(10, text.GetFontAtIndex(1).Color);  // ColorIndex 3 = palette 10 (red)
			Assert.NotEqual(10, text.GetFontAtIndex(0)?.Color ?? 0);
			Assert.Equal(NPOI.SS.UserModel.BorderStyle.MediumDashed, sh.GetRow(1).GetCell(1).CellStyle.BorderTop);
			var dv = sh.GetDataValidations();
			Assert.Single(dv);
			Assert.Equal(new[] { "A", "B", "C" }, dv[0].ValidationConstraint.ExplicitListValues);
			Assert.Equal("ひまわり先生", dv[0].ErrorBoxTitle);
		}

		[Fact]
		public void DesignCellInfoCloneKeepsFontStyleAndUnderline()
		{
			var ci = new JalvoRia.ExcelCreator.Design.CellInfo();
			ci.FontInfo.FontStyle = JalvoRia.ExcelCreator.Design.FontStyle.Bold;
			ci.FontInfo.FontULine = JalvoRia.ExcelCreator.Design.FontULine.Double;
			// Clone returns object, so the copy is cast back before its font settings are
			// compared.
			var copy = (JalvoRia.ExcelCreator.Design.CellInfo)ci.Clone();
			Assert.Equal(JalvoRia.ExcelCreator.Design.FontStyle.Bold, copy.FontInfo.FontStyle);
			Assert.Equal(JalvoRia.ExcelCreator.Design.FontULine.Double, copy.FontInfo.FontULine);
		}

		[Fact]
		public void HtmlTableWritesColGroupAndDeletesOnlyTheNamedClass()
		{
			var table = new JalvoRia.Html.TableCreator("t", 2, 1, 0, 0, 0, 0);
			table.CreateColGroup(new[] { 2 });
			table.SetClass(JalvoRia.Html.SelectMethod.cell, JalvoRia.Html.TableZone.all, 0, 0, 0, "ab", false);
			table.SetClass(JalvoRia.Html.SelectMethod.cell, JalvoRia.Html.TableZone.all, 0, 0, 0, "b", false);
			// Deleting class "b" must not touch "ab", even though "ab" contains "b"; the cell
			// keeps class "ab".
			table.DeleteClass(JalvoRia.Html.SelectMethod.cell, JalvoRia.Html.TableZone.all, 0, 0, 0, "b", false);
			string html = table.GetHTML(100, 100, false, true, 0);
			// The group sizes { 2 } produce a single colgroup holding two col elements with
			// numbered ids.
			Assert.Contains("<colgroup id=\"t_middlecg1\" ><col id=\"t_middlecol1\" /><col id=\"t_middlecol2\" /></colgroup>", html);
			Assert.Contains("<td id=\"t_R1C1\" class=\"ab\" >", html);
		}
	}
}
