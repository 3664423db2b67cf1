/*
 * Holds workbook state (archive, book and sheet data, output target, default font and width
 * settings, calculation flags) as mutable internal fields with no behavior, each starting at its
 * C# default until other code assigns it.
 */
using System.IO;
using JalvoRia.ExcelCreator;
using JalvoRia.Xlsx;

namespace JalvoRia.ExcelCreator.Xlsx {
	internal class XlsxBookInfo {
		internal JalvoRia.Xlsx.XlsxZip xlsxZip;
		internal JalvoRia.Xlsx.XlsxBookData xlsxBookData;
		internal JalvoRia.Xlsx.XlsxSheetData xlsxSheetData;
		internal OpenMode openMode;
		internal int sheetNo;
		internal string fileName;
		internal string embedName;
		internal string defaultFontName;
		internal double defaultFontPoint;
		internal int defaultColWidth;
		internal int defaultCharWidth;
		internal System.IO.Stream outStream;
		internal bool initFormulaAnswer;
		internal bool fullCalcOnLoad;
	}
}
