// Stands in for the document side of the component's PDF writer (JalvoRia.PDF.Document with its info,
// resources, pages and encryption, JalvoRia.PDF.Drawing.Graphics) that 009's View fills; no folder holds it.
// No job of the program writes PDF: plain holders of the settings.
using System;

namespace JalvoRia.PDF
{
	public class Document : IDisposable
	{
		public Document() { Info = new Objects.InfoObject(); Resources = new Objects.ResourcesObject(); Pages = new Objects.PagesObject(); }
		public Objects.InfoObject Info { get; private set; }
		public Objects.ResourcesObject Resources { get; private set; }
		public Objects.PagesObject Pages { get; private set; }
		public Objects.EncryptObject Encrypt { get; set; }
		public string Version { get; set; }
		public string[][] EUDCFiles { get; set; }
		public void Dispose() { }
	}
}

namespace JalvoRia.PDF.Drawing
{
	public class Graphics
	{
		public bool IsReplaceYenSign { get; set; }
		public bool IsRegacyFontStyle { get; set; }
		public System.Drawing.GraphicsUnit PageUnit { get; set; }
		public short Dpi { get; set; }
		public short PatternDpi { get; set; }
	}
}

namespace JalvoRia.PDF.Objects
{
	public class InfoObject { public string Title, Author, Subject, Creator, Producer; }
	public class ResourcesObject { public string[] EmbedFonts; }
	public class PagesObject
	{
		public int Count { get; private set; }
		public PageObject CreatePage() { Count++; return new PageObject(); }
	}
	public class PageObject
	{
		public System.Drawing.SizeF PaperSize { get; set; }
		public Drawing.Graphics GetGraphics() { return new Drawing.Graphics(); }
	}
	public class EncryptObject
	{
		public string OwnerPassword, UserPassword;
		public object PDFEncryptionType, PDFPermit;
		public void MakeKey() { }
	}
}
