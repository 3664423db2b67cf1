// Stands in for the read-back part of JalvoRia.ExcelCreator.Xls.XlsCore (partial; see XlsCore.cs) that 005's
// Document calls to fill its view data (fonts, cell formats, palette, shapes, cell records) and 003's
// CoreComponent calls for fonts, colours and new books, plus CellAttrInfo, the cell-format record these calls
// fill. No job of the program previews or exports a sheet: the answers are "none" (no shapes, no more cells,
// default font and palette).
using System.Drawing;
using System.IO;

namespace JalvoRia.ExcelCreator
{
	/// <summary>セルの書式（XF レコードの各項目）</summary>
	public class CellAttrInfo
	{
		public int ifnt, ifmt, fMergeCell, alc, alcV, alcO, trot, fWrap, fShrinkToFit, cIndent;
		public int dgTop, dgBottom, dgLeft, dgRight, dgDiag, grbitDiag, fls;
		public int icvTop, icvBottom, icvLeft, icvRight, icvDiag, icvFore, icvBack;
		/// <summary>写し</summary>
		public CellAttrInfo CopyTo() { return (CellAttrInfo)MemberwiseClone(); }
	}
}

namespace JalvoRia.ExcelCreator.Xls
{
	public partial class XlsCore
	{
		public int CreateBook(string fileName, int sheetCount, xlsxVersion version) { return CreateBook(fileName, sheetCount, (xlsVersion)version); }
		public int CreateBook(Stream stream, int sheetCount, xlsxVersion version) { return CreateBook(stream, sheetCount, (xlsVersion)version); }

		/// <summary>フォント番号のフォント（このスタンドインでは既定のフォント）</summary>
		public void GetFont(int fontNo, ref string fontName, ref double fontPoint, ref int fontColor, ref int fontStyle, ref int fontULine)
		{
			fontName = string.IsNullOrEmpty(DefaultFontName) ? "MS Pゴシック" : DefaultFontName;
			fontPoint = DefaultFontPoint > 0 ? DefaultFontPoint : 11;
			fontColor = fontStyle = fontULine = 0;
		}
		public void GetAttrCount(ref int attrCount, ref int xfMaxCount, ref int fontCount) { attrCount = xfMaxCount = 0; fontCount = 1; }
		public void GetAttr(int attrNo, ref CellAttrInfo attr) { if (attr == null) attr = new CellAttrInfo(); }
		public int GetColXfNo(int col) { return -1; }
		public Color[] GetPalette() { return new Color[0]; }
		public Color[] GetColorPalette() { return GetPalette(); }
		public uint GetPalette(int index) { return 0; }
		public bool IsIndex(int color) { return false; }
		public uint GetColorPal(int color) { return (uint)color; }
		public void GetShapeCount(ref int shapeCount, ref int count) { shapeCount = count = 0; }
		/// <summary>図形の情報（図形は数えないので呼ばれない。型は 010 の JalvoRia.Xls の図形レコード）</summary>
		public void GetShapeInfo<TData, TPos, TText>(ref int type, ref TData data, ref TPos pos, ref TText text, bool first) { }
		public object GetImageData(int blipNo) { return null; }
		/// <summary>次のセルのデータ（このスタンドインではセルを返さない: false）</summary>
		public bool GetReadBin(ref int x, ref int y, ref int attrNo, ref string s, ref int width, ref double numData, ref int high, ref string formula, int index, ref int nextIndex, bool first, bool mode)
		{
			nextIndex = -1;
			return false;
		}
	}
}
