// Stands in for JalvoRia.ExcelCreator.Xlsx.XlsxCore and XlsxCreator, the component's missing .xlsx engine and
// its facade that 003's CoreComponent/Creator, 005's Document and 015's Cell/CellAttr/Drawing/PDFOption call.
// The NPOI-based Xls.XlsCore already reads and writes .xlsx (WorkbookFactory/XSSF), so the xlsx engine is
// that engine; the members only the xlsx side has are added here. No job of the program reaches them:
// the settings are kept, the shape/table/header calls do nothing.
using System.Drawing;

namespace JalvoRia.ExcelCreator.Xlsx
{
	public class XlsxCore : Xls.XlsCore
	{
		public XlsxCore(int key) : base(key) { }

		/// <summary>セルの書式番号（xlsx 側は設定もできる: このスタンドインでは変えない）</summary>
		public new int AttrNo { get { return base.AttrNo; } set { } }

		public bool ChangeRefSheetAddress { get; set; }
		public bool ClearVarNameFlg { get; set; }
		public bool FullCalcOnload { get; set; }
		public bool ImageFileNonDeleteMode { get; set; }
		public bool InitFormulaAnswer { get; set; }
		public bool MergeCellAreaCheckMode { get; set; }
		public HeaderFooterMode HeaderFooterMode { get; set; }

		// xlsx 側の書式 API: 色は System.Drawing.Color（*2 は xlColor）、罫線はメソッド（線種 + 色）。
		// xlColor は Xls.XlsCore のやり方（線種と色を重ねた値）で渡す。Color の色は扱わない（自動の色）。
		public new Color FontColor { set { } }
		public new Color BackColor { get { return Color.White; } set { } }
		public new Color ForeColor { set { } }
		public new xlColor FontColor2 { set { base.FontColor = value; } }
		public new xlColor BackColor2 { get { return base.BackColor; } set { base.BackColor = value; } }
		public new xlColor ForeColor2 { set { base.ForeColor = value; } }
		public new void LineTop(BorderStyle style, xlColor color) { base.LineTop = Packed(style, color); }
		public new void LineTop(BorderStyle style, Color color) { base.LineTop = style; }
		public new void LineBottom(BorderStyle style, xlColor color) { base.LineBottom = Packed(style, color); }
		public new void LineBottom(BorderStyle style, Color color) { base.LineBottom = style; }
		public new void LineLeft(BorderStyle style, xlColor color) { base.LineLeft = Packed(style, color); }
		public new void LineLeft(BorderStyle style, Color color) { base.LineLeft = style; }
		public new void LineRight(BorderStyle style, xlColor color) { base.LineRight = Packed(style, color); }
		public new void LineRight(BorderStyle style, Color color) { base.LineRight = style; }
		public new void LineLeftUp(BorderStyle style, xlColor color) { base.LineLeftUp = Packed(style, color); }
		public new void LineLeftUp(BorderStyle style, Color color) { base.LineLeftUp = style; }
		public new void LineRightUp(BorderStyle style, xlColor color) { base.LineRightUp = Packed(style, color); }
		public new void LineRightUp(BorderStyle style, Color color) { base.LineRightUp = style; }
		public void Box(BorderStyle style, BoxType type, xlColor color) { Box(Packed(style, color), type); }
		public void Box(BorderStyle style, BoxType type, Color color) { Box(style, type); }
		private static BorderStyle Packed(BorderStyle style, xlColor color) { return (BorderStyle)((int)style | (int)color); }

		// 図形・テキストボックスの読み出し（このスタンドインでは図形を数えないので呼ばれない）
		internal void GetShapeType(ref int shapeType, ref int index) { index++; }
		internal void GetShapeData(int index, ref JalvoRia.Xlsx.SHAPEDATA data, ref JalvoRia.Xlsx.SHAPEPOSITION pos) { }
		internal bool GetTextBoxInfo(int index, ref JalvoRia.Xlsx.TEXTBOXINFO info) { return false; }
		internal void GetTextBoxData(int index, int row, int col, ref JalvoRia.Xlsx.TEXTBOXDATA data) { }
		/// <summary>列幅・行の高さ（0 から count 未満まで）</summary>
		public void GetColWidthEx(ref int[] widths, int count) { for (int i = 0; i < count && i < widths.Length; i++) widths[i] = GetColWidth(i); }
		public void GetRowHeightEx(int[] heights, int count) { for (int i = 0; i < count && i < heights.Length; i++) heights[i] = (int)(GetRowHeight(i) * 100); }
		/// <summary>次のセルのデータ（このスタンドインではセルを返さない: 次の番号 0）</summary>
		public void GetReadBin(ref int x, ref int y, ref int attrNo, ref string s, ref int width, ref double numData, ref int high, ref string formula, int index, ref int nextIndex) { nextIndex = 0; }
		public int CreateBookEx(string fileName, int sheetCount, xlsxVersion version, out object bookInfo) { return CreateBookEx(fileName, sheetCount, (xlsVersion)version, out bookInfo); }
		public int CreateBookEx(System.IO.Stream stream, int sheetCount, xlsxVersion version, out object bookInfo) { return CreateBookEx(stream, sheetCount, (xlsVersion)version, out bookInfo); }

		public void Header2(string left, string center, string right, HeaderFooterType type) { }
		public void Footer2(string left, string center, string right, HeaderFooterType type) { }
		public void GetHeaderFooter2(ref string header, ref string footer) { GetHeaderFooter(ref header, ref footer); }
		public void TableRowInsert(int y, int count) { }
		public void TableRowDelete(int y, int count) { }

		/// <summary>A1 形式の範囲を列・行（0 始まり）と相対参照の印に分ける</summary>
		public static bool XlsxSharedA1toXYW(string a1, ref int sx, ref int sy, ref int ex, ref int ey, ref int sRelative, ref int eRelative)
		{
			return XlsSharedA1toXYW(a1, ref sx, ref sy, ref ex, ref ey, ref sRelative, ref eRelative);
		}
	}

	/// <summary>FormatCellData に渡す値の種類（1 = 文字列は Xls.XlsCore と同じ）</summary>
	internal enum CellType { INT_VALUE = 0, STR_VALUE = 1, NUM_VALUE = 2, DATE_VALUE = 3 }

	/// <summary>xlsx 用の作成コンポーネント（015 の Cell/CellAttr/Drawing/PDFOption の親）</summary>
	public class XlsxCreator : System.ComponentModel.Component
	{
		private readonly XlsxCore xlsxCore = new XlsxCore(0);

		internal XlsxCore XlsxCore { get { return xlsxCore; } }
		public ErrorNo ErrorNo { get; private set; }
		internal void SetError(ErrorNo errorNo) { ErrorNo = errorNo; }

		public ScaleMode ScaleMode { get; set; }
		public bool ApplyPrintArea { get; set; }
		public string PDFTitle { get; set; }
		public string PDFAuthor { get; set; }
		public string PDFSubject { get; set; }
		public string PDFApplication { get; set; }
		public string PDFProducer { get; set; }
		public ImageType PDFImageType { get; set; }
		public string[] PDFEmbedFonts { get; set; }
		public int PDFQuality { get; set; }
		public int PDFPatternQuality { get; set; }
		public bool PDFIsReplaceYenSign { get; set; }
		public bool PDFIsRegacyFontStyle { get; set; }
		public string PDFOwnerPassword { get; set; }
		public string PDFUserPassword { get; set; }
		public PDFEncryptionType PDFEncryptionType { get; set; }
		public PDFPermit PDFPermit { get; set; }
		public string[][] PDFEUDCFiles { get; set; }
	}
}
