/*
 * Late-bound Excel collection of chart points: Count gives its size, and Item and _Default each
 * take an integer index and return a Point.
 */
using System;
using System.Collections;
using System.Reflection;
using System.Runtime.CompilerServices;
using System.Runtime.InteropServices;

namespace Microsoft.Office.Interop.Excel
{
    [Guid("00020869-0000-0000-C000-000000000046")]
    [InterfaceType(ComInterfaceType.InterfaceIsIDispatch)]
    [TypeIdentifier]
    [DefaultMember("_Default")]
    [ComImport]
    public interface Points : IEnumerable
    {
        [DispId(118)]
        int Count {
            [DispId(118)]
            [MethodImpl(MethodImplOptions.PreserveSig)]
            get;
        }
        [DispId(170)]
        [return: MarshalAs(UnmanagedType.Interface)]
        [MethodImpl(MethodImplOptions.PreserveSig)]
        Point Item([In] int Index);
        /// <summary>
        /// Dispatch identifier 0 is the COM default member, and the interface's DefaultMember
        /// attribute also names _Default, so a default indexed call on the collection resolves
        /// here.
        /// </summary>
        [DispId(0)]
        [return: MarshalAs(UnmanagedType.Interface)]
        [MethodImpl(MethodImplOptions.PreserveSig)]
        Point _Default([In] int Index);
    }
}
