// Stands in for the further public enums of the JalvoRia.ExcelCreator component that 003/005/009/015 and
// the Design folders name and no folder holds (shapes and text boxes, xlsx versions, PDF options as 015
// spells them, design-time code generation). Members are the names the callers use plus the plain
// members such an option needs; values are this stand-in's own.
namespace JalvoRia.ExcelCreator
{
	public enum xlsxVersion { ver2007 = 4, ver2010 = 5, ver2013 = 6, ver2016 = 7 }
	public enum ShapeType { Line = 0, Arrow, Rectangle, RoundRectangle, Oval, Triangle, RightTriangle, Diamond, TextBox }
	public enum xlsxShapeType { Line = 0, Arrow, Rectangle, RoundRectangle, Oval, Triangle, RightTriangle, Diamond, TextBox }
	public enum LineStyle { Solid = 0, Dash, Dot, DashDot, DashDotDot, None }
	public enum ArrowType { None = 0, Arrow, Stealth, Diamond, Oval, Open }
	public enum TextAlign { Left = 0, Center, Right, Justify, Distributed, DistributedIdeographic }
	public enum TextAnchor { TopLeft = 0, Top, MiddleLeft, Center, Bottom, Circle }
	public enum TextVertical { Horizon = 0, Vertical, Vertical270, Vertical360, VerticalRL }
	public enum TextBoxFontStyle { Normal = 0, Bold = 1, Italic = 2, BoldItalic = 3 }
	public enum PDFPermit { None = 0, Print = 1, Modify = 2, Copy = 4, Annotate = 8, All = 15 }
	public enum PDFEncryptionType { Rc4128 = 0, Aes128, Aes256 }
	public enum ReportType { Standard = 0, List, SectionReport }
}

namespace JalvoRia.ExcelCreator.Design
{
	/// <summary>コード生成の言語</summary>
	public enum Language { VB = 0, VisualBasic = 0, CSharp = 1 }
	/// <summary>ブックの開き方（生成するコードの OpenBook の形）</summary>
	public enum OpenType { Create = 0, Read, Overlay, OverWrite, Embed }
}
