// Stands in for the component's helper class Tools (JalvoRia.ExcelCreator) as far as 015's Drawing, 005's
// Document and 009's View call it: a unique temporary file name in a folder, rounding of a quotient (half up /
// up), the default colour palette, the last built-in paper kind and the data type a cell format implies.
using System;
using System.IO;

namespace JalvoRia.ExcelCreator
{
	internal static class Tools
	{
		/// <summary>folder の中の重ならないファイル名（prefix + 乱数 + "." + ext）</summary>
		/// <summary>用紙の種類のうち組み込みの最後（これより大きいものはユーザー定義）</summary>
		internal const int MaxPaper = 118;

		/// <summary>a / b の四捨五入</summary>
		internal static int Round5(double a, double b) { return (int)Math.Floor(a / b + 0.5); }
		/// <summary>a / b の切り上げ（0.1 未満は切り捨て）</summary>
		internal static int Round9(double a, double b) { return (int)Math.Floor(a / b + 0.9); }
		internal static int Round(int a) { return a; }

		/// <summary>Excel の既定のパレット（8–63 は標準の 56 色、他は黒・白）</summary>
		internal static System.Drawing.Color GetDefaultPalette(int index)
		{
			if (index == 65 || index == 1 || index == 9) return System.Drawing.Color.White;
			if (index < 8 || index > 63) return System.Drawing.Color.Black;
			NPOI.HSSF.Util.HSSFColor c;
			if (!NPOI.HSSF.Util.HSSFColor.GetIndexHash().TryGetValue(index, out c)) return System.Drawing.Color.Black;
			byte[] rgb = c.GetTriplet();
			return System.Drawing.Color.FromArgb(rgb[0], rgb[1], rgb[2]);
		}

		/// <summary>空きセルの表示書式から種類を決める（"@" は文字列、他はそのまま）</summary>
		internal static int GetDataType(string format, int type) { return format == "@" ? 2 : type; }

		internal static void GetRandomFileName(string folder, string prefix, string ext, out string fileName)
		{
			do fileName = Path.Combine(folder, prefix + Guid.NewGuid().ToString("N").Substring(0, 8) + "." + ext);
			while (File.Exists(fileName));
		}
	}
}
