// Stands in for XlsListEx, the JalvoRia.Xls engine's sorted cell-record list of a sheet (XlsSheetData.data),
// and for the namespace JalvoRia.ExcelCreator.Shared that 010's Shared.cs imports. FormulaParam is the token
// table of BIFF8 formulas ([MS-XLS] 2.5.198 Ptg: token, fixed payload size, operator text); the row/column/
// block edits are plain stand-ins that carry nothing out and report -1 (no job of the program reaches 010).
using System;

namespace JalvoRia.ExcelCreator.Shared { }

namespace JalvoRia.Xls
{
	internal class XlsListEx : XlsList
	{
		internal RelatedSheetDataList sheetDataList = new RelatedSheetDataList();

		private static FormulateDivideTable P(int token, int size, MatrixDivide divide, string s)
		{
			return new FormulateDivideTable((byte)token, (byte)size, divide, s);
		}

		/// <summary>基本トークン 0x00–0x3F（payload のバイト数、演算子の文字）</summary>
		internal static readonly FormulateDivideTable[] FormulaParam = BuildFormulaParam();

		private static FormulateDivideTable[] BuildFormulaParam()
		{
			var t = new FormulateDivideTable[0x40];
			for (int i = 0; i < t.Length; i++) t[i] = P(i, 0, MatrixDivide.Table, "");
			t[0x01] = P(0x01, 4, MatrixDivide.Table, "");       // ptgExp
			t[0x02] = P(0x02, 4, MatrixDivide.Table, "");       // ptgTbl
			string[] ops = { "+", "-", "*", "/", "^", "&", "<", "<=", "=", ">=", ">", "<>", " ", ",", ":" };
			for (int i = 0; i < ops.Length; i++) t[0x03 + i] = P(0x03 + i, 0, MatrixDivide.Operator, ops[i]);
			t[0x12] = P(0x12, 0, MatrixDivide.Operator, "+");   // ptgUplus
			t[0x13] = P(0x13, 0, MatrixDivide.Operator, "-");   // ptgUminus
			t[0x14] = P(0x14, 0, MatrixDivide.Operator, "%");   // ptgPercent
			t[0x15] = P(0x15, 0, MatrixDivide.Operator, "");    // ptgParen
			t[0x16] = P(0x16, 0, MatrixDivide.None, "");        // ptgMissArg
			t[0x17] = P(0x17, 2, MatrixDivide.Variable, "");    // ptgStr: cch, grbit + 文字
			t[0x19] = P(0x19, 3, MatrixDivide.None, "");        // ptgAttr
			t[0x1C] = P(0x1C, 1, MatrixDivide.None, "");        // ptgErr
			t[0x1D] = P(0x1D, 1, MatrixDivide.None, "");        // ptgBool
			t[0x1E] = P(0x1E, 2, MatrixDivide.None, "");        // ptgInt
			t[0x1F] = P(0x1F, 8, MatrixDivide.None, "");        // ptgNum
			t[0x20] = P(0x20, 7, MatrixDivide.Table, "");       // ptgArray
			t[0x21] = P(0x21, 2, MatrixDivide.None, "");        // ptgFunc
			t[0x22] = P(0x22, 3, MatrixDivide.None, "");        // ptgFuncVar
			t[0x23] = P(0x23, 4, MatrixDivide.None, "");        // ptgName
			t[0x24] = P(0x24, 4, MatrixDivide.Reference, "");   // ptgRef
			t[0x25] = P(0x25, 8, MatrixDivide.Area, "");        // ptgArea
			t[0x26] = P(0x26, 6, MatrixDivide.Memory, "");      // ptgMemArea
			t[0x27] = P(0x27, 6, MatrixDivide.Memory, "");      // ptgMemErr
			t[0x28] = P(0x28, 6, MatrixDivide.Memory, "");      // ptgMemNoMem
			t[0x29] = P(0x29, 2, MatrixDivide.Memory, "");      // ptgMemFunc
			t[0x2A] = P(0x2A, 4, MatrixDivide.Reference, "");   // ptgRefErr
			t[0x2B] = P(0x2B, 8, MatrixDivide.Area, "");        // ptgAreaErr
			t[0x2C] = P(0x2C, 4, MatrixDivide.Reference, "");   // ptgRefN
			t[0x2D] = P(0x2D, 8, MatrixDivide.Area, "");        // ptgAreaN
			t[0x39] = P(0x39, 6, MatrixDivide.None, "");        // ptgNameX
			t[0x3A] = P(0x3A, 6, MatrixDivide.Reference3d, ""); // ptgRef3d
			t[0x3B] = P(0x3B, 10, MatrixDivide.Reference3d, "");// ptgArea3d
			t[0x3C] = P(0x3C, 6, MatrixDivide.Reference3d, ""); // ptgRefErr3d
			t[0x3D] = P(0x3D, 10, MatrixDivide.Reference3d, "");// ptgAreaErr3d
			return t;
		}

		// 行・列・範囲の編集（このスタンドインでは行わない: -1）
		internal int RowDelete(int sy) { return -1; }
		internal int RowClear(int sy) { return -1; }
		internal int RowInsert(int sy) { return -1; }
		internal int RowCopy(int sy, int dy) { return -1; }
		internal int RowCopyEx(int sy, int count, XlsListEx source, int dy) { return -1; }
		internal int RowPaste(int dy) { return -1; }
		internal int BlockClear(int sx, int sy, int dxCount, int dyCount) { return -1; }
		internal int BlockCopy(int sx, int sy, int dxCount, int dyCount, int dx, int dy) { return -1; }
		internal int BlockPaste(int dx, int dy, XlsListEx source) { return -1; }
		internal int ColumnDelete(int sx, int count) { return -1; }
		internal int ColumnClear(int sx, int count) { return -1; }
		internal int ColumnInsert(int sx, int count) { return -1; }
		internal int ColumnCopy(int sx, int dx) { return -1; }
		internal int ColumnPaste(int dx) { return -1; }

		/// <summary>セルのレコード（見つからなければ id = -1）</summary>
		internal int CellDataGet(int x, int y, ref short id, ref byte[] data, ref short type, ref int index)
		{
			id = -1; data = null; type = -1; index = -1;
			return -1;
		}

		/// <summary>セルの値（見つからなければ -1）</summary>
		internal int CellDataGetEx(int x, int y, ref int num, ref double dbl, ref byte[] data, ref short xfno, ref string formulaString, XlsBookData bookData)
		{
			data = null;
			return -1;
		}

		/// <summary>名前の領域を行・列の挿入削除に合わせて動かす（0 = 変化なし）</summary>
		internal int NameAddressChange(int sx, int sy, int dxCount, int dyCount, int rx, int ry, int nameType, ref short asx, ref ushort asy, ref short aex, ref ushort aey)
		{
			return 0;
		}
	}
}
