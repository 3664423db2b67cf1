using System;
using System.IO;
using System.Linq;
using System.Reflection;
using NPOI.HSSF.UserModel;
using NPOI.SS.UserModel;
using Xunit;

namespace CsTests
{
	/// <summary>010's BIFF8 engine (the internal JalvoRia.Xls): records read back through XlsSheetData and XlsStorage.</summary>
	public class XlsSheetDataTests : IDisposable
	{
		private const BindingFlags Any = BindingFlags.Instance | BindingFlags.Static | BindingFlags.Public | BindingFlags.NonPublic;
		private static readonly Assembly Engine = Assembly.Load("JalvoRia.Xls");
		private readonly string dir = Path.Combine(Path.GetTempPath(), "XlsSheetDataTests_" + Guid.NewGuid().ToString("N"));

		public XlsSheetDataTests() { Directory.CreateDirectory(dir); }
		public void Dispose() { try { Directory.Delete(dir, true); } catch (IOException) { } }

		private static object New(string type) { return Activator.CreateInstance(Engine.GetType("JalvoRia.Xls." + type), true); }
		private static object Get(object o, string name) { return o.GetType().GetField(name, Any).GetValue(o); }
		private static void Set(object o, string name, object value) { o.GetType().GetField(name, Any).SetValue(o, value); }

		/// <summary>Calls the overload of <paramref name="name"/> with <paramref name="args"/>.Length parameters; ref arguments come back in args.</summary>
		private static object Call(object o, string name, object[] args)
		{
			MethodInfo m = o.GetType().GetMethods(Any).First(x => x.Name == name && x.GetParameters().Length == args.Length);
			return m.Invoke(o, args);
		}

		/// <summary>A sheet in write mode over an empty storage, as the engine holds one while a book is open.</summary>
		private static object NewSheet()
		{
			object book = New("XlsBookData"), sheet = New("XlsSheetData");
			Set(book, "baseXlsStorage", New("XlsStorage"));
			Set(sheet, "xlsBookData", book);
			return sheet;
		}

		[Fact]
		public void BoolErrCellReadsItsErrorCode()
		{
			// BOOLERR (0x0205) at C2: rw, col, ixfe, bBoolErr = 0x07 (#DIV/0!), fError = 1.
			byte[] record = { 1, 0, 2, 0, 15, 0, 0x07, 1 };
			object sheet = NewSheet();
			Call(Get(sheet, "data"), "SortedAppend", new object[] { (short)0x0205, (short)8, record, (ushort)1, (short)2, (short)2, 0, (short)0 });
			object[] args = { 0, 0, 0, null, 0, 0.0, 0, null, true };
			Assert.True((bool)Call(sheet, "GetData", args));
			Assert.Equal(2, args[0]);
			Assert.Equal(1, args[1]);
			Assert.Equal("#DIV/0!", args[3]);

			// The same cell in a book written by Excel's format (NPOI), read from the file by XlsStorage.
			var wb = new HSSFWorkbook();
			wb.CreateSheet("雛形").CreateRow(1).CreateCell(2).SetCellErrorValue(FormulaError.DIV0.Code);
			string path = Path.Combine(dir, "err.xls");
			using (var fs = File.Create(path)) wb.Write(fs, false);
			object storage = New("XlsStorage");
			Assert.True((bool)Call(storage, "OpenStorage", new object[] { path }));
			int bof = (int)Get(Get(storage, "sheetList"), "lbPlyPos");
			object[] cell = { 2, 1, 0, 0, 0.0, null, bof };
			Assert.Equal(0, Call(storage, "GetCellData", cell));
			Assert.Equal("#DIV/0!", cell[5]);
			Assert.Equal(1.0, cell[4]);
			object[] bin = { 0, 0, 0, 0, null, 0, 0.0, 0, null, bof, bof };
			Call(storage, "GetReadBin", bin);
			Assert.Equal("#DIV/0!", bin[4]);
			Call(storage, "CloseStorage", new object[0]);
		}
	}
}
