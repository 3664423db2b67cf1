/*
 * Late-bound Excel collection of chart series, indexed through Item or the default member
 * _Default. Both take the index as a VARIANT, so one signature accepts any value boxed as object.
 */
using System;
using System.Collections;
using System.Reflection;
using System.Runtime.CompilerServices;
using System.Runtime.InteropServices;

namespace Microsoft.Office.Interop.Excel
{
    [InterfaceType(ComInterfaceType.InterfaceIsIDispatch)]
    [Guid("0002086C-0000-0000-C000-000000000046")]
    [TypeIdentifier]
    [DefaultMember("_Default")]
    [ComImport]
    public interface SeriesCollection : IEnumerable
    {
        [DispId(170)]
        [MethodImpl(MethodImplOptions.PreserveSig)]
        [return: MarshalAs(UnmanagedType.Interface)]
        Series Item([In][MarshalAs(UnmanagedType.Struct)] object Index);
        /// <summary>
        /// Dispatch identifier 0 marks the COM default member that the interface's DefaultMember
        /// attribute also points at.
        /// </summary>
        [DispId(0)]
        [MethodImpl(MethodImplOptions.PreserveSig)]
        [return: MarshalAs(UnmanagedType.Interface)]
        Series _Default([In][MarshalAs(UnmanagedType.Struct)] object Index);
    }

}
