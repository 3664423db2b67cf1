// Stands in for the drawing settings holder (DrawValue) of the component's xls and xlsx engines that 003's
// CoreComponent and 015's Drawing fill before adding a line, shape, text box or image: plain fields.
namespace JalvoRia.ExcelCreator.Xls
{
	public class DrawValue
	{
		public uint lineColor, lineWeight, fillColor;
		public int lineStyle, lineDash, arrowStyleS, arrowSizeS, arrowStyleE, arrowSizeE, arrowTypeS, arrowTypeE;
		public int fontPoint, fontColor, fontStyle, fontULine, textAnchor, textVertical, textAlign;
		public string fontName = "";
		public bool isNoFill, islnNoFill;
	}
}

namespace JalvoRia.ExcelCreator.Xlsx
{
	public class DrawValue : Xls.DrawValue
	{
		// the xlsx engine keeps these as int (015 sets them without a cast)
		public new int lineColor, lineWeight, fillColor;
	}
}
