/*
 * Tests a Creator that writes into a template workbook, both cell by cell and through a tree of
 * design cell descriptors passed to SetCellInfo, then saves on CloseBook(true). Each test builds a
 * one-sheet template with NPOI in its own temporary directory, runs the Creator on it, and reopens
 * the output with NPOI to read cell values back. The directory is created by the constructor and
 * deleted by Dispose. A further test checks the statement text that the design Cells generate for
 * a number format containing double quotes, in two output syntaxes.
 */
extern alias creator;
using System;
using System.IO;
using JalvoRia.ExcelCreator;
using Creator = creator::JalvoRia.ExcelCreator.Creator;
using NPOI.SS.UserModel;
using NPOI.XSSF.UserModel;
using Xunit;
using DesignCellInfo = JalvoRia.ExcelCreator.Design.CellInfo;
using DesignDataType = JalvoRia.ExcelCreator.Design.DataType;

namespace CsTests
{
	/// <summary>003's unified Creator: a book from a template, cells written directly and through SetCellInfo (011's CellManager).</summary>
	public class CreatorTests : IDisposable
	{
		/// <summary>
		/// xUnit builds a new instance for each test, so every test gets a fresh directory and the
		/// fixed file names t.xlsx and o.xlsx never collide between tests.
		/// </summary>
		private readonly string dir = Path.Combine(Path.GetTempPath(), "CreatorTests_" + Guid.NewGuid().ToString("N"));

		public CreatorTests() { Directory.CreateDirectory(dir); }
		/// <summary>
		/// An IOException during cleanup is ignored so that a file still held open cannot turn a
		/// passing test into a failure.
		/// </summary>
		public void Dispose() { try { Directory.Delete(dir, true); } catch (IOException) { } }

		/// <summary>A template book with the one sheet 雛形; returns its path.</summary>
		private string NewTemplate()
		{
			string template = Path.Combine(dir, "t.xlsx");
			var wb = new XSSFWorkbook();
			wb.CreateSheet("雛形");
			// OpenBook takes the template path, so the workbook has to be fully written to disk
			// before any test opens it.
			using (var fs = File.Create(template)) wb.Write(fs, false);
			return template;
		}

		/// <summary>B2, repeated down once per data record, showing the column "name".</summary>
		private static DesignCellInfo NameRepeatCell()
		{
			var child = new DesignCellInfo { ID = "B2", InfoKind = 2 };
			child.CellValue.DisplayMember = "name";
			// With a vertical repeat per data record, each row of the root's DataSource fills the
			// next cell down from B2; three records fill B2, B3 and B4.
			child.RepeatInfo.RepeatType = JalvoRia.ExcelCreator.Design.RepeatType.VerticalRepeat;
			child.RepeatInfo.RepeatCondition = JalvoRia.ExcelCreator.Design.RepeatCondition.DataRecord;
			return child;
		}

		[Fact]
		public void CreatorWritesCellsAndCellInfoIntoTemplateCopy()
		{
			string template = NewTemplate(), output = Path.Combine(dir, "o.xlsx");

			using (var creator = new Creator())
			{
				// OpenBook reports success as the integer 0, while SetCellInfo and ErrorNo use the
				// ErrorNo enumeration.
				Assert.Equal(0, creator.OpenBook(output, template));
				creator.Cell("B2").Value = "山田";
				creator.Cell("C3").Value = 12.5;
				var child = new DesignCellInfo { ID = "D4", InfoKind = 2 };
				child.CellValue.DataType = DesignDataType.Comment;
				child.CellValue.Comment = "備考";
				// The root carries no address of its own and only holds the child cells; here it
				// also holds no data source.
				var root = new DesignCellInfo();
				root.CellInfoes.Add(child);
				Assert.Equal(ErrorNo.NoError, creator.SetCellInfo(root));
				creator.CloseBook(true);
				Assert.Equal(ErrorNo.NoError, creator.ErrorNo);
			}

			// NPOI rows and cells are zero-based, so B2 is GetRow(1).GetCell(1), C3 is (2, 2) and
			// D4 is (3, 3).
			ISheet sh = new XSSFWorkbook(output).GetSheet("雛形");
			Assert.Equal("山田", sh.GetRow(1).GetCell(1).StringCellValue);
			Assert.Equal(12.5, sh.GetRow(2).GetCell(2).NumericCellValue);
			Assert.Equal("備考", sh.GetRow(3).GetCell(3).StringCellValue);
		}

		[Fact]
		public void DataRecordRepeatWritesSuccessiveRecords()
		{
			string template = NewTemplate(), output = Path.Combine(dir, "o.xlsx");
			var table = new System.Data.DataTable();
			table.Columns.Add("name");
			table.Rows.Add("山田");
			table.Rows.Add("佐藤");
			table.Rows.Add("鈴木");
			var data = new System.Data.DataSet();
			data.Tables.Add(table);

			using (var creator = new Creator())
			{
				Assert.Equal(0, creator.OpenBook(output, template));
				var child = NameRepeatCell();
				var root = new DesignCellInfo();
				// The data source sits on the root, and the child's DisplayMember "name" picks the
				// column from that table.
				root.CellValue.DataSource = data;
				root.CellInfoes.Add(child);
				Assert.Equal(ErrorNo.NoError, creator.SetCellInfo(root));
				creator.CloseBook(true);
			}

			ISheet sh = new XSSFWorkbook(output).GetSheet("雛形");
			Assert.Equal("山田", sh.GetRow(1).GetCell(1).StringCellValue);
			Assert.Equal("佐藤", sh.GetRow(2).GetCell(1).StringCellValue);
			Assert.Equal("鈴木", sh.GetRow(3).GetCell(1).StringCellValue);
		}

		[Fact]
		public void DataRecordRepeatWithoutDataSetIsAnError()
		{
			string template = NewTemplate(), output = Path.Combine(dir, "o.xlsx");

			using (var creator = new Creator())
			{
				Assert.Equal(0, creator.OpenBook(output, template));
				var child = NameRepeatCell();
				var root = new DesignCellInfo();
				root.CellInfoes.Add(child);
				// With no DataSource on the root, the record repeat has nothing to iterate, and
				// SetCellInfo reports ErrorNo.Internal; the book is then closed with false, unlike
				// the writing tests.
				Assert.Equal(ErrorNo.Internal, creator.SetCellInfo(root));
				creator.CloseBook(false);
			}
		}

		[Fact]
		public void DesignerCodeEscapesQuotesInFormat()
		{
			var cells = new creator::JalvoRia.ExcelCreator.Design.Cells();
			cells.BookInfo.CellInfoes.Add(new DesignCellInfo { ID = "B2", InfoKind = 2, Format = "0\"点\"" });
			// With the last argument false, the generated statement escapes each quote with a
			// backslash and ends in a semicolon; with true, it doubles each quote and ends the
			// line with CRLF and no semicolon.
			Assert.Contains(".Attr.Format = \"0\\\"点\\\"\";", cells.GetCode("xls1", "ds", "", false));
			Assert.Contains(".Attr.Format = \"0\"\"点\"\"\"\r\n", cells.GetCode("xls1", "ds", "", true));
		}
	}
}
