/*
 * Late-bound Excel chart series with one member, Points. It returns a plain IDispatch object that
 * the caller must cast, and its Index may be omitted or else crosses as a VARIANT.
 */
using System;
using System.Runtime.CompilerServices;
using System.Runtime.InteropServices;

namespace Microsoft.Office.Interop.Excel
{
    [Guid("0002086B-0000-0000-C000-000000000046")]
    [TypeIdentifier]
    [InterfaceType(ComInterfaceType.InterfaceIsIDispatch)]
    [ComImport]
    public interface Series
    {
        [DispId(70)]
        [return: MarshalAs(UnmanagedType.IDispatch)]
        [MethodImpl(MethodImplOptions.PreserveSig)]
        object Points([In][Optional][MarshalAs(UnmanagedType.Struct)] object Index);
    }
}
