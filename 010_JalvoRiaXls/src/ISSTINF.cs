/*
 * Position entry: ib and cb offsets, with index -1 until SST.SetISSTINF assigns it.
 */
using System;

namespace JalvoRia.Xls
{
    class ISSTINF
    {
        internal UInt32 ib = 0;
        internal Int16 cb = 0;
        internal int index = -1;
    }
}
