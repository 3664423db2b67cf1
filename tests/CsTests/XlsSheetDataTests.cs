using System;
using System.Collections;
using System.Collections.Generic;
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

		/// <summary>
		/// A CONDFMT (0x01B0) over B2:C4 with one CF rule (0x01B1) "cell value = 1" whose DXFN holds <paramref name="blocks"/>
		/// ([MS-XLS] 2.4.42 CF, 2.5.95 DXFN: the font (118 bytes), alignment (8), border (8), pattern (4) and protection (2)
		/// blocks in that order, each present when its ibitAtr bit of the flags is set), read back by SetConditionalFormatting.
		/// </summary>
		private static object ReadRuleFormatting(int flags, params byte[][] blocks)
		{
			object sheet = NewSheet(), end = Get(sheet, "end");
			byte[] condfmt = { 1, 0, 0, 0, 1, 0, 3, 0, 1, 0, 2, 0, 1, 0, 1, 0, 3, 0, 1, 0, 2, 0 };
			byte[] rgce = { 0x1E, 1, 0 };   // ptgInt 1
			var cf = new List<byte> { 1, 3, (byte)rgce.Length, 0, 0, 0 };   // ct = cell value, cp = equal, cce1, cce2
			cf.AddRange(BitConverter.GetBytes(flags));
			cf.AddRange(new byte[2]);
			foreach (byte[] block in blocks) cf.AddRange(block);
			cf.AddRange(rgce);
			Call(end, "Append", new object[] { (short)0x01B0, (short)condfmt.Length, condfmt });
			Call(end, "Append", new object[] { (short)0x01B1, (short)cf.Count, cf.ToArray() });
			Call(sheet, "SetConditionalFormatting", new object[0]);
			var formattings = (IList)Get(sheet, "conditionalFormattings");
			Assert.Equal(1, formattings.Count);
			object rule = ((IList)Get(formattings[0], "cfRules"))[0];
			Assert.Equal("1", ((string[])Get(rule, "formula"))[0]);
			return Get(rule, "dxf");
		}

		private static byte[] Dwords(params int[] values) { return values.SelectMany(BitConverter.GetBytes).ToArray(); }

		[Fact]
		public void ConditionalFormatRuleReadsItsBlocks()
		{
			// Border block (DXFBdr): left thin/colour 8, right medium/12, top thick, bottom double, diagonal down;
			// second dword: top colour 10, bottom 17, diagonal 20, diagonal style thin.
			byte[] border = Dwords(1 | 2 << 4 | 5 << 8 | 6 << 12 | 8 << 16 | 12 << 23 | 1 << 30, 10 | 17 << 7 | 20 << 14 | 1 << 21);
			// Font block (DXFFntD): no name, height unchanged, italic, bold, single underline, colour 10.
			byte[] font = new byte[118];
			Dwords(-1, 0x02, 700, 1, 10).CopyTo(font, 64);   // twpHeight, ts (italic), bls + sss 0, uls + bFamily/bCharSet 0, icvFore
			BitConverter.GetBytes(1).CopyTo(font, 92);       // fSssNinch: superscript not set
			BitConverter.GetBytes((short)1).CopyTo(font, 116);   // iFnt
			// Alignment block (DXFALC): left, wrap, centred vertically, absolute indent 3 (iIndent 255).
			byte[] alignment = Dwords(1 | 1 << 3 | 1 << 4 | 3 << 16, 255);
			object dxf = ReadRuleFormatting(0x04000000 | 0x08000000 | 0x10000000, font, alignment, border);
			Assert.Equal(new short[] { 1, 1, 1, 0, 3 }, new[] { "alc", "fWrap", "alcV", "trot", "cIndent" }.Select(n => (short)Get(dxf, n)));
			Assert.Equal(new[] { 1, 0, 1, 1 }, new[] { "i", "strike", "b", "u" }.Select(n => (int)Get(dxf, n)));
			Assert.Equal(10u, (uint)Get(dxf, "indexed"));
			Assert.Equal(new short[] { 1, 2, 5, 6, 8, 12, 1 },
				new[] { "dgLeft", "dgRight", "dgTop", "dgBottom", "icvLeft", "icvRight", "grbitDiag" }.Select(n => (short)Get(dxf, n)));
			Assert.Equal(new short[] { 10, 17, 20, 1 }, new[] { "icvTop", "icvBottom", "icvDiag", "dgDiag" }.Select(n => (short)Get(dxf, n)));
		}
	}
}
