/*
 * Excel sheet collection with no InterfaceType attribute, so the default dual layout applies.
 * Sheets are fetched by a VARIANT index through get_Item or the indexer, and Count gives their
 * number.
 */
using System;
using System.Collections;
using System.Reflection.Emit;
using System.Runtime.CompilerServices;
using System.Runtime.InteropServices;

namespace Microsoft.Office.Interop.Excel
{
    [TypeIdentifier]
    [Guid("000208D7-0000-0000-C000-000000000046")]
    [ComImport]
    public interface Sheets : IEnumerable
    {
        [SpecialName]
        [DispId(170)]
        [return: MarshalAs(UnmanagedType.IDispatch)]
        object get_Item([In][MarshalAs(UnmanagedType.Struct)] object Index);
        /// <summary>
        /// IndexerName gives the C# indexer the member name _Default, matching dispatch identifier
        /// 0, the COM default value.
        /// </summary>
        [IndexerName("_Default")]
        [DispId(0)]
        object this[[In][MarshalAs(UnmanagedType.Struct)] object Index] {
            [DispId(0)]
            [return: MarshalAs(UnmanagedType.IDispatch)]
            get;
        }
        [DispId(118)]
        int Count {
            [DispId(118)]
            get;
        }
    }
}
