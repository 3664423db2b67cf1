/*
 * Excel worksheet interface with Activate, Unprotect taking an optional password VARIANT, and
 * ChartObjects returned as IDispatch. Each LCIDConversion value is the unmanaged argument slot
 * where the runtime inserts the locale identifier: the first slot for Activate, and after the
 * single parameter for the other two members.
 */
using System;
using System.Runtime.CompilerServices;
using System.Runtime.InteropServices;

namespace Microsoft.Office.Interop.Excel
{
	[Guid("000208D8-0000-0000-C000-000000000046")]
	[TypeIdentifier]
	[ComImport]
	public interface _Worksheet
	{
		[DispId(304)]
		[LCIDConversion(0)]
		void Activate();
		[DispId(285)]
		[LCIDConversion(1)]
		void Unprotect([In][Optional][MarshalAs(UnmanagedType.Struct)] object Password);
		[DispId(1060)]
		[return: MarshalAs(UnmanagedType.IDispatch)]
		[LCIDConversion(1)]
		object ChartObjects([In][Optional][MarshalAs(UnmanagedType.Struct)] object Index);
	}
}
