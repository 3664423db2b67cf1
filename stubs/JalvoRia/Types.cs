// Stands in for the small public types of the JalvoRia.ExcelCreator component that XlsCreator names and no
// folder holds: CellPosition/CellPositionCollection (sx, sy, ex, ey, CellString, VarName), the Error event's
// delegate and args, CanvasImage, and the DataValidation/ConditionalFormatting(Rule)/Formatting/Hyperlink holders.
using System;
using System.Collections.Generic;
using System.Runtime.CompilerServices;

// 010's BIFF engine (assembly JalvoRia.Xls) fills these holders' internal fields.
[assembly: InternalsVisibleTo("JalvoRia.Xls")]
// 003/005/009 (Creator, Document, View) build as JalvoRia.ExcelCreator.Creator and use the internal CellManager, Tools, XlsxCreator.XlsxCore.
[assembly: InternalsVisibleTo("JalvoRia.ExcelCreator.Creator")]

namespace JalvoRia.ExcelCreator
{
	/// <summary>セル範囲（0 始まりの列 sx/ex、行 sy/ey）</summary>
	public class CellPosition
	{
		public int sx, sy, ex, ey;
		public string VarName = "";
		public CellPosition() { }
		public CellPosition(int sx, int sy, int ex, int ey) { this.sx = sx; this.sy = sy; this.ex = ex < 0 ? sx : ex; this.ey = ey < 0 ? sy : ey; }
		/// <summary>文字列（セルの数式など）を持つ範囲: CellString はその文字列</summary>
		public CellPosition(string cellString, int sx, int sy, int ex, int ey) : this(sx, sy, ex, ey) { this.cellString = cellString; }
		private readonly string cellString;
		/// <summary>Rectangle（X, Y = 開始、Width, Height = 終了の列・行）の範囲</summary>
		public CellPosition(System.Drawing.Rectangle rect) : this(rect.X, rect.Y, rect.Width, rect.Height) { }
		/// <summary>A1 形式の範囲文字列</summary>
		public string CellString
		{
			get
			{
				if (cellString != null) return cellString;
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
	public class CanvasImage
	{
		public int x, y, offsetX, offsetY, width, height, sheetNo;
		public byte[] imageBinary;
		public Type imageType;
	}

	public class DataValidation { }

	/// <summary>条件付き書式（対象範囲とルール）</summary>
	public class ConditionalFormatting
	{
		internal CellPosition cellPosition;
		internal List<ConditionalFormattingRule> cfRules = new List<ConditionalFormattingRule>();
	}

	/// <summary>条件付き書式の 1 ルール（CF レコードの ct/cp、数式、書式）</summary>
	public class ConditionalFormattingRule
	{
		/// <summary>比較演算子（CF レコードの cp 値。文字列系は xlsx の演算子）</summary>
		public enum Operator
		{
			xlcfBetween = 1, xlcfNotBetween, xlcfEqual, xlcfNotEqual, xlcfGreater, xlcfLess, xlcfGreaterEqual, xlcfLessEqual,
			ContainsText, NotContainsText, StartsWith, EndsWith, EqualsText,
		}
		internal int type;
		internal int _operator;
		internal int priority;
		internal int stopIfTrue;
		internal string[] formula;
		internal JalvoRia.Xls.Formatting dxf;
		internal System.Drawing.Point[] fitPosition;
	}

	/// <summary>ハイパーリンク（セル範囲とリンク先）</summary>
	public class Hyperlink
	{
		internal CellPosition cellPosition;
		internal string hyperlink;
	}
}

namespace JalvoRia.Xls
{
	// In the engine's namespace (010 creates it as "new Formatting()"), so that it does not hide
	// System.Xml.Formatting from the Design files.
	/// <summary>条件付き書式の差分書式（-1 = 指定なし）</summary>
	public class Formatting
	{
		internal short ifmt = -1, fLocked = -1, fHidden = -1, fls = -1, icvFore = -1, icvBack = -1;
		internal short dgTop = -1, dgBottom = -1, dgLeft = -1, dgRight = -1, dgDiag = -1;
		internal short icvTop = -1, icvBottom = -1, icvLeft = -1, icvRight = -1, icvDiag = -1, grbitDiag = -1;
		internal short alc = -1, alcV = -1, fWrap = -1, trot = -1, cIndent = -1;
		internal int b = -1, i = -1, u = -1, strike = -1;
		internal uint indexed = uint.MaxValue;
	}
}
