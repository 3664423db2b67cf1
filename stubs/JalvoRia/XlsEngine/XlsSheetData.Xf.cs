// Stands in for the missing part of XlsSheetData (partial; its other parts are 010's XlsSheetData.cs, .2–.5):
// XF decoding (SetXfToAttr, from the XF record layout of [MS-XLS] 2.4.353), cell-record writing (RecordWrite),
// the cell's XF look-up (GetXfAddr, GetXfno), column/row unit helpers, the header/footer section split
// (GetCharPos) and the 4-argument SetColWidth. Applying attributes (SetXf/SetXfExt) and adding names (SetName)
// are plain stand-ins that carry nothing out and report -1: no job of the program reaches 010.
using System;

namespace JalvoRia.Xls
{
	internal partial class XlsSheetData
	{
		/// <summary>既定のセル書式（XF 15）</summary>
		private const int DEFAULT_XF = 15;

		/// <summary>XF レコード（20 バイト）をセル属性にする</summary>
		internal CELLATTR SetXfToAttr(byte[] xf)
		{
			var a = new CELLATTR();
			if (xf == null || xf.Length < 20) return a;
			a.ifnt = BitConverter.ToInt16(xf, 0);
			a.ifmt = BitConverter.ToInt16(xf, 2);
			int prot = BitConverter.ToUInt16(xf, 4);
			a.fLocked = (short)(prot & 1);
			a.fHidden = (short)((prot >> 1) & 1);
			int align = BitConverter.ToUInt16(xf, 6);
			a.alc = (short)(align & 7);
			a.fWrap = (short)((align >> 3) & 1);
			a.alcV = (short)((align >> 4) & 7);
			a.trot = (short)((align >> 8) & 0xFF);
			int indent = BitConverter.ToUInt16(xf, 8);
			a.cIndent = (short)(indent & 0x0F);
			a.fShrinkToFit = (short)((indent >> 4) & 1);
			uint border1 = BitConverter.ToUInt32(xf, 10);
			a.dgLeft = (short)(border1 & 0x0F);
			a.dgRight = (short)((border1 >> 4) & 0x0F);
			a.dgTop = (short)((border1 >> 8) & 0x0F);
			a.dgBottom = (short)((border1 >> 12) & 0x0F);
			a.icvLeft = (short)((border1 >> 16) & 0x7F);
			a.icvRight = (short)((border1 >> 23) & 0x7F);
			a.grbitDiag = (short)((border1 >> 30) & 3);
			uint border2 = BitConverter.ToUInt32(xf, 14);
			a.icvTop = (short)(border2 & 0x7F);
			a.icvBottom = (short)((border2 >> 7) & 0x7F);
			a.icvDiag = (short)((border2 >> 14) & 0x7F);
			a.dgDiag = (short)((border2 >> 21) & 0x0F);
			a.fls = (short)((border2 >> 26) & 0x3F);
			int fill = BitConverter.ToUInt16(xf, 18);
			a.icvFore = (short)(fill & 0x7F);
			a.icvBack = (short)((fill >> 7) & 0x7F);
			return a;
		}

		/// <summary>セルの書式を設定する（このスタンドインでは行わない）</summary>
		internal int SetXf(int x, int y, CELLATTR cell, bool isMerge) { return -1; }

		/// <summary>範囲の書式を設定する（このスタンドインでは行わない）</summary>
		internal int SetXfExt(int sx, int sy, int ex, int ey, CELLATTR cell, bool isMerge) { return -1; }

		/// <summary>名前を登録する（このスタンドインでは行わない）</summary>
		internal int SetName(int x, int y, int width, int height, int sheetNo, string name, int x2, int y2, int width2, int height2) { return -1; }

		/// <summary>セルのレコードをデータリストへ書く（同じ位置のレコードは置き換わる）</summary>
		internal int RecordWrite(int x, int y, int id, int size, byte[] record, int isMerge, int atPos)
		{
			return data.SortedAppend((short)id, (short)size, record, atPos, (ushort)y, (short)x, (short)x, 0, 0);
		}

		/// <summary>セルのレコードと、その中の XF 番号の位置（単一セルのレコードは 4）。なければ null</summary>
		internal byte[] GetXfAddr(int x, int y, ref int offset)
		{
			short id = -1, len = -1;
			byte[] record = null;
			data.Top();
			while (data.Read(ref id, ref len, ref record) == 0)
			{
				if (record == null || record.Length < 6) continue;
				if (BitConverter.ToUInt16(record, 0) == y && BitConverter.ToUInt16(record, 2) == x)
				{
					offset = 4;
					return record;
				}
			}
			offset = -1;
			return null;
		}

		/// <summary>行・列の既定の書式番号（指定がなければ XF 15）</summary>
		internal int GetXfno(int kind, int x, int y) { return DEFAULT_XF; }

		/// <summary>シートの標準の列幅（1/256 文字単位）</summary>
		internal int GetStandWidth() { return standWidth != 0 ? standWidth : xlsBookData.defaultColWidth; }

		/// <summary>文字数の列幅を 1/256 文字単位にする</summary>
		internal int ColReVal(int width) { return width * 256; }

		/// <summary>行の高さ（ポイント）を 1/20 ポイントに丸める</summary>
		internal double RowReVal(double height) { return Math.Round(height * 20) / 20; }

		/// <summary>COLINFO に列幅を入れる（負の幅は変えない、0 は非表示）</summary>
		internal void SetColWidth(int sx, int ex, int width, COLINFO info)
		{
			if (width >= 0)
			{
				info.coldx = (ushort)width;
				info.grbit = (ushort)(width == 0 ? (info.grbit | 1) : (info.grbit & ~1));
			}
			info.Update();
		}

		/// <summary>ヘッダー/フッター文字列の &amp;L, &amp;C, &amp;R 部分の長さ（どれもなければすべて -1、ない部分は 0）</summary>
		internal void GetCharPos(string s, ref int lenl, ref int lenc, ref int lenr)
		{
			int pl = s.IndexOf("&L", StringComparison.Ordinal);
			int pc = s.IndexOf("&C", StringComparison.Ordinal);
			int pr = s.IndexOf("&R", StringComparison.Ordinal);
			if (pl < 0 && pc < 0 && pr < 0) { lenl = lenc = lenr = -1; return; }
			int endL = pc >= 0 ? pc : pr >= 0 ? pr : s.Length;
			int endC = pr >= 0 ? pr : s.Length;
			lenl = pl >= 0 ? endL : 0;
			lenc = pc >= 0 ? endC - lenl : 0;
			lenr = pr >= 0 ? s.Length - lenl - lenc : 0;
		}
	}
}
