// Stands in for XlsBookData, the book-wide state of the JalvoRia.Xls engine (its storage, record lists,
// sheet data and read cursors) that 010's XlsSheetData/ParseFormula/NameInfo name and no folder holds.
// Written from its callers: fields as they read/write them; the look-ups work on the lists held here.
// Plain stand-in: no job of the program reaches 010 (the Excel path goes through Xls.XlsCore on NPOI).
using System;
using System.Collections.Generic;
using System.Text;

namespace JalvoRia.Xls
{
	internal class XlsBookData
	{
		internal XlsStorage baseXlsStorage;
		internal byte[] buffer = new byte[8224];
		internal List<XlsSheetData> xlsSheetData = new List<XlsSheetData>();
		internal List<CELLATTR> cellAttrs = new List<CELLATTR>();
		internal int currentSheetNo = -1;
		internal int maxSheet;
		internal bool isReadMode, isOverlay, isProtect;
		internal XlsList name = new XlsList();
		internal XlsList nameEx = new XlsList();
		internal XlsList nameXTI = new XlsList();
		internal XlsList xf = new XlsList();
		internal NameInfo nameInfo = new NameInfo();
		internal PATTERNINFO msoDrawingGroup = new PATTERNINFO();
		/// <summary>既定の列幅（1/256 文字単位）</summary>
		internal int defaultColWidth = 8 * 256;
		// 読み込みモードの行・列カーソル
		internal int colOffset, colOffset2, rowOffset, rowCount, rowMax, posCount = -1;
		internal short colSheetNo = -1, colSheetNo2 = -1, rowSheetNo = -1;
		internal double rowHeight = 13.5;
		internal int[] rowPos;
		/// <summary>シートごとの BOF の位置（読み込みモード）</summary>
		internal List<int> sheetStartPos = new List<int>();

		/// <summary>シートの BOF の位置（なければ -1）</summary>
		internal int GetStartPos(int sheetNo)
		{
			return sheetNo >= 0 && sheetNo < sheetStartPos.Count ? sheetStartPos[sheetNo] : -1;
		}

		/// <summary>シートの読み込みを始める（行・列カーソルを戻す）</summary>
		internal void StartSheet(int sheetNo)
		{
			currentSheetNo = sheetNo;
			colOffset = colOffset2 = rowOffset = rowCount = 0;
			posCount = -1;
			rowPos = null;
			colSheetNo = colSheetNo2 = rowSheetNo = -1;
			if (baseXlsStorage != null) baseXlsStorage.Seek(Math.Max(0, GetStartPos(sheetNo)));
		}

		/// <summary>行のレコード位置（読み込みモード、なければ -1）</summary>
		internal int GetRowOffset(int y)
		{
			if (rowPos == null || rowPos.Length == 0) return -1;
			int block = y / 32;
			return block < rowPos.Length ? rowPos[block] : -1;
		}

		internal CELLATTR GetXfPtr(int xfno)
		{
			return xfno >= 0 && xfno < cellAttrs.Count ? cellAttrs[xfno] : new CELLATTR();
		}

		/// <summary>書式番号のフォント番号（なければ -1）</summary>
		internal int GetCellFntNo(short xfno)
		{
			return xfno >= 0 && xfno < cellAttrs.Count ? cellAttrs[xfno].ifnt : -1;
		}

		/// <summary>フォント番号の FONT レコード（[MS-XLS] 2.4.122）を読む（0 = 見つかった）</summary>
		internal int GetCellFont(int fntNo, ref string fontName, ref double fontPoint, ref int color, ref int style, ref int underLine)
		{
			if (baseXlsStorage == null) return -1;
			// FONT 番号 4 は欠番
			int index = fntNo >= 4 ? fntNo - 1 : fntNo;
			int n = 0;
			short id = -1, len = -1;
			byte[] data = null;
			baseXlsStorage.Seek();
			while (baseXlsStorage.ReadHeader(ref id, ref len) == XlsFileType.SIZE_HEADER_REC && id != 0x000A)
			{
				if (len < 0 || baseXlsStorage.ReadStream(baseXlsStorage.buffer, len) != len) break;
				if (id != 0x0031) continue;
				if (n++ != index) continue;
				data = baseXlsStorage.buffer;
				fontPoint = BitConverter.ToUInt16(data, 0) / 20.0;
				int grbit = BitConverter.ToUInt16(data, 2);
				color = BitConverter.ToUInt16(data, 4);
				int bls = BitConverter.ToUInt16(data, 6);
				style = (bls >= 700 ? 1 : 0) | ((grbit & 0x02) != 0 ? 2 : 0);
				underLine = data[10];
				int cch = data[14];
				bool wide = (data[15] & 1) != 0;
				fontName = wide ? Encoding.Unicode.GetString(data, 16, cch * 2) : Encoding.GetEncoding(1252).GetString(data, 16, cch);
				return 0;
			}
			return -1;
		}

		/// <summary>NAME レコードの名前（1 始まりの番号）</summary>
		internal string GetName(int nameNo)
		{
			var areas = nameInfo.nameAreas;
			return areas != null && nameNo >= 1 && nameNo <= areas.Count ? areas[nameNo - 1].name : "#NAME?";
		}

		internal string GetSheetNameFromIndex(int sheetNo)
		{
			if (sheetNo < 0 || sheetNo >= xlsSheetData.Count || xlsSheetData[sheetNo] == null) return "#REF";
			return xlsSheetData[sheetNo].GetSheetName();
		}

		/// <summary>MSODRAWINGGROUP の中の FDGG（OfficeArtFDGGBlock, recType 0xF006）の位置（なければ -1）</summary>
		internal static int GetFDGG(byte[] data, int size)
		{
			for (int i = 0; i + 8 <= size && i + 8 <= data.Length; )
			{
				int verInst = BitConverter.ToUInt16(data, i);
				int recType = BitConverter.ToUInt16(data, i + 2);
				int recLen = BitConverter.ToInt32(data, i + 4);
				if (recType == 0xF006) return i;
				// コンテナ（ver 0xF）は中へ、それ以外は飛ばす
				i += (verInst & 0x0F) == 0x0F ? 8 : 8 + recLen;
			}
			return -1;
		}
	}
}
