/*
 * Late-bound Excel data label exposing its text and vertical position. Each getter and setter
 * carries its property's dispatch identifier, so reading and writing one property reach the same
 * COM member.
 */
using System;
using System.Runtime.CompilerServices;
using System.Runtime.InteropServices;

namespace Microsoft.Office.Interop.Excel
{
    [InterfaceType(ComInterfaceType.InterfaceIsIDispatch)]
    [Guid("000208B2-0000-0000-C000-000000000046")]
    [TypeIdentifier]
    [ComImport]
    public partial interface DataLabel
    {
        /// <summary>
        /// Text crosses as a BSTR in both directions, so a .NET string maps onto it directly.
        /// </summary>
        [DispId(138)]
        string Text {
            [DispId(138)]
            [MethodImpl(MethodImplOptions.PreserveSig)]
            [return: MarshalAs(UnmanagedType.BStr)]
            get;
            [DispId(138)]
            [MethodImpl(MethodImplOptions.PreserveSig)]
            [param: In]
            [param: MarshalAs(UnmanagedType.BStr)]
            set;
        }
        /// <summary>
        /// Top is a plain double and is passed by value without marshalling attributes.
        /// </summary>
        [DispId(126)]
        double Top {
            [DispId(126)]
            [MethodImpl(MethodImplOptions.PreserveSig)]
            get;
            [DispId(126)]
            [MethodImpl(MethodImplOptions.PreserveSig)]
            [param: In]
            set;
        }
    }
}
