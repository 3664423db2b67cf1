/*
 * Late-bound view of an Excel chart object: both members are called through IDispatch by dispatch
 * identifier. Activate returns its result as an object marshalled from a VARIANT, and the Chart
 * getter returns the embedded chart as a COM interface.
 */
using System;
using System.Runtime.CompilerServices;
using System.Runtime.InteropServices;

namespace Microsoft.Office.Interop.Excel
{
    [Guid("000208CF-0000-0000-C000-000000000046")]
    [InterfaceType(ComInterfaceType.InterfaceIsIDispatch)]
    [TypeIdentifier]
    [ComImport]
    public interface ChartObject
    {
        [DispId(304)]
        [MethodImpl(MethodImplOptions.PreserveSig)]
        [return: MarshalAs(UnmanagedType.Struct)]
        object Activate();
        [DispId(7)]
        Chart Chart {
            [DispId(7)]
            [MethodImpl(MethodImplOptions.PreserveSig)]
            [return: MarshalAs(UnmanagedType.Interface)]
            get;
        }
    }
}
