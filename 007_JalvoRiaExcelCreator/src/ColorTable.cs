/*
 * Holds a color name paired with its short numeric color value.
 */
namespace JalvoRia.ExcelCreator
{
	internal struct ColorTable {
		internal string colorName;
		internal short color;
		public ColorTable(string s, short c) {
			colorName = s;
			color = c;
		}
	}
}
