// Stands in for the component's xlsx engine parts in namespace JalvoRia.Xlsx (the zip package, book and
// sheet data) and its OpenMode, as far as 014's XlsxBookInfo names them. No job of the program reaches the
// xlsx engine (the Excel path goes through Xls.XlsCore); these are plain holders without behaviour.
namespace JalvoRia.Xlsx
{
	internal class XlsxZip { }
	internal class XlsxBookData { }
	internal class XlsxSheetData { }
	internal enum OpenMode { Create = 0, Read, Open, Embed }
}
