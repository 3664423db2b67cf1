// Stands in for the name/variable holders of the JalvoRia.Xls engine that 010 names and no folder holds:
// OneArea (one 3-D area of a NAME record), XlsVarName/VarName (the "variable" cells of a template, found by
// their text), and the BIFF8 cell records XLSF.* ([MS-XLS] 2.4: BLANK, LABELSST, RK, NUMBER, FORMULA, XTI,
// NAME/Lbl) with their published byte layouts.
using System;
using System.Collections.Generic;
using System.IO;

namespace JalvoRia.Xls
{
	/// <summary>名前の 1 領域（ptgRef3d/ptgArea3d）</summary>
	internal class OneArea
	{
		internal int nameType;
		internal short sheetNo;
		internal short sx, ex;
		internal ushort sy, ey;
	}

	/// <summary>テンプレートの変数（"##名前" のセル）</summary>
	internal class VarName
	{
		internal string str;
		internal int sx, sy;
		internal int ixfe;
	}

	/// <summary>変数の一覧</summary>
	internal class XlsVarName : IDisposable
	{
		/// <summary>変数の挿入モード（VarInsertMode）</summary>
		internal static int insertMode;
		/// <summary>変数を表す先頭の文字</summary>
		internal const string KEYWORD = "##";

		internal List<VarName> varNameList = new List<VarName>();

		internal static bool IsKeyword(string s)
		{
			return s != null && s.Length > KEYWORD.Length && s.StartsWith(KEYWORD, StringComparison.Ordinal);
		}

		/// <summary>名前の最初の位置を探す（見つかれば true、nowNo にその番号）</summary>
		internal bool start(string name, ref int nowNo)
		{
			for (int i = 0; i < varNameList.Count; i++)
			{
				if (string.Compare(varNameList[i].str, name, true) == 0) { nowNo = i; return true; }
			}
			return false;
		}

		internal void CopyTo(ref XlsVarName destination)
		{
			if (destination == null) destination = new XlsVarName();
			destination.varNameList = new List<VarName>(varNameList);
		}

		public void Dispose() { varNameList.Clear(); }
	}

	/// <summary>BIFF8 のセル・参照レコード</summary>
	internal static class XLSF
	{
		internal abstract class Cell
		{
			internal ushort rw, col;
			internal short ixfe;
			protected void WriteHead(BinaryWriter w) { w.Write(rw); w.Write(col); w.Write(ixfe); }
			internal abstract byte[] GetBytes();
			protected static byte[] Build(Action<BinaryWriter> write)
			{
				using (var ms = new MemoryStream()) { using (var w = new BinaryWriter(ms)) write(w); return ms.ToArray(); }
			}
		}

		internal class BLANK : Cell
		{
			internal const int MINSIZE = 6;
			internal BLANK(ushort rw, ushort col, short ixfe) { this.rw = rw; this.col = col; this.ixfe = ixfe; }
			internal override byte[] GetBytes() { return Build(WriteHead); }
		}

		internal class LABELSST : Cell
		{
			internal const int MINSIZE = 10;
			internal uint isst;
			internal LABELSST(ushort rw, ushort col, short ixfe, uint isst) { this.rw = rw; this.col = col; this.ixfe = ixfe; this.isst = isst; }
			internal override byte[] GetBytes() { return Build(w => { WriteHead(w); w.Write(isst); }); }
		}

		internal class RK : Cell
		{
			internal const int MINSIZE = 10;
			internal int rk;
			internal RK(ushort rw, ushort col, short ixfe, int rk) { this.rw = rw; this.col = col; this.ixfe = ixfe; this.rk = rk; }
			internal override byte[] GetBytes() { return Build(w => { WriteHead(w); w.Write(rk); }); }
		}

		internal class NUMBER : Cell
		{
			internal const int MINSIZE = 14;
			internal double num;
			internal NUMBER(ushort rw, ushort col, short ixfe, double num) { this.rw = rw; this.col = col; this.ixfe = ixfe; this.num = num; }
			internal override byte[] GetBytes() { return Build(w => { WriteHead(w); w.Write(num); }); }
		}

		/// <summary>FORMULA（rw, col, ixfe, num 8, grbit 2, chn 4, cce 2, rgce）</summary>
		internal class FORMULA : Cell
		{
			internal const int MINSIZE = 22;
			internal double num;
			internal short grbit;
			internal int chn;
			internal short cce;
			internal byte[] rgce = new byte[0];
			internal override byte[] GetBytes() { return Build(w => { WriteHead(w); w.Write(num); w.Write(grbit); w.Write(chn); w.Write(cce); w.Write(rgce); }); }
		}

		/// <summary>EXTERNSHEET の XTI（iSupBook, itabFirst, itabLast）</summary>
		internal class XTI
		{
			internal const int MINSIZE = 6;
			internal ushort iSupBook, itabFirst, itabLast;
			internal XTI(ushort iSupBook, ushort itabFirst, ushort itabLast) { this.iSupBook = iSupBook; this.itabFirst = itabFirst; this.itabLast = itabLast; }
			internal byte[] GetBytes()
			{
				var b = new byte[MINSIZE];
				BitConverter.GetBytes(iSupBook).CopyTo(b, 0); BitConverter.GetBytes(itabFirst).CopyTo(b, 2); BitConverter.GetBytes(itabLast).CopyTo(b, 4);
				return b;
			}
		}

		/// <summary>NAME（Lbl: grbit 2, chKey 1, cch 1, cce 2, ixals 2, itab 2, 4 バイト予約, rgch = 文字フラグ + 名前）</summary>
		internal class NAME
		{
			internal ushort grbit;
			internal byte chKey, cch;
			internal ushort cce, ixals, itab;
			internal byte[] rgch = new byte[0];

			internal NAME() { }
			internal NAME(byte[] record) { SetBytes(record); }

			internal void SetBytes(byte[] record)
			{
				if (record == null || record.Length < 14) return;
				grbit = BitConverter.ToUInt16(record, 0);
				chKey = record[2];
				cch = record[3];
				cce = BitConverter.ToUInt16(record, 4);
				ixals = BitConverter.ToUInt16(record, 6);
				itab = BitConverter.ToUInt16(record, 8);
				int len = 1 + ((record.Length > 14 && (record[14] & 1) != 0) ? cch * 2 : cch);
				rgch = new byte[Math.Max(2, Math.Min(len, record.Length - 14))];
				Array.Copy(record, 14, rgch, 0, Math.Min(rgch.Length, record.Length - 14));
			}
		}
	}

	/// <summary>Win32 の DEVMODEW（プリンターの設定、wingdi.h）</summary>
	[System.Runtime.InteropServices.StructLayout(System.Runtime.InteropServices.LayoutKind.Sequential, CharSet = System.Runtime.InteropServices.CharSet.Unicode)]
	internal struct DEVMODE
	{
		[System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.ByValTStr, SizeConst = 32)]
		public string dmDeviceName;
		public ushort dmSpecVersion, dmDriverVersion, dmSize, dmDriverExtra;
		public uint dmFields;
		public short dmOrientation, dmPaperSize, dmPaperLength, dmPaperWidth, dmScale, dmCopies, dmDefaultSource, dmPrintQuality;
		public short dmColor, dmDuplex, dmYResolution, dmTTOption, dmCollate;
		[System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.ByValTStr, SizeConst = 32)]
		public string dmFormName;
		public ushort dmLogPixels;
		public uint dmBitsPerPel, dmPelsWidth, dmPelsHeight, dmDisplayFlags, dmDisplayFrequency;
		public uint dmICMMethod, dmICMIntent, dmMediaType, dmDitherType, dmReserved1, dmReserved2, dmPanningWidth, dmPanningHeight;
	}

	/// <summary>ROW レコードの grbit（[MS-XLS] 2.4.221: fDyZero 0x20, fUnsynced 0x40, 予約ビット 0x100 は常に 1）</summary>
	internal static class C
	{
		internal const int exattr_hide = 0x0020;
		internal const int exattr_user = 0x0040;
		internal const int exattr = 0x0140;
	}
}
