/*
 * Excel chart interface whose one member returns the series collection as an IDispatch object.
 * LCIDConversion(1) makes the runtime insert the locale identifier into the unmanaged call as the
 * argument after Index.
 */
using System;
using System.Runtime.CompilerServices;
using System.Runtime.InteropServices;

namespace Microsoft.Office.Interop.Excel
{
	[Guid("000208D6-0000-0000-C000-000000000046")]
	[TypeIdentifier]
	[ComImport()]
	public interface _Chart
	{
		[DispId(68)]
		[return: MarshalAs(UnmanagedType.IDispatch)]
		[LCIDConversion(1)]
		object SeriesCollection([In, Optional, MarshalAs(UnmanagedType.Struct)] object Index);
	}
}
