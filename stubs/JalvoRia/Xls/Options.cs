// Stands in for the PDF/HTML side of JalvoRia.ExcelCreator.Xls that XlsCreator names: its PdfOption/HtmlOption
// holders and the PdfCreator/HtmlCreator exporters. No job of the program exports PDF or HTML; these are
// plain stand-ins that accept the settings and write nothing (SaveAs returns ErrorNo.Document).
using System;
using System.Collections.Generic;
using System.Drawing;

namespace JalvoRia.ExcelCreator.Xls
{
	public class PdfOption
	{
		public PdfOption(XlsCreator parent) { }
	}

	public class HtmlOption
	{
		public HtmlOption(XlsCreator parent) { }
	}

	internal class PdfCreator : IDisposable
	{
		public PdfCreator(string fileName, StreamMode mode) { }
		public PdfCreator(string fileName, StreamMode mode, ExcelFileType fileType) { }
		public bool DoubleMode, IsReplaceYenSign, PdfIsRegacyFontStyle, ApplyPrintArea, ApplyFormula;
		public string PdfAuthor, PdfApplication, PdfProducer, PdfSubject, PdfTitle, PdfOwnerPassword, PdfUserPassword;
		public string[] PdfEmbedFonts;
		public string[][] PdfEUDCFiles;
		public ImageType PdfImageType;
		public int PdfQuality, PdfPatternQuality;
		public PdfEncryptionType PdfEncryptionType;
		public PdfPermit PdfPermit;
		public List<CanvasImage> CanvasImages;
		public ErrorNo SaveAs(string fileName) { return ErrorNo.Document; }
		public ErrorNo SaveAs(System.IO.Stream stream) { return ErrorNo.Document; }
		public void Dispose() { }
	}

	internal class HtmlCreator : IDisposable
	{
		public HtmlCreator(XlsCore core) { }
		public HtmlCreator() { }
		public int PageZoom;
		public Point LimitCellPosition;
		public string GetHtml(string tableName) { return ""; }
		public string GetDefaultHtml() { return ""; }
		public void Dispose() { }
		public DocType DocType;
		public string HtmlTitle, ScriptPath, ImagePath;
		public int EditMode, TableScale, DateFomart;
		public Rectangle TableMargin;
		public Color ErrorFormulaCellColor;
		public Rectangle[] NamedCells;
		public string[] RefSheets;
		public bool ReCalcValue;
		public Size TableSize;
		public void AddHeader(List<string> header) { }
		public ErrorNo SaveAs(string fileName) { return ErrorNo.Document; }
		public ErrorNo SaveAs(System.IO.Stream stream) { return ErrorNo.Document; }
	}
}
