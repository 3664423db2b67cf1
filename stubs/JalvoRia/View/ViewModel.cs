// Stands in for the view/PDF data model of the JalvoRia.ExcelCreator component (ViewData,
// FontInfo, TextInfo, ShapeInfo, ReportInfo and its constants), which 005's Document fills from a book and
// 009's View lays out and draws; no folder holds it (CellAttrInfo, which the engine fills, is in Xls/XlsCore.View.cs). Plain holders with the
// fields the callers use.
using System;
using System.Collections.Generic;
using System.Drawing;

namespace JalvoRia.ExcelCreator
{
	/// <summary>1 シート分のビューデータ</summary>
	public class ViewData : IDisposable
	{
		public string sheetName = "", area = "", paperName = "", headerString = "", footerString = "", defFontName = "";
		public int sheetNo = -1, paperKind, scale = 100, orientation, resolution, order, center;
		public int paperWidth, paperHeight, paperWidthOrg, paperHeightOrg, headerOrg, footerOrg, headerMargin, footerMargin;
		public double defFontPoint;
		public int defFontColor, defFontStyle, defFontULine;
		public bool userPaper, isVisible = true, isDspZeros = true, isComplete;
		public Rectangle marginOrg, marginArea;
		public Point offset;
		public int[] widthOrg = new int[0], heightOrg = new int[0], cellWidth = new int[0], cellHeight = new int[0];
		public List<int> breakV = new List<int>(), breakH = new List<int>();
		public Rectangle[] printAreas, mergeRectArray;
		public int dataCount, attrCount, fontCount, shapeCount, pageRectCount;
		public List<CellAttrInfo> attrInfo = new List<CellAttrInfo>();
		public List<FontInfo> fontInfo = new List<FontInfo>();
		public List<ShapeInfo> shapeInfo = new List<ShapeInfo>();
		public List<CellData> cellData = new List<CellData>();
		public List<Rectangle> pageRect = new List<Rectangle>();
		public string[] formatArray;
		public List<string> nameArray;
		public PaperInfo paperInfo;
		public DataValidation[] dataValidations;
		public ConditionalFormatting[] conditionalFormattings;
		public Hyperlink[] hyperlinks;

		public void Dispose()
		{
			foreach (ShapeInfo s in shapeInfo) if (s.image is IDisposable) ((IDisposable)s.image).Dispose();
			shapeInfo.Clear();
			cellData.Clear();
		}
	}

	/// <summary>フォント</summary>
	public class FontInfo
	{
		public string fontName = "";
		public double fontPoint;
		public int fontColor, fontStyle, fontULine;
	}

	/// <summary>描画する文字列の 1 区間</summary>
	public class TextInfo
	{
		public int type;
		public string text = "", fontName = "";
		public double fontPoint;
		public int fontColor, fontStyle, fontULine;
		public Color textColor;
		public bool isEmpty;
	}

	/// <summary>図形・画像</summary>
	public class ShapeInfo
	{
		public int shapeType, angle, yellowPoint1, yellowPoint2, drawType;
		public bool flipH, flipV;
		public Rectangle rect, rectRelative;
		public ShapeLine shapeLine;
		public ShapeFill shapeFill;
		public ShapeText shapeText;
		public ShapeObject shapeObject;
		public object image;
		public Type imageType;
	}

	/// <summary>帳票ファイルの情報</summary>
	public class ReportInfo
	{
		public string fileName = "";
		public bool isReload;
	}

	public enum DataType { NONE = -1, INT = 0, DOUBLE, STRING, STRING_RETURN, ZeroOutOfRange }
	public enum LineType { Solid = 0, Single = 0, Dash, Dash2, DashDot, Dot, RoundDot, SquareDot, LongDash, Double, Thick, Thin, ThickThin }
	public enum SizeDetermine { SMALL_AND_THIN = 0, SMALL_AND_MIDDLE, SMALL_AND_WIDE, MIDDLE_AND_THIN, MIDDLE_AND_MIDDLE, MIDDLE_AND_WIDE, LARGE_AND_THIN, LARGE_AND_MIDDLE, LARGE_AND_WIDE }
	public enum FillType { Solid = 0, Pattern, Texture, Picture, Gradient }
	public enum ALIGNMENT { LEFT = 1, CENTER, RIGHT, FILL, JUSTIFY }
	public enum VALIGNMENT { TOP = 0, CENTER, BOTTOM, JUSTIFY, DISTRIBUTED }
	public enum FigureType { Line = 0, Rectangle, Oval, TextBox, Picture, Comment, Chart, Group, AutoShape }
	public enum GradationType { Horizontal = 0, Vertical, UpwardDiagonal, DownwardDiagonal, From_LT, From_RT, FlipNone, FlipLeft, FlipRight, FlipLeftRight, OffsetAngle, OffsetFlip }
}
