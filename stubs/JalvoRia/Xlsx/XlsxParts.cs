// Stands in for the component's xlsx engine parts in namespace JalvoRia.Xlsx (the zip package, book and
// sheet data) and its OpenMode, as far as 014's XlsxBookInfo names them, and its shape/text-box records as
// far as 005's Document reads them. No job of the program reaches the
// xlsx engine (the Excel path goes through Xls.XlsCore); these are plain holders without behaviour.
namespace JalvoRia.Xlsx
{
	internal class XlsxZip { }
	internal class XlsxBookData { }
	internal class XlsxSheetData { }
	internal enum OpenMode { Create = 0, Read, Open, Embed }

	/// <summary>図形の描画設定</summary>
	internal class SHAPEDATA
	{
		public int shapeType, drawType, angle, yellowPoint1, yellowPoint2, lineColor, lineDash, lineStyle, lineWidth, fillColor, fillEffect;
		public int arrowSizeE, arrowSizeS, arrowStyleE, arrowStyleS;
		public bool flipH, flipV, isNoFill, isImage, bMetafile, isHalfCls, fPrintsWithSheet;
		public System.Drawing.Rectangle textMargin;
		public object image;
	}
	/// <summary>図形の位置（セル番号と、セル内の位置）</summary>
	internal class SHAPEPOSITION { public int sx, sy, ex, ey, sxh, syv, exh, eyv; }
	/// <summary>テキストボックスの配置と行・列数</summary>
	internal class TEXTBOXINFO { public int alcH, alcV, rot, row; public int[] col = new int[0]; }
	/// <summary>テキストボックスの 1 区間の文字列とフォント</summary>
	internal class TEXTBOXDATA
	{
		public string fontName, text = "";
		public double fontPoint;
		public int fontColor, fontStyle, fontULine;
	}
}
