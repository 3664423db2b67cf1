// Stands in for the small public types of the JalvoRia.ExcelCreator component that XlsCreator names and no
// folder holds: CellPosition/CellPositionCollection (sx, sy, ex, ey, CellString, VarName), the Error event's
// delegate and args, CanvasImage, and the DataValidation/ConditionalFormatting/Hyperlink holders.
using System;
using System.Collections.Generic;

namespace JalvoRia.ExcelCreator
{
	/// <summary>セル範囲（0 始まりの列 sx/ex、行 sy/ey）</summary>
	public class CellPosition
	{
		public int sx, sy, ex, ey;
		public string VarName = "";
		public CellPosition() { }
		public CellPosition(int sx, int sy, int ex, int ey) { this.sx = sx; this.sy = sy; this.ex = ex < 0 ? sx : ex; this.ey = ey < 0 ? sy : ey; }
		/// <summary>A1 形式の範囲文字列</summary>
		public string CellString
		{
			get
			{
				if (sx < 0 || sy < 0) return "";
				string s = Xls.XlsCore.ToA1(sx, sy);
				return (sx == ex && sy == ey) ? s : s + ":" + Xls.XlsCore.ToA1(ex, ey);
			}
		}
	}

	public class CellPositionCollection : List<CellPosition>
	{
		public CellPositionCollection() { }
		public CellPositionCollection(string name) { Name = name; }
		public string Name { get; set; }
	}

	public delegate void CreatorErrorEventHandler(object sender, CreatorErrorEventArgs e);

	public class CreatorErrorEventArgs : EventArgs
	{
		public CreatorErrorEventArgs(ErrorNo errorNo) { ErrorNo = errorNo; }
		public ErrorNo ErrorNo { get; private set; }
	}

	/// <summary>CloseBook の PDF 出力で使うキャンバス画像</summary>
	internal class CanvasImage
	{
		public int x, y, offsetX, offsetY, width, height, sheetNo;
		public byte[] imageBinary;
		public Type imageType;
	}

	public class DataValidation { }
	public class ConditionalFormatting { }
	public class Hyperlink { }
}
