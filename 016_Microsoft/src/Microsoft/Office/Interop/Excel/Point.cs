/*
 * Late-bound Excel chart point whose single member, dispatch identifier 158, returns the point's
 * data label as a COM interface typed as DataLabel.
 */
using System;
using System.Runtime.CompilerServices;
using System.Runtime.InteropServices;

namespace Microsoft.Office.Interop.Excel
{
    [Guid("0002086A-0000-0000-C000-000000000046")]
    [TypeIdentifier]
    [InterfaceType(ComInterfaceType.InterfaceIsIDispatch)]
    [ComImport]
    public interface Point
    {
        [DispId(158)]
        DataLabel DataLabel {
            [DispId(158)]
            [MethodImpl(MethodImplOptions.PreserveSig)]
            [return: MarshalAs(UnmanagedType.Interface)]
            get;
        }
    }
}
