// Stands in for XlsDisposable, the JalvoRia.Xls engine's IDisposable base (NameInfo, PageBreak, SST,
// SharedString, XlsList, XlsSheetData): the usual dispose pattern with the "disposed" flag they test.
using System;

namespace JalvoRia.Xls
{
	internal abstract class XlsDisposable : IDisposable
	{
		protected bool disposed;

		public void Dispose()
		{
			Dispose(true);
			GC.SuppressFinalize(this);
		}

		protected virtual void Dispose(bool disposing)
		{
			disposed = true;
		}
	}
}
