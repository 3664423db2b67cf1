// Stands in for the part of JalvoRia.ExcelCreator.Xls.XlsCreator (partial; 011) that lets 003's unified Creator
// hand its open book to CellManager, which works on an XlsCreator: a creator over an engine that is already
// open (Creator's xls or xlsx core) instead of its own new one.
namespace JalvoRia.ExcelCreator.Xls
{
	public partial class XlsCreator
	{
		/// <summary>開いているエンジン core を使う XlsCreator</summary>
		internal XlsCreator(XlsCore core) : this()
		{
			xlsCore = core;
		}
	}
}
