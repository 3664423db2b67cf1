// Stands in for the component's internal C-style date record "tm" that FormatDateTime (007 / 008's copy)
// fills from an OLE date: plain int fields.
namespace JalvoRia.ExcelCreator
{
	internal struct tm
	{
		public int tm_sec, tm_min, tm_hour, tm_mday, tm_mon, tm_year, tm_wday, tm_yday, tm_millisec;
	}
}
